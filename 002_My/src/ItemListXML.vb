''' <summary>
''' Stores seven string values behind get/set properties, each backed by its own private field, with
''' no checks, defaults or conversion. Values such as PacketSize and IntegratedSec therefore stay
''' text, and any parsing or validation is up to the code that reads them. A property that was never
''' set returns Nothing.
''' </summary>
Public Class ItemListXML
    Private _Server As String
    Private _DataBase As String
    Private _IntegratedSec As String
    Private _User As String
    Private _Passwd As String
    Private _PacketSize As String
    Private _PersistSecurityInfo As String

    Public Property Server() As String
        Get
            Return _Server
        End Get
        Set(ByVal value As String)
            _Server = value
        End Set
    End Property

    Public Property DataBase() As String
        Get
            Return _DataBase
        End Get
        Set(ByVal value As String)
            _DataBase = value
        End Set
    End Property

    Public Property IntegratedSec() As String
        Get
            Return _IntegratedSec
        End Get
        Set(ByVal value As String)
            _IntegratedSec = value
        End Set
    End Property

    Public Property User() As String
        Get
            Return _User
        End Get
        Set(ByVal value As String)
            _User = value
        End Set
    End Property

    Public Property Passwd() As String
        Get
            Return _Passwd
        End Get
        Set(ByVal value As String)
            _Passwd = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as a string like the rest; nothing here checks that it holds a number.
    ''' </summary>
    Public Property PacketSize() As String
        Get
            Return _PacketSize
        End Get
        Set(ByVal value As String)
            _PacketSize = value
        End Set
    End Property

    Public Property PersistSecurityInfo() As String
        Get
            Return _PersistSecurityInfo
        End Get
        Set(ByVal value As String)
            _PersistSecurityInfo = value
        End Set
    End Property
End Class
