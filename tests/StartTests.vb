''' <summary>
''' Checks start-up against the test database: login with the seeded admin account, the main window
''' with its menu, balance year and navigation tree, the Ctrl+K hot key, and grey drawing of forms
''' set as read-only in TParametrySystemu.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub LoginAcceptsTheSeededUserAndRefusesAWrongPassword()
        Database.Connect()
        ' The wrong password is tried first, so the later success shows FLoggin does not accept
        ' any password.
        Assert.False(AccessUtil.FLoggin("admin", "wrong"))
        Assert.True(AccessUtil.FLoggin("admin", "admin"))
        Assert.Equal("admin", AccessUtil.GetCurrentUser())
        Assert.Equal(CInt(Database.Scalar("Select id_uzytkownik From TUzytkownicy Where login = @p0", "admin")), AccessUtil.UserId)
    End Sub

    <Fact>
    Public Sub StartTakesTheDatabaseLogsInChoosesTheYearAndOpensTheMainForm()
        Dim main As WinSigmaEST = Database.MainWindow()
        Assert.True(main.MenuStrip.Enabled)
        Assert.Equal(Database.TestYear, main.GetBalancePeriod)
        Dim root As TreeNode = main.MdiChildren.OfType(Of frmAplikacja).Single.NavigationTree.Nodes(0)
        Assert.Equal(9, root.Nodes.Count)
        Assert.Equal("Konta (Ctrl+k)", root.Nodes("frmKonta").Text)
    End Sub

    <Fact>
    Public Sub HotKeyOpensTheModuleOfItsTreeNode()
        Database.MainWindow()
        Dim opened As Boolean = False
        ' OnForm polls on a timer, so it is set before the key is processed; it records that
        ' frmKonta appeared and closes it.
        Ui.OnForm(Of frmKonta)(Sub(f)
                                   opened = True
                                   f.Close()
                               End Sub)
        Assert.True(Shortcut.ProcessKey(Keys.Control Or Keys.K))
        Assert.True(opened)
    End Sub

    <Fact>
    Public Sub FormsTheUserMayOnlyReadAreDrawnGrey()
        Dim main As WinSigmaEST = Database.MainWindow()
        Database.Scalar("Insert Into TParametrySystemu (funkcjonalnosc, nazwa, login) Values ('FORMULARZ_TYLKO_DO_ODCZYTU', 'frmUwagi', @p0)", "admin")
        Try
            Dim tree As New TreeView
            Call New TreeNavigationController(tree, main, SigmaEST.GetSystemConfig()).BuildNavigationTree()
            Assert.Equal(Color.Gray, tree.Nodes(0).Nodes("frmUwagi").ForeColor)
            Assert.NotEqual(Color.Gray, tree.Nodes(0).Nodes("frmKonta").ForeColor)
        Finally
            ' Runs in Finally so the read-only row cannot leak into other tests.
            Database.Scalar("Delete From TParametrySystemu Where funkcjonalnosc = 'FORMULARZ_TYLKO_DO_ODCZYTU'")
        End Try
    End Sub

End Class
