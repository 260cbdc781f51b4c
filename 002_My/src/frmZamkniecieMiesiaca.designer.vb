<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamkniecieMiesiaca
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZamkniecieMiesiaca))
        Me.grbBalancePeriod = New System.Windows.Forms.GroupBox()
        Me.lmiesiac = New System.Windows.Forms.Label()
        Me.lokres = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.grbBalancePeriod.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grbBalancePeriod
        '
        Me.grbBalancePeriod.Controls.Add(Me.lmiesiac)
        Me.grbBalancePeriod.Controls.Add(Me.lokres)
        Me.grbBalancePeriod.Controls.Add(Me.Label2)
        Me.grbBalancePeriod.Controls.Add(Me.Label1)
        Me.grbBalancePeriod.Controls.Add(Me.btnBack)
        Me.grbBalancePeriod.Controls.Add(Me.btnClose)
        Me.grbBalancePeriod.Controls.Add(Me.PictureBox1)
        Me.grbBalancePeriod.Location = New System.Drawing.Point(5, 4)
        Me.grbBalancePeriod.Name = "grbBalancePeriod"
        Me.grbBalancePeriod.Size = New System.Drawing.Size(366, 90)
        Me.grbBalancePeriod.TabIndex = 0
        Me.grbBalancePeriod.TabStop = False
        Me.grbBalancePeriod.Text = "Naliczenia miesięczne"
        '
        'lmiesiac
        '
        Me.lmiesiac.AutoSize = True
        Me.lmiesiac.Location = New System.Drawing.Point(179, 39)
        Me.lmiesiac.Name = "lmiesiac"
        Me.lmiesiac.Size = New System.Drawing.Size(44, 13)
        Me.lmiesiac.TabIndex = 6
        Me.lmiesiac.Text = "lmiesiac"
        '
        'lokres
        '
        Me.lokres.AutoSize = True
        Me.lokres.Location = New System.Drawing.Point(179, 19)
        Me.lokres.Name = "lokres"
        Me.lokres.Size = New System.Drawing.Size(35, 13)
        Me.lokres.TabIndex = 5
        Me.lokres.Text = "lokres"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(76, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Zamykany miesiąc:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(86, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Okres bilansowy:"
        '
        'btnBack
        '
        Me.btnBack.Image = CType(resources.GetObject("btnBack.Image"), System.Drawing.Image)
        Me.btnBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBack.Location = New System.Drawing.Point(72, 58)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(141, 23)
        Me.btnBack.TabIndex = 1
        Me.btnBack.Text = "Cofnięcie miesiąca"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(219, 58)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(141, 23)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Zamknięcie miesiąca"
        Me.btnClose.UseVisualStyleBackColor = True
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
        'frmZamkniecieMiesiaca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(376, 98)
        Me.ControlBox = False
        Me.Controls.Add(Me.grbBalancePeriod)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmZamkniecieMiesiaca"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sigma Ewidencja Środków Trwałych - Naliczenie misięczne"
        Me.grbBalancePeriod.ResumeLayout(False)
        Me.grbBalancePeriod.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grbBalancePeriod As System.Windows.Forms.GroupBox
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lmiesiac As System.Windows.Forms.Label
    Friend WithEvents lokres As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
