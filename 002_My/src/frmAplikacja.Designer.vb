<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAplikacja
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAplikacja))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lbActualDateTime = New System.Windows.Forms.Label()
        Me.NavigationTree = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.grbEmployers = New System.Windows.Forms.GroupBox()
        Me.grdPermanentAssets = New System.Windows.Forms.DataGridView()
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
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.gbSearchCriteria = New System.Windows.Forms.GroupBox()
        Me.cmbUsages = New myComboBox(Me.components)
        Me.cmbDestinations = New myComboBox(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbOwnerType = New myComboBox(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPeriod = New System.Windows.Forms.Label()
        Me.cmbPlace = New myComboBox(Me.components)
        Me.cmbResponsiblePersons = New myComboBox(Me.components)
        Me.cmbAmortizationTypes = New myComboBox(Me.components)
        Me.btSearch = New System.Windows.Forms.Button()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.lblSection = New System.Windows.Forms.Label()
        Me.lblFactory = New System.Windows.Forms.Label()
        Me.txtNumber = New myStringBox(Me.components)
        Me.lblName = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tsBtnPrint = New System.Windows.Forms.ToolStripButton()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbEmployers.SuspendLayout()
        CType(Me.grdPermanentAssets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PermanentAssetsNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PermanentAssetsNavigator.SuspendLayout()
        Me.gbSearchCriteria.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NavigationTree)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.grbEmployers)
        Me.SplitContainer1.Panel2.Controls.Add(Me.gbSearchCriteria)
        Me.SplitContainer1.Size = New System.Drawing.Size(1050, 567)
        Me.SplitContainer1.SplitterDistance = 202
        Me.SplitContainer1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.lbActualDateTime)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 466)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(188, 98)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label1.Location = New System.Drawing.Point(48, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "www.ewidencja.example"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(9, 64)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(17, 22)
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'lbActualDateTime
        '
        Me.lbActualDateTime.AllowDrop = True
        Me.lbActualDateTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbActualDateTime.AutoSize = True
        Me.lbActualDateTime.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lbActualDateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbActualDateTime.ForeColor = System.Drawing.Color.DarkGreen
        Me.lbActualDateTime.Location = New System.Drawing.Point(39, 60)
        Me.lbActualDateTime.Name = "lbActualDateTime"
        Me.lbActualDateTime.Size = New System.Drawing.Size(106, 26)
        Me.lbActualDateTime.TabIndex = 18
        Me.lbActualDateTime.Text = "Aktualna data: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Aktualny czas:    "
        '
        'NavigationTree
        '
        Me.NavigationTree.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NavigationTree.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavigationTree.ImageIndex = 0
        Me.NavigationTree.ImageList = Me.ImageList1
        Me.NavigationTree.Location = New System.Drawing.Point(3, 3)
        Me.NavigationTree.Name = "NavigationTree"
        Me.NavigationTree.SelectedImageIndex = 0
        Me.NavigationTree.Size = New System.Drawing.Size(188, 457)
        Me.NavigationTree.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "root_icon")
        Me.ImageList1.Images.SetKeyName(1, "form")
        Me.ImageList1.Images.SetKeyName(2, "kartoteka")
        Me.ImageList1.Images.SetKeyName(3, "zatrudnienie")
        Me.ImageList1.Images.SetKeyName(4, "pracownicy")
        Me.ImageList1.Images.SetKeyName(5, "money")
        Me.ImageList1.Images.SetKeyName(6, "printer")
        Me.ImageList1.Images.SetKeyName(7, "chart")
        Me.ImageList1.Images.SetKeyName(8, "bricks")
        Me.ImageList1.Images.SetKeyName(9, "report")
        Me.ImageList1.Images.SetKeyName(10, "clock_stop")
        Me.ImageList1.Images.SetKeyName(11, "email_go")
        Me.ImageList1.Images.SetKeyName(12, "event")
        Me.ImageList1.Images.SetKeyName(13, "book_go")
        Me.ImageList1.Images.SetKeyName(14, "group")
        Me.ImageList1.Images.SetKeyName(15, "sun")
        Me.ImageList1.Images.SetKeyName(16, "date")
        Me.ImageList1.Images.SetKeyName(17, "time")
        Me.ImageList1.Images.SetKeyName(18, "conf")
        Me.ImageList1.Images.SetKeyName(19, "map")
        Me.ImageList1.Images.SetKeyName(20, "movie_track")
        Me.ImageList1.Images.SetKeyName(21, "book")
        '
        'grbEmployers
        '
        Me.grbEmployers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbEmployers.Controls.Add(Me.grdPermanentAssets)
        Me.grbEmployers.Controls.Add(Me.PermanentAssetsNavigator)
        Me.grbEmployers.Location = New System.Drawing.Point(3, 171)
        Me.grbEmployers.Name = "grbEmployers"
        Me.grbEmployers.Size = New System.Drawing.Size(829, 384)
        Me.grbEmployers.TabIndex = 4
        Me.grbEmployers.TabStop = False
        Me.grbEmployers.Text = "Przeglądaj wyszukane środki trwałe"
        '
        'grdPermanentAssets
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPermanentAssets.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdPermanentAssets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdPermanentAssets.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdPermanentAssets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPermanentAssets.Location = New System.Drawing.Point(3, 41)
        Me.grdPermanentAssets.Name = "grdPermanentAssets"
        Me.grdPermanentAssets.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPermanentAssets.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdPermanentAssets.Size = New System.Drawing.Size(823, 340)
        Me.grdPermanentAssets.TabIndex = 9
        '
        'PermanentAssetsNavigator
        '
        Me.PermanentAssetsNavigator.AddNewItem = Nothing
        Me.PermanentAssetsNavigator.CountItem = Me.BindingNavigatorCountItem
        Me.PermanentAssetsNavigator.DeleteItem = Nothing
        Me.PermanentAssetsNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.tsbCreate, Me.ToolStripSeparator1, Me.tsbEdit, Me.ToolStripSeparator2, Me.tsbDelete, Me.ToolStripSeparator3, Me.tsBtnPrint})
        Me.PermanentAssetsNavigator.Location = New System.Drawing.Point(3, 16)
        Me.PermanentAssetsNavigator.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.PermanentAssetsNavigator.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.PermanentAssetsNavigator.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.PermanentAssetsNavigator.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.PermanentAssetsNavigator.Name = "PermanentAssetsNavigator"
        Me.PermanentAssetsNavigator.PositionItem = Me.BindingNavigatorPositionItem
        Me.PermanentAssetsNavigator.Size = New System.Drawing.Size(823, 25)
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
        Me.BindingNavigatorMoveFirstItem.Image = CType(resources.GetObject("BindingNavigatorMoveFirstItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMoveFirstItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveFirstItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveFirstItem.Text = "Move first"
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMovePreviousItem.Image = CType(resources.GetObject("BindingNavigatorMovePreviousItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorMovePreviousItem.RightToLeftAutoMirrorImage = True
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
        Me.BindingNavigatorPositionItem.AutoSize = False
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorPositionItem.ReadOnly = True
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
        Me.BindingNavigatorMoveNextItem.Image = CType(resources.GetObject("BindingNavigatorMoveNextItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveNextItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveNextItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveNextItem.Text = "Move next"
        '
        'BindingNavigatorMoveLastItem
        '
        Me.BindingNavigatorMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveLastItem.Image = CType(resources.GetObject("BindingNavigatorMoveLastItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorMoveLastItem.RightToLeftAutoMirrorImage = True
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
        Me.tsbCreate.Image = CType(resources.GetObject("tsbCreate.Image"), System.Drawing.Image)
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
        Me.tsbEdit.Image = CType(resources.GetObject("tsbEdit.Image"), System.Drawing.Image)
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
        'tsbDelete
        '
        Me.tsbDelete.Image = CType(resources.GetObject("tsbDelete.Image"), System.Drawing.Image)
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(54, 22)
        Me.tsbDelete.Text = "Usuń"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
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
        Me.gbSearchCriteria.Size = New System.Drawing.Size(844, 165)
        Me.gbSearchCriteria.TabIndex = 3
        Me.gbSearchCriteria.TabStop = False
        Me.gbSearchCriteria.Text = "Wyszukiwanie środków trwałych"
        '
        'cmbUsages
        '
        Me.cmbUsages.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbUsages.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbUsages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUsages.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbUsages.FormattingEnabled = True
        Me.cmbUsages.Location = New System.Drawing.Point(567, 41)
        Me.cmbUsages.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbUsages.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbUsages.Name = "cmbUsages"
        Me.cmbUsages.Size = New System.Drawing.Size(260, 23)
        Me.cmbUsages.TabIndex = 24
        '
        'cmbDestinations
        '
        Me.cmbDestinations.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbDestinations.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbDestinations.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDestinations.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbDestinations.FormattingEnabled = True
        Me.cmbDestinations.Location = New System.Drawing.Point(135, 94)
        Me.cmbDestinations.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbDestinations.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbDestinations.Name = "cmbDestinations"
        Me.cmbDestinations.Size = New System.Drawing.Size(305, 23)
        Me.cmbDestinations.TabIndex = 23
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(449, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(115, 13)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Sposób wykorzystania:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(47, 97)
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
        Me.cmbOwnerType.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbOwnerType.FormattingEnabled = True
        Me.cmbOwnerType.Location = New System.Drawing.Point(135, 121)
        Me.cmbOwnerType.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbOwnerType.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbOwnerType.Name = "cmbOwnerType"
        Me.cmbOwnerType.Size = New System.Drawing.Size(305, 23)
        Me.cmbOwnerType.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(47, 124)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Typ własności :"
        '
        'lblPeriod
        '
        Me.lblPeriod.AutoSize = True
        Me.lblPeriod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.cmbPlace.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbPlace.FormattingEnabled = True
        Me.cmbPlace.Location = New System.Drawing.Point(567, 96)
        Me.cmbPlace.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbPlace.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbPlace.Name = "cmbPlace"
        Me.cmbPlace.Size = New System.Drawing.Size(260, 23)
        Me.cmbPlace.TabIndex = 8
        '
        'cmbResponsiblePersons
        '
        Me.cmbResponsiblePersons.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbResponsiblePersons.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbResponsiblePersons.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResponsiblePersons.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbResponsiblePersons.FormattingEnabled = True
        Me.cmbResponsiblePersons.Location = New System.Drawing.Point(135, 67)
        Me.cmbResponsiblePersons.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbResponsiblePersons.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbResponsiblePersons.Name = "cmbResponsiblePersons"
        Me.cmbResponsiblePersons.Size = New System.Drawing.Size(305, 23)
        Me.cmbResponsiblePersons.TabIndex = 7
        '
        'cmbAmortizationTypes
        '
        Me.cmbAmortizationTypes.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbAmortizationTypes.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbAmortizationTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAmortizationTypes.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmbAmortizationTypes.FormattingEnabled = True
        Me.cmbAmortizationTypes.Location = New System.Drawing.Point(567, 69)
        Me.cmbAmortizationTypes.myColorEnter = System.Drawing.SystemColors.Window
        Me.cmbAmortizationTypes.myColorLeave = System.Drawing.SystemColors.Window
        Me.cmbAmortizationTypes.Name = "cmbAmortizationTypes"
        Me.cmbAmortizationTypes.Size = New System.Drawing.Size(260, 23)
        Me.cmbAmortizationTypes.TabIndex = 6
        '
        'btSearch
        '
        Me.btSearch.Image = CType(resources.GetObject("btSearch.Image"), System.Drawing.Image)
        Me.btSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSearch.Location = New System.Drawing.Point(735, 136)
        Me.btSearch.Name = "btSearch"
        Me.btSearch.Size = New System.Drawing.Size(92, 23)
        Me.btSearch.TabIndex = 5
        Me.btSearch.Text = "  Szukaj"
        Me.btSearch.UseVisualStyleBackColor = True
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Location = New System.Drawing.Point(453, 99)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(111, 13)
        Me.lblDepartment.TabIndex = 12
        Me.lblDepartment.Text = "Miejsce użytkowania :"
        '
        'lblSection
        '
        Me.lblSection.AutoSize = True
        Me.lblSection.Location = New System.Drawing.Point(9, 72)
        Me.lblSection.Name = "lblSection"
        Me.lblSection.Size = New System.Drawing.Size(120, 13)
        Me.lblSection.TabIndex = 10
        Me.lblSection.Text = "Osoba odpowiedzialna :"
        '
        'lblFactory
        '
        Me.lblFactory.AutoSize = True
        Me.lblFactory.Location = New System.Drawing.Point(478, 72)
        Me.lblFactory.Name = "lblFactory"
        Me.lblFactory.Size = New System.Drawing.Size(86, 13)
        Me.lblFactory.TabIndex = 8
        Me.lblFactory.Text = "Typ amortyzacji :"
        '
        'txtNumber
        '
        Me.txtNumber.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtNumber.Location = New System.Drawing.Point(135, 40)
        Me.txtNumber.MaxLength = 100
        Me.txtNumber.myAutoSelect = False
        Me.txtNumber.myColorEnter = System.Drawing.SystemColors.Window
        Me.txtNumber.myColorLeave = System.Drawing.SystemColors.Window
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(305, 21)
        Me.txtNumber.TabIndex = 1
        Me.txtNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(101, 44)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(28, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Krst:"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'tsBtnPrint
        '
        Me.tsBtnPrint.Image = CType(resources.GetObject("tsBtnPrint.Image"), System.Drawing.Image)
        Me.tsBtnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnPrint.Name = "tsBtnPrint"
        Me.tsBtnPrint.Size = New System.Drawing.Size(178, 22)
        Me.tsBtnPrint.Text = "Drukuj kartę środka trwałego"
        '
        'frmAplikacja
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1050, 567)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmAplikacja"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Sigma Ewidencja Środków Trwałych"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbEmployers.ResumeLayout(False)
        Me.grbEmployers.PerformLayout()
        CType(Me.grdPermanentAssets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PermanentAssetsNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PermanentAssetsNavigator.ResumeLayout(False)
        Me.PermanentAssetsNavigator.PerformLayout()
        Me.gbSearchCriteria.ResumeLayout(False)
        Me.gbSearchCriteria.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents grbEmployers As System.Windows.Forms.GroupBox
    Friend WithEvents PermanentAssetsNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdPermanentAssets As System.Windows.Forms.DataGridView
    Friend WithEvents gbSearchCriteria As System.Windows.Forms.GroupBox
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents cmbPlace As myComboBox
    Friend WithEvents cmbResponsiblePersons As myComboBox
    Friend WithEvents cmbAmortizationTypes As myComboBox
    Friend WithEvents btSearch As System.Windows.Forms.Button
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents lblSection As System.Windows.Forms.Label
    Friend WithEvents lblFactory As System.Windows.Forms.Label
    Friend WithEvents txtNumber As myStringBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents NavigationTree As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tsbEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbActualDateTime As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbOwnerType As myComboBox
    Friend WithEvents cmbUsages As myComboBox
    Friend WithEvents cmbDestinations As myComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tsbCreate As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents tsBtnPrint As System.Windows.Forms.ToolStripButton
End Class
