' Loads the transactions of one year into a DataSet table named TTransakcje through a
' SqlDataAdapter, and writes edits back through commands generated by SqlCommandBuilder. One of
' the two Init methods must run first, because each one builds the shared Command, adapter and
' DataSet that every other member uses without null checks. InitDAOFilter builds a command with
' optional filter parameters, which Reload later rewrites before it refills. RefreshDataSet,
' Delete and both SaveChanges overloads reuse whichever adapter was built last. Errors while
' loading or saving are shown in a message box rather than thrown to the caller.
Imports System.Data.SqlClient

Public Class TransactionsDAO
Implements IDataSet

    Private TransactionsDA As SqlDataAdapter
    Private TransactionsDS As DataSet
    Private Year As Integer
    ''' <summary>
    ''' The adapter holds this same object as its SelectCommand, so changing parameter values here
    ''' changes what the next Fill returns.
    ''' </summary>
    Private Command As SqlCommand

    Private TypeOfTransactionsSymbol As String


    ''' <summary>
    ''' Assigning a different DataSet redirects later Fill and Update calls to it, and it must
    ''' contain a TTransakcje table for GetDataTable, getRowById and SaveChanges to work.
    ''' </summary>
    Public Property DataSet() As DataSet Implements IDataSet.DataSet
        Get
            Return TransactionsDS
        End Get
        Set(ByVal Value As DataSet)
            TransactionsDS = Value
        End Set
    End Property

    ''' <summary>
    ''' Loads every transaction of the year whose type is not hidden, with no other filter. This
    ''' command has only the rok parameter, so Reload, which looks up further parameters, fails
    ''' after this method and shows its message box.
    ''' </summary>
    Public Sub InitDAO(ByVal year As Integer)

        Try
            Dim sqlCn As SqlConnection = GetSqlConnection()
            ' If no period row has the given rok, the subquery yields NULL, the comparison is
            ' never true, and the table fills empty.
            Dim sqlQ As String = "Select * From TTransakcje Where id_okres_bilansowy = ( Select id_okres_bilansowy From TOkresyBilansowe Where rok = @rok ) " & _
            "and id_rodzaj_transakcji in (select rt.id_rodzaj_transakcji from TRodzajeTransakcji rt where rt.ukryty <> 1) "

            Command = New SqlCommand(sqlQ, sqlCn)
            Me.Year = year
            Command.Parameters.Add(New SqlParameter("rok", Me.Year))

            TransactionsDA = New SqlDataAdapter(Command)

            ' Maps the adapter's default source table "Table" to the DataSet table TTransakcje,
            ' with every column keeping its name, so Fill and Update with "TTransakcje" address
            ' the same table.
            TransactionsDA.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TTransakcje", _
            New System.Data.Common.DataColumnMapping() { _
            New System.Data.Common.DataColumnMapping("id_transakcja", "id_transakcja"), _
            New System.Data.Common.DataColumnMapping("id_okres_bilansowy", "id_okres_bilansowy"), _
            New System.Data.Common.DataColumnMapping("id_okres", "id_okres"), _
            New System.Data.Common.DataColumnMapping("id_srodek_trwaly", "id_srodek_trwaly"), _
            New System.Data.Common.DataColumnMapping("id_rodzaj_transakcji", "id_rodzaj_transakcji"), _
            New System.Data.Common.DataColumnMapping("id_okres_przyjecia", "id_okres_przyjecia"), _
            New System.Data.Common.DataColumnMapping("numer_transakcji", "numer_transakcji"), _
            New System.Data.Common.DataColumnMapping("data_transakcji", "data_transakcji"), _
            New System.Data.Common.DataColumnMapping("uwagi", "uwagi"), _
            New System.Data.Common.DataColumnMapping("wartosc_poczatkowa", "wartosc_poczatkowa"), _
            New System.Data.Common.DataColumnMapping("wartosc_umorzenia", "wartosc_umorzenia"), _
            New System.Data.Common.DataColumnMapping("wartosc_amortyzacji", "wartosc_amortyzacji"), _
            New System.Data.Common.DataColumnMapping("zaksiegowany", "zaksiegowany"), _
            New System.Data.Common.DataColumnMapping("id_konto_inwestycyjne", "id_konto_inwestycyjne")})})

            ' The builder derives INSERT, UPDATE and DELETE statements from the select's metadata
            ' and attaches itself to the adapter. Calling the three Get methods forces them to be
            ' built now, so a result without key information fails inside this Try rather than at
            ' the first save.
            Dim commandBuilder As SqlCommandBuilder = New SqlCommandBuilder(TransactionsDA)

            commandBuilder.GetUpdateCommand()
            commandBuilder.GetInsertCommand()
            commandBuilder.GetDeleteCommand()

            TransactionsDS = New DataSet()

            TransactionsDA.Fill(TransactionsDS, "TTransakcje")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try

    End Sub


    Public Sub InitDAOFilter(ByVal year As Integer, ByVal iType As Integer)

        Try
            Dim strQuery As String
            Dim sqlParameter As SqlParameter
            ' iType -1 means all types: the type parameter stays NULL and the type whose
            ' symbol_transakcji is 'BO' is excluded in the query text. For example, iType 4 keeps
            ' only rows with id_rodzaj_transakcji 4.
            If iType <> -1 Then
                strQuery = "Select * From TTransakcje Where TTransakcje.id_okres_bilansowy = ( Select id_okres_bilansowy From TOkresyBilansowe Where rok = @rok ) " & _
 " and id_rodzaj_transakcji in (select rt.id_rodzaj_transakcji from TRodzajeTransakcji rt where rt.ukryty <> 1) " & _
 " and TTransakcje.id_rodzaj_transakcji = isnull(@id_rodzaj_transakcji,id_rodzaj_transakcji)" & _
            " and TTransakcje.numer_transakcji = isnull(@numer_transakcji,numer_transakcji)" & _
            " and id_srodek_trwaly in (select id_srodek_trwaly " & _
            " from TSrodkiTrwale " & _
            " where numer_inwentarzowy = isnull(@numer_inwentarzowy, numer_inwentarzowy) and klrst = isnull(@klrst,klrst) )" & _
            " and id_okres = isnull(@id_okres,id_okres)" & _
            "order by id_okres,numer_transakcji,id_rodzaj_transakcji"

                sqlParameter = New SqlParameter("id_rodzaj_transakcji", SqlDbType.Int)
                sqlParameter.Value = iType
            Else
                strQuery = "Select * From TTransakcje Where TTransakcje.id_okres_bilansowy = ( Select id_okres_bilansowy From TOkresyBilansowe Where rok = @rok ) " & _
 " and id_rodzaj_transakcji in (select rt.id_rodzaj_transakcji from TRodzajeTransakcji rt where rt.ukryty <> 1) " & _
 " and TTransakcje.id_rodzaj_transakcji = isnull(@id_rodzaj_transakcji,id_rodzaj_transakcji)" & _
 " and TTransakcje.id_rodzaj_transakcji <> (select id_rodzaj_transakcji from TrodzajeTransakcji where symbol_transakcji = 'BO')" & _
            " and TTransakcje.numer_transakcji = isnull(@numer_transakcji,numer_transakcji)" & _
            " and id_srodek_trwaly in (select id_srodek_trwaly " & _
            " from TSrodkiTrwale " & _
            " where numer_inwentarzowy = isnull(@numer_inwentarzowy, numer_inwentarzowy) and klrst = isnull(@klrst,klrst) )" & _
            " and id_okres = isnull(@id_okres,id_okres)" & _
            "order by id_okres,numer_transakcji,id_rodzaj_transakcji"

                sqlParameter = New SqlParameter("id_rodzaj_transakcji", DBNull.Value)
            End If
            Dim sqlCn As SqlConnection = GetSqlConnection()

            Command = New SqlCommand(strQuery, sqlCn)
            Me.Year = year
            Command.Parameters.Add(New SqlParameter("rok", Me.Year))
            Command.Parameters.Add(New SqlParameter("numer_transakcji", DBNull.Value))
            ' Both branches create a parameter named id_rodzaj_transakcji, so Reload can set it
            ' whichever query text was chosen.
            Command.Parameters.Add(sqlParameter)
            Command.Parameters.Add(New SqlParameter("numer_inwentarzowy", DBNull.Value))
            Command.Parameters.Add(New SqlParameter("klrst", DBNull.Value))
            Command.Parameters.Add(New SqlParameter("id_okres", DBNull.Value))

            TransactionsDA = New SqlDataAdapter(Command)

            TransactionsDA.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TTransakcje", _
            New System.Data.Common.DataColumnMapping() { _
            New System.Data.Common.DataColumnMapping("id_transakcja", "id_transakcja"), _
            New System.Data.Common.DataColumnMapping("id_okres_bilansowy", "id_okres_bilansowy"), _
            New System.Data.Common.DataColumnMapping("id_okres", "id_okres"), _
            New System.Data.Common.DataColumnMapping("id_srodek_trwaly", "id_srodek_trwaly"), _
            New System.Data.Common.DataColumnMapping("id_rodzaj_transakcji", "id_rodzaj_transakcji"), _
            New System.Data.Common.DataColumnMapping("id_okres_przyjecia", "id_okres_przyjecia"), _
            New System.Data.Common.DataColumnMapping("numer_transakcji", "numer_transakcji"), _
            New System.Data.Common.DataColumnMapping("data_transakcji", "data_transakcji"), _
            New System.Data.Common.DataColumnMapping("uwagi", "uwagi"), _
            New System.Data.Common.DataColumnMapping("wartosc_poczatkowa", "wartosc_poczatkowa"), _
            New System.Data.Common.DataColumnMapping("wartosc_umorzenia", "wartosc_umorzenia"), _
            New System.Data.Common.DataColumnMapping("wartosc_amortyzacji", "wartosc_amortyzacji"), _
            New System.Data.Common.DataColumnMapping("zaksiegowany", "zaksiegowany")})})

            Dim commandBuilder As SqlCommandBuilder = New SqlCommandBuilder(TransactionsDA)

            commandBuilder.GetUpdateCommand()
            commandBuilder.GetInsertCommand()
            commandBuilder.GetDeleteCommand()

            TransactionsDS = New DataSet()

            TransactionsDA.Fill(TransactionsDS, "TTransakcje")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try

    End Sub


    ''' <summary>
    ''' The result starts at 1 and is returned unchanged when the query throws, including when it
    ''' returns NULL, because CInt on DBNull throws into the inner Catch. When the query returns no
    ''' row, ExecuteScalar gives Nothing and CInt turns that into 0.
    ''' </summary>
    Public Function GetTheLastNumber(ByVal iType As Integer, ByVal idBalancePeriod As Integer)

        Dim nTheLastNumber As Integer = 1
        Try
            Dim sqlCn As SqlConnection = GetSqlConnection()

            Try

                Dim sqlQ As String = Queries.QueryGetTheLastNumber
                Dim sqlCm As SqlCommand = New SqlCommand(sqlQ, sqlCn)

                sqlCm.Parameters.Add(New SqlParameter("okres_bilansowy", SqlDbType.Int)).Value = idBalancePeriod
                sqlCm.Parameters.Add(New SqlParameter("id_rodzaj_transakcji", SqlDbType.Int)).Value = iType
                nTheLastNumber = CInt(sqlCm.ExecuteScalar())

            Catch one As Exception
                MsgBox(one.Message, MsgBoxStyle.OkOnly, TITLE)
            End Try
        Catch two As Exception
            ExceptionHandling(two)
        End Try
        Return nTheLastNumber

    End Function


    ''' <summary>
    ''' Re-runs the command with its current parameter values. Clear comes first so fetched rows are
    ''' not merged into old ones, and any unsaved edits are lost.
    ''' </summary>
    Public Sub RefreshDataSet()

        TransactionsDS.Clear()
        TransactionsDA.Fill(TransactionsDS, "TTransakcje")

    End Sub

    ''' <summary>
    ''' On success, Update accepts each row's changes, so saved rows return to Unchanged. On
    ''' failure, the pending changes stay and False is returned.
    ''' </summary>
    Public Function SaveChanges() As Boolean

        Try
            TransactionsDA.Update(TransactionsDS, "TTransakcje")
            SaveChanges = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
            SaveChanges = False
        End Try

    End Function

    ''' <summary>
    ''' Only rows in the Added state receive balancePeriodId before saving; rows loaded from the
    ''' database keep their stored period.
    ''' </summary>
    Public Function SaveChanges(ByVal balancePeriodId As Integer) As Boolean
        Try

            For Each rw As DataRow In TransactionsDS.Tables("TTransakcje").Rows()
                If rw.RowState = DataRowState.Added Then
                    rw("id_okres_bilansowy") = balancePeriodId
                End If
            Next

            TransactionsDA.Update(TransactionsDS, "TTransakcje")
            SaveChanges = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
            SaveChanges = False
        End Try
    End Function

    Public Function GetDataTable() As DataTable
        Return TransactionsDS.Tables("TTransakcje")
    End Function

    ''' <summary>
    ''' An id that is not in the table does nothing. The save also sends any other pending edits,
    ''' and if it fails, the reload brings the deleted row back from the database.
    ''' </summary>
    Public Function Delete(ByVal Id As Integer)

        Dim row As DataRow = getRowById(Id)

        If row IsNot Nothing Then
            row.Delete()

            SaveChanges()

            TransactionsDS.Clear()
            TransactionsDA.Fill(TransactionsDS, "TTransakcje")
        End If

    End Function

    Public Function getRowById(ByVal id As Integer) As DataRow

        getRowById = Nothing
        For Each row As DataRow In TransactionsDS.Tables("TTransakcje").Rows
            If row("id_transakcja") = id Then
                getRowById = row
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' Needs the command built by InitDAOFilter. A value of -1 for a number, or a blank klrst,
    ''' turns that filter off by passing DBNull. For example, id_miesiac 3 keeps rows with id_okres
    ''' 3, while -1 keeps all periods. A Nothing klrst throws at Trim and ends in the message box.
    ''' </summary>
    Public Sub Reload(ByVal year As Integer, ByVal id_rodzaj_transakcji As Integer, ByVal numer_transakcji As Integer, ByVal klrst As String, ByVal numer_inwentarzowy As Integer, ByVal id_miesiac As Integer)

        Try

            TransactionsDS.Clear()
            Me.Year = year
            Command.Parameters("rok").Value = year
            If klrst.Trim = "" Then
                Command.Parameters("klrst").Value = DBNull.Value
            Else
                Command.Parameters("klrst").Value = klrst
            End If
            If numer_inwentarzowy = -1 Then
                Command.Parameters("numer_inwentarzowy").Value = DBNull.Value
            Else
                Command.Parameters("numer_inwentarzowy").Value = numer_inwentarzowy
            End If
            ' On a command built with iType -1, setting a type here still keeps that query's 'BO'
            ' exclusion.
            If id_rodzaj_transakcji = -1 Then
                Command.Parameters("id_rodzaj_transakcji").Value = DBNull.Value
            Else
                Command.Parameters("id_rodzaj_transakcji").Value = id_rodzaj_transakcji
            End If
            If numer_transakcji = -1 Then
                Command.Parameters("numer_transakcji").Value = DBNull.Value
            Else
                Command.Parameters("numer_transakcji").Value = numer_transakcji
            End If
            If id_miesiac = -1 Then
                Command.Parameters("id_okres").Value = DBNull.Value
            Else
                Command.Parameters("id_okres").Value = id_miesiac
            End If

            TransactionsDS.Clear()
            TransactionsDA.Fill(TransactionsDS, "TTransakcje")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)

        End Try

    End Sub


End Class
