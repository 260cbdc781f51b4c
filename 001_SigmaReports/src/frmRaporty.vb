''' <summary>
''' Lists report definitions in a tree under three folder nodes (local, remote and other) and opens
''' a preview form for the chosen one. The constructor chosen decides which sources exist: folders
''' scanned for .rdl files, and an optional XML config with show flags, a report server URL and
''' report entries. The Load handler creates the folder nodes, fills them from the folders and then
''' from the XML, and last removes any folder whose show flag is False. Each child node is added
''' with the current count of its matching list as key, just before the report is appended, so a
''' node's index equals its list position. Clicking a child records that index in one of three
''' selection fields, which the preview button then reads.
''' </summary>
Public Class frmRaporty

    ''' <summary>
    ''' Local-folder mode: only the local folder stays visible, because the other two show flags
    ''' keep their False defaults and no config path is set.
    ''' </summary>
    Sub New(ByVal localReportDir As String, ByRef connection As System.Data.SqlClient.SqlConnection)
        InitializeComponent()
        Try

            Me.Connection = connection

            ' A Nothing config path makes the Load handler skip all XML reading.
            Me.ConfigFilePath = Nothing
            Me.ReportConfigXml = Nothing
            Me.LocalReportDir = localReportDir

            Me.ShowLocalReportNode = True

            Me.LocalReportsList = New List(Of SigmaReport)
            Me.RemoteReportsList = New List(Of SigmaReport)
            Me.OtherReportsList = New List(Of SigmaReport)
        Catch ex As Exception
            MsgBox("Wystąpił błąd podczas tworzenia formatki frmReporty : " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Same as the previous constructor, plus a folder for other reports. The remote folder is
    ''' still hidden, since ShowRemoteReportNode stays False.
    ''' </summary>
    Sub New(ByVal localReportDir As String, ByVal othersReportDir As String, ByRef connection As System.Data.SqlClient.SqlConnection)
        InitializeComponent()
        'This call is required by the Windows Form Designer.

        Try
            Me.Connection = connection

            Me.ConfigFilePath = Nothing
            Me.ReportConfigXml = Nothing
            Me.LocalReportDir = localReportDir
            Me.OthersReportDir = othersReportDir

            Me.ShowLocalReportNode = True
            Me.ShowOtherReportNode = True

            Me.LocalReportsList = New List(Of SigmaReport)
            Me.RemoteReportsList = New List(Of SigmaReport)
            Me.OtherReportsList = New List(Of SigmaReport)
        Catch ex As Exception
            MsgBox("Wystąpił błąd podczas tworzenia formatki frmReporty : " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Full mode: reads the XML config at xmlPath and shows all three folders unless the config's
    ''' show flags turn them off during Load.
    ''' </summary>
    Sub New(ByVal xmlPath As String, ByVal localReportDir As String, ByVal othersReportDir As String, ByRef connection As System.Data.SqlClient.SqlConnection)
        InitializeComponent()

        'This call is required by the Windows Form Designer.
        Try
            Me.Connection = connection

            Me.ConfigFilePath = xmlPath
            ' If this line throws, the assignments below it are skipped, and that includes the
            ' report lists that Load fills.
            Me.ReportConfigXml = New ConfigXML(Me.ConfigFilePath)
            Me.LocalReportDir = localReportDir
            Me.OthersReportDir = othersReportDir

            Me.LocalReportsList = New List(Of SigmaReport)
            Me.RemoteReportsList = New List(Of SigmaReport)
            Me.OtherReportsList = New List(Of SigmaReport)

            Me.ShowLocalReportNode = True
            Me.ShowOtherReportNode = True
            Me.ShowRemoteReportNode = True

        Catch ex As Exception
            MsgBox("Wystąpił błąd podczas tworzenia formatki frmReporty : " & ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' These hold the position of the selected report in each list. After a tree click, at most one
    ''' of them is not -1, and btPreview_Click uses the first one that is set, checking local, then
    ''' remote, then other.
    ''' </summary>
    Private LocalSelectedIndex As Integer
    Private RemoteSelectedIndex As Integer
    Private OtherSelectedIndex As Integer
    ''' <summary>
    ''' Passed to the preview form for remote reports, in place of the SQL connection.
    ''' </summary>
    Private ReportServerUrl As String
    ''' <summary>
    ''' Positions in each list match the child-node indexes of the matching folder node.
    ''' </summary>
    Private LocalReportsList As List(Of SigmaReport)
    Private RemoteReportsList As List(Of SigmaReport)
    Private OtherReportsList As List(Of SigmaReport)
    Private ConfigFilePath As String
    Private LocalReportDir As String
    Private OthersReportDir As String
    Private ReportConfigXml As ConfigXML
    Private Connection As SqlClient.SqlConnection
    Private LocalReportsNode As TreeNode
    Private RemoteReportsNode As TreeNode
    Private OtherReportsNode As TreeNode
    ''' <summary>
    ''' The constructors set these to True for the sources they were given. Load removes the folder
    ''' node of any source whose flag is still False.
    ''' </summary>
    Private ShowLocalReportNode As Boolean = False
    Private ShowRemoteReportNode As Boolean = False
    Private ShowOtherReportNode As Boolean = False
    Private Sub frmRaporty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The button stays disabled until a report node is clicked, so the selection fields,
            ' which start at 0, are not read before a click sets them.
            Me.btPreview.Enabled = False

            ' The keys L, R and O are what tvReports_NodeMouseClick compares to find which list a
            ' child node belongs to.
            Me.LocalReportsNode = Me.tvReports.Nodes.Add("L", "Raporty Localne", "folder", "folder_explore")
            Me.RemoteReportsNode = Me.tvReports.Nodes.Add("R", "Raporty Zdalne", "folder", "folder_explore")
            Me.OtherReportsNode = Me.tvReports.Nodes.Add("O", "Raporty Pozostałe", "folder", "folder_explore")

            ' Folder scans run before the XML flags are read. Their reports are still listed when
            ' the config hides that folder, but the whole folder node is removed further down.
            If Not Me.LocalReportDir Is Nothing Then
                Me.LoadLocalReportsUnderDirectory()
            End If
            If Not Me.OthersReportDir Is Nothing Then
                Me.LoadOthersReportsUnderDirectory()
            End If
            If Not Me.ConfigFilePath Is Nothing Then

                Dim ReportsConfig As ConfigXML = Me.ReportConfigXml.GetSection("reports")


                If Not ReportsConfig.GetSection("showLocalReports") Is Nothing Then
                    Dim tempValue As String = ReportsConfig.GetSection("showLocalReports").GetValue
                    ' A flag hides its folder only when its upper-cased value equals N. So "n" and
                    ' "N" hide it, and any other value keeps the constructor's setting.
                    If NO.Equals(tempValue.ToUpper) Then
                        ShowLocalReportNode = False
                    End If
                End If
                If Not ReportsConfig.GetSection("showRemoteReports") Is Nothing Then
                    Dim tempValue As String = ReportsConfig.GetSection("showRemoteReports").GetValue
                    If NO.Equals(tempValue.ToUpper) Then
                        ShowRemoteReportNode = False
                    End If
                End If
                If Not ReportsConfig.GetSection("showOtherReports") Is Nothing Then

                    Dim tempValue As String = ReportsConfig.GetSection("showOtherReports").GetValue
                    If NO.Equals(tempValue.ToUpper) Then
                        ShowOtherReportNode = False
                    End If
                End If

                If Not ReportsConfig.GetSection("reportServer") Is Nothing Then
                    Me.ReportServerUrl = ReportsConfig.GetSection("reportServer").GetValue
                End If

                ' Config entries come after any scanned files, so their indexes continue from the
                ' lists' existing counts. For example, with two .rdl files found, the first local
                ' XML entry gets key and index 2.
                Me.LoadReportsFromXml()
            End If
            ' Folders are removed only at this point, after both scanning and XML loading have had
            ' the chance to add child nodes to every folder.
            If Not ShowLocalReportNode Then
                Me.tvReports.Nodes.Remove(Me.LocalReportsNode)
            End If
            If Not ShowOtherReportNode Then
                Me.tvReports.Nodes.Remove(Me.OtherReportsNode)
            End If
            If Not ShowRemoteReportNode Then
                Me.tvReports.Nodes.Remove(Me.RemoteReportsNode)
            End If
        Catch ex As Exception
            MsgBox("Wystąpił błąd podczas incializacji formatki frmReporty : " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a SigmaReport for each report element under reports and sends it to a list by its
    ''' type text. Types other than Local, Remote and Other are skipped without notice.
    ''' </summary>
    Private Sub LoadReportsFromXml()
        Dim ReportsConfig As ConfigXML = Me.ReportConfigXml.GetSection("reports")
        Dim reportList As ArrayList = ReportsConfig.GetSections("report")
        For Each ReportConfig As ConfigXML In reportList
            Dim reportName As String = ReportConfig.GetSection("name").GetValue
            Dim reportType As String = ReportConfig.GetSection("type").GetValue
            Dim reportPath As String = ReportConfig.GetSection("path").GetValue
            Dim report As SigmaReport

            ' The comparison is exact and case-sensitive against the constants.
            If reportType = LOCAL_REPORT Then
                report = New SigmaReport(reportType, reportName, reportPath, Me.Connection)
                ' Only local entries call LoadDefinition. Remote entries receive just the server
                ' URL when previewed.
                report.LoadDefinition()
                ' The report is added to the list even when no node is added. In that case Load
                ' removes the whole folder, so no visible node refers to a shifted index.
                If Me.ShowLocalReportNode Then
                    Me.LocalReportsNode.Nodes.Add(Me.LocalReportsList.Count.ToString, report.GetReportName, "report", "report")
                End If
                Me.LocalReportsList.Add(report)
            ElseIf reportType = REMOTE_REPORT Then

                report = New SigmaReport(reportType, reportName, reportPath, Me.Connection)
                If Me.ShowRemoteReportNode Then
                    Me.RemoteReportsNode.Nodes.Add(Me.RemoteReportsList.Count.ToString, report.GetReportName, "report", "report")
                End If
                Me.RemoteReportsList.Add(report)
            ElseIf reportType = OTHER_REPORT Then

                report = New SigmaReport(reportType, reportName, reportPath, Me.Connection)
                If Me.ShowOtherReportNode Then
                    Me.OtherReportsNode.Nodes.Add(Me.OtherReportsList.Count.ToString, report.GetReportName, "report", "report")
                End If
                Me.OtherReportsList.Add(report)

            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds one local report for each .rdl file directly inside LocalReportDir, with the file name
    ''' (extension included) as its name. Subfolders are not searched.
    ''' </summary>
    Private Sub LoadLocalReportsUnderDirectory()

        Dim FilesColl As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        FilesColl = My.Computer.FileSystem.GetFiles(Me.LocalReportDir, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.rdl")
        For Each filePath As String In FilesColl
            Dim fileName As String = My.Computer.FileSystem.GetName(filePath)

            Dim LocalReportDef As New SigmaReport(LOCAL_REPORT, fileName, filePath, Connection)
            ' The node text below is taken from GetReportName, read after LoadDefinition has run.
            LocalReportDef.LoadDefinition()

            Me.LocalReportsNode.Nodes.Add(Me.LocalReportsList.Count.ToString, LocalReportDef.GetReportName, "report", "report")
            Me.LocalReportsList.Add(LocalReportDef)
        Next

    End Sub
    ''' <summary>
    ''' Same scan as the local one, but over OthersReportDir, filling the other list and folder.
    ''' </summary>
    Private Sub LoadOthersReportsUnderDirectory()
        Dim FilesColl As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        FilesColl = My.Computer.FileSystem.GetFiles(Me.OthersReportDir, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.rdl")
        For Each filePath As String In FilesColl
            Dim fileName As String = My.Computer.FileSystem.GetName(filePath)

            Dim OtherReportDef As New SigmaReport(OTHER_REPORT, fileName, filePath, Connection)
            OtherReportDef.LoadDefinition()

            Me.OtherReportsNode.Nodes.Add(Me.OtherReportsList.Count.ToString, OtherReportDef.GetReportName, "report", "report")
            Me.OtherReportsList.Add(OtherReportDef)
        Next
    End Sub


    ''' <summary>
    ''' Opens a preview window owned by this form without blocking it. Local and other reports are
    ''' given the SQL connection, and remote reports are given the server URL.
    ''' </summary>
    Private Sub btPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPreview.Click
        Dim frmPodgladRaportu As frmPodgladRaportu

        If Me.LocalSelectedIndex = -1 And Me.RemoteSelectedIndex = -1 And Me.OtherSelectedIndex = -1 Then
            MsgBox("Musisz wybrać raport z listy !", vbExclamation)
            Exit Sub
        Else
            If Me.LocalSelectedIndex <> -1 Then
                Dim report As SigmaReport = Me.LocalReportsList.Item(Me.LocalSelectedIndex)
                frmPodgladRaportu = New frmPodgladRaportu(report, Me.Connection)
                frmPodgladRaportu.Show(Me)
            ElseIf Me.RemoteSelectedIndex <> -1 Then
                Dim report As SigmaReport = Me.RemoteReportsList.Item(Me.RemoteSelectedIndex)
                frmPodgladRaportu = New frmPodgladRaportu(report, Me.ReportServerUrl)
                frmPodgladRaportu.Show(Me)
            ElseIf Me.OtherSelectedIndex <> -1 Then
                Dim report As SigmaReport = Me.OtherReportsList.Item(Me.OtherSelectedIndex)
                frmPodgladRaportu = New frmPodgladRaportu(report, Me.Connection)
                frmPodgladRaportu.Show(Me)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Keeps the selection fields and the preview button in step with the clicked node, and marks
    ''' the folder holding the selection with the folder_explore image.
    ''' </summary>
    Private Sub tvReports_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvReports.NodeMouseClick

        Dim node As TreeNode = e.Node

        ' All folders are reset first, so afterwards only the folder just clicked, or the parent
        ' of the clicked report, shows the explore image.
        Me.LocalReportsNode.ImageKey = "folder"
        Me.RemoteReportsNode.ImageKey = "folder"
        Me.OtherReportsNode.ImageKey = "folder"

        If Not node.Parent Is Nothing Then

            Dim parentNode As TreeNode = node.Parent


            If parentNode.Name = "L" Then

                ' node.Index is the node's position among its siblings, which equals its list
                ' position. For example, the third child under L selects LocalReportsList item 2.
                Me.LocalSelectedIndex = node.Index
                Me.RemoteSelectedIndex = -1
                Me.OtherSelectedIndex = -1
                Me.btPreview.Enabled = True
            ElseIf parentNode.Name = "R" Then
                Me.LocalSelectedIndex = -1
                Me.RemoteSelectedIndex = node.Index
                Me.OtherSelectedIndex = -1
                Me.btPreview.Enabled = True
            ElseIf parentNode.Name = "O" Then
                Me.LocalSelectedIndex = -1
                Me.RemoteSelectedIndex = -1
                Me.OtherSelectedIndex = node.Index
                Me.btPreview.Enabled = True
            End If
            parentNode.ImageKey = "folder_explore"
        Else
            node.ImageKey = "folder_explore"
            ' The selection fields keep their old values here. Disabling the button is what stops
            ' the previous selection from being previewed.
            Me.btPreview.Enabled = False
        End If
    End Sub
End Class
