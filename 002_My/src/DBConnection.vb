''' <summary>
''' Keeps database connection settings, taken from either a ConfigXML section or an ItemListXML, and
''' turns them into a SQL Server connection string. It hands out one cached SqlConnection built from
''' that string. getSQLConnection creates the connection on its first call and returns the same
''' object afterwards. ChangeConfigurationDB swaps the settings, closes that connection if it is
''' open and clears the flag, so the next call builds a new one.
''' </summary>
Public Class DBConnection
    Private dbServer As String
    Private initialCatalog As String
    Private integratedSecurity As String
    Private persistSecurityInfo As String
    Private user As String
    Private passwd As String
    Private packetSize As String

    Private _sqlConnection As SqlClient.SqlConnection
    ''' <summary>
    ''' Set to True once a SqlConnection object has been created, not when it is open; nothing in
    ''' this class opens it.
    ''' </summary>
    Private _isConnected As Boolean

    Public Property PasswdProp() As String
        Get
            Return passwd
        End Get
        Set(Value As String)
            passwd = Value
        End Set
    End Property

    Public Property UserProp() As String
        Get
            Return user
        End Get
        Set(Value As String)
            user = Value
        End Set
    End Property


    Public Sub New(ByRef configuration As ConfigXML)
        _isConnected = False

        ' Each setting is the text of the first matching descendant of configuration; a missing
        ' section makes GetValue run on Nothing and throw.
        Dim sectionValue As ConfigXML = configuration.GetSection("server")
        dbServer = sectionValue.GetValue()

        sectionValue = configuration.GetSection("databasename")
        initialCatalog = sectionValue.GetValue()

        sectionValue = configuration.GetSection("integratedSecurity")
        integratedSecurity = sectionValue.GetValue()

        sectionValue = configuration.GetSection("persistSecurityInfo")
        persistSecurityInfo = sectionValue.GetValue()

        sectionValue = configuration.GetSection("packetSize")
        packetSize = sectionValue.GetValue()

        sectionValue = configuration.GetSection("password")
        passwd = sectionValue.GetValue()

        sectionValue = configuration.GetSection("user")
        user = sectionValue.GetValue()
    End Sub


    Public Sub New(ByRef configuration As ItemListXML)
        _isConnected = False
        SetConfigurationDB(configuration)

    End Sub

    Private Sub SetConfigurationDB(ByRef configuration As ItemListXML)
        dbServer = configuration.Server
        initialCatalog = configuration.DataBase
        integratedSecurity = configuration.IntegratedSec
        persistSecurityInfo = configuration.PersistSecurityInfo
        packetSize = configuration.PacketSize
        passwd = configuration.Passwd
        user = configuration.User
    End Sub

    Public Sub ChangeConfigurationDB(ByRef configuration As ItemListXML)
        SetConfigurationDB(configuration)
        If _sqlConnection IsNot Nothing AndAlso _sqlConnection.State = ConnectionState.Open Then
            _sqlConnection.Close()
        End If
        _isConnected = False
    End Sub

    Public Function GetConnectionString() As String
        ' Integrated security is written only when the user is empty, user id only when it is not,
        ' and password only when it is not empty. For example, server S, catalog D, an empty user
        ' and password, and integratedSecurity True give data source=S;initial
        ' catalog=D;integrated security=True, followed by the persist security info and packet
        ' size parts.
        Return "data source=" + dbServer + ";initial catalog=" + initialCatalog + IIf(user = "", ";integrated security=" + integratedSecurity, "") + IIf(user <> "", ";user id=" + user, "") + IIf(passwd <> "", ";password=" + passwd, "") + ";persist security info=" + persistSecurityInfo + ";packet size=" + packetSize
    End Function

    Public Function getSQLConnection() As SqlClient.SqlConnection
        If Not _isConnected Then
            _sqlConnection = New SqlClient.SqlConnection(GetConnectionString())
            _isConnected = True
        End If
        Return _sqlConnection
    End Function
End Class
