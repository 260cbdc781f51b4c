' The main MDI window of an accounting application, which starts the session and opens every other
' window. On load it selects a database connection and falls back to a configuration dialog if the
' connection stays closed. It then checks the program, database and procedure version strings
' against values stored in TParametrySystemu, and opens a login child while the menu and toolbar
' stay disabled until SetBalancePeriod turns them back on. Most menu handlers call a Show… method
' that keeps one field per window, closes any earlier instance and creates a fresh one. Many child
' forms receive Me in their constructors, so they can use the public title, balance-period,
' exit-check and tooltip helpers.
Imports SigmaReports 'Raporty
Imports System.Data.OleDb
Imports System.Windows.Forms

Public Class WinSigmaEST
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One field per child window, so each Show… method can close the previous instance before
    ''' replacing it.
    ''' </summary>
    Private formPasekSkrotow As frmPasekSkrotow
    Private formSlowniki As frmSlowniki
    Private formParametry As frmParametry
    Private formTransakcje As frmTransakcje
    Private formRaporty As frmRaporty
    Private formOProgramie As frmAbout
    Private formKonta As frmKonta
    Private formKlasyfikatory As frmKlasyfikatory
    Private formOkresBilansowy As frmOkresBilansowy
    Private formPrzeniesienieBO As frmPrzeniesienieBo
    Private formZdarzenia As frmZdarzenia
    Private formAplikacja As frmAplikacja
    Private formUwagi As frmUwagi
    ''' <summary>
    ''' Set to True at the end of loading and cleared after the first balance-period or
    ''' opening-balance dialog, so only that first dialog is told it runs at startup.
    ''' </summary>
    Private isFirstRun As Boolean
    Private formSlownikiSrodka As frmSlownikSrodkaTrwalego
    Private formZamkniecieMiesiaca As frmZamkniecieMiesiaca
    ''' <summary>
    ''' Uses the same form type as the month-closing field but is constructed with False, so closing
    ''' and reversing a closing are kept and replaced separately.
    ''' </summary>
    Private formCofniecieZamknieciaMiesiaca As frmZamkniecieMiesiaca
    Private formKonfiguracja As frmKonfiguracja
    Private formKonfiguracja2 As frmkonfiguracja2
    Private formDatabaseConnection As frmDataBaseConnection
    Private backup As frmBackup
    ''' <summary>
    ''' Year chosen by SetBalancePeriod; it stays 0 until that call.
    ''' </summary>
    Private BalancePeriod As Int32

    ''' <summary>
    ''' These eight-digit version strings are compared as text with the TParametrySystemu values in
    ''' CheckVersionDataBaseAndApp, so they must keep the same length and digit layout for the
    ''' ordering to work.
    ''' </summary>
    Private wersjaProgramu As String = "20240226"
    Private wersjaBazy As String = "20150618"
    Private wersjaProcedur As String = "20210325"

    ''' <summary>
    ''' Counter used only to number the captions of the generic windows created by ShowNewForm; it
    ''' is never reset.
    ''' </summary>
    Private m_ChildFormNumber As Integer = 0

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub
    Private Sub ShowNewForm(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Create a new instance of the form and make this the MDI parent.

        Dim ChildForm As New Form
        ' Setting MdiParent before Show makes the window open inside this form's client area
        ' instead of as a separate top-level window.
        ChildForm.MdiParent = Me
        m_ChildFormNumber += 1
        ChildForm.Text = "Window " & m_ChildFormNumber
        ChildForm.Show()
    End Sub

    Private Sub OpenFile(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim OpenFileDialog As New OpenFileDialog
        ' The dialog starts in the user's Documents folder and offers text files first, then all
        ' files.
        OpenFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OpenFileDialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        If (OpenFileDialog.ShowDialog(Me) = DialogResult.OK) Then
            Dim FileName As String = OpenFileDialog.FileName
        End If
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim SaveFileDialog As New SaveFileDialog
        SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        SaveFileDialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        If (SaveFileDialog.ShowDialog(Me) = DialogResult.OK) Then
            Dim FileName As String = SaveFileDialog.FileName
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBarToolStripMenuItem.Click
        ' The toolbar's visibility follows the menu item's checked state, which the item toggles
        ' before this handler runs.
        Me.ToolStrip.Visible = Me.ToolBarToolStripMenuItem.Checked
    End Sub

    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusBarToolStripMenuItem.Click
        Me.StatusStrip.Visible = Me.StatusBarToolStripMenuItem.Checked
    End Sub

    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub TileVerticleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    ''' <summary>
    ''' MdiChildren returns an array snapshot, so closing children inside the loop does not change
    ''' the sequence being iterated.
    ''' </summary>
    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Close all child forms of the parent.
        For Each ChildForm As Form In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub

    ''' <summary>
    ''' If no instance exists yet, a new one is shown; otherwise the old instance is closed and a
    ''' new one is created, so the window always opens with freshly loaded state.
    ''' </summary>
    Public Sub ShowDictionariesForm()
        If (formSlowniki Is Nothing) Then
            formSlowniki = New frmSlowniki
            formSlowniki.Show()
            Return
        End If
        formSlowniki.Close()
        formSlowniki = New frmSlowniki
        formSlowniki.Show()
    End Sub

    Public Sub ShowSystemParametersForm()
        If (formParametry Is Nothing) Then
            formParametry = New frmParametry
            formParametry.Show()
            Return
        End If
        formParametry.Close()
        formParametry = New frmParametry
        formParametry.ShowDialog()
    End Sub

    Public Sub ShowTransactionsForm()
        If (formTransakcje Is Nothing) Then
            ' The second argument selects the window's mode; ShowBilanceForm passes 0 instead of
            ' 1.
            formTransakcje = New frmTransakcje(Me, 1) 'True false tworzenie datagridview a bilans otwarcia
            formTransakcje.ShowDialog()
            Return
        End If
        formTransakcje.Close()
        formTransakcje = New frmTransakcje(Me, 1)
        formTransakcje.ShowDialog()
    End Sub

    Public Sub ShowBilanceForm()
        ' This shares the formTransakcje field with ShowTransactionsForm, so opening either mode
        ' closes and replaces the instance left by the other.
        If (formTransakcje Is Nothing) Then
            formTransakcje = New frmTransakcje(Me, 0) 'True false tworzenie datagridview a bilans otwarcia
            formTransakcje.ShowDialog()
            Return
        End If
        formTransakcje.Close()
        formTransakcje = New frmTransakcje(Me, 0)
        formTransakcje.ShowDialog()
    End Sub

    Public Sub ShowPermanentAssetsDicForm()
        If (formSlownikiSrodka Is Nothing) Then
            formSlownikiSrodka = New frmSlownikSrodkaTrwalego
            formSlownikiSrodka.ShowDialog()
            Return
        Else
            formSlownikiSrodka.Close()
            formSlownikiSrodka = New frmSlownikSrodkaTrwalego
            formSlownikiSrodka.ShowDialog()
        End If
    End Sub

    Public Sub ShowClassificatorsForm()
        If (formKlasyfikatory Is Nothing) Then
            formKlasyfikatory = New frmKlasyfikatory(Me, 1)
            formKlasyfikatory.ShowDialog()
        Else
            formKlasyfikatory = New frmKlasyfikatory(Me, 1)
            formKlasyfikatory.ShowDialog()
        End If


    End Sub

    Public Sub ShowAccountForm()

        ' A new account window is built on every call, whichever branch runs; the field only keeps
        ' the latest instance.
        If (formKonta Is Nothing) Then
            formKonta = New frmKonta(Me)
            formKonta.ShowDialog()
        Else
            formKonta = New frmKonta(Me)
            formKonta.ShowDialog()
        End If
    End Sub

    Public Sub ShowEventsBrowserForm()
        If (formZdarzenia Is Nothing) Then
            formZdarzenia = New frmZdarzenia
            formZdarzenia.Show()
        Else
            formZdarzenia.Close()
            formZdarzenia = New frmZdarzenia
            formZdarzenia.ShowDialog()
        End If
    End Sub

    Public Sub ShowAboutForm()
        If (formOProgramie Is Nothing) Then
            formOProgramie = New frmAbout
            formOProgramie.Show()
        Else
            formOProgramie.Close()
            formOProgramie = New frmAbout
            formOProgramie.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The order matters: a connection must be chosen and opened before the title can show the
    ''' server and before the version queries run, and the version check can end the application
    ''' before login appears.
    ''' </summary>
    Private Sub WinSigmaEST_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Rootowy formularz MDI aplikacji
        Me.Text = TITLE & " - " & wersjaProgramu
        ' Sets the connection directly when exactly one is configured; otherwise the user picks
        ' one in a modal dialog.
        ShowformDatabaseConnectionForm()
        'Sprawdzenie utworzenia połączenia

        If SigmaEST.GetSqlConnection().State = ConnectionState.Closed Then
            formKonfiguracja = New frmKonfiguracja(Me, True)
            formKonfiguracja.ShowDialog()
        End If
        ' Server and database names come from the settings object after any configuration change,
        ' so the title shows the connection actually in use.
        SetGlobalText(" (Serwer: " & SigmaEST.ItemListXmlProp.Server & " Baza danych: " & SigmaEST.ItemListXmlProp.DataBase & ")")

        'Weryfikacja wersji bazy, procedur i aplikacji
        CheckVersionDataBaseAndApp()

        'Wywołanie formularza do logowania
        Dim LoginForm = New frmLogin(Me)
        ' Login runs as a non-modal MDI child, so menu and toolbar are disabled here to block
        ' navigation until SetBalancePeriod re-enables them.
        LoginForm.MdiParent = Me
        Me.LayoutMdi(MdiLayout.Cascade)
        LoginForm.Show()
        Me.MenuStrip.Enabled = False
        Me.ToolStrip.Enabled = False
        LoginForm.Enabled = True
        isFirstRun = True

    End Sub
    ''' <summary>
    ''' The title is always rebuilt from TITLE and the program version, so str replaces any earlier
    ''' suffix instead of adding to it.
    ''' </summary>
    Public Sub SetGlobalText(ByVal str As String)
        Me.Text = TITLE & " - " & wersjaProgramu & str
    End Sub

    Public Sub ShowQuickForm()

        ' The shortcut bar is pinned at the top-left of the MDI area, and the balance-period
        ' dialog then opens modally without the first-run flag.
        formPasekSkrotow = New frmPasekSkrotow(Me)
        formPasekSkrotow.MdiParent = Me
        formPasekSkrotow.SetDesktopLocation(0, 0)
        formPasekSkrotow.Show()

        formOkresBilansowy = New frmOkresBilansowy(Me)
        formOkresBilansowy.ShowDialog()

    End Sub

    Public Sub ShowformDatabaseConnectionForm()

        formDatabaseConnection = New frmDataBaseConnection(Me)
        ' With exactly one entry, its first key is used to fetch the only connection, which is
        ' passed to SigmaEST and the method returns without a dialog; zero or several entries fall
        ' through to the dialog.
        If formDatabaseConnection.DictionaryOfDataBaseConnections.Count = 1 Then Call SigmaEST.SetChoosedDataBaseConnection(formDatabaseConnection.DictionaryOfDataBaseConnections.Item(formDatabaseConnection.DictionaryOfDataBaseConnections.Keys.First.ToString)) : Exit Sub
        formDatabaseConnection.ShowDialog()

    End Sub
    Public Sub ShowBilansePeriodForm()

        ' isFirstRun is passed before being cleared, so only the first call after loading receives
        ' True.
        formOkresBilansowy = New frmOkresBilansowy(Me, isFirstRun)
        formOkresBilansowy.ShowDialog()
        isFirstRun = False

    End Sub

    Public Sub ShowBilanseOpenForm()

        ' Opening the opening-balance transfer also clears isFirstRun, so a later balance-period
        ' dialog is no longer treated as the startup one.
        formPrzeniesienieBO = New frmPrzeniesienieBo(Me)
        formPrzeniesienieBO.ShowDialog()
        isFirstRun = False

    End Sub

    Public Sub ShowReports()
        If (formRaporty Is Nothing) Then
            ' The reports window gets the report folder path and the current SQL connection, and
            ' is shown as an MDI child.
            formRaporty = New frmRaporty(SigmaEST.GetPathToReports(), SigmaEST.GetSqlConnection())
            formRaporty.MdiParent = Me
            formRaporty.Show()
            ' The report tree is reached by control names; if GroupBox1 or tvReports is renamed,
            ' Controls.Item returns Nothing and this line throws a NullReferenceException.
            CType(CType(formRaporty.Controls.Item("GroupBox1"), GroupBox).Controls.Item("tvReports"), TreeView).ExpandAll()
            Return
        End If
        formRaporty.Close()
        formRaporty = New frmRaporty(SigmaEST.GetPathToReports(), SigmaEST.GetSqlConnection())
        formRaporty.MdiParent = Me
        formRaporty.Show()
        CType(CType(formRaporty.Controls.Item("GroupBox1"), GroupBox).Controls.Item("tvReports"), TreeView).ExpandAll()
    End Sub

    Public Sub ShowNotices()
        If (formUwagi Is Nothing) Then
            formUwagi = New frmUwagi
            formUwagi.MdiParent = Me
            formUwagi.Show()
            Return
        End If
        formUwagi.Close()
        formUwagi = New frmUwagi
        formUwagi.MdiParent = Me
        formUwagi.Show()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Shell starts the external program and returns immediately without waiting for it to
        ' finish.
        Shell("calc.exe", AppWinStyle.NormalFocus)
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Shell("notepad.exe", AppWinStyle.NormalFocus)
    End Sub

    Private Sub PasekSkrótówToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShortcutBelt.Click
        ' A checked item opens a new shortcut bar; an unchecked one closes the current bar, which
        ' requires ShowQuickForm to have run before.
        If (Me.ShortcutBelt.Checked) Then
            Me.ShowQuickForm()
            Return
        End If
        Me.formPasekSkrotow.Close()
    End Sub

    Private Sub miAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAccounts.Click
        Me.ShowAccountForm()
    End Sub

    Private Sub miClassificators_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miClassificators.Click
        Me.ShowClassificatorsForm()
    End Sub

    Private Sub menuItemTransactions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemTransactions.Click
        Me.ShowTransactionsForm()
    End Sub

    Private Sub miAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAbout.Click
        Me.ShowAboutForm()
    End Sub

    Private Sub menuItemDictionary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ShowDictionariesForm()
    End Sub

    Private Sub menuItemSystemParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemSystemParameters.Click
        Me.ShowSystemParametersForm()
    End Sub

    Private Sub menuItemReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItemReports.Click
        Me.ShowReports()
    End Sub

    ''' <summary>
    ''' Called with the chosen year: it stores the year, shows it in the status bar and re-enables
    ''' the menu and toolbar disabled during loading.
    ''' </summary>
    Public Sub SetBalancePeriod(ByVal year As Int32)

        BalancePeriod = year
        Me.StatusLabel.Text = "Wybrany okres bilansowy : " & year.ToString
        Me.MenuStrip.Enabled = True
        Me.ToolStrip.Enabled = True
    End Sub
    Public Function GetBalancePeriod() As Int32
        Return BalancePeriod
    End Function
    Private Sub miEvents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miEvents.Click
        Me.ShowEventsBrowserForm()
    End Sub
    ''' <summary>
    ''' The previous main panel is closed and disposed before a new one is pinned at the top-left of
    ''' the MDI area, so only one instance stays alive.
    ''' </summary>
    Public Sub ShowApplicationForm()
        If formAplikacja IsNot Nothing Then
            formAplikacja.Close()
            formAplikacja.Dispose()
        End If

        formAplikacja = New frmAplikacja(Me)
        formAplikacja.MdiParent = Me
        formAplikacja.SetDesktopLocation(0, 0)
        formAplikacja.Show()

    End Sub

    Private Sub ShowCofniecieZamknieciaMiesiacaForm()

        If formCofniecieZamknieciaMiesiaca IsNot Nothing Then
            formCofniecieZamknieciaMiesiaca.Close()
            formCofniecieZamknieciaMiesiaca.Dispose()
        End If

        ' False builds the month-closing window in its reversal mode, while
        ' ShowZamkniecieMiesiacaForm passes True.
        formCofniecieZamknieciaMiesiaca = New frmZamkniecieMiesiaca(Me, False)
        formCofniecieZamknieciaMiesiaca.SetDesktopLocation(0, 0)
        formCofniecieZamknieciaMiesiaca.ShowDialog()

    End Sub
    Private Sub ShowZamkniecieMiesiacaForm()
        If formZamkniecieMiesiaca IsNot Nothing Then
            formZamkniecieMiesiaca.Close()
            formZamkniecieMiesiaca.Dispose()
        End If
        formZamkniecieMiesiaca = New frmZamkniecieMiesiaca(Me, True)
        formZamkniecieMiesiaca.ShowDialog()
    End Sub

    Private Sub MainFormToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainFormToolStripMenuItem.Click

        ' Mirrors the shortcut-bar toggle: checking recreates the main panel, and unchecking
        ' closes the one held in formAplikacja.
        If (Me.MainFormToolStripMenuItem.Checked) Then
            Me.ShowApplicationForm()
            Return
        End If
        Me.formAplikacja.Close()

    End Sub

    Private Sub UtworzeniewybranieNowegoOkresuBilansowegoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UtworzeniewybranieNowegoOkresuBilansowegoToolStripMenuItem.Click
        Me.ShowBilansePeriodForm()
    End Sub

    ''' <summary>
    ''' The tooltip is set only when the selected item's text is longer than 5 characters;
    ''' SelectedItem must be a DataRowView, id indexes its column, and a combo with no selection
    ''' throws here.
    ''' </summary>
    Public Sub ChangeTextInToolTip(ByRef iToolTip As System.Windows.Forms.ToolTip, ByVal cmb As System.Windows.Forms.ComboBox, ByVal id As Integer)
        If (cmb.SelectedItem.ToString.Length > 5) Then
            iToolTip.SetToolTip(cmb, CType(cmb.SelectedItem, System.Data.DataRowView)(id).ToString)
        Else
        End If


    End Sub

    Private Sub UstawToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UstawToolStripMenuItem.Click
        Me.ShowBilanseOpenForm()

    End Sub

    Private Sub NaliczenieOrazToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NaliczenieOrazToolStripMenuItem.Click
        Me.ShowZamkniecieMiesiacaForm()
    End Sub

    Private Sub UsunięcieNaliczeniaICofnięcieZamknięciaMiesiącaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsunięcieNaliczeniaICofnięcieZamknięciaMiesiącaToolStripMenuItem.Click
        Me.ShowCofniecieZamknieciaMiesiacaForm()
    End Sub
    'Pokazuje prawidłowe czy nie. Zależne to jest od parametrów wejściowych
    Public Function CheckExitBeforeClosing(ByRef isAccepted As Boolean)
        ' true is back ok and false is back not ok

        If isAccepted Then
            ' Returns True to let the caller close; with isAccepted set, the user must confirm
            ' with Yes, and No returns False.
            If MsgBox("Dane nie zostały zapisane. Czy napewno chcesz wyjść?", MsgBoxStyle.YesNo, TITLE) = MsgBoxResult.Yes Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Only the first table of each data set is scanned, and any row of Added, Deleted or Modified
    ''' state sets the flag. For example, one edited row in any set with isAccepted True brings up
    ''' the prompt, while an empty list or no pending changes returns True without asking.
    ''' </summary>
    Public Function CheckExitBeforeClosing(ByRef iDataSet As List(Of IDataSet), ByRef isAccepted As Boolean)
        Dim isAnyChange As Boolean = False
        Dim isE As IDataSet
        For Each isE In iDataSet
            ' GetChanges returns Nothing when a table has no pending changes, so this check comes
            ' before reading its rows.
            If isE.DataSet.Tables(0).GetChanges IsNot Nothing Then
                'Czy jest jakakolwiek zmiana
                For Each isR As DataRow In isE.DataSet.Tables(0).GetChanges.Rows
                    Select Case isR.RowState
                        Case DataRowState.Added
                            isAnyChange = True
                        Case DataRowState.Deleted
                            isAnyChange = True
                        Case DataRowState.Modified
                            isAnyChange = True
                    End Select
                Next
            End If
        Next

        If isAccepted And isAnyChange Then
            If MsgBox("Dane nie zostały zapisane. Czy napewno chcesz wyjść?", MsgBoxStyle.YesNo, TITLE) = MsgBoxResult.Yes Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If

    End Function
    'Weryfikacja wersji apliacji z bazą i sporządzenie komunikatu
    Public Sub CheckVersionDataBaseAndApp()
        Dim requiredVersion As String = ""
        Dim version As String = ""
        Dim isOk As Boolean = True
        Dim dbCurrentVersion As String = ""
        Dim procCurrentVersion As String = ""
        ' All three values are read from TParametrySystemu with the same command object by
        ' swapping CommandText between ExecuteScalar calls.
        Dim sqlTxt As String = "select top 1 wartosc_s from TParametrySystemu where nazwa = 'wersja_bazy_danych'"
        Dim sqlcon As SqlClient.SqlConnection = SigmaEST.GetSqlConnection()

        ' A failed query is swallowed, and any value not yet read stays empty. A missing row makes
        ' ExecuteScalar return Nothing, which VB string comparison also treats as empty.
        Try
            Dim sqlcmd As New SqlClient.SqlCommand(sqlTxt, sqlcon)
            dbCurrentVersion = sqlcmd.ExecuteScalar
            sqlcmd.CommandText = "select top 1 wartosc_s from TParametrySystemu where nazwa = 'wersja_procedur'"
            procCurrentVersion = sqlcmd.ExecuteScalar
            sqlcmd.CommandText = "select top 1 wartosc_s from TParametrySystemu where nazwa = 'wymagana_wersja_programu'"
            requiredVersion = sqlcmd.ExecuteScalar
        Catch ex As Exception
            'Nie ma parametru w tablicy
        End Try

        'Porównywanie wersji
        If wersjaProgramu < requiredVersion Then
            version = "Błąd w wersji aplikacji. Należy zaktualizować system."
        End If

        ' If the procedures or database value stored in the database is lower than the constant,
        ' or empty after a failed read, isOk becomes False and the application exits after the
        ' message.
        If wersjaProcedur > procCurrentVersion Then
            version += "Bład w wersji procedur. Należy zauktualizować bazę danych."
            isOk = False
        End If

        If wersjaBazy > dbCurrentVersion Then
            version += "Bład w wersji bazy danych. Należy zauktualizować bazę danych."
            isOk = False
        End If

        'Sprawdzenie czy jest komunikat
        If Not String.IsNullOrEmpty(version) Then
            MsgBox(version, MsgBoxStyle.OkOnly, TITLE)
            If isOk Then
                'Okno z przejściem do eksplo
                formOProgramie = New frmAbout(True)
                formOProgramie.ShowDialog()
            Else
                Application.Exit()
            End If
        End If
    End Sub
    Private Sub PołączenieZBazaDanychToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PołączenieZBazaDanychToolStripMenuItem.Click
        ' This opens the same configuration form as loading, but without the startup flag.
        formKonfiguracja = New frmKonfiguracja(Me)
        formKonfiguracja.ShowDialog()
    End Sub

    Private Sub BackupBazyDanychToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupBazyDanychToolStripMenuItem.Click
        ' Each menu click builds a new backup window and shows it modally; the field keeps only
        ' the latest instance.
        backup = New frmBackup(Me)
        backup.ShowDialog()

    End Sub

    Private Sub KonfiguracjaAplikacjiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KonfiguracjaAplikacjiToolStripMenuItem.Click
        formKonfiguracja2 = New frmkonfiguracja2(Me)
        formKonfiguracja2.ShowDialog()

    End Sub

End Class
