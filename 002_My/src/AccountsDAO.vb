''' <summary>
''' Keeps the accounts of one balance year. IDataSet exposes the same DataSet, so assigning a new
''' one replaces what GetDataTable and SaveChanges use, and both expect a table named TKonta in it.
''' </summary>
Public Class AccountsDAO

    Implements IDataSet

    Public Property DataSet() As System.Data.DataSet Implements IDataSet.DataSet
        Get
            Return Me.AccountDS
        End Get
        Set(ByVal value As System.Data.DataSet)
            Me.AccountDS = value
        End Set
    End Property

    Private AccountDA As SqlClient.SqlDataAdapter
    Private AccountDS As System.Data.DataSet
    Private Command As SqlClient.SqlCommand


    Public Sub InitDAO(ByVal year As Integer)

        Try
            Dim Connection As SqlClient.SqlConnection = SigmaEST.GetSqlConnection()
            Dim Query As String = "Select * From TKonta " + _
            "Where id_okres_bilansowy = " + _
            "( " + _
                "Select id_okres_bilansowy From TOkresyBilansowe Where rok = @rok " + _
            ")"
            Me.Command = New SqlClient.SqlCommand(Query, Connection)
            Me.AccountDA = New SqlClient.SqlDataAdapter(Me.Command)

            ' The year is bound here. The parameter keeps it until Reload changes it.
            Me.Command.Parameters.Add(New SqlClient.SqlParameter("rok", year))


            Me.AccountDA.TableMappings.AddRange(New System.Data.Common.DataTableMapping() { _
                       New System.Data.Common.DataTableMapping("Table", "TKonta", New System.Data.Common.DataColumnMapping() { _
                        New System.Data.Common.DataColumnMapping("id_konto", "id_konto"), _
                        New System.Data.Common.DataColumnMapping("id_okres_bilansowy", "id_okres_bilansowy"), _
                        New System.Data.Common.DataColumnMapping("konto", "konto"), _
                        New System.Data.Common.DataColumnMapping("nazwa_konta", "nazwa_konta")})})

            Dim TKontaCB As New SqlClient.SqlCommandBuilder(Me.AccountDA)

            ' Generated here so that a select without a key column fails inside InitDAO instead of
            ' at the first save.
            TKontaCB.GetUpdateCommand()
            TKontaCB.GetInsertCommand()
            TKontaCB.GetDeleteCommand()

            Me.AccountDS = New System.Data.DataSet
            Dim TKonta As New DataTable("TKonta")
            ' Declared before Fill so that Fill adds the other columns and keeps this
            ' auto-increment setting. Locally added rows then get an id without one being set.
            Dim IdKonto As New DataColumn("id_konto", Type.GetType("System.Int32"))
            IdKonto.AutoIncrement = True
            IdKonto.AutoIncrementSeed = -1
            TKonta.Columns.Add(IdKonto)

            Me.AccountDA.Fill(TKonta)


            Me.AccountDS.Tables.Add(TKonta)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try

    End Sub

    ''' <summary>
    ''' The year is not stored in a field. The parameter keeps it, so RefreshDataSet reloads the
    ''' year last passed here or to InitDAO. Unsaved edits are lost.
    ''' </summary>
    Public Sub Reload(ByVal year As Integer)
        Me.AccountDS.Clear()
        Me.Command.Parameters.Item("rok").Value = year
        Me.AccountDA.Fill(Me.AccountDS, "TKonta")
    End Sub

    Public Sub RefreshDataSet()
        Me.AccountDS.Clear()
        Me.AccountDA.Fill(Me.AccountDS, "TKonta")
    End Sub

    Public Function SaveChanges() As Boolean
        Try
            Me.AccountDA.Update(Me.AccountDS, "TKonta")
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stamps only added rows with balancePeriodId, before Update, so that inserts carry it; edited
    ''' rows keep their own period.
    ''' </summary>
    Public Function SaveChanges(ByVal balancePeriodId As Integer) As Boolean
        Try

            For Each Row As DataRow In Me.AccountDS.Tables.Item("TKonta").Rows
                If Row.RowState = DataRowState.Added Then
                    Row.Item("id_okres_bilansowy") = balancePeriodId
                End If
            Next

            ' If a row fails, rows written before it stay saved.
            Me.AccountDA.Update(Me.AccountDS, "TKonta")
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
            Return False
        End Try

    End Function

    Public Function GetDataTable() As DataTable
        Return Me.AccountDS.Tables.Item("TKonta")
    End Function

End Class
