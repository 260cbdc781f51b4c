''' <summary>
''' Documents of the balance year. Mode 1: every visible type but BO in months 1-12; mode 0: the
''' opening balance, type BO in month 0.
''' </summary>
Public Class frmTransakcje

    Private MainAppWin As WinSigmaEST
    Private Mode As Integer
    Private Year As Integer
    ''' <summary>
    ''' Id of the balance period for Year. It is written into every new document and passed to
    ''' GetTheLastNumber and SaveChanges.
    ''' </summary>
    Private BalancePeriodId As Integer
    ''' <summary>
    ''' Stays -1 in mode 1. In mode 0 it is set on load and used as the fixed type of the initial
    ''' filter and of btFilter.
    ''' </summary>
    Private BOTypeId As Integer = -1
    Private isAccepted As Boolean = True

    Private DAOTransactions As New TransactionsDAO
    Private DAOTransactionTypes As New TransactionTypesDAO
    ''' <summary>
    ''' DAOPeriods supplies the months of the filter and of the month column. DAOOpenPeriods holds
    ''' only months that are not closed and picks the default month of a new document.
    ''' </summary>
    Private DAOPeriods As New PeriodsDAO
    Private DAOOpenPeriods As New PeriodsDAO
    Private DAOPermanentAssets As New PermanentAssetsDAO
    Private DAOBalancePeriod As New BalancePeriodDAO

    Public Sub New(ByRef mainAppWin As WinSigmaEST, ByVal mode As Integer)
        InitializeComponent()
        Me.MainAppWin = mainAppWin
        Me.Mode = mode
        If mode = 0 Then Me.Text = "Bilans otwarcia"
    End Sub

    Private Sub frmTransakcje_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The year is read first because every DAO below is loaded for it.
        Year = MainAppWin.GetBalancePeriod
        DAOBalancePeriod.InitDAO()
        BalancePeriodId = DAOBalancePeriod.GetBalancePeriodId(Year)
        DAOTransactionTypes.InitDAO(Mode)
        If Mode = 0 Then
            ' In mode 0 the first row of the types loaded for that mode is taken as the BO type.
            BOTypeId = CInt(DAOTransactionTypes.GetDataTable.Rows(0)("id_rodzaj_transakcji"))
            DAOPeriods.InitDAO(Year, 0)
        Else
            DAOPeriods.InitDAOWithOutBO(Year)
        End If
        DAOOpenPeriods.InitDAOWithoutClosedMonths(Year)
        ' The filter on load gets BOTypeId, so mode 1 passes -1 here.
        DAOTransactions.InitDAOFilter(Year, BOTypeId)
        DAOPermanentAssets.InitDAO(Year)

        ' Only mode 1 gets the "all" entry on the type filter. In mode 0 the combo lists the
        ' loaded types alone, so tsbAdd never reads -1 from it there.
        BindFilter(cmbType, DAOTransactionTypes.GetDataTable, "id_rodzaj_transakcji", "nazwa_transakcji", Mode <> 0)
        ' The month filter always starts with the "all" entry.
        BindFilter(cmbMonth, DAOPeriods.GetDataTable, "id_okres", "nazwa_okresu", True)

        grdTransactions.AutoGenerateColumns = False
        grdTransactions.DataSource = DAOTransactions.GetDataTable
        ' The same column layout is shared with frmZdarzenia through this Friend shared sub.
        AddTransactionColumns(grdTransactions, DAOPeriods.GetDataTable, DAOTransactionTypes.GetDataTable, DAOPermanentAssets.GetDataTable)
    End Sub

    ''' <summary>The first row with id -1 stands for every value when allRow is set.</summary>
    Private Shared Sub BindFilter(ByVal combo As ComboBox, ByVal source As DataTable, ByVal valueMember As String, ByVal displayMember As String, ByVal allRow As Boolean)
        ' The rows are copied so the "all" row never enters the DAO's table, which the grid's
        ' lookup column also uses as its source. For example, with twelve months the combo lists
        ' LABEL_ALL with value -1 first and then the twelve months, so "all" is the initial
        ' choice.
        Dim table As DataTable = source.Copy
        If allRow Then
            Dim row As DataRow = table.NewRow
            row(valueMember) = -1
            row(displayMember) = LABEL_ALL
            table.Rows.InsertAt(row, 0)
        End If
        combo.DataSource = table
        combo.DisplayMember = displayMember
        combo.ValueMember = valueMember
    End Sub

    ''' <summary>
    ''' The columns of a documents grid: month, type and asset by name, number, date, the three
    ''' values and remarks.
    ''' </summary>
    Friend Shared Sub AddTransactionColumns(ByVal grid As DataGridView, ByVal periods As DataTable, ByVal types As DataTable, ByVal assets As DataTable)
        grid.ColumnHeadersDefaultCellStyle.BackColor = Color.CornflowerBlue
        ' Clearing first lets the layout be built on a grid that already has columns.
        grid.Columns.Clear()
        AddHandler grid.CellFormatting, AddressOf SigmaEST.ShowComboDisplayMember
        ' Each lookup column's ValueMember equals its DataPropertyName, so the source table must
        ' have a column of that same name holding the ids the documents store.
        grid.Columns.Add(LookupColumn("id_okres", "Miesiąc", periods, "nazwa_okresu"))
        grid.Columns.Add(LookupColumn("id_rodzaj_transakcji", "Rodzaj", types, "nazwa_transakcji"))
        ' The number is read-only here; tsbAdd assigns it.
        grid.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "numer_transakcji", .HeaderText = "Numer", .ReadOnly = True, .Width = 60})
        grid.Columns.Add(New CalendarColumn With {.DataPropertyName = "data_transakcji", .HeaderText = "Data", .Width = 90})
        grid.Columns.Add(LookupColumn("id_srodek_trwaly", "Środek trwały", assets, "nazwa"))
        For Each valueColumn As String() In New String()() {New String() {"wartosc_poczatkowa", "Wartość początkowa"}, _
                                                            New String() {"wartosc_umorzenia", "Wartość umorzenia"}, _
                                                            New String() {"wartosc_amortyzacji", "Wartość amortyzacji"}}
            Dim column As New DataGridViewTextBoxColumn With {.DataPropertyName = valueColumn(0), .HeaderText = valueColumn(1), .Width = 110}
            ' N2 shows two decimals with the current culture's separators; for example, 1234.5
            ' shows as 1,234.50 under an English culture.
            column.DefaultCellStyle.Format = "N2"
            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            grid.Columns.Add(column)
        Next
        grid.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "uwagi", .HeaderText = "Uwagi", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
    End Sub

    ''' <summary>
    ''' Being read-only with DisplayStyle Nothing, the column shows the looked-up name as plain text
    ''' with no drop-down, so month, type and asset can't be changed in the grid.
    ''' </summary>
    Private Shared Function LookupColumn(ByVal dataProperty As String, ByVal header As String, ByVal source As DataTable, ByVal displayMember As String) As DataGridViewComboBoxColumn
        Return New DataGridViewComboBoxColumn With {.DataPropertyName = dataProperty, .HeaderText = header, .DataSource = source,
                                                    .ValueMember = dataProperty, .DisplayMember = displayMember, .ReadOnly = True,
                                                    .DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing, .Width = 150}
    End Function

    Private Shared Function NumberOrAll(ByVal text As String) As Integer
        Dim value As Integer
        ' Blank or non-numeric text gives -1, the same value the combos use for their "all" entry.
        ' For example, " 12 " gives 12, while "" and "12a" give -1.
        If Integer.TryParse(text.Trim, value) Then Return value
        Return -1
    End Function

    Private Sub btFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFilter.Click
        ' Mode 0 always filters by the BO type and ignores the type combo. Mode 1 uses the combo,
        ' where -1 is its "all" entry.
        Dim type As Integer = If(Mode = 0, BOTypeId, CInt(cmbType.SelectedValue))
        ' The txtKlrst text goes to Reload unparsed, while the two number fields go through
        ' NumberOrAll.
        RefillGrid(grdTransactions, DAOTransactions.GetDataTable, Sub() DAOTransactions.Reload(Year, type, NumberOrAll(txtNumber.Text), txtKlrst.Text, NumberOrAll(txtInventoryNumber.Text), CInt(cmbMonth.SelectedValue)))
    End Sub

    ''' <summary>
    ''' A new document for an asset picked in frmSrodkiTrwaleWybor: the type and month chosen in the
    ''' filter (else the first type and the first open month), numbered after the last of its type.
    ''' </summary>
    Private Sub tsbAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAdd.Click
        Dim picker As New frmSrodkiTrwaleWybor(Year)
        picker.ShowDialog(Me)
        Dim assetId As Object = picker.GetCurrentPermanentAssetsId()
        ' An asset id of Nothing or -1 after the modal picker closes means none was chosen, and
        ' nothing is added.
        If assetId Is Nothing OrElse CInt(assetId) = -1 Then Return
        ' The asset lookup is reloaded before the new row is added, so the asset column resolves
        ' the picked id against current data.
        DAOPermanentAssets.RefreshDataSet()

        Dim typeId As Integer = CInt(cmbType.SelectedValue)
        ' The "all" type entry (-1) falls back to the first row of the types table.
        If typeId = -1 Then typeId = CInt(DAOTransactionTypes.GetDataTable.Rows(0)("id_rodzaj_transakcji"))
        Dim periodId As Integer = CInt(cmbMonth.SelectedValue)
        If periodId = -1 Then
            ' With "all" months, the lowest open month of the mode is used: month 0 in mode 0,
            ' otherwise the first open one of 1-12. For example, with months 1 to 3 closed, month
            ' 4 is used.
            Dim openMonths As DataRow() = DAOOpenPeriods.GetDataTable.Select(If(Mode = 0, "miesiac = 0", "miesiac > 0"), "miesiac")
            If openMonths.Length = 0 Then
                MsgBox("Brak otwartego miesiąca w okresie bilansowym.", MsgBoxStyle.Exclamation, TITLE)
                Return
            End If
            periodId = CInt(openMonths(0)("id_okres"))
        End If

        Dim table As DataTable = DAOTransactions.GetDataTable
        ' Unsaved rows of the same type may already hold numbers past the saved ones, so the new
        ' number is raised above them. If GetTheLastNumber returns 7 and added rows hold 7 and 8,
        ' the new document gets 9.
        Dim number As Integer = CInt(DAOTransactions.GetTheLastNumber(typeId, BalancePeriodId))
        ' DataViewRowState.Added picks only rows not yet saved.
        For Each added As DataRow In table.Select("id_rodzaj_transakcji = " & typeId, "", DataViewRowState.Added)
            number = Math.Max(number, CInt(added("numer_transakcji")) + 1)
        Next

        Dim row As DataRow = table.NewRow
        row("id_okres_bilansowy") = BalancePeriodId
        row("id_okres") = periodId
        ' id_okres_przyjecia gets the same period as id_okres.
        row("id_okres_przyjecia") = periodId
        row("id_srodek_trwaly") = CInt(assetId)
        row("id_rodzaj_transakcji") = typeId
        row("numer_transakcji") = number
        row("data_transakcji") = Date.Today
        ' The three values start at zero and the date at today, for the user to edit in the grid.
        row("wartosc_poczatkowa") = 0
        row("wartosc_umorzenia") = 0
        row("wartosc_amortyzacji") = 0
        row("zaksiegowany") = 0
        ' The row stays in the DAO's table as Added and reaches the database only through tsbSave.
        table.Rows.Add(row)
    End Sub

    ''' <summary>The document of the selected row; the current row's only when no row is selected.</summary>
    Private Function CurrentRow() As DataRow
        ' SelectedRows wins over CurrentRow, so a selected row is the one acted on even when the
        ' cursor is on another row.
        Dim gridRow As DataGridViewRow = If(grdTransactions.SelectedRows.Count > 0, grdTransactions.SelectedRows(0), grdTransactions.CurrentRow)
        If gridRow Is Nothing Then Return Nothing
        Return CType(gridRow.DataBoundItem, DataRowView).Row
    End Function

    Private Sub tsbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        Dim row As DataRow = CurrentRow()
        If row Is Nothing Then Return
        If MsgBox("Czy chcesz usunąć zaznaczony dokument ?", MsgBoxStyle.OkCancel, TITLE) <> MsgBoxResult.Ok Then Return
        ' An unsaved row is only removed from the table. A saved document is deleted through the
        ' DAO at once, without waiting for Save, and the grid is then refilled.
        If row.RowState = DataRowState.Added Then
            row.Delete()
        Else
            RefillGrid(grdTransactions, DAOTransactions.GetDataTable, Sub() DAOTransactions.Delete(CInt(row("id_transakcja"))))
        End If
    End Sub

    Private Sub tsbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSave.Click
        grdTransactions.EndEdit()
        ' The grid is refilled only when SaveChanges returns True; otherwise the table is left as
        ' SaveChanges left it.
        If DAOTransactions.SaveChanges(BalancePeriodId) Then RefillGrid(grdTransactions, DAOTransactions.GetDataTable, AddressOf DAOTransactions.RefreshDataSet)
    End Sub

    ''' <summary>Exports the documents selected in the grid, those already saved.</summary>
    Private Sub tsbExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbExport.Click
        Dim ids As New List(Of String)
        For Each gridRow As DataGridViewRow In grdTransactions.SelectedRows
            Dim row As DataRow = CType(gridRow.DataBoundItem, DataRowView).Row
            ' New rows still have a DBNull id and are left out. The saved ids are passed as one
            ' comma-separated list, for example "12,15,20".
            If Not IsDBNull(row("id_transakcja")) Then ids.Add(row("id_transakcja").ToString)
        Next
        If ids.Count = 0 Then
            MsgBox("Zaznacz zapisane dokumenty do eksportu.", MsgBoxStyle.Exclamation, TITLE)
            Return
        End If
        Call New XmlManager(MainAppWin).SaveXml(String.Join(",", ids))
    End Sub

    Private Sub tsbImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbImport.Click
        Call New XmlManager(MainAppWin).LoadXml()
        ' Assets are reloaded before the documents, so the asset column has current data when the
        ' rows are bound again.
        DAOPermanentAssets.RefreshDataSet()
        RefillGrid(grdTransactions, DAOTransactions.GetDataTable, AddressOf DAOTransactions.RefreshDataSet)
    End Sub

    Private Sub tsbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbClose.Click
        Me.Close()
    End Sub

    Private Sub frmTransakcje_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Commits a pending cell edit so it counts among the changes CheckExitBeforeClosing sees.
        ' A False answer cancels the close.
        grdTransactions.EndEdit()
        Dim listDataSet As New List(Of IDataSet)
        listDataSet.Add(DAOTransactions)
        If Not MainAppWin.CheckExitBeforeClosing(listDataSet, isAccepted) Then e.Cancel = True
    End Sub

    Private Sub grdTransactions_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles grdTransactions.DataError
        ' With a DataError handler in place the grid shows no default error dialog. Setting
        ' ThrowException to False also stops it from throwing, for example when a lookup column
        ' meets an id missing from its table.
        e.ThrowException = False
    End Sub
End Class
