Imports System.Data.SqlClient

''' <summary>
''' What the whole program shares: the chosen database connection, the system configuration and
''' the report folder, the common error message and the read-only rights of the logged-in user.
''' </summary>
Module SigmaEST

    Private Const SYSTEM_CONFIG_PATH As String = "config\sigmaest.xml"
    Private Const REPORTS_DIR As String = "Raporty"
    Private Const READ_ONLY_FORMS As String = "FORMULARZ_TYLKO_DO_ODCZYTU"

    Private SystemConfig As ConfigXML

    Public Property ItemListXmlProp As ItemListXML
    Public Property DBConnectionProp As DBConnection

    Public Sub SetChoosedDataBaseConnection(ByVal item As ItemListXML)
        ItemListXmlProp = item
        If DBConnectionProp Is Nothing Then
            DBConnectionProp = New DBConnection(item)
        Else
            DBConnectionProp.ChangeConfigurationDB(item)
        End If
    End Sub

    ''' <summary>
    ''' The one shared connection, opened when it is closed. An open that fails leaves it Closed,
    ''' which the callers test.
    ''' </summary>
    Public Function GetSqlConnection() As SqlConnection
        Dim connection As SqlConnection = DBConnectionProp.getSQLConnection()
        If connection.State = ConnectionState.Closed Then
            Try
                connection.Open()
            Catch ex As Exception
            End Try
        End If
        Return connection
    End Function

    Public Function GetPathToReports() As String
        Return IO.Path.GetFullPath(REPORTS_DIR)
    End Function

    Public Function GetSystemConfig() As ConfigXML
        If SystemConfig Is Nothing Then SystemConfig = New ConfigXML(SYSTEM_CONFIG_PATH)
        Return SystemConfig
    End Function

    ''' <summary>
    ''' Runs refill with the grid unbound and binds it to source again: under Mono a bound grid
    ''' misses the rows that a data adapter fills into its list.
    ''' </summary>
    Public Sub RefillGrid(ByVal grid As DataGridView, ByVal source As Object, ByVal refill As Action)
        grid.DataSource = Nothing
        refill()
        grid.DataSource = source
    End Sub

    ''' <summary>
    ''' CellFormatting handler that shows the DisplayMember of a combo column's row for the value a
    ''' cell holds: under Mono a combo cell shows the value itself.
    ''' </summary>
    Public Sub ShowComboDisplayMember(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
        Dim column As DataGridViewComboBoxColumn = TryCast(CType(sender, DataGridView).Columns(e.ColumnIndex), DataGridViewComboBoxColumn)
        If column Is Nothing OrElse Not TypeOf column.DataSource Is DataTable OrElse e.Value Is Nothing OrElse IsDBNull(e.Value) Then Return
        Dim found As DataRow() = CType(column.DataSource, DataTable).Select(column.ValueMember & " = " & CInt(e.Value))
        If found.Length = 0 Then Return
        e.Value = found(0)(column.DisplayMember)
        e.FormattingApplied = True
    End Sub

    Public Sub ExceptionHandling(ByVal ex As Exception)
        MsgBox(ex.Message, MsgBoxStyle.Exclamation, TITLE)
    End Sub

    ''' <summary>
    ''' True when TParametrySystemu holds the form's name under FORMULARZ_TYLKO_DO_ODCZYTU for the
    ''' logged-in user.
    ''' </summary>
    Public Function HasFormReadOnlyAccess(ByVal formName As String) As Boolean
        Dim command As New SqlCommand("Select count(*) From TParametrySystemu Where funkcjonalnosc = @funkcjonalnosc And nazwa = @nazwa And login = @login", GetSqlConnection())
        command.Parameters.AddWithValue("funkcjonalnosc", READ_ONLY_FORMS)
        command.Parameters.AddWithValue("nazwa", formName)
        command.Parameters.AddWithValue("login", If(AccessUtil.GetCurrentUser(), EMPTY))
        Return CInt(command.ExecuteScalar()) > 0
    End Function

End Module
