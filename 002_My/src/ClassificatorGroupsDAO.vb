''' <summary>
''' Loads every row of TGrupyKlasyfikatorow into a private DataSet and hands the table out. InitDAO
''' builds the adapter, asks a SqlCommandBuilder for insert, update and delete commands derived from
''' the select, and fills the table. RefreshDataSet and GetDataTable use the adapter and DataSet it
''' stores, so they need a successful InitDAO first.
''' </summary>
Public Class ClassificatorGroupsDAO
    Private ClassificatorGroupsDA As SqlClient.SqlDataAdapter
    Private ClassificatorGroupsDS As DataSet
    Public Sub New()

    End Sub
    Public Sub InitDAO()

        Try
            ' A failure anywhere in this block, from the connection to the fill, only shows a
            ' message box, and fields not reached yet stay Nothing.
            Dim Connection As SqlClient.SqlConnection = SigmaEST.GetSqlConnection()
            Dim sField As String = "Select * From TGrupyKlasyfikatorow"

            Dim cmField As New SqlClient.SqlCommand(sField, Connection)
            ClassificatorGroupsDA = New SqlClient.SqlDataAdapter(cmField)
            ClassificatorGroupsDA.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TGrupyKlasyfikatorow", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("id_grupa_klasyfikatorow", "id_grupa_klasyfikatorow"), New System.Data.Common.DataColumnMapping("nazwa_grupy_klasyfikatorow", "nazwa_grupy_klasyfikatorow"), New System.Data.Common.DataColumnMapping("ukryty", "ukryty")})})


            Dim cb As New SqlClient.SqlCommandBuilder(ClassificatorGroupsDA)

            cb.GetUpdateCommand()
            cb.GetInsertCommand()
            cb.GetDeleteCommand()

            ClassificatorGroupsDS = New DataSet
            ClassificatorGroupsDA.Fill(ClassificatorGroupsDS, "TGrupyKlasyfikatorow")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try

    End Sub
    Public Sub RefreshDataSet()
        ' Clearing first keeps Fill from appending a second copy of each row.
        ClassificatorGroupsDS.Clear()
        ClassificatorGroupsDA.Fill(ClassificatorGroupsDS, "TGrupyKlasyfikatorow")
    End Sub

    Public Sub SaveChanges()

    End Sub
    Public Function GetDataTable() As DataTable
        Return ClassificatorGroupsDS.Tables("TGrupyKlasyfikatorow")
    End Function

End Class
