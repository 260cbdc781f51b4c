''' <summary>
''' A key combination caught anywhere in the program: Create registers it and Press is raised when
''' it is pressed in any of the program's windows. A later Create of the same combination takes it
''' over; Dispose releases it.
''' </summary>
Public Class Shortcut
    Implements IDisposable

    ''' <summary>
    ''' Flags lets the values combine, e.g. Ctrl Or Shift is 6.
    ''' </summary>
    <Flags()> _
    Public Enum Modifier
        None = 0
        Alt = 1
        Ctrl = 2
        Shift = 4
        Win = 8
    End Enum

    Public Class HotKeyEventArgs
        Inherits EventArgs

        Public ReadOnly Property Key As Keys
        Public ReadOnly Property Modifier As Modifier

        Public Sub New(ByVal key As Keys, ByVal modifier As Modifier)
            Me.Key = key
            Me.Modifier = modifier
        End Sub
    End Class

    Public Event Press(ByVal sender As Object, ByVal e As HotKeyEventArgs)

    Private ReadOnly Key As Keys
    Private ReadOnly KeyModifier As Modifier

    ''' <summary>
    ''' Shared by every instance and keyed by the combined Keys value, so each combination has at
    ''' most one Shortcut, and a later Create replaces the earlier entry.
    ''' </summary>
    Private Shared ReadOnly Registered As New Dictionary(Of Keys, Shortcut)
    Private Shared Filter As KeyFilter

    Private Sub New(ByVal modifier As Modifier, ByVal key As Keys)
        Me.Key = key
        Me.KeyModifier = modifier
    End Sub

    Public Shared Function Create(ByVal modifier As Modifier, ByVal key As Keys) As Shortcut
        ' The filter is installed once, on the first Create. Dispose leaves it installed.
        If Filter Is Nothing Then
            Filter = New KeyFilter
            Application.AddMessageFilter(Filter)
        End If
        Dim result As New Shortcut(modifier, key)
        Registered(KeyData(modifier, key)) = result
        Return result
    End Function

    Private Shared Function KeyData(ByVal modifier As Modifier, ByVal key As Keys) As Keys
        Dim data As Keys = key
        ' Ctrl Or Shift with Keys.S gives Keys.S Or Keys.Control Or Keys.Shift, the same form that
        ' KeyFilter builds from a key message.
        If (modifier And Modifier.Alt) <> 0 Then data = data Or Keys.Alt
        If (modifier And Modifier.Ctrl) <> 0 Then data = data Or Keys.Control
        If (modifier And Modifier.Shift) <> 0 Then data = data Or Keys.Shift
        Return data
    End Function

    ''' <summary>Raises Press of the shortcut registered for keyData; False when there is none.</summary>
    Public Shared Function ProcessKey(ByVal keyData As Keys) As Boolean
        Dim target As Shortcut = Nothing
        ' Returning False lets the key message go on to its control.
        If Not Registered.TryGetValue(keyData, target) Then Return False
        target.OnPress()
        Return True
    End Function

    Private Sub OnPress()
        RaiseEvent Press(Me, New HotKeyEventArgs(Key, KeyModifier))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dim data As Keys = KeyData(KeyModifier, Key)
        ' The entry is removed only while it still points to this instance, so disposing a
        ' replaced shortcut keeps the one that took it over.
        If Registered.ContainsKey(data) AndAlso Registered(data) Is Me Then Registered.Remove(data)
    End Sub

    Private Class KeyFilter
        Implements IMessageFilter

        Private Const WM_KEYDOWN As Integer = &H100
        Private Const WM_SYSKEYDOWN As Integer = &H104

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If m.Msg <> WM_KEYDOWN AndAlso m.Msg <> WM_SYSKEYDOWN Then Return False
            ' WParam carries the virtual key code, and Control.ModifierKeys adds the held Alt,
            ' Ctrl and Shift. WM_SYSKEYDOWN is the message that arrives while Alt is down. True
            ' swallows the message, so the focused control never sees a key that fired a shortcut.
            Return ProcessKey(CType(m.WParam.ToInt32, Keys) Or Control.ModifierKeys)
        End Function
    End Class
End Class
