<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOkresBilansowy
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOkresBilansowy))
        Me.grbBalancePeriod = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbBalancePeriods = New System.Windows.Forms.ComboBox()
        Me.btSet = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btCreate = New System.Windows.Forms.Button()
        Me.grbBalancePeriod.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbBalancePeriod
        '
        Me.grbBalancePeriod.Controls.Add(Me.PictureBox1)
        Me.grbBalancePeriod.Controls.Add(Me.Label1)
        Me.grbBalancePeriod.Controls.Add(Me.cmbBalancePeriods)
        Me.grbBalancePeriod.Location = New System.Drawing.Point(5, 4)
        Me.grbBalancePeriod.Name = "grbBalancePeriod"
        Me.grbBalancePeriod.Size = New System.Drawing.Size(353, 90)
        Me.grbBalancePeriod.TabIndex = 0
        Me.grbBalancePeriod.TabStop = False
        Me.grbBalancePeriod.Text = "Wybierz okres bilansowy"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(7, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(59, 62)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(88, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Okres bilansowy : "
        '
        'cmbBalancePeriods
        '
        Me.cmbBalancePeriods.FormattingEnabled = True
        Me.cmbBalancePeriods.Location = New System.Drawing.Point(197, 32)
        Me.cmbBalancePeriods.Name = "cmbBalancePeriods"
        Me.cmbBalancePeriods.Size = New System.Drawing.Size(120, 21)
        Me.cmbBalancePeriods.TabIndex = 0
        '
        'btSet
        '
        Me.btSet.Image = CType(resources.GetObject("btSet.Image"), System.Drawing.Image)
        Me.btSet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSet.Location = New System.Drawing.Point(225, 13)
        Me.btSet.Name = "btSet"
        Me.btSet.Size = New System.Drawing.Size(92, 23)
        Me.btSet.TabIndex = 1
        Me.btSet.Text = "Ustaw"
        Me.btSet.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btCreate)
        Me.GroupBox1.Controls.Add(Me.btSet)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 95)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(353, 47)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'btCreate
        '
        Me.btCreate.Image = CType(resources.GetObject("btCreate.Image"), System.Drawing.Image)
        Me.btCreate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCreate.Location = New System.Drawing.Point(29, 14)
        Me.btCreate.Name = "btCreate"
        Me.btCreate.Size = New System.Drawing.Size(90, 23)
        Me.btCreate.TabIndex = 2
        Me.btCreate.Text = "Utwórz"
        Me.btCreate.UseVisualStyleBackColor = True
        '
        'frmOkresBilansowy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(361, 145)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grbBalancePeriod)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOkresBilansowy"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sigma Ewidencja Środków Trwałych - Okres Bilansowy"
        Me.grbBalancePeriod.ResumeLayout(False)
        Me.grbBalancePeriod.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grbBalancePeriod As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbBalancePeriods As System.Windows.Forms.ComboBox
    Friend WithEvents btSet As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btCreate As System.Windows.Forms.Button
End Class
