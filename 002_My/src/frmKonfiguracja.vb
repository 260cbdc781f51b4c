' Edits a list of database connection entries read from winsrtcnf.xml and writes them back. On
' load every "database" section becomes an entry in a dictionary keyed "database (server)", which
' is bound to the list box; selecting an entry copies its fields into the edit controls and
' records its key in idx. Leaving any edit control writes the controls back into the selected
' entry, while adding takes two clicks: the first clears the fields, the second validates and
' inserts. Saving hands the whole dictionary to ConfigXML and restarts the application when the
' connection active at load no longer matches an entry. The choose button makes the selected entry
' the active connection and, unless the form was opened with iFirstTime True, shows the main
' window.
Imports System.Data.SqlClient
Public Class frmKonfiguracja
    ''' <summary>
    ''' xml is the whole file; db is the first "database" section, used only for the initial field
    ''' values, and listDb holds every such section.
    ''' </summary>
    Dim xml As ConfigXML
    Dim winsigma As WinSigmaEST
    Dim db As ConfigXML
    Dim listDb As ArrayList
    ''' <summary>
    ''' Keys are built as DataBase &amp; " (" &amp; Server &amp; ")", e.g. database "Sales" on
    ''' server "SRV1" gives "Sales (SRV1)", so a key always contains " (" and is never empty.
    ''' </summary>
    Dim dic As Dictionary(Of String, ItemListXML)
    ''' <summary>
    ''' Key of the selected entry, or "" while an add is pending, so that the Leave handlers, delete
    ''' and choose then find no entry.
    ''' </summary>
    Dim idx As String
    Dim binding As BindingSource
    Dim connection As SqlConnection
    ''' <summary>
    ''' Set only by the second constructor; False otherwise, which makes a successful choose show
    ''' the main window.
    ''' </summary>
    Dim firstTime As Boolean
    ''' <summary>
    ''' True means the next add click clears the fields; False means the fields hold a new entry
    ''' waiting for the second click.
    ''' </summary>
    Dim flag As Boolean = True

    Public Sub New(ByVal iWinSigmaEst As WinSigmaEST)
        InitializeComponent()
        xml = New ConfigXML("winsrtcnf.xml")
        winsigma = iWinSigmaEst
        db = xml.GetSection("database")
        listDb = xml.GetSections("database")
    End Sub

    Public Sub New(ByVal iWinSigmaEst As WinSigmaEST, ByVal iFirstTime As Boolean)
        Me.InitializeComponent()
        xml = New ConfigXML("winsrtcnf.xml")
        winsigma = iWinSigmaEst
        db = xml.GetSection("database")
        listDb = xml.GetSections("database")
        firstTime = iFirstTime
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex to 0 raises SelectedIndexChanged, which replaces the values from
    ''' SetTextBoxes with the first entry's and sets idx.
    ''' </summary>
    Private Sub frmKonfiguracja_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetDictionary()
        SetTextBoxes()
        ' Captured once here; SaveSettings compares this connection against the edited entries.
        connection = SigmaEST.GetSqlConnection
        lbDataBaseList.SelectedIndex = 0
    End Sub

    Private Sub SetDictionary()
        dic = New Dictionary(Of String, ItemListXML)

        ' PersistSecurityInfo and PacketSize are kept as loaded, since no edit path on this form
        ' changes them.
        For Each sec As ConfigXML In listDb
            Dim item As New ItemListXML
            item.DataBase = sec.GetSection("databasename").GetValue
            item.Server = sec.GetSection("server").GetValue
            item.IntegratedSec = sec.GetSection("integratedSecurity").GetValue
            item.User = sec.GetSection("user").GetValue
            item.Passwd = sec.GetSection("password").GetValue
            item.PersistSecurityInfo = sec.GetSection("persistSecurityInfo").GetValue
            item.PacketSize = sec.GetSection("packetSize").GetValue
            ' Two sections with the same database and server make Dictionary.Add throw an
            ' ArgumentException.
            dic.Add(item.DataBase & " (" & item.Server & ")", item)
            SetListBoxes()
        Next
    End Sub

    ''' <summary>
    ''' With integrated security checked, the entry is stored with IntegratedSec "SSPI" and an empty
    ''' user and password. An empty or unknown key changes nothing, which keeps a pending add from
    ''' overwriting an entry. A changed database or server moves the entry to its new key, unless
    ''' another entry has that key.
    ''' </summary>
    Private Sub SetDictionary(ByVal iKey As String)
        If dic.Count > 0 Then
            If dic.ContainsKey(iKey) Then
                Dim item As ItemListXML = dic(iKey)
                Dim key As String = tbDataBase.Text & " (" & tbServer.Text & ")"
                ' When the key changes to one already in use, CheckIfExists shows its message and
                ' none of the fields are written, including user and password.
                If key <> iKey AndAlso CheckIfExists() Then Exit Sub
                item.DataBase = tbDataBase.Text
                item.Server = tbServer.Text
                item.IntegratedSec = IIf(cbIS.Checked, "SSPI", "")
                item.User = IIf(cbIS.Checked, "", tbUser.Text)
                item.Passwd = IIf(cbIS.Checked, "", tbPasswd.Text)
                If key <> iKey Then
                    dic.Remove(iKey)
                    dic.Add(key, item)
                    SetListBoxes()
                    ' Reselects the moved entry by its position among the keys; this raises
                    ' SelectedIndexChanged, which reloads the fields from it.
                    lbDataBaseList.SelectedIndex = dic.Keys.ToList.IndexOf(key)
                End If
            End If
        End If
    End Sub

    Private Sub SetListBoxes()
        ' With no entries the list is unbound and the fields reset to blank with integrated
        ' security on.
        If dic.Count = 0 Then
            lbDataBaseList.DataSource = Nothing
            SetEmptyTextBoxes()
        Else
            ' The list shows each KeyValuePair's Key, and SelectedItem is that KeyValuePair, which
            ' the selection handler relies on.
            binding = New BindingSource(dic, Nothing)
            lbDataBaseList.DataSource = binding
            lbDataBaseList.DisplayMember = "Key"
            lbDataBaseList.ValueMember = "Value"
        End If

        lbDataBaseList.Refresh()
    End Sub

    Private Sub SetTextBoxes()
        tbDataBase.Text = db.GetSection("databasename").GetValue
        tbServer.Text = db.GetSection("server").GetValue
        ' Any value other than exactly "SSPI" leaves integrated security unchecked.
        cbIS.Checked = (db.GetSection("integratedSecurity").GetValue = "SSPI")

        ' The user and password sections may be absent; the fields are then blank.
        If db.GetSection("user") Is Nothing Then
            tbUser.Text = ""
        Else
            tbUser.Text = db.GetSection("user").GetValue
        End If

        If db.GetSection("password") Is Nothing Then
            tbPasswd.Text = ""
        Else
            tbPasswd.Text = db.GetSection("password").GetValue
        End If
    End Sub

    Private Sub SetEmptyTextBoxes()
        tbDataBase.Text = ""
        tbServer.Text = ""
        ' Checking the box makes cbIS_CheckedChanged disable the user and password fields.
        cbIS.Checked = True
        tbUser.Text = ""
        tbPasswd.Text = ""
    End Sub

    Private Sub SetTextBoxes(ByVal iKey As String)
        If Not String.IsNullOrEmpty(iKey) Then
            ' dic.Item throws KeyNotFoundException for a key that is not in the dictionary.
            Dim item As ItemListXML = dic.Item(iKey)
            tbDataBase.Text = item.DataBase
            tbServer.Text = item.Server
            cbIS.Checked = (item.IntegratedSec = "SSPI")

            If String.IsNullOrEmpty(item.User) And cbIS.Checked = False Then
                tbUser.Text = ""
            Else
                tbUser.Text = item.User
            End If

            If String.IsNullOrEmpty(item.Passwd) And cbIS.Checked = False Then
                tbPasswd.Text = ""
            Else
                tbPasswd.Text = item.Passwd
            End If

        Else
            SetEmptyTextBoxes()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub cbIS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbIS.CheckedChanged
        If cbIS.Checked Then
            tbUser.Enabled = False
            tbPasswd.Enabled = False
        Else
            tbUser.Enabled = True
            tbPasswd.Enabled = True
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveSettings()
    End Sub

    Public Sub SaveSettings()
        xml.SaveConfigurationDataBase(dic)
        ' No match with the connection captured at load leads to disposing the form and restarting
        ' the application.
        If CheckIfConnectionIsStillExistsInList() = False Then
            Me.Dispose()
            Application.Restart()
        End If
        Me.Close()
    End Sub

    Private Sub lbDataBaseList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbDataBaseList.SelectedIndexChanged
        ' Selecting an entry cancels a pending add.
        flag = True
        ' When the list is unbound, SelectedItem is Nothing, which converts to a default pair
        ' whose Key is Nothing, so SetTextBoxes blanks the fields.
        Dim item As KeyValuePair(Of String, ItemListXML) = CType(CType(sender, ListBox).SelectedItem, KeyValuePair(Of String, ItemListXML))
        idx = item.Key
        SetTextBoxes(idx)
    End Sub

    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        ' First click: idx becomes "", so later Leave events cannot overwrite the previously
        ' selected entry.
        If flag = True Then
            SetEmptyTextBoxes()
            flag = False
            idx = ""
            Exit Sub
        End If
        flag = True
        ' A duplicate key or a missing server puts flag back to False, so the next click retries
        ' the insert instead of clearing the fields.
        If CheckIfExists() = False Then
            If IsValid() Then
                AddToDictionary()
            Else
                flag = False
            End If
        Else
            flag = False
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Only the server is required; an empty database name gives a key like " (SRV1)".
    ''' </summary>
    Private Function IsValid() As Boolean
        If Not String.IsNullOrEmpty(tbServer.Text) Then
            Return True
        Else
            MsgBox("Brak podanego serwera bazy danych", , TITLE)
            Return False
        End If
    End Function

    Private Function CheckIfExists() As Boolean
        Dim key As String = tbDataBase.Text + " (" + tbServer.Text + ")"
        If dic.Keys.Contains(key) Then
            If Not String.IsNullOrEmpty(key) Then
                MsgBox("Istnieje już taki wpis w konfiguracji", , TITLE)
            End If
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub AddToDictionary()
        Dim item As New ItemListXML
        item.DataBase = tbDataBase.Text
        item.Server = tbServer.Text
        item.IntegratedSec = IIf(cbIS.Checked, "SSPI", "")
        item.User = IIf(cbIS.Checked, "", tbUser.Text)
        item.Passwd = IIf(cbIS.Checked, "", tbPasswd.Text)

        dic.Add(item.DataBase & " (" & item.Server & ")", item)
        SetListBoxes()
    End Sub

    Private Sub DeleteFromDictionary()
        ' With an add pending, idx is "" and Remove finds nothing, so no entry is deleted.
        If lbDataBaseList.DataSource IsNot Nothing Then
            dic.Remove(idx)
            SetListBoxes()
        End If
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        DeleteFromDictionary()
    End Sub

#Region "Sprawdza"
    Private Function CheckIfConnectionIsStillExistsInList() As Boolean
        Dim chk As String
        ' Built in the same "database (server)" form as the dictionary keys so the two can be
        ' compared.
        chk = connection.Database + " (" + connection.DataSource + ")"

        For Each key As String In dic.Keys
            If dic(key).DataBase + " (" + dic(key).Server + ")" = chk Then
                ' The first entry whose database and server match decides the result through its
                ' user or password.
                If dic(key).User = SigmaEST.DBConnectionProp.UserProp Or dic(key).Passwd = SigmaEST.DBConnectionProp.PasswdProp Then
                    Return True
                Else
                    Return False
                End If
            End If
        Next

        Return False
    End Function
#End Region

#Region "Leave"

    ''' <summary>
    ''' Each Leave handler pushes the current field values into the entry under idx.
    ''' </summary>
    Private Sub tbServer_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbServer.Leave
        SetDictionary(idx)
    End Sub

    Private Sub tbDataBase_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDataBase.Leave
        SetDictionary(idx)
    End Sub

    Private Sub tbUser_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbUser.Leave
        SetDictionary(idx)
    End Sub

    Private Sub tbPasswd_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPasswd.Leave
        SetDictionary(idx)
    End Sub

