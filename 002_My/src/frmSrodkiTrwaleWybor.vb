' Lets the user pick a permanent asset for one balance year from a filterable grid and hands the
' chosen id back to the caller. On load it initialises the DAOs for that year, fills six filter
' combo boxes that each start with an "all" row of id -1, and binds the grid to the asset DAO's
' DataView. Search, create and edit pass their work to RefillGrid as an action: search as a DAO
' reload with the filter values, create and edit as the details dialog from ShowEventForm.
' CellEnter tracks the id of the entered row and keeps the navigator's binding source on the same
' row. Double-click, Enter and OK set isChoosen and close the form, after which
' GetCurrentPermanentAssetsId returns the tracked id, while Cancel makes it return Nothing.
Imports System.Data.SqlClient
Imports WinSRT.Sigma

Partial Public Class frmSrodkiTrwaleWybor

#Region "Variables"
#Region "Variables control"

    'position in grid
    Private rowPermanentAssetsIndex As Integer

    'variables to handle current row
    Private currentPermanentAssetsId As Integer
    ''' <summary>
    ''' Written only by CloseApp; once True, CellEnter stops overwriting the id and
    ''' GetCurrentPermanentAssetsId starts returning it.
    ''' </summary>
    Private isChoosen As Boolean

#End Region

#Region "Variables data"

    ''' <summary>
    ''' Replaced with the DAO table's DefaultView on each BindGridPermanentAssets call; the grid,
    ''' the binding source and the BindingContext lookups in the navigation helpers all use this
    ''' same instance.
    ''' </summary>
    Private PermanentAssetsView As DataView 'for binding on grid
    Private PermanentAssetsBindingSource As New BindingSource
    ''' <summary>
    ''' True only while a navigator button handler runs, so the CellEnter raised by that move does
    ''' not write the grid row back into PermanentAssetsBindingSource.
    ''' </summary>
    Private IsNavigationAction As Boolean
    Private IsFirstLoad As Boolean = True

    Private NavigationController As TreeNavigationController
    'Dao classes
    Private DAOBalancePeriod As New BalancePeriodDAO
    ''' <summary>
    ''' The same instance is passed into every details form built by ShowEventForm, so both forms
    ''' work on one DAO.
    ''' </summary>
    Private DAOPermanentAssets As New PermanentAssetsDAO
    Private DAOAccounts As New AccountsDAO
    Private DAOAccountGroups As New AccountGroupsDAO
    ''' <summary>
    ''' Six separate classificator DAOs, one per filter combo; the differing second argument given
    ''' to InitDAO in Load is the only thing that tells them apart.
    ''' </summary>
    Private DAOAmortizationTypes As New ClassificatorsDAO
    Private DAOResponsiblePersons As New ClassificatorsDAO
    Private DAODestinations As New ClassificatorsDAO
    Private DAOWaysOfUsage As New ClassificatorsDAO
    Private DAOOwnerTypes As New ClassificatorsDAO
    Private DAOUsagePlace As New ClassificatorsDAO
    'data
    Private year As Integer

    'other forms
    Private DetailsForm As frmSrodkiTrwaleSzczegoly
#End Region

#End Region
    ''' <summary>
    ''' Preselects an id; CellEnter overwrites it as soon as a row with a non-null id is entered,
    ''' unless a choice was already made.
    ''' </summary>
    Public Sub New(ByVal id As Integer, ByVal iYear As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        currentPermanentAssetsId = id
        year = iYear
    End Sub
    Private IsEdition As Boolean

    Public Sub SetIsEdition(ByVal iValue As Boolean)
        IsEdition = iValue
    End Sub

    ''' <summary>
    ''' The edition flag is cleared before the id is stored, matching the call ShowEventForm makes
    ''' on a reused details form.
    ''' </summary>
    Public Sub SetPermanentAssetsId(ByVal id As Integer)
        SetIsEdition(False)
        currentPermanentAssetsId = id
    End Sub
    ''' <summary>
    ''' -1 stands for no asset; tsbEdit_Click refuses to open the editor while the id is still -1.
    ''' </summary>
    Public Sub New(ByVal iYear As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        currentPermanentAssetsId = -1
        year = iYear
    End Sub

    ''' <summary>
    ''' The details form is kept in DetailsForm and reused while it is hidden and not disposed; a
    ''' new instance is built when none exists yet or the old one was disposed. Creation builds it
    ''' from the DAO and year only, editing also passes currentPermanentAssetsId and False. Every
    ''' show is modal with this form as owner, so the call returns only when the dialog closes.
    ''' </summary>
    Public Sub ShowEventForm(ByVal isCreation As Boolean)
        If DetailsForm Is Nothing Then
            If isCreation Then
                DetailsForm = New frmSrodkiTrwaleSzczegoly(DAOPermanentAssets, year)
                DetailsForm.ShowDialog(Me)
            Else
                DetailsForm = New frmSrodkiTrwaleSzczegoly(DAOPermanentAssets, currentPermanentAssetsId, year, False)
                DetailsForm.ShowDialog(Me)
            End If
        Else
            ' Reuse path: for editing the dialog gets the current id, for creation only its
            ' edition flag is cleared.
            If Not DetailsForm.Visible And Not DetailsForm.IsDisposed Then
                If Not isCreation Then
                    DetailsForm.SetPermanentAssetsId(currentPermanentAssetsId)
                Else
                    DetailsForm.SetIsEdition(False)
                End If
                DetailsForm.ShowDialog(Me)
            ElseIf Not DetailsForm.Visible And DetailsForm.IsDisposed Then

                ' A disposed instance cannot be shown again, so it is replaced with a fresh one
                ' built the same way as on first use.
                If isCreation Then
                    DetailsForm = New frmSrodkiTrwaleSzczegoly(DAOPermanentAssets, year)
                    DetailsForm.ShowDialog(Me)
                Else
                    DetailsForm = New frmSrodkiTrwaleSzczegoly(DAOPermanentAssets, currentPermanentAssetsId, year, False)
                    DetailsForm.ShowDialog(Me)
                End If

            End If
        End If
    End Sub

#Region "Form actions"

    Private Sub tsbCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCreate.Click
        ' The dialog call is handed to RefillGrid together with the grid and its view, the same
        ' pattern edit and search use.
        RefillGrid(grdPermanentAssets, PermanentAssetsView, Sub() ShowEventForm(True))
    End Sub
#End Region

    Private Sub frmSrodkiTrwaleWybor_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Every DAO must be initialised for the year before InitComboBox and
        ' BindGridPermanentAssets read their tables below.
        DAOPermanentAssets.InitDAO(year)
        DAOBalancePeriod.InitDAO()
        DAOAccounts.InitDAO(year)
        DAOAccountGroups.InitDAO(year)
        DAOAmortizationTypes.InitDAO(year, 1)
        DAOResponsiblePersons.InitDAO(year, 2)
        DAODestinations.InitDAO(year, 3)
        DAOWaysOfUsage.InitDAO(year, 4)
        DAOOwnerTypes.InitDAO(year, 5)
        DAOUsagePlace.InitDAO(year, 6)
        InitComboBox()
        BindGridPermanentAssets()
        ' Looked up by the column Name set in BindGridPermanentAssets; that column must exist or
        ' this indexer call fails.
        grdPermanentAssets.Columns("id_srodek_trwaly").Visible = False
        grdPermanentAssets.Select()
    End Sub

    ''' <summary>
    ''' Columns are built by hand: the grid may generate columns when DataSource is assigned before
    ''' AutoGenerateColumns is switched off, which is why Columns.Clear runs before the seven
    ''' columns are added.
    ''' </summary>
    Private Sub BindGridPermanentAssets()
        'bind grid
        PermanentAssetsView = DAOPermanentAssets.GetDataTable().DefaultView

        With grdPermanentAssets
            .ColumnHeadersDefaultCellStyle.BackColor = Color.CornflowerBlue
            .DataSource = PermanentAssetsView
            .AutoGenerateColumns = False
            'clear columns
            .Columns.Clear()

            'binding navigator
            PermanentAssetsBindingSource.DataSource = PermanentAssetsView
            ' Gives the navigator the form's BindingContext, so PermanentAssetsBindingSource keeps
            ' a position of its own apart from the grid's currency manager for the view.
            PermanentAssetsNavigator.BindingContext = Me.BindingContext
            PermanentAssetsNavigator.BindingSource = PermanentAssetsBindingSource

            ' Never placed on the form; only its FormatProvider is borrowed for the two date
            ' columns.
            Dim maskTextBox As New MaskedTextBox("00/00/0000")
            'initlalise columns
            Dim colPermanentAssetsId As New DataGridViewTextBoxColumn
            colPermanentAssetsId.DataPropertyName = "id_srodek_trwaly"
            ' CellEnter and Load find the id by this Name, so it must stay "id_srodek_trwaly" even
            ' though the column is hidden.
            colPermanentAssetsId.Name = "id_srodek_trwaly"
            colPermanentAssetsId.Width = 100
            colPermanentAssetsId.Visible = False
            grdPermanentAssets.Columns.Add(colPermanentAssetsId)

            Dim colCode As New DataGridViewTextBoxColumn
            colCode.DataPropertyName = "klrst"
            colCode.HeaderText = "Krst"
            colCode.Width = 30
            grdPermanentAssets.Columns.Add(colCode)

            Dim colNumber As New DataGridViewTextBoxColumn
            colNumber.DataPropertyName = "numer_inwentarzowy"
            colNumber.HeaderText = "Numer inwentarzowy"
            colNumber.Width = 50
            colNumber.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            grdPermanentAssets.Columns.Add(colNumber)

            Dim colDescription As New DataGridViewTextBoxColumn
            colDescription.DataPropertyName = "nazwa"
            colDescription.HeaderText = "Nazwa"
            colDescription.Width = 300
            ' Fill lets the name column take the spare width; its Width of 300 is only a starting
            ' size.
            colDescription.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            grdPermanentAssets.Columns.Add(colDescription)

            Dim colDateFrom As New CalendarColumn
            colDateFrom.DataPropertyName = "data_powstania"
            colDateFrom.HeaderText = "Data powstania"
            colDateFrom.Width = 100

            With colDateFrom
                .DefaultCellStyle.FormatProvider = maskTextBox.FormatProvider
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .SortMode = DataGridViewColumnSortMode.Automatic
            End With
            grdPermanentAssets.Columns.Add(colDateFrom)

            Dim colDateTo As New CalendarColumn
            colDateTo.DataPropertyName = "data_nabycia"
            colDateTo.HeaderText = "Data nabycia"
            colDateTo.Width = 100

            With colDateTo
                .DefaultCellStyle.FormatProvider = maskTextBox.FormatProvider
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .SortMode = DataGridViewColumnSortMode.Automatic
            End With
            grdPermanentAssets.Columns.Add(colDateTo)

            Dim colPercent As New DataGridViewTextBoxColumn
            colPercent.DataPropertyName = "stawka"
            colPercent.HeaderText = "Stawka"
            colPercent.Width = 100
            ' N2 shows two decimals, so a rate of 12.5 appears as 12.50, with the separator taken
            ' from the current culture.
            colPercent.DefaultCellStyle.Format = "N2"
            grdPermanentAssets.Columns.Add(colPercent)

        End With
    End Sub

    ''' <summary>
    ''' For each classificator table a row is written by position (column 0 = -1, column 4 =
    ''' LABEL_ALL) and inserted at index 0, so it becomes the default selection. The combos then
    ''' bind by column name, so positions 0 and 4 must be id_klasyfikator and nazwa_klasyfikatora
    ''' for that entry to show and to yield -1.
    ''' </summary>
    Private Sub InitComboBox()

        lblPeriod.Text = "Aktualny wybrany okres bilansowy : " & year.ToString()

        'combobox data
        Dim AmortizationTypesDT As DataTable = DAOAmortizationTypes.GetDataTable()
        Dim drAmortizationType As DataRow = AmortizationTypesDT.NewRow()
        drAmortizationType(0) = -1
        drAmortizationType(4) = LABEL_ALL
        AmortizationTypesDT.Rows.InsertAt(drAmortizationType, 0)
        Me.cmbAmortizationTypes.DataSource = AmortizationTypesDT
        Me.cmbAmortizationTypes.DisplayMember = "nazwa_klasyfikatora"
        Me.cmbAmortizationTypes.ValueMember = "id_klasyfikator"


        Dim ResponsiblePersonsDT As DataTable = DAOResponsiblePersons.GetDataTable()
        Dim drResponsiblePersons As DataRow = ResponsiblePersonsDT.NewRow()
        drResponsiblePersons(0) = -1
        drResponsiblePersons(4) = LABEL_ALL
        ResponsiblePersonsDT.Rows.InsertAt(drResponsiblePersons, 0)
        Me.cmbResponsiblePersons.DataSource = ResponsiblePersonsDT
        Me.cmbResponsiblePersons.DisplayMember = "nazwa_klasyfikatora"
        Me.cmbResponsiblePersons.ValueMember = "id_klasyfikator"

        Dim DestinationsDT As DataTable = DAODestinations.GetDataTable()
        Dim drDestinations As DataRow = DestinationsDT.NewRow()
        drDestinations(0) = -1
        drDestinations(4) = LABEL_ALL
        DestinationsDT.Rows.InsertAt(drDestinations, 0)
        Me.cmbDestinations.DataSource = DestinationsDT
        Me.cmbDestinations.DisplayMember = "nazwa_klasyfikatora"
        Me.cmbDestinations.ValueMember = "id_klasyfikator"

        Dim WaysOfUsageDT As DataTable = DAOWaysOfUsage.GetDataTable()
        Dim drWaysOfUsage As DataRow = WaysOfUsageDT.NewRow()
        drWaysOfUsage(0) = -1
        drWaysOfUsage(4) = LABEL_ALL
        WaysOfUsageDT.Rows.InsertAt(drWaysOfUsage, 0)
        Me.cmbUsages.DataSource = WaysOfUsageDT
        Me.cmbUsages.DisplayMember = "nazwa_klasyfikatora"
        Me.cmbUsages.ValueMember = "id_klasyfikator"


        Dim OwnerTypesDT As DataTable = DAOOwnerTypes.GetDataTable()
        Dim drOwnerTypes As DataRow = OwnerTypesDT.NewRow()
        drOwnerTypes(0) = -1
        drOwnerTypes(4) = LABEL_ALL
        OwnerTypesDT.Rows.InsertAt(drOwnerTypes, 0)
        Me.cmbOwnerType.DataSource = OwnerTypesDT
        Me.cmbOwnerType.DisplayMember = "nazwa_klasyfikatora"
        Me.cmbOwnerType.ValueMember = "id_klasyfikator"


        Dim UsagePlaceDT As DataTable = DAOUsagePlace.GetDataTable()
        Dim drUsagePlace As DataRow = UsagePlaceDT.NewRow()
        drUsagePlace(0) = -1
        drUsagePlace(4) = LABEL_ALL
        UsagePlaceDT.Rows.InsertAt(drUsagePlace, 0)
        Me.cmbPlace.DataSource = UsagePlaceDT
        Me.cmbPlace.DisplayMember = "nazwa_klasyfikatora"
        Me.cmbPlace.ValueMember = "id_klasyfikator"
    End Sub

    ''' <summary>
    ''' The -1 of an "all" row is passed to Reload unchanged. A Nothing SelectedValue converts to 0
    ''' through CType, and any conversion or reload exception goes to SigmaEST.ExceptionHandling.
    ''' </summary>
    Private Sub btSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btSearch.Click
        Try
            Dim sName As String = txtNumber.Text
            Dim AmortizationTypeId As Integer
            Dim ResponsiblePersonsId As Integer
            Dim DestinationId As Integer
            Dim UsageId As Integer
            Dim OwnerTypeId As Integer
            Dim UsagePlaceId As Integer
            ' The filter values are read into locals before the lambda is built, so the reload
            ' uses the selections made at click time.
            AmortizationTypeId = CType(cmbAmortizationTypes.SelectedValue, Integer)
            ResponsiblePersonsId = CType(cmbResponsiblePersons.SelectedValue, Integer)
            DestinationId = CType(cmbDestinations.SelectedValue, Integer)
            UsageId = CType(cmbUsages.SelectedValue, Integer)
            OwnerTypeId = CType(cmbOwnerType.SelectedValue, Integer)
            UsagePlaceId = CType(cmbPlace.SelectedValue, Integer)
            RefillGrid(grdPermanentAssets, PermanentAssetsView, Sub() DAOPermanentAssets.Reload(year, sName, AmortizationTypeId, ResponsiblePersonsId, DestinationId, UsageId, OwnerTypeId, UsagePlaceId))
        Catch ex As Exception
            SigmaEST.ExceptionHandling(ex)
        End Try
    End Sub

#Region "grid_navigation"

    ''' <summary>
    ''' These move the grid's own currency manager, keyed by the view, not PermanentAssetsBindingSource.
    ''' CellEnter then carries the change over.
    ''' </summary>
    Private Sub FirstRecord()
        Me.BindingContext(PermanentAssetsView).Position = 0
    End Sub
    Private Sub LastRecord()
        ' With 25 rows in the view this sets position 24; the view's Count includes only rows that
        ' pass its current filter.
        Me.BindingContext(PermanentAssetsView).Position = PermanentAssetsView.Count - 1
    End Sub
    Private Sub NextRecord()
        Me.BindingContext(PermanentAssetsView).Position += 1
    End Sub
    Private Sub PreviousRecord()
        Me.BindingContext(PermanentAssetsView).Position -= 1
    End Sub

    Private Sub BindingNavigatorMoveFirstItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorMoveFirstItem.Click
        ' The flag wraps the move so that the CellEnter it raises skips the binding-source sync;
        ' it is reset afterwards in case no CellEnter fired.
        IsNavigationAction = True
        FirstRecord()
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
    ''' The grid is bound to PermanentAssetsView while the navigator uses PermanentAssetsBindingSource
    ''' over the same view, so the two keep separate positions. This handler copies the grid row to
    ''' the binding source, except when the move came from a navigator button.
    ''' </summary>
    Private Sub grdPermanentAssets_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdPermanentAssets.CellEnter
        ' Once chosen the id stays: Mono's grid still moves on an Enter that KeyDown marked handled.
        If isChoosen Then Return
        ' The row index is stored before any checks, even for rows whose id is DBNull.
        rowPermanentAssetsIndex = e.RowIndex
        If grdPermanentAssets.Rows(e.RowIndex) IsNot Nothing Then
            ' Requires more than one cell, so rows without the bound columns are skipped.
            If grdPermanentAssets.Rows(e.RowIndex).Cells.Count > 1 Then
                ' A DBNull id, for example on a row with no data, leaves the previous id in place.
                If grdPermanentAssets.Rows(e.RowIndex).Cells("id_srodek_trwaly").Value IsNot DBNull.Value Then
                    currentPermanentAssetsId = CInt(grdPermanentAssets.Rows(e.RowIndex).Cells("id_srodek_trwaly").Value)
                End If
                If (Not IsNavigationAction) Then
                    ' Moves the navigator's binding source to the grid row so the position the
                    ' navigator shows matches the grid.
                    PermanentAssetsBindingSource.Position = e.RowIndex
                End If
            End If
            ' Cleared on every entered row, so a navigator move suppresses at most one sync.
            IsNavigationAction = False
        End If
    End Sub
#End Region

#Region "Form controls "

    Private Sub tsbEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEdit.Click
        ' Does nothing while the id is -1, that is when no row with an id has been entered and the
        ' form was opened without an id.
        If currentPermanentAssetsId <> -1 Then
            RefillGrid(grdPermanentAssets, PermanentAssetsView, Sub() ShowEventForm(False))
        End If
    End Sub

#End Region

#Region "Navigate"

    ''' <summary>
    ''' isChoosen is set before Close so that GetCurrentPermanentAssetsId can read it after the
    ''' dialog returns.
    ''' </summary>
    Private Sub CloseApp(isCh As Boolean)
        ' isChoosen must be set before Close, because the caller reads the result after the modal
        ' dialog returns.
        isChoosen = isCh
        Me.Close()
    End Sub
    Private Sub grdPermanentAssets_CellMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdPermanentAssets.CellMouseDoubleClick
        CloseApp(True)
    End Sub

    ''' <summary>
    ''' Returns Object so that Nothing can mean no choice. After entering a row with id 7 and
    ''' pressing OK it returns 7; OK pressed before any row was entered returns the constructor's
    ''' id, which may be -1.
    ''' </summary>
    Public Function GetCurrentPermanentAssetsId() As Object
        If isChoosen Then
            Return currentPermanentAssetsId
        Else
            Return Nothing
        End If
    End Function

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        CloseApp(False)
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        CloseApp(True)
    End Sub

    Private Sub grdPermanentAssets_KeyDown(sender As Object, e As KeyEventArgs) Handles grdPermanentAssets.KeyDown
        If e.KeyData = Keys.Enter Then
            ' Marking Enter handled stops the grid's own Enter handling before the form closes
            ' with a choice.
            e.Handled = True
            CloseApp(True)
        End If
    End Sub
#End Region

End Class
