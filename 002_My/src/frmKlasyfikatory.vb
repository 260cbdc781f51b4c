Imports WinSRT.DAO

Public Class frmKlasyfikatory
    Dim DAOClassificatorGroups As ClassificatorGroupsDAO
    Dim DAOBalancePeriod As BalancePeriodDAO
    Dim _MainAppWin As WinSigmaEST
    Private _ClassificatorGroupId As Integer
    Private DAOAmortizationTypes, DAOResponsiblePersons, DAODestinations, DAOWaysOfUsage, DAOOwnerTypes, DAOUsagePlace, DAOGusGroups As ClassificatorsDAO

    Public Sub New(ByRef mainAppWin As WinSigmaEST, classificatorGroupId As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me._MainAppWin = mainAppWin
        Me._ClassificatorGroupId = classificatorGroupId

        DAOClassificatorGroups = New ClassificatorGroupsDAO()
        DAOBalancePeriod = New BalancePeriodDAO()


        Me.DAOAmortizationTypes = New ClassificatorsDAO()
        Me.DAOResponsiblePersons = New ClassificatorsDAO()
        Me.DAODestinations = New ClassificatorsDAO()
        Me.DAOWaysOfUsage = New ClassificatorsDAO()
        Me.DAOOwnerTypes = New ClassificatorsDAO()
        Me.DAOUsagePlace = New ClassificatorsDAO()
        Me.DAOGusGroups = New ClassificatorsDAO()

    End Sub

    Private isAccepted As Boolean = True
    Private isAccepted1 As Boolean = True

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        Dim classificatorsDS As New List(Of IDataSet)
        classificatorsDS.Add(Me.DAOAmortizationTypes)
        classificatorsDS.Add(Me.DAOResponsiblePersons)
        classificatorsDS.Add(Me.DAODestinations)
        classificatorsDS.Add(Me.DAOWaysOfUsage)
        classificatorsDS.Add(Me.DAOOwnerTypes)
        classificatorsDS.Add(Me.DAOUsagePlace)
        classificatorsDS.Add(Me.DAOGusGroups)

        If Me.isAccepted1 Then
            If WinSigmaEST.CheckExitBeforeClosing(classificatorsDS, Me.isAccepted) Then
                Me.isAccepted1 = True
                Me.isAccepted = False
                Me.Close()
            End If
            Me.isAccepted1 = False
            Me.isAccepted = True
        End If

    End Sub

    Private Sub frmKlasyfikatory_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.isAccepted = True
        Me.isAccepted1 = True

        Dim balancePeriod As Integer = _MainAppWin.GetBalancePeriod()

        Me.DAOAmortizationTypes.InitDAO(balancePeriod, 1)
        Me.DAOResponsiblePersons.InitDAO(balancePeriod, 2)
        Me.DAODestinations.InitDAO(balancePeriod, 3)
        Me.DAOWaysOfUsage.InitDAO(balancePeriod, 4)
        Me.DAOOwnerTypes.InitDAO(balancePeriod, 5)
        Me.DAOUsagePlace.InitDAO(balancePeriod, 6)
        Me.DAOGusGroups.InitDAO(balancePeriod, 7)

        Me.DAOClassificatorGroups.InitDAO()
        Me.DAOBalancePeriod.InitDAO()

        Me.BindResponsiblePersonsGrid()
        Me.BindDestinationsGrid()
        Me.BindWayOfUsageGrid()
        Me.BindOwnerTypesGrid()
        Me.BindUsagePlaceGrid()
        Me.BindGUSGroups()

    End Sub

    Private Sub BindResponsiblePersonsGrid()
        With grdResponsiblePersons

            .ColumnHeadersDefaultCellStyle.BackColor = Color.CornflowerBlue
            .DataSource = Me.DAOResponsiblePersons.GetDataTable()
            .AutoGenerateColumns = False
            .Columns.Clear()

            Dim txtColSymbol As New DataGridViewTextBoxColumn
            txtColSymbol.DataPropertyName = "symbol_klasyfikatora"
            txtColSymbol.HeaderText = "Symbol"
            txtColSymbol.Width = 140
            txtColSymbol.MaxInputLength = 20
            Me.grdResponsiblePersons.Columns.Add(txtColSymbol)

            Dim TxtColNazwa As New DataGridViewTextBoxColumn
            TxtColNazwa.DataPropertyName = "nazwa_klasyfikatora"
            TxtColNazwa.HeaderText = "Nazwa"
            TxtColNazwa.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            TxtColNazwa.Width = 200
            TxtColNazwa.MaxInputLength = 50
            Me.grdResponsiblePersons.Columns.Add(TxtColNazwa)

        End With

    End Sub

    Private Sub BindDestinationsGrid()
        With grdDestinations

            .ColumnHeadersDefaultCellStyle.BackColor = Color.CornflowerBlue
            .DataSource = Me.DAODestinations.GetDataTable()
            .AutoGenerateColumns = False
            .Columns.Clear()

            Dim txtColSymbol As New DataGridViewTextBoxColumn
            txtColSymbol.DataPropertyName = "symbol_klasyfikatora"
            txtColSymbol.HeaderText = "Symbol"
            txtColSymbol.Width = 140
            txtColSymbol.MaxInputLength = 20
            Me.grdDestinations.Columns.Add(txtColSymbol)

            Dim TxtColNazwa As New DataGridViewTextBoxColumn
            TxtColNazwa.DataPropertyName = "nazwa_klasyfikatora"
            TxtColNazwa.HeaderText = "Nazwa"
            TxtColNazwa.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            TxtColNazwa.Width = 200
            TxtColNazwa.MaxInputLength = 50
            Me.grdDestinations.Columns.Add(TxtColNazwa)

        End With

    End Sub

    Private Sub BindWayOfUsageGrid()
        With grdWayOFUsage

            .ColumnHeadersDefaultCellStyle.BackColor = Color.CornflowerBlue
            .DataSource = Me.DAOWaysOfUsage.GetDataTable()
            .AutoGenerateColumns = False
            .Columns.Clear()

            Dim txtColSymbol As New DataGridViewTextBoxColumn
            txtColSymbol.DataPropertyName = "symbol_klasyfikatora"
            txtColSymbol.HeaderText = "Symbol"
            txtColSymbol.Width = 140
            txtColSymbol.MaxInputLength = 20
            Me.grdWayOFUsage.Columns.Add(txtColSymbol)

            Dim TxtColNazwa As New DataGridViewTextBoxColumn
            TxtColNazwa.DataPropertyName = "nazwa_klasyfikatora"
            TxtColNazwa.HeaderText = "Nazwa"
            TxtColNazwa.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            TxtColNazwa.Width = 200
            TxtColNazwa.MaxInputLength = 50
            Me.grdWayOFUsage.Columns.Add(TxtColNazwa)

        End With

    End Sub

    Private Sub BindGUSGroups()

        With grdGusGroups

            .ColumnHeadersDefaultCellStyle.BackColor = Color.CornflowerBlue
            .DataSource = Me.DAOGusGroups.GetDataTable()
            .AutoGenerateColumns = False
            .Columns.Clear()

            Dim txtColSymbol As New DataGridViewTextBoxColumn
            txtColSymbol.DataPropertyName = "symbol_klasyfikatora"
            txtColSymbol.HeaderText = "Symbol"
            txtColSymbol.Width = 140
            txtColSymbol.MaxInputLength = 20
            Me.grdGusGroups.Columns.Add(txtColSymbol)

            Dim TxtColNazwa As New DataGridViewTextBoxColumn
            TxtColNazwa.DataPropertyName = "nazwa_klasyfikatora"
            TxtColNazwa.HeaderText = "Nazwa"
            TxtColNazwa.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            TxtColNazwa.Width = 200
            TxtColNazwa.MaxInputLength = 50
            Me.grdGusGroups.Columns.Add(TxtColNazwa)

        End With

    End Sub

    Private Sub BindOwnerTypesGrid()
        With grdOwnerTypes

            .ColumnHeadersDefaultCellStyle.BackColor = Color.CornflowerBlue
            .DataSource = Me.DAOOwnerTypes.GetDataTable()
            .AutoGenerateColumns = False
            .Columns.Clear()

            Dim txtColSymbol As New DataGridViewTextBoxColumn
            txtColSymbol.DataPropertyName = "symbol_klasyfikatora"
            txtColSymbol.HeaderText = "Symbol"
            txtColSymbol.Width = 140
            txtColSymbol.MaxInputLength = 20
            Me.grdOwnerTypes.Columns.Add(txtColSymbol)

            Dim TxtColNazwa As New DataGridViewTextBoxColumn
            TxtColNazwa.DataPropertyName = "nazwa_klasyfikatora"
            TxtColNazwa.HeaderText = "Nazwa"
            TxtColNazwa.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            TxtColNazwa.Width = 200
            TxtColNazwa.MaxInputLength = 50
            Me.grdOwnerTypes.Columns.Add(TxtColNazwa)

        End With

    End Sub

    Private Sub BindUsagePlaceGrid()
        With grdUsagePlace

            .ColumnHeadersDefaultCellStyle.BackColor = Color.CornflowerBlue
            .DataSource = Me.DAOUsagePlace.GetDataTable()
            .AutoGenerateColumns = False
            .Columns.Clear()

            Dim txtColSymbol As New DataGridViewTextBoxColumn
            txtColSymbol.DataPropertyName = "symbol_klasyfikatora"
            txtColSymbol.HeaderText = "Symbol"
            txtColSymbol.Width = 140
            txtColSymbol.MaxInputLength = 20
            Me.grdUsagePlace.Columns.Add(txtColSymbol)

            Dim TxtColNazwa As New DataGridViewTextBoxColumn
            TxtColNazwa.DataPropertyName = "nazwa_klasyfikatora"
            TxtColNazwa.HeaderText = "Nazwa"
            TxtColNazwa.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            TxtColNazwa.Width = 200
            TxtColNazwa.MaxInputLength = 50
            Me.grdUsagePlace.Columns.Add(TxtColNazwa)

        End With

    End Sub

    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click


        Try
            Dim balancePeriod As Integer = Me._MainAppWin.GetBalancePeriod()
            Dim balancePeriodId As Integer = Me.DAOBalancePeriod.GetBalancePeriodId(balancePeriod)

            Me.DAOResponsiblePersons.SaveChanges(balancePeriodId, 2)
            Me.DAOResponsiblePersons.RefreshDataSet()

            Me.DAODestinations.SaveChanges(balancePeriodId, 3)
            Me.DAODestinations.RefreshDataSet()

            Me.DAOWaysOfUsage.SaveChanges(balancePeriodId, 4)
            Me.DAOWaysOfUsage.RefreshDataSet()

            Me.DAOOwnerTypes.SaveChanges(balancePeriodId, 5)
            Me.DAOOwnerTypes.RefreshDataSet()

            Me.DAOUsagePlace.SaveChanges(balancePeriodId, 6)
            Me.DAOUsagePlace.RefreshDataSet()

            Me.DAOGusGroups.SaveChanges(balancePeriodId, 7)
            Me.DAOGusGroups.RefreshDataSet()


            Me.isAccepted = False
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub grdClassificators_dataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles grdResponsiblePersons.DataError

        MsgBox(e.Exception.Message, MsgBoxStyle.Exclamation)

    End Sub

    Private Sub frmKlasyfikatory_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Dim classificatorsDS As New List(Of IDataSet)
        classificatorsDS.Add(Me.DAOAmortizationTypes)
        classificatorsDS.Add(Me.DAOResponsiblePersons)
        classificatorsDS.Add(Me.DAODestinations)
        classificatorsDS.Add(Me.DAOWaysOfUsage)
        classificatorsDS.Add(Me.DAOOwnerTypes)
        classificatorsDS.Add(Me.DAOUsagePlace)
        classificatorsDS.Add(Me.DAOGusGroups)


        If Me.isAccepted1 Then
            If Not WinSigmaEST.CheckExitBeforeClosing(classificatorsDS, Me.isAccepted) Then
                Me.isAccepted = True
                e.Cancel = True
                Me.isAccepted1 = True
            End If
        Else
            Me.isAccepted1 = True
            e.Cancel = True
        End If


    End Sub


End Class
