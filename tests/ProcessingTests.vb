''' <summary>
''' Drives the month close, balance transfer and backup forms the way their menus do, then checks
''' the results in the database and on disk. AddOpeningBalance seeds an asset with a BO transaction
''' in month 0 of its own balance period, and MonthOfDepreciation reads back the AM transaction of
''' one asset for a given month number. RunMonthForm reads the month label before pressing close or
''' undo, and primes an OK answer for the message that button raises. Months close in order, January
''' then February, and the undo acts on the latest closed month, so its label repeats February. The
''' transfer test first creates the 2035 period with EST_UtworzOkresBilansowy before moving assets
''' into it.
''' </summary>
Public Class ProcessingTests

    Private Shared Function MonthOfDepreciation(ByVal assetId As Integer, ByVal month As Integer) As Object
        Return Database.Scalar("Select t.wartosc_umorzenia From TTransakcje t Join TOkresy o On o.id_okres = t.id_okres Join TRodzajeTransakcji r On r.id_rodzaj_transakcji = t.id_rodzaj_transakcji " &
                               "Where t.id_srodek_trwaly = @p0 And o.miesiac = @p1 And r.symbol_transakcji = 'AM'", assetId, month)
    End Function

    Private Shared Sub AddOpeningBalance(ByVal assetId As Integer, ByVal value As Decimal)
        Database.Scalar("Insert Into TTransakcje (id_okres_bilansowy, id_okres, id_srodek_trwaly, id_rodzaj_transakcji, numer_transakcji, wartosc_poczatkowa) " &
                        "Select o.id_okres_bilansowy, o.id_okres, @p0, r.id_rodzaj_transakcji, 1, @p1 From TOkresy o, TRodzajeTransakcji r " &
                        "Where o.id_okres_bilansowy = (Select id_okres_bilansowy From TSrodkiTrwale Where id_srodek_trwaly = @p0) And o.miesiac = 0 And r.symbol_transakcji = 'BO'", assetId, value)
    End Sub

    ''' <summary>Runs the month close (True) or its undo (False) as the Przetwarzanie menu does.</summary>
    Private Shared Function RunMonthForm(ByVal main As WinSigmaEST, ByVal close As Boolean) As String
        Dim form As New frmZamkniecieMiesiaca(main, close)
        Dim month As String = form.lmiesiac.Text
        form.Show()
        Ui.AnswerMessageBox(DialogResult.OK)
        If close Then form.btnClose.PerformClick() Else form.btnBack.PerformClick()
        Return month
    End Function

    <Fact>
    Public Sub ClosingAMonthDepreciatesAndTheUndoRemovesIt()
        Dim main As WinSigmaEST = Database.MainWindow()
        Dim assetId As Integer = Database.AddAsset("D", 1)
        AddOpeningBalance(assetId, 1200D)

        Assert.Equal("Styczeń", RunMonthForm(main, True))
        Assert.Equal(12D, CDec(MonthOfDepreciation(assetId, 1)))
        Assert.Equal("Luty", RunMonthForm(main, True))
        Assert.Equal(12D, CDec(MonthOfDepreciation(assetId, 2)))

        Assert.Equal("Luty", RunMonthForm(main, False))
        Assert.Null(MonthOfDepreciation(assetId, 2))
        Assert.Equal(12D, CDec(MonthOfDepreciation(assetId, 1)))
        Assert.Equal("Luty", Database.Scalar("select dbo.EST_miesiace_nazwy(@p0,@p1) as miesiac", Database.TestYear, 0))
    End Sub

    <Fact>
    Public Sub TransferFillsTheLaterYearWithAssetsAndOpeningBalances()
        Dim main As WinSigmaEST = Database.MainWindow()
        Dim assetId As Integer = Database.AddAsset("P", 1)
        AddOpeningBalance(assetId, 800D)
        Database.Scalar("Exec EST_UtworzOkresBilansowy @p0, 1", 2035)
        Dim form As New frmPrzeniesienieBo(main)
        form.Show()
        form.cmbBalancePeriodsTo.SelectedValue = form.cmbBalancePeriodsFrom.SelectedValue
        Using boxes As New Ui.MessageBoxes
            form.btCreate.PerformClick()
            Assert.Contains("powinno być mniejsze", boxes.Texts.Single)
        End Using
        form.cmbBalancePeriodsTo.SelectedValue = 2035
        Ui.AnswerMessageBox(DialogResult.OK)
        form.btCreate.PerformClick()

        Dim dao As New PermanentAssetsDAO
        dao.InitDAO(2035)
        Dim moved As DataRow = dao.GetDataTable.Select("klrst = 'P'").Single
        Assert.Equal(800D, CDec(Database.Scalar("Select t.wartosc_poczatkowa From TTransakcje t Join TOkresy o On o.id_okres = t.id_okres Where t.id_srodek_trwaly = @p0 And o.miesiac = 0", moved("id_srodek_trwaly"))))
    End Sub

    <Fact>
    Public Sub BackupWritesTheTablesAndShowsItsProgress()
        Dim main As WinSigmaEST = Database.MainWindow()
        Dim form As New frmBackup(main)
        form.Show()
        Dim before As Integer = IO.Directory.GetFiles("/tmp/sigmaest-backup").Length
        form.MyButtonWykonaj.PerformClick()
        Assert.Contains("Zapisano tabelę ttransakcje", form.TextBoxTekst.Text)
        Assert.Equal("Zamknij", form.MyButtonWykonaj.Text)
        Assert.True(IO.Directory.GetFiles("/tmp/sigmaest-backup").Length > before)
        form.Close()
    End Sub

End Class
