Imports System.ComponentModel
Imports System.Data.SqlClient

''' <summary>
''' Typed data set of the shared tables: TKonfiguracja (klucz, wartosc, opis, ukryty) and the
''' EST_backup table that frmBackup's binding source names.
''' </summary>
Partial Public Class DataSetWspolne
    Inherits DataSet

    ''' <summary>
    ''' Both tables are created with the data set and added in the constructor, so the properties
    ''' and Tables give the same objects.
    ''' </summary>
    Public ReadOnly Property TKonfiguracja As New TKonfiguracjaDataTable
    Public ReadOnly Property EST_backup As New DataTable("EST_backup")

    Public Sub New()
        DataSetName = "DataSetWspolne"
        Tables.Add(TKonfiguracja)
        Tables.Add(EST_backup)
    End Sub

    Public Class TKonfiguracjaDataTable
        Inherits TypedTableBase(Of TKonfiguracjaRow)

        Public Sub New()
            TableName = "TKonfiguracja"
            Dim klucz As DataColumn = Columns.Add("klucz", GetType(String))
            Columns.Add("wartosc", GetType(String))
            Columns.Add("opis", GetType(String))
            Columns.Add("ukryty", GetType(String))
            ' The key on klucz is what Rows.Find in FindByklucz searches. It also lets
            ' SqlCommandBuilder build update and delete commands, and a second row with the same
            ' klucz is rejected with ConstraintException.
            PrimaryKey = New DataColumn() {klucz}
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public Function FindByklucz(ByVal klucz As String) As TKonfiguracjaRow
            ' Rows.Find returns Nothing when no row has that key, so FindByklucz returns Nothing
            ' too.
            Return CType(Rows.Find(klucz), TKonfiguracjaRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            ' Rows created through NewRow or Fill come out as TKonfiguracjaRow, which is what
            ' makes the casts in FindByklucz hold.
            Return New TKonfiguracjaRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(TKonfiguracjaRow)
        End Function
    End Class

    Public Class TKonfiguracjaRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property wartosc As String
            Get
                ' A DBNull wartosc reads as EMPTY instead of failing in CStr.
                Return If(IsNull("wartosc"), EMPTY, CStr(Me("wartosc")))
            End Get
            Set(ByVal value As String)
                Me("wartosc") = value
            End Set
        End Property
    End Class
End Class

Namespace DataSetWspolneTableAdapters

    ''' <summary>Reads and saves TKonfiguracja.</summary>
    Public Class TKonfiguracjaTableAdapter
        Inherits Component

        ''' <summary>
        ''' The select includes the key column klucz, from which the command builder derives its
        ''' commands.
        ''' </summary>
        Private Const SELECT_SQL As String = "Select klucz, wartosc, opis, ukryty From TKonfiguracja"

        Public Property Connection As SqlConnection
        Public Property ClearBeforeFill As Boolean = True

        Public Function Fill(ByVal dataTable As DataSetWspolne.TKonfiguracjaDataTable) As Integer
            ' Clearing is on by default so a refill does not keep rows deleted in the database.
            ' Without clearing, Fill refreshes the rows whose klucz already exists and adds the
            ' rest.
            If ClearBeforeFill Then dataTable.Clear()
            ' The adapter opens a closed connection for the fill and closes it again, then returns
            ' the number of rows added.
            Return New SqlDataAdapter(SELECT_SQL, Connection).Fill(dataTable)
        End Function

        ''' <summary>Saves the changed rows with the commands SqlCommandBuilder makes from the select.</summary>
        Public Function Update(ByVal dataTable As DataSetWspolne.TKonfiguracjaDataTable) As Integer
            Dim adapter As New SqlDataAdapter(SELECT_SQL, Connection)
            ' Creating the builder attaches it to the adapter, which then gets its insert, update
            ' and delete commands from it; without it, Update on changed rows throws.
            Dim builder As New SqlCommandBuilder(adapter)
            Return adapter.Update(dataTable)
        End Function
    End Class

    ''' <summary>Runs the database backup procedure.</summary>
    Public Class EST_backupTableAdapter
        Inherits Component

        Public Property Connection As SqlConnection
        Public Property ClearBeforeFill As Boolean = True
        Public Property CommandTimeOut As Integer = 30

        ''' <summary>Returns what EST_backup_wykonaj returns: 1 when the backup was written.</summary>
        Public Function EST_backup_wykonaj() As Integer
            Dim command As New SqlCommand("Exec EST_backup_wykonaj", Connection)
            ' The timeout is in seconds, 30 by default, and can be raised for a backup that runs
            ' longer.
            command.CommandTimeout = CommandTimeOut
            ' Unlike Fill, ExecuteScalar needs the connection already open. When the procedure
            ' returns no rows, CInt of Nothing gives 0.
            Return CInt(command.ExecuteScalar())
        End Function
    End Class

    Public Class TableAdapterManager
        Inherits Component

        Public Enum UpdateOrderOption
            InsertUpdateDelete = 0
            UpdateInsertDelete = 1
        End Enum

        Public Property BackupDataSetBeforeUpdate As Boolean
        Public Property TKonfiguracjaTableAdapter As TKonfiguracjaTableAdapter
        Public Property UpdateOrder As UpdateOrderOption
    End Class

End Namespace
