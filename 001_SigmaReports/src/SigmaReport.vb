Imports System.Xml
Imports Microsoft.Reporting.WinForms

''' <summary>
''' One report of the list: its type (Local, Remote, Other), name, path and connection, and what
''' LoadDefinition reads from the report definition (.rdl): report parameters and data sets.
''' </summary>
Public Class SigmaReport
    ''' <summary>
    ''' Any type other than REMOTE_REPORT, Other included, makes IsLocal return True.
    ''' </summary>
    Private ReportType As String
    Private ReportName As String
    Private ReportPath As String
    Private Connection As SqlClient.SqlConnection

    ''' <summary>
    ''' Keeps the order of the ReportParameter elements in the definition, and the parameter form
    ''' builds its fields in that order.
    ''' </summary>
    Private ParameterNames As New List(Of String)
    Private ParameterTypes As New Dictionary(Of String, String)
    ''' <summary>
    ''' A multi-value parameter holds a String array, even an empty one; any other parameter holds a
    ''' single value or Nothing. Callers tell the two kinds apart with TypeOf String(), so a
    ''' multi-value parameter must be set back as an array.
    ''' </summary>
    Private ParameterValues As New Dictionary(Of String, Object)
    Private DataSets As New List(Of ReportDataSet)

    Public Sub New(ByVal type As String, ByVal name As String, ByVal path As String, ByRef connection As SqlClient.SqlConnection)
        Me.ReportType = type
        Me.ReportName = name
        Me.ReportPath = path
        Me.Connection = connection
    End Sub

    Public Sub LoadDefinition()
        Dim xDoc As New XmlDocument()
        ' The file is loaded before anything is cleared, so a definition that fails to load throws
        ' and leaves the previous parameters and data sets in place.
        xDoc.Load(ReportPath)
        ParameterNames.Clear()
        ParameterTypes.Clear()
        ParameterValues.Clear()
        DataSets.Clear()

        For Each xParam As XmlElement In xDoc.GetElementsByTagName("ReportParameter")
            Dim name As String = xParam.GetAttribute("Name")
            ParameterNames.Add(name)
            ParameterTypes(name) = ChildText(xParam, "DataType")
            Dim defaults As New List(Of String)
            ' Every Value under every DefaultValue is collected, and DefaultValue evaluates the
            ' ones written as expressions.
            For Each xDefault As XmlElement In xParam.GetElementsByTagName("DefaultValue")
                For Each xValue As XmlElement In xDefault.GetElementsByTagName("Value")
                    defaults.Add(DefaultValue(xValue.InnerText))
                Next
            Next
            ' With defaults "a" and "b", a multi-value parameter gets {"a","b"} and a single one
            ' gets "a". With no defaults, a single parameter gets Nothing and a multi-value one
            ' gets an empty array.
            If TRUE_STR.Equals(ChildText(xParam, "MultiValue").ToLower) Then
                ParameterValues(name) = defaults.ToArray
            ElseIf defaults.Count > 0 Then
                ParameterValues(name) = defaults(0)
            Else
                ParameterValues(name) = Nothing
            End If
        Next

        For Each xDataSet As XmlElement In xDoc.GetElementsByTagName("DataSet")
            Dim dataSet As New ReportDataSet(xDataSet.GetAttribute("Name"), ChildText(xDataSet, "CommandText"))
            For Each xQueryParam As XmlElement In xDataSet.GetElementsByTagName("QueryParameter")
                ' "=Parameters!rok.Value" names the report parameter rok.
                Dim expression As String = ChildText(xQueryParam, "Value")
                ' Any expression that is not a parameter reference, such as a constant, is kept
                ' whole as the report parameter name, so looking up its value gives Nothing.
                Dim reportParam As String = expression
                If expression.StartsWith("=Parameters!") Then
                    reportParam = expression.Substring("=Parameters!".Length).Split("."c)(0)
                End If
                dataSet.AddParameter(xQueryParam.GetAttribute("Name"), reportParam)
            Next
            DataSets.Add(dataSet)
        Next
    End Sub

    Private Shared Function ChildText(ByVal element As XmlElement, ByVal childName As String) As String
        ' GetElementsByTagName searches all descendants, not only direct children, so the first
        ' matching element anywhere below is taken.
        Dim xChild As XmlNode = element.GetElementsByTagName(childName).Item(0)
        If xChild Is Nothing Then Return EmptyString
        Return xChild.InnerText
    End Function

    Private Shared Function DefaultValue(ByVal text As String) As String
        ' Text starting with "=" is an expression; the part after it goes to EVal and the result
        ' is turned into text, where Nothing becomes an empty string.
        If Not text.StartsWith("=") Then Return text
        Return Convert.ToString(EVal(text.Substring(1)))
    End Function

    Public Function GetReportName() As String
        Return ReportName
    End Function

    Public Function GetPath() As String
        Return ReportPath
    End Function

    Public Function IsLocal() As Boolean
        Return ReportType <> REMOTE_REPORT
    End Function

    Public Function GetReportParameterNames() As List(Of String)
        Return ParameterNames
    End Function

    Public Sub SetReportParameterValue(ByVal name As String, ByVal value As Object)
        ParameterValues(name) = value
    End Sub

    Public Function GetReportParameterValue(ByVal name As String) As Object
        Dim value As Object = Nothing
        ParameterValues.TryGetValue(name, value)
        Return value
    End Function

    Public Function IsEmptyParameter(ByVal name As String) As Boolean
        Dim value As Object = GetReportParameterValue(name)
        ' An empty array counts as empty; any other value counts as empty when it is Nothing or
        ' its text equals EmptyString.
        If TypeOf value Is String() Then Return CType(value, String()).Length = 0
        Return value Is Nothing OrElse value.ToString = EmptyString
    End Function

    Public Function GetReportParameter(ByVal name As String) As ReportParameter
        Dim value As Object = GetReportParameterValue(name)
        If TypeOf value Is String() Then
            Dim values As String() = CType(value, String())
            ' For {"a","b","c"} the parameter is built with "a", then the loop from index 1 adds
            ' "b" and "c".
            Dim param As New ReportParameter(name, values.FirstOrDefault)
            For i As Integer = 1 To values.Length - 1
                param.Values.Add(values(i))
            Next
            Return param
        End If
        ' A single value is passed as text, and Nothing becomes an empty string through
        ' Convert.ToString.
        Return New ReportParameter(name, Convert.ToString(value))
    End Function

    Public Function GetParameterType(ByVal name As String) As String
        Dim type As String = EmptyString
        ParameterTypes.TryGetValue(name, type)
        Return type
    End Function

    Public Function GetDataSets() As List(Of ReportDataSet)
        Return DataSets
    End Function

    Private Function FindDataSet(ByVal dataSetName As String) As ReportDataSet
        ' First throws InvalidOperationException when no data set has that name.
        Return DataSets.First(Function(ds) ds.GetName = dataSetName)
    End Function

    Public Function GetReportParameterName(ByVal dataSetName As String, ByVal queryParameter As String) As String
        Return FindDataSet(dataSetName).GetReportParameterName(queryParameter)
    End Function

    Public Function GetDataSetParameterValue(ByVal dataSetName As String, ByVal queryParameter As String) As Object
        ' Goes from data set to query parameter, then to report parameter, then to its current
        ' value. A report parameter with no stored value gives Nothing.
        Return GetReportParameterValue(GetReportParameterName(dataSetName, queryParameter))
    End Function
End Class
