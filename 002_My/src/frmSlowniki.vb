''' <summary>
''' A form for editing three lookup tables (groups, brands and places), each shown in its own grid
''' and backed by its own DAO. The constructor creates the DAOs. The Load handler initialises all
''' three, then binds each DAO's table to a grid with hand-built columns. The save button writes the
''' tables back in the order brands, groups, places, refreshing each one right after its save. Data
''' errors from any grid are shown in a message box, so the grid's own error dialog does not appear.
''' </summary>
Public Class frmSlowniki
    ''' <summary>
    ''' These DAO instances are shared by the Load handler, the three Bind methods and btSave_Click,
    ''' so the grids and the save path work on the same objects.
    ''' </summary>
    Dim DaoGroups As GroupsDAO
    Dim DaoPlaces As PlacesDAO
    Dim DaoBrands As BrandsDAO
    Public Sub New()

        ' Ta wywolanie jest wymagane przez projektanta.
        InitializeComponent()

        ' Dodaj wszelkie inicjowania po wywolaniu metody InitializeComponent().
        DaoGroups = New GroupsDAO
        DaoPlaces = New PlacesDAO
        DaoBrands = New BrandsDAO
    End Sub
    Private Sub frmSlowniki_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' InitDAO runs for all three DAOs before any Bind method asks its DAO for a table.
        DaoGroups.InitDAO()
        DaoBrands.InitDAO()
        DaoPlaces.InitDAO()
        BindGroupsGrid()
        BindBrandsGrid()
        BindPlacesGrid()
    End Sub
    Private Sub BindBrandsGrid()
        With grdBrands
            .ColumnHeadersDefaultCellStyle.BackColor = Color.CornflowerBlue
            ' DataSource is set while AutoGenerateColumns may still be on, which makes the grid
            ' build a column for every table field. Columns.Clear below removes those, so only the
            ' columns added here are shown.
            .DataSource = DaoBrands.GetDataTable
            .AutoGenerateColumns = False
            .Columns.Clear()

            Dim colSymbol As New DataGridViewTextBoxColumn
            ' DataPropertyName must match a column name in the DAO's table for the cell to show
            ' and edit that field.
            colSymbol.DataPropertyName = "symbol"
            colSymbol.HeaderText = "Symbol"
            colSymbol.Width = 60
            grdBrands.Columns.Add(colSymbol)

            Dim colName As New DataGridViewTextBoxColumn
            colName.DataPropertyName = "nazwa"
            colName.HeaderText = "Nazwa"
            colName.Width = 120
            grdBrands.Columns.Add(colName)

            Dim colDirection As New DataGridViewTextBoxColumn
            colDirection.DataPropertyName = "kierunek"
            colDirection.HeaderText = "Kierunek"
            colDirection.Width = 100
            grdBrands.Columns.Add(colDirection)

        End With
    End Sub
    Private Sub BindGroupsGrid()
        With grdGroups
            .ColumnHeadersDefaultCellStyle.BackColor = Color.CornflowerBlue
            ' Same sequence as BindBrandsGrid: bind, turn off auto-generation, clear, then add the
            ' six chosen columns.
            .DataSource = DaoGroups.GetDataTable
            .AutoGenerateColumns = False
            .Columns.Clear()

            Dim colSymbol As New DataGridViewTextBoxColumn
            colSymbol.DataPropertyName = "symbol"
            colSymbol.HeaderText = "Symbol"
            colSymbol.Width = 60
            grdGroups.Columns.Add(colSymbol)

            Dim colName As New DataGridViewTextBoxColumn
            colName.DataPropertyName = "nazwa"
            colName.HeaderText = "Nazwa"
            colName.Width = 120
            grdGroups.Columns.Add(colName)

            Dim colStawka As New DataGridViewTextBoxColumn
            colStawka.DataPropertyName = "stawka"
            colStawka.HeaderText = "Stawka"
            colStawka.Width = 100
            grdGroups.Columns.Add(colStawka)

            Dim colOkres As New DataGridViewTextBoxColumn
            colOkres.DataPropertyName = "okres_am"
            colOkres.HeaderText = "Okres"
            colOkres.Width = 100

            grdGroups.Columns.Add(colOkres)

            Dim colMetoda As New DataGridViewTextBoxColumn
            colMetoda.DataPropertyName = "metoda_am"
            colMetoda.HeaderText = "Metoda"
            colMetoda.Width = 100
            grdGroups.Columns.Add(colMetoda)

            Dim colOpis As New DataGridViewTextBoxColumn
            colOpis.DataPropertyName = "opis"
            colOpis.HeaderText = "Opis"
            colOpis.Width = 200
            grdGroups.Columns.Add(colOpis)
        End With
    End Sub
    Private Sub BindPlacesGrid()
        With grdPlaces
            .ColumnHeadersDefaultCellStyle.BackColor = Color.CornflowerBlue
            ' Same sequence as the other Bind methods, with three columns.
            .DataSource = DaoPlaces.GetDataTable
            .AutoGenerateColumns = False
            .Columns.Clear()

            Dim colSymbol As New DataGridViewTextBoxColumn
            colSymbol.DataPropertyName = "symbol"
            colSymbol.HeaderText = "Symbol"
            colSymbol.Width = 60
            grdPlaces.Columns.Add(colSymbol)

            Dim colName As New DataGridViewTextBoxColumn
            colName.DataPropertyName = "nazwa"
            colName.HeaderText = "Nazwa"
            colName.Width = 120
            grdPlaces.Columns.Add(colName)

            Dim colOpis As New DataGridViewTextBoxColumn
            colOpis.DataPropertyName = "opis"
            colOpis.HeaderText = "Opis"
            colOpis.Width = 100
            grdPlaces.Columns.Add(colOpis)

        End With
    End Sub
    Private Sub grdGroups_dataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles grdGroups.DataError
        ' Handling DataError shows only the exception's message, so the grid's default error
        ' dialog does not appear.
        MsgBox(e.Exception.Message, vbExclamation)
    End Sub

    Private Sub grdBrands_dataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles grdBrands.DataError
        MsgBox(e.Exception.Message, vbExclamation)
    End Sub

    Private Sub grdPlaces_dataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles grdPlaces.DataError
        MsgBox(e.Exception.Message, vbExclamation)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Closes without calling SaveChanges, so grid edits not yet saved are not written.
        Close()
    End Sub

    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        Try
            ' Each table is saved and then refreshed before the next one starts. If any call
            ' throws, the Catch shows the message and the remaining tables are not saved, so
            ' earlier tables can be written while later ones are not.
            DaoBrands.SaveChanges()
            DaoBrands.RefreshDataSet()

            DaoGroups.SaveChanges()
            DaoGroups.RefreshDataSet()

            DaoPlaces.SaveChanges()
            DaoPlaces.RefreshDataSet()

            ' OK closes the form. Cancel keeps it open, showing the refreshed data.
            If MsgBox("Zakończono modyfikacje danych. Czy chcesz zamknąć formatke ?", MsgBoxStyle.OkCancel, TITLE) = MsgBoxResult.Ok Then
                Me.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation)
        End Try
    End Sub
End Class
