Imports System.Data.SqlClient


Module AccessUtil

    ''' <summary>
    ''' Set only by FLoggin on a match; it stays Nothing until then.
    ''' </summary>
    Private Current_User As String

    Public UserId As Integer
    Public Loggin As String

    Public Function GetCurrentUser() As String

        Return Current_User

    End Function

    ''' <summary>
    ''' Compares the password with the second column of the first row for this login; only on
    ''' equality does it record the login and id_uzytkownik and return True, otherwise it returns
    ''' False with state unchanged.
    ''' </summary>
    Public Function FLoggin(ByVal StrLogin As String, ByVal StrPassword As String) As Boolean

        Dim Conn As SqlClient.SqlConnection = SigmaEST.GetSqlConnection
        Dim Cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("Select * From TUzytkownicy Where login = @login", Conn)

        Dim ParLogin As SqlClient.SqlParameter = New SqlClient.SqlParameter

        ParLogin.ParameterName = "login"
        ParLogin.Value = StrLogin
        Cmd.Parameters.Add(ParLogin)
        Cmd.Connection = Conn
        Dim Reader As SqlClient.SqlDataReader = Cmd.ExecuteReader

        If Reader.HasRows Then
            ' Only the first row is checked if the login repeats.
            Reader.Read()

            Dim hash As String = Reader.GetString(1)

            If StrPassword = hash Then
                Current_User = StrLogin
                Loggin = StrLogin
                UserId = CInt(Reader("id_uzytkownik"))
                Conn.Close()
                Return True
            End If

        End If
        Conn.Close()
        Return False
    End Function

End Module
