Imports System.ComponentModel

Namespace WinSRT.Sigma

    ''' <summary>
    ''' Input controls of the forms: each takes its myColorEnter back colour on entering and
    ''' myColorLeave on leaving.
    ''' </summary>
    Public Class myComboBox
        Inherits ComboBox

        Public Property myColorEnter As Color = SystemColors.Window
        Public Property myColorLeave As Color = SystemColors.Window

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            BackColor = myColorEnter
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            BackColor = myColorLeave
            MyBase.OnLeave(e)
        End Sub
    End Class

    ''' <summary>A text box that selects its whole text on entering when myAutoSelect is set.</summary>
    Public Class myStringBox
        Inherits TextBox

        Public Property myColorEnter As Color = SystemColors.Window
        Public Property myColorLeave As Color = SystemColors.Window
        Public Property myAutoSelect As Boolean

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            BackColor = myColorEnter
            If myAutoSelect Then SelectAll()
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            BackColor = myColorLeave
            MyBase.OnLeave(e)
        End Sub
    End Class

    Public Class myIntegerBox
        Inherits myStringBox

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    ''' <summary>
    ''' A masked box for a decimal of at most myMaxLength digits, myMaxLengthDecimal of them after
    ''' the separator; myValue is the number it holds.
    ''' </summary>
    Public Class myDecimalBox
        Inherits MaskedTextBox

        Public Property myColorEnter As Color = SystemColors.Window
        Public Property myColorLeave As Color = SystemColors.Window
        Public Property myAutoSelect As Boolean
        Public Property myMaxLength As Integer
        Public Property myMaxLengthDecimal As Integer

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property myValue As Decimal
            Get
                Dim value As Decimal
                Decimal.TryParse(Text, value)
                Return value
            End Get
            Set(ByVal value As Decimal)
                Text = Math.Round(value, myMaxLengthDecimal).ToString("F" & myMaxLengthDecimal)
            End Set
        End Property

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            BackColor = myColorEnter
            If myAutoSelect Then SelectAll()
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            BackColor = myColorLeave
            MyBase.OnLeave(e)
        End Sub
    End Class

    Public Class myDataTimePicker
        Inherits DateTimePicker

        Public Property myColorEnter As Color = SystemColors.Window
        Public Property myColorLeave As Color = SystemColors.Window

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            BackColor = myColorEnter
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            BackColor = myColorLeave
            MyBase.OnLeave(e)
        End Sub
    End Class

End Namespace
