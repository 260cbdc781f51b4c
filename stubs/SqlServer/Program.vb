' Stand-in for SQL Server (not SQL Server itself): a small TDS server on 127.0.0.1 that hands every
' statement of the program's SqlClient to PostgreSQL through Npgsql, with the login's user,
' password and database.
' Use: SqlServer <port> [postgres-host] [postgres-port]
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program

    Public PgHost As String = "127.0.0.1"
    Public PgPort As Integer = 5432

    Function Main(args As String()) As Integer
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: SqlServer <port> [postgres-host] [postgres-port]")
            Return 2
        End If
        If args.Length > 1 Then PgHost = args(1)
        If args.Length > 2 Then PgPort = Integer.Parse(args(2))
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        Dim listener As New TcpListener(IPAddress.Loopback, Integer.Parse(args(0)))
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1," & args(0))
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Thread(Sub() RunSession(client))
            worker.IsBackground = True
            worker.Start()
        Loop
    End Function

    Private Sub RunSession(client As TcpClient)
        Using client
            Try
                client.NoDelay = True
                Using session As New TdsSession(client.GetStream())
                    session.Run()
                End Using
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is EndOfStreamException
            Catch ex As Exception
                Console.Error.WriteLine("session: " & ex.ToString)
            End Try
        End Using
    End Sub

End Module
