''' <summary>
''' A grid column whose cells default to CalendarCell, with a checked CellTemplate setter.
''' </summary>
Public Class CalendarColumn
    Inherits DataGridViewColumn

    Public Sub New()
        MyBase.New(New CalendarCell)
    End Sub

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            ' Nothing passes. Any other template must have CalendarCell or one of its base types
            ' as its type, or it is rejected before the base template is set.
            If (Not value Is Nothing) AndAlso _
                Not value.GetType.IsAssignableFrom(GetType(CalendarCell)) Then
                Throw New InvalidCastException("Must be a CalendarCell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property
End Class
