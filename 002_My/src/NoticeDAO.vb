' Loads the whole TUwagi table into a DataSet through one SqlDataAdapter whose insert, update and
' delete commands come from a SqlCommandBuilder. InitDAO must run first. CreateNewNotice then adds
' a row and saves it at once through SaveChanges, which reports failures in a message box and
' returns False instead of throwing.
Imports System.Data.SqlClient 'dlugo trzeba przeszukiwac liste zeby sie przyzwyczaic
Imports System.Data.Common

Public Class NoticeDAO

    Private DANotice As SqlDataAdapter
    Private DSNotice As DataSet
    Private CmdNotice As SqlCommand

    Public Sub InitDAO()
        Dim connection As SqlConnection = SigmaEST.GetSqlConnection()

        Dim query As String = "Select * From TUwagi"

        Dim command As New SqlCommand(query, connection)

        DANotice = New SqlDataAdapter(command)


        DANotice.TableMappings.AddRange(New DataTableMapping() {New DataTableMapping("Table", "TUwagi", _
                      New DataColumnMapping() {New DataColumnMapping("id_uwaga", "id_uwaga"), _
                                              New DataColumnMapping("id_uzytkownik", "id_uzytkownik"), _
                                              New DataColumnMapping("wiadomosc", "wiadomosc"), _
                                              New DataColumnMapping("data_utworzenia", "data_utworzenia"), _
                                              New DataColumnMapping("wyslano", "wyslano")})})

        Dim builder As New SqlCommandBuilder(DANotice)
        builder.GetUpdateCommand()
        builder.GetInsertCommand()
        builder.GetDeleteCommand()

        'Fill the dataset.
        DSNotice = New DataSet()
        DANotice.Fill(DSNotice, "TUwagi")
    End Sub

    Public Sub RefreshDataSet()
        ' Clear drops unsaved rows, including a notice whose save failed.
        DSNotice.Clear()
        DANotice.Fill(DSNotice, "TUwagi")
    End Sub

    Public Function SaveChanges() As Boolean
        Try
            DANotice.Update(DSNotice, "TUwagi")
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
            Return False
        End Try
    End Function

    Public Function GetDataTable() As DataTable
        Return DSNotice.Tables("TUwagi")
    End Function

    ''' <summary>
    ''' id_uwaga is not set here, so it stays DBNull in the row; the flag becomes 1 or 0 in wyslano,
    ''' and the time is the local clock at the moment of the call.
    ''' </summary>
    Public Sub CreateNewNotice(ByVal userId As Integer, ByVal message As String, ByVal isSend As Boolean)
        Dim nRow As DataRow = DSNotice.Tables("TUwagi").NewRow()
        nRow("id_uzytkownik") = userId
        nRow("wiadomosc") = message
        If (isSend) Then
            nRow("wyslano") = 1
        Else
            nRow("wyslano") = 0
        End If

        nRow("data_utworzenia") = DateTime.Now
        DSNotice.Tables("TUwagi").Rows.Add(nRow)
        ' The result is ignored: on failure the message shows and the row stays in the table as
        ' Added, so the next successful SaveChanges inserts it.
        SaveChanges()
    End Sub
End Class
