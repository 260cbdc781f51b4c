''' <summary>
''' Drives the asset details form and the main window's search as a user would, by setting their
''' fields and clicking their buttons, then checks the result with direct queries on TSrodkiTrwale
''' through Database.Scalar. Each test connects first, either directly or through
''' Database.MainWindow. Each adds its own assets through Database.AddAsset, with classifiers that
''' no other test here uses.
''' </summary>
Public Class AssetTests

    <Fact>
    Public Sub AssetIsAddedEditedAndDeletedAndADuplicateIsRefused()
        Database.Connect()
        Dim id As Integer = Database.AddAsset("A1", 100)
        Dim dao As New PermanentAssetsDAO
        dao.InitDAO(Database.TestYear)

        Dim duplicate As New frmSrodkiTrwaleSzczegoly(dao, Database.TestYear)
        duplicate.Show()
        duplicate.txtClassificator.Text = "A1"
        duplicate.txtNumber.Text = "100"
        duplicate.txtName.Text = "Kopia"
        duplicate.txtPrice.Text = "10"
        duplicate.cmbAmortizationTypes.SelectedIndex = 1
        duplicate.btSave.PerformClick()
        ' AddAsset stored A1 with number 100 in the same year just above, so saving the same pair
        ' again must be refused, with the error shown on txtNumber.
        Assert.Equal("Istnieje już taki środek trwały", duplicate.ErrorProvider.GetError(duplicate.txtNumber))
        duplicate.Dispose()

        Dim edit As New frmSrodkiTrwaleSzczegoly(dao, id, Database.TestYear, False)
        edit.Show()
        edit.txtName.Text = "Komputer"
        edit.btSave.PerformClick()
        Assert.Equal("Komputer", Database.Scalar("Select nazwa From TSrodkiTrwale Where id_srodek_trwaly = @p0", id))

        dao.Delete(id)
        Assert.Equal(0, CInt(Database.Scalar("Select count(*) From TSrodkiTrwale Where id_srodek_trwaly = @p0", id)))
    End Sub

    <Fact>
    Public Sub EditingAskedBeforeClosingWithUnsavedChanges()
        Database.Connect()
        Dim id As Integer = Database.AddAsset("A2", 200)
        Dim dao As New PermanentAssetsDAO
        dao.InitDAO(Database.TestYear)
        Dim edit As New frmSrodkiTrwaleSzczegoly(dao, id, Database.TestYear, False)
        Assert.Equal({1, 1}, Ui.ClosingAChangedForm(edit, Sub() edit.txtName.Text = "Zmieniona", edit.btCancel))
        ' AddAsset named the asset "Środek " & klrst & number, here Środek A2200. An unchanged
        ' name therefore shows that the cancelled edit was not saved.
        Assert.Equal("Środek A2200", Database.Scalar("Select nazwa From TSrodkiTrwale Where id_srodek_trwaly = @p0", id))
    End Sub

    <Fact>
    Public Sub SearchFiltersTheAssetListByKlrst()
        Dim main As WinSigmaEST = Database.MainWindow()
        Database.AddAsset("S1", 1)
        ' An asset with no amortization type is listed too.
        Database.Scalar("Update TSrodkiTrwale Set id_klasyfikator_typ_amortyzacji = Null Where id_srodek_trwaly = @p0", Database.AddAsset("S2", 2))
        Dim application As frmAplikacja = main.MdiChildren.OfType(Of frmAplikacja).Single
        application.txtNumber.Text = "S2"
        application.btSearch.PerformClick()
        ' Every row except the grid's new-row placeholder must hold S2 in cell 1. So S1 is
        ' filtered out, and S2 stays in the list despite its null amortization type.
        Assert.Equal({"S2"}, application.grdPermanentAssets.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(1).Value)))
    End Sub

End Class
