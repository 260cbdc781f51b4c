' Edits accounts, account groups and positions linking a group to an account, for the balance
' period chosen in the main window, each in its own grid. On load the three table DAOs are
' initialised with that period's value, and each grid is bound to its DAO's table with columns
' built by hand. The positions grid shows groups and accounts through combo columns filled from
' the other two tables. The Save button, or switching to the positions tab, saves groups, then
' accounts, both with the period id looked up through DAOBalancePeriod, then positions, refreshing
' each after its save. The isAccepted and isAccepted1 flags link the Cancel button with
' FormClosing, so that the WinSigmaEST exit check decides whether the form closes.
Imports System.Data.SqlClient

Public Class frmKonta

    'Definiuje obiekty dla obsługi danych bazodanowych
    Private DAOAccounts As AccountsDAO
    Private DAOAccountGroups As AccountGroupsDAO
    Private DAOAccountGroupPositions As AccountGroupPositionsDAO
    ''' <summary>
    ''' Used only to turn the period value from the main window into the id that groups and accounts
    ''' are saved with; it is not in the lists passed to the exit check.
    ''' </summary>
    Private DAOBalancePeriod As BalancePeriodDAO


    'Definiuje obiekty obsługi okien dialogowych
    'Obiekt przechowuje referencję do elementu formularza głównego
    Private MainAppWnd As WinSigmaEST
    'Obiekt informuje czy pytanie o wyjście z formularza zostało zaakceptowane czy przerwane
    'w przypadku zmian danych
    Private isAccepted As Boolean = True
    ''' <summary>
    ''' While True, Cancel and FormClosing run the exit check. It becomes False after any Cancel
    ''' click that runs the check, and the next FormClosing then cancels itself and sets it back to
    ''' True without asking.
    ''' </summary>
    Private isAccepted1 As Boolean = True

    ''' <summary>
    ''' The main window reference is kept to read the current balance period; the DAOs are only
    ''' created here and get their data in frmKonta_Load.
    ''' </summary>
    Public Sub New(ByRef mainAppWnd As WinSigmaEST)

        ' To wywołanie jest wymagane przez projektanta.
        InitializeComponent()

        ' Dodaj dowolny kod inicjujący, znajdujący się po wywołaniu elementu InitializeComponent().
        'Zainicjuj obiekty danych
        Me.DAOAccounts = New AccountsDAO
        Me.DAOAccountGroups = New AccountGroupsDAO
        Me.DAOAccountGroupPositions = New AccountGroupPositionsDAO
        Me.DAOBalancePeriod = New BalancePeriodDAO
        'Zapamiętaj referencję do okna głównego formularza
        Me.MainAppWnd = mainAppWnd

    End Sub

    Private Sub btCancel_Click(sender As System.Object, e As System.EventArgs) Handles btCancel.Click
        ' The same three DAOs as in FormClosing; DAOBalancePeriod is left out of the exit check.
        Dim listDataSet As New List(Of IDataSet)
        listDataSet.Add(Me.DAOAccounts)
        listDataSet.Add(Me.DAOAccountGroups)
        listDataSet.Add(Me.DAOAccountGroupPositions)

        If Me.isAccepted1 Then
            If WinSigmaEST.CheckExitBeforeClosing(listDataSet, isAccepted) Then
                ' Set before Close because Close raises FormClosing at once, and that handler runs
                ' the check again, now with isAccepted False.
                Me.isAccepted1 = True
                Me.isAccepted = False
                Me.Close()
            End If
            ' Runs whether or not the form closed, so after a refused check the next FormClosing
            ' is cancelled without a question.
            Me.isAccepted1 = False
            Me.isAccepted = True
        End If

    End Sub

    ''' <summary>
    ''' Groups and accounts are saved before positions, because position rows hold group and account
    ''' ids. Each DAO is refreshed right after its own save.
    ''' </summary>
    Private Sub btSave_Click(sender As System.Object, e As System.EventArgs) Handles btSave.Click
        Try
            Dim balance_period_value As Integer = Me.MainAppWnd.GetBalancePeriod
            Dim balance_period_id As Integer = Me.DAOBalancePeriod.GetBalancePeriodId(balance_period_value)
            Me.DAOAccountGroups.SaveChanges(balance_period_id)
            Me.DAOAccountGroups.RefreshDataSet()
            Me.DAOAccounts.SaveChanges(balance_period_id)
            Me.DAOAccounts.RefreshDataSet()
            Me.DAOAccountGroupPositions.SaveChanges()
            Me.DAOAccountGroupPositions.RefreshDataSet()
            ' False is what FormClosing, raised by the next line, passes to the exit check.
            Me.isAccepted = False
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub frmKonta_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Reset on every load, so a form shown again after a Cancel starts with both flags True.
        Me.isAccepted = True
        Me.isAccepted1 = True

        Dim balance_period_value As Integer = Me.MainAppWnd.GetBalancePeriod

        '----------------------------------------------------------------------------------
        'Inicjuję obiekty DAO
        Me.DAOAccounts.InitDAO(balance_period_value)
        Me.DAOAccountGroups.InitDAO(balance_period_value)
        Me.DAOAccountGroupPositions.InitDAO(balance_period_value)
        Me.DAOBalancePeriod.InitDAO()

        ' Binding happens after every InitDAO, because the positions grid also reads the groups
        ' and accounts tables for its combo lists.
        Me.BindGridAccounts()
        Me.BindGridAccountGroups()
        Me.BindGridAccountGroupPositions()

    End Sub

    ''' <summary>
    ''' Columns match table fields by DataPropertyName, so each name must equal a column of the
    ''' accounts table. MaxInputLength caps typed characters, e.g. 15 for the account number.
    ''' </summary>
    Private Sub BindGridAccounts()
        Dim grid As DataGridView = Me.grdAccount
        grid.ColumnHeadersDefaultCellStyle.BackColor = Color.CornflowerBlue
        grid.DataSource = Me.DAOAccounts.GetDataTable
        grid.AutoGenerateColumns = False
        'Wyczyść kolumny z siatki żeby nigdy nie generowało kolumn z głównego klucza
        grid.Columns.Clear()


        Dim kontoTextBoxColumn As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        kontoTextBoxColumn.DataPropertyName = "konto"
        kontoTextBoxColumn.HeaderText = "Konto"
        kontoTextBoxColumn.Width = 120
        kontoTextBoxColumn.MaxInputLength = 15
        grdAccount.Columns.Add(kontoTextBoxColumn)

        Dim nazwaKontaTextBoxColumn As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        nazwaKontaTextBoxColumn.DataPropertyName = "nazwa_konta"
        nazwaKontaTextBoxColumn.HeaderText = "Nazwa"
        nazwaKontaTextBoxColumn.Width = 200
        ' Fill lets the name column take the width the other columns leave free when the grid is
        ' resized.
        nazwaKontaTextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        nazwaKontaTextBoxColumn.MaxInputLength = 70
        grdAccount.Columns.Add(nazwaKontaTextBoxColumn)
    End Sub
    ''' <summary>
    ''' Built like BindGridAccounts: symbol is limited to 5 characters and name to 50.
    ''' </summary>
    Private Sub BindGridAccountGroups()
        Dim grid As DataGridView
        grid = Me.grdAccountGroups
        grid.ColumnHeadersDefaultCellStyle.BackColor = Color.CornflowerBlue
        grid.DataSource = Me.DAOAccountGroups.GetDataTable
        grid.AutoGenerateColumns = False
        'Wyczyść kolumny z siatki żeby nigdy nie generowało kolumn z głównego klucza
        grid.Columns.Clear()


        Dim symbolTextBoxColumn As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        symbolTextBoxColumn.DataPropertyName = "symbol_grupy_kont"
        symbolTextBoxColumn.HeaderText = "Symbol"
        symbolTextBoxColumn.Width = 100
        symbolTextBoxColumn.MaxInputLength = 5
        grdAccountGroups.Columns.Add(symbolTextBoxColumn)

        Dim grupaKontTextBoxColumn As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        grupaKontTextBoxColumn.DataPropertyName = "nazwa_grupy_kont"
        grupaKontTextBoxColumn.HeaderText = "Nazwa"
        grupaKontTextBoxColumn.Width = 250
        grupaKontTextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        grupaKontTextBoxColumn.MaxInputLength = 50
        grdAccountGroups.Columns.Add(grupaKontTextBoxColumn)
    End Sub

    Private Sub BindGridAccountGroupPositions()
        Dim grid As DataGridView
        grid = Me.grdAccountGroupPositions
        grid.ColumnHeadersDefaultCellStyle.BackColor = Color.CornflowerBlue
        grid.DataSource = Me.DAOAccountGroupPositions.GetDataTable
        grid.AutoGenerateColumns = False
        'Wyczyść kolumny z siatki żeby nigdy nie generowało kolumn z głównego klucza
        grid.Columns.Clear()

        ' Each cell stores id_grupa_kont while showing nazwa_grupy_kont taken from the groups DAO
        ' table. A stored id with no matching row in that list raises the grid's DataError event.
        Dim grupaKontComboBoxColumn As DataGridViewComboBoxColumn = New DataGridViewComboBoxColumn()
        grupaKontComboBoxColumn.DataPropertyName = "id_grupa_kont"
        grupaKontComboBoxColumn.HeaderText = "Grupa Kont"
        grupaKontComboBoxColumn.Width = 200
        grupaKontComboBoxColumn.DataSource = Me.DAOAccountGroups.GetDataTable
        grupaKontComboBoxColumn.DisplayMember = "nazwa_grupy_kont"
        grupaKontComboBoxColumn.ValueMember = "id_grupa_kont"
        grdAccountGroupPositions.Columns.Add(grupaKontComboBoxColumn)

        Dim kontoComboBoxColumn As DataGridViewComboBoxColumn = New DataGridViewComboBoxColumn()
        kontoComboBoxColumn.DataPropertyName = "id_konto"
        kontoComboBoxColumn.HeaderText = "Konto"
        kontoComboBoxColumn.Width = 200
        ' The account list comes from the accounts DAO table, so accounts shown here are those
        ' loaded for the current period value.
        kontoComboBoxColumn.DataSource = Me.DAOAccounts.GetDataTable
        kontoComboBoxColumn.DisplayMember = "Konto"
        kontoComboBoxColumn.ValueMember = "id_konto"
        grdAccountGroupPositions.Columns.Add(kontoComboBoxColumn)

        ' There is no MaxInputLength, so text typed here is converted to the table column's type,
        ' and a failed conversion raises DataError.
        Dim wskaznikTextBoxColumn As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        wskaznikTextBoxColumn.DataPropertyName = "wskaznik"
        wskaznikTextBoxColumn.HeaderText = "Wskaznik"
        wskaznikTextBoxColumn.Width = 150
        grdAccountGroupPositions.Columns.Add(wskaznikTextBoxColumn)
    End Sub

    Private Sub grdAccount_dataError(sender As Object, e As DataGridViewDataErrorEventArgs)
        MsgBox(e.Exception.Message, MsgBoxStyle.Exclamation)
    End Sub


    Private Function CheckExitBeforeClosing()
        If isAccepted = True Then
            Me.isAccepted = True
            'Jesli formularz nie jest wywołany z przycisku Zapisz, wtedy dopytaj czy wyjśćw ogóle i zmiany pominąć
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
    ''' The same exit check as Cancel. If the check refuses, the close is cancelled and both flags
    ''' go back to True.
    ''' </summary>
    Private Sub frmKonta_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Dim listDataSet As New List(Of IDataSet)
        listDataSet.Add(Me.DAOAccounts)
        listDataSet.Add(Me.DAOAccountGroups)
        listDataSet.Add(Me.DAOAccountGroupPositions)

        If Me.isAccepted1 Then
            If Not WinSigmaEST.CheckExitBeforeClosing(listDataSet, isAccepted) Then
                Me.isAccepted = True
                e.Cancel = True
                Me.isAccepted1 = True
            End If
        Else
            Me.isAccepted1 = True
            e.Cancel = True
        End If

    End Sub

    Private Sub grdAccountGroupPositions_CellLeave(sender As Object, e As DataGridViewCellEventArgs)
        Dim strFilter As Object

        strFilter = Me.grdAccountGroupPositions.Item(e.ColumnIndex, e.RowIndex).Value

    End Sub

    ''' <summary>
    ''' Only the positions tab triggers this. It saves in the same order as btSave, so position
    ''' edits are written too. The form stays open afterwards.
    ''' </summary>
    Private Sub tcAccounts_Selected(sender As Object, e As TabControlEventArgs) Handles tcAccounts.Selected
        If e.TabPage.Name = Me.tpPositions.Name Then
            Try
                Dim balance_period_value As Integer = Me.MainAppWnd.GetBalancePeriod
                Dim balance_period_id As Integer = Me.DAOBalancePeriod.GetBalancePeriodId(balance_period_value)
                Me.DAOAccountGroups.SaveChanges(balance_period_id)
                Me.DAOAccountGroups.RefreshDataSet()
                Me.DAOAccounts.SaveChanges(balance_period_id)
                Me.DAOAccounts.RefreshDataSet()
                Me.DAOAccountGroupPositions.SaveChanges()
                Me.DAOAccountGroupPositions.RefreshDataSet()
            Catch ex As Exception
                ' A failed save is only reported; the tab switch still goes ahead.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If

    End Sub

End Class
