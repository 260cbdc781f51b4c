<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrzeniesienieBo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrzeniesienieBo))
        Me.grbBalancePeriod = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbBalancePeriodsTo = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbBalancePeriodsFrom = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btCreate = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grbBalancePeriod.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbBalancePeriod
        '
        Me.grbBalancePeriod.Controls.Add(Me.PictureBox1)
        Me.grbBalancePeriod.Controls.Add(Me.Label2)
        Me.grbBalancePeriod.Controls.Add(Me.cmbBalancePeriodsTo)
        Me.grbBalancePeriod.Controls.Add(Me.Label1)
        Me.grbBalancePeriod.Controls.Add(Me.cmbBalancePeriodsFrom)
        Me.grbBalancePeriod.Location = New System.Drawing.Point(5, 4)
        Me.grbBalancePeriod.Name = "grbBalancePeriod"
        Me.grbBalancePeriod.Size = New System.Drawing.Size(364, 90)
        Me.grbBalancePeriod.TabIndex = 0
        Me.grbBalancePeriod.TabStop = False
        Me.grbBalancePeriod.Text = "Wybierz lata"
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(81, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Do okresu bilansowego : "
        '
        'cmbBalancePeriodsTo
        '
        Me.cmbBalancePeriodsTo.FormattingEnabled = True
        Me.cmbBalancePeriodsTo.Location = New System.Drawing.Point(214, 43)
        Me.cmbBalancePeriodsTo.Name = "cmbBalancePeriodsTo"
        Me.cmbBalancePeriodsTo.Size = New System.Drawing.Size(120, 21)
        Me.cmbBalancePeriodsTo.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(88, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Z okresu bilansowego : "
        '
        'cmbBalancePeriodsFrom
        '
        Me.cmbBalancePeriodsFrom.FormattingEnabled = True
        Me.cmbBalancePeriodsFrom.Location = New System.Drawing.Point(214, 16)
        Me.cmbBalancePeriodsFrom.Name = "cmbBalancePeriodsFrom"
        Me.cmbBalancePeriodsFrom.Size = New System.Drawing.Size(120, 21)
        Me.cmbBalancePeriodsFrom.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Controls.Add(Me.btCreate)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 95)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(364, 47)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'btCreate
        '
        Me.btCreate.Image = CType(resources.GetObject("btCreate.Image"), System.Drawing.Image)
        Me.btCreate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCreate.Location = New System.Drawing.Point(28, 15)
        Me.btCreate.Name = "btCreate"
        Me.btCreate.Size = New System.Drawing.Size(90, 23)
        Me.btCreate.TabIndex = 2
        Me.btCreate.Text = "Utwórz"
        Me.btCreate.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(244, 15)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Anuluj"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmPrzeniesienieBo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(381, 145)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grbBalancePeriod)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrzeniesienieBo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sigma Ewidencja Środków Trwałych - Przeniesienie bilansu otwarcia"
        Me.grbBalancePeriod.ResumeLayout(False)
        Me.grbBalancePeriod.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grbBalancePeriod As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbBalancePeriodsFrom As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btCreate As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbBalancePeriodsTo As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
