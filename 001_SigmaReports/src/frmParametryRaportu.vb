Imports Microsoft.Reporting.WinForms

''' <summary>
''' Asks for the report's parameters: one field per parameter, filled with its current value (a
''' multi-value parameter as values separated by commas). OK hands them to the preview.
''' </summary>
Public Class frmParametryRaportu

    Private Report As SigmaReport
    Private Preview As frmPodgladRaportu
    Private IsFirstStart As Boolean
    ''' <summary>
    ''' Holds one box per report parameter, keyed by parameter name; OK reads them back from here.
    ''' </summary>
    Private Fields As New Dictionary(Of String, TextBox)

    Public Sub New(ByRef report As SigmaReport, ByRef preview As frmPodgladRaportu, ByVal isFirstStart As Boolean)
        InitializeComponent()
        Me.Report = report
        Me.Preview = preview
        Me.IsFirstStart = isFirstStart

        For Each name As String In report.GetReportParameterNames
            Dim value As Object = report.GetReportParameterValue(name)
            Dim field As New TextBox With {.Name = name, .Dock = DockStyle.Fill}
            ' A multi-value {"a","b"} is shown as "a,b"; a single value is shown as text, and
            ' Nothing as an empty box.
            field.Text = If(TypeOf value Is String(), String.Join(",", CType(value, String())), Convert.ToString(value))
            tlpParameters.Controls.Add(New Label With {.Text = name, .AutoSize = True})
            tlpParameters.Controls.Add(field)
            Fields.Add(name, field)
        Next
    End Sub

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        Dim parameters As New List(Of ReportParameter)
        For Each kvp As KeyValuePair(Of String, TextBox) In Fields
            ' The kind of the stored value decides how the text is read. For an array parameter,
            ' "a, b,,c" is split at the commas, empty pieces are dropped and the rest are trimmed,
            ' giving {"a","b","c"}.
            If TypeOf Report.GetReportParameterValue(kvp.Key) Is String() Then
                Report.SetReportParameterValue(kvp.Key, kvp.Value.Text.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(v) v.Trim).ToArray)
            Else
                Report.SetReportParameterValue(kvp.Key, kvp.Value.Text)
            End If
            parameters.Add(Report.GetReportParameter(kvp.Key))
        Next
        ' The dialog closes before the preview renders with the collected parameters.
        Me.Close()
        Preview.ShowLocalReport(parameters)
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        ' Only a cancel on the first start tells the preview not to show the report; a later
        ' cancel leaves the preview as it is.
        If IsFirstStart Then Preview.DoNotViewReport = True
        Me.Close()
    End Sub
End Class
