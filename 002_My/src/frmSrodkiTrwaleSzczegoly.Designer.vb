<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSrodkiTrwaleSzczegoly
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSrodkiTrwaleSzczegoly))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tcPermanentAssets = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cmbHelpAccount = New myComboBox(Me.components)
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtClassificator = New myStringBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbAmortizationAccount = New myComboBox(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbAccount = New myComboBox(Me.components)
        Me.cmbOwnerAccount = New myComboBox(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDescription = New myStringBox(Me.components)
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPrice = New myDecimalBox(Me.components)
        Me.dtpBDate = New myDataTimePicker(Me.components)
        Me.dtpCreateDate = New myDataTimePicker(Me.components)
        Me.txtName = New myStringBox(Me.components)
        Me.cmbAccountGroup = New myComboBox(Me.components)
        Me.cmbPlace = New myComboBox(Me.components)
        Me.cmbOwnerType = New myComboBox(Me.components)
        Me.cmbDest = New myComboBox(Me.components)
        Me.cmbWayOfUsage = New myComboBox(Me.components)
        Me.cmbResPerson = New myComboBox(Me.components)
        Me.cmbAmortizationTypes = New myComboBox(Me.components)
        Me.txtNumber = New myStringBox(Me.components)
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btCancel = New DialogButton()
        Me.btSave = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lbltext = New System.Windows.Forms.Label()
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.tcPermanentAssets.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tcPermanentAssets)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 42)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(868, 471)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Przeglądaj i edytuj dane zwiazane z zaznaczonym środkiem trwałym"
        '
        'tcPermanentAssets
        '
        Me.tcPermanentAssets.Controls.Add(Me.TabPage3)
        Me.tcPermanentAssets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcPermanentAssets.Location = New System.Drawing.Point(3, 16)
        Me.tcPermanentAssets.Name = "tcPermanentAssets"
        Me.tcPermanentAssets.SelectedIndex = 0
        Me.tcPermanentAssets.Size = New System.Drawing.Size(862, 452)
        Me.tcPermanentAssets.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(854, 426)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Informacje podstawowe"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmbHelpAccount)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.txtClassificator)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.cmbAmortizationAccount)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.cmbAccount)
        Me.GroupBox5.Controls.Add(Me.cmbOwnerAccount)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.txtDescription)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.txtPrice)
        Me.GroupBox5.Controls.Add(Me.dtpBDate)
        Me.GroupBox5.Controls.Add(Me.dtpCreateDate)
        Me.GroupBox5.Controls.Add(Me.txtName)
        Me.GroupBox5.Controls.Add(Me.cmbAccountGroup)
        Me.GroupBox5.Controls.Add(Me.cmbPlace)
        Me.GroupBox5.Controls.Add(Me.cmbOwnerType)
        Me.GroupBox5.Controls.Add(Me.cmbDest)
        Me.GroupBox5.Controls.Add(Me.cmbWayOfUsage)
        Me.GroupBox5.Controls.Add(Me.cmbResPerson)
        Me.GroupBox5.Controls.Add(Me.cmbAmortizationTypes)
        Me.GroupBox5.Controls.Add(Me.txtNumber)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Location = New System.Drawing.Point(18, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(816, 413)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        '
        'cmbHelpAccount
        '
        Me.cmbHelpAccount.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbHelpAccount.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbHelpAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHelpAccount.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbHelpAccount.FormattingEnabled = True
        Me.cmbHelpAccount.Location = New System.Drawing.Point(628, 340)
        Me.cmbHelpAccount.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbHelpAccount.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbHelpAccount.Name = "cmbHelpAccount"
        Me.cmbHelpAccount.Size = New System.Drawing.Size(179, 23)
        Me.cmbHelpAccount.TabIndex = 58
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(520, 344)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(98, 13)
        Me.Label19.TabIndex = 59
        Me.Label19.Text = "Konto pomocnicze:"
        '
        'txtClassificator
        '
        Me.txtClassificator.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtClassificator.Location = New System.Drawing.Point(171, 14)
        Me.txtClassificator.MaxLength = 3
        Me.txtClassificator.myAutoSelect = False
        Me.txtClassificator.myColorEnter = System.Drawing.SystemColors.Window
        Me.txtClassificator.myColorLeave = System.Drawing.SystemColors.Window
        Me.txtClassificator.Name = "txtClassificator"
        Me.txtClassificator.Size = New System.Drawing.Size(176, 21)
        Me.txtClassificator.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(151, 13)
        Me.Label1.TabIndex = 57
        Me.Label1.Text = "Klasyfikator środka trwałego* :"
        '
        'cmbAmortizationAccount
        '
        Me.cmbAmortizationAccount.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbAmortizationAccount.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbAmortizationAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAmortizationAccount.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbAmortizationAccount.FormattingEnabled = True
        Me.cmbAmortizationAccount.Location = New System.Drawing.Point(629, 270)
        Me.cmbAmortizationAccount.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbAmortizationAccount.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbAmortizationAccount.Name = "cmbAmortizationAccount"
        Me.cmbAmortizationAccount.Size = New System.Drawing.Size(179, 23)
        Me.cmbAmortizationAccount.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(531, 274)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 13)
        Me.Label4.TabIndex = 55
        Me.Label4.Text = "Konto amortyzacji:"
        '
        'cmbAccount
        '
        Me.cmbAccount.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbAccount.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccount.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbAccount.FormattingEnabled = True
        Me.cmbAccount.Location = New System.Drawing.Point(629, 236)
        Me.cmbAccount.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbAccount.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbAccount.Name = "cmbAccount"
        Me.cmbAccount.Size = New System.Drawing.Size(179, 23)
        Me.cmbAccount.TabIndex = 13
        '
        'cmbOwnerAccount
        '
        Me.cmbOwnerAccount.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbOwnerAccount.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbOwnerAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOwnerAccount.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbOwnerAccount.FormattingEnabled = True
        Me.cmbOwnerAccount.Location = New System.Drawing.Point(629, 200)
        Me.cmbOwnerAccount.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbOwnerAccount.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbOwnerAccount.Name = "cmbOwnerAccount"
        Me.cmbOwnerAccount.Size = New System.Drawing.Size(179, 23)
        Me.cmbOwnerAccount.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(535, 240)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 13)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = "Konto umorzenia:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(544, 204)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "Konto wartości:"
        '
        'txtDescription
        '
        Me.txtDescription.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtDescription.Location = New System.Drawing.Point(171, 380)
        Me.txtDescription.MaxLength = 100
        Me.txtDescription.myAutoSelect = False
        Me.txtDescription.myColorEnter = System.Drawing.SystemColors.Window
        Me.txtDescription.myColorLeave = System.Drawing.SystemColors.Window
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(500, 21)
        Me.txtDescription.TabIndex = 16
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(126, 383)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 13)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "Opis:"
        '
        'txtPrice
        '
        Me.txtPrice.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtPrice.Location = New System.Drawing.Point(171, 201)
        Me.txtPrice.myAutoSelect = False
        Me.txtPrice.myColorEnter = System.Drawing.SystemColors.Window
        Me.txtPrice.myColorLeave = System.Drawing.SystemColors.Window
        Me.txtPrice.myMaxLength = 18
        Me.txtPrice.myMaxLengthDecimal = 2
        Me.txtPrice.myValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtPrice.Size = New System.Drawing.Size(176, 21)
        Me.txtPrice.TabIndex = 5
        Me.txtPrice.Text = "0,00"
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPrice.ValidatingType = GetType(Decimal)
        '
        'dtpBDate
        '
        Me.dtpBDate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dtpBDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBDate.Location = New System.Drawing.Point(171, 165)
        Me.dtpBDate.myColorEnter = System.Drawing.SystemColors.Window
        Me.dtpBDate.myColorLeave = System.Drawing.SystemColors.Window
        Me.dtpBDate.Name = "dtpBDate"
        Me.dtpBDate.Size = New System.Drawing.Size(178, 21)
        Me.dtpBDate.TabIndex = 4
        '
        'dtpCreateDate
        '
        Me.dtpCreateDate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dtpCreateDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCreateDate.Location = New System.Drawing.Point(171, 128)
        Me.dtpCreateDate.myColorEnter = System.Drawing.SystemColors.Window
        Me.dtpCreateDate.myColorLeave = System.Drawing.SystemColors.Window
        Me.dtpCreateDate.Name = "dtpCreateDate"
        Me.dtpCreateDate.Size = New System.Drawing.Size(176, 21)
        Me.dtpCreateDate.TabIndex = 3
        '
        'txtName
        '
        Me.txtName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtName.Location = New System.Drawing.Point(171, 91)
        Me.txtName.MaxLength = 100
        Me.txtName.myAutoSelect = False
        Me.txtName.myColorEnter = System.Drawing.SystemColors.Window
        Me.txtName.myColorLeave = System.Drawing.SystemColors.Window
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(176, 21)
        Me.txtName.TabIndex = 2
        '
        'cmbAccountGroup
        '
        Me.cmbAccountGroup.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbAccountGroup.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbAccountGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccountGroup.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbAccountGroup.FormattingEnabled = True
        Me.cmbAccountGroup.Location = New System.Drawing.Point(629, 305)
        Me.cmbAccountGroup.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbAccountGroup.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbAccountGroup.Name = "cmbAccountGroup"
        Me.cmbAccountGroup.Size = New System.Drawing.Size(179, 23)
        Me.cmbAccountGroup.TabIndex = 15
        '
        'cmbPlace
        '
        Me.cmbPlace.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbPlace.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbPlace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlace.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbPlace.FormattingEnabled = True
        Me.cmbPlace.Location = New System.Drawing.Point(629, 163)
        Me.cmbPlace.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbPlace.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbPlace.Name = "cmbPlace"
        Me.cmbPlace.Size = New System.Drawing.Size(178, 23)
        Me.cmbPlace.TabIndex = 11
        '
        'cmbOwnerType
        '
        Me.cmbOwnerType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbOwnerType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbOwnerType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOwnerType.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbOwnerType.FormattingEnabled = True
        Me.cmbOwnerType.Location = New System.Drawing.Point(629, 126)
        Me.cmbOwnerType.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbOwnerType.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbOwnerType.Name = "cmbOwnerType"
        Me.cmbOwnerType.Size = New System.Drawing.Size(178, 23)
        Me.cmbOwnerType.TabIndex = 10
        '
        'cmbDest
        '
        Me.cmbDest.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbDest.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbDest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDest.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbDest.FormattingEnabled = True
        Me.cmbDest.Location = New System.Drawing.Point(629, 87)
        Me.cmbDest.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbDest.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbDest.Name = "cmbDest"
        Me.cmbDest.Size = New System.Drawing.Size(179, 23)
        Me.cmbDest.TabIndex = 9
        '
        'cmbWayOfUsage
        '
        Me.cmbWayOfUsage.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbWayOfUsage.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbWayOfUsage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWayOfUsage.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbWayOfUsage.FormattingEnabled = True
        Me.cmbWayOfUsage.Location = New System.Drawing.Point(629, 50)
        Me.cmbWayOfUsage.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbWayOfUsage.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbWayOfUsage.Name = "cmbWayOfUsage"
        Me.cmbWayOfUsage.Size = New System.Drawing.Size(179, 23)
        Me.cmbWayOfUsage.TabIndex = 8
        '
        'cmbResPerson
        '
        Me.cmbResPerson.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbResPerson.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbResPerson.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResPerson.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbResPerson.FormattingEnabled = True
        Me.cmbResPerson.Location = New System.Drawing.Point(632, 12)
        Me.cmbResPerson.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbResPerson.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbResPerson.Name = "cmbResPerson"
        Me.cmbResPerson.Size = New System.Drawing.Size(176, 23)
        Me.cmbResPerson.TabIndex = 7
        '
        'cmbAmortizationTypes
        '
        Me.cmbAmortizationTypes.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbAmortizationTypes.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbAmortizationTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAmortizationTypes.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbAmortizationTypes.FormattingEnabled = True
        Me.cmbAmortizationTypes.Location = New System.Drawing.Point(171, 235)
        Me.cmbAmortizationTypes.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbAmortizationTypes.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbAmortizationTypes.Name = "cmbAmortizationTypes"
        Me.cmbAmortizationTypes.Size = New System.Drawing.Size(320, 23)
        Me.cmbAmortizationTypes.TabIndex = 6
        '
        'txtNumber
        '
        Me.txtNumber.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtNumber.Location = New System.Drawing.Point(171, 52)
        Me.txtNumber.MaxLength = 15
        Me.txtNumber.myAutoSelect = False
        Me.txtNumber.myColorEnter = System.Drawing.SystemColors.Window
        Me.txtNumber.myColorLeave = System.Drawing.SystemColors.Window
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(176, 21)
        Me.txtNumber.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(503, 309)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(121, 13)
        Me.Label18.TabIndex = 39
        Me.Label18.Text = "Grupa kont amortyzacji: "
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(513, 167)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(111, 13)
        Me.Label17.TabIndex = 38
        Me.Label17.Text = "Miejsce użytkowania: "
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(542, 130)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(82, 13)
        Me.Label16.TabIndex = 37
        Me.Label16.Text = "Typ własności: "
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(542, 91)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(82, 13)
        Me.Label15.TabIndex = 36
        Me.Label15.Text = "Przeznaczenia: "
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(503, 54)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(121, 13)
        Me.Label14.TabIndex = 35
        Me.Label14.Text = "Sposób wykorzystania : "
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(498, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(120, 13)
        Me.Label13.TabIndex = 34
        Me.Label13.Text = "Osoba odpowiedzialna: "
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(64, 239)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(93, 13)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "Typ amortyzacji* : "
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(101, 205)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 13)
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "Stawka* : "
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(74, 169)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(83, 13)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "Data nabycia* : "
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(63, 132)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(94, 13)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "Data powstania* : "
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(104, 95)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 13)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Nazwa* : "
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(39, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(118, 13)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "Numer inwentarzowy* : "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(35, 516)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(94, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "* - pole wymagane"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.btCancel)
        Me.GroupBox2.Controls.Add(Me.btSave)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 547)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(874, 51)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'btCancel
        '
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Image = CType(resources.GetObject("btCancel.Image"), System.Drawing.Image)
        Me.btCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCancel.Location = New System.Drawing.Point(589, 16)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(117, 23)
        Me.btCancel.TabIndex = 2
        Me.btCancel.Text = "Wyjście"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'btSave
        '
        Me.btSave.Image = CType(resources.GetObject("btSave.Image"), System.Drawing.Image)
        Me.btSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSave.Location = New System.Drawing.Point(144, 16)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(129, 23)
        Me.btSave.TabIndex = 0
        Me.btSave.Text = "Zapisz zmiany"
        Me.btSave.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(83, 34)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(101, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(203, 16)
        Me.lblTitle.TabIndex = 3
        Me.lblTitle.Text = "Informacje o środku trwałym"
        '
        'lbltext
        '
        Me.lbltext.AutoSize = True
        Me.lbltext.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltext.Location = New System.Drawing.Point(101, 23)
        Me.lbltext.Name = "lbltext"
        Me.lbltext.Size = New System.Drawing.Size(0, 16)
        Me.lbltext.TabIndex = 4
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        '
        'frmSrodkiTrwaleSzczegoly
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(884, 602)
        Me.Controls.Add(Me.lbltext)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(900, 640)
        Me.MinimumSize = New System.Drawing.Size(900, 640)
        Me.Name = "frmSrodkiTrwaleSzczegoly"
        Me.Text = "Ewidencja Środków Trwałych - Szczegóły"
        Me.GroupBox1.ResumeLayout(False)
        Me.tcPermanentAssets.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btSave As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tcPermanentAssets As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPrice As myDecimalBox
    Friend WithEvents dtpBDate As myDataTimePicker
    Friend WithEvents dtpCreateDate As myDataTimePicker
    Friend WithEvents txtName As myStringBox
    Friend WithEvents cmbAccountGroup As myComboBox
    Friend WithEvents cmbPlace As myComboBox
    Friend WithEvents cmbOwnerType As myComboBox
    Friend WithEvents cmbDest As myComboBox
    Friend WithEvents cmbWayOfUsage As myComboBox
    Friend WithEvents cmbResPerson As myComboBox
    Friend WithEvents cmbAmortizationTypes As myComboBox
    Friend WithEvents txtNumber As myStringBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As myStringBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbltext As System.Windows.Forms.Label
    Friend WithEvents cmbAmortizationAccount As myComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbAccount As myComboBox
    Friend WithEvents cmbOwnerAccount As myComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtClassificator As myStringBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents btCancel As DialogButton
    Friend WithEvents cmbHelpAccount As myComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
End Class
