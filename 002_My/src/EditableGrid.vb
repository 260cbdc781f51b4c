''' <summary>
''' A grid bound to a DataTable (or its DataView) whose "*" row takes what the user types as one new
''' row of the table, under Mono too. Mono's grid calls the CurrencyManager's AddNew when the current
''' cell enters the "*" row, cancels that and calls it again while it removes its own "*" row, so an
''' empty row is committed, grid rows and table rows no longer match and typed values are lost. Here,
''' under Mono, entering the "*" row adds nothing; the first key typed into it adds one row of the
''' table and goes on in that row's cell. A cell unlocked in a read-only column can be edited under
''' Mono too (see BeginEdit). Elsewhere the grid behaves as it always does.
''' </summary>
Public Class EditableGrid
    Inherits DataGridView

    Private Shared ReadOnly OnMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing

    Private Function BoundTable() As DataTable
        If TypeOf DataSource Is DataView Then Return CType(DataSource, DataView).Table
        Return TryCast(DataSource, DataTable)
    End Function

    Protected Overrides Sub OnUserAddedRow(ByVal e As DataGridViewRowEventArgs)
        If Not OnMono OrElse BoundTable() Is Nothing Then
            MyBase.OnUserAddedRow(e)
            Return
        End If
        ' The row left is committed, as by the AddNew that is skipped here.
        BindingContext(DataSource, DataMember).EndCurrentEdit()
        ' Reached by the keyboard (Enter after a typed row), the "*" row starts at its first column,
        ' as Tab at the end of a row does.
        If Control.MouseButtons = MouseButtons.None AndAlso CurrentCell IsNot Nothing Then
            CurrentCell = Rows(NewRowIndex).Cells(Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index)
        End If
    End Sub

    ''' <summary>
    ''' A cell set to ReadOnly False in a read-only column is editable under .NET; Mono's BeginEdit
    ''' refuses it while the column is read-only, so here the column is unlocked for that one call.
    ''' The column's other cells still report ReadOnly and stay refused.
    ''' </summary>
    Public Overrides Function BeginEdit(ByVal selectAll As Boolean) As Boolean
        Dim column As DataGridViewColumn = If(CurrentCell Is Nothing, Nothing, CurrentCell.OwningColumn)
        If Not OnMono OrElse column Is Nothing OrElse Not column.ReadOnly OrElse CurrentCell.ReadOnly Then Return MyBase.BeginEdit(selectAll)
        column.ReadOnly = False
        Try
            Return MyBase.BeginEdit(selectAll)
        Finally
            column.ReadOnly = True
        End Try
    End Function

    Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
        Dim table As DataTable = BoundTable()
        If OnMono AndAlso table IsNot Nothing AndAlso e.RowIndex = NewRowIndex Then
            ' A click edits nothing in the "*" row; a typed key starts a new row of the table.
            e.Cancel = True
            If Control.MouseButtons <> MouseButtons.None Then Return
            table.Rows.Add(table.NewRow())
            CurrentCell = Rows(e.RowIndex).Cells(e.ColumnIndex)
            BeginEdit(True)
            Return
        End If
        MyBase.OnCellBeginEdit(e)
    End Sub
End Class
