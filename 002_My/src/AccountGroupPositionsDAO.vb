''' <summary>
''' Holds the account-group positions of one balance year in a DataSet and writes edits back through
''' commands generated from the select. InitDAO must succeed before any other member is called; if
''' it fails, the DataSet stays Nothing and the other members throw.
''' </summary>
Public Class AccountGroupPositionsDAO

    Implements IDataSet

    Public Property DataSet() As System.Data.DataSet Implements IDataSet.DataSet
        Get
            Return Me.AccountGroupPositionsDS
        End Get
        Set(ByVal value As System.Data.DataSet)
            Me.AccountGroupPositionsDS = value
        End Set
    End Property

    Private AccountGroupPositionsDA As SqlClient.SqlDataAdapter
    Private AccountGroupPositionsDS As DataSet
    Private CommandSql As SqlClient.SqlCommand
    Private BalanceYear As Integer

    Public Sub InitDAO(ByVal year As Integer)

        Me.BalanceYear = year

        Try
            Dim Connection As SqlClient.SqlConnection = SigmaEST.GetSqlConnection()
            ' Selects the positions of every group in the year's balance period. A year with no
            ' period returns an empty table; more than one period row for the year makes SQL
            ' Server reject the subquery.
            Dim Query As String = "Select * From TGrupyKontPozycje " + _
                "Where id_grupa_kont IN ( " + _
                    "Select id_grupa_kont From TGrupyKont " + _
                    "Where id_okres_bilansowy = ( " + _
                        "Select id_okres_bilansowy From TOkresyBilansowe Where rok = @rok " + _
                    ")" + _
                ")"
            Me.CommandSql = New SqlClient.SqlCommand(Query, Connection)
            Me.CommandSql.Parameters.Add(New SqlClient.SqlParameter("rok", DBNull.Value))

            Me.AccountGroupPositionsDA = New SqlClient.SqlDataAdapter(Me.CommandSql)

            Me.AccountGroupPositionsDA.TableMappings.AddRange(New System.Data.Common.DataTableMapping() { _
                       New System.Data.Common.DataTableMapping("Table", "TGrupyKontPozycje", New System.Data.Common.DataColumnMapping() { _
                        New System.Data.Common.DataColumnMapping("id_grupa_kont_pozycje", "id_grupa_kont_pozycje"), _
                        New System.Data.Common.DataColumnMapping("id_grupa_kont", "id_grupa_kont"), _
                        New System.Data.Common.DataColumnMapping("id_konto", "id_konto"), _
                        New System.Data.Common.DataColumnMapping("wskaznik", "wskaznik")})})

            Dim TGrupyKontPozycjeCB As New SqlClient.SqlCommandBuilder(Me.AccountGroupPositionsDA)

            ' Generated here so that a select without a key column fails inside InitDAO instead of
            ' at the first save.
            TGrupyKontPozycjeCB.GetUpdateCommand()
            TGrupyKontPozycjeCB.GetInsertCommand()
            TGrupyKontPozycjeCB.GetDeleteCommand()

            Me.AccountGroupPositionsDS = New DataSet

            Me.CommandSql.Parameters.Item("rok").Value = Me.BalanceYear
            Me.AccountGroupPositionsDA.Fill(Me.AccountGroupPositionsDS, "TGrupyKontPozycje")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try

    End Sub

    Public Sub RefreshDataSet()
        ' Clearing drops unsaved edits and rows deleted in the database. This method has no
        ' handler, so errors reach the caller.
        Me.AccountGroupPositionsDS.Clear()
        Me.CommandSql.Parameters.Item("rok").Value = Me.BalanceYear
        Me.AccountGroupPositionsDA.Fill(Me.AccountGroupPositionsDS, "TGrupyKontPozycje")
    End Sub

    Public Function SaveChanges() As Boolean
        Try
            ' If a row fails, rows written before it stay saved and accepted.
            Me.AccountGroupPositionsDA.Update(Me.AccountGroupPositionsDS, "TGrupyKontPozycje")
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Return False
        End Try

    End Function

    Public Function GetDataTable() As DataTable
        Return Me.AccountGroupPositionsDS.Tables("TGrupyKontPozycje")
    End Function

End Class
