Imports Microsoft.Reporting.WinForms
Imports SigmaReports

Public Class ReportTests

    ''' <summary>
    ''' Relative path of the asset card definition that several tests load.
    ''' </summary>
    Private Const CardPath As String = "Raporty\Karta środka Trwałego.rdl"

    ''' <summary>A report of the transaction types whose symbols a multi-value parameter lists.</summary>
    Private Shared Function TypesReport() As String
        ' The file is rewritten in the temp folder on each call. Its multi-value symbole parameter
        ' defaults to OT and LT, and the query takes that list through In (@symbole).
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "rodzaje.rdl")
        IO.File.WriteAllText(path,
            "<Report><ReportParameters><ReportParameter Name=""symbole""><DataType>String</DataType><MultiValue>true</MultiValue>" &
            "<DefaultValue><Values><Value>OT</Value><Value>LT</Value></Values></DefaultValue></ReportParameter></ReportParameters>" &
            "<DataSets><DataSet Name=""Rodzaje""><Query><QueryParameters><QueryParameter Name=""@symbole""><Value>=Parameters!symbole.Value</Value>" &
            "</QueryParameter></QueryParameters><CommandText>Select symbol_transakcji From TRodzajeTransakcji Where symbol_transakcji In (@symbole) Order By 1</CommandText>" &
            "</Query></DataSet></DataSets></Report>")
        Return path
    End Function

    <Fact>
    Public Sub DefinitionGivesParametersTypesQueriesAndTheirMapping()
        ' No connection is given, since only the definition is read here.
        Dim report As New SigmaReport("Local", "Karta", CardPath, Nothing)
        report.LoadDefinition()
        ' Parameter names come in definition order. rok is typed Integer and reports as empty
        ' until a value is set.
        Assert.Equal({"id_srodek_trwaly", "rok"}, report.GetReportParameterNames)
        Assert.Equal("Integer", report.GetParameterType("rok"))
        Assert.True(report.IsEmptyParameter("rok"))
        Assert.Equal({"SrodekTrwaly", "Dokumenty"}, report.GetDataSets.Select(Function(d) d.GetName))
        ' Index 1 is Dokumenty, the second data set. Its query parameters map to report parameters
        ' by name, so setting rok to 2031 makes @rok yield 2031.
        Dim documents As ReportDataSet = report.GetDataSets(1)
        Assert.Contains("From TTransakcje t", documents.GetSql)
        Assert.Equal({"@id_srodek_trwaly", "@rok"}, documents.GetParameterNames)
        report.SetReportParameterValue("rok", "2031")
        Assert.Equal("rok", report.GetReportParameterName("Dokumenty", "@rok"))
        Assert.Equal("2031", report.GetDataSetParameterValue("Dokumenty", "@rok"))

        Dim types As New SigmaReport("Local", "Rodzaje", TypesReport(), Nothing)
        types.LoadDefinition()
        ' A multi-value default comes back as a String array, OT then LT, in definition order.
        Assert.Equal({"OT", "LT"}, CType(types.GetDataSetParameterValue("Rodzaje", "@symbole"), String()))
        ' The literal list takes the place of @symbole in the query text, so the SQL ends with In
        ' ('OT','LT').
        types.GetDataSets(0).ReplaceInClauseParam("symbole", "'OT','LT'")
        Assert.EndsWith("In ('OT','LT') Order By 1", types.GetDataSets(0).GetSql)
    End Sub

    <Fact>
    Public Sub ReportListComputesAParameterDefaultGivenAsAnExpression()
        ' The default of rok is the expression =Year(Now) - 1. The list must evaluate it when the
        ' form is shown, giving last year's number as text.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "raporty-wyrazenie")
        IO.Directory.CreateDirectory(folder)
        IO.File.WriteAllText(IO.Path.Combine(folder, "rok.rdl"),
            "<Report><ReportParameters><ReportParameter Name=""rok""><DataType>Integer</DataType>" &
            "<DefaultValue><Values><Value>=Year(Now) - 1</Value></Values></DefaultValue></ReportParameter></ReportParameters></Report>")
        Dim list As New frmRaporty(folder, Nothing)
        Using boxes As New Ui.MessageBoxes
            list.Show()
            Assert.Empty(boxes.Texts)
        End Using
        ' LocalReportsList is private, so reflection reads it to check the computed default.
        Dim reports As List(Of SigmaReport) = CType(GetType(frmRaporty).GetField("LocalReportsList", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(list), List(Of SigmaReport))
        Assert.Equal((Date.Today.Year - 1).ToString, reports.Single.GetReportParameterValue("rok"))
        list.Close()

        ' An expression that does not compile is named in a message.
        IO.File.WriteAllText(IO.Path.Combine(folder, "rok.rdl"), IO.File.ReadAllText(IO.Path.Combine(folder, "rok.rdl")).Replace("Year(Now)", "Year(Nowx)"))
        Dim failing As New frmRaporty(folder, Nothing)
        Using boxes As New Ui.MessageBoxes
            failing.Show()
            Assert.Contains("Year(Nowx) - 1", boxes.Texts.Single)
        End Using
        failing.Close()
    End Sub

    <Fact>
    Public Sub PreviewFillsTheViewerWithTheRowsOfEachQuery()
        Database.Connect()
        Dim assetId As Integer = Database.AddAsset("R", 7)
        Dim parameters As New Dictionary(Of String, Object) From {{"id_srodek_trwaly", assetId}, {"rok", Database.TestYear}}
        Dim preview As New frmPodgladRaportu(CardPath, SigmaEST.GetSqlConnection(), parameters)
        preview.Show()
        ' DataSources(0) holds the SrodekTrwaly rows. AddAsset("R", 7) gave the asset the name
        ' Środek R7, so exactly one row with that name must appear, and the rendered text must
        ' contain it as well.
        Dim asset As DataTable = CType(preview.viewer.LocalReport.DataSources(0).Value, DataTable)
        Assert.Equal("Środek R7", asset.Rows.Cast(Of DataRow).Single()("nazwa"))
        Assert.Contains("Środek R7", preview.viewer.ReportText)
        preview.Close()

        Dim types As New SigmaReport("Local", "Rodzaje", TypesReport(), SigmaEST.GetSqlConnection())
        types.LoadDefinition()
        ' With no parameters supplied, the preview asks for them through frmParametryRaportu. OK
        ' accepts the OT and LT defaults, and Order By 1 returns LT before OT.
        Dim listed As New frmPodgladRaportu(types, SigmaEST.GetSqlConnection())
        Ui.OnForm(Of frmParametryRaportu)(Sub(f) f.btOK.PerformClick())
        listed.Show()
        Dim rows As DataTable = CType(listed.viewer.LocalReport.DataSources(0).Value, DataTable)
        Assert.Equal({"LT", "OT"}, rows.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        listed.Close()
    End Sub

    <Fact>
    Public Sub PrintButtonShowsTheSelectedAssetsCardWithoutAsking()
        Dim main As WinSigmaEST = Database.MainWindow()
        Database.AddAsset("K", 3)
        Dim application As frmAplikacja = main.MdiChildren.OfType(Of frmAplikacja).Single
        application.txtNumber.Text = "K"
        application.btSearch.PerformClick()
        ' Selecting a cell in row 0 makes the K3 asset current. The print button must then open
        ' its card preview without any parameter form.
        application.grdPermanentAssets.CurrentCell = application.grdPermanentAssets.Rows(0).Cells(3)
        application.tsBtnPrint.PerformClick()
        ' Only the visible preview is taken from the open forms.
        Dim card As frmPodgladRaportu = System.Windows.Forms.Application.OpenForms.OfType(Of frmPodgladRaportu).Single(Function(f) f.Visible)
        Assert.Contains("Środek K3", card.viewer.ReportText)
        card.Close()
    End Sub

    <Fact>
    Public Sub CancelOnTheFirstAskClosesThePreview()
        Database.Connect()
        Dim report As New SigmaReport("Local", "Karta", CardPath, SigmaEST.GetSqlConnection())
        report.LoadDefinition()
        Dim preview As New frmPodgladRaportu(report, SigmaEST.GetSqlConnection())
        ' Cancel on the parameter form, the first question asked, must set DoNotViewReport and
        ' leave the preview hidden.
        Ui.OnForm(Of frmParametryRaportu)(Sub(f) f.btCancel.PerformClick())
        preview.Show()
        Assert.True(preview.DoNotViewReport)
        Assert.False(preview.Visible)
    End Sub

    <Fact>
    Public Sub ReportListShowsTheAssetCardAndTheExampleConfigurationsThreeKinds()
        ' The reports folder is passed twice, and the card must be listed under both the L and the
        ' O node.
        Dim folders As New frmRaporty(SigmaEST.GetPathToReports(), SigmaEST.GetPathToReports(), Nothing)
        folders.Show()
        For Each kind As String In {"L", "O"}
            Assert.Contains("Karta środka Trwałego.rdl", folders.tvReports.Nodes(kind).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Next
        folders.Close()

        ' The example reports.xml must produce exactly one report under each of the L, R and O
        ' nodes.
        Dim configured As New frmRaporty(IO.Path.GetFullPath("..\..\..\..\001_SigmaReports\example\reports.xml"), Nothing, Nothing, Nothing)
        configured.Show()
        Assert.Equal({1, 1, 1}, {"L", "R", "O"}.Select(Function(k) configured.tvReports.Nodes(k).Nodes.Count))
        configured.Close()

        ' A configuration of local reports only, with no report server.
        Dim localOnly As String = IO.Path.Combine(IO.Path.GetTempPath(), "reports-local.xml")
        ' Removing the reportServer element leaves a configuration of local reports only. It must
        ' load with no message box and keep its one L report.
        IO.File.WriteAllText(localOnly, IO.File.ReadAllText(IO.Path.GetFullPath("..\..\..\..\001_SigmaReports\example\reports.xml")).Replace("<reportServer>http://localhost/ReportServer</reportServer>", ""))
        Dim withoutServer As New frmRaporty(localOnly, Nothing, Nothing, Nothing)
        Using boxes As New Ui.MessageBoxes
            withoutServer.Show()
            Assert.Empty(boxes.Texts)
        End Using
        Assert.Equal(1, withoutServer.tvReports.Nodes("L").Nodes.Count)
        withoutServer.Close()

        ' A Remote report is named by a server path instead of a file. The viewer text must name
        ' both the server and that path.
        Dim remote As New frmPodgladRaportu(New SigmaReport("Remote", "Zestawienie", "/Sigma/Zestawienie", Nothing), "http://localhost/ReportServer")
        remote.Show()
        Assert.Contains("http://localhost/ReportServer", remote.viewer.ReportText)
        Assert.Contains("/Sigma/Zestawienie", remote.viewer.ReportText)
        remote.Close()
    End Sub

End Class