#End Region

    Private Sub btnWybierz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWybierz.Click
        ' With an add pending or no entry selected, choosing does nothing.
        If Not dic.ContainsKey(idx) Then Exit Sub
        ' The chosen entry becomes the active configuration and connection, the main window title
        ' is updated and the version check runs before the connection state is tested.
        SigmaEST.DBConnectionProp.ChangeConfigurationDB(dic.Item(idx))
        SigmaEST.SetChoosedDataBaseConnection(dic.Item(idx))
        winsigma.SetGlobalText(" " & "(Serwer: " & SigmaEST.ItemListXmlProp.Server & " Baza danych: " & SigmaEST.ItemListXmlProp.DataBase & ")")
        My.Forms.WinSigmaEST.CheckVersionDataBaseAndApp()
        ' A closed connection keeps this form open so the values can be corrected.
        If SigmaEST.GetSqlConnection.State = ConnectionState.Closed Then
            MsgBox("Brak połączenia z bazą danych. Proszę wprowadzić poprawnie dane.", , TITLE)
        Else
            SaveSettings()

            ' With firstTime True only SaveSettings runs here, which closes this form without
            ' showing the main window.
            If firstTime = False Then
                winsigma.ShowApplicationForm()
                winsigma.Show()
                Me.Close()
                winsigma.ShowBilansePeriodForm()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving the checkbox also writes back, so a change of integrated security is stored in the
    ''' selected entry.
    ''' </summary>
    Private Sub cbIS_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbIS.Leave
        SetDictionary(idx)
    End Sub
End Class
