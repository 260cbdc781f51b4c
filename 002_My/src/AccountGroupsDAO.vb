''' <summary>
''' Same contract as the positions DAO, for the account groups of one balance year: InitDAO has to
''' succeed before anything else is called.
''' </summary>
Public Class AccountGroupsDAO

    Implements IDataSet

    Public Property DataSet() As System.Data.DataSet Implements IDataSet.DataSet
        Get
            Return Me.AccountGroupsDS
        End Get
        Set(ByVal value As System.Data.DataSet)
            Me.AccountGroupsDS = value
        End Set
    End Property

    Private AccountGroupsDA As SqlClient.SqlDataAdapter
    Private AccountGroupsDS As DataSet
    Private CommandSql As SqlClient.SqlCommand
    Private BalanceYear As Integer

    Public Sub InitDAO(ByVal year As Integer)

        Me.BalanceYear = year

        Try
            Dim Connection As SqlClient.SqlConnection = SigmaEST.GetSqlConnection()
            Dim Query As String = "Select * From TGrupyKont Where id_okres_bilansowy = ( Select id_okres_bilansowy From TOkresyBilansowe Where rok = @rok )"
            Me.CommandSql = New SqlClient.SqlCommand(Query, Connection)
            Me.CommandSql.Parameters.Add(New SqlClient.SqlParameter("rok", DBNull.Value))

            Me.AccountGroupsDA = New SqlClient.SqlDataAdapter(Me.CommandSql)

            Me.AccountGroupsDA.TableMappings.AddRange(New System.Data.Common.DataTableMapping() { _
                       New System.Data.Common.DataTableMapping("Table", "TGrupyKont", New System.Data.Common.DataColumnMapping() { _
                        New System.Data.Common.DataColumnMapping("id_grupa_kont", "id_grupa_kont"), _
                        New System.Data.Common.DataColumnMapping("id_okres_bilansowy", "id_okres_bilansowy"), _
                        New System.Data.Common.DataColumnMapping("symbol_grupy_kont", "symbol_grupy_kont"), _
                        New System.Data.Common.DataColumnMapping("nazwa_grupy_kont", "nazwa_grupy_kont")})})

            ' The builder derives the update, insert and delete commands from the select; without
            ' a key column in the result they cannot be generated.
            Dim TGrupyKontCB As New SqlClient.SqlCommandBuilder(Me.AccountGroupsDA)

            TGrupyKontCB.GetUpdateCommand()
            TGrupyKontCB.GetInsertCommand()
            TGrupyKontCB.GetDeleteCommand()

            Me.AccountGroupsDS = New DataSet
            ' Declared before Fill so that Fill adds the remaining columns and keeps this
            ' auto-increment setting. Rows added locally then get an id before they reach the
            ' database.
            Dim TGrupyKont As New DataTable("TGrupyKont")
            Dim IdGrupaKont As New DataColumn("id_grupa_kont", Type.GetType("System.Int32"))
            IdGrupaKont.AutoIncrement = True
            IdGrupaKont.AutoIncrementSeed = -1
            TGrupyKont.Columns.Add(IdGrupaKont)

            ' The parameter starts as DBNull and gets the year only here. A year without a balance
            ' period yields an empty table.
            Me.CommandSql.Parameters.Item("rok").Value = Me.BalanceYear
            Me.AccountGroupsDA.Fill(TGrupyKont)

            Me.AccountGroupsDS.Tables.Add(TGrupyKont)


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try

    End Sub

    ''' <summary>
    ''' Stores the year so that later RefreshDataSet calls query it as well. Any unsaved edits are
    ''' discarded.
    ''' </summary>
    Public Sub Reload(ByVal year As Integer)
        Me.BalanceYear = year
        Me.AccountGroupsDS.Clear()
        Me.CommandSql.Parameters.Item("rok").Value = year
        Me.AccountGroupsDA.Fill(Me.AccountGroupsDS, "TGrupyKont")
    End Sub

    Public Sub RefreshDataSet()
        Me.AccountGroupsDS.Clear()
        Me.CommandSql.Parameters.Item("rok").Value = Me.BalanceYear
        Me.AccountGroupsDA.Fill(Me.AccountGroupsDS, "TGrupyKont")
    End Sub


    Public Function SaveChanges() As Boolean
        Try
            Me.AccountGroupsDA.Update(Me.AccountGroupsDS, "TGrupyKont")
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Only added rows get balancePeriodId. For example, with two new groups and one renamed group,
    ''' the two new ones are stamped and the renamed one keeps its period. Stamping has to come
    ''' before Update so that the insert sends the value.
    ''' </summary>
    Public Function SaveChanges(ByVal balancePeriodId As Integer) As Boolean
        Try
            For Each Row As DataRow In Me.AccountGroupsDS.Tables.Item("TGrupyKont").Rows
                If Row.RowState = DataRowState.Added Then
                    Row.Item("id_okres_bilansowy") = balancePeriodId
                End If
            Next

            ' Stops at the first failing row; rows written before it stay saved.
            Me.AccountGroupsDA.Update(Me.AccountGroupsDS, "TGrupyKont")
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
            Return False
        End Try

    End Function

    Public Function GetDataTable() As DataTable
        Return Me.AccountGroupsDS.Tables.Item("TGrupyKont")
    End Function

End Class
