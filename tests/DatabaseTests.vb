Imports System.Data.SqlClient

''' <summary>The program's data classes against the SQL Server stand-in and PostgreSQL.</summary>
Public Class DatabaseTests

    <Fact>
    Public Sub DaoInsertsUpdatesAndDeletesThroughTheCommandBuilder()
        ' The DAO round trip writes through SaveChanges and then reloads with RefreshDataSet
        ' before selecting, so the row checked is the one read back from the database. The opis
        ' column was never set, so it must come back as DBNull.
        Database.Connect()
        Dim dao As New PlacesDAO
        dao.InitDAO()
        Dim row As DataRow = dao.GetDataTable.NewRow
        row("symbol") = "T1"
        row("nazwa") = "Magazyn"
        dao.GetDataTable.Rows.Add(row)
        dao.SaveChanges()
        dao.RefreshDataSet()
        Dim saved As DataRow = dao.GetDataTable.Select("symbol = 'T1'").Single
        Assert.Equal("Magazyn", saved("nazwa"))
        Assert.True(IsDBNull(saved("opis")))

        saved("nazwa") = "Hala"
        dao.SaveChanges()
        Assert.Equal("Hala", Database.Scalar("Select nazwa From TMiejsca Where symbol = @p0", "T1"))

        saved.Delete()
        dao.SaveChanges()
        Assert.Equal(0, CInt(Database.Scalar("Select count(*) From TMiejsca Where symbol = @p0", "T1")))
    End Sub

    <Fact>
    Public Sub NullParametersTakeTheirTypeAndErrorsComeBackAsSqlException()
        ' A DBNull argument still binds as @p0, so IsNull falls back to 5. A missing table must
        ' surface as a SqlException whose message names the table in lower case.
        Assert.Equal(5, CInt(Database.Scalar("Select IsNull(@p0, 5)", DBNull.Value)))
        Dim failure As SqlException = Assert.Throws(Of SqlException)(Function() Database.Scalar("Select * From TBrak"))
        Assert.Contains("tbrak", failure.Message)
        Assert.Equal(1, CInt(Database.Scalar("Select count(*) From TParametrySystemu Where nazwa = @p0", "wersja_procedur")))
    End Sub

End Class
