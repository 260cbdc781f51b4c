''' <summary>
''' Keeps an in-memory copy of every row in TRodzaje and writes edits back through the same adapter.
''' InitDAO creates the adapter, lets a SqlCommandBuilder derive insert, update and delete commands
''' from the select, and fills the DataSet. RefreshDataSet, SaveChanges and GetDataTable all use
''' those two fields, so InitDAO has to have succeeded before any of them is called.
''' </summary>
Public Class BrandsDAO
    Private daBrands As SqlClient.SqlDataAdapter
    Private dsBrands As DataSet
    Public Sub New()

    End Sub
    Public Sub InitDAO()

        Try
            Dim Connection As SqlClient.SqlConnection = SigmaEST.GetSqlConnection()
            Dim sField As String = "Select * From TRodzaje"

            Dim cmField As New SqlClient.SqlCommand(sField, Connection)
            daBrands = New SqlClient.SqlDataAdapter(cmField)
            daBrands.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TRodzaje", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("symbol", "symbol"), New System.Data.Common.DataColumnMapping("nazwa", "nazwa"), New System.Data.Common.DataColumnMapping("kierunek", "kierunek")})})


            Dim cb As New SqlClient.SqlCommandBuilder(daBrands)

            cb.GetUpdateCommand()
            cb.GetInsertCommand()
            cb.GetDeleteCommand()

            dsBrands = New DataSet
            daBrands.Fill(dsBrands, "TRodzaje")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try


    End Sub
    Public Sub RefreshDataSet()
        ' Clearing first keeps Fill from adding a second copy of each row.
        dsBrands.Clear()
        daBrands.Fill(dsBrands, "TRodzaje")
    End Sub
    Public Sub SaveChanges()
        ' Sends every added, modified and deleted row through the builder's commands; errors are
        ' not caught here and reach the caller.
        daBrands.Update(dsBrands)
    End Sub
    Public Function GetDataTable() As DataTable
        Return dsBrands.Tables("TRodzaje")
    End Function

End Class
