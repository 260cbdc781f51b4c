<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSrodkiTrwaleWybor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSrodkiTrwaleWybor))
        Me.gbSearchCriteria = New System.Windows.Forms.GroupBox()
        Me.cmbUsages = New WinSRT.Sigma.myComboBox(Me.components)
        Me.cmbDestinations = New WinSRT.Sigma.myComboBox(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbOwnerType = New WinSRT.Sigma.myComboBox(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPeriod = New System.Windows.Forms.Label()
        Me.cmbPlace = New WinSRT.Sigma.myComboBox(Me.components)
        Me.cmbResponsiblePersons = New WinSRT.Sigma.myComboBox(Me.components)
        Me.cmbAmortizationTypes = New WinSRT.Sigma.myComboBox(Me.components)
        Me.btSearch = New System.Windows.Forms.Button()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.lblSection = New System.Windows.Forms.Label()
        Me.lblFactory = New System.Windows.Forms.Label()
        Me.txtNumber = New WinSRT.Sigma.myStringBox(Me.components)
        Me.lblName = New System.Windows.Forms.Label()
        Me.grbEmployers = New System.Windows.Forms.GroupBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.PermanentAssetsNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel()
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox()
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbCreate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.grdPermanentAssets = New System.Windows.Forms.DataGridView()
        Me.gbSearchCriteria.SuspendLayout
        Me.grbEmployers.SuspendLayout
        CType(Me.PermanentAssetsNavigator,System.ComponentModel.ISupportInitialize).BeginInit
        Me.PermanentAssetsNavigator.SuspendLayout
        CType(Me.grdPermanentAssets,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'gbSearchCriteria
        '
        Me.gbSearchCriteria.Controls.Add(Me.cmbUsages)
        Me.gbSearchCriteria.Controls.Add(Me.cmbDestinations)
        Me.gbSearchCriteria.Controls.Add(Me.Label4)
        Me.gbSearchCriteria.Controls.Add(Me.Label3)
        Me.gbSearchCriteria.Controls.Add(Me.cmbOwnerType)
        Me.gbSearchCriteria.Controls.Add(Me.Label2)
        Me.gbSearchCriteria.Controls.Add(Me.lblPeriod)
        Me.gbSearchCriteria.Controls.Add(Me.cmbPlace)
        Me.gbSearchCriteria.Controls.Add(Me.cmbResponsiblePersons)
        Me.gbSearchCriteria.Controls.Add(Me.cmbAmortizationTypes)
        Me.gbSearchCriteria.Controls.Add(Me.btSearch)
        Me.gbSearchCriteria.Controls.Add(Me.lblDepartment)
        Me.gbSearchCriteria.Controls.Add(Me.lblSection)
        Me.gbSearchCriteria.Controls.Add(Me.lblFactory)
        Me.gbSearchCriteria.Controls.Add(Me.txtNumber)
        Me.gbSearchCriteria.Controls.Add(Me.lblName)
        Me.gbSearchCriteria.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbSearchCriteria.Location = New System.Drawing.Point(0, 0)
        Me.gbSearchCriteria.Name = "gbSearchCriteria"
        Me.gbSearchCriteria.Size = New System.Drawing.Size(888, 99)
        Me.gbSearchCriteria.TabIndex = 4
        Me.gbSearchCriteria.TabStop = false
        Me.gbSearchCriteria.Text = "Wyszukiwanie środków trwałych"
        '
        'cmbUsages
        '
        Me.cmbUsages.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbUsages.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbUsages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUsages.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238,Byte))
        Me.cmbUsages.FormattingEnabled = true
        Me.cmbUsages.Location = New System.Drawing.Point(712, 41)
        Me.cmbUsages.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbUsages.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbUsages.Name = "cmbUsages"
        Me.cmbUsages.Size = New System.Drawing.Size(166, 23)
        Me.cmbUsages.TabIndex = 24
        '
        'cmbDestinations
        '
        Me.cmbDestinations.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbDestinations.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbDestinations.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDestinations.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238,Byte))
        Me.cmbDestinations.FormattingEnabled = true
        Me.cmbDestinations.Location = New System.Drawing.Point(418, 41)
        Me.cmbDestinations.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbDestinations.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbDestinations.Name = "cmbDestinations"
        Me.cmbDestinations.Size = New System.Drawing.Size(158, 23)
        Me.cmbDestinations.TabIndex = 23
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Location = New System.Drawing.Point(582, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(115, 13)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Sposób wykorzystania:"
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Location = New System.Drawing.Point(330, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Przeznaczenie :"
        '
        'cmbOwnerType
        '
        Me.cmbOwnerType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbOwnerType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbOwnerType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOwnerType.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238,Byte))
        Me.cmbOwnerType.FormattingEnabled = true
        Me.cmbOwnerType.Location = New System.Drawing.Point(132, 72)
        Me.cmbOwnerType.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbOwnerType.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbOwnerType.Name = "cmbOwnerType"
        Me.cmbOwnerType.Size = New System.Drawing.Size(162, 23)
        Me.cmbOwnerType.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(47, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Typ własności :"
        '
        'lblPeriod
        '
        Me.lblPeriod.AutoSize = true
        Me.lblPeriod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblPeriod.Location = New System.Drawing.Point(9, 17)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(208, 13)
        Me.lblPeriod.TabIndex = 18
        Me.lblPeriod.Text = "Aktualny wybrany okres bilansowy: "
        '
        'cmbPlace
        '
        Me.cmbPlace.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbPlace.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbPlace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlace.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238,Byte))
        Me.cmbPlace.FormattingEnabled = true
        Me.cmbPlace.Location = New System.Drawing.Point(418, 72)
        Me.cmbPlace.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbPlace.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbPlace.Name = "cmbPlace"
        Me.cmbPlace.Size = New System.Drawing.Size(158, 23)
        Me.cmbPlace.TabIndex = 8
        '
        'cmbResponsiblePersons
        '
        Me.cmbResponsiblePersons.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbResponsiblePersons.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbResponsiblePersons.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResponsiblePersons.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238,Byte))
        Me.cmbResponsiblePersons.FormattingEnabled = true
        Me.cmbResponsiblePersons.Location = New System.Drawing.Point(132, 41)
        Me.cmbResponsiblePersons.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbResponsiblePersons.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbResponsiblePersons.Name = "cmbResponsiblePersons"
        Me.cmbResponsiblePersons.Size = New System.Drawing.Size(162, 23)
        Me.cmbResponsiblePersons.TabIndex = 7
        '
        'cmbAmortizationTypes
        '
        Me.cmbAmortizationTypes.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbAmortizationTypes.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbAmortizationTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAmortizationTypes.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238,Byte))
        Me.cmbAmortizationTypes.FormattingEnabled = true
        Me.cmbAmortizationTypes.Location = New System.Drawing.Point(712, 9)
        Me.cmbAmortizationTypes.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbAmortizationTypes.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbAmortizationTypes.Name = "cmbAmortizationTypes"
        Me.cmbAmortizationTypes.Size = New System.Drawing.Size(166, 23)
        Me.cmbAmortizationTypes.TabIndex = 6
        '
        'btSearch
        '
        Me.btSearch.Image = CType(resources.GetObject("btSearch.Image"),System.Drawing.Image)
        Me.btSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSearch.Location = New System.Drawing.Point(786, 74)
        Me.btSearch.Name = "btSearch"
        Me.btSearch.Size = New System.Drawing.Size(92, 23)
        Me.btSearch.TabIndex = 5
        Me.btSearch.Text = "  Szukaj"
        Me.btSearch.UseVisualStyleBackColor = true
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = true
        Me.lblDepartment.Location = New System.Drawing.Point(301, 77)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(111, 13)
        Me.lblDepartment.TabIndex = 12
        Me.lblDepartment.Text = "Miejsce użytkowania :"
        '
        'lblSection
        '
        Me.lblSection.AutoSize = true
        Me.lblSection.Location = New System.Drawing.Point(9, 46)
        Me.lblSection.Name = "lblSection"
        Me.lblSection.Size = New System.Drawing.Size(120, 13)
        Me.lblSection.TabIndex = 10
        Me.lblSection.Text = "Osoba odpowiedzialna :"
        '
        'lblFactory
        '
        Me.lblFactory.AutoSize = true
        Me.lblFactory.Location = New System.Drawing.Point(611, 15)
        Me.lblFactory.Name = "lblFactory"
        Me.lblFactory.Size = New System.Drawing.Size(86, 13)
        Me.lblFactory.TabIndex = 8
        Me.lblFactory.Text = "Typ amortyzacji :"
        '
        'txtNumber
        '
        Me.txtNumber.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238,Byte))
        Me.txtNumber.Location = New System.Drawing.Point(418, 12)
        Me.txtNumber.MaxLength = 100
        Me.txtNumber.myAutoSelect = false
        Me.txtNumber.myColorEnter = System.Drawing.SystemColors.Window
        Me.txtNumber.myColorLeave = System.Drawing.SystemColors.Window
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(158, 21)
        Me.txtNumber.TabIndex = 1
        '
        'lblName
        '
        Me.lblName.AutoSize = true
        Me.lblName.Location = New System.Drawing.Point(384, 15)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(28, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Krst:"
        '
        'grbEmployers
        '
        Me.grbEmployers.Controls.Add(Me.btnCancel)
        Me.grbEmployers.Controls.Add(Me.btnOk)
        Me.grbEmployers.Controls.Add(Me.PermanentAssetsNavigator)
        Me.grbEmployers.Controls.Add(Me.grdPermanentAssets)
        Me.grbEmployers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbEmployers.Location = New System.Drawing.Point(0, 99)
        Me.grbEmployers.Name = "grbEmployers"
        Me.grbEmployers.Size = New System.Drawing.Size(888, 344)
        Me.grbEmployers.TabIndex = 5
        Me.grbEmployers.TabStop = false
        Me.grbEmployers.Text = "Przeglądaj wyszukane środki trwałe"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(788, 309)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Anuluj"
        Me.btnCancel.UseVisualStyleBackColor = true
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(694, 309)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 11
        Me.btnOk.Text = "Wybierz"
        Me.btnOk.UseVisualStyleBackColor = true
        '
        'PermanentAssetsNavigator
        '
        Me.PermanentAssetsNavigator.AddNewItem = Nothing
        Me.PermanentAssetsNavigator.CountItem = Me.BindingNavigatorCountItem
        Me.PermanentAssetsNavigator.DeleteItem = Nothing
        Me.PermanentAssetsNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.tsbCreate, Me.ToolStripSeparator1, Me.tsbEdit, Me.ToolStripSeparator2})
        Me.PermanentAssetsNavigator.Location = New System.Drawing.Point(3, 16)
        Me.PermanentAssetsNavigator.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.PermanentAssetsNavigator.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.PermanentAssetsNavigator.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.PermanentAssetsNavigator.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.PermanentAssetsNavigator.Name = "PermanentAssetsNavigator"
        Me.PermanentAssetsNavigator.PositionItem = Me.BindingNavigatorPositionItem
        Me.PermanentAssetsNavigator.Size = New System.Drawing.Size(882, 25)
        Me.PermanentAssetsNavigator.TabIndex = 10
        Me.PermanentAssetsNavigator.Text = "BindingNavigator1"
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorCountItem.Size = New System.Drawing.Size(35, 22)
        Me.BindingNavigatorCountItem.Text = "of {0}"
        Me.BindingNavigatorCountItem.ToolTipText = "Total number of items"
        '
        'BindingNavigatorMoveFirstItem
        '
        Me.BindingNavigatorMoveFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveFirstItem.Image = CType(resources.GetObject("BindingNavigatorMoveFirstItem.Image"),System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMoveFirstItem.RightToLeftAutoMirrorImage = true
        Me.BindingNavigatorMoveFirstItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveFirstItem.Text = "Move first"
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMovePreviousItem.Image = CType(resources.GetObject("BindingNavigatorMovePreviousItem.Image"),System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorMovePreviousItem.RightToLeftAutoMirrorImage = true
        Me.BindingNavigatorMovePreviousItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMovePreviousItem.Text = "Move previous"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorPositionItem
        '
        Me.BindingNavigatorPositionItem.AccessibleName = "Position"
        Me.BindingNavigatorPositionItem.AutoSize = false
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorPositionItem.ReadOnly = true
        Me.BindingNavigatorPositionItem.Size = New System.Drawing.Size(50, 21)
        Me.BindingNavigatorPositionItem.Text = "0"
        Me.BindingNavigatorPositionItem.ToolTipText = "Current position"
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorMoveNextItem
        '
        Me.BindingNavigatorMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveNextItem.Image = CType(resources.GetObject("BindingNavigatorMoveNextItem.Image"),System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveNextItem.RightToLeftAutoMirrorImage = true
        Me.BindingNavigatorMoveNextItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveNextItem.Text = "Move next"
        '
        'BindingNavigatorMoveLastItem
        '
        Me.BindingNavigatorMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveLastItem.Image = CType(resources.GetObject("BindingNavigatorMoveLastItem.Image"),System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorMoveLastItem.RightToLeftAutoMirrorImage = true
        Me.BindingNavigatorMoveLastItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveLastItem.Text = "Move last"
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.BindingNavigatorSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbCreate
        '
        Me.tsbCreate.Image = CType(resources.GetObject("tsbCreate.Image"),System.Drawing.Image)
        Me.tsbCreate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCreate.Name = "tsbCreate"
        Me.tsbCreate.Size = New System.Drawing.Size(58, 22)
        Me.tsbCreate.Text = "Dodaj"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbEdit
        '
        Me.tsbEdit.Image = CType(resources.GetObject("tsbEdit.Image"),System.Drawing.Image)
        Me.tsbEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEdit.Name = "tsbEdit"
        Me.tsbEdit.Size = New System.Drawing.Size(60, 22)
        Me.tsbEdit.Text = "Edytuj"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'grdPermanentAssets
        '
        Me.grdPermanentAssets.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.grdPermanentAssets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdPermanentAssets.Location = New System.Drawing.Point(6, 44)
        Me.grdPermanentAssets.Name = "grdPermanentAssets"
        Me.grdPermanentAssets.ReadOnly = true
        Me.grdPermanentAssets.Size = New System.Drawing.Size(872, 255)
        Me.grdPermanentAssets.TabIndex = 9
        '
        'frmSrodkiTrwaleWybor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(888, 443)
        Me.Controls.Add(Me.grbEmployers)
        Me.Controls.Add(Me.gbSearchCriteria)
        Me.Name = "frmSrodkiTrwaleWybor"
        Me.Text = "Wybór środka trwałego"
        Me.gbSearchCriteria.ResumeLayout(false)
        Me.gbSearchCriteria.PerformLayout
        Me.grbEmployers.ResumeLayout(false)
        Me.grbEmployers.PerformLayout
        CType(Me.PermanentAssetsNavigator,System.ComponentModel.ISupportInitialize).EndInit
        Me.PermanentAssetsNavigator.ResumeLayout(false)
        Me.PermanentAssetsNavigator.PerformLayout
        CType(Me.grdPermanentAssets,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents gbSearchCriteria As System.Windows.Forms.GroupBox
    Friend WithEvents cmbUsages As WinSRT.Sigma.myComboBox
    Friend WithEvents cmbDestinations As WinSRT.Sigma.myComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbOwnerType As WinSRT.Sigma.myComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents cmbPlace As WinSRT.Sigma.myComboBox
    Friend WithEvents cmbResponsiblePersons As WinSRT.Sigma.myComboBox
    Friend WithEvents cmbAmortizationTypes As WinSRT.Sigma.myComboBox
    Friend WithEvents btSearch As System.Windows.Forms.Button
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents lblSection As System.Windows.Forms.Label
    Friend WithEvents lblFactory As System.Windows.Forms.Label
    Friend WithEvents txtNumber As WinSRT.Sigma.myStringBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents grbEmployers As System.Windows.Forms.GroupBox
    Friend WithEvents PermanentAssetsNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbCreate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdPermanentAssets As System.Windows.Forms.DataGridView
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
End Class
