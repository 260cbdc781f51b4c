''' <summary>
''' Answers what the program shows modally (its dialogs and message boxes) from a timer on the
''' message loop that the modal window runs.
''' </summary>
Public Module Ui

    ''' <summary>Runs action once on the first visible form of type T.</summary>
    Public Sub OnForm(Of T As Form)(ByVal action As Action(Of T))
        OnForm(Function(f) TypeOf f Is T, Sub(f) action(CType(f, T)))
    End Sub

    ''' <summary>Closes the next message box with the given answer.</summary>
    Public Sub AnswerMessageBox(ByVal answer As DialogResult)
        OnForm(Function(f) f.GetType.Name = "MessageBoxForm", Sub(f) f.DialogResult = answer)
    End Sub

    Private Sub OnForm(ByVal match As Func(Of Form, Boolean), ByVal action As Action(Of Form))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim found As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso match(f))
                                   If found Is Nothing Then Return
                                   timer.Stop()
                                   timer.Dispose()
                                   action(found)
                               End Sub
        timer.Start()
    End Sub

End Module
