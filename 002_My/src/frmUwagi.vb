' Lets a user type a remark about the system, email it over SMTP, and record the attempt through
' NoticeDAO. On load it fixes the window size and initializes both DAOs. It then reads the SMTP
' server, port, login, password and addresses from the email section of the system configuration,
' and builds the subject from the place name parameter. Sending uses those fields, so it depends
' on the load having finished without error. Escape or Cancel closes the form.
Imports System.Net
Imports System.Net.Mail

Public Class frmUwagi
    Public Const FORM_NAME = "frmUwagi"

    Private EmailFrom As String

    Private EmailTo As String

    Private EmailSubject As String

    Private ServerAddress As String

    Private LoginToSMTP As String

    Private PasswordToSMTP As String

    Private SMTPPort As Integer

    Private DAO As NoticeDAO

    Private SysParamDAO As SystemParametersDAO

    Private WithEvents Esc As Shortcut

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        DAO = New NoticeDAO
        SysParamDAO = New SystemParametersDAO

        Esc = Shortcut.Create(Shortcut.Modifier.None, Keys.Escape)

    End Sub

    Private Sub frmUwagi_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            ' Setting both maximum and minimum to the current size stops the user from resizing
            ' the window.
            MaximumSize = Size
            MinimumSize = Size

            DAO.InitDAO()
            SysParamDAO.InitDAO()

            Dim Place As String = SysParamDAO.GetStringValue("Nazwa", "Place")

            ServerAddress = SigmaEST.GetSystemConfig().GetSection("email").GetSection("server").GetValue()
            ' Integer.Parse throws if the port value is not numeric; the catch then shows the
            ' message, and the settings after it stay unset.
            SMTPPort = Integer.Parse(SigmaEST.GetSystemConfig().GetSection("email").GetSection("port").GetValue())
            LoginToSMTP = SigmaEST.GetSystemConfig().GetSection("email").GetSection("login").GetValue()
            PasswordToSMTP = SigmaEST.GetSystemConfig().GetSection("email").GetSection("password").GetValue()
            EmailFrom = SigmaEST.GetSystemConfig().GetSection("email").GetSection("email-from").GetValue()
            EmailTo = SigmaEST.GetSystemConfig().GetSection("email").GetSection("email-to").GetValue()

            EmailSubject = "Uwaga na temat działania systemu Dortanex Środki Trwałe od " + Place

            ' With read-only access the send button is disabled, so this form cannot send email.
            If (SigmaEST.HasFormReadOnlyAccess(FORM_NAME)) Then
                PrepareFormForReadOnlyAccess()
            End If

        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Dortanex Ewidencja Środków Trwałych")

        End Try

    End Sub

    Private Sub PrepareFormForReadOnlyAccess()
        btOk.Enabled = False
    End Sub

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click

        Close()

    End Sub

    Private Sub btOk_Click(sender As Object, e As EventArgs) Handles btOk.Click

        Dim Notice As String

        Try

            Notice = rtbNotices.Text

            Dim MyMessage As New MailMessage(EmailFrom, EmailTo, EmailSubject, Notice)

            Dim SMTPServer As New SmtpClient(ServerAddress, SMTPPort)
            SMTPServer.DeliveryMethod = SmtpDeliveryMethod.Network
            SMTPServer.Credentials = New NetworkCredential(LoginToSMTP, PasswordToSMTP)
            Dim Result As MsgBoxResult
            SMTPServer.Send(MyMessage)
            ' OK closes the form; Cancel leaves it open with the typed text still in place.
            Result = MsgBox("Email został wysłany. Czy chcesz zamknąć formatke ?", MsgBoxStyle.OkCancel, "Dortanex Ewidencja Środków Trwałych")

            ' The notice is stored with True only after Send returns; the catch stores it with
            ' False when sending or anything before it fails.
            DAO.CreateNewNotice(AccessUtil.UserId, Notice, True)

            If (Result = MsgBoxResult.Ok) Then
                Close()
            End If

        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Dortanex Ewidencja Środków Trwałych")

            DAO.CreateNewNotice(AccessUtil.UserId, Notice, False)

        End Try

    End Sub

    Private Sub Esc_Press(s As Object, e As Shortcut.HotKeyEventArgs) Handles Esc.Press
        Close()
        Esc.Dispose()

    End Sub

End Class
