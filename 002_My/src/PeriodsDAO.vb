' Loads rows of TOkresy into one DataSet through one SqlDataAdapter, with writes handled by a
' SqlCommandBuilder. The three InitDAO overloads, InitDAOWithOutBO and InitDAOWithoutClosedMonths
' differ only in their select, from the whole table to one year's rows narrowed by miesiac or
' zamkniety. Each call replaces the adapter and DataSet, so lookups, refreshes and saves then work
' on whichever set was loaded last, and RefreshDataSet reruns that same select. Errors are shown
' in a message box rather than thrown, except in the lookups and table getters.
Imports System.Data.SqlClient 'dlugo trzeba przeszukiwac liste zeby sie przyzwyczaic
Imports System.Data.Common

Public Class PeriodsDAO

    Private PeriodDA As SqlDataAdapter
    Private PeriodDS As DataSet

    Public Sub InitDAO()
        Try
            Dim connection As SqlConnection = SigmaEST.GetSqlConnection()

            Dim sQuery As String = "Select * From TOkresy"
            Dim command As New SqlCommand(sQuery, connection)

            PeriodDA = New SqlDataAdapter(command)

            ' Column mappings are name to name, and the same mapping is repeated in all five Init
            ' variants, so a column change has to be made in each of them.
            PeriodDA.TableMappings.AddRange(New DataTableMapping() {New DataTableMapping("Table", "TOkresy", _
                New DataColumnMapping() {New DataColumnMapping("id_okres", "id_okres"), _
                                         New DataColumnMapping("id_okres_bilansowy", "id_okres_bilansowy"), _
                                         New DataColumnMapping("nazwa_okresu", "nazwa_okresu"), _
                                         New DataColumnMapping("miesiac", "miesiac"), _
                                         New DataColumnMapping("zamkniety", "zamkniety")})})

            ' The Get calls build the commands now and throw if the select returns no key column;
            ' the catch then shows the message while the new adapter stays and PeriodDS keeps its
            ' earlier value.
            Dim builder As New SqlCommandBuilder(PeriodDA)
            builder.GetUpdateCommand()
            builder.GetInsertCommand()
            builder.GetDeleteCommand()

            'Fill the dataset.
            PeriodDS = New DataSet()
            PeriodDA.Fill(PeriodDS, "TOkresy")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try
    End Sub


    ''' <summary>
    ''' The subquery must yield one balance-period id: no TOkresyBilansowe row for the year gives an
    ''' empty table, and more than one makes SQL Server raise an error, which the catch shows.
    ''' </summary>
    Public Sub InitDAO(ByVal year As Integer)
        Try
            Dim connection As SqlConnection = SigmaEST.GetSqlConnection()

            Dim sQuery As String = _
                "Select * From TOkresy where id_okres_bilansowy = ( Select id_okres_bilansowy From TOkresyBilansowe Where rok = @rok )"
            Dim command As New SqlCommand(sQuery, connection)
            ' The year goes in as a parameter, not joined into the SQL text.
            command.Parameters.Add(New SqlParameter("rok", year))

            PeriodDA = New SqlDataAdapter(command)

            PeriodDA.TableMappings.AddRange(New DataTableMapping() {New DataTableMapping("Table", "TOkresy", _
                New DataColumnMapping() {New DataColumnMapping("id_okres", "id_okres"), _
                                         New DataColumnMapping("id_okres_bilansowy", "id_okres_bilansowy"), _
                                         New DataColumnMapping("nazwa_okresu", "nazwa_okresu"), _
                                         New DataColumnMapping("miesiac", "miesiac"), _
                                         New DataColumnMapping("zamkniety", "zamkniety")})})

            Dim builder As New SqlCommandBuilder(PeriodDA)
            builder.GetUpdateCommand()
            builder.GetInsertCommand()
            builder.GetDeleteCommand()

            'Fill the dataset.
            PeriodDS = New DataSet()
            PeriodDA.Fill(PeriodDS, "TOkresy")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try
    End Sub

    ''' <summary>
    ''' iState only matters when it is 0, which keeps rows with miesiac = 0; any other value loads
    ''' the whole year, as InitDAO(year) does.
    ''' </summary>
    Public Sub InitDAO(ByVal year As Integer, ByVal iState As Integer)
        Try
            Dim sQuery As String = _
                "Select * From TOkresy where id_okres_bilansowy = ( Select id_okres_bilansowy From TOkresyBilansowe Where rok = @rok )"
            If (iState = 0) Then
                sQuery = "Select * From TOkresy where id_okres_bilansowy = ( Select id_okres_bilansowy From TOkresyBilansowe Where rok = @rok ) and miesiac = 0 "
            End If
            Dim connection As SqlConnection = SigmaEST.GetSqlConnection()

            Dim command As New SqlCommand(sQuery, connection)
            command.Parameters.Add(New SqlParameter("rok", year))

            PeriodDA = New SqlDataAdapter(command)

            PeriodDA.TableMappings.AddRange(New DataTableMapping() {New DataTableMapping("Table", "TOkresy", _
                New DataColumnMapping() {New DataColumnMapping("id_okres", "id_okres"), _
                                         New DataColumnMapping("id_okres_bilansowy", "id_okres_bilansowy"), _
                                         New DataColumnMapping("nazwa_okresu", "nazwa_okresu"), _
                                         New DataColumnMapping("miesiac", "miesiac"), _
                                         New DataColumnMapping("zamkniety", "zamkniety")})})

            Dim builder As New SqlCommandBuilder(PeriodDA)
            builder.GetUpdateCommand()
            builder.GetInsertCommand()
            builder.GetDeleteCommand()

            'Fill the dataset.
            PeriodDS = New DataSet()
            PeriodDA.Fill(PeriodDS, "TOkresy")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try
    End Sub

    ''' <summary>
    ''' The opposite cut of InitDAO(year, 0): rows with miesiac = 0 are left out, so
    ''' getRowBySymbol(0) then returns Nothing.
    ''' </summary>
    Public Sub InitDAOWithOutBO(ByVal year As Integer)
        Try
            Dim connection As SqlConnection = SigmaEST.GetSqlConnection()

            Dim sQuery As String = _
                "Select * From TOkresy where id_okres_bilansowy = ( Select id_okres_bilansowy From TOkresyBilansowe Where rok = @rok ) and miesiac <> 0 "
            Dim command As New SqlCommand(sQuery, connection)
            command.Parameters.Add(New SqlParameter("rok", year))

            PeriodDA = New SqlDataAdapter(command)

            PeriodDA.TableMappings.AddRange(New DataTableMapping() {New DataTableMapping("Table", "TOkresy", _
                New DataColumnMapping() {New DataColumnMapping("id_okres", "id_okres"), _
                                         New DataColumnMapping("id_okres_bilansowy", "id_okres_bilansowy"), _
                                         New DataColumnMapping("nazwa_okresu", "nazwa_okresu"), _
                                         New DataColumnMapping("miesiac", "miesiac"), _
                                         New DataColumnMapping("zamkniety", "zamkniety")})})

            Dim builder As New SqlCommandBuilder(PeriodDA)
            builder.GetUpdateCommand()
            builder.GetInsertCommand()
            builder.GetDeleteCommand()

            'Fill the dataset.
            PeriodDS = New DataSet()
            PeriodDA.Fill(PeriodDS, "TOkresy")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try
    End Sub

    Public Sub InitDAOWithoutClosedMonths(ByVal year As Integer)
        Try
            Dim connection As SqlConnection = SigmaEST.GetSqlConnection()

            ' zamkniety <> 1 also drops rows where zamkniety is NULL, because a comparison with
            ' NULL is not true in SQL.
            Dim sQuery As String = _
                "Select * From TOkresy where id_okres_bilansowy = ( Select id_okres_bilansowy From TOkresyBilansowe Where rok = @rok )" & _
                " and zamkniety <>1"
            Dim command As New SqlCommand(sQuery, connection)
            command.Parameters.Add(New SqlParameter("rok", year))

            PeriodDA = New SqlDataAdapter(command)

            PeriodDA.TableMappings.AddRange(New DataTableMapping() {New DataTableMapping("Table", "TOkresy", _
                New DataColumnMapping() {New DataColumnMapping("id_okres", "id_okres"), _
                                         New DataColumnMapping("id_okres_bilansowy", "id_okres_bilansowy"), _
                                         New DataColumnMapping("nazwa_okresu", "nazwa_okresu"), _
                                         New DataColumnMapping("miesiac", "miesiac"), _
                                         New DataColumnMapping("zamkniety", "zamkniety")})})

            Dim builder As New SqlCommandBuilder(PeriodDA)
            builder.GetUpdateCommand()
            builder.GetInsertCommand()
            builder.GetDeleteCommand()

            'Fill the dataset.
            PeriodDS = New DataSet()
            PeriodDA.Fill(PeriodDS, "TOkresy")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try
    End Sub

    ''' <summary>
    ''' Linear scan of the loaded rows only; returns the first match or Nothing, so a period outside
    ''' the last loaded filter is not found.
    ''' </summary>
    Public Function getRowById(ByVal id As Integer) As DataRow
        Dim Row As DataRow = Nothing
        For Each r As DataRow In PeriodDS.Tables("TOkresy").Rows
            If r("id_okres") = id Then
                Row = r
                Exit For
            End If
        Next
        Return Row
    End Function

    ''' <summary>
    ''' Matches on miesiac, not on an id column; with several years loaded by the parameterless
    ''' InitDAO, the first row in table order with that month wins.
    ''' </summary>
    Public Function getRowBySymbol(ByVal iSymbol As Integer) As DataRow
        Dim Row As DataRow = Nothing
        For Each r As DataRow In PeriodDS.Tables("TOkresy").Rows
            If r("miesiac") = iSymbol Then
                Row = r
                Exit For
            End If
        Next
        Return Row
    End Function

    Public Sub RefreshDataSet()
        Try
            ' Clear removes unsaved edits before the reload.
            PeriodDS.Clear()
            PeriodDA.Fill(PeriodDS, "TOkresy")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try
    End Sub

    Public Sub SaveChanges()
        Try
            ' If a row fails, Update stops there: rows sent before it are already written, the
            ' failed row keeps its pending state, and the message box is the only report.
            PeriodDA.Update(PeriodDS, "TOkresy")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try
    End Sub

    Public Function GetDataTable() As DataTable
        Return PeriodDS.Tables("TOkresy")
    End Function

    Public Function GetDataTableWithNull() As DataTable
        Dim dtTemporary As DataTable
        ' Copy takes the schema and the current rows, unsaved edits included, at the time of the
        ' call, so each call builds a fresh copy with one placeholder row.
        dtTemporary = PeriodDS.Tables("TOkresy").Copy()

        ' Values go by column position in the select result: id_okres DBNull, id_okres_bilansowy
        ' -1, nazwa_okresu "JW", miesiac -1, zamkniety 0. The row goes into a copy of the table,
        ' so the live table and SaveChanges never see it.
        dtTemporary.Rows.Add(New Object() {DBNull.Value, -1, "JW", -1, 0})

        Return dtTemporary
    End Function


    ''' <summary>
    ''' Returns the same live table as GetDataTable, without the placeholder row that
    ''' GetDataTableWithNull adds.
    ''' </summary>
    Public Function GetDataTableWithAll() As DataTable
        Return PeriodDS.Tables("TOkresy")
    End Function
End Class
