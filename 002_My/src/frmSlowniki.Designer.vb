<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSlowniki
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSlowniki))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpGropus = New System.Windows.Forms.TabPage()
        Me.grdGroups = New EditableGrid()
        Me.tpPlaces = New System.Windows.Forms.TabPage()
        Me.grdPlaces = New EditableGrid()
        Me.tpTypes = New System.Windows.Forms.TabPage()
        Me.grdBrands = New EditableGrid()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btSave = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TabControl1.SuspendLayout()
        Me.tpGropus.SuspendLayout()
        CType(Me.grdGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPlaces.SuspendLayout()
        CType(Me.grdPlaces, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTypes.SuspendLayout()
        CType(Me.grdBrands, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpGropus)
        Me.TabControl1.Controls.Add(Me.tpPlaces)
        Me.TabControl1.Controls.Add(Me.tpTypes)
        Me.TabControl1.Location = New System.Drawing.Point(6, 19)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(592, 306)
        Me.TabControl1.TabIndex = 0
        '
        'tpGropus
        '
        Me.tpGropus.Controls.Add(Me.grdGroups)
        Me.tpGropus.Location = New System.Drawing.Point(4, 22)
        Me.tpGropus.Name = "tpGropus"
        Me.tpGropus.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGropus.Size = New System.Drawing.Size(584, 280)
        Me.tpGropus.TabIndex = 0
        Me.tpGropus.Text = "Grupy"
        Me.tpGropus.UseVisualStyleBackColor = True
        '
        'grdGroups
        '
        Me.grdGroups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdGroups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdGroups.Location = New System.Drawing.Point(6, 6)
        Me.grdGroups.Name = "grdGroups"
        Me.grdGroups.Size = New System.Drawing.Size(572, 268)
        Me.grdGroups.TabIndex = 0
        '
        'tpPlaces
        '
        Me.tpPlaces.Controls.Add(Me.grdPlaces)
        Me.tpPlaces.Location = New System.Drawing.Point(4, 22)
        Me.tpPlaces.Name = "tpPlaces"
        Me.tpPlaces.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPlaces.Size = New System.Drawing.Size(584, 280)
        Me.tpPlaces.TabIndex = 1
        Me.tpPlaces.Text = "Miejsca"
        Me.tpPlaces.UseVisualStyleBackColor = True
        '
        'grdPlaces
        '
        Me.grdPlaces.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPlaces.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdPlaces.Location = New System.Drawing.Point(6, 6)
        Me.grdPlaces.Name = "grdPlaces"
        Me.grdPlaces.Size = New System.Drawing.Size(572, 268)
        Me.grdPlaces.TabIndex = 1
        '
        'tpTypes
        '
        Me.tpTypes.Controls.Add(Me.grdBrands)
        Me.tpTypes.Location = New System.Drawing.Point(4, 22)
        Me.tpTypes.Name = "tpTypes"
        Me.tpTypes.Size = New System.Drawing.Size(584, 280)
        Me.tpTypes.TabIndex = 2
        Me.tpTypes.Text = "Rodzaje"
        Me.tpTypes.UseVisualStyleBackColor = True
        '
        'grdBrands
        '
        Me.grdBrands.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdBrands.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdBrands.Location = New System.Drawing.Point(6, 6)
        Me.grdBrands.Name = "grdBrands"
        Me.grdBrands.Size = New System.Drawing.Size(572, 268)
        Me.grdBrands.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.btSave)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 351)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(611, 53)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(398, 19)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(104, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Wyjście"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'btSave
        '
        Me.btSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btSave.Image = CType(resources.GetObject("btSave.Image"), System.Drawing.Image)
        Me.btSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSave.Location = New System.Drawing.Point(113, 19)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(106, 23)
        Me.btSave.TabIndex = 0
        Me.btSave.Text = "Zapisz"
        Me.btSave.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TabControl1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(611, 351)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'frmSlowniki
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(611, 404)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSlowniki"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sigma Ewidencja Środków Trwałych - Słowniki Systemu"
        Me.TabControl1.ResumeLayout(False)
        Me.tpGropus.ResumeLayout(False)
        CType(Me.grdGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPlaces.ResumeLayout(False)
        CType(Me.grdPlaces, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTypes.ResumeLayout(False)
        CType(Me.grdBrands, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpGropus As System.Windows.Forms.TabPage
    Friend WithEvents tpPlaces As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tpTypes As System.Windows.Forms.TabPage
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btSave As System.Windows.Forms.Button
    Friend WithEvents grdGroups As EditableGrid
    Friend WithEvents grdPlaces As EditableGrid
    Friend WithEvents grdBrands As EditableGrid
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
