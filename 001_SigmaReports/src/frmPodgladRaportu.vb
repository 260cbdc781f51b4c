' A Windows Forms window that shows a Reporting Services report in a ReportViewer. A report can be
' rendered locally from a definition file, with its data fetched over a SQL connection, or
' rendered by a report server from a URL and path. The constructors only store the report, the
' connection, the parameter list and whether a parameter dialog is needed. The Load handler then
' chooses the path. For local reports, each SigmaReport dataset gets its own SqlCommand built from
' the report's parameter values, and each filled table is attached to the viewer under the dataset
' name. ShowLocalReport and DoNotViewReport are public, so code holding the form can rerun the
' report or stop it from being shown.
Imports Microsoft.Reporting.WinForms

Public Class frmPodgladRaportu

    Private ParameterList As List(Of Microsoft.Reporting.WinForms.ReportParameter)
    Private ReportPath As String
    Private ServerUrl As String
    Private ReportType As String
    Private CurrentReport As SigmaReport
    Private ReportConnection As SqlClient.SqlConnection
    Private ShowParameterForm As Boolean
    ''' <summary>
    ''' Checked in Load after the parameter dialog returns; when True, the form closes and the final
    ''' RefreshReport is skipped. Nothing in this form sets it.
    ''' </summary>
    Public DoNotViewReport As Boolean = False

    '' parametry i sciezka do lokalnego raportu jest przekazywana jako konstruktor
    Public Sub New(ByVal path As String, ByRef Connection As SqlClient.SqlConnection)
        Me.InitializeComponent()
        ' Sets up a local report that uses the parameter dialog. The definition is loaded here so
        ' that Load can ask it for parameter names. Any error is shown in a message box and leaves
        ' the form only partly set up.
        Try
            Me.ReportConnection = Connection

            ParameterList = New List(Of ReportParameter)

            Me.ReportPath = path
            ReportType = LOCAL_REPORT
            ShowParameterForm = True

            CurrentReport = New SigmaReport(LOCAL_REPORT, Me.Name, path, Me.ReportConnection)
            CurrentReport.LoadDefinition()
        Catch ex As Exception
            MsgBox("Wystąpił błąd podczas incializacji formatki frmPodgladRaportu : " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    '' tylko opcja dla raportów serwerowych teraz
    Public Sub New(ByRef Report As SigmaReport, ByVal reportServerUrl As String)
        ' Unlike the path-based constructors, this one does not call LoadDefinition, so the report
        ' is used in whatever state it arrives. ServerUrl is set only here, and LoadRemoteReport
        ' needs it.
        Me.InitializeComponent()

        Me.CurrentReport = Report
        Me.ParameterList = New List(Of Microsoft.Reporting.WinForms.ReportParameter)
        Me.ReportPath = Report.GetPath
        Me.ServerUrl = reportServerUrl
        Me.ShowParameterForm = True
        If Report.IsLocal Then
            Me.ReportType = LOCAL_REPORT
        Else
            Me.ReportType = REMOTE_REPORT
        End If

    End Sub

    Public Sub New(ByRef Report As SigmaReport, ByRef Connection As SqlClient.SqlConnection)
        ' Keeps a connection for the dataset queries instead of a server URL. The report type
        ' still follows Report.IsLocal.
        Me.InitializeComponent()

        Me.CurrentReport = Report
        Me.ReportConnection = Connection
        Me.ParameterList = New List(Of Microsoft.Reporting.WinForms.ReportParameter)
        Me.ReportPath = Report.GetPath
        Me.ShowParameterForm = True
        If Report.IsLocal Then
            Me.ReportType = LOCAL_REPORT
        Else
            Me.ReportType = REMOTE_REPORT
        End If

    End Sub

    Public Sub New(ByVal path As String, ByRef connection As SqlClient.SqlConnection, ByRef reportParameters As List(Of Microsoft.Reporting.WinForms.ReportParameter))
        ' Parameters are supplied up front, so ShowParameterForm is False. Load then copies each
        ' parameter into the report before rendering.
        Me.InitializeComponent()
        Try
            ReportConnection = connection

            Me.ReportPath = path
            Me.ReportType = LOCAL_REPORT
            Me.ParameterList = reportParameters
            Me.ShowParameterForm = False

            CurrentReport = New SigmaReport(LOCAL_REPORT, Me.Name, path, ReportConnection)
            CurrentReport.LoadDefinition()
        Catch ex As Exception
            MsgBox("Wystąpił błąd podczas incializacji formatki frmPodgladRaportu : " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Public Sub New(ByVal path As String, ByRef connection As SqlClient.SqlConnection, ByRef parameters As Dictionary(Of String, Object))
        Me.InitializeComponent()
        Try
            ReportConnection = connection

            Me.ReportPath = path
            Me.ReportType = LOCAL_REPORT
            ' Each dictionary value becomes a single-valued string parameter via ToString. For
            ' example, key Id with value 5 gives ReportParameter("Id", "5"). A Nothing value makes
            ' ToString throw, and the Catch reports it.
            Dim repParams As New List(Of ReportParameter)
            For Each kvp As KeyValuePair(Of String, Object) In parameters
                Dim paramName As String = kvp.Key
                Dim paramVal As String = kvp.Value.ToString
                repParams.Add(New ReportParameter(paramName, paramVal))
            Next
            Me.ParameterList = repParams
            Me.ShowParameterForm = False

            CurrentReport = New SigmaReport(LOCAL_REPORT, Me.Name, path, ReportConnection)
            CurrentReport.LoadDefinition()
        Catch ex As Exception
            MsgBox("Wystąpił błąd podczas incializacji formatki frmPodgladRaportu : " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub frmPodgladRaportu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Remote reports go straight to the server viewer with the stored parameter list and skip
        ' all local parameter handling.
        If ReportType = REMOTE_REPORT Then ' jesli pobieramy raport z serwera

            LoadRemoteReport()


        Else

            If ShowParameterForm Then

                ' When the report has parameters, the modal dialog runs first and may set
                ' DoNotViewReport, which closes the form. Without parameters, the button is
                ' disabled and LoadLocalReport prompts only for empty dataset parameters.
                If CurrentReport.GetReportParameterNames.Count > 0 Then
                    LoadReportParametersForm(True)
                    If DoNotViewReport Then Me.Close()
                Else
                    btParameters.Enabled = False
                    LoadLocalReport()
                End If
            Else

                ' Only the first value of each supplied parameter is copied into the report. The
                ' dataset queries therefore see one value per parameter, while the viewer receives
                ' the full list.
                For Each param As Microsoft.Reporting.WinForms.ReportParameter In ParameterList
                    CurrentReport.SetReportParameterValue(param.Name, param.Values(0))
                Next
                ShowLocalReport(ParameterList)

            End If


        End If
        ' This refresh also runs after LoadLocalReport or ShowLocalReport has already refreshed
        ' the viewer.
        If Not DoNotViewReport Then
            Me.viewer.RefreshReport()
        End If


    End Sub

    Private Sub LoadReportParametersForm(ByVal isFirstStart As Boolean)
        ' isFirstStart is True only when called from Load and False when called from the
        ' Parameters button.
        Dim frm As New frmParametryRaportu(CurrentReport, Me, isFirstStart)
        frm.ShowDialog(Me)
    End Sub

    Public Sub ShowLocalReport(ByRef parameters As List(Of ReportParameter))
        Try
            ' Clearing first keeps a rerun from adding a second data source with the same name.
            viewer.LocalReport.DataSources.Clear()

            viewer.ProcessingMode = ProcessingMode.Local
            viewer.LocalReport.ReportPath = CurrentReport.GetPath
            viewer.LocalReport.SetParameters(parameters)


            ' For each dataset, the loop builds a command and resolves every query parameter
            ' through the report parameter it maps to. It then fills a DataSet and registers the
            ' first table under the dataset name, which the definition refers to.
            For Each ds As ReportDataSet In CurrentReport.GetDataSets


                Dim reportCommand As New System.Data.SqlClient.SqlCommand
                reportCommand.Connection = ReportConnection
                reportCommand.CommandTimeout = 180 ' maxymalne wykonywanie zapytania ustawione 180 sekund
                ' tworzenie parametrow query
                For Each param As String In ds.GetParameterNames
                    Dim paramValue As Object
                    Dim paramName As String = CurrentReport.GetReportParameterName(ds.GetName, param)
                    Dim paramType As String = CurrentReport.GetParameterType(paramName)

                    ' An empty mapped parameter aborts the whole run: the form closes, and no data
                    ' sources are added for this dataset or any later one.
                    If Not CurrentReport.IsEmptyParameter(paramName) Then
                        paramValue = CurrentReport.GetDataSetParameterValue(ds.GetName, param)
                    Else
                        MsgBox("Uruchomienie raportu jest niemożliwe bez wymaganego parametru " & param, MsgBoxStyle.Exclamation)
                        Me.Close()
                        Exit Sub
                    End If

                    ' A String() value marks a multi-value parameter, which cannot be bound as one
                    ' SqlParameter. The IN list is therefore written into the dataset SQL through
                    ' ReplaceInClauseParam before GetSql is read below.
                    If TypeOf paramValue Is String() Then
                        If paramType = "String" Then
                            Dim sb As New Text.StringBuilder()
                            Dim first As Boolean = True
                            ' jest to parametr wielowartosciowy typu in
                            For Each v As String In paramValue ' kazdy parametr reprezentowany jest w formularzu jako string
                                If Not first Then
                                    sb.Append(",")
                                End If
                                ' Each value is quoted and any embedded quotes are doubled. For
                                ' example, O'Neil and Smith become 'O''Neil','Smith'.
                                sb.Append("'" & Replace(v, "'", "''") & "'")
                                first = False
                            Next
                            Dim strInClause As String = sb.ToString
                            ds.ReplaceInClauseParam(paramName, strInClause)
                        Else '' dla innych typów , które nie są stringiem
                            Dim values As String() = CType(paramValue, String())
                            Dim placeholders As New List(Of String)
                            For i As Integer = 0 To values.Length - 1
                                ' Non-string types get one SqlParameter per value instead. For a
                                ' parameter @id with values 3 and 7, the list becomes
                                ' @id_in0,@id_in1, bound to "3" and "7" as strings.
                                Dim placeholder As String = "@" & param.TrimStart("@"c) & "_in" & i.ToString()
                                placeholders.Add(placeholder)
                                reportCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter(placeholder, values(i)))
                            Next
                            Dim strInClause As String = String.Join(",", placeholders)
                            ds.ReplaceInClauseParam(paramName, strInClause)
                        End If

                    Else ' pozostale przypadki
                        ' A single value binds directly under the dataset's own parameter name.
                        reportCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter(param, paramValue))

                    End If
                Next
                ' CommandText is assigned only now, after the IN-list replacements, so the
                ' rewritten SQL is the one that runs.
                reportCommand.CommandText = ds.GetSql()

                Dim reportDSAdapter As New System.Data.SqlClient.SqlDataAdapter(reportCommand)
                Dim adapterDS = New System.Data.DataSet

                ' Fill runs the query on ReportConnection and opens and closes the connection
                ' itself if it is closed. The 180-second timeout set above applies.
                reportDSAdapter.Fill(adapterDS)

                viewer.LocalReport.DataSources.Add( _
                    New ReportDataSource(ds.GetName(), adapterDS.Tables(0)))


            Next

            Me.viewer.RefreshReport()

        Catch ex As Exception
            ' Any failure, including a query error, ends in a message box. Data sources added
            ' before the failure stay on the viewer.
            MsgBox("Blad uruchomienia raportu " & ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try
    End Sub

    Private Sub LoadRemoteReport()
        ' Remote mode sets only the URL, path and parameters; the report server processes the
        ' report.
        viewer.ProcessingMode = ProcessingMode.Remote

        ' Set the report server URL and report path
        viewer.ServerReport.ReportServerUrl = New Uri(Me.ServerUrl)
        viewer.ServerReport.ReportPath = Me.ReportPath

        ' Set the report parameters for the report
        viewer.ServerReport.SetParameters(Me.ParameterList)


        '' refresh viewer.
        viewer.RefreshReport()

    End Sub

    Private Sub LoadLocalReport()
        Try
            ' Builds the viewer's parameter list from the report. Empty parameters are asked for
            ' with InputBox and written back so the dataset queries below see them. Filled
            ' parameters are reused as they are.
            Dim paramList As New List(Of ReportParameter)

            For Each param As String In CurrentReport.GetReportParameterNames
                If CurrentReport.IsEmptyParameter(param) Then
                    Dim val As String = InputBox("Podaj wartosc parametru " & param)
                    ' InputBox returns an empty string on Cancel, so both cancelling and entering
                    ' nothing stop the report.
                    If val = "" Then
                        MsgBox("Uruchomienie raportu jest niemożliwe bez wymaganego parametru", MsgBoxStyle.Exclamation, TITLE)
                        Me.Close()
                        Exit Sub
                    End If
                    CurrentReport.SetReportParameterValue(param, val)
                    paramList.Add(New ReportParameter(param, val))

                Else
                    paramList.Add(CurrentReport.GetReportParameter(param))
                End If
            Next

            viewer.ProcessingMode = ProcessingMode.Local
            viewer.LocalReport.ReportPath = CurrentReport.GetPath
            viewer.LocalReport.SetParameters(paramList)


            For Each ds As ReportDataSet In CurrentReport.GetDataSets


                ' Unlike ShowLocalReport, this takes the SQL before any parameters are added and
                ' does no IN-list expansion, so every value binds as one parameter.
                Dim reportCommand As New System.Data.SqlClient.SqlCommand(ds.GetSql, ReportConnection)
                reportCommand.CommandTimeout = 180 ' maxymalne wykonywanie zapytania ustawione 180 sekund
                ' tworzenie parametrow query
                For Each param As String In ds.GetParameterNames
                    Dim paramValue As Object
                    Dim paramName As String = CurrentReport.GetReportParameterName(ds.GetName, param)
                    If Not CurrentReport.IsEmptyParameter(paramName) Then
                        paramValue = CurrentReport.GetDataSetParameterValue(ds.GetName, param)
                    Else
                        ' A dataset parameter that is still empty is asked for directly. The
                        ' answer binds only to this command and is not saved into the report.
                        paramValue = InputBox("Podaj wartosc parametru " & Me.Name & " DataSet -a " & ds.GetName)
                        If paramValue = "" Then
                            MsgBox("Uruchomienie raportu jest niemożliwe bez wymaganego parametru", MsgBoxStyle.Exclamation, TITLE)
                            Me.Close()
                            Exit Sub
                        End If
                    End If
                    reportCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter(param, paramValue))
                Next

                Dim reportDSAdapter As New System.Data.SqlClient.SqlDataAdapter(reportCommand)
                Dim adapterDS = New System.Data.DataSet
                reportDSAdapter.Fill(adapterDS)
                viewer.LocalReport.DataSources.Add( _
                    New ReportDataSource(ds.GetName(), adapterDS.Tables(0)))


            Next


            ' refresh viewer.
            viewer.RefreshReport()
        Catch ex As Exception
            MsgBox("Blad uruchomienia raportu " & ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try
    End Sub

    Private Sub btParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btParameters.Click
        ' isFirstStart False tells the dialog this is a later run, not the one started from Load.
        LoadReportParametersForm(False)
    End Sub

    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        Me.Close()
    End Sub

End Class
