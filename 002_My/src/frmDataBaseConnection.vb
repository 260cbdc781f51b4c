''' <summary>
''' Lets the user pick one database connection from those listed in the winsrtcnf.xml configuration
''' file. The constructor reads every database section into a dictionary keyed by "database
''' (server)" and binds it to the list box. Selecting an entry records its key in idx. OK, Enter or
''' a double-click then look that key up and hand the item to SetChoosedDataBaseConnection before
''' closing.
''' </summary>
Public Class frmDataBaseConnection

#Region "Własciwosci"

#End Region

#Region "pola"
    Private appWin As WinSigmaEST
    Private binding As BindingSource
    Private listDb As ArrayList
    Private xml As ConfigXML
    Private dic As Dictionary(Of String, ItemListXML)
    Private idx As String = ""
#End Region

#Region "Metody Standardowe"
    Public Sub New(ByRef appWin As WinSigmaEST)
        InitializeComponent()
        xml = New ConfigXML("winsrtcnf.xml")
        listDb = xml.GetSections("database")
        Me.appWin = appWin
        SetDictionary()
    End Sub
#End Region

#Region "Metody Obsługi Zdarzeń"

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
        appWin.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' idx holds the key of the last selected list item and starts empty; with nothing selected
        ' the dialog stays open.
        If Not dic.ContainsKey(idx) Then Exit Sub
        SetChoosedDataBaseConnection(dic(idx))
        Me.Close()
    End Sub
    Private Sub frmDataBaseConnection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Equal minimum and maximum sizes keep the dialog at its designed size.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size
    End Sub
#End Region

#Region "Metody Prywatne"

    Private Sub SetListBoxes()
        If (dic.Count <> 0) Then
            ' A BindingSource over the dictionary yields KeyValuePair items, so the list shows
            ' each Key and the selection handler can cast SelectedItem back to KeyValuePair.
            binding = New BindingSource(dic, Nothing)
            Me.lbDataBaseList.DataSource = binding
            Me.lbDataBaseList.DisplayMember = "Key"
            Me.lbDataBaseList.ValueMember = "Value"
        Else
            Me.lbDataBaseList.DataSource = Nothing
        End If

        Me.lbDataBaseList.Refresh()
    End Sub

    Private Sub SetDictionary()
        dic = New Dictionary(Of String, ItemListXML)
        Dim xmlDb As ConfigXML
        For Each xmlDb In listDb
            Dim item As New ItemListXML With
                {.DataBase = xmlDb.GetSection("databasename").GetValue,
                 .Server = xmlDb.GetSection("server").GetValue,
                 .IntegratedSec = xmlDb.GetSection("integratedSecurity").GetValue,
                 .User = xmlDb.GetSection("user").GetValue,
                 .Passwd = xmlDb.GetSection("password").GetValue,
                 .PersistSecurityInfo = xmlDb.GetSection("persistSecurityInfo").GetValue,
                 .PacketSize = xmlDb.GetSection("packetSize").GetValue
            }
            ' Keys combine database and server names; two sections with the same pair make Add
            ' throw an ArgumentException out of the constructor.
            dic.Add(item.DataBase + " (" + item.Server + ")", item)
            ' The list is rebound after each added item; with no database sections it is never
            ' bound here.
            SetListBoxes()
        Next

    End Sub


#End Region

#Region "Właściwości"

    Public Property DictionaryOfDataBaseConnections() As Dictionary(Of String, ItemListXML)
        Get
            Return dic
        End Get
        Set(ByVal value As Dictionary(Of String, ItemListXML))
            ' Replacing the dictionary does not rebind the list box, though btnOK_Click looks idx
            ' up in the new one.
            dic = value
        End Set
    End Property

#End Region

    Private Sub lbDataBaseList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbDataBaseList.SelectedIndexChanged
        idx = CType(CType(sender, ListBox).SelectedItem, KeyValuePair(Of String, ItemListXML)).Key
    End Sub

    Private Sub lbDataBaseList_KeyDown(sender As Object, e As KeyEventArgs) Handles lbDataBaseList.KeyDown
        If (e.KeyCode = Keys.Enter) Then 'Enter
            ' Enter goes through the same path as the OK button.
            btnOK_Click(sender, e)
        End If
    End Sub

    Private Sub lbDataBaseList_DoubleClick(sender As Object, e As EventArgs) Handles lbDataBaseList.DoubleClick
        btnOK_Click(sender, e)
    End Sub
End Class
