''' <summary>
''' Opens the report list of the library from reports.xml: local, remote and other reports. The
''' connection string may be given as the first argument; by default it is the program's database
''' behind the SQL Server stand-in.
''' </summary>
Module Program
    Sub Main(ByVal args As String())
        Dim connectionString As String = If(args.Length > 0, args(0), "data source=127.0.0.1,14330;initial catalog=sigmaest;user id=sigma;password=sigma")
        Dim connection As New System.Data.SqlClient.SqlConnection(connectionString)
        connection.Open()
        Application.Run(New SigmaReports.frmRaporty("reports.xml", Nothing, Nothing, connection))
    End Sub
End Module
