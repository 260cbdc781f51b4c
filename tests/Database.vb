Imports System.Data.SqlClient

''' <summary>
''' Joins the tests to the database as the program does at start: the one entry of winsrtcnf.xml
''' through SigmaEST, against the SQL Server stand-in that stubs/start-services.sh starts.
''' </summary>
Public Module Database
    Private Connected As Boolean

    Public Sub Connect()
        If Connected Then Return
        Dim form As New frmDataBaseConnection(Nothing)
        SigmaEST.SetChoosedDataBaseConnection(form.DictionaryOfDataBaseConnections.Values.First)
        Connected = True
    End Sub

    Public Function Scalar(ByVal sql As String, ByVal ParamArray values As Object()) As Object
        Connect()
        Dim command As New SqlCommand(sql, SigmaEST.GetSqlConnection())
        For i As Integer = 0 To values.Length - 1
            command.Parameters.AddWithValue("p" & i, values(i))
        Next
        Return command.ExecuteScalar()
    End Function
End Module
