<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPasekSkrotow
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPasekSkrotow))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lbActualDateTime = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btSystemParameters = New System.Windows.Forms.Button()
        Me.btAccount = New System.Windows.Forms.Button()
        Me.btClassificator = New System.Windows.Forms.Button()
        Me.btReports = New System.Windows.Forms.Button()
        Me.btHistory = New System.Windows.Forms.Button()
        Me.btEmployers = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btEvents = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Środki Trwałe"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(19, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Transakcje"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(21, 135)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Raporty"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(17, 209)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Klasyfikatory"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(21, 282)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Konta"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lbActualDateTime)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 597)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(103, 43)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        '
        'lbActualDateTime
        '
        Me.lbActualDateTime.AutoSize = True
        Me.lbActualDateTime.Location = New System.Drawing.Point(15, 10)
        Me.lbActualDateTime.Name = "lbActualDateTime"
        Me.lbActualDateTime.Size = New System.Drawing.Size(55, 13)
        Me.lbActualDateTime.TabIndex = 0
        Me.lbActualDateTime.Text = "                "
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 358)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Parametry Systemu"
        '
        'btSystemParameters
        '
        Me.btSystemParameters.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.btSystemParameters.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSystemParameters.Image = CType(resources.GetObject("btSystemParameters.Image"), System.Drawing.Image)
        Me.btSystemParameters.Location = New System.Drawing.Point(22, 376)
        Me.btSystemParameters.Name = "btSystemParameters"
        Me.btSystemParameters.Size = New System.Drawing.Size(60, 23)
        Me.btSystemParameters.TabIndex = 15
        Me.btSystemParameters.UseVisualStyleBackColor = False
        '
        'btAccount
        '
        Me.btAccount.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.btAccount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAccount.Image = CType(resources.GetObject("btAccount.Image"), System.Drawing.Image)
        Me.btAccount.Location = New System.Drawing.Point(24, 298)
        Me.btAccount.Name = "btAccount"
        Me.btAccount.Size = New System.Drawing.Size(60, 23)
        Me.btAccount.TabIndex = 13
        Me.btAccount.UseVisualStyleBackColor = False
        '
        'btClassificator
        '
        Me.btClassificator.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.btClassificator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btClassificator.Image = CType(resources.GetObject("btClassificator.Image"), System.Drawing.Image)
        Me.btClassificator.Location = New System.Drawing.Point(23, 227)
        Me.btClassificator.Name = "btClassificator"
        Me.btClassificator.Size = New System.Drawing.Size(61, 23)
        Me.btClassificator.TabIndex = 11
        Me.btClassificator.UseVisualStyleBackColor = False
        '
        'btReports
        '
        Me.btReports.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.btReports.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btReports.Image = CType(resources.GetObject("btReports.Image"), System.Drawing.Image)
        Me.btReports.Location = New System.Drawing.Point(22, 151)
        Me.btReports.Name = "btReports"
        Me.btReports.Size = New System.Drawing.Size(58, 26)
        Me.btReports.TabIndex = 9
        Me.btReports.UseVisualStyleBackColor = False
        '
        'btHistory
        '
        Me.btHistory.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.btHistory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btHistory.Image = CType(resources.GetObject("btHistory.Image"), System.Drawing.Image)
        Me.btHistory.Location = New System.Drawing.Point(24, 89)
        Me.btHistory.Name = "btHistory"
        Me.btHistory.Size = New System.Drawing.Size(58, 23)
        Me.btHistory.TabIndex = 8
        Me.btHistory.UseVisualStyleBackColor = False
        '
        'btEmployers
        '
        Me.btEmployers.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.btEmployers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEmployers.Image = CType(resources.GetObject("btEmployers.Image"), System.Drawing.Image)
        Me.btEmployers.Location = New System.Drawing.Point(22, 30)
        Me.btEmployers.Name = "btEmployers"
        Me.btEmployers.Size = New System.Drawing.Size(59, 23)
        Me.btEmployers.TabIndex = 5
        Me.btEmployers.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(17, 435)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Zdarzenia"
        '
        'btEvents
        '
        Me.btEvents.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.btEvents.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEvents.Image = CType(resources.GetObject("btEvents.Image"), System.Drawing.Image)
        Me.btEvents.Location = New System.Drawing.Point(23, 453)
        Me.btEvents.Name = "btEvents"
        Me.btEvents.Size = New System.Drawing.Size(62, 23)
        Me.btEvents.TabIndex = 24
        Me.btEvents.UseVisualStyleBackColor = False
        '
        'frmPasekSkrotow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.ClientSize = New System.Drawing.Size(136, 643)
        Me.Controls.Add(Me.btEvents)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btSystemParameters)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btAccount)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btClassificator)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btReports)
        Me.Controls.Add(Me.btHistory)
        Me.Controls.Add(Me.btEmployers)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPasekSkrotow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Ekrany"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btEmployers As System.Windows.Forms.Button
    Friend WithEvents btHistory As System.Windows.Forms.Button
    Friend WithEvents btReports As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btClassificator As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btAccount As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbActualDateTime As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btSystemParameters As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btEvents As System.Windows.Forms.Button
End Class
