' Stand-in for Microsoft.Reporting.WinForms (ReportViewer), which is neither served here nor runs under Mono.
' Not a renderer: RefreshReport shows the parameters and every data source's rows plainly; a server report
' shows the URL, path and parameters it would ask the report server for.

Public Enum ProcessingMode
    Local = 0
    Remote = 1
End Enum

Public Class ReportParameter
    Public Property Name As String
    Public ReadOnly Property Values As New System.Collections.Specialized.StringCollection

    Public Sub New(ByVal name As String, ByVal value As String)
        Me.Name = name
        Values.Add(value)
    End Sub
End Class

Public Class ReportDataSource
    Public Property Name As String
    Public Property Value As Object

    Public Sub New(ByVal name As String, ByVal dataSourceValue As DataTable)
        Me.Name = name
        Me.Value = dataSourceValue
    End Sub
End Class

Public Class LocalReport
    Public Property ReportPath As String
    Public ReadOnly Property DataSources As New List(Of ReportDataSource)
    Friend ReadOnly Parameters As New List(Of ReportParameter)

    ''' <summary>
    ''' Stores the parameters unchecked, whereas the real LocalReport throws for a parameter name
    ''' the report does not define.
    ''' </summary>
    Public Sub SetParameters(ByVal parameters As IEnumerable(Of ReportParameter))
        Me.Parameters.Clear()
        Me.Parameters.AddRange(parameters)
    End Sub
End Class

Public Class ServerReport
    Public Property ReportServerUrl As Uri
    Public Property ReportPath As String
    Friend ReadOnly Parameters As New List(Of ReportParameter)

    Public Sub SetParameters(ByVal parameters As IEnumerable(Of ReportParameter))
        Me.Parameters.Clear()
        Me.Parameters.AddRange(parameters)
    End Sub
End Class

Public Class ReportViewer
    Inherits UserControl

    Public Property ProcessingMode As ProcessingMode = ProcessingMode.Local
    Public ReadOnly Property LocalReport As New LocalReport
    Public ReadOnly Property ServerReport As New ServerReport
    Private ReadOnly output As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both,
                                                 .WordWrap = False, .Dock = DockStyle.Fill, .Font = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 9)}

    Public Sub New()
        Controls.Add(output)
    End Sub

    ''' <summary>The plain text the viewer shows.</summary>
    Public ReadOnly Property ReportText As String
        Get
            Return output.Text
        End Get
    End Property

    ''' <summary>
    ''' Never contacts a report server. A data source whose Value is not a DataTable throws
    ''' InvalidCastException at the cast below, while the real viewer also accepts other lists.
    ''' </summary>
    Public Sub RefreshReport()
        Dim sb As New Text.StringBuilder
        If ProcessingMode = ProcessingMode.Remote Then
            sb.AppendLine("Report server: " & If(ServerReport.ReportServerUrl Is Nothing, "", ServerReport.ReportServerUrl.ToString))
            sb.AppendLine("Report: " & ServerReport.ReportPath)
            AppendParameters(sb, ServerReport.Parameters)
        Else
            sb.AppendLine("Report: " & LocalReport.ReportPath)
            AppendParameters(sb, LocalReport.Parameters)
            For Each ds As ReportDataSource In LocalReport.DataSources
                Dim table As DataTable = CType(ds.Value, DataTable)
                sb.AppendLine()
                sb.AppendLine("[" & ds.Name & "] " & table.Rows.Count & " row(s)")
                sb.AppendLine(String.Join(" | ", table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
                For Each row As DataRow In table.Rows
                    sb.AppendLine(String.Join(" | ", row.ItemArray.Select(Function(v) Convert.ToString(v))))
                Next
            Next
        End If
        output.Text = sb.ToString
    End Sub

    Private Shared Sub AppendParameters(ByVal sb As Text.StringBuilder, ByVal parameters As List(Of ReportParameter))
        For Each p As ReportParameter In parameters
            sb.AppendLine("  " & p.Name & " = " & String.Join(", ", p.Values.Cast(Of String)))
        Next
    End Sub
End Class
