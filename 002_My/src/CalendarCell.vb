''' <summary>
''' A grid text cell that holds DateTime values, shows them in short date format and is edited
''' through a CalendarEditingControl.
''' </summary>
Public Class CalendarCell
    Inherits DataGridViewTextBoxCell


    Public Sub New()
        Style.Format = "d"
    End Sub

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, _
        ByVal initialFormattedValue As Object, _
        ByVal dataGridViewCellStyle As DataGridViewCellStyle)

        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, _
            dataGridViewCellStyle)

        ' The grid built this control from the type EditType returns, which is why the cast holds.
        Dim ctl As CalendarEditingControl = _
        CType(DataGridView.EditingControl, CalendarEditingControl)

        ' A DBNull cell, as in a fresh new row, leaves the control at whatever value it already
        ' has.
        If Not Value Is DBNull.Value Then
            ctl.Value = CDate(Value)
        End If
    End Sub

    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(CalendarEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            Return GetType(DateTime)
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return DBNull.Value
        End Get
    End Property

End Class
