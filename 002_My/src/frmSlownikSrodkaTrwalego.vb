''' <summary>
''' The asset dictionaries (TSlowniki) and the entries of the chosen one (TSlownikiWiersze),
''' edited in the grids and saved through DictionaryDAO.
''' </summary>
Public Class frmSlownikSrodkaTrwalego

    ''' <summary>
    ''' One DictionaryDAO serves both grids: its dictionaries table, and its row table, which is
    ''' refilled for whichever dictionary is current.
    ''' </summary>
    Private DAODictionary As New DictionaryDAO

    Private Sub frmSlownikSrodkaTrwalego_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Runs before the two Get calls below, because the grids bind to the tables those
            ' calls return.
            DAODictionary.InitDAO()
            ' With automatic columns off, each grid shows only the name column added by hand.
            grdDictionaries.AutoGenerateColumns = False
            grdDictionaries.DataSource = DAODictionary.GetDictionaryDT
            grdDictionaries.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "nazwa", .HeaderText = "Słownik", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
            grdRows.AutoGenerateColumns = False
            grdRows.DataSource = DAODictionary.GetRowDictionaryDT
            grdRows.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "nazwa", .HeaderText = "Wartość", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
            ' Fills the rows grid for the dictionary that is current once both grids are bound.
            ShowRowsOfCurrentDictionary()
        Catch ex As Exception
            SigmaEST.ExceptionHandling(ex)
        End Try
    End Sub

    ''' <summary>The id of the dictionary in the current row, -1 when it is not saved yet.</summary>
    Private Function CurrentDictionaryId() As Integer
        ' No current row, or a row with no bound item, gives -1. That is the same value as a
        ' dictionary whose id is still DBNull because it has not been saved.
        If grdDictionaries.CurrentRow Is Nothing OrElse grdDictionaries.CurrentRow.DataBoundItem Is Nothing Then Return -1
        Dim id As Object = CType(grdDictionaries.CurrentRow.DataBoundItem, DataRowView)("id_slownik")
        Return If(IsDBNull(id), -1, CInt(id))
    End Function

    Private Sub ShowRowsOfCurrentDictionary()
        ' RefillGrid gets the row table and a reload that asks for the current dictionary's id, so
        ' with no saved dictionary the reload asks for id -1.
        RefillGrid(grdRows, DAODictionary.GetRowDictionaryDT, Sub() DAODictionary.RefreshRowDictionary(CurrentDictionaryId()))
        ' Rows can be edited only under a saved dictionary, because btSave stores rows under that
        ' dictionary's id.
        grdRows.Enabled = CurrentDictionaryId() <> -1
    End Sub

    Private Sub grdDictionaries_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDictionaries.SelectionChanged
        If DAODictionary.GetRowDictionaryDT Is Nothing Then Return
        ' While the row table holds unsaved edits, changing dictionary does not reload it, so
        ' those edits are not thrown away. The grid keeps showing the rows it already had.
        If DAODictionary.GetRowDictionaryDT.GetChanges IsNot Nothing Then Return
        ShowRowsOfCurrentDictionary()
    End Sub

    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        Try
            ' EndEdit on both grids commits cells still being edited into the tables before
            ' anything is saved.
            grdDictionaries.EndEdit()
            grdRows.EndEdit()
            DAODictionary.SaveDictionaryChanges()
            ' Rows are saved under the current dictionary's id, and skipped when that id is -1.
            Dim id As Integer = CurrentDictionaryId()
            If id <> -1 Then DAODictionary.SaveRowDictionaryChanges(id)
            ' Dictionaries are refilled first, so the rows reload that follows uses the dictionary
            ' that is current after the refill.
            RefillGrid(grdDictionaries, DAODictionary.GetDictionaryDT, AddressOf DAODictionary.RefreshDictionary)
            ShowRowsOfCurrentDictionary()
        Catch ex As Exception
            SigmaEST.ExceptionHandling(ex)
        End Try
    End Sub

    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        Me.Close()
    End Sub
End Class
