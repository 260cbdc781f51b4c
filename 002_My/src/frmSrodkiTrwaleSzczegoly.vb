''' <summary>
''' Form for creating, editing or viewing one fixed-asset record held by a PermanentAssetsDAO that
''' the caller passes in. On Load, InitDAOs prepares the lookup DAOs for the chosen year and
''' InitCombos binds them to the combos, each with a -1 placeholder meaning "nothing chosen". In
''' edit mode PrepareForEdition copies the stored row into the controls. btSave_Click runs
''' IsValidInputData and then GetDataFromFields, writing the fields onto the row before SaveChanges.
''' Closing is steered by the isAccepted, isAccepted1 and isModified flags, which btCancel_Click,
''' btSave_Click and FormClosing read and reset, and the account-group and amortization-account
''' combos lock each other out.
''' </summary>
Public Class frmSrodkiTrwaleSzczegoly

    ''' <summary>
    ''' True when an existing row, found by PermanentAssetsId, is shown. False when Save adds a new
    ''' row.
    ''' </summary>
    Dim IsEdition As Boolean
    Dim PermanentAssetsId As Integer
    ''' <summary>
    ''' Looked up from Year on Load, then written into every saved row and passed to SaveChanges.
    ''' </summary>
    Dim BalancePeriodId As Integer
    ''' <summary>
    ''' Fiscal year handed to every lookup DAO's InitDAO and to GetBalancePeriodId, so the combos
    ''' only offer that year's data.
    ''' </summary>
    Dim Year As Integer
    Dim DAOPermanentAssets As PermanentAssetsDAO
    Dim DAOAccounts As AccountsDAO
    Dim DAOOwnAccounts As AccountsDAO
    Dim DAOAmortizationAccounts As AccountsDAO
    Dim DAOHelpAccounts As AccountsDAO
    Dim DAOAccountGroups As AccountGroupsDAO
    Dim DAOAmortizationTypes As ClassificatorsDAO
    Dim DAOResponsiblePersons As ClassificatorsDAO
    Dim DAODestinations As ClassificatorsDAO
    Dim DAOWaysOfUsage As ClassificatorsDAO
    Dim DAOOwnerTypes As ClassificatorsDAO
    Dim DAOUsagePlace As ClassificatorsDAO
    Dim DAOBalancePeriod As BalancePeriodDAO
    ''' <summary>
    ''' Read-only view mode. SetInfoFormRec locks the inputs and hides Save, and the combo-locking
    ''' handlers return early.
    ''' </summary>
    Dim IsInfo As Boolean
    ''' <summary>
    ''' Set to False when the user declines to leave via Cancel, which makes FormClosing cancel the
    ''' next close. FormClosing resets it to True.
    ''' </summary>
    Dim isAccepted As Boolean = True
    ''' <summary>
    ''' Set to False just before btCancel_Click closes the form, so FormClosing skips asking a
    ''' second time.
    ''' </summary>
    Dim isAccepted1 As Boolean = True
    ''' <summary>
    ''' Kept True while Load binds and fills the combos, so the account-group and
    ''' amortization-account handlers do not toggle each other during setup.
    ''' </summary>
    Dim isFirstTimeRunning As Boolean = True
    ''' <summary>
    ''' Classificator and inventory number as loaded for editing. IsValidInputData lets the edited
    ''' record keep this pair even though a row with it already exists.
    ''' </summary>
    Dim klrst As String = ""
    Dim numer_inwentarzowy As String = ""
    ''' <summary>
    ''' Computed only by checkIfisModified, in edit mode, and passed to CheckExitBeforeClosing.
    ''' </summary>
    Dim isModified As Boolean = False


    ''' <summary>
    ''' New-record constructor. IsEdition stays False, so Load clears the text fields and Save
    ''' appends a fresh row to the DAO's table.
    ''' </summary>
    Public Sub New(ByRef DAOPermanentAssets As PermanentAssetsDAO, ByVal year As Integer)


        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.DAOPermanentAssets = DAOPermanentAssets

        Me.IsEdition = False
        Me.Year = year

        ' Only creates the DAO objects. They are not loaded until InitDAOs runs on Load, when Year
        ' is known.
        InitializeDataSetObject()
    End Sub

    ''' <summary>
    ''' Gives each combo its own DAO instance, so each combo is bound to a separate DataTable.
    ''' </summary>
    Private Sub InitializeDataSetObject()
        DAOAccountGroups = New AccountGroupsDAO
        DAOAccounts = New AccountsDAO
        DAOOwnAccounts = New AccountsDAO
        DAOAmortizationAccounts = New AccountsDAO
        DAOAmortizationTypes = New ClassificatorsDAO
        DAOResponsiblePersons = New ClassificatorsDAO
        DAODestinations = New ClassificatorsDAO
        DAOWaysOfUsage = New ClassificatorsDAO
        DAOOwnerTypes = New ClassificatorsDAO
        DAOUsagePlace = New ClassificatorsDAO
        DAOBalancePeriod = New BalancePeriodDAO
        DAOHelpAccounts = New AccountsDAO
    End Sub

    ''' <summary>
    ''' Edit or view constructor. id must name a row that getRowById can return, because Load passes
    ''' that row to PrepareForEdition without a check.
    ''' </summary>
    Public Sub New(ByRef DAOPermanentAssets As PermanentAssetsDAO, ByVal id As Integer, ByVal year As Integer, ByVal isInfoArg As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.IsEdition = True
        Me.PermanentAssetsId = id
        Me.Year = year
        Me.DAOPermanentAssets = DAOPermanentAssets

        Me.InitializeDataSetObject()

        ' When True, Load makes the form view-only through SetInfoFormRec.
        Me.IsInfo = isInfoArg
    End Sub


    ''' <summary>
    ''' Walks the control tree depth-first, visiting children of every control, and applies the
    ''' view-only state to the custom input types it recognises.
    ''' </summary>
    Private Sub SetInfoFormRec(ByRef iControl As Control, ByVal isInfo As Boolean)
        For Each ctr As Control In iControl.Controls
            If TypeOf ctr Is myComboBox Then
                ' Outside view mode this keeps the combo's current Enabled state instead of
                ' forcing True, so a combo disabled by the account-group/amortization-account rule
                ' stays disabled.
                CType(ctr, myComboBox).Enabled = IIf(isInfo, False, CType(ctr, myComboBox).Enabled)
                ' A white background keeps locked fields looking like normal inputs instead of the
                ' grey read-only look.
                CType(ctr, myComboBox).BackColor = Color.White
            ElseIf TypeOf ctr Is myIntegerBox Then
                CType(ctr, myIntegerBox).ReadOnly = isInfo
                CType(ctr, myIntegerBox).BackColor = Color.White
            ElseIf TypeOf ctr Is myStringBox Then
                CType(ctr, myStringBox).ReadOnly = isInfo
                CType(ctr, myStringBox).BackColor = Color.White
            ElseIf TypeOf ctr Is myDecimalBox Then
                CType(ctr, myDecimalBox).ReadOnly = isInfo
                CType(ctr, myDecimalBox).BackColor = Color.White
            ElseIf TypeOf ctr Is myDataTimePicker Then
                ' Date pickers have no ReadOnly mode here, so they are disabled instead.
                CType(ctr, myDataTimePicker).Enabled = Not isInfo
            End If
            SetInfoFormRec(ctr, isInfo)
        Next
        ' Runs at each level of the recursion, and the result is the same each time: Save is
        ' hidden in view mode.
        btSave.Visible = Not isInfo
    End Sub

    ''' <summary>
    ''' value is untyped, so it is converted to Boolean when assigned.
    ''' </summary>
    Public Sub SetIsEdition(ByVal value)
        Me.IsEdition = value
    End Sub

    ''' <summary>
    ''' Switches the form to edit mode for the given row. This must happen before Load, which reads
    ''' IsEdition and PermanentAssetsId.
    ''' </summary>
    Public Sub SetPermanentAssetsId(ByVal id As Integer)
        Me.IsEdition = True
        Me.PermanentAssetsId = id
    End Sub


    ''' <summary>
    ''' Must run before InitCombos, which reads each DAO's DataTable.
    ''' </summary>
    Private Sub InitDAOs()
        DAOAccounts.InitDAO(Year)
        DAOOwnAccounts.InitDAO(Year)
        DAOAmortizationAccounts.InitDAO(Year)
        DAOHelpAccounts.InitDAO(Year)
        DAOAccountGroups.InitDAO(Year)
        ' The second argument is the only thing that tells the six ClassificatorsDAO instances
        ' apart. Each instance must stay paired with the combo that InitCombos fills from it.
        Me.DAOAmortizationTypes.InitDAO(Year, 1)
        Me.DAOResponsiblePersons.InitDAO(Year, 2)
        Me.DAODestinations.InitDAO(Year, 3)
        Me.DAOWaysOfUsage.InitDAO(Year, 4)
        Me.DAOOwnerTypes.InitDAO(Year, 5)
        Me.DAOUsagePlace.InitDAO(Year, 6)
        ' Unlike the other DAOs, it takes no year. The year is supplied later through
        ' GetBalancePeriodId.
        Me.DAOBalancePeriod.InitDAO()
    End Sub

    ''' <summary>
    ''' Binds each combo to its DAO's table after inserting a placeholder row at index 0. Column 0
    ''' gets -1 and the text column gets "". Other methods treat -1 as "no selection":
    ''' GetDataFromFields stores DBNull for it and checkIfisModified skips it.
    ''' </summary>
    Private Sub InitCombos()
        ' Re-enables both mutually exclusive combos, because the SelectedValueChanged handlers may
        ' have disabled one of them.
        Me.cmbAccountGroup.Enabled = True
        Me.cmbAmortizationAccount.Enabled = True

        Dim dtAmr As DataTable = Me.DAOAmortizationTypes.GetDataTable()
        Dim rowAmr As DataRow = dtAmr.NewRow()
        ' Index 0 receives the -1 key and index 4 the empty text for the six classificator tables.
        ' The account-group and account tables use index 2 for the text instead.
        rowAmr(0) = -1
        rowAmr(4) = ""
        dtAmr.Rows.InsertAt(rowAmr, 0)

        ' DataSource is set before DisplayMember and ValueMember, so SelectedValue can briefly be
        ' a DataRowView. The SelectedValueChanged handlers guard against that case.
        Me.cmbAmortizationTypes.DataSource = dtAmr
        Me.cmbAmortizationTypes.DisplayMember = "nazwa_klasyfikatora"
        Me.cmbAmortizationTypes.ValueMember = "id_klasyfikator"


        Dim dtRes As DataTable = Me.DAOResponsiblePersons.GetDataTable()
        Dim rowRes As DataRow = dtRes.NewRow()
        rowRes(0) = -1
        rowRes(4) = ""
        dtRes.Rows.InsertAt(rowRes, 0)
        Me.cmbResPerson.DataSource = dtRes
        Me.cmbResPerson.DisplayMember = "nazwa_klasyfikatora"
        Me.cmbResPerson.ValueMember = "id_klasyfikator"

        Dim dtWay As DataTable = Me.DAOWaysOfUsage.GetDataTable()
        Dim rowWay As DataRow = dtWay.NewRow()
        rowWay(0) = -1
        rowWay(4) = ""
        dtWay.Rows.InsertAt(rowWay, 0)
        Me.cmbWayOfUsage.DataSource = dtWay
        Me.cmbWayOfUsage.DisplayMember = "nazwa_klasyfikatora"
        Me.cmbWayOfUsage.ValueMember = "id_klasyfikator"

        Dim dtDest As DataTable = Me.DAODestinations.GetDataTable()
        Dim rowDest As DataRow = dtDest.NewRow()
        rowDest(0) = -1
        rowDest(4) = ""
        dtDest.Rows.InsertAt(rowDest, 0)
        Me.cmbDest.DataSource = dtDest
        Me.cmbDest.DisplayMember = "nazwa_klasyfikatora"
        Me.cmbDest.ValueMember = "id_klasyfikator"

        Dim dtOwnerType As DataTable = Me.DAOOwnerTypes.GetDataTable()
        Dim rowOwnerType As DataRow = dtOwnerType.NewRow()
        rowOwnerType(0) = -1
        rowOwnerType(4) = ""
        dtOwnerType.Rows.InsertAt(rowOwnerType, 0)
        Me.cmbOwnerType.DataSource = dtOwnerType
        Me.cmbOwnerType.DisplayMember = "nazwa_klasyfikatora"
        Me.cmbOwnerType.ValueMember = "id_klasyfikator"

        Dim dtPlace As DataTable = Me.DAOUsagePlace.GetDataTable()
        Dim rowPlace As DataRow = dtPlace.NewRow()
        rowPlace(0) = -1
        rowPlace(4) = ""
        dtPlace.Rows.InsertAt(rowPlace, 0)
        Me.cmbPlace.DataSource = dtPlace
        Me.cmbPlace.DisplayMember = "nazwa_klasyfikatora"
        Me.cmbPlace.ValueMember = "id_klasyfikator"


        Dim dtGroup As DataTable = Me.DAOAccountGroups.GetDataTable()
        Dim rowGroup As DataRow = dtGroup.NewRow()
        rowGroup(0) = -1
        rowGroup(2) = ""
        dtGroup.Rows.InsertAt(rowGroup, 0)
        Me.cmbAccountGroup.DataSource = dtGroup
        Me.cmbAccountGroup.DisplayMember = "symbol_grupy_kont"
        Me.cmbAccountGroup.ValueMember = "id_grupa_kont"

        Dim dataTableOwnerAcc As DataTable = Me.DAOOwnAccounts.GetDataTable()
        Dim OwnerAccRow As DataRow = dataTableOwnerAcc.NewRow()
        OwnerAccRow(0) = -1
        OwnerAccRow(2) = ""
        dataTableOwnerAcc.Rows.InsertAt(OwnerAccRow, 0)
        Me.cmbOwnerAccount.DataSource = dataTableOwnerAcc
        Me.cmbOwnerAccount.DisplayMember = "konto"
        Me.cmbOwnerAccount.ValueMember = "id_konto"

        Dim dataTableAcc As DataTable = Me.DAOAccounts.GetDataTable()
        Dim accRow As DataRow = dataTableAcc.NewRow()
        accRow(0) = -1
        accRow(2) = ""
        dataTableAcc.Rows.InsertAt(accRow, 0)
        Me.cmbAccount.DataSource = dataTableAcc
        Me.cmbAccount.DisplayMember = "konto"
        Me.cmbAccount.ValueMember = "id_konto"

        Dim dataTableAmrAcc As DataTable = Me.DAOAmortizationAccounts.GetDataTable()
        Dim AmrAccRow As DataRow = dataTableAmrAcc.NewRow()
        AmrAccRow(0) = -1
        AmrAccRow(2) = ""
        dataTableAmrAcc.Rows.InsertAt(AmrAccRow, 0)
        Me.cmbAmortizationAccount.DataSource = dataTableAmrAcc
        Me.cmbAmortizationAccount.DisplayMember = "konto"
        Me.cmbAmortizationAccount.ValueMember = "id_konto"

        Dim dtableHelpAcc As DataTable = Me.DAOHelpAccounts.GetDataTable()
        Dim rowhelpAcc As DataRow = dtableHelpAcc.NewRow()
        rowhelpAcc(0) = -1
        rowhelpAcc(2) = ""
        dtableHelpAcc.Rows.InsertAt(rowhelpAcc, 0)
        Me.cmbHelpAccount.DataSource = dtableHelpAcc
        Me.cmbHelpAccount.DisplayMember = "konto"
        Me.cmbHelpAccount.ValueMember = "id_konto"

    End Sub

    ''' <summary>
    ''' Setup order matters: DAOs, then combos, then balance period, then the record's values. Only
    ''' after that are the combo-locking handlers allowed to react.
    ''' </summary>
    Private Sub frmSrodkiTrwaleSzczegoly_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Resets every close flag so that this showing of the form starts in the default close
        ' path.
        isAccepted = True
        isAccepted1 = True
        isModified = False
        isFirstTimeRunning = True
        Me.InitDAOs()
        Me.InitCombos()
        ' Must come before any save, because both GetDataFromFields and SaveChanges use
        ' BalancePeriodId.
        Me.BalancePeriodId = Me.DAOBalancePeriod.GetBalancePeriodId(Me.Year)

        If Me.IsEdition Then
            Dim row As DataRow = Me.DAOPermanentAssets.getRowById(Me.PermanentAssetsId)
            PrepareForEdition(row)

        Else
            Me.lbltext.Text = ""
            Me.txtClassificator.Text = ""
            Me.txtDescription.Text = ""
            Me.txtName.Text = ""
            Me.txtNumber.Text = ""
            Me.txtPrice.Text = ""
        End If

        ' Setup is done, so user changes to the account-group and amortization-account combos now
        ' lock each other.
        isFirstTimeRunning = False

        Me.txtClassificator.Select()
        ' Only controls inside GroupBox5 are locked. Save is hidden whenever IsInfo is True.
        SetInfoFormRec(Me.GroupBox5, Me.IsInfo)

    End Sub

    ''' <summary>
    ''' Compares the current field values with the stored row and sets isModified if any differ.
    ''' Only btCancel_Click calls it, and only in edit mode.
    ''' </summary>
    Private Sub checkIfisModified()
        Dim oldData As DataRow = Me.DAOPermanentAssets.getRowById(Me.PermanentAssetsId)
        Me.isModified = False

        ' A combo left on the placeholder or empty is skipped, so clearing a previously stored
        ' value is not counted as a change.
        If (Me.cmbAmortizationTypes.SelectedValue IsNot Nothing) And (Not Me.cmbAmortizationTypes.SelectedValue = -1) Then
            If oldData("id_klasyfikator_typ_amortyzacji") Is DBNull.Value Then
                ' A stored DBNull is compared by reference, and a selected id is not the
                ' DBNull.Value instance. So any real selection against a stored null counts as a
                ' change.
                If Me.cmbAmortizationTypes.SelectedValue IsNot oldData("id_klasyfikator_typ_amortyzacji") Then
                    Me.isModified = True
                End If
            Else
                ' Late-bound comparison. For example, a selected 7 against a stored 7 is equal,
                ' and against a stored 9 it marks the row modified.
                If Me.cmbAmortizationTypes.SelectedValue <> oldData("id_klasyfikator_typ_amortyzacji") Then
                    Me.isModified = True
                End If
            End If
        End If
        If (Me.cmbResPerson.SelectedValue IsNot Nothing) And (Not Me.cmbResPerson.SelectedValue = -1) Then
            If oldData("id_klasyfikator_osoba_odpowiedzialna") Is DBNull.Value Then
                If Me.cmbResPerson.SelectedValue IsNot oldData("id_klasyfikator_osoba_odpowiedzialna") Then
                    Me.isModified = True
                End If
            Else
                If Me.cmbResPerson.SelectedValue <> oldData("id_klasyfikator_osoba_odpowiedzialna") Then
                    Me.isModified = True
                End If
            End If
        End If
        If Me.cmbWayOfUsage.SelectedValue IsNot Nothing And Not Me.cmbWayOfUsage.SelectedValue = -1 Then
            If oldData("id_klasyfikator_sposob_wykorzystania") Is DBNull.Value Then
                If Me.cmbWayOfUsage.SelectedValue IsNot oldData("id_klasyfikator_sposob_wykorzystania") Then
                    Me.isModified = True
                End If
            Else
                If Me.cmbWayOfUsage.SelectedValue <> oldData("id_klasyfikator_sposob_wykorzystania") Then
                    Me.isModified = True
                End If
            End If
        End If
        If Me.cmbDest.SelectedValue IsNot Nothing And Not Me.cmbDest.SelectedValue = -1 Then
            If oldData("id_klasyfikator_przeznaczenia") Is DBNull.Value Then
                If Me.cmbDest.SelectedValue IsNot oldData("id_klasyfikator_przeznaczenia") Then
                    Me.isModified = True
                End If
            Else
                If Me.cmbDest.SelectedValue <> oldData("id_klasyfikator_przeznaczenia") Then
                    Me.isModified = True
                End If
            End If
        End If
        If Me.cmbOwnerType.SelectedValue IsNot Nothing And Not Me.cmbOwnerType.SelectedValue = -1 Then
            If oldData("id_klasyfikator_typ_wlasnosc") Is DBNull.Value Then
                If Me.cmbOwnerType.SelectedValue IsNot oldData("id_klasyfikator_typ_wlasnosc") Then
                    Me.isModified = True
                End If
            Else
                If Me.cmbOwnerType.SelectedValue <> oldData("id_klasyfikator_typ_wlasnosc") Then
                    Me.isModified = True
                End If
            End If
        End If
        If Me.cmbPlace.SelectedValue IsNot Nothing And Not Me.cmbPlace.SelectedValue = -1 Then
            If oldData("id_klasyfikator_miejsce_uzytkowania") Is DBNull.Value Then
                If Me.cmbPlace.SelectedValue IsNot oldData("id_klasyfikator_miejsce_uzytkowania") Then
                    Me.isModified = True
                End If
            Else
                If Me.cmbPlace.SelectedValue <> oldData("id_klasyfikator_miejsce_uzytkowania") Then
                    Me.isModified = True
                End If
            End If
        End If
        If Me.cmbAccountGroup.SelectedValue IsNot Nothing And Not Me.cmbAccountGroup.SelectedValue = -1 Then
            If oldData("id_grupa_kont_amortyzacji") Is DBNull.Value Then
                If Me.cmbAccountGroup.SelectedValue IsNot oldData("id_grupa_kont_amortyzacji") Then
                    Me.isModified = True
                End If
            Else
                If Me.cmbAccountGroup.SelectedValue <> oldData("id_grupa_kont_amortyzacji") Then
                    Me.isModified = True
                End If
            End If
        End If
        If Me.cmbOwnerAccount.SelectedValue IsNot Nothing And Not Me.cmbOwnerAccount.SelectedValue = -1 Then
            If oldData("id_konto_wartosci") Is DBNull.Value Then
                If Me.cmbOwnerAccount.SelectedValue IsNot oldData("id_konto_wartosci") Then
                    Me.isModified = True
                End If
            Else
                If Me.cmbOwnerAccount.SelectedValue <> oldData("id_konto_wartosci") Then
                    Me.isModified = True
                End If
            End If
        End If
        If Me.cmbAccount.SelectedValue IsNot Nothing And Not Me.cmbAccount.SelectedValue = -1 Then
            If oldData("id_konto_umorzenia") Is DBNull.Value Then
                If Me.cmbAccount.SelectedValue IsNot oldData("id_konto_umorzenia") Then
                    Me.isModified = True
                End If
            Else
                If Me.cmbAccount.SelectedValue <> oldData("id_konto_umorzenia") Then
                    Me.isModified = True
                End If
            End If
        End If
        If Me.cmbAmortizationAccount.SelectedValue IsNot Nothing And Not Me.cmbAmortizationAccount.SelectedValue = -1 Then
            If oldData("id_konto_amortyzacji") Is DBNull.Value Then
                If Me.cmbAmortizationAccount.SelectedValue IsNot oldData("id_konto_amortyzacji") Then
                    Me.isModified = True
                End If
            Else
                If Me.cmbAmortizationAccount.SelectedValue <> oldData("id_konto_amortyzacji") Then
                    Me.isModified = True
                End If
            End If
        End If

        If Me.cmbHelpAccount.SelectedValue IsNot Nothing And Not Me.cmbHelpAccount.SelectedValue = -1 Then
            If oldData("id_konto_pomocnicze") Is DBNull.Value Then
                If Me.cmbHelpAccount.SelectedValue IsNot oldData("id_konto_pomocnicze") Then
                    Me.isModified = True
                End If
            Else
                If Me.cmbHelpAccount.SelectedValue <> oldData("id_konto_pomocnicze") Then
                    Me.isModified = True
                End If
            End If
        End If

        ' The text is compared with the stored rate through late-bound conversion. "12.5" matches
        ' a stored 12.5 only if the current culture parses it that way.
        If Me.txtPrice.Text <> oldData("stawka") Then
            Me.isModified = True
        End If
        If Me.txtNumber.Text <> oldData("numer_inwentarzowy") Then
            Me.isModified = True
        End If
        If Me.txtName.Text <> oldData("nazwa") Then
            Me.isModified = True
        End If
        If Me.dtpCreateDate.Value <> oldData("data_powstania") Then
            Me.isModified = True
        End If
        If Me.dtpBDate.Value <> oldData("data_nabycia") Then
            Me.isModified = True
        End If
        If Me.txtClassificator.Text <> oldData("klrst") Then
            Me.isModified = True
        End If
        If Me.txtDescription.Text <> oldData("opis") Then
            Me.isModified = True
        End If
        ' These two compare the values kept by PrepareForEdition with the row read again here.
        If Me.klrst <> oldData("klrst") Then
            Me.isModified = True
        End If
        If Me.numer_inwentarzowy <> oldData("numer_inwentarzowy") Then
            Me.isModified = True
        End If
    End Sub


    ''' <summary>
    ''' Copies one stored row into the controls and remembers its original key pair for
    ''' IsValidInputData.
    ''' </summary>
    Private Sub PrepareForEdition(ByRef row As DataRow)
        ' Cleared here rather than at the end of Load, so the two account SelectedValue
        ' assignments below already trigger the locking handlers (unless IsInfo). For example, a
        ' row whose account group is 5 ends up with cmbAmortizationAccount disabled.
        Me.isFirstTimeRunning = False
        Me.lblTitle.Text = "Informacje o środku trwałym: "
        Me.lbltext.Text = row.Item("nazwa")
        Me.cmbAmortizationTypes.SelectedValue = row.Item("id_klasyfikator_typ_amortyzacji")
        Me.cmbResPerson.SelectedValue = row.Item("id_klasyfikator_osoba_odpowiedzialna")
        Me.cmbWayOfUsage.SelectedValue = row.Item("id_klasyfikator_sposob_wykorzystania")

        Me.cmbDest.SelectedValue = row.Item("id_klasyfikator_przeznaczenia")
        Me.cmbOwnerType.SelectedValue = row.Item("id_klasyfikator_typ_wlasnosc")
        Me.cmbPlace.SelectedValue = row.Item("id_klasyfikator_miejsce_uzytkowania")
        Me.cmbAccountGroup.SelectedValue = row.Item("id_grupa_kont_amortyzacji")
        Me.cmbOwnerAccount.SelectedValue = row.Item("id_konto_wartosci")
        Me.cmbAccount.SelectedValue = row.Item("id_konto_umorzenia")
        Me.cmbAmortizationAccount.SelectedValue = row.Item("id_konto_amortyzacji")
        Me.cmbHelpAccount.SelectedValue = row.Item("id_konto_pomocnicze")
        Me.txtPrice.Text = row.Item("stawka")
        Me.txtNumber.Text = row.Item("numer_inwentarzowy")
        Me.txtName.Text = row.Item("nazwa")
        Me.dtpCreateDate.Value = row.Item("data_powstania")
        Me.dtpBDate.Value = row.Item("data_nabycia")
        Me.txtClassificator.Text = row.Item("klrst")
        Me.txtDescription.Text = row.Item("opis")
        ' Kept separately from the text boxes, which the user may change, so the duplicate check
        ' can tell "same record" from "another record".
        Me.klrst = row.Item("klrst")
        Me.numer_inwentarzowy = row.Item("numer_inwentarzowy")
    End Sub

    ''' <summary>
    ''' Clears old error marks, then checks fields in order and stops at the first problem, so only
    ''' one field is marked at a time (two for a duplicate key).
    ''' </summary>
    Private Function IsValidInputData() As Boolean
        Me.ErrorProvider.Clear()

        If String.IsNullOrEmpty(Me.txtClassificator.Text) Then
            Me.ErrorProvider.SetError(Me.txtClassificator, "Pole Klasyfikator środka trwawłego jest wymagane")
            Return False
        ElseIf String.IsNullOrEmpty(Me.txtNumber.Text) Then
            Me.ErrorProvider.SetError(Me.txtNumber, "Pole numer inwentarzowy jest wymagane")
            Return False
        ElseIf String.IsNullOrEmpty(Me.txtName.Text) Then
            Me.ErrorProvider.SetError(Me.txtName, "Pole nazwa jest wymagane")
            Return False
        ElseIf String.IsNullOrEmpty(Me.dtpCreateDate.Text) Then
            Me.ErrorProvider.SetError(Me.dtpCreateDate, "Pole data powstania jest wymagane")
            Return False
        ElseIf String.IsNullOrEmpty(Me.dtpBDate.Text) Then
            Me.ErrorProvider.SetError(Me.dtpBDate, "Pole data nabycia jest wymagane")
            Return False
        ElseIf String.IsNullOrEmpty(Me.txtPrice.Text) Then
            Me.ErrorProvider.SetError(Me.txtPrice, "Pole stawka jest wymagane")
            Return False
        ElseIf String.IsNullOrEmpty(Me.cmbAmortizationTypes.Text) Then
            Me.ErrorProvider.SetError(Me.cmbAmortizationTypes, "Pole typ amortyzacji jest wymagane")
            Return False
        ElseIf Me.DAOPermanentAssets.GetRowByKlrstNumerInwent(Me.txtClassificator.Text, Me.txtNumber.Text) IsNot Nothing Then
            ' For example, editing a record loaded as ("A","7") and saving ("A","7") passes.
            ' Changing it to ("A","8") when another asset already holds that pair marks both
            ' fields.
            If IsEdition And (Me.klrst = Me.txtClassificator.Text) And (Me.numer_inwentarzowy = Me.txtNumber.Text) Then
                Return True
            Else
                Me.ErrorProvider.SetError(Me.txtNumber, "Istnieje już taki środek trwały")
                Me.ErrorProvider.SetError(Me.txtClassificator, "Istnieje już taki środek trwały")
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Saves the record, and closes the form only if validation passes and the DAO save raises no
    ''' exception. Any exception goes to ExceptionHandling and the form stays open.
    ''' </summary>
    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        If Not Me.IsValidInputData() Then
            Return
        End If

        If Me.IsEdition Then
            Try
                Dim row As DataRow = Me.DAOPermanentAssets.getRowById(Me.PermanentAssetsId)
                Me.GetDataFromFields(row)
                Me.DAOPermanentAssets.SaveChanges(Me.BalancePeriodId)
                ' isAccepted stays True so that FormClosing does not cancel the close for that
                ' reason. FormClosing still calls CheckExitBeforeClosing with the current
                ' isModified.
                Me.isAccepted = True
                Me.Close()
            Catch ex As Exception
                ExceptionHandling(ex)
            End Try
        Else
            Try
                ' The new row is created from the DAO's table, filled, and only then added, so it
                ' enters the table with every column set.
                Dim row As DataRow = Me.DAOPermanentAssets.GetDataTable.NewRow()
                Me.GetDataFromFields(row)
                Me.DAOPermanentAssets.GetDataTable.Rows.Add(row)
                Me.DAOPermanentAssets.SaveChanges(Me.BalancePeriodId)
                Me.isAccepted = True
                Me.Close()
            Catch ex As Exception
                ExceptionHandling(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes every input into the row. Optional combos that are empty or on the -1 placeholder are
    ''' stored as DBNull.
    ''' </summary>
    Private Sub GetDataFromFields(ByVal row As DataRow)
        row.Item("nazwa") = Me.txtName.Text
        ' Double.Parse uses the current culture and throws on text it cannot parse. The caller's
        ' Try block reports the error.
        row.Item("stawka") = Double.Parse(Me.txtPrice.Text)
        row.Item("numer_inwentarzowy") = Me.txtNumber.Text
        row.Item("data_powstania") = Me.dtpCreateDate.Value
        row.Item("data_nabycia") = Me.dtpBDate.Value
        row.Item("klrst") = Me.txtClassificator.Text
        row.Item("opis") = Me.txtDescription.Text
        row.Item("id_okres_bilansowy") = Me.BalancePeriodId
        row.Item("id_klasyfikator_osoba_odpowiedzialna") = IIf((Me.cmbResPerson.SelectedValue = Nothing) Or (Me.cmbResPerson.SelectedValue = -1), DBNull.Value, Me.cmbResPerson.SelectedValue)
        ' Stored as is, without the -1 to DBNull mapping, because IsValidInputData has already
        ' rejected the empty placeholder.
        row.Item("id_klasyfikator_typ_amortyzacji") = Me.cmbAmortizationTypes.SelectedValue
        row.Item("id_klasyfikator_przeznaczenia") = IIf(Me.cmbDest.SelectedValue = Nothing Or Me.cmbDest.SelectedValue = -1, DBNull.Value, Me.cmbDest.SelectedValue)
        row.Item("id_klasyfikator_sposob_wykorzystania") = IIf(Me.cmbWayOfUsage.SelectedValue = Nothing Or Me.cmbWayOfUsage.SelectedValue = -1, DBNull.Value, Me.cmbWayOfUsage.SelectedValue)
        row.Item("id_klasyfikator_typ_wlasnosc") = IIf(Me.cmbOwnerType.SelectedValue = Nothing Or Me.cmbOwnerType.SelectedValue = -1, DBNull.Value, Me.cmbOwnerType.SelectedValue)
        row.Item("id_klasyfikator_miejsce_uzytkowania") = IIf(Me.cmbPlace.SelectedValue = Nothing Or Me.cmbPlace.SelectedValue = -1, DBNull.Value, Me.cmbPlace.SelectedValue)
        row.Item("id_konto_wartosci") = IIf(Me.cmbOwnerAccount.SelectedValue = Nothing Or Me.cmbOwnerAccount.SelectedValue = -1, DBNull.Value, Me.cmbOwnerAccount.SelectedValue)
        row.Item("id_konto_umorzenia") = IIf(Me.cmbAccount.SelectedValue = Nothing Or Me.cmbAccount.SelectedValue = -1, DBNull.Value, Me.cmbAccount.SelectedValue)
        row.Item("id_konto_amortyzacji") = IIf(Me.cmbAmortizationAccount.SelectedValue = Nothing Or Me.cmbAmortizationAccount.SelectedValue = -1, DBNull.Value, Me.cmbAmortizationAccount.SelectedValue)
        row.Item("id_konto_pomocnicze") = IIf(Me.cmbHelpAccount.SelectedValue = Nothing Or Me.cmbHelpAccount.SelectedValue = -1, DBNull.Value, Me.cmbHelpAccount.SelectedValue)
        row.Item("id_grupa_kont_amortyzacji") = IIf(Me.cmbAccountGroup.SelectedValue = Nothing Or Me.cmbAccountGroup.SelectedValue = -1, DBNull.Value, Me.cmbAccountGroup.SelectedValue)

    End Sub

    ''' <summary>
    ''' Passes the grid's data-error exception to the shared ExceptionHandling routine.
    ''' </summary>
    Private Sub grdAssetDictionaries_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs)
        ExceptionHandling(e.Exception)
    End Sub

    ''' <summary>
    ''' Decides whether a close may proceed, based on the flags set by btCancel_Click and
    ''' btSave_Click.
    ''' </summary>
    Private Sub frmSrodkiTrwaleSzczegoly_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' isAccepted is False only after the user declined to leave via Cancel, so that close is
        ' blocked.
        If isAccepted Then
            ' Default path, taken for Save, the window's close box and other closes:
            ' CheckExitBeforeClosing decides, and a False result keeps the form open.
            If isAccepted1 Then
                If Not WinSigmaEST.CheckExitBeforeClosing(isModified) Then
                    e.Cancel = True
                End If
                isAccepted1 = True
            Else
                ' btCancel_Click already asked the user, so the close goes ahead without a second
                ' prompt and the flag is reset.
                isAccepted1 = True
            End If
        Else
            e.Cancel = True
        End If
        ' Both flags end up True, so the next close attempt starts in the default path.
        isAccepted = True
    End Sub

    ''' <summary>
    ''' In edit mode, computes isModified first so that CheckExitBeforeClosing can warn about
    ''' unsaved changes. In new-record mode isModified stays False.
    ''' </summary>
    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        If IsEdition Then
            checkIfisModified()
        End If
        If isAccepted1 Then
            If WinSigmaEST.CheckExitBeforeClosing(isModified) Then
                ' For example, a user who edits the name and confirms leaving closes the form:
                ' FormClosing sees isAccepted1 False and skips the second prompt.
                Me.isAccepted1 = False
                Me.Close()
            Else
                ' Declined: a close that follows this click is cancelled by FormClosing.
                Me.isAccepted = False
            End If
            isAccepted1 = True
        End If
    End Sub

    ''' <summary>
    ''' Makes the account group and the amortization account mutually exclusive. Choosing a group
    ''' disables the account, and returning to the placeholder re-enables the account and resets it
    ''' to the placeholder.
    ''' </summary>
    Private Sub cmbAccountGroup_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAccountGroup.SelectedValueChanged
        ' While DataSource is being bound, SelectedValue can be a DataRowView before ValueMember
        ' applies. That is not a real selection.
        If TypeOf (Me.cmbAccountGroup.SelectedValue) Is DataRowView Then
            Return
        End If
        If Me.IsInfo Then
            Return
        End If

        Dim kontoGroupNow As String = CStr(Me.cmbAccountGroup.SelectedValue)
        ' Placed after the conversion, so the conversion runs even during setup, and only
        ' afterwards is the toggling skipped.
        If isFirstTimeRunning Then
            Return
        End If
        ' "-1" converts to -1 for the comparison. For example, picking group "3" leads to the Else
        ' branch and disables the account combo.
        If ((kontoGroupNow = -1) Or (kontoGroupNow Is Nothing)) Then
            If Not (Me.cmbAmortizationAccount.Enabled) Then
                Me.cmbAmortizationAccount.Enabled = True
                ' Setting -1 triggers the other handler. There, kontoNow is "-1" and
                ' cmbAccountGroup is enabled, so nothing changes and the handlers do not loop.
                Me.cmbAmortizationAccount.SelectedValue = -1
            End If
        Else
            Me.cmbAmortizationAccount.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the account-group handler: choosing an amortization account disables the account
    ''' group, and returning to the placeholder re-enables the group and resets it to the
    ''' placeholder.
    ''' </summary>
    Private Sub cmbAmortizationAccount_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAmortizationAccount.SelectedValueChanged
        If TypeOf (Me.cmbAmortizationAccount.SelectedValue) Is DataRowView Then
            Return
        End If
        If Me.IsInfo Then
            Return
        End If

        Dim kontoNow As String = CStr(Me.cmbAmortizationAccount.SelectedValue)
        If isFirstTimeRunning Then
            Return
        End If
        If ((kontoNow = -1) Or (kontoNow Is Nothing)) Then
            If Not (Me.cmbAccountGroup.Enabled) Then
                Me.cmbAccountGroup.Enabled = True
                Me.cmbAccountGroup.SelectedValue = -1
            End If
        Else
            Me.cmbAccountGroup.Enabled = False
        End If
    End Sub
End Class
