' Lists asset records for the balance period chosen in the main window, filters them by a number
' text and six classifier combo boxes, and opens a details form to create or edit a record,
' deletes after confirmation, or prints a card report. Load must run first: it sizes the form,
' builds the navigation tree, registers hotkeys, initializes every DAO with the balance period,
' and only then fills the combos and binds the grid, because both read the DAO tables. The grid,
' the binding navigator and CellEnter share currentPermanentAssetsId, currentRowId and
' IsNavigationAction to agree on the current record. Every data change is handed to RefillGrid as
' an action together with the grid and PermanentAssetsView.
Imports System.Data.SqlClient

Partial Public Class frmAplikacja

    ''' <summary>
    ''' Grid row index of the last entered cell, written by CellEnter.
    ''' </summary>
    Private rowPermanentAssetsIndex As Integer
    ''' <summary>
    ''' Id of the asset in the current grid row, or -1 when none is known (start, or a row whose id
    ''' cell is DBNull); edit, double click and Enter act only when it is not -1, delete only when
    ''' it is above 0, and print sends it as is.
    ''' </summary>
    Private currentPermanentAssetsId As Integer


    ''' <summary>
    ''' Grid row index of the current record, or -1 together with an unknown id.
    ''' </summary>
    Private currentRowId As Integer = -1
    ''' <summary>
    ''' Snapshot of currentRowId taken before the details form opens, used by BackToTheRecord to
    ''' reselect that row index afterwards.
    ''' </summary>
    Private currentRowIdCopy As Integer
    Private MainAppWin As WinSigmaEST
    ''' <summary>
    ''' DefaultView of the assets DAO table; the grid is bound to it directly, and it is also the
    ''' key that FirstRecord and the other moves pass to BindingContext.
    ''' </summary>
    Private PermanentAssetsView As DataView
    ''' <summary>
    ''' Second binding over the same view that drives the navigator; it has its own position, which
    ''' CellEnter keeps equal to the grid row.
    ''' </summary>
    Private PermanentAssetsBindingSource As New BindingSource
    ''' <summary>
    ''' True only while a navigator button moves the grid, so CellEnter does not write the position
    ''' back into the binding source.
    ''' </summary>
    Private IsNavigationAction As Boolean
    Private IsFirstLoad As Boolean = True
    ''' <summary>
    ''' Builds the tree and opens other forms from a node name or a hotkey text.
    ''' </summary>
    Private NavigationController As TreeNavigationController
    ''' <summary>
    ''' Each shortcut is created in Load; all the Ctrl ones share T_Press.
    ''' </summary>
    Private WithEvents CtrlA As Shortcut
    Private WithEvents CtrlB As Shortcut
    Private WithEvents CtrlD As Shortcut
    Private WithEvents CtrlE As Shortcut
    Private WithEvents CtrlF As Shortcut
    Private WithEvents CtrlG As Shortcut
    Private WithEvents CtrlH As Shortcut
    Private WithEvents CtrlI As Shortcut
    Private WithEvents CtrlJ As Shortcut
    Private WithEvents CtrlK As Shortcut
    Private WithEvents CtrlL As Shortcut
    Private WithEvents CtrlM As Shortcut
    Private WithEvents CtrlN As Shortcut
    Private WithEvents CtrlO As Shortcut
    Private WithEvents CtrlP As Shortcut
    Private WithEvents CtrlR As Shortcut
    Private WithEvents CtrlS As Shortcut
    Private WithEvents CtrlT As Shortcut
    Private WithEvents CtrlU As Shortcut
    Private WithEvents CtrlW As Shortcut
    Private WithEvents CtrlY As Shortcut
    Private WithEvents CtrlZ As Shortcut
    Private WithEvents AltO As Shortcut
    ''' <summary>
    ''' Passed with every navigation request to the controller.
    ''' </summary>
    Private Symbol As String
    Private DAOBalancePeriod As BalancePeriodDAO
    Private DAOPermanentAssets As PermanentAssetsDAO
    Private DAOAccounts As AccountsDAO
    Private DAOAccountGroups As AccountGroupsDAO
    ''' <summary>
    ''' Six separate classifier DAOs; Load and Reload give each a kind number from 1 to 6, which
    ''' decides which list fills which combo.
    ''' </summary>
    Private DAOAmortizationTypes As ClassificatorsDAO
    Private DAOResponsiblePersons As ClassificatorsDAO
    Private DAODestinations As ClassificatorsDAO
    Private DAOWaysOfUsage As ClassificatorsDAO
    Private DAOOwnerTypes As ClassificatorsDAO
    Private DAOUsagePlace As ClassificatorsDAO
    ''' <summary>
    ''' Created on first use and reused while it is hidden and not disposed.
    ''' </summary>
    Private DetailsForm As frmSrodkiTrwaleSzczegoly


    ''' <summary>
    ''' NavigationTree exists only after InitializeComponent, so the controller must be built after
    ''' it; the DAOs are only constructed here and get their InitDAO calls in Load.
    ''' </summary>
    Public Sub New(ByRef mainWin As WinSigmaEST)
        ' This call is required by the designer.
        InitializeComponent()
        Me.MainAppWin = mainWin
        NavigationController = New TreeNavigationController(NavigationTree, MainAppWin, SigmaEST.GetSystemConfig())
        Me.DAOBalancePeriod = New BalancePeriodDAO
        Me.DAOPermanentAssets = New PermanentAssetsDAO
        Me.DAOAccountGroups = New AccountGroupsDAO
        Me.DAOAccounts = New AccountsDAO
        Me.DAOAmortizationTypes = New ClassificatorsDAO
        Me.DAOResponsiblePersons = New ClassificatorsDAO
        Me.DAODestinations = New ClassificatorsDAO
        Me.DAOWaysOfUsage = New ClassificatorsDAO
        Me.DAOOwnerTypes = New ClassificatorsDAO
        Me.DAOUsagePlace = New ClassificatorsDAO
        Me.currentPermanentAssetsId = -1

    End Sub

    Private Sub CreateDataSet()
        Dim connection As SqlConnection
        connection = SigmaEST.GetSqlConnection()
    End Sub


    ''' <summary>
    ''' Rebuilds the grid columns by hand on the current DAO table; needs DAOPermanentAssets and
    ''' DAOUsagePlace initialized first.
    ''' </summary>
    Private Sub BindGridPermanentAssets()
        ' Grid and binding source both sit on this one view, so their row positions refer to the
        ' same rows.
        PermanentAssetsView = DAOPermanentAssets.GetDataTable().DefaultView
        With grdPermanentAssets
            .ColumnHeadersDefaultCellStyle.BackColor = Color.CornflowerBlue
            .DataSource = PermanentAssetsView
            .AutoGenerateColumns = False
            ' Setting DataSource while auto-generation is on can create columns; clearing them
            ' leaves only the columns added below.
            .Columns.Clear()
            'Bindingsource
            PermanentAssetsBindingSource.DataSource = PermanentAssetsView
            ' Sharing the form's BindingContext keeps the navigator in the same context as the
            ' grid, though the binding source still tracks its own position.
            PermanentAssetsNavigator.BindingContext = Me.BindingContext
            PermanentAssetsNavigator.BindingSource = PermanentAssetsBindingSource
            'Define masks
            Dim maskedTextBox1 As New MaskedTextBox("00/00/0000")
            'Add columns

            'Column 1
            Dim permanentAssetsIdCol As New DataGridViewTextBoxColumn()
            ' Hidden key column; CellEnter and Load look it up by this Name, so a rename must
            ' change all three places.
            permanentAssetsIdCol.DataPropertyName = "id_srodek_trwaly"
            permanentAssetsIdCol.Name = "id_srodek_trwaly"
            permanentAssetsIdCol.Width = 100
            permanentAssetsIdCol.Visible = False
            grdPermanentAssets.Columns.Add(permanentAssetsIdCol)

            Dim accountCol As New DataGridViewTextBoxColumn()
            accountCol.DataPropertyName = "klrst"
            accountCol.HeaderText = "Krst"
            accountCol.Width = 30
            grdPermanentAssets.Columns.Add(accountCol)

            Dim inventoryNumberCol As New DataGridViewTextBoxColumn()
            inventoryNumberCol.DataPropertyName = "numer_inwentarzowy"
            inventoryNumberCol.HeaderText = "Numer inwentarzowy"
            inventoryNumberCol.Width = 50
            inventoryNumberCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            grdPermanentAssets.Columns.Add(inventoryNumberCol)

            Dim nameCol As New DataGridViewTextBoxColumn()
            nameCol.DataPropertyName = "nazwa"
            nameCol.HeaderText = "Nazwa"
            nameCol.Width = 300
            ' With Fill this column takes the width left by the fixed-width columns.
            nameCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            grdPermanentAssets.Columns.Add(nameCol)

            Dim calendarCol As New CalendarColumn()
            calendarCol.DataPropertyName = "data_powstania"
            calendarCol.HeaderText = "Data powstania"
            calendarCol.Width = 100
            With calendarCol
                .DefaultCellStyle.FormatProvider = maskedTextBox1.FormatProvider
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .SortMode = DataGridViewColumnSortMode.Automatic


            End With
            grdPermanentAssets.Columns.Add(calendarCol)
            Dim boughtDateCol As New CalendarColumn()
            boughtDateCol.DataPropertyName = "data_nabycia"
            boughtDateCol.HeaderText = "Data nabycia"
            boughtDateCol.Width = 100
            With boughtDateCol
                .DefaultCellStyle.FormatProvider = maskedTextBox1.FormatProvider
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .SortMode = DataGridViewColumnSortMode.Automatic
            End With
            grdPermanentAssets.Columns.Add(boughtDateCol)

            Dim amortizationRateCol As New DataGridViewTextBoxColumn()
            amortizationRateCol.DataPropertyName = "stawka"
            amortizationRateCol.HeaderText = "Stawka"
            amortizationRateCol.Width = 100
            With amortizationRateCol
                ' N2 shows two decimals, e.g. 12.5 becomes 12.50 with the culture's separator.
                .DefaultCellStyle.Format = "N2"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            End With
            grdPermanentAssets.Columns.Add(amortizationRateCol)

            ' Stored value is the classifier id; the cell shows the matching nazwa_klasyfikatora,
            ' and DisplayStyle Nothing hides the drop-down button.
            Dim usagePlaceCol As New DataGridViewComboBoxColumn()
            usagePlaceCol.DataPropertyName = "id_klasyfikator_miejsce_uzytkowania"
            usagePlaceCol.HeaderText = "Miejsce użytkowania"
            usagePlaceCol.Width = 250
            With usagePlaceCol
                .DataSource = DAOUsagePlace.GetDataTable()
                .DisplayMember = "nazwa_klasyfikatora"
                .ValueMember = "id_klasyfikator"
                .DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
            End With
            grdPermanentAssets.Columns.Add(usagePlaceCol)
            ' Added each time this method runs; Load calls it once.
            AddHandler grdPermanentAssets.CellFormatting, AddressOf SigmaEST.ShowComboDisplayMember

        End With
    End Sub

    ''' <summary>
    ''' For each of the six classifier tables, inserts at position 0 a row with id -1 and LABEL_ALL
    ''' as text, so the first choice of every combo means no filter and btSearch sends -1 for it.
    ''' </summary>
    Private Sub InitComboBox()
        lblPeriod.Text = "Aktualny wybrany okres bilansowy : " + Me.MainAppWin.GetBalancePeriod.ToString()

        Dim dt As DataTable = Me.DAOAmortizationTypes.GetDataTable
        Dim emptyRow As DataRow = dt.NewRow
        ' Written by ordinal: column 0 must be the id and column 4 the display name, else these
        ' rows land in the wrong fields.
        emptyRow.Item(0) = -1
        emptyRow.Item(4) = LABEL_ALL
        dt.Rows.InsertAt(emptyRow, 0)
        Me.cmbAmortizationTypes.DataSource = dt
        Me.cmbAmortizationTypes.DisplayMember = "nazwa_klasyfikatora"
        Me.cmbAmortizationTypes.ValueMember = "id_klasyfikator"

        Dim dt2 As DataTable = Me.DAOResponsiblePersons.GetDataTable
        Dim emptyRow2 As DataRow = dt2.NewRow
        emptyRow2.Item(0) = -1
        emptyRow2.Item(4) = LABEL_ALL
        dt2.Rows.InsertAt(emptyRow2, 0)
        Me.cmbResponsiblePersons.DataSource = dt2
        Me.cmbResponsiblePersons.DisplayMember = "nazwa_klasyfikatora"
        Me.cmbResponsiblePersons.ValueMember = "id_klasyfikator"

        Dim dt3 As DataTable = Me.DAODestinations.GetDataTable
        Dim emptyRow3 As DataRow = dt3.NewRow
        emptyRow3.Item(0) = -1
        emptyRow3.Item(4) = LABEL_ALL
        dt3.Rows.InsertAt(emptyRow3, 0)
        Me.cmbDestinations.DataSource = dt3
        Me.cmbDestinations.DisplayMember = "nazwa_klasyfikatora"
        Me.cmbDestinations.ValueMember = "id_klasyfikator"

        Dim dt4 As DataTable = Me.DAOWaysOfUsage.GetDataTable
        Dim emptyRow4 As DataRow = dt4.NewRow
        emptyRow4.Item(0) = -1
        emptyRow4.Item(4) = LABEL_ALL
        dt4.Rows.InsertAt(emptyRow4, 0)
        Me.cmbUsages.DataSource = dt4
        Me.cmbUsages.DisplayMember = "nazwa_klasyfikatora"
        Me.cmbUsages.ValueMember = "id_klasyfikator"

        Dim dt5 As DataTable = Me.DAOOwnerTypes.GetDataTable
        Dim emptyRow5 As DataRow = dt5.NewRow
        emptyRow5.Item(0) = -1
        emptyRow5.Item(4) = LABEL_ALL
        dt5.Rows.InsertAt(emptyRow5, 0)
        Me.cmbOwnerType.DataSource = dt5
        Me.cmbOwnerType.DisplayMember = "nazwa_klasyfikatora"
        Me.cmbOwnerType.ValueMember = "id_klasyfikator"

        Dim dt6 As DataTable = Me.DAOUsagePlace.GetDataTable
        Dim emptyRow6 As DataRow = dt6.NewRow
        emptyRow6.Item(0) = -1
        emptyRow6.Item(4) = LABEL_ALL
        dt6.Rows.InsertAt(emptyRow6, 0)
        Me.cmbPlace.DataSource = dt6
        Me.cmbPlace.DisplayMember = "nazwa_klasyfikatora"
        Me.cmbPlace.ValueMember = "id_klasyfikator"

    End Sub


    ''' <summary>
    ''' Reads all filters and reloads the assets DAO with them inside RefillGrid.
    ''' </summary>
    Private Sub btSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSearch.Click
        Try
            Dim number As String = txtNumber.Text

            Dim balancePeriod As Integer = MainAppWin.GetBalancePeriod
            ' With no selection SelectedValue is Nothing and CInt turns it into 0, not the -1 of
            ' the all row.
            Dim permanentAssetType As Integer = CInt(cmbAmortizationTypes.SelectedValue)
            Dim responsiblePerson As Integer = CInt(cmbResponsiblePersons.SelectedValue)
            Dim destination As Integer = CInt(cmbDestinations.SelectedValue)
            Dim usage As Integer = CInt(cmbUsages.SelectedValue)
            Dim owner As Integer = CInt(cmbOwnerType.SelectedValue)
            Dim place As Integer = CInt(cmbPlace.SelectedValue)
            ' The lambda captures the values read above, so the DAO reload runs later inside
            ' RefillGrid with these filters.
            RefillGrid(grdPermanentAssets, PermanentAssetsView, Sub() DAOPermanentAssets.Reload(balancePeriod, number, permanentAssetType, responsiblePerson, destination, usage, owner, place))
        Catch exc As Exception
            ' A failed conversion or reload lands here instead of breaking the click.
            SigmaEST.ExceptionHandling(exc)
        End Try
    End Sub

    Private Sub FilterByState()

    End Sub

    Private Sub frmAplikacja_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Sized from the main window, e.g. 900 by 1200 there gives 780 high and 1185 wide here.
        Me.Height = MainAppWin.Height - 120
        Me.Width = MainAppWin.Width - 15
        CreateDataSet()
        NavigationController.BuildNavigationTree()
        Me.CtrlA = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.A)
        Me.CtrlB = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.B)
        Me.CtrlD = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.D)
        Me.CtrlE = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.E)
        Me.CtrlF = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.F)
        Me.CtrlG = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.G)
        Me.CtrlH = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.H)
        Me.CtrlI = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.I)
        Me.CtrlJ = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.J)
        Me.CtrlK = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.K)
        Me.CtrlL = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.L)
        Me.CtrlM = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.M)
        Me.CtrlN = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.N)
        Me.CtrlO = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.O)
        Me.CtrlP = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.P)
        Me.CtrlR = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.R)
        Me.CtrlS = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.S)
        Me.CtrlT = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.T)
        Me.CtrlU = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.U)
        Me.CtrlW = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.W)
        Me.CtrlY = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.Y)
        Me.CtrlZ = Shortcut.Create(Shortcut.Modifier.Ctrl, Keys.Z)
        Me.AltO = Shortcut.Create(Shortcut.Modifier.Alt, Keys.O)
        NavigationTree.ExpandAll()
        Dim balancePeriod As Integer = MainAppWin.GetBalancePeriod
        ' The kind numbers 1 to 6 must match those in Reload, or a combo would be refilled with
        ' another classifier.
        DAOPermanentAssets.InitDAO(balancePeriod)
        DAOBalancePeriod.InitDAO()
        DAOAccounts.InitDAO(balancePeriod)
        DAOAccountGroups.InitDAO(balancePeriod)
        DAOAmortizationTypes.InitDAO(balancePeriod, 1)
        DAOResponsiblePersons.InitDAO(balancePeriod, 2)
        DAODestinations.InitDAO(balancePeriod, 3)
        DAOWaysOfUsage.InitDAO(balancePeriod, 4)
        DAOOwnerTypes.InitDAO(balancePeriod, 5)
        DAOUsagePlace.InitDAO(balancePeriod, 6)

        ' Combos and grid read the DAO tables, so they must follow the InitDAO calls.
        InitComboBox()
        BindGridPermanentAssets()
        Me.grdPermanentAssets.Columns("id_srodek_trwaly").Visible = False
    End Sub
