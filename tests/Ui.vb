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

    ''' <summary>
    ''' Shows form modally, makes change and presses its close button answering No to the questions;
    ''' then, if the form is still shown once its message loop has run on, presses it again answering
    ''' Yes. Returns the number of questions each press brought (-1 for a second press that the
    ''' closed form never got).
    ''' </summary>
    Public Function ClosingAChangedForm(ByVal form As Form, ByVal change As Action, ByVal close As Button) As Integer()
        Dim asked As Integer() = {-1, -1}
        Using boxes As New MessageBoxes With {.Answer = DialogResult.No}
            OnForm(Function(f) f Is form, Sub()
                                              change()
                                              close.PerformClick()
                                              asked(0) = boxes.Texts.Count
                                              OnForm(Function(f) f Is form, Sub()
                                                                                boxes.Answer = DialogResult.Yes
                                                                                asked(1) = 0
                                                                                close.PerformClick()
                                                                            End Sub)
                                          End Sub)
            form.ShowDialog()
            If asked(1) = 0 Then asked(1) = boxes.Texts.Count - asked(0)
        End Using
        Return asked
    End Function

    ''' <summary>
    ''' Types rows into grid as a user does, with xdotool's keys on the display while the form's own
    ''' message loop runs: the current cell on the first column of the "*" row, then each row's
    ''' values with Tab between them and Enter after the last; then runs done.
    ''' </summary>
    Public Sub TypeRows(ByVal grid As DataGridView, ByVal done As Action, ByVal ParamArray rows As String()())
        TypeRows(grid.Rows(grid.NewRowIndex).Cells(grid.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index), done, rows)
    End Sub

    ''' <summary>As TypeRows, starting at the given cell.</summary>
    Public Sub TypeRows(ByVal start As DataGridViewCell, ByVal done As Action, ByVal ParamArray rows As String()())
        Dim grid As DataGridView = start.DataGridView
        grid.Focus()
        grid.CurrentCell = start
        Dim keys As String = String.Join("; ", rows.Select(Function(row) String.Join("; xdotool key Tab; ", row.Select(Function(value) "xdotool type --delay 30 '" & value & "'")) & "; xdotool key Return"))
        Dim xdotool As Process = Process.Start("sh", "-c """ & keys & """")
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   If Not xdotool.HasExited Then Return
                                   timer.Dispose()
                                   done()
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Answers every message box with Answer (OK unless set) until disposed, keeping what they said.</summary>
    Public Class MessageBoxes
        Implements IDisposable

        Public ReadOnly Texts As New List(Of String)
        Public Answer As DialogResult = DialogResult.OK
        Private ReadOnly Watch As New Timer With {.Interval = 50}

        Public Sub New()
            AddHandler Watch.Tick, Sub()
                                       For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso f.GetType.Name = "MessageBoxForm").ToList
                                           Texts.Add(CStr(box.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
                                           box.DialogResult = Answer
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
