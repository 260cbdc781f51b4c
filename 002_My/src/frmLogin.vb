''' <summary>
''' Login of a user of TUzytkownicy. A refused login says so and the form stays; an accepted one
''' closes it and asks for the balance year.
''' </summary>
Public Class frmLogin

    Private MainAppWin As WinSigmaEST

    Public Sub New(ByRef mainAppWin As WinSigmaEST)
        InitializeComponent()
        Me.MainAppWin = mainAppWin
    End Sub

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        Try
            If AccessUtil.FLoggin(txtLogin.Text, txtPassword.Text) Then
                Me.Close()
                MainAppWin.ShowBilansePeriodForm()
            Else
                MsgBox("Nieprawidłowy login lub hasło.", MsgBoxStyle.Exclamation, TITLE)
                txtPassword.Clear()
                txtPassword.Focus()
            End If
        Catch ex As Exception
            SigmaEST.ExceptionHandling(ex)
        End Try
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        MainAppWin.Close()
    End Sub
End Class
