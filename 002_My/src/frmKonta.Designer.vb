<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKonta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKonta))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tcAccounts = New System.Windows.Forms.TabControl()
        Me.tpAccount = New System.Windows.Forms.TabPage()
        Me.grdAccount = New EditableGrid()
        Me.tpAccountGroups = New System.Windows.Forms.TabPage()
        Me.grdAccountGroups = New EditableGrid()
        Me.tpPositions = New System.Windows.Forms.TabPage()
        Me.grdAccountGroupPositions = New EditableGrid()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btCancel = New DialogButton()
        Me.btSave = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.tcAccounts.SuspendLayout()
        Me.tpAccount.SuspendLayout()
        CType(Me.grdAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAccountGroups.SuspendLayout()
        CType(Me.grdAccountGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPositions.SuspendLayout()
        CType(Me.grdAccountGroupPositions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tcAccounts)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(665, 350)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Przeglądaj i edytuj grupy kont, konta i pozycje grupy kont"
        '
        'tcAccounts
        '
        Me.tcAccounts.Controls.Add(Me.tpAccount)
        Me.tcAccounts.Controls.Add(Me.tpAccountGroups)
        Me.tcAccounts.Controls.Add(Me.tpPositions)
        Me.tcAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcAccounts.Location = New System.Drawing.Point(3, 16)
        Me.tcAccounts.Name = "tcAccounts"
        Me.tcAccounts.SelectedIndex = 0
        Me.tcAccounts.Size = New System.Drawing.Size(659, 331)
        Me.tcAccounts.TabIndex = 0
        '
        'tpAccount
        '
        Me.tpAccount.Controls.Add(Me.grdAccount)
        Me.tpAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tpAccount.Location = New System.Drawing.Point(4, 22)
        Me.tpAccount.Name = "tpAccount"
        Me.tpAccount.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAccount.Size = New System.Drawing.Size(651, 305)
        Me.tpAccount.TabIndex = 5
        Me.tpAccount.Text = "Konta"
        Me.tpAccount.UseVisualStyleBackColor = True
        '
        'grdAccount
        '
        Me.grdAccount.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAccount.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAccount.Location = New System.Drawing.Point(6, 6)
        Me.grdAccount.Name = "grdAccount"
        Me.grdAccount.Size = New System.Drawing.Size(640, 248)
        Me.grdAccount.TabIndex = 0
        '
        'tpAccountGroups
        '
        Me.tpAccountGroups.Controls.Add(Me.grdAccountGroups)
        Me.tpAccountGroups.Location = New System.Drawing.Point(4, 22)
        Me.tpAccountGroups.Name = "tpAccountGroups"
        Me.tpAccountGroups.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAccountGroups.Size = New System.Drawing.Size(651, 305)
        Me.tpAccountGroups.TabIndex = 6
        Me.tpAccountGroups.Text = "Grupy Kont"
        Me.tpAccountGroups.UseVisualStyleBackColor = True
        '
        'grdAccountGroups
        '
        Me.grdAccountGroups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAccountGroups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAccountGroups.Location = New System.Drawing.Point(6, 6)
        Me.grdAccountGroups.Name = "grdAccountGroups"
        Me.grdAccountGroups.Size = New System.Drawing.Size(640, 248)
        Me.grdAccountGroups.TabIndex = 0
        '
        'tpPositions
        '
        Me.tpPositions.Controls.Add(Me.grdAccountGroupPositions)
        Me.tpPositions.Location = New System.Drawing.Point(4, 22)
        Me.tpPositions.Name = "tpPositions"
        Me.tpPositions.Size = New System.Drawing.Size(651, 305)
        Me.tpPositions.TabIndex = 7
        Me.tpPositions.Text = "Pozycje Grupy Kont"
        Me.tpPositions.UseVisualStyleBackColor = True
        '
        'grdAccountGroupPositions
        '
        Me.grdAccountGroupPositions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAccountGroupPositions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAccountGroupPositions.Location = New System.Drawing.Point(6, 6)
        Me.grdAccountGroupPositions.Name = "grdAccountGroupPositions"
        Me.grdAccountGroupPositions.Size = New System.Drawing.Size(640, 248)
        Me.grdAccountGroupPositions.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btCancel)
        Me.GroupBox2.Controls.Add(Me.btSave)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.Location = New System.Drawing.Point(0, 298)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(665, 52)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'btCancel
        '
        Me.btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Image = CType(resources.GetObject("btCancel.Image"), System.Drawing.Image)
        Me.btCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCancel.Location = New System.Drawing.Point(424, 19)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(110, 23)
        Me.btCancel.TabIndex = 1
        Me.btCancel.Text = "Wyjście"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'btSave
        '
        Me.btSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btSave.Image = CType(resources.GetObject("btSave.Image"), System.Drawing.Image)
        Me.btSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSave.Location = New System.Drawing.Point(127, 17)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(105, 23)
        Me.btSave.TabIndex = 0
        Me.btSave.Text = "Zapisz"
        Me.btSave.UseVisualStyleBackColor = True
        '
        'frmKonta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(665, 350)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKonta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sigma Ewidencja Środków Trwałych - Konta"
        Me.GroupBox1.ResumeLayout(False)
        Me.tcAccounts.ResumeLayout(False)
        Me.tpAccount.ResumeLayout(False)
        CType(Me.grdAccount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAccountGroups.ResumeLayout(False)
        CType(Me.grdAccountGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPositions.ResumeLayout(False)
        CType(Me.grdAccountGroupPositions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btSave As System.Windows.Forms.Button
    Friend WithEvents btCancel As DialogButton
    Friend WithEvents tcAccounts As System.Windows.Forms.TabControl
    Friend WithEvents tpAccount As System.Windows.Forms.TabPage
    Friend WithEvents grdAccount As EditableGrid
    Friend WithEvents tpAccountGroups As System.Windows.Forms.TabPage
    Friend WithEvents grdAccountGroups As EditableGrid
    Friend WithEvents tpPositions As System.Windows.Forms.TabPage
    Friend WithEvents grdAccountGroupPositions As EditableGrid
End Class
