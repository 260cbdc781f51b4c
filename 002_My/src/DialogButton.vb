''' <summary>
''' A button with a DialogResult whose Click handlers run before its form gets that result, as
''' under .NET. Mono's Button.OnClick hands the result to the form first, and Mono's
''' Form.DialogResult setter raises FormClosing on a modal form at once, before Click; the forms
''' work out in Click what their FormClosing reads. The result is handed on only while the form
''' is still shown (a handler that closed it has already ended the dialog).
''' </summary>
Public Class DialogButton
    Inherits Button

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        If Type.GetType("Mono.Runtime") Is Nothing OrElse DialogResult = System.Windows.Forms.DialogResult.None Then
            MyBase.OnClick(e)
            Return
        End If
        Dim result As DialogResult = DialogResult
        DialogResult = System.Windows.Forms.DialogResult.None
        Try
            MyBase.OnClick(e)
        Finally
            DialogResult = result
        End Try
        Dim form As Form = FindForm()
        If form IsNot Nothing AndAlso form.Visible Then form.DialogResult = result
    End Sub
End Class
