Imports System.Reflection

Public Class NoticeTests

    ''' <summary>
    ''' Returns the wyslano flag of the notice stored with this text for the current user. The tests
    ''' expect 1 once the notice was mailed and 0 when sending failed.
    ''' </summary>
    Private Shared Function StoredNotice(ByVal text As String) As Object
        Return Database.Scalar("Select wyslano From TUwagi Where wiadomosc = @p0 And id_uzytkownik = @p1", text, AccessUtil.UserId)
    End Function

    <Fact>
    Public Sub NoticeIsSentByMailAndStoredAsSent()
        Database.MainWindow()
        ' A place whose name was cleared.
        Database.Scalar("Update TParametrySystemu Set wartosc_s = Null Where nazwa = 'Nazwa' And funkcjonalnosc = 'Place'")
        Dim form As New frmUwagi
        form.Show()
        form.rtbNotices.Text = "Prosze dodac raport zbiorczy"
        Ui.AnswerMessageBox(DialogResult.OK)
        form.btOk.PerformClick()
        Assert.Equal(1, CInt(StoredNotice("Prosze dodac raport zbiorczy")))
        Dim received As String = ""
        ' The mail is delivered asynchronously, so the log is read up to 50 times with 100 ms
        ' between tries before the checks.
        For i As Integer = 1 To 50
            received = IO.File.ReadAllText("/tmp/sigmaest-services/smtp.log")
            If received.Contains("Prosze dodac raport zbiorczy") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Contains("Prosze dodac raport zbiorczy", received)
        Assert.Contains("To: administrator@localhost", received)
    End Sub

    <Fact>
    Public Sub NoticeThatCannotBeSentIsStoredAsNotSentAndEscapeCloses()
        Database.MainWindow()
        Dim form As New frmUwagi
        form.Show()
        ' The private SMTPPort field is set to 1 through reflection, which this test expects to
        ' make sending fail. The notice is then stored with wyslano 0 and the form stays open
        ' until Escape, handled by Shortcut.ProcessKey, hides it.
        GetType(frmUwagi).GetField("SMTPPort", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, 1)
        form.rtbNotices.Text = "Nie dziala wydruk"
        Ui.AnswerMessageBox(DialogResult.OK)
        form.btOk.PerformClick()
        Assert.Equal(0, CInt(StoredNotice("Nie dziala wydruk")))
        Assert.True(form.Visible)
        Assert.True(Shortcut.ProcessKey(Keys.Escape))
        Assert.False(form.Visible)
    End Sub

End Class
