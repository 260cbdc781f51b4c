' Keeps dictionaries, their rows and the rows attached to assets in one shared DataSet, each table
' loaded and written back by its own SqlDataAdapter over the connection from
' SigmaEST.GetSqlConnection. InitDAO must run first, because every other method uses the adapters
' and DataSet it creates. The row and asset queries filter through IsNull(@param, column), so a
' DBNull parameter drops that filter. The Refresh methods set these parameters and refill, and the
' new values stay on the commands for later fills. Edit methods change the DataSet and then call
' Update, which sends every pending change in that table, not only the row just touched.
Imports System.Data.SqlClient 'dlugo trzeba przeszukiwac liste zeby sie przyzwyczaic
Imports System.Data.Common

Public Class DictionaryDAO

    Const DICTIONARY_QUERY As String = "Select id_slownik, nazwa From TSlowniki"
    Const DICTIONARY_ROW_QUERY As String = "Select * From TSlownikiWiersze Where id_slownik = IsNull(@id_slownik, id_slownik)"
    ''' <summary>
    ''' Filters by asset and, through the subquery, by the dictionary that owns each row; either
    ''' parameter left DBNull drops that filter.
    ''' </summary>
    Const ASSET_DICTIONARY_QUERY As String = _
        "Select * From TSlownikiSrodkaTrwalego Where id_srodek_trwaly = IsNull(@id_srodek_trwaly, id_srodek_trwaly)" & _
        " And id_slownik_wiersz In (" & _
        " Select id_slownik_wiersz From TSlownikiWiersze Where" & _
            " id_slownik = IsNull(@id_slownik, id_slownik)" & _
        " )"


    Dim DictionaryDA As SqlDataAdapter
    Dim RowDictionaryDA As SqlDataAdapter
    ''' <summary>
    ''' RowCommand and AssetRowCommand are kept as fields because the refresh methods change their
    ''' parameter values on the same command objects the adapters run.
    ''' </summary>
    Dim RowCommand As SqlCommand
    Dim AssetRowCommand As SqlCommand
    Dim AssetDictionaryDA As SqlDataAdapter

    Dim DictionaryDS As DataSet

    Sub InitDAO()
        Dim sqlConnection As SqlConnection = SigmaEST.GetSqlConnection()
        Dim command As New SqlCommand(DICTIONARY_QUERY, sqlConnection)

        RowCommand = New SqlCommand(DICTIONARY_ROW_QUERY, sqlConnection)
        ' Starts as DBNull, so the first Fill in InitDAO loads the rows of every dictionary.
        RowCommand.Parameters.Add(New SqlParameter("id_slownik", DBNull.Value))

        AssetRowCommand = New SqlCommand(ASSET_DICTIONARY_QUERY, sqlConnection)
        AssetRowCommand.Parameters.Add(New SqlParameter("id_srodek_trwaly", DBNull.Value))
        AssetRowCommand.Parameters.Add(New SqlParameter("id_slownik", DBNull.Value))

        DictionaryDA = New SqlDataAdapter(command)
        RowDictionaryDA = New SqlDataAdapter(RowCommand)
        AssetDictionaryDA = New SqlDataAdapter(AssetRowCommand)

        DictionaryDA.TableMappings.AddRange(New DataTableMapping() {New DataTableMapping("Table", "TSlowniki", _
                        New DataColumnMapping() {New DataColumnMapping("id_slownik", "id_slownik"), _
                                                New DataColumnMapping("nazwa", "nazwa")})})

        ' The builder stays attached to the adapter and supplies insert, update and delete
        ' commands from the select's key columns; the Get calls build them now, so a select
        ' without a key fails here rather than at the first save.
        Dim DictionaryCB As New SqlCommandBuilder(DictionaryDA)
        DictionaryCB.GetUpdateCommand()
        DictionaryCB.GetInsertCommand()
        DictionaryCB.GetDeleteCommand()


        RowDictionaryDA.TableMappings.AddRange(New DataTableMapping() {New DataTableMapping("Table", "TSlownikiWiersze", _
                        New DataColumnMapping() {New DataColumnMapping("id_slownik_wiersz", "id_slownik_wiersz"), _
                                                New DataColumnMapping("id_slownik", "id_slownik"), _
                                                New DataColumnMapping("nazwa", "nazwa")})})

        Dim RowDictionaryCB As New SqlCommandBuilder(RowDictionaryDA)
        RowDictionaryCB.GetUpdateCommand()
        RowDictionaryCB.GetInsertCommand()
        RowDictionaryCB.GetDeleteCommand()

        AssetDictionaryDA.TableMappings.AddRange(New DataTableMapping() {New DataTableMapping("Table", "TSlownikiSrodkaTrwalego", _
                        New DataColumnMapping() {New DataColumnMapping("id_slownik_srodek_trwaly", "id_slownik_srodek_trwaly"), _
                                                New DataColumnMapping("id_srodek_trwaly", "id_srodek_trwaly"), _
                                                New DataColumnMapping("id_slownik_wiersz", "id_slownik_wiersz"), _
                                                New DataColumnMapping("opis", "opis")})})

        Dim AssetDictionaryCB As New SqlCommandBuilder(AssetDictionaryDA)
        AssetDictionaryCB.GetUpdateCommand()
        AssetDictionaryCB.GetInsertCommand()
        AssetDictionaryCB.GetDeleteCommand()

        DictionaryDS = New DataSet()
        DictionaryDA.Fill(DictionaryDS, "TSlowniki")
        RowDictionaryDA.Fill(DictionaryDS, "TSlownikiWiersze")
        AssetDictionaryDA.Fill(DictionaryDS, "TSlownikiSrodkaTrwalego")

    End Sub

    Function GetDictionaryDT() As DataTable
        Return DictionaryDS.Tables("TSlowniki")
    End Function

    Sub SaveDictionaryChanges()
        DictionaryDA.Update(DictionaryDS, "TSlowniki")
    End Sub

    Sub RefreshDictionary()
        DictionaryDS.Tables("TSlowniki").Clear()
        DictionaryDA.Fill(DictionaryDS, "TSlowniki")
    End Sub

    ''' <summary>
    ''' The row must come from GetDictionaryDT().NewRow(), since Rows.Add rejects a row that belongs
    ''' to another table; it is saved at once.
    ''' </summary>
    Sub AddDictionary(ByRef row As DataRow)
        DictionaryDS.Tables("TSlowniki").Rows.Add(row)
        DictionaryDA.Update(DictionaryDS, "TSlowniki")
    End Sub

    Sub RemoveDictionaryById(ByVal id As Integer)
        ' Linear scan for the first row with this id; if none matches, nothing is deleted or
        ' saved.
        For Each row As DataRow In DictionaryDS.Tables("TSlowniki").Rows
            If row("id_slownik") = id Then
                ' Delete only marks a loaded row as Deleted, and Update then removes it from Rows,
                ' so the loop must end right after instead of going on over a changed collection.
                row.Delete()
                DictionaryDA.Update(DictionaryDS, "TSlowniki")
                Exit Sub
            End If
        Next
    End Sub

    Sub UpdateDictionary(ByVal id As Integer, ByVal name As String)
        For Each row As DataRow In DictionaryDS.Tables("TSlowniki").Rows
            If row("id_slownik") = id Then
                row("nazwa") = name
                DictionaryDA.Update(DictionaryDS, "TSlowniki")
                Exit For
            End If
        Next
    End Sub

    Function GetRowDictionaryDT() As DataTable
        Return DictionaryDS.Tables("TSlownikiWiersze")
    End Function

    ''' <summary>
    ''' Stamps the given dictionary id on new rows that have none yet, then saves; for example two
    ''' rows added with an empty id_slownik and id 5 both get 5 before the insert, while rows that
    ''' already carry an id keep it.
    ''' </summary>
    Sub SaveRowDictionaryChanges(ByVal id As Integer)
        For Each row As DataRow In DictionaryDS.Tables("TSlownikiWiersze").Rows
            If (row.RowState = DataRowState.Added AndAlso row("id_slownik") Is DBNull.Value) Then
                row("id_slownik") = id
            End If
        Next

        RowDictionaryDA.Update(DictionaryDS, "TSlownikiWiersze")
    End Sub
    ''' <summary>
    ''' Refills with whatever parameter values the last Refresh*RowDictionary calls left, so after
    ''' RefreshRowDictionary(3) it reloads only dictionary 3; unsaved edits in both tables are lost.
    ''' </summary>
    Sub RefreshAll()
        DictionaryDS.Tables("TSlownikiWiersze").Clear()
        RowDictionaryDA.Fill(DictionaryDS, "TSlownikiWiersze")
        DictionaryDS.Tables("TSlownikiSrodkaTrwalego").Clear()
        AssetDictionaryDA.Fill(DictionaryDS, "TSlownikiSrodkaTrwalego")
    End Sub
    Sub RefreshRowDictionary(ByVal id As Integer)
        RowCommand.Parameters("id_slownik").Value = id

        DictionaryDS.Tables("TSlownikiWiersze").Clear()
        RowDictionaryDA.Fill(DictionaryDS, "TSlownikiWiersze")
    End Sub

    ''' <summary>
    ''' Example: dicId 2 and assetId 7 load the rows of asset 7 whose dictionary row belongs to
    ''' dictionary 2; Clear drops any unsaved edits first.
    ''' </summary>
    Sub RefreshAssetRowDictionary(ByVal dicId As Integer, ByVal assetId As Integer)
        AssetRowCommand.Parameters("id_slownik").Value = dicId
        AssetRowCommand.Parameters("id_srodek_trwaly").Value = assetId

        DictionaryDS.Tables("TSlownikiSrodkaTrwalego").Clear()
        AssetDictionaryDA.Fill(DictionaryDS, "TSlownikiSrodkaTrwalego")
    End Sub

    Sub RemoveAssetRowDictionary(ByVal id As Integer)
        For Each row As DataRow In DictionaryDS.Tables("TSlownikiSrodkaTrwalego").Rows
            If row("id_slownik_srodek_trwaly") = id Then
                row.Delete()
                AssetDictionaryDA.Update(DictionaryDS, "TSlownikiSrodkaTrwalego")
                Exit Sub
            End If
        Next
    End Sub

    Sub RemoveRowDictionaryById(ByVal id As Integer)
        For Each row As DataRow In DictionaryDS.Tables("TSlownikiWiersze").Rows
            If row("id_slownik_wiersz") = id Then
                row.Delete()
                RowDictionaryDA.Update(DictionaryDS, "TSlownikiWiersze")
                Exit Sub
            End If
        Next
    End Sub

    Function GetAssetDictionaryDT() As DataTable
        Return DictionaryDS.Tables("TSlownikiSrodkaTrwalego")
    End Function

    ''' <summary>
    ''' Same stamping as SaveRowDictionaryChanges but on id_srodek_trwaly, so entries added before
    ''' the asset id was known are tied to assetId.
    ''' </summary>
    Sub SaveAssetDictionaryChanges(ByVal assetId As Integer)
        For Each row As DataRow In DictionaryDS.Tables("TSlownikiSrodkaTrwalego").Rows
            If (row.RowState = DataRowState.Added AndAlso row("id_srodek_trwaly") Is DBNull.Value) Then
                row("id_srodek_trwaly") = assetId
            End If
        Next
        AssetDictionaryDA.Update(DictionaryDS, "TSlownikiSrodkaTrwalego")
    End Sub

End Class
