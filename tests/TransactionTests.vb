''' <summary>
''' Drives frmTransakcje end to end against the test database: adding documents for an asset picked
''' in frmSrodkiTrwaleWybor, then numbering, saving, filtering, editing and deleting them, saving an
''' opening balance document, and exporting documents as XML into a new balance year. AddDocument
''' arms the picker's answer before pressing Add, and Documents reads the grid's bound DataTable.
''' Each result is checked both in the grid and by querying the tables directly.
''' </summary>
Public Class TransactionTests

    ''' <summary>Adds a document in frmTransakcje for the asset picked in frmSrodkiTrwaleWybor.</summary>
    Private Shared Sub AddDocument(ByVal form As frmTransakcje, ByVal assetId As Integer)
        ' The answer is armed before tsbAdd is pressed because Ui.OnForm only finds the picker on
        ' a later timer tick; the picker then gets the asset id and OK.
        Ui.OnForm(Of frmSrodkiTrwaleWybor)(Sub(picker)
                                               picker.SetPermanentAssetsId(assetId)
                                               picker.btnOk.PerformClick()
                                           End Sub)
        form.tsbAdd.PerformClick()
    End Sub

    Private Shared Function Documents(ByVal form As frmTransakcje, ByVal assetId As Integer) As DataRow()
        ' Filters the bound table in memory to one asset, sorted by numer_transakcji so index 0
        ' holds the lowest number; rows deleted from the table are not returned.
        Return CType(form.grdTransactions.DataSource, DataTable).Select("id_srodek_trwaly = " & assetId, "numer_transakcji")
    End Function

    <Fact>
    Public Sub DocumentsAreNumberedSavedFilteredEditedAndDeleted()
        Dim main As WinSigmaEST = Database.MainWindow()
        Dim assetId As Integer = Database.AddAsset("T", 1)
        ' A second asset gives the picker grid more than one row.
        Database.AddAsset("T", 2)
        ' Enter on a row above the last one picks that row.
        Dim picked As Integer = -1
        ' The dialog is created first and shown modally below, so the handler runs on the dialog's
        ' own message loop.
        Dim choosing As New frmSrodkiTrwaleWybor(Database.TestYear)
        Ui.OnForm(Of frmSrodkiTrwaleWybor)(Sub(picker)
                                               Dim grid As DataGridView = picker.grdPermanentAssets
                                               grid.Focus()
                                               grid.CurrentCell = grid.Rows(0).Cells(1)
                                               picked = CInt(grid.Rows(0).Cells("id_srodek_trwaly").Value)
                                               ' Enter goes through xdotool on the display rather
                                               ' than through code, so the grid's own key handling
                                               ' decides which row is picked.
                                               Process.Start("xdotool", "key Return")
                                           End Sub)
        choosing.ShowDialog()
        Assert.Equal(picked, choosing.GetCurrentPermanentAssetsId)
        ' Built with 1, unlike the opening balance test, which passes 0.
        Dim form As New frmTransakcje(main, 1)
        form.Show()
        ' The combo's SelectedValue at index 1 is read back after saving to count the saved rows
        ' of that type.
        form.cmbType.SelectedIndex = 1
        AddDocument(form, assetId)
        AddDocument(form, assetId)
        form.tsbSave.PerformClick()
        Dim type As Object = form.cmbType.SelectedValue
        Assert.Equal(2, CInt(Database.Scalar("Select count(*) From TTransakcje Where id_srodek_trwaly = @p0 And id_rodzaj_transakcji = @p1", assetId, type)))
        Dim numbers As Integer() = Documents(form, assetId).Select(Function(r) CInt(r("numer_transakcji"))).ToArray
        ' The earliest period name of the asset's documents must match EST_miesiace_nazwy for the
        ' test year with 0 as its second argument, and the two numbers must be consecutive, e.g. 7
        ' and 8.
        Assert.Equal(Database.Scalar("select dbo.EST_miesiace_nazwy(@p0,@p1) as miesiac", Database.TestYear, 0),
                     Database.Scalar("Select min(o.nazwa_okresu) From TTransakcje t Join TOkresy o On o.id_okres = t.id_okres Where t.id_srodek_trwaly = @p0", assetId))
        Assert.Equal(numbers(0) + 1, numbers(1))

        ' Filtering by the second number must leave one row; its uwagi is edited in the bound row,
        ' and saving must reach TTransakcje.
        form.txtNumber.Text = numbers(1).ToString
        form.btFilter.PerformClick()
        Dim second As DataRow = Documents(form, assetId).Single
        second("uwagi") = "Faktura 12"
        form.tsbSave.PerformClick()
        Assert.Equal("Faktura 12", Database.Scalar("Select uwagi From TTransakcje Where id_srodek_trwaly = @p0 And numer_transakcji = @p1", assetId, numbers(1)))

        form.txtNumber.Text = ""
        ' Clearing the number and filtering by klrst T brings back both documents.
        form.txtKlrst.Text = "T"
        form.btFilter.PerformClick()
        Assert.Equal(2, Documents(form, assetId).Length)
        ' A click on the second row's header under Mono: that row is selected, the current row stays the first.
        form.grdTransactions.CurrentCell = form.grdTransactions.Rows(0).Cells(2)
        form.grdTransactions.ClearSelection()
        form.grdTransactions.Rows(1).Selected = True
        ' The number is read from the selected row, not the current one, so the checks below show
        ' which row tsbDelete acts on.
        Dim selected As Integer = CInt(CType(form.grdTransactions.Rows(1).DataBoundItem, DataRowView)("numer_transakcji"))
        ' Armed before the click because the confirmation box is modal; OK confirms the delete.
        Ui.AnswerMessageBox(DialogResult.OK)
        form.tsbDelete.PerformClick()
        ' The grid keeps only the number that was not selected, and the table holds exactly one
        ' document of the asset with another number.
        Assert.Equal({numbers.Single(Function(n) n <> selected)}, Documents(form, assetId).Select(Function(r) CInt(r("numer_transakcji"))))
        Assert.Equal(1, CInt(Database.Scalar("Select count(*) From TTransakcje Where id_srodek_trwaly = @p0 And numer_transakcji <> @p1", assetId, selected)))
        form.Close()
    End Sub

    <Fact>
    Public Sub OpeningBalanceDocumentGoesToMonthZeroAsBO()
        Dim main As WinSigmaEST = Database.MainWindow()
        Dim assetId As Integer = Database.AddAsset("BO", 1)
        ' Built with 0 and no type chosen, yet the saved document must get symbol BO and a period
        ' whose miesiac is 0.
        Dim form As New frmTransakcje(main, 0)
        form.Show()
        AddDocument(form, assetId)
        Documents(form, assetId).Single()("wartosc_poczatkowa") = 1200D
        form.tsbSave.PerformClick()
        Assert.Equal("BO", Database.Scalar("Select r.symbol_transakcji From TTransakcje t Join TRodzajeTransakcji r On r.id_rodzaj_transakcji = t.id_rodzaj_transakcji Where t.id_srodek_trwaly = @p0", assetId))
        Assert.Equal(0, CInt(Database.Scalar("Select o.miesiac From TTransakcje t Join TOkresy o On o.id_okres = t.id_okres Where t.id_srodek_trwaly = @p0", assetId)))
        form.Close()
    End Sub

    <Fact>
    Public Sub ExportedDocumentsAreImportedIntoAnotherYearAndListedAsEvents()
        Database.MainWindow()
        Dim assetId As Integer = Database.AddAsset("X", 1)
        ' Inserts one document for each transaction type with symbol OT or LT in the month 3
        ' period of the asset's year, value 500; the type id doubles as numer_transakcji, so the
        ' two numbers differ.
        Database.Scalar("Insert Into TTransakcje (id_okres_bilansowy, id_okres, id_srodek_trwaly, id_rodzaj_transakcji, numer_transakcji, wartosc_poczatkowa) " &
                        "Select o.id_okres_bilansowy, o.id_okres, @p0, r.id_rodzaj_transakcji, r.id_rodzaj_transakcji, 500 From TOkresy o, TRodzajeTransakcji r " &
                        "Where o.id_okres_bilansowy = (Select id_okres_bilansowy From TSrodkiTrwale Where id_srodek_trwaly = @p0) And o.miesiac = 3 And r.symbol_transakcji In ('OT', 'LT')", assetId)
        ' Collects both document ids, OT first, as the comma-separated list that EST_ExportujXML
        ' takes.
        Dim ids As String = String.Join(",", {"OT", "LT"}.Select(Function(s) Database.Scalar("Select t.id_transakcja From TTransakcje t Join TRodzajeTransakcji r On r.id_rodzaj_transakcji = t.id_rodzaj_transakcji Where t.id_srodek_trwaly = @p0 And r.symbol_transakcji = @p1", assetId, s).ToString))

        Dim xml As String = CStr(Database.Scalar("select dbo.EST_ExportujXML(@p0) as miesiac", ids))
        ' Creates balance year 2040 and an asset X1 in it, so the exported documents have an asset
        ' to match on import.
        Database.Scalar("Exec EST_UtworzOkresBilansowy @p0, 1", 2040)
        Database.AddAsset("X", 1, 2040)
        ' A file whose last document is for an asset that the year does not hold is refused whole.
        Dim unknownAsset As String = xml.Replace("</dokumenty>", "<dokument klrst=""801"" numer_inwentarzowy=""2001"" nazwa=""Biurko"" rodzaj=""OT"" miesiac=""2"" data=""2026-02-11"" wartosc_poczatkowa=""800.00"" wartosc_umorzenia=""0.00"" wartosc_amortyzacji=""0.00""/></dokumenty>")
        ' The refusal comes as a SqlException naming the unmatched asset by klrst, inventory
        ' number and name, and nothing from the file is kept: no documents in 2040 and no asset
        ' with klrst 801.
        Dim refused As SqlClient.SqlException = Assert.Throws(Of SqlClient.SqlException)(Sub() Database.Scalar("exec EST_ImportujXML @p0,@p1 ", unknownAsset, 2040))
        Assert.Contains("klrst 801, numer inwentarzowy 2001 (Biurko)", refused.Message)
        Assert.Equal(0, CInt(Database.Scalar("Select count(*) From TTransakcje t Join TOkresyBilansowe b On b.id_okres_bilansowy = t.id_okres_bilansowy Where b.rok = 2040")))
        Assert.Equal(0, CInt(Database.Scalar("Select count(*) From TSrodkiTrwale Where klrst = '801'")))
        Database.Scalar("exec EST_ImportujXML @p0,@p1 ", xml, 2040)
        ' After the valid import, a call with DBNull follows; the DAO for 2040 then lists exactly
        ' two documents.
        Database.Scalar("exec EST_ImportujXML @p0,@p1 ", DBNull.Value, 2040)

        Dim dao As New TransactionsDAO
        dao.InitDAO(2040)
        Dim imported As DataTable = dao.GetDataTable
        Assert.Equal(2, imported.Rows.Count)
        ' The first imported row points at the 2040 asset X1 and at a month 3 period, as in the
        ' export.
        Assert.Equal("X Środek X1", Database.Scalar("Select klrst || ' ' || nazwa From TSrodkiTrwale Where id_srodek_trwaly = @p0", imported.Rows(0)("id_srodek_trwaly")))
        Assert.Equal(3, CInt(Database.Scalar("Select miesiac From TOkresy Where id_okres = @p0", imported.Rows(0)("id_okres"))))

        Dim events As New frmZdarzenia
        events.Show()
        ' frmZdarzenia must show a row whose column 4 reads Środek X1 and whose column 1 reads
        ' Przyjęcie środka trwałego.
        Assert.Contains(events.grdEvents.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(4).FormattedValue) = "Środek X1" AndAlso CStr(r.Cells(1).FormattedValue) = "Przyjęcie środka trwałego")
        events.Close()
    End Sub

End Class
