''' <summary>
''' Holds the TKlasyfikatory rows for one balance period year and one group in a DataSet exposed
''' through IDataSet, and writes edits back. InitDAO stores a parameterised select and an adapter
''' with builder-derived commands, then fills the table; Reload and RefreshDataSet refill through
''' them, so InitDAO must have succeeded first. The SaveChanges overload with ids stamps rows with
''' the period and group before updating.
''' </summary>
Public Class ClassificatorsDAO
    Implements IDataSet
    Private ClassificatorsDA As SqlClient.SqlDataAdapter
    Private ClassificatorsDS As DataSet
    Private CurrentYear As Integer
    Private CurrentClassificatorGroupId As Integer
    Private Command As SqlClient.SqlCommand
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Replacing the DataSet redirects later Fill, Update and GetDataTable calls to the new object,
    ''' which then needs a TKlasyfikatory table.
    ''' </summary>
    Public Property DataSet As DataSet Implements IDataSet.DataSet
        Set(value As DataSet)
            Me.ClassificatorsDS = value
        End Set
        Get
            Return ClassificatorsDS
        End Get
    End Property


    Public Sub InitDAO(year As Integer, classificatorGroupId As Integer)
        Me.CurrentYear = year
        Me.CurrentClassificatorGroupId = classificatorGroupId
        Try


            Dim Connection As SqlClient.SqlConnection = SigmaEST.GetSqlConnection()
            ' The period id comes from the TOkresyBilansowe row whose rok matches. When no such
            ' row exists the subquery yields NULL and no classifiers come back, and a null group
            ' parameter becomes -1.
            Dim sField As String = "Select * From TKlasyfikatory Where id_okres_bilansowy = ( Select id_okres_bilansowy From TOkresyBilansowe Where rok = @rok ) And id_grupa_klasyfikatorow = IsNull(@IdGrupaKlasyfikatorow, -1) order by symbol_klasyfikatora,nazwa_klasyfikatora asc"

            Command = New SqlClient.SqlCommand(sField, Connection)
            Command.Parameters.Add(New SqlClient.SqlParameter("rok", Me.CurrentYear))
            Command.Parameters.Add(New SqlClient.SqlParameter("IdGrupaKlasyfikatorow", Me.CurrentClassificatorGroupId))
            ClassificatorsDA = New SqlClient.SqlDataAdapter(Command)
            ClassificatorsDA.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TKlasyfikatory", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("id_klasyfikator", "id_klasyfikator"), New System.Data.Common.DataColumnMapping("id_okres_bilansowy", "id_okres_bilansowy"), New System.Data.Common.DataColumnMapping("id_grupa_klasyfikatorow", "id_grupa_klasyfikatorow"), New System.Data.Common.DataColumnMapping("symbol_klasyfikatora", "symbol_klasyfikatora"), New System.Data.Common.DataColumnMapping("nazwa_klasyfikatora", "nazwa_klasyfikatora")})})


            Dim cb As New SqlClient.SqlCommandBuilder(ClassificatorsDA)

            cb.GetUpdateCommand()
            cb.GetInsertCommand()
            cb.GetDeleteCommand()

            ClassificatorsDS = New DataSet
            ClassificatorsDA.Fill(ClassificatorsDS, "TKlasyfikatory")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
        End Try
    End Sub

    Public Sub Reload(year As Integer, classificatorGroupId As Integer)

        ' Only the parameter values on the stored command change here; CurrentYear and
        ' CurrentClassificatorGroupId keep what InitDAO set.
        ClassificatorsDS.Clear()
        Command.Parameters("rok").Value = year
        Command.Parameters("IdGrupaKlasyfikatorow").Value = classificatorGroupId
        ClassificatorsDA.Fill(ClassificatorsDS, "TKlasyfikatory")

    End Sub

    Public Sub RefreshDataSet()
        ClassificatorsDS.Clear()
        ClassificatorsDA.Fill(ClassificatorsDS, "TKlasyfikatory")
    End Sub

    Public Function SaveChanges() As Boolean
        Try
            ' Only this table's added, modified and deleted rows are sent. Any database error is
            ' shown and reported as False instead of being thrown.
            ClassificatorsDA.Update(ClassificatorsDS, "TKlasyfikatory")
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Return False
        End Try
    End Function


    Public Function SaveChanges(ByVal balancePeriodId As Integer, ByVal classificatorGroupId As Integer) As Boolean
        Try


            ' Deleted rows are skipped, so their fields are never read. Unchanged rows keep their
            ' ids and are not sent by Update.
            For Each Row As DataRow In ClassificatorsDS.Tables("TKlasyfikatory").Rows
                If Row.RowState = DataRowState.Modified Then
                    Row("id_okres_bilansowy") = balancePeriodId
                    Row("id_grupa_klasyfikatorow") = classificatorGroupId
                ElseIf Row.RowState = DataRowState.Added Then
                    Row("id_okres_bilansowy") = balancePeriodId
                    Row("id_grupa_klasyfikatorow") = classificatorGroupId
                End If
            Next

            ClassificatorsDA.Update(ClassificatorsDS, "TKlasyfikatory")
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Return False
        End Try
    End Function

    Public Function GetDataTable() As DataTable
        Return ClassificatorsDS.Tables("TKlasyfikatory")
    End Function

    Public Function GetDataTableWithAllRecord() As DataTable
        ' Copy yields a new table with the same schema and rows, so the inserted blank row never
        ' reaches ClassificatorsDS or the database. For example, three loaded rows give four, with
        ' a first row whose id_klasyfikator is DBNull.
        Dim t As DataTable = ClassificatorsDS.Tables("TKlasyfikatory").Copy()
        Dim row As DataRow = t.NewRow()
        row("id_klasyfikator") = DBNull.Value
        t.Rows.InsertAt(row, 0)
        Return t
    End Function
End Class
