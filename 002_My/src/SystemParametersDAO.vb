Imports System.Data.SqlClient
Imports System.Data.Common

''' <summary>
''' Holds the visible system parameters in one dataset. The hidden-column settings and
''' GetStringValue both read it.
''' </summary>
Public Class SystemParametersDAO

    Private daSystemParams As SqlDataAdapter
    Private dsSystemParams As DataSet
    Private Const HIDDEN_COLUMNS As String = "PLACE_KARTOTEKA_UKRYTE_KOLUMNY"

    Public Sub InitDAO()

        Try
            ' Stwórz obiekt połączenia
            Dim Connection As SqlConnection = GetSqlConnection()
            ' Przygotuj komendę select
            Dim selectSQL As String = "Select * From TParametrySystemu Where upper(ukryty) = 'N' Or ukryty Is Null "
            Dim SQLCommand As New SqlCommand(selectSQL, Connection)
            daSystemParams = New SqlDataAdapter(SQLCommand)
            daSystemParams.TableMappings.AddRange(New DataTableMapping() { _
                New DataTableMapping("Table", "TParametrySystemu", New DataColumnMapping() { _
                                                New DataColumnMapping("funkcjonalnosc", "funkcjonalnosc"), _
                                                New DataColumnMapping("nazwa", "nazwa"), _
                                                New DataColumnMapping("login", "login"), _
                                                New DataColumnMapping("typ", "typ"), _
                                                New DataColumnMapping("ukryty", "ukryty"), _
                                                New DataColumnMapping("wartosc_s", "wartosc_s"), _
                                                New DataColumnMapping("wartosc_n", "wartosc_n"), _
                                                New DataColumnMapping("wartosc_d", "wartosc_d")})})
            ' Przekazanie argumentu w formie obiektu DataAdapter ekonomizuje stworzenie nowego obiektu połączenia
            ' (jeżeli oba polecenia odwołują się do tej samej bazy danych) oraz zapytanie o schemat bazy.
            Dim SystemParamsCb As New SqlCommandBuilder(daSystemParams)

            ' Odbierz komendy update, insert i delete
            SystemParamsCb.GetUpdateCommand()
            SystemParamsCb.GetInsertCommand()
            SystemParamsCb.GetDeleteCommand()

            ' Stwórz nowy dataset
            dsSystemParams = New DataSet
            ' After filling the dataset with DataAdapter every changes in dataset are
            ' replicate on DataGrid bound to dataset
            daSystemParams.Fill(dsSystemParams, "TParametrySystemu")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try

    End Sub

    Public Sub RefreshDataSet()
        dsSystemParams.Clear()
        daSystemParams.Fill(dsSystemParams, "TParametrySystemu")
    End Sub

    Public Sub SaveChanges()
        ' Same default "Table" mapping as in PlacesDAO; it resolves to TParametrySystemu.
        daSystemParams.Update(dsSystemParams)
    End Sub

    Public Function GetDataTable() As DataTable
        Return dsSystemParams.Tables("TParametrySystemu")
    End Function

    ''' <summary>
    ''' Konfiguracja widoczności kolumn w folderze
    ''' </summary>
    ''' <remarks>W gridzie ustaw pola, które mają być pokazywane i przekaż go tutaj, aby zapisał się stan kolumn dla folderu.
    ''' Przy ponownym wywołaniu metoda usuwa nieaktualny stan kolumn</remarks>
    Public Sub ConfigureFolderColumns(ByRef columnsTable As DataTable)

        ' The refresh makes the filter see rows saved since the last load. It also drops unsaved
        ' parameter edits.
        RefreshDataSet()

        Dim currentUser As String = AccessUtil.GetCurrentUser()

        ' Przygotuj zawężenie parametrów
        Dim filter As String = "funkcjonalnosc = '" + HIDDEN_COLUMNS + "' " + _
        " And login = '" + Replace(currentUser, "'", "''") + "'"


        Dim dataRows As DataRow() = dsSystemParams.Tables("TParametrySystemu").Select(filter)

        ' W przypadku braku którejś z kolumn w bazie pokaż je 
        For Each rowCol As DataRow In columnsTable.Rows
            rowCol("show") = "Y"
        Next

        ' A stored name with no matching grid column is ignored. Any matching row hides the
        ' column, whatever its wartosc_s.
        For Each row As DataRow In dataRows
            Dim columnName As String = row("nazwa")
            For Each rowCol As DataRow In columnsTable.Rows
                Dim colName As String = rowCol("name")
                If (columnName = colName) Then
                    rowCol("show") = "N"
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Replaces the user's stored set: an immediate SQL delete, then one new row per hidden column.
    ''' No transaction joins the two, so a failed Update leaves the old set already gone.
    ''' </summary>
    Public Sub UpdateHiddenColumnsConfiguration(ByRef columnsTable As DataTable)

        'Pobierz bieżącego użytkownika 
        Dim currentUser As String = AccessUtil.GetCurrentUser()

        ' Usuń stare parametry podlegające zmianie 
        DeleteOldHiddenColumnsConfiguration()

        ' Przenieś ze stanu gridu konfigurację , która ma być zapisana
        For Each rowCol As DataRow In columnsTable.Rows
            If (rowCol("show") = "N") Then
                Dim columnName As String = rowCol("name")
                ' ukryty is left unset. These rows are read back only if it ends up NULL or 'N'.
                Dim row As DataRow = dsSystemParams.Tables("TParametrySystemu").NewRow()
                row("nazwa") = columnName
                row("funkcjonalnosc") = HIDDEN_COLUMNS
                row("login") = currentUser
                row("wartosc_s") = "Y"
                row("typ") = "String"

                dsSystemParams.Tables("TParametrySystemu").Rows.Add(row)
            End If
        Next

        ' Sends every pending change in the parameters table, not only the rows added here.
        daSystemParams.Update(dsSystemParams.Tables("TParametrySystemu"))

    End Sub

    Private Sub DeleteOldHiddenColumnsConfiguration()
        ' Pobierz bieżącego użytkownika 
        Dim currentUser As String = AccessUtil.GetCurrentUser()

        Dim deleteSql As String = "Delete From TParametrySystemu Where funkcjonalnosc = '" + HIDDEN_COLUMNS + "' " + _
                                 " And login = @login"
        Dim delCommand As New SqlCommand(deleteSql, GetSqlConnection())
        ' A SqlParameter whose Value is Nothing is not sent at all and the command fails, so a
        ' missing user becomes an empty string.
        delCommand.Parameters.Add(New SqlParameter("login", If(currentUser, String.Empty)))
        delCommand.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Case-insensitive match on both names in the current culture. Returns the first match, or
    ''' Nothing when no loaded row matches.
    ''' </summary>
    Public Function GetStringValue(ByVal parameter As String, ByVal functionality As String) As String
        For Each row As DataRow In dsSystemParams.Tables("TParametrySystemu").Rows
            If (parameter.Equals(row("nazwa").ToString, StringComparison.CurrentCultureIgnoreCase) AndAlso _
                functionality.Equals(row("funkcjonalnosc").ToString, StringComparison.CurrentCultureIgnoreCase)) Then
                Return If(row.IsNull("wartosc_s"), Nothing, row("wartosc_s"))
            End If
        Next
        Return Nothing
    End Function

End Class
