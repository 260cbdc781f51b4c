Imports System.ComponentModel

Namespace WinSRT.Sigma

    ''' <summary>
    ''' The input controls of the forms take their myColorEnter back colour on entering and
    ''' myColorLeave on leaving; text boxes with myAutoSelect select their whole text on entering.
    ''' </summary>
    Friend Module FocusColors
        ''' <summary>
        ''' The colours are read through functions at each Enter and Leave, so a property set after
        ''' the constructor, as designer code does, still takes effect.
        ''' </summary>
        Public Sub Attach(ByVal control As Control, ByVal enterColor As Func(Of Color), ByVal leaveColor As Func(Of Color), Optional ByVal autoSelect As Func(Of Boolean) = Nothing)
            AddHandler control.Enter, Sub()
                                          control.BackColor = enterColor()
                                          ' Only text boxes pass autoSelect, and both myStringBox
                                          ' and the MaskedTextBox behind myDecimalBox derive from
                                          ' TextBoxBase, so the cast holds.
                                          If autoSelect IsNot Nothing AndAlso autoSelect() Then CType(control, TextBoxBase).SelectAll()
                                      End Sub
            ' Leave sets the leave colour whatever the back colour was before the first Enter.
            AddHandler control.Leave, Sub() control.BackColor = leaveColor()
        End Sub
    End Module

    Public Class myComboBox
        Inherits ComboBox

        ''' <summary>
        ''' Both default to Window, so focus shows no colour change until they are set.
        ''' </summary>
        Public Property myColorEnter As Color = SystemColors.Window
        Public Property myColorLeave As Color = SystemColors.Window

        Public Sub New(ByVal container As IContainer)
            ' Adding itself to the designer's container means the control is disposed together
            ' with the form's components.
            container.Add(Me)
            Attach(Me, Function() myColorEnter, Function() myColorLeave)
        End Sub
    End Class

    Public Class myStringBox
        Inherits TextBox

        Public Property myColorEnter As Color = SystemColors.Window
        Public Property myColorLeave As Color = SystemColors.Window
        Public Property myAutoSelect As Boolean

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
            Attach(Me, Function() myColorEnter, Function() myColorLeave, Function() myAutoSelect)
        End Sub
    End Class

    Public Class myIntegerBox
        Inherits myStringBox

        Public Sub New(ByVal container As IContainer)
            ' Adds nothing to myStringBox.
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
            Attach(Me, Function() myColorEnter, Function() myColorLeave, Function() myAutoSelect)
        End Sub

        Public Property myValue As Decimal
            Get
                Dim value As Decimal
                ' TryParse uses the current culture and leaves 0 when parsing fails, so empty or
                ' partial text reads as 0.
                Decimal.TryParse(Text, value)
                Return value
            End Get
            Set(ByVal value As Decimal)
                ' With myMaxLengthDecimal 2, 3.14159 rounds to 3.14 and "F2" gives "3.14" with the
                ' culture's separator. Math.Round rounds a midpoint to even, so 2.345 becomes
                ' 2.34.
                Text = Math.Round(value, myMaxLengthDecimal).ToString("F" & myMaxLengthDecimal)
            End Set
        End Property
    End Class

    Public Class myDataTimePicker
        Inherits DateTimePicker

        Public Property myColorEnter As Color = SystemColors.Window
        Public Property myColorLeave As Color = SystemColors.Window

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
            Attach(Me, Function() myColorEnter, Function() myColorLeave)
        End Sub
    End Class

End Namespace
