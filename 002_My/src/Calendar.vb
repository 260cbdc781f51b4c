''' <summary>
''' Builds a months lookup table and a years lookup table from config\calendar.xml when constructed,
''' and offers date helpers based on the system clock. The constructor opens the file under the
''' calendar root and gives both tables a Decimal value column and a String name column. It then
''' fills them from the year and month entries. The getters return those same table objects, so
''' every caller shares and can change them.
''' </summary>
Public Class Calendar

    Private Const PathToConfig As String = "config\calendar.xml"
    Private Const RootElementName As String = "calendar"
    Private Configuration As ConfigXML

    Dim MonthsTable As New DataTable("TMonths")
    Dim YearsTable As New DataTable("TYears")

    Public Sub New()

        Configuration = New ConfigXML(PathToConfig, RootElementName)

        MonthsTable.Columns.Add(New DataColumn("value", Type.GetType("System.Decimal")))
        MonthsTable.Columns.Add(New DataColumn("name", Type.GetType("System.String")))

        YearsTable.Columns.Add(New DataColumn("value", Type.GetType("System.Decimal")))
        YearsTable.Columns.Add(New DataColumn("name", Type.GetType("System.String")))

        InitYears()
        InitMonths()

    End Sub

    Public Function getMonthsTable() As DataTable
        Return MonthsTable
    End Function

    Public Function getYearsTable() As DataTable
        Return YearsTable
    End Function

    Private Sub InitMonths()

        Dim Row As DataRow

        ' Expects months/month entries, each with name and value children. A missing months
        ' section makes GetSection return Nothing and the constructor throws; a value text that
        ' CInt cannot convert also throws.
        Dim SectionArray As ArrayList = Configuration.GetSection("months").GetSections("month")

        For Each xConfigElement As ConfigXML In SectionArray
            Dim name As String = xConfigElement.GetSection("name").GetValue()
            Dim value As Integer = CInt(xConfigElement.GetSection("value").GetValue())

            Row = MonthsTable.NewRow()

            Row("name") = name
            ' The Integer from CInt lands in the Decimal value column, so a value text of 3 is
            ' stored as 3.
            Row("value") = value

            MonthsTable.Rows.Add(Row)
        Next

    End Sub

    Private Sub InitYears()

        Dim Row As DataRow

        Dim SectionArray As ArrayList = Configuration.GetSection("years").GetSections("year")

        For Each xConfigElement As ConfigXML In SectionArray
            Dim name As String = xConfigElement.GetSection("name").GetValue()
            Dim value As Integer = CInt(xConfigElement.GetSection("value").GetValue())

            Row = YearsTable.NewRow()

            Row("name") = name
            Row("value") = value

            YearsTable.Rows.Add(Row)
        Next

    End Sub

    Public Function GetCurrentMonth() As Integer
        ' Uses the local clock each time it is called, so results can change across midnight or a
        ' month end.
        Return System.DateTime.Now.Month
    End Function

    Public Function GetCurrentYear() As Integer
        Return System.DateTime.Now.Year
    End Function

    Public Function GetLastDayOfMonth(ByVal Year As Integer, ByVal Month As Integer) As Integer
        ' A month outside 1 to 12 throws ArgumentOutOfRangeException. For example, 2024 and 2 give
        ' 29, while 2023 and 2 give 28.
        Return DateTime.DaysInMonth(Year, Month)
    End Function
End Class
