' Loads the whole TGrupy table into a DataSet through one SqlDataAdapter and writes edits back
' with commands built by a SqlCommandBuilder. InitDAO must run before the other methods. It shows
' any failure in a message box instead of throwing, so the adapter or DataSet may be left unset.
Imports System.Data.SqlClient 'dlugo trzeba przeszukiwac liste zeby sie przyzwyczaic
Imports System.Data.Common

Public Class GroupsDAO

    Private daGroups As SqlDataAdapter
    Private dsGroups As DataSet

    Public Sub InitDAO()
        Try
            Dim connection As SqlConnection = SigmaEST.GetSqlConnection()

            Dim selectSql As String
            selectSql = "Select * From TGrupy"

            Dim command As New SqlCommand(selectSql, connection)

            daGroups = New SqlDataAdapter(command)

            daGroups.TableMappings.AddRange(New DataTableMapping() {New DataTableMapping("Table", "TGrupy", _
                        New DataColumnMapping() {New DataColumnMapping("symbol", "symbol"), _
                                                New DataColumnMapping("nazwa", "nazwa"), _
                                                New DataColumnMapping("stawka", "stawka"), _
                                                New DataColumnMapping("okres_am", "okres_am"), _
                                                New DataColumnMapping("metoda_am", "metoda_am"), _
                                                New DataColumnMapping("opis", "opis")})})

            Dim builder As New SqlCommandBuilder(daGroups)
            builder.GetUpdateCommand()
            builder.GetInsertCommand()
            builder.GetDeleteCommand()

            'Fill the dataset.
            dsGroups = New DataSet()
            daGroups.Fill(dsGroups, "TGrupy")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try
    End Sub

    Public Sub RefreshDataSet()
        ' Clear empties every table in the DataSet, so unsaved edits are lost before the reload.
        dsGroups.Clear()
        daGroups.Fill(dsGroups, "TGrupy")
    End Sub

    Public Sub SaveChanges()
        ' Without a table name, Update goes through the default "Table" mapping, which points at
        ' TGrupy; unlike InitDAO, errors here reach the caller.
        daGroups.Update(dsGroups)
    End Sub

    Public Function GetDataTable() As DataTable
        Return dsGroups.Tables("TGrupy")
    End Function

End Class
