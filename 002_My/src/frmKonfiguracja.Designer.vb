<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKonfiguracja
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKonfiguracja))
        Me.gb = New System.Windows.Forms.GroupBox()
        Me.cbIS = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbPasswd = New System.Windows.Forms.TextBox()
        Me.tbUser = New System.Windows.Forms.TextBox()
        Me.tbDataBase = New System.Windows.Forms.TextBox()
        Me.tbServer = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSave = New DialogButton()
        Me.btnCancel = New DialogButton()
        Me.BtnAdd = New System.Windows.Forms.Button()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.lbDataBaseList = New System.Windows.Forms.ListBox()
        Me.btnWybierz = New System.Windows.Forms.Button()
        Me.gb.SuspendLayout()
        Me.SuspendLayout()
        '
        'gb
        '
        Me.gb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb.Controls.Add(Me.cbIS)
        Me.gb.Controls.Add(Me.Label4)
        Me.gb.Controls.Add(Me.Label3)
        Me.gb.Controls.Add(Me.tbPasswd)
        Me.gb.Controls.Add(Me.tbUser)
        Me.gb.Controls.Add(Me.tbDataBase)
        Me.gb.Controls.Add(Me.tbServer)
        Me.gb.Controls.Add(Me.Label2)
        Me.gb.Controls.Add(Me.Label1)
        Me.gb.Location = New System.Drawing.Point(200, 13)
        Me.gb.Name = "gb"
        Me.gb.Size = New System.Drawing.Size(357, 187)
        Me.gb.TabIndex = 0
        Me.gb.TabStop = False
        Me.gb.Text = "Konfiguracja bazy danych"
        '
        'cbIS
        '
        Me.cbIS.AutoSize = True
        Me.cbIS.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbIS.Location = New System.Drawing.Point(44, 164)
        Me.cbIS.Name = "cbIS"
        Me.cbIS.Size = New System.Drawing.Size(217, 17)
        Me.cbIS.TabIndex = 5
        Me.cbIS.Text = "Zintegrowany z użytkownikiem Windows"
        Me.cbIS.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(73, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Hasło:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Nazwa użytkownika:"
        '
        'tbPasswd
        '
        Me.tbPasswd.Location = New System.Drawing.Point(118, 89)
        Me.tbPasswd.Name = "tbPasswd"
        Me.tbPasswd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbPasswd.Size = New System.Drawing.Size(143, 20)
        Me.tbPasswd.TabIndex = 3
        '
        'tbUser
        '
        Me.tbUser.Location = New System.Drawing.Point(118, 67)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.Size = New System.Drawing.Size(143, 20)
        Me.tbUser.TabIndex = 2
        '
        'tbDataBase
        '
        Me.tbDataBase.Location = New System.Drawing.Point(118, 41)
        Me.tbDataBase.Name = "tbDataBase"
        Me.tbDataBase.Size = New System.Drawing.Size(143, 20)
        Me.tbDataBase.TabIndex = 1
        '
        'tbServer
        '
        Me.tbServer.Location = New System.Drawing.Point(118, 19)
        Me.tbServer.Name = "tbServer"
        Me.tbServer.Size = New System.Drawing.Size(143, 20)
        Me.tbServer.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(40, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Baza danych:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(29, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nazwa serwera:"
        '
        'btnSave
        '
        Me.btnSave.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(327, 206)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 23)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Zapisz"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(450, 206)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(107, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Wyjście"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'BtnAdd
        '
        Me.BtnAdd.Image = CType(resources.GetObject("BtnAdd.Image"), System.Drawing.Image)
        Me.BtnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnAdd.Location = New System.Drawing.Point(12, 206)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(76, 23)
        Me.BtnAdd.TabIndex = 3
        Me.BtnAdd.Text = "Dodaj"
        Me.BtnAdd.UseVisualStyleBackColor = True
        '
        'btnDel
        '
        Me.btnDel.Image = CType(resources.GetObject("btnDel.Image"), System.Drawing.Image)
        Me.btnDel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDel.Location = New System.Drawing.Point(114, 206)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(76, 23)
        Me.btnDel.TabIndex = 3
        Me.btnDel.Text = "Usuń"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'lbDataBaseList
        '
        Me.lbDataBaseList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbDataBaseList.FormattingEnabled = True
        Me.lbDataBaseList.Location = New System.Drawing.Point(12, 13)
        Me.lbDataBaseList.Name = "lbDataBaseList"
        Me.lbDataBaseList.Size = New System.Drawing.Size(178, 186)
        Me.lbDataBaseList.TabIndex = 2
        '
        'btnWybierz
        '
        Me.btnWybierz.Image = CType(resources.GetObject("btnWybierz.Image"), System.Drawing.Image)
        Me.btnWybierz.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnWybierz.Location = New System.Drawing.Point(210, 206)
        Me.btnWybierz.Name = "btnWybierz"
        Me.btnWybierz.Size = New System.Drawing.Size(88, 23)
        Me.btnWybierz.TabIndex = 3
        Me.btnWybierz.Text = "Wybierz"
        Me.btnWybierz.UseVisualStyleBackColor = True
        '
        'frmKonfiguracja
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(569, 241)
        Me.Controls.Add(Me.btnWybierz)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.BtnAdd)
        Me.Controls.Add(Me.lbDataBaseList)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.gb)
        Me.MaximumSize = New System.Drawing.Size(585, 279)
        Me.MinimumSize = New System.Drawing.Size(585, 279)
        Me.Name = "frmKonfiguracja"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sigma Ewidencja Środków Trwałych - Konfiguracja"
        Me.gb.ResumeLayout(False)
        Me.gb.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gb As System.Windows.Forms.GroupBox
    Friend WithEvents tbDataBase As System.Windows.Forms.TextBox
    Friend WithEvents tbServer As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbIS As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbPasswd As System.Windows.Forms.TextBox
    Friend WithEvents tbUser As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As DialogButton
    Friend WithEvents btnCancel As DialogButton
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents lbDataBaseList As System.Windows.Forms.ListBox
    Friend WithEvents btnWybierz As System.Windows.Forms.Button
End Class