#Region "navigation of form"

    Private Sub FirstRecord()
        ' Moves the form-level currency manager of the view, which is the one the grid follows,
        ' not PermanentAssetsBindingSource.
        Me.BindingContext.Item(PermanentAssetsView).Position = 0

    End Sub


    Private Sub LastRecord()
        ' On an empty view this asks for -1; the currency manager keeps positions inside the list,
        ' so moving past either end has no effect.
        Me.BindingContext.Item(PermanentAssetsView).Position = PermanentAssetsView.Count - 1

    End Sub


    Private Sub NextRecord()
        With Me.BindingContext.Item(PermanentAssetsView)
            .Position += 1
        End With
    End Sub


    Private Sub PreviousRecord()
        With Me.BindingContext.Item(PermanentAssetsView)
            .Position -= 1
        End With
    End Sub

    Private Sub BindingNavigatorMoveFirstItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorMoveFirstItem.Click
        ' Set before moving so that the CellEnter raised by the move does not also set
        ' PermanentAssetsBindingSource.Position.
        IsNavigationAction = True
        FirstRecord()
        ' Cleared here and again in CellEnter, so the flag covers a single move.
        IsNavigationAction = False
    End Sub


    Private Sub BindingNavigatorMovePreviousItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorMovePreviousItem.Click
        IsNavigationAction = True
        PreviousRecord()
        IsNavigationAction = False
    End Sub


    Private Sub BindingNavigatorMoveNextItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorMoveNextItem.Click
        IsNavigationAction = True
        NextRecord()
        IsNavigationAction = False
    End Sub


    Private Sub BindingNavigatorMoveLastItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorMoveLastItem.Click
        IsNavigationAction = True
        LastRecord()
        IsNavigationAction = False
    End Sub

    ''' <summary>
    ''' Keeps id, row and navigator in step with the entered row; e.g. entering row 3 whose id cell
    ''' holds 57 sets the id to 57, currentRowId to 3 and the binding source position to 3, while
    ''' the new-row line with a DBNull id sets both to -1.
    ''' </summary>
    Private Sub grdPermanentAssets_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdPermanentAssets.CellEnter
        rowPermanentAssetsIndex = e.RowIndex
        If grdPermanentAssets.Rows(e.RowIndex) IsNot Nothing Then

            ' Guards against rows without the full column set before reading the id cell by name.
            If Me.grdPermanentAssets.Rows(e.RowIndex).Cells.Count > 1 Then
                If Me.grdPermanentAssets.Rows(e.RowIndex).Cells("id_srodek_trwaly").Value IsNot System.DBNull.Value Then
                    currentPermanentAssetsId = CInt(Me.grdPermanentAssets.Rows(e.RowIndex).Cells("id_srodek_trwaly").Value)
                    currentRowId = e.RowIndex
                Else
                    currentPermanentAssetsId = -1
                    currentRowId = -1
                End If
                If Not IsNavigationAction Then
                    PermanentAssetsBindingSource.Position = e.RowIndex
                End If

            End If
            ' Reset even when the row was skipped, so a stale flag cannot block a later click.
            IsNavigationAction = False
        End If
    End Sub
#End Region

    Private Sub NavigationTree_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles NavigationTree.NodeMouseClick

    End Sub

    Private Sub NavigationTree_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles NavigationTree.NodeMouseDoubleClick

        ' The node Name is the key the controller uses to pick a form.
        Dim encoding As String = e.Node.Name
        NavigationController.ShowFormAfterDblClick(encoding, Symbol)
        ' The grid is refilled from RefreshDataSet after any double click, whichever node was
        ' chosen.
        RefillGrid(grdPermanentAssets, PermanentAssetsView, AddressOf DAOPermanentAssets.RefreshDataSet)

    End Sub

    Private Sub T_Press(ByVal s As Object, ByVal e As Shortcut.HotKeyEventArgs) _
                Handles CtrlA.Press, CtrlB.Press, CtrlD.Press, CtrlE.Press, CtrlF.Press, CtrlG.Press, CtrlH.Press, CtrlI.Press,
                CtrlJ.Press, CtrlK.Press, CtrlL.Press, CtrlM.Press, CtrlN.Press, CtrlO.Press, CtrlP.Press, CtrlR.Press, CtrlS.Press,
                CtrlT.Press, CtrlU.Press, CtrlW.Press, CtrlY.Press, CtrlZ.Press

        ' The key name is lower-cased and the modifier kept as printed, so Ctrl with S is looked
        ' up as the modifier text, a plus and "s".
        Dim key As String = e.Key.ToString.ToLower
        Dim modifier As String = e.Modifier.ToString
        NavigationController.ShowFormAfterHotKeyPress(modifier + "+" + key, Symbol)

    End Sub

    Private Sub AltO_Press(ByVal s As Object, ByVal e As Shortcut.HotKeyEventArgs) Handles AltO.Press

    End Sub


    Private Sub tsbEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEdit.Click
        ' Editing needs a known record id.
        If currentPermanentAssetsId <> -1 Then
            ShowEventForm(False)
        End If
    End Sub

    ''' <summary>
    ''' Opens the details form inside RefillGrid and then reselects the saved row index; an index,
    ''' not an id, so a changed row order can select another record.
    ''' </summary>
    Public Sub ShowEventForm(ByVal isCreation As Boolean)
        currentRowIdCopy = Me.currentRowId
        ' The details form saves through the DAO of this grid, which refills its list.
        RefillGrid(grdPermanentAssets, PermanentAssetsView, Sub() ShowDetailsForm(isCreation))
        BackToTheRecord()

    End Sub
    Private Sub ShowDetailsForm(ByVal isCreation As Boolean)
        ' Three cases: no form yet, a hidden live form that is reused, or a disposed one that is
        ' replaced; ShowDialog is modal, so the form is hidden again by the time this method runs
        ' next.
        If Me.DetailsForm Is Nothing Then
            If isCreation Then
                ' Creation overload: DAO and balance period only.
                DetailsForm = New frmSrodkiTrwaleSzczegoly(Me.DAOPermanentAssets, MainAppWin.GetBalancePeriod())
                DetailsForm.ShowDialog(Me)
            Else
                ' Edit overload: DAO, record id, balance period and False.
                DetailsForm = New frmSrodkiTrwaleSzczegoly(Me.DAOPermanentAssets, Me.currentPermanentAssetsId, Me.MainAppWin.GetBalancePeriod(), False)
                DetailsForm.ShowDialog(Me)

            End If
        ElseIf DetailsForm.Visible = False And DetailsForm.IsDisposed = False Then
            If Not isCreation Then
                ' A reused form is pointed at the current id for editing, or switched to creation
                ' below.
                DetailsForm.SetPermanentAssetsId(Me.currentPermanentAssetsId)
            Else
                DetailsForm.SetIsEdition(False)
            End If
            DetailsForm.ShowDialog(Me)
        ElseIf DetailsForm.Visible = False And DetailsForm.IsDisposed = True Then
            If isCreation Then
                DetailsForm = New frmSrodkiTrwaleSzczegoly(Me.DAOPermanentAssets, MainAppWin.GetBalancePeriod())
                DetailsForm.ShowDialog(Me)

            Else
                DetailsForm = New frmSrodkiTrwaleSzczegoly(Me.DAOPermanentAssets, Me.currentPermanentAssetsId, Me.MainAppWin.GetBalancePeriod(), False)
                DetailsForm.ShowDialog(Me)
            End If

        End If

    End Sub
    Private Sub BackToTheRecord()
        ' Skipped when no record was current before the form opened.
        If currentRowIdCopy <> -1 Then
            Me.BindingContext.Item(PermanentAssetsView).Position = currentRowIdCopy
            ' Selecting the row as well as moving the position marks it for the user.
            grdPermanentAssets.Rows.Item(currentRowIdCopy).Selected = True
        End If
    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' "d" and "T" give the short date and long time of the current culture.
        Dim actualDate As String = DateTime.Now.ToString("d")
        Dim actualTime As String = DateTime.Now.ToString("T")
        ' Ten spaces pad the end of each line.
        Dim myStr As String = New String("          ")
        lbActualDateTime.Text = "Aktualna data: " + actualDate + myStr + vbNewLine + "Aktualny czas: " + actualTime + myStr
    End Sub

    Private Sub tsbSetBilansPeriod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MainAppWin.ShowBilansePeriodForm()
    End Sub


    ''' <summary>
    ''' Re-queries every DAO for the balance period now chosen in the main window, with -1 for each
    ''' asset filter, the no-filter value of the all rows; the kind numbers 1 to 6 must match Load.
    ''' </summary>
    Public Sub Reload()
        Dim balancePeriod As Integer = MainAppWin.GetBalancePeriod
        lblPeriod.Text = "Aktualny wybrany okres bilansowy : " + balancePeriod.ToString()
        Me.DAOPermanentAssets.Reload(balancePeriod, -1, -1, -1, -1, -1, -1, -1)
        DAOAccounts.Reload(balancePeriod)
        DAOAccountGroups.Reload(balancePeriod)
        DAOAmortizationTypes.Reload(balancePeriod, 1)
        DAOResponsiblePersons.Reload(balancePeriod, 2)
        DAODestinations.Reload(balancePeriod, 3)
        DAOWaysOfUsage.Reload(balancePeriod, 4)
        DAOOwnerTypes.Reload(balancePeriod, 5)
        DAOUsagePlace.Reload(balancePeriod, 6)

    End Sub


    Private Sub tsbCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCreate.Click
        Me.ShowEventForm(True)
    End Sub

    Private Sub tsbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        ' Needs a positive id, stricter than the -1 check used for editing.
        If currentPermanentAssetsId > 0 Then
            Dim msg As MsgBoxResult = MsgBox("Czy chcesz trwale usunąć zaznaczony środek trwały ?", MsgBoxStyle.OkCancel, TITLE)
            If msg = MsgBoxResult.Ok Then
                ' Deletion and RefreshDataSet both run inside RefillGrid, so the grid is rebuilt
                ' from the refreshed data.
                RefillGrid(grdPermanentAssets, PermanentAssetsView, Sub()
                                                                        DAOPermanentAssets.Delete(currentPermanentAssetsId)
                                                                        DAOPermanentAssets.RefreshDataSet()
                                                                    End Sub)
            End If
        End If
    End Sub


    Private Sub grdPermanentAssets_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdPermanentAssets.CellMouseDoubleClick
        If currentPermanentAssetsId <> -1 Then
            ShowEventForm(False)
        End If
    End Sub


    Private Sub grdPermanentAssets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdPermanentAssets.KeyDown
        If e.KeyData = Keys.Enter Then
            If currentPermanentAssetsId <> -1 Then
                ShowEventForm(False)
            End If
            ' Marked handled whether or not the form opens, so the grid does not treat Enter as a
            ' move to the next row.
            e.Handled = True
        End If
    End Sub

    Private Sub cmbAmortizationTypes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAmortizationTypes.SelectedIndexChanged
        ' Column 4 is the same name column that holds LABEL_ALL in the inserted row.
        MainAppWin.ChangeTextInToolTip(toolTip, cmbAmortizationTypes, 4)
    End Sub
    Private Sub cmbUsages_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUsages.SelectedIndexChanged
        MainAppWin.ChangeTextInToolTip(toolTip, cmbUsages, 4)
    End Sub
    Private Sub cmbResponsiblePersons_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResponsiblePersons.SelectedIndexChanged
        MainAppWin.ChangeTextInToolTip(toolTip, cmbResponsiblePersons, 4)
    End Sub


    Private Sub cmbDestinations_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDestinations.SelectedIndexChanged
        MainAppWin.ChangeTextInToolTip(toolTip, cmbDestinations, 4)
    End Sub
    Private Sub cmbOwnerType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOwnerType.SelectedIndexChanged
        MainAppWin.ChangeTextInToolTip(toolTip, cmbOwnerType, 4)
    End Sub
    Private Sub cmbPlace_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPlace.SelectedIndexChanged
        MainAppWin.ChangeTextInToolTip(toolTip, cmbPlace, 4)
    End Sub

    Private Sub frmAplikacja_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Goes through the My.Forms default instance, not through MainAppWin.
        My.Forms.WinSigmaEST.MainFormToolStripMenuItem.Checked = False

    End Sub

    Private Sub tsBtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnPrint.Click
        Dim parameterLists As New List(Of Microsoft.Reporting.WinForms.ReportParameter)

        ' Sent as text; with no current record the report receives -1.
        parameterLists.Add(New Microsoft.Reporting.WinForms.ReportParameter("id_srodek_trwaly", currentPermanentAssetsId.ToString()))
        parameterLists.Add(New Microsoft.Reporting.WinForms.ReportParameter("rok", Me.MainAppWin.GetBalancePeriod().ToString()))
        ' Relative path, resolved against the process working directory.
        Dim br As String = "Raporty\Karta środka Trwałego.rdl"

        Dim connection As SqlConnection
        connection = SigmaEST.GetSqlConnection()
        ' Shown non-modally, with a connection obtained just for this report.
        Dim report As New SigmaReports.frmPodgladRaportu(br, connection, parameterLists)
        Call report.Show()


    End Sub
End Class
