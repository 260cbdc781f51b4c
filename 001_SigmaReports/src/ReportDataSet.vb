Imports System.Text.RegularExpressions

''' <summary>
''' One data set of a report definition: its query and the query parameters with the report
''' parameters they take their values from.
''' </summary>
Public Class ReportDataSet
    Private DataSetName As String
    Private Sql As String
    Private QueryParameters As New Dictionary(Of String, String)
    Private InClauses As New Dictionary(Of String, String)

    Public Sub New(ByVal name As String, ByVal commandText As String)
        Me.DataSetName = name
        Me.Sql = commandText
    End Sub

    Public Sub AddParameter(ByVal queryParameter As String, ByVal reportParameter As String)
        QueryParameters(queryParameter) = reportParameter
    End Sub

    Public Function GetName() As String
        Return DataSetName
    End Function

    ''' <summary>The query with every IN list given through ReplaceInClauseParam in place of its parameter.</summary>
    Public Function GetSql() As String
        Dim result As String = Sql
        For Each kvp As KeyValuePair(Of String, String) In InClauses
            For Each queryParam As String In QueryParameters.Where(Function(q) q.Value = kvp.Key).Select(Function(q) q.Key)
                result = Regex.Replace(result, Regex.Escape("@" & queryParam.TrimStart("@"c)) & "\b", kvp.Value.Replace("$", "$$"))
            Next
        Next
        Return result
    End Function

    Public Function GetParameterNames() As List(Of String)
        Return QueryParameters.Keys.ToList
    End Function

    Public Function GetReportParameterName(ByVal queryParameter As String) As String
        Return QueryParameters(queryParameter)
    End Function

    ''' <summary>The query parameters fed by reportParameter stand for inList (e.g. 'a','b' or @p_in0,@p_in1).</summary>
    Public Sub ReplaceInClauseParam(ByVal reportParameter As String, ByVal inList As String)
        InClauses(reportParameter) = inList
    End Sub
End Class
