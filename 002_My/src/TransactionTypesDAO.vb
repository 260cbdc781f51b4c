Imports System.Data.SqlClient

''' <summary>
''' Adapter and DataSet over TRodzajeTransakcji, without hidden types. Unlike TransactionsDAO,
''' SaveChanges has no Catch, so database errors reach the caller.
''' </summary>
Public Class TransactionTypesDAO

    ''' <summary>
    ''' Holds the adapter built by the most recent InitDAO call. RefreshDataSet and SaveChanges
    ''' reuse it, so one of the InitDAO overloads must run before either of them.
    ''' </summary>
    Private TransactionTypesDA As SqlDataAdapter
    ''' <summary>
    ''' Holds the single table that the lookups and GetDataTable read. The rows they return are the
    ''' live rows, so edits made to them are what SaveChanges later sends.
    ''' </summary>
    Private TransactionTypesDS As DataSet

    ''' <summary>
    ''' Loads every visible type, including 'BO'. Errors are shown in a message box instead of being
    ''' thrown, so callers get no exception, and the fields keep whatever was assigned before the
    ''' failing step.
    ''' </summary>
    Public Sub InitDAO()
        Try
            Dim sqlCn As SqlConnection = GetSqlConnection()
            ' Types whose ukryty is NULL are excluded as well, because NULL <> 1 is not true.
            Dim sqlQ As String = "Select * From TRodzajeTransakcji where ukryty<>1"
            Dim sqlCm As SqlCommand = New SqlCommand(sqlQ, sqlCn)

            TransactionTypesDA = New SqlDataAdapter(sqlCm)

            ' Maps the adapter's default source name "Table" to TRodzajeTransakcji and keeps each
            ' listed column under its own name. Fill and Update can then address the table by that
            ' name.
            TransactionTypesDA.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TRodzajeTransakcji", _
            New System.Data.Common.DataColumnMapping() { _
            New System.Data.Common.DataColumnMapping("id_rodzaj_transakcji", "id_rodzaj_transakcji"), _
            New System.Data.Common.DataColumnMapping("symbol_transakcji", "symbol_transakcji"), _
            New System.Data.Common.DataColumnMapping("nazwa_transakcji", "nazwa_transakcji"), _
            New System.Data.Common.DataColumnMapping("kierunek", "kierunek"), _
            New System.Data.Common.DataColumnMapping("ukryty", "ukryty"), _
            New System.Data.Common.DataColumnMapping("typ_wartosc_poczatkowa", "typ_wartosc_poczatkowa"), _
            New System.Data.Common.DataColumnMapping("typ_wartosc_umorzenia", "typ_wartosc_umorzenia"), _
            New System.Data.Common.DataColumnMapping("typ_wartosc_amortyzacji", "typ_wartosc_amortyzacji")})})

            Dim commandBuilder As SqlCommandBuilder = New SqlCommandBuilder(TransactionTypesDA)

            ' The builder stays attached to the adapter, and the later Update call in SaveChanges
            ' uses the statements it generates from the select command.
            commandBuilder.GetUpdateCommand()
            commandBuilder.GetInsertCommand()
            commandBuilder.GetDeleteCommand()

            TransactionTypesDS = New DataSet()

            ' Fill opens the connection itself when it is closed and puts it back in that state
            ' afterwards. The schema is added without a primary key.
            TransactionTypesDA.Fill(TransactionTypesDS, "TRodzajeTransakcji")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try
    End Sub

    ''' <summary>
    ''' iState 0 loads only the 'BO' type. Any other value loads every visible type except 'BO'.
    ''' </summary>
    Public Sub InitDAO(ByVal iState As Integer)
        Dim sqlQ As String = "Select * From TRodzajeTransakcji where ukryty<>1 and symbol_transakcji <> 'BO'"
        ' For example, iState 0 yields only the 'BO' row, while iState 1 or -1 yields every
        ' visible type except 'BO'.
        If iState = 0 Then
            sqlQ = "Select * From TRodzajeTransakcji where ukryty<>1 and symbol_transakcji = 'BO'"
        End If

        Try
            Dim sqlCn As SqlConnection = GetSqlConnection()
            Dim sqlCm As SqlCommand = New SqlCommand(sqlQ, sqlCn)

            TransactionTypesDA = New SqlDataAdapter(sqlCm)

            TransactionTypesDA.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TRodzajeTransakcji", _
            New System.Data.Common.DataColumnMapping() { _
            New System.Data.Common.DataColumnMapping("id_rodzaj_transakcji", "id_rodzaj_transakcji"), _
            New System.Data.Common.DataColumnMapping("symbol_transakcji", "symbol_transakcji"), _
            New System.Data.Common.DataColumnMapping("nazwa_transakcji", "nazwa_transakcji"), _
            New System.Data.Common.DataColumnMapping("kierunek", "kierunek"), _
            New System.Data.Common.DataColumnMapping("ukryty", "ukryty"), _
            New System.Data.Common.DataColumnMapping("typ_wartosc_poczatkowa", "typ_wartosc_poczatkowa"), _
            New System.Data.Common.DataColumnMapping("typ_wartosc_umorzenia", "typ_wartosc_umorzenia"), _
            New System.Data.Common.DataColumnMapping("typ_wartosc_amortyzacji", "typ_wartosc_amortyzacji")})})

            ' Command generation needs a key column in TRodzajeTransakcji. Requesting the commands
            ' now surfaces its absence inside this Try.
            Dim commandBuilder As SqlCommandBuilder = New SqlCommandBuilder(TransactionTypesDA)

            commandBuilder.GetUpdateCommand()
            commandBuilder.GetInsertCommand()
            commandBuilder.GetDeleteCommand()

            TransactionTypesDS = New DataSet()

            TransactionTypesDA.Fill(TransactionTypesDS, "TRodzajeTransakcji")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try
    End Sub

    Public Sub RefreshDataSet()

        ' The table has no primary key, so Fill would append duplicate rows instead of merging
        ' them. Clearing first avoids that, and it also discards any unsaved edits.
        TransactionTypesDS.Clear()
        TransactionTypesDA.Fill(TransactionTypesDS, "TRodzajeTransakcji")

    End Sub

    ''' <summary>
    ''' Exceptions from Update propagate. Rows sent before a failing row stay saved.
    ''' </summary>
    Public Sub SaveChanges()
        ' Inserted, modified and deleted rows are sent through the builder's commands. Each row
        ' that succeeds is accepted, so it is not sent again.
        TransactionTypesDA.Update(TransactionTypesDS, "TRodzajeTransakcji")
    End Sub

    Public Function getRowById(ByVal id As Integer) As DataRow

        getRowById = Nothing
        For Each row As DataRow In TransactionTypesDS.Tables("TRodzajeTransakcji").Rows
            ' Scans in table order and stops at the first matching id. If nothing matches, the
            ' result stays Nothing.
            If row("id_rodzaj_transakcji") = id Then
                getRowById = row
                Exit For
            End If

        Next

    End Function

    ''' <summary>
    ''' Returns the first row with this symbol, or Nothing if none matches.
    ''' </summary>
    Public Function getRowBySymbol(ByVal symbol As String) As DataRow

        getRowBySymbol = Nothing
        For Each row As DataRow In TransactionTypesDS.Tables("TRodzajeTransakcji").Rows
            ' Rows added since the last Fill are scanned too, so a new unsaved row can be
            ' returned.
            If row("symbol_transakcji") = symbol Then
                getRowBySymbol = row
                Exit For
            End If

        Next
    End Function

    Public Function GetDataTable() As DataTable
        ' Returns the table itself rather than a copy. Changes made through bound controls land in
        ' the DataSet that SaveChanges updates.
        Return TransactionTypesDS.Tables("TRodzajeTransakcji")
    End Function

End Class
