Public Class StartTests

    <Fact>
    Public Sub LoginAcceptsTheSeededUserAndRefusesAWrongPassword()
        Database.Connect()
        Assert.False(AccessUtil.FLoggin("admin", "wrong"))
        Assert.True(AccessUtil.FLoggin("admin", "admin"))
        Assert.Equal("admin", AccessUtil.GetCurrentUser())
        Assert.Equal(CInt(Database.Scalar("Select id_uzytkownik From TUzytkownicy Where login = @p0", "admin")), AccessUtil.UserId)
    End Sub

End Class
