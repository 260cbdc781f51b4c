''' <summary>
''' A form that loads parameter rows through SystemParametersDAO into a grid, where each row has a
''' type and three value columns, and only the value column that matches the type can be edited. On
''' Load the DAO is initialised first, and then the grid's columns are built and bound. RowEnter and
''' CellValueChanged both read the type in cell 2 to set the read-only flags of cells 3 to 5, and
''' CellValueChanged also clears the other two values. OK saves, refreshes and closes, but the form
''' stays open with a message if any of those steps throws.
''' </summary>
Public Class frmParametry

    Const TYPE_NUMERIC As String = "Numeric"
    Const TYPE_DATE As String = "Date"
    Const TYPE_STRING As String = "String"

    ''' <summary>
    ''' Created in the constructor, but InitDAO must run in Load before BindGridParametry asks it
    ''' for the data table.
    ''' </summary>
    Private DAO As SystemParametersDAO

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        DAO = New SystemParametersDAO
    End Sub

    Private Sub BindGridParametry()

        With grdParametry
            'Add Datasource
            .ColumnHeadersDefaultCellStyle.BackColor = Drawing.Color.CornflowerBlue

            'Now we have something to show, let's make some bound columns
            .AutoGenerateColumns = False
            ' With AutoGenerateColumns off and the old columns cleared, the grid holds exactly
            ' these six columns, in AddRange order, so the handlers' cell indexes 2 to 5 stay
            ' valid.
            .Columns.Clear()

            Dim clmName As New DataGridViewTextBoxColumn
            With clmName
                .DataPropertyName = "nazwa"
                .HeaderText = "Nazwa"
                .Width = 120
            End With

            Dim clmFunctionality As New DataGridViewTextBoxColumn
            With clmFunctionality
                .DataPropertyName = "funkcjonalnosc"
                .HeaderText = "Funkcjonalnosc"
                .Width = 110
            End With

            ' The items are the three constants that the handlers' Select Case compares against,
            ' so a type value outside this list matches no case.
            Dim clmType As New DataGridViewComboBoxColumn
            With clmType
                .DataPropertyName = "typ"
                .HeaderText = "Typ parametru"
                .Width = 100

                With .Items
                    .Add(TYPE_STRING)
                    .Add(TYPE_NUMERIC)
                    .Add(TYPE_DATE)
                End With
            End With

            Dim clmValueString As New DataGridViewTextBoxColumn
            With clmValueString
                .DataPropertyName = "wartosc_s"
                .HeaderText = "Wartosc typu string"
                .Width = 100
                ' All three value columns start locked, and RowEnter unlocks one cell per row, so
                ' a row whose type is DBNull keeps all three locked.
                .ReadOnly = True
            End With

            Dim clmValueDate As New DataGridViewTextBoxColumn
            With clmValueDate
                .DataPropertyName = "wartosc_d"
                .HeaderText = "Wartosc typu date"
                .Width = 100
                .ReadOnly = True
            End With

            Dim clmValueNumeric As New DataGridViewTextBoxColumn
            With clmValueNumeric
                .DataPropertyName = "wartosc_n"
                .HeaderText = "Wartosc typu numeric"
                .Width = 120
                .ReadOnly = True
            End With

            'Add columns to grid view
            grdParametry.Columns.AddRange(New DataGridViewColumn() {clmName, clmFunctionality, clmType, clmValueString, clmValueDate, clmValueNumeric})
            ' Bound once all columns exist: RowEnter reads cells 2 to 5 of the row entered.
            .DataSource = DAO.GetDataTable

        End With

    End Sub

    Private Sub grdParametry_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdParametry.RowEnter
        Dim row As DataGridViewRow
        Dim rowType As String

        row = grdParametry.Rows(e.RowIndex)
        ' A type that matches no case leaves the flags as they were.
        If row.Cells(2).Value IsNot DBNull.Value Then
            rowType = CType(row.Cells(2).Value, String)
            Select Case rowType
                Case TYPE_NUMERIC
                    row.Cells(3).ReadOnly = True
                    row.Cells(4).ReadOnly = True
                    row.Cells(5).ReadOnly = False

                Case TYPE_STRING
                    row.Cells(3).ReadOnly = False
                    row.Cells(4).ReadOnly = True
                    row.Cells(5).ReadOnly = True

                Case TYPE_DATE
                    row.Cells(3).ReadOnly = True
                    row.Cells(4).ReadOnly = False
                    row.Cells(5).ReadOnly = True

            End Select
        End If

    End Sub

    Private Sub grdParametry_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdParametry.CellValueChanged
        Dim row As DataGridViewRow
        Dim rowType As String

        ' This runs for an edit to any cell in the row, not only the type, so the clearing below
        ' repeats whenever a value cell changes.
        row = grdParametry.Rows(e.RowIndex)
        'nie mam typu? pusto
        If row.Cells(2).Value IsNot DBNull.Value Then
            rowType = CType(row.Cells(2).Value, String)
            'jak wybuierante numerycznaego to dziwie wyczyszcze resztę
            Select Case rowType
                ' For example, switching a row from String to Numeric sets cell 3 to "" and cell 4
                ' to DBNull. Later editing the numeric value runs this case again, which keeps
                ' cell 5's value and blanks the other two once more.
                Case TYPE_NUMERIC
                    row.Cells(3).Value = ""
                    row.Cells(3).ReadOnly = True
                    row.Cells(4).Value = DBNull.Value
                    row.Cells(4).ReadOnly = True
                    row.Cells(5).ReadOnly = False

                Case TYPE_STRING
                    row.Cells(3).ReadOnly = False
                    row.Cells(4).Value = DBNull.Value
                    row.Cells(4).ReadOnly = True
                    row.Cells(5).Value = DBNull.Value
                    row.Cells(5).ReadOnly = True

                Case TYPE_DATE
                    row.Cells(3).Value = ""
                    row.Cells(3).ReadOnly = True
                    row.Cells(4).ReadOnly = False
                    row.Cells(5).Value = DBNull.Value
                    row.Cells(5).ReadOnly = True

            End Select

        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' This closes without calling SaveChanges, so grid edits are not saved here.
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' If SaveChanges throws, the refresh and close are skipped, and the form keeps the
            ' unsaved edits for another try.
            DAO.SaveChanges()
            DAO.RefreshDataSet()
            Me.Close()
        Catch exSave As Exception
            MsgBox(exSave.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub frmParametry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This must come before BindGridParametry, because binding reads DAO.GetDataTable.
        DAO.InitDAO()

        BindGridParametry()
    End Sub


    ''' <summary>
    ''' Handling DataError replaces the grid's default error dialog with this message box, for
    ''' example when a stored type is not among the combo's items.
    ''' </summary>
    Private Sub grdParametry_dataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles grdParametry.DataError
        MsgBox(e.Exception.Message, MsgBoxStyle.Exclamation)
    End Sub
End Class
