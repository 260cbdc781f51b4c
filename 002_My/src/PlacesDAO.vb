Imports System.Data.SqlClient
Imports System.Data.Common

''' <summary>
''' Loads the whole TMiejsca table with no filter. Only InitDAO catches errors, so failures in
''' RefreshDataSet and SaveChanges reach the caller.
''' </summary>
Public Class PlacesDAO

    Private daPlaces As SqlDataAdapter
    Private dsPlaces As DataSet

    Public Sub InitDAO()

        Try
            ' Stwórz obiekt połączenia
            Dim Connection As SqlConnection = GetSqlConnection()
            ' Przygotuj komendę select
            Dim selectSQL As String = "Select * From TMiejsca"
            Dim SQLCommand As New SqlCommand(selectSQL, Connection)
            daPlaces = New SqlDataAdapter(SQLCommand)
            daPlaces.TableMappings.AddRange(New DataTableMapping() { _
                New DataTableMapping("Table", "TMiejsca", New DataColumnMapping() { _
                                                New DataColumnMapping("symbol", "symbol"), _
                                                New DataColumnMapping("nazwa", "nazwa"), _
                                                New DataColumnMapping("opis", "opis")})})
            ' Przekazanie argumentu w formie obiektu DataAdapter ekonomizuje stworzenie nowego obiektu połączenia
            ' (jeżeli oba polecenia odwołują się do tej samej bazy danych) oraz zapytanie o schemat bazy.
            Dim PlacesCb As New SqlCommandBuilder(daPlaces)

            ' Odbierz komendy update, insert i delete
            PlacesCb.GetUpdateCommand()
            PlacesCb.GetInsertCommand()
            PlacesCb.GetDeleteCommand()

            ' Stwórz nowy dataset
            dsPlaces = New DataSet
            ' After filling the dataset with DataAdapter every changes in dataset are
            ' replicate on DataGrid bound to dataset
            daPlaces.Fill(dsPlaces, "TMiejsca")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try

    End Sub

    Public Sub RefreshDataSet()
        ' Clear discards unsaved edits.
        dsPlaces.Clear()
        daPlaces.Fill(dsPlaces, "TMiejsca")
    End Sub

    Public Sub SaveChanges()
        ' Without a table name Update uses the "Table" source mapping, which points to TMiejsca.
        ' Without that mapping this would not find the table.
        daPlaces.Update(dsPlaces)

    End Sub

    Public Function GetDataTable() As DataTable
        Return dsPlaces.Tables("TMiejsca")
    End Function
End Class
