<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WinSigmaEST
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WinSigmaEST))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShortcutBelt = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EDIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItemTransactions = New System.Windows.Forms.ToolStripMenuItem()
        Me.miClassificators = New System.Windows.Forms.ToolStripMenuItem()
        Me.miAccounts = New System.Windows.Forms.ToolStripMenuItem()
        Me.RaportyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItemReports = New System.Windows.Forms.ToolStripMenuItem()
        Me.miEvents = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrzetwarzanieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UtworzeniewybranieNowegoOkresuBilansowegoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UstawToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NaliczenieOrazToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsunięcieNaliczeniaICofnięcieZamknięciaMiesiącaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KonfiguracjaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KonfiguracjaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PołączenieZBazaDanychToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KonfiguracjaAplikacjiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItemSystemParameters = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupBazyDanychToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.miAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.ViewMenu, Me.EDIToolStripMenuItem, Me.RaportyToolStripMenuItem, Me.PrzetwarzanieToolStripMenuItem, Me.KonfiguracjaToolStripMenuItem, Me.HelpMenu})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(632, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator5, Me.ExitToolStripMenuItem})
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(41, 20)
        Me.FileMenu.Text = "&Pliki"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(111, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.ExitToolStripMenuItem.Text = "W&yjście"
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarToolStripMenuItem, Me.StatusBarToolStripMenuItem, Me.ShortcutBelt, Me.MainFormToolStripMenuItem})
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Size = New System.Drawing.Size(53, 20)
        Me.ViewMenu.Text = "&Widok"
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.Checked = True
        Me.ToolBarToolStripMenuItem.CheckOnClick = True
        Me.ToolBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarToolStripMenuItem.Name = "ToolBarToolStripMenuItem"
        Me.ToolBarToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ToolBarToolStripMenuItem.Text = "&Toolbar"
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.Checked = True
        Me.StatusBarToolStripMenuItem.CheckOnClick = True
        Me.StatusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        Me.StatusBarToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.StatusBarToolStripMenuItem.Text = "&Status Bar"
        '
        'ShortcutBelt
        '
        Me.ShortcutBelt.CheckOnClick = True
        Me.ShortcutBelt.Name = "ShortcutBelt"
        Me.ShortcutBelt.Size = New System.Drawing.Size(168, 22)
        Me.ShortcutBelt.Text = "Paske skrótów"
        Me.ShortcutBelt.Visible = False
        '
        'MainFormToolStripMenuItem
        '
        Me.MainFormToolStripMenuItem.Checked = True
        Me.MainFormToolStripMenuItem.CheckOnClick = True
        Me.MainFormToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MainFormToolStripMenuItem.Name = "MainFormToolStripMenuItem"
        Me.MainFormToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.MainFormToolStripMenuItem.Text = "Główny formularz"
        '
        'EDIToolStripMenuItem
        '
        Me.EDIToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuItemTransactions, Me.miClassificators, Me.miAccounts})
        Me.EDIToolStripMenuItem.Name = "EDIToolStripMenuItem"
        Me.EDIToolStripMenuItem.Size = New System.Drawing.Size(72, 20)
        Me.EDIToolStripMenuItem.Text = "Ewiden&cja"
        '
        'menuItemTransactions
        '
        Me.menuItemTransactions.Image = CType(resources.GetObject("menuItemTransactions.Image"), System.Drawing.Image)
        Me.menuItemTransactions.Name = "menuItemTransactions"
        Me.menuItemTransactions.Size = New System.Drawing.Size(141, 22)
        Me.menuItemTransactions.Text = "Transakcje"
        '
        'miClassificators
        '
        Me.miClassificators.Image = CType(resources.GetObject("miClassificators.Image"), System.Drawing.Image)
        Me.miClassificators.Name = "miClassificators"
        Me.miClassificators.Size = New System.Drawing.Size(141, 22)
        Me.miClassificators.Text = "Klasyfikatory"
        '
        'miAccounts
        '
        Me.miAccounts.Image = CType(resources.GetObject("miAccounts.Image"), System.Drawing.Image)
        Me.miAccounts.Name = "miAccounts"
        Me.miAccounts.Size = New System.Drawing.Size(141, 22)
        Me.miAccounts.Text = "Konta"
        '
        'RaportyToolStripMenuItem
        '
        Me.RaportyToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuItemReports, Me.miEvents})
        Me.RaportyToolStripMenuItem.Name = "RaportyToolStripMenuItem"
        Me.RaportyToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.RaportyToolStripMenuItem.Text = "Raporty"
        '
        'menuItemReports
        '
        Me.menuItemReports.Image = CType(resources.GetObject("menuItemReports.Image"), System.Drawing.Image)
        Me.menuItemReports.Name = "menuItemReports"
        Me.menuItemReports.Size = New System.Drawing.Size(170, 22)
        Me.menuItemReports.Text = "Przegląd raportów"
        '
        'miEvents
        '
        Me.miEvents.Image = CType(resources.GetObject("miEvents.Image"), System.Drawing.Image)
        Me.miEvents.Name = "miEvents"
        Me.miEvents.Size = New System.Drawing.Size(170, 22)
        Me.miEvents.Text = "Zdarzenia"
        '
        'PrzetwarzanieToolStripMenuItem
        '
        Me.PrzetwarzanieToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UtworzeniewybranieNowegoOkresuBilansowegoToolStripMenuItem, Me.UstawToolStripMenuItem, Me.NaliczenieOrazToolStripMenuItem, Me.UsunięcieNaliczeniaICofnięcieZamknięciaMiesiącaToolStripMenuItem})
        Me.PrzetwarzanieToolStripMenuItem.Name = "PrzetwarzanieToolStripMenuItem"
        Me.PrzetwarzanieToolStripMenuItem.Size = New System.Drawing.Size(91, 20)
        Me.PrzetwarzanieToolStripMenuItem.Text = "Przetwarzanie"
        '
        'UtworzeniewybranieNowegoOkresuBilansowegoToolStripMenuItem
        '
        Me.UtworzeniewybranieNowegoOkresuBilansowegoToolStripMenuItem.Name = "UtworzeniewybranieNowegoOkresuBilansowegoToolStripMenuItem"
        Me.UtworzeniewybranieNowegoOkresuBilansowegoToolStripMenuItem.Size = New System.Drawing.Size(348, 22)
        Me.UtworzeniewybranieNowegoOkresuBilansowegoToolStripMenuItem.Text = "Utworzenie/wybranie okresu bilansowego"
        '
        'UstawToolStripMenuItem
        '
        Me.UstawToolStripMenuItem.Name = "UstawToolStripMenuItem"
        Me.UstawToolStripMenuItem.Size = New System.Drawing.Size(348, 22)
        Me.UstawToolStripMenuItem.Text = "Przeniesienie bilansu otwarcia"
        '
        'NaliczenieOrazToolStripMenuItem
        '
        Me.NaliczenieOrazToolStripMenuItem.Name = "NaliczenieOrazToolStripMenuItem"
        Me.NaliczenieOrazToolStripMenuItem.Size = New System.Drawing.Size(348, 22)
        Me.NaliczenieOrazToolStripMenuItem.Text = "Naliczenie i zamknięcie miesiąca"
        '
        'UsunięcieNaliczeniaICofnięcieZamknięciaMiesiącaToolStripMenuItem
        '
        Me.UsunięcieNaliczeniaICofnięcieZamknięciaMiesiącaToolStripMenuItem.Name = "UsunięcieNaliczeniaICofnięcieZamknięciaMiesiącaToolStripMenuItem"
        Me.UsunięcieNaliczeniaICofnięcieZamknięciaMiesiącaToolStripMenuItem.Size = New System.Drawing.Size(348, 22)
        Me.UsunięcieNaliczeniaICofnięcieZamknięciaMiesiącaToolStripMenuItem.Text = "Usunięcie naliczenia i cofnięcie zamknięcia miesiąca"
        '
        'KonfiguracjaToolStripMenuItem
        '
        Me.KonfiguracjaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KonfiguracjaToolStripMenuItem1, Me.menuItemSystemParameters, Me.BackupBazyDanychToolStripMenuItem})
        Me.KonfiguracjaToolStripMenuItem.Name = "KonfiguracjaToolStripMenuItem"
        Me.KonfiguracjaToolStripMenuItem.Size = New System.Drawing.Size(86, 20)
        Me.KonfiguracjaToolStripMenuItem.Text = "Konfiguracja"
        '
        'KonfiguracjaToolStripMenuItem1
        '
        Me.KonfiguracjaToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PołączenieZBazaDanychToolStripMenuItem, Me.KonfiguracjaAplikacjiToolStripMenuItem})
        Me.KonfiguracjaToolStripMenuItem1.Name = "KonfiguracjaToolStripMenuItem1"
        Me.KonfiguracjaToolStripMenuItem1.Size = New System.Drawing.Size(182, 22)
        Me.KonfiguracjaToolStripMenuItem1.Text = "Konfiguracja..."
        '
        'PołączenieZBazaDanychToolStripMenuItem
        '
        Me.PołączenieZBazaDanychToolStripMenuItem.Name = "PołączenieZBazaDanychToolStripMenuItem"
        Me.PołączenieZBazaDanychToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.PołączenieZBazaDanychToolStripMenuItem.Text = "Połączenie z baza danych"
        '
        'KonfiguracjaAplikacjiToolStripMenuItem
        '
        Me.KonfiguracjaAplikacjiToolStripMenuItem.Name = "KonfiguracjaAplikacjiToolStripMenuItem"
        Me.KonfiguracjaAplikacjiToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.KonfiguracjaAplikacjiToolStripMenuItem.Text = "Konfiguracja aplikacji"
        '
        'menuItemSystemParameters
        '
        Me.menuItemSystemParameters.Image = CType(resources.GetObject("menuItemSystemParameters.Image"), System.Drawing.Image)
        Me.menuItemSystemParameters.Name = "menuItemSystemParameters"
        Me.menuItemSystemParameters.Size = New System.Drawing.Size(182, 22)
        Me.menuItemSystemParameters.Text = "Parametry Systemu"
        '
        'BackupBazyDanychToolStripMenuItem
        '
        Me.BackupBazyDanychToolStripMenuItem.Name = "BackupBazyDanychToolStripMenuItem"
        Me.BackupBazyDanychToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.BackupBazyDanychToolStripMenuItem.Text = "Backup bazy danych"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miAbout})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(57, 20)
        Me.HelpMenu.Text = "&Pomoc"
        '
        'miAbout
        '
        Me.miAbout.Image = CType(resources.GetObject("miAbout.Image"), System.Drawing.Image)
        Me.miAbout.Name = "miAbout"
        Me.miAbout.Size = New System.Drawing.Size(141, 22)
        Me.miAbout.Text = "&O programie"
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripButton2})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(632, 25)
        Me.ToolStrip.TabIndex = 6
        Me.ToolStrip.Text = "ToolStrip"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel, Me.StatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 431)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(632, 22)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(0, 17)
        '
        'StatusLabel
        '
        Me.StatusLabel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(0, 17)
        '
        'WinSigmaEST
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 453)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "WinSigmaEST"
        Me.RightToLeftLayout = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sigma Ewidencja Środków Trwałych - "
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents ViewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EDIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItemTransactions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miClassificators As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miAccounts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ShortcutBelt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KonfiguracjaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItemSystemParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RaportyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItemReports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents miEvents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainFormToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrzetwarzanieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UstawToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UtworzeniewybranieNowegoOkresuBilansowegoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NaliczenieOrazToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsunięcieNaliczeniaICofnięcieZamknięciaMiesiącaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KonfiguracjaToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PołączenieZBazaDanychToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KonfiguracjaAplikacjiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackupBazyDanychToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
