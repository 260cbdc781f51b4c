''' <summary>
''' Loads every row of TOkresyBilansowe into a private DataSet and answers year-to-id lookups from
''' that in-memory copy. InitDAO must run first and succeed. It builds the adapter, has a
''' SqlCommandBuilder derive insert, update and delete commands from the select, and fills the
''' table. RefreshDataSet, GetDataTable and both lookups then reuse the adapter and DataSet it
''' leaves behind.
''' </summary>
Public Class BalancePeriodDAO
    Private BalancePeriodDA As SqlClient.SqlDataAdapter
    Private BalancePeriodDS As DataSet
    Public Sub New()

    End Sub
    Public Sub InitDAO()

        Try
            ' A failure anywhere from here to Fill, whether in the connection, the command
            ' building or the query, only shows a message box, and any field not reached yet stays
            ' Nothing.
            Dim Connection As SqlClient.SqlConnection = SigmaEST.GetSqlConnection()
            Dim sField As String = "Select * From TOkresyBilansowe"

            Dim Command As New SqlClient.SqlCommand(sField, Connection)
            BalancePeriodDA = New SqlClient.SqlDataAdapter(Command)
            BalancePeriodDA.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TOkresyBilansowe", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("id_okres_bilansowy", "id_okres_bilansowy"), New System.Data.Common.DataColumnMapping("rok", "rok")})})

            Dim cb As New SqlClient.SqlCommandBuilder(BalancePeriodDA)
            ' Asking for the commands makes the builder read the select's schema now, so a table
            ' without key column information fails inside this Try and not on a later update.
            cb.GetUpdateCommand()
            cb.GetInsertCommand()
            cb.GetDeleteCommand()
            BalancePeriodDS = New DataSet
            BalancePeriodDA.Fill(BalancePeriodDS, "TOkresyBilansowe")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try

    End Sub
    Public Sub RefreshDataSet()
        ' Clearing first matters because Fill would otherwise append the fresh rows next to the
        ' old ones instead of replacing them.
        BalancePeriodDS.Clear()
        BalancePeriodDA.Fill(BalancePeriodDS, "TOkresyBilansowe")
    End Sub
    Public Sub SaveChanges()

    End Sub
    Public Function GetDataTable() As DataTable
        Return BalancePeriodDS.Tables("TOkresyBilansowe")
    End Function
    Public Function GetBalancePeriodId(ByVal year As Integer)
        ' Scans the cached rows in order and stops at the first row whose rok equals year; -1
        ' means no match. For example, rows (5, 2023) and (6, 2024) give 6 for year 2024 and -1
        ' for 2022.
        Dim BalancePeriodId As Integer = -1
        For Each row As DataRow In BalancePeriodDS.Tables("TOkresyBilansowe").Rows
            If row("rok") = year Then
                BalancePeriodId = row("id_okres_bilansowy")
                Exit For
            End If
        Next
        Return BalancePeriodId
    End Function
    Public Function CheckBalancePeriodYear(ByVal year As Integer)
        ' Same scan and result as GetBalancePeriodId: the id of the first cached row for the year,
        ' or -1 when no row has that year.
        Dim BalancePeriodId As Integer = -1
        For Each Row As DataRow In BalancePeriodDS.Tables("TOkresyBilansowe").Rows
            If Row("rok") = year Then
                BalancePeriodId = Row("id_okres_bilansowy")
                Exit For
            End If
        Next
        Return BalancePeriodId
    End Function
End Class
