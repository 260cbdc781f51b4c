''' <summary>The menus, the shortcut bar and the modules they open, each saving what it shows.</summary>
Public Class ModuleTests

    <Fact>
    Public Sub MenusOpenTheirModulesWithoutErrors()
        ' MainWindow gives the main form that each test here works on. Each Ui.Opens call runs the
        ' given action and must see a form of the named type appear. The second Assert argument
        ' names that form if the check fails.
        Dim main As WinSigmaEST = Database.MainWindow()
        Dim errors As New List(Of String)
        ' Exceptions raised on the UI thread reach Application.ThreadException rather than the
        ' test. The handler therefore collects them in errors, which is asserted empty once every
        ' module has been opened.
        Dim onError As Threading.ThreadExceptionEventHandler = Sub(s, e) errors.Add(e.Exception.ToString)
        AddHandler Application.ThreadException, onError
        ' While boxes is in scope it gathers the texts of shown message boxes. Texts is asserted
        ' empty before the scope ends, so opening any module must not raise a message box.
        Using boxes As New Ui.MessageBoxes
            Assert.True(Ui.Opens(Of frmKonta)(AddressOf main.miAccounts.PerformClick), "frmKonta")
            Assert.True(Ui.Opens(Of frmKlasyfikatory)(AddressOf main.miClassificators.PerformClick), "frmKlasyfikatory")
            Assert.True(Ui.Opens(Of frmTransakcje)(AddressOf main.menuItemTransactions.PerformClick), "frmTransakcje")
            ' Some modules have no menu item here and are opened through the window's own methods.
            ' ShowBilanceForm must bring up frmTransakcje, just as the transactions menu item
            ' does.
            Assert.True(Ui.Opens(Of frmTransakcje)(AddressOf main.ShowBilanceForm), "frmTransakcje")
            Assert.True(Ui.Opens(Of SigmaReports.frmRaporty)(AddressOf main.menuItemReports.PerformClick), "frmRaporty")
            Assert.True(Ui.Opens(Of frmZdarzenia)(AddressOf main.miEvents.PerformClick), "frmZdarzenia")
            Assert.True(Ui.Opens(Of frmParametry)(AddressOf main.menuItemSystemParameters.PerformClick), "frmParametry")
            ' The configuration, backup, balance transfer and month close entries are the menu
            ' items under their own names. Each must open its form with no message box and no
            ' thread exception.
            Assert.True(Ui.Opens(Of frmKonfiguracja)(AddressOf main.PołączenieZBazaDanychToolStripMenuItem.PerformClick), "frmKonfiguracja")
            Assert.True(Ui.Opens(Of frmkonfiguracja2)(AddressOf main.KonfiguracjaAplikacjiToolStripMenuItem.PerformClick), "frmkonfiguracja2")
            Assert.True(Ui.Opens(Of frmBackup)(AddressOf main.BackupBazyDanychToolStripMenuItem.PerformClick), "frmBackup")
            Assert.True(Ui.Opens(Of frmPrzeniesienieBo)(AddressOf main.UstawToolStripMenuItem.PerformClick), "frmPrzeniesienieBo")
            Assert.True(Ui.Opens(Of frmZamkniecieMiesiaca)(AddressOf main.NaliczenieOrazToolStripMenuItem.PerformClick), "frmZamkniecieMiesiaca")
            Assert.True(Ui.Opens(Of frmAbout)(AddressOf main.miAbout.PerformClick), "frmAbout")
            Assert.True(Ui.Opens(Of frmSlowniki)(AddressOf main.ShowDictionariesForm), "frmSlowniki")
            Assert.True(Ui.Opens(Of frmUwagi)(AddressOf main.ShowNotices), "frmUwagi")
            Assert.True(Ui.Opens(Of frmSlownikSrodkaTrwalego)(AddressOf main.ShowPermanentAssetsDicForm), "frmSlownikSrodkaTrwalego")
            Assert.Empty(boxes.Texts)
        End Using
        ' The handler is attached to the application-wide event, so it is detached before the
        ' errors list is checked. Otherwise later tests would keep adding to a list nobody reads.
        RemoveHandler Application.ThreadException, onError
        Assert.Empty(errors)
    End Sub

    <Fact>
    Public Sub ViewTogglesHideAndShowTheBarsAndTheShortcutBar()
        Dim main As WinSigmaEST = Database.MainWindow()
        ' Each toggle is clicked twice, first hiding its bar and then showing it again. The status
        ' bar is left visible even though its second state is not asserted.
        main.ToolBarToolStripMenuItem.PerformClick()
        Assert.False(main.ToolStrip.Visible)
        main.ToolBarToolStripMenuItem.PerformClick()
        Assert.True(main.ToolStrip.Visible)
        main.StatusBarToolStripMenuItem.PerformClick()
        Assert.False(main.StatusStrip.Visible)
        main.StatusBarToolStripMenuItem.PerformClick()

        ' Should a frmOkresBilansowy appear while the shortcut bar is being opened, the OnForm
        ' action closes it at once so it does not stand in the way.
        Ui.OnForm(Of frmOkresBilansowy)(Sub(f) f.Close())
        main.ShortcutBelt.PerformClick()
        ' The shortcut bar is an MDI child of the main window. Single fails if the click created
        ' no bar or more than one.
        Dim bar As frmPasekSkrotow = main.MdiChildren.OfType(Of frmPasekSkrotow).Single
        Assert.True(Ui.Opens(Of frmKonta)(AddressOf bar.btAccount.PerformClick), "frmKonta")
        ' A second click on ShortcutBelt must hide the same bar instance, which is still
        ' referenced here, rather than leaving it visible.
        main.ShortcutBelt.PerformClick()
        Assert.False(bar.Visible)
    End Sub

    <Fact>
    Public Sub ToolbarStartsTheCalculatorAndNotepadStandIns()
        Dim main As WinSigmaEST = Database.MainWindow()
        ' Each toolbar button is paired with the process name it must start. pkill -x matches that
        ' exact name only.
        For Each button As KeyValuePair(Of ToolStripButton, String) In {New KeyValuePair(Of ToolStripButton, String)(main.ToolStripButton1, "xcalc"), New KeyValuePair(Of ToolStripButton, String)(main.ToolStripButton2, "xedit")}
            button.Key.PerformClick()
            Dim killed As Boolean = False
            ' The started program may take a moment to appear, so pkill is retried up to 50 times
            ' with 100 ms between tries, about five seconds in all. Exit code 0 means a matching
            ' process was found and signalled, which proves the button started it and also ends
            ' it.
            For i As Integer = 1 To 50
                Dim pkill As Process = Process.Start("pkill", "-x " & button.Value)
                pkill.WaitForExit()
                killed = pkill.ExitCode = 0
                If killed Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.True(killed, button.Value)
        Next
        ' Starting the external programs must leave the main window shown.
        Assert.True(main.Visible)
    End Sub

    <Fact>
    Public Sub AccountsAndClassifiersAreSaved()
        Dim main As WinSigmaEST = Database.MainWindow()
        Using boxes As New Ui.MessageBoxes
            ' The OnForm handler is registered before ShowAccountForm opens the form. TypeRows is
            ' given the grid, the save action and one array per row to type. Here one account is
            ' typed: number 011 with its name.
            Ui.OnForm(Of frmKonta)(Sub(f) Ui.TypeRows(f.grdAccount, AddressOf f.btSave.PerformClick, {"011", "Srodki trwale"}))
            main.ShowAccountForm()
            ' Two classifier rows are typed into grdResponsiblePersons and saved with a single
            ' btSave click.
            Ui.OnForm(Of frmKlasyfikatory)(Sub(f) Ui.TypeRows(f.grdResponsiblePersons, AddressOf f.btSave.PerformClick, {"JK", "Jan Kowalski"}, {"AN", "Anna Nowak"}))
            main.ShowClassificatorsForm()
            Assert.Empty(boxes.Texts)
        End Using
        ' string_agg joins each account's number and name with a slash, limited to accounts whose
        ' balance period has the test year. The single expected entry means only the typed account
        ' exists for that year.
        Assert.Equal("011/Srodki trwale", Database.Scalar("Select string_agg(coalesce(k.konto, '') || '/' || coalesce(k.nazwa_konta, ''), ', ') From TKonta k Join TOkresyBilansowe b On b.id_okres_bilansowy = k.id_okres_bilansowy Where b.rok = @p0", Database.TestYear))
        ' Ordering by symbol inside string_agg makes AN come before JK whatever order the rows
        ' were typed in. Group 2 is where these rows are expected to be stored.
        Assert.Equal("AN/Anna Nowak, JK/Jan Kowalski", Database.Scalar("Select string_agg(coalesce(symbol_klasyfikatora, '') || '/' || coalesce(nazwa_klasyfikatora, ''), ', ' Order By symbol_klasyfikatora) From TKlasyfikatory Where id_grupa_klasyfikatorow = 2"))
    End Sub

    <Fact>
    Public Sub ClassifiersCloseWithoutAQuestionUnlessChangedAndAskOnce()
        Dim main As WinSigmaEST = Database.MainWindow()
        Dim unchanged As New frmKlasyfikatory(main, 1)
        ' Both forms are closed through btCancel. The unchanged form must yield {0, -1} and the
        ' edited one {1, 1}. The only difference between them is the empty row added to
        ' grdUsagePlace.
        Assert.Equal({0, -1}, Ui.ClosingAChangedForm(unchanged, Sub() Return, unchanged.btCancel))
        Dim changed As New frmKlasyfikatory(main, 1)
        ' The change is made by adding a row straight to the DataTable behind the grid, with no
        ' typing in the grid.
        Assert.Equal({1, 1}, Ui.ClosingAChangedForm(changed, Sub()
                                                                 Dim places As DataTable = CType(changed.grdUsagePlace.DataSource, DataTable)
                                                                 places.Rows.Add(places.NewRow())
                                                             End Sub, changed.btCancel))
        ' Accounts ask when only an account group was changed.
        Dim accounts As New frmKonta(main)
        ' Only element 0 is checked here. Adding a row to the account groups table alone, with no
        ' account touched, must already give 1.
        Assert.Equal(1, Ui.ClosingAChangedForm(accounts, Sub()
                                                             Dim groups As DataTable = CType(accounts.grdAccountGroups.DataSource, DataTable)
                                                             groups.Rows.Add(groups.NewRow())
                                                         End Sub, accounts.btCancel)(0))
    End Sub

    <Fact>
    Public Sub ConfigurationParametersAndDictionariesAreSaved()
        Dim main As WinSigmaEST = Database.MainWindow()
        ' The value is changed directly in the form's typed dataset. AnswerMessageBox is primed
        ' with Yes before Close, so the message shown while closing gets that answer. The stored
        ' value is then read back from TKonfiguracja.
        Ui.OnForm(Of frmkonfiguracja2)(Sub(f)
                                           f.DataSetWspolne.TKonfiguracja.FindByklucz("Export\Import do XML").wartosc = "/tmp"
                                           Ui.AnswerMessageBox(DialogResult.Yes)
                                           f.Close()
                                       End Sub)
        main.KonfiguracjaAplikacjiToolStripMenuItem.PerformClick()
        Assert.Equal("/tmp", Database.Scalar("Select wartosc From TKonfiguracja Where klucz = @p0", "Export\Import do XML"))
        ' A value still being edited in the grid when the form closes.
        Ui.OnForm(Of frmkonfiguracja2)(Sub(f)
                                           Dim grid As DataGridView = f.KonfiguracjaDataGridView
                                           ' The cell holding /tmp in the value column is made
                                           ' current and put into edit mode. The new text exists
                                           ' only in the editing control, so closing must commit
                                           ' the pending edit before saving for /var/tmp to reach
                                           ' the database.
                                           grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) "/tmp".Equals(r.Cells(f.WartoscDataGridViewTextBoxColumn.Index).Value)).Cells(f.WartoscDataGridViewTextBoxColumn.Index)
                                           grid.BeginEdit(True)
                                           grid.EditingControl.Text = "/var/tmp"
                                           Ui.AnswerMessageBox(DialogResult.Yes)
                                           f.Close()
                                       End Sub)
        main.KonfiguracjaAplikacjiToolStripMenuItem.PerformClick()
        Assert.Equal("/var/tmp", Database.Scalar("Select wartosc From TKonfiguracja Where klucz = @p0", "Export\Import do XML"))

        ' The dictionary Kolor is saved on its own before any entry is added to grdRows. Czerwony
        ' is then saved, and finally a delete of the first entry and the insert of Zielony go out
        ' together in one save.
        Ui.OnForm(Of frmSlownikSrodkaTrwalego)(Sub(f)
                                                   Dim dictionaries As DataTable = CType(f.grdDictionaries.DataSource, DataTable)
                                                   Dim dictionary As DataRow = dictionaries.NewRow()
                                                   dictionary("nazwa") = "Kolor"
                                                   dictionaries.Rows.Add(dictionary)
                                                   f.btSave.PerformClick()
                                                   Dim entries As DataTable = CType(f.grdRows.DataSource, DataTable)
                                                   Dim entry As DataRow = entries.NewRow()
                                                   entry("nazwa") = "Czerwony"
                                                   entries.Rows.Add(entry)
                                                   f.btSave.PerformClick()
                                                   ' One entry deleted and one added, saved together.
                                                   entries.Rows(0).Delete()
                                                   entry = entries.NewRow()
                                                   entry("nazwa") = "Zielony"
                                                   entries.Rows.Add(entry)
                                                   f.btSave.PerformClick()
                                                   f.Close()
                                               End Sub)
        ' Reopening the form must raise no message box, so the rows saved above load back without
        ' error.
        Using boxes As New Ui.MessageBoxes
            main.ShowPermanentAssetsDicForm()
            Assert.Empty(boxes.Texts)
        End Using
        ' These queries check that Zielony is stored under Kolor and that the deleted Czerwony
        ' left no row behind.
        Assert.Equal("Kolor", Database.Scalar("Select s.nazwa From TSlowniki s Join TSlownikiWiersze w On w.id_slownik = s.id_slownik Where w.nazwa = 'Zielony'"))
        Assert.Equal(0, CInt(Database.Scalar("Select count(*) From TSlownikiWiersze Where nazwa = 'Czerwony'")))

        ' A String parameter takes its value in the string column only, typed as a user does.
        Dim dateEdited As Boolean = True
        ' The Nazwa row is found by its first cell. Text is typed into column 3, then an edit of
        ' column 4 is attempted before OK is pressed. DataGridView.BeginEdit returns False when
        ' editing cannot start, so dateEdited records that column 4 refused the edit.
        Ui.OnForm(Of frmParametry)(Sub(f)
                                       Dim place As DataGridViewRow = f.grdParametry.Rows.Cast(Of DataGridViewRow).Single(Function(r) "Nazwa".Equals(r.Cells(0).Value))
                                       Ui.TypeRows(place.Cells(3), Sub()
                                                                       f.grdParametry.CurrentCell = place.Cells(4)
                                                                       dateEdited = f.grdParametry.BeginEdit(True)
                                                                       f.btnOK.PerformClick()
                                                                   End Sub, {"Sigma Warszawa"})
                                   End Sub)
        ' ShowDialog opens the form modally, and the OnForm action registered above runs against
        ' it.
        Call New frmParametry().ShowDialog()
        Assert.False(dateEdited)
        ' Only wartosc_s, the string column, is checked for the typed name.
        Assert.Equal("Sigma Warszawa", Database.Scalar("Select wartosc_s From TParametrySystemu Where nazwa = 'Nazwa'"))

        ' frmSlowniki is shown directly rather than through a menu. AnswerMessageBox is primed
        ' with OK for the message the save is expected to show.
        Dim dictionaryForm As New frmSlowniki
        dictionaryForm.Show()
        Dim kinds As DataTable = CType(dictionaryForm.grdBrands.DataSource, DataTable)
        Dim kind As DataRow = kinds.NewRow()
        kind("symbol") = "B1"
        kind("nazwa") = "Budynki"
        kinds.Rows.Add(kind)
        Ui.AnswerMessageBox(DialogResult.OK)
        dictionaryForm.btSave.PerformClick()
        Assert.Equal("Budynki", Database.Scalar("Select nazwa From TRodzaje Where symbol = 'B1'"))
    End Sub

    <Fact>
    Public Sub AssetWithDocumentsIsNotDeletedAndTheNavigatorMovesThroughTheList()
        Dim main As WinSigmaEST = Database.MainWindow()
        ' AddAsset returns the new asset's id. The second asset gives the search below two rows.
        ' The insert ties transaction number 99 to the first asset, in the earliest month of its
        ' balance period, so that asset has a document.
        Dim assetId As Integer = Database.AddAsset("N", 1)
        Database.AddAsset("N", 2)
        Database.Scalar("Insert Into TTransakcje (id_okres_bilansowy, id_okres, id_srodek_trwaly, id_rodzaj_transakcji, numer_transakcji) " &
                        "Select id_okres_bilansowy, (Select min(id_okres) From TOkresy o Where o.id_okres_bilansowy = s.id_okres_bilansowy), id_srodek_trwaly, 1, 99 From TSrodkiTrwale s Where id_srodek_trwaly = @p0", assetId)
        Dim dao As New PermanentAssetsDAO
        dao.InitDAO(Database.TestYear)
        Using boxes As New Ui.MessageBoxes
            ' Delete must refuse the asset that has a document and report this in exactly one
            ' message box. The count query then confirms its row is still stored.
            dao.Delete(assetId)
            Assert.Single(boxes.Texts)
        End Using
        Assert.Equal(1, CInt(Database.Scalar("Select count(*) From TSrodkiTrwale Where id_srodek_trwaly = @p0", assetId)))

        ' frmAplikacja is the MDI child that lists assets. Searching for N must return just the
        ' two assets added above.
        Dim application As frmAplikacja = main.MdiChildren.OfType(Of frmAplikacja).Single
        application.txtNumber.Text = "N"
        application.btSearch.PerformClick()
        Dim grid As DataGridView = application.grdPermanentAssets
        ' Cells 1 and 2 of each non-new row are joined. For AddAsset("N", 1) and AddAsset("N", 2)
        ' this gives N1 and N2, in that order.
        Assert.Equal({"N1", "N2"}, grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(1).Value) & CStr(r.Cells(2).Value)))
        ' Starting on row 0, Next moves to row 1, Previous back to 0, Last to 1 and First to 0.
        ' With only two rows, Last and Next land on the same row.
        grid.CurrentCell = grid.Rows(0).Cells(1)
        application.BindingNavigatorMoveNextItem.PerformClick()
        Assert.Equal(1, grid.CurrentCell.RowIndex)
        application.BindingNavigatorMovePreviousItem.PerformClick()
        Assert.Equal(0, grid.CurrentCell.RowIndex)
        application.BindingNavigatorMoveLastItem.PerformClick()
        Assert.Equal(1, grid.CurrentCell.RowIndex)
        application.BindingNavigatorMoveFirstItem.PerformClick()
        Assert.Equal(0, grid.CurrentCell.RowIndex)
    End Sub

    <Fact>
    Public Sub DatabaseConnectionsAreAddedDeletedAndTheChosenOneIsSaved()
        Dim main As WinSigmaEST = Database.MainWindow()
        ' With no connection configured, OK chooses nothing and the list stays open.
        Dim none As New frmDataBaseConnection(main) With {.DictionaryOfDataBaseConnections = New Dictionary(Of String, ItemListXML)}
        none.Show()
        none.btnOK.PerformClick()
        Assert.True(none.Visible)
        none.Close()
        Dim counts As New List(Of Integer)
        Dim renamed As String = ""
        ' The first BtnAdd click starts an add, which makes btnWybierz do nothing. The second
        ' BtnAdd click, after server and database are filled in, commits the add, so the list
        ' reaches two entries.
        Ui.OnForm(Of frmKonfiguracja)(Sub(f)
                                          f.BtnAdd.PerformClick()
                                          ' Choosing while an add is pending does nothing.
                                          f.btnWybierz.PerformClick()
                                          f.tbServer.Text = "127.0.0.1,14331"
                                          f.tbDataBase.Text = "archiwum"
                                          f.BtnAdd.PerformClick()
                                          counts.Add(f.lbDataBaseList.Items.Count)
                                          f.lbDataBaseList.SelectedIndex = 1
                                          ' The list names an entry by its edited database.
                                          f.ActiveControl = f.tbDataBase
                                          f.tbDataBase.Text = "archiwum2"
                                          f.ActiveControl = f.lbDataBaseList
                                          renamed = CType(f.lbDataBaseList.Items(1), KeyValuePair(Of String, ItemListXML)).Key
                                          ' Deleting the renamed entry leaves one. Choosing that
                                          ' one then brings up frmOkresBilansowy, which the nested
                                          ' OnForm answers with the test year.
                                          f.btnDel.PerformClick()
                                          counts.Add(f.lbDataBaseList.Items.Count)
                                          f.lbDataBaseList.SelectedIndex = 0
                                          Ui.OnForm(Of frmOkresBilansowy)(Sub(period)
                                                                              period.cmbBalancePeriods.SelectedValue = Database.TestYear
                                                                              period.btSet.PerformClick()
                                                                          End Sub)
                                          f.btnWybierz.PerformClick()
                                      End Sub)
        main.PołączenieZBazaDanychToolStripMenuItem.PerformClick()
        Assert.Equal({2, 1}, counts)
        Assert.Equal("archiwum2 (127.0.0.1,14331)", renamed)
        ' After the choice, winsrtcnf.xml must hold exactly one database section, the SQL
        ' connection must be open, and the main window must work in the test year.
        Assert.Equal(1, New ConfigXML("winsrtcnf.xml").GetSections("database").Count)
        Assert.Equal(ConnectionState.Open, SigmaEST.GetSqlConnection().State)
        Assert.Equal(Database.TestYear, main.GetBalancePeriod)
    End Sub

End Class
