' Loads one balance year's fixed-asset rows from TSrodkiTrwale into a DataSet through a
' parameterized SqlDataAdapter, lets callers narrow them by category code and classifier ids, and
' writes edits back through commands built by SqlCommandBuilder. InitDAO must run first, because
' it creates the command, adapter and DataSet that the other methods share. Reload only changes
' the parameter values on that shared command before filling again. Saving, deleting and reloading
' clear and refill the same DataSet in place. Most methods catch errors and show them in a message
' box instead of throwing.
Imports System.Data.SqlClient
Imports System.Data.Common

Public Class PermanentAssetsDAO
    Implements IDataSet


   ''' <summary>
   ''' The adapter and DataSet are created together in InitDAO; every later Fill and Update goes
   ''' through this pair and the table name TSrodkiTrwale.
   ''' </summary>
   Private PermanentAssetsDA As SqlDataAdapter
   Private PermanentAssetsDS As DataSet

   Private SelectedYear As Integer
   ''' <summary>
   ''' The command is kept as a field because it is the adapter's select command, so Reload can
   ''' change its parameter values and the next Fill uses them.
   ''' </summary>
   Private Command As SqlCommand

   ''' <summary>
   ''' Setting this replaces the DataSet that the adapter fills and that every lookup method reads.
   ''' </summary>
   Public Property DataSet As DataSet Implements IDataSet.DataSet
       Get
           Return PermanentAssetsDS
       End Get
       Set(ByVal value As DataSet)
           PermanentAssetsDS = value
       End Set
   End Property

   ''' <summary>
   ''' Builds the query, adapter and update commands for the given year and fills the table with no
   ''' classifier filter applied.
   ''' </summary>
   Public Sub InitDAO(ByVal year As Integer)

       SelectedYear = year
       Try
           Dim PermanentAssetsConnection As SqlConnection = GetSqlConnection()
           ' Each optional filter uses the same pattern. When the parameter is NULL, the right
           ' side reduces to the column's own isnull value, so every row passes, including rows
           ' whose column is NULL (-1 = -1). When the parameter is 5, only rows with 5 pass, and
           ' NULL columns become -1 and fail. For klrst, a NULL parameter compares klrst to
           ' itself, which leaves out rows whose klrst is NULL. The year subquery must return at
           ' most one period id; a year with no period returns no rows.
           Dim SQL As String = "Select * From TSrodkiTrwale Where id_okres_bilansowy = ( Select id_okres_bilansowy From TOkresyBilansowe Where rok = @rok ) " & _
           " And " & _
           "klrst = IsNull(@klrst, klrst) And (isnull(id_klasyfikator_typ_amortyzacji,-1) = IsNull(@id_klasyfikator_typ_amortyzacji,IsNull(id_klasyfikator_typ_amortyzacji,-1))) " & _
           " And (isnull(id_klasyfikator_osoba_odpowiedzialna,-1) = IsNull(@id_klasyfikator_osoba_odpowiedzialna, IsNull(id_klasyfikator_osoba_odpowiedzialna,-1))) " & _
           " And (isnull(id_klasyfikator_przeznaczenia,-1) = IsNull(@id_klasyfikator_przeznaczenia, IsNull(id_klasyfikator_przeznaczenia,-1)))" & _
           " And (isnull(id_klasyfikator_sposob_wykorzystania,-1) = IsNull(@id_klasyfikator_sposob_wykorzystania, IsNull(id_klasyfikator_sposob_wykorzystania,-1))) " & _
           " And (isnull(id_klasyfikator_typ_wlasnosc,-1) = IsNull(@id_klasyfikator_typ_wlasnosc, IsNull(id_klasyfikator_typ_wlasnosc,-1))) " & _
           " And (isnull(id_klasyfikator_miejsce_uzytkowania,-1) = IsNull(@id_klasyfikator_miejsce_uzytkowania, IsNull(id_klasyfikator_miejsce_uzytkowania,-1))) order by klrst,numer_inwentarzowy"

           Command = New SqlCommand(SQL, PermanentAssetsConnection)
           ' Every filter parameter starts as DBNull, so the first Fill returns all assets of the
           ' year.
           Command.Parameters.Add(New SqlParameter("rok", SelectedYear))
           Command.Parameters.Add(New SqlParameter("klrst", DBNull.Value))
           Command.Parameters.Add(New SqlParameter("id_klasyfikator_typ_amortyzacji", DBNull.Value))
           Command.Parameters.Add(New SqlParameter("id_klasyfikator_osoba_odpowiedzialna", DBNull.Value))
           Command.Parameters.Add(New SqlParameter("id_klasyfikator_przeznaczenia", DBNull.Value))
           Command.Parameters.Add(New SqlParameter("id_klasyfikator_sposob_wykorzystania", DBNull.Value))
           Command.Parameters.Add(New SqlParameter("id_klasyfikator_typ_wlasnosc", DBNull.Value))
           Command.Parameters.Add(New SqlParameter("id_klasyfikator_miejsce_uzytkowania", DBNull.Value))

           PermanentAssetsDA = New SqlDataAdapter(Command)
           ' The default source table "Table" is mapped to TSrodkiTrwale, with each listed column
           ' mapped to the same name.
           PermanentAssetsDA.TableMappings.AddRange(New DataTableMapping() { _
               New DataTableMapping("Table", "TSrodkiTrwale", New DataColumnMapping() { _
                                                New DataColumnMapping("id_srodek_trwaly", "id_srodek_trwaly"), _
                                                New DataColumnMapping("id_okres_bilansowy", "id_okres_bilansowy"), _
                                                New DataColumnMapping("klrst", "klrst"), _
                                                New DataColumnMapping("numer_inwentarzowy", "numer_inwentarzowy"), _
                                                New DataColumnMapping("nazwa", "nazwa"), _
                                                New DataColumnMapping("opis", "opis"), _
                                                New DataColumnMapping("data_powstania", "data_powstania"), _
                                                New DataColumnMapping("data_nabycia", "data_nabycia"), _
                                                New DataColumnMapping("stawka", "stawka"), _
                                                New DataColumnMapping("id_klasyfikator_osoba_odpowiedzialna", "id_klasyfikator_osoba_odpowiedzialna"), _
                                                New DataColumnMapping("id_klasyfikator_typ_amortyzacji", "id_klasyfikator_typ_amortyzacji"), _
                                                New DataColumnMapping("id_klasyfikator_przeznaczenia", "id_klasyfikator_przeznaczenia"), _
                                                New DataColumnMapping("id_klasyfikator_sposob_wykorzystania", "id_klasyfikator_sposob_wykorzystania"), _
                                                New DataColumnMapping("id_klasyfikator_typ_wlasnosc", "id_klasyfikator_typ_wlasnosc"), _
                                                New DataColumnMapping("id_klasyfikator_miejsce_uzytkowania", "id_klasyfikator_miejsce_uzytkowania"), _
                                                New DataColumnMapping("id_konto_wartosci", "id_konto_wartosci"), _
                                                New DataColumnMapping("id_konto_umorzenia", "id_konto_umorzenia"), _
                                                New DataColumnMapping("id_konto_amortyzacji", "id_konto_amortyzacji"), _
                                                New DataColumnMapping("id_grupa_kont_amortyzacji", "id_grupa_kont_amortyzacji"), _
                                                New DataColumnMapping("id_konto_pomocnicze", "id_konto_pomocnicze")})})

           ' The builder derives the insert, update and delete statements from the select command.
           ' For this to work, the select must return a primary key or unique column of
           ' TSrodkiTrwale.
           Dim PermanentAssetsCB As New SqlCommandBuilder(PermanentAssetsDA)

           ' Asking for the commands now builds them at once, so a schema problem is reported
           ' inside this Try instead of at the first save.
           PermanentAssetsCB.GetUpdateCommand()
           PermanentAssetsCB.GetInsertCommand()
           PermanentAssetsCB.GetDeleteCommand()

           PermanentAssetsDS = New DataSet
           PermanentAssetsDA.Fill(PermanentAssetsDS, "TSrodkiTrwale")


       Catch ex As Exception
           ' After a failure here, the fields may still be Nothing, so later calls that use them
           ' will fail.
           MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
       End Try
   End Sub

   Public Sub RefreshDataSet()
       Try
           ' Clear drops all rows, including unsaved edits; without it, Fill would add to the rows
           ' already loaded.
           PermanentAssetsDS.Clear()
           PermanentAssetsDA.Fill(PermanentAssetsDS, "TSrodkiTrwale")
       Catch ex As Exception
           MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
       End Try
   End Sub

   Public Sub Reload(year As Integer, klrst As String, idtypamortyzacji As Integer, idosobaodpowiedzialna As Integer, idprzeznaczenia As Integer, idsposobwykorzystania As Integer, idtypwlasnosc As Integer, idmiejsceuzytkowania As Integer)

       Try
           ' Pending changes are discarded here, before any parameter is set.
           PermanentAssetsDS.Clear()
           SelectedYear = year
           Command.Parameters("rok").Value = year
           ' klrst must not be Nothing; Trim on Nothing throws, and the Catch then shows the
           ' message with the table already emptied.
           If (klrst.Trim = "") Then
               Command.Parameters("klrst").Value = DBNull.Value
           Else
               Command.Parameters("klrst").Value = klrst
           End If

           If (idtypamortyzacji = -1) Then
               Command.Parameters("id_klasyfikator_typ_amortyzacji").Value = DBNull.Value
           Else
               Command.Parameters("id_klasyfikator_typ_amortyzacji").Value = idtypamortyzacji
           End If

           If (idosobaodpowiedzialna = -1) Then
               Command.Parameters("id_klasyfikator_osoba_odpowiedzialna").Value = DBNull.Value
           Else
               Command.Parameters("id_klasyfikator_osoba_odpowiedzialna").Value = idosobaodpowiedzialna
           End If

           If (idprzeznaczenia = -1) Then
               Command.Parameters("id_klasyfikator_przeznaczenia").Value = DBNull.Value
           Else
               Command.Parameters("id_klasyfikator_przeznaczenia").Value = idprzeznaczenia
           End If

           If (idsposobwykorzystania = -1) Then
               Command.Parameters("id_klasyfikator_sposob_wykorzystania").Value = DBNull.Value
           Else
               Command.Parameters("id_klasyfikator_sposob_wykorzystania").Value = idsposobwykorzystania
           End If

           If (idtypwlasnosc = -1) Then
               Command.Parameters("id_klasyfikator_typ_wlasnosc").Value = DBNull.Value
           Else
               Command.Parameters("id_klasyfikator_typ_wlasnosc").Value = idtypwlasnosc
           End If

           If (idmiejsceuzytkowania = -1) Then
               Command.Parameters("id_klasyfikator_miejsce_uzytkowania").Value = DBNull.Value
           Else
               Command.Parameters("id_klasyfikator_miejsce_uzytkowania").Value = idmiejsceuzytkowania
           End If

           PermanentAssetsDS.Clear()
           PermanentAssetsDA.Fill(PermanentAssetsDS, "TSrodkiTrwale")
       Catch ex As Exception
           MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
       End Try
   End Sub

   ''' <summary>
   ''' Sends every added, modified and deleted row through the generated commands. Returns False
   ''' after showing the error, and leaves the rows as they were.
   ''' </summary>
   Public Function SaveChanges() As Boolean
       Try
           PermanentAssetsDA.Update(PermanentAssetsDS, "TSrodkiTrwale")
           Return True
       Catch ex As Exception
           MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
           Return False
       End Try
   End Function

   ''' <summary>
   ''' New rows must carry the balance period before the insert, because the select query only
   ''' returns rows of one period.
   ''' </summary>
   Public Function SaveChanges(ByVal balancePeriodId As Integer) As Boolean
       Try
           For Each Row As DataRow In PermanentAssetsDS.Tables("TSrodkiTrwale").Rows
               ' Only Added rows are stamped; existing rows keep the period they were loaded with.
               If (Row.RowState = DataRowState.Added) Then
                   Row("id_okres_bilansowy") = balancePeriodId
               End If
           Next
           PermanentAssetsDA.Update(PermanentAssetsDS, "TSrodkiTrwale")

           ' Po zapisaniu id_srodek_trwaly jest uzupełniane wartościami 
           ' Pobierz ponownie dane, aby poprawnie obsłużyć wiersze
           PermanentAssetsDS.Clear()
           PermanentAssetsDA.Fill(PermanentAssetsDS, "TSrodkiTrwale")

           Return True
       Catch ex As Exception
           MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
           Return False
       End Try
   End Function

   Public Function GetDataTable() As DataTable
       Return (PermanentAssetsDS.Tables("TSrodkiTrwale"))
   End Function

   ''' <summary>
   ''' Scans the rows in order and returns the first whose id_srodek_trwaly equals id, or Nothing if
   ''' none does.
   ''' </summary>
   Public Function getRowById(ByVal id As Integer) As DataRow

       Dim result As DataRow = Nothing

       For Each row As DataRow In PermanentAssetsDS.Tables("TSrodkiTrwale").Rows
           ' Rows not yet saved can hold DBNull here; AndAlso keeps them out of the numeric
           ' comparison.
           If (Not IsDBNull(row("id_srodek_trwaly")) AndAlso row("id_srodek_trwaly") = id) Then
               result = row
               Exit For
           End If
       Next

       Return result

   End Function

   ''' <summary>
   ''' Returns DataRow() from DataTable.Select. An empty krst or -1 leaves out that condition.
   ''' Example: krst "3", number 15, person -1 gives "klrst = '3' and numer_inwentarzowy = 15". An
   ''' empty filter returns every current row.
   ''' </summary>
   Public Function GetDataTable(ByVal id_osoba As Integer, ByVal krst As String, ByVal numer_inwentarzowy As Integer)
       Dim filter As String = IIf(String.IsNullOrEmpty(krst), "", "klrst = '" + krst.Replace("'", "''") + "'")
       ' " and " is added only when a condition already exists and a number follows.
       filter += IIf(String.IsNullOrEmpty(filter) Or numer_inwentarzowy = -1, "", " and ")
       ' The IsNullOrEmpty test on an integer turns it into text, which is never empty, so only -1
       ' drops the condition.
       filter += IIf(String.IsNullOrEmpty(numer_inwentarzowy) Or numer_inwentarzowy = -1, "", "numer_inwentarzowy = " + numer_inwentarzowy.ToString)
       ' Trace for krst "", number -1, person 7: the filter stays empty through this line, so no "
       ' and " is added, and the result is "id_klasyfikator_osoba_odpowiedzialna = 7".
       filter += IIf(String.IsNullOrEmpty(filter) Or id_osoba = -1, "", " and ")
       filter += IIf(String.IsNullOrEmpty(id_osoba) Or id_osoba = -1, "", "id_klasyfikator_osoba_odpowiedzialna = " + id_osoba.ToString)
       Return (Me.PermanentAssetsDS.Tables("TSrodkiTrwale").Select(filter))
   End Function

   ''' <summary>
   ''' Returns the first row whose klrst and numer_inwentarzowy both equal the arguments, or
   ''' Nothing. The comparison relies on late-bound conversion between the column values and the
   ''' strings.
   ''' </summary>
   Public Function GetRowByKlrstNumerInwent(ByVal klrst As String, ByVal numerInwent As String)
       Dim result As DataRow = Nothing

       For Each row As DataRow In PermanentAssetsDS.Tables("TSrodkiTrwale").Rows
           If (row("klrst") = klrst) And (row("numer_inwentarzowy") = numerInwent) Then
               result = row
               Exit For
           End If
       Next

       Return result
   End Function

   ''' <summary>
   ''' Does nothing when no loaded row has this id.
   ''' </summary>
   Public Sub Delete(ByVal id As Integer)

       ' Pobierz środek trwały
       Dim row As DataRow = Me.getRowById(id)

       If (Not row Is Nothing) Then

           row.Delete()
           ' The result is ignored. Either way, the refill below restores the database's state, so
           ' a rejected delete shows the row again.
           Me.SaveChangesAfterDelete()

           ' Ponownie przeczytaj dane
           PermanentAssetsDS.Clear()
           PermanentAssetsDA.Fill(PermanentAssetsDS, "TSrodkiTrwale")
       End If
   End Sub

   ''' <summary>
   ''' Updates every pending change, not only the deletion. Any exception is reported with a fixed
   ''' message saying the asset is used in documents of the selected balance period.
   ''' </summary>
   Public Function SaveChangesAfterDelete() As Boolean

       Try
           PermanentAssetsDA.Update(PermanentAssetsDS, "TSrodkiTrwale")
       Catch ex As Exception
           MsgBox("Nie można usunąć środka trwałego ponieważ istnieje w dokumentach w wybranym okresie bilansowym", MsgBoxStyle.Exclamation, TITLE)
           Return False
       End Try
       Return True

   End Function

End Class
