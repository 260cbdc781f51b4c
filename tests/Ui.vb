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

    ''' <summary>Whether action shows a form of type T; a form shown is closed again.</summary>
    Public Function Opens(Of T As Form)(ByVal action As Action) As Boolean
        Dim opened As Boolean = False
        OnForm(Of T)(Sub(f)
                         opened = True
                         f.Close()
                     End Sub)
        action()
        Dim waited As Stopwatch = Stopwatch.StartNew()
        While Not opened AndAlso waited.ElapsedMilliseconds < 3000
            Application.DoEvents()
        End While
        Return opened
    End Function

    ''' <summary>Answers every message box with OK until disposed, keeping what they said.</summary>
    Public Class MessageBoxes
        Implements IDisposable

        Public ReadOnly Texts As New List(Of String)
        Private ReadOnly Watch As New Timer With {.Interval = 50}

        Public Sub New()
            AddHandler Watch.Tick, Sub()
                                       For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso f.GetType.Name = "MessageBoxForm").ToList
                                           Texts.Add(CStr(box.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
                                           box.DialogResult = DialogResult.OK
                                       Next
                                   End Sub
            Watch.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Watch.Dispose()
        End Sub
    End Class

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
