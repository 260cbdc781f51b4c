' Lets the user pick or create the balance period (a year) and hands it to the main window. On
' load the form asks BalancePeriodDAO for its table. If the table has rows, the form goes into
' edit mode and binds its years ("rok") to the combo. If it is empty, the form goes into creation
' mode and Set is disabled. Set, or Enter in the combo, passes the chosen year to WinSigmaEST,
' enables its menu and tool strips, shows its application form and closes. Create runs a stored
' procedure for the typed year and does the same hand-off.
Imports System.Data.SqlClient

Public Class frmOkresBilansowy

    Private DAO As BalancePeriodDAO
    ''' <summary>
    ''' Set in Load: True only when the DAO table has no rows.
    ''' </summary>
    Private IsCreationMode As Boolean
    Private MainAppWin As WinSigmaEST
    Private IsFirstTimeRunning As Boolean

    ''' <summary>
    ''' Leaves IsFirstTimeRunning False and keeps the designer's btCreate visibility and ControlBox
    ''' setting.
    ''' </summary>
    Public Sub New(ByRef mainAppWin As WinSigmaEST)

        'False to tryb edycji
        Me.InitializeComponent()
        Me.DAO = New BalancePeriodDAO
        Me.MainAppWin = mainAppWin

    End Sub

    Public Sub New(ByRef mainAppWin As WinSigmaEST, ByVal isFirstTime As Boolean)

        'True oznacza pierwsze uruchomienie całego programu i brak powiązanego okresu bilansowego
        Me.InitializeComponent()
        Me.IsFirstTimeRunning = isFirstTime
        Me.DAO = New BalancePeriodDAO
        Me.MainAppWin = mainAppWin

        'Wyznaczenie przycisków tworzenia i edycji
        If Me.IsFirstTimeRunning And Me.CheckPeriodsIfExists() Then
            Me.btCreate.Visible = False
        Else
            Me.btCreate.Visible = True
        End If

        If isFirstTime = False Then
            Me.PrepareWindow()
        End If


    End Sub

    Private Sub PrepareWindow()
        Me.ControlBox = True
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' InitDAO must run before GetDataTable. The row count alone chooses between edit and creation
    ''' mode.
    ''' </summary>
    Private Sub frmOkresBilansowy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Inicjalizacja DAO
        Me.DAO.InitDAO()
        'Sprawdza czy w bazie są wartosci
        If Me.DAO.GetDataTable().Rows.Count > 0 Then
            'Kiedy wartosci >0 czyli edycja
            Me.IsCreationMode = False
            Me.StartEditMode()
        Else
            'Tryb tworzenia gdy brak wartosci w tabeli T
            Me.IsCreationMode = True
            Me.StartCreationMode()
        End If
    End Sub

    Private Sub StartEditMode()
        Me.cmbBalancePeriods.DataSource = Me.DAO.GetDataTable
        Me.cmbBalancePeriods.ValueMember = "rok"
        Me.cmbBalancePeriods.DisplayMember = "rok"
        ' Captures the default selection made by data binding, which is used as a fallback below.
        Dim selectedValue As Object = Me.cmbBalancePeriods.SelectedValue
        If Me.IsFirstTimeRunning Then
            ' If this year is not among the bound rows, SelectedValue reads back as Nothing and
            ' the check below restores the captured default.
            Me.cmbBalancePeriods.SelectedValue = DateTime.Now.Year
        Else
            Me.cmbBalancePeriods.SelectedValue = Me.MainAppWin.GetBalancePeriod
        End If

        'Jeśli nie ma        
        If Me.cmbBalancePeriods.SelectedValue Is Nothing Then
            Me.cmbBalancePeriods.SelectedValue = selectedValue
        End If

    End Sub

    Private Sub StartCreationMode()
        'Na razie nic nie będzie robiło - jest tylko rok aktualny
        Me.cmbBalancePeriods.ValueMember = DateTime.Now.Year.ToString()
        Me.cmbBalancePeriods.DisplayMember = DateTime.Now.Year.ToString()
        Me.cmbBalancePeriods.SelectedValue = DateTime.Now.Year.ToString()
        'Brak możliwości wyboru - TryB utworzenia
        Me.btSet.Enabled = False


    End Sub

    Private Function CheckPeriodsIfExists() As Object
        Dim connection As SqlConnection = SigmaEST.GetSqlConnection()
        Dim balancePeriodCountSql As String = "select count(id_okres_bilansowy) from TokresyBilansowe"
        ' The count is converted to Integer. The function returns a boxed Boolean, which the
        ' constructor uses in its And test.
        Dim miejsca As Integer = New SqlCommand(balancePeriodCountSql, connection).ExecuteScalar
        If miejsca > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub btSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSet.Click


        Try
            Dim fetchedValue As Object = Me.GetSelectedValue()
            If fetchedValue Is Nothing Then
                MsgBox("Nie ma takiego okresu bilansowego!!! Proszę wprowadzić ponownie", MsgBoxStyle.Critical, "Bład podczas wyboru okresu bilansowego")
                Return
            End If

            ' In the text-matching path the value is a string, so CType turns "2022" into 2022.
            MainAppWin.SetBalancePeriod(CType(fetchedValue, Integer))
            MainAppWin.MenuStrip.Enabled = True
            MainAppWin.ToolStrip.Enabled = True
            MainAppWin.ShowApplicationForm()
            Me.Close()
        Catch ex As Exception
            SigmaEST.ExceptionHandling(ex)
        End Try


    End Sub

    ''' <summary>
    ''' When nothing is selected but text was typed, the bound rows are scanned for a "rok" equal to
    ''' the text. Typing "2022" with a 2022 row returns "2022". Typing "1999" with no such row
    ''' returns Nothing, and btSet_Click then shows its error.
    ''' </summary>
    Private Function GetSelectedValue() As Object
        Dim fetchedValue As Object = Nothing
        If Me.cmbBalancePeriods.SelectedValue Is Nothing Then
            'Porównanie ręczne
            Dim table As DataTable = Me.cmbBalancePeriods.DataSource
            For Each row As DataRow In table.Rows
                If row("rok") = Me.cmbBalancePeriods.Text Then
                    fetchedValue = Me.cmbBalancePeriods.Text
                End If
            Next row
        Else
            'Porównanie na bazie selectedValue
            fetchedValue = Me.cmbBalancePeriods.SelectedValue
        End If
        Return fetchedValue
    End Function

    Private Sub btCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCreate.Click
        Try
            Dim connection As SqlConnection = SigmaEST.GetSqlConnection
            ' Non-numeric text makes CInt throw here, inside the outer Try, so
            ' SigmaEST.ExceptionHandling reports it and the form stays open.
            Dim year As Integer = CInt(Me.cmbBalancePeriods.Text)

            'Jednorazowe tworzenie miejsca w bazie
            Try
                ' Passes the year plus the literal 1 to the stored procedure.
                Dim balancePeriodCopySql As String = "Exec EST_UtworzOkresBilansowy @rok, 1"
                Dim balancePeriodUpdateCommand As SqlCommand = _
                    New SqlCommand(balancePeriodCopySql, connection)
                balancePeriodUpdateCommand.Parameters.AddWithValue("@rok", year)
                balancePeriodUpdateCommand.ExecuteNonQuery()

                MsgBox("Funkcja została wykonana poprawnie", MsgBoxStyle.OkOnly, TITLE)
                Me.MainAppWin.SetBalancePeriod(year)
                Me.MainAppWin.MenuStrip.Enabled = True
                Me.MainAppWin.ToolStrip.Enabled = True
                Me.MainAppWin.ShowApplicationForm()

            Catch ex As Exception
                ' A database failure is shown and the form stays open, so the user can retry.
                ' Close is reached only on success.
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, TITLE)
                Exit Sub
            End Try

            Me.Close()
        Catch ex As Exception
            SigmaEST.ExceptionHandling(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Runs EST_Kopiuj_dane_podstawowe with the year from the combo text and the main window's
    ''' current period. Text that is not a number throws from CInt.
    ''' </summary>
    Private Sub CopyPeriodParametersToNextPeriod()

        Dim connection As SqlConnection = SigmaEST.GetSqlConnection
        Dim selectedYear As Integer = CInt(Me.cmbBalancePeriods.Text)

        Dim balancePeriodCopySql As String = "Exec EST_Kopiuj_dane_podstawowe @rok, @okres"
        Dim balancePeriodUpdateCommand As SqlCommand = _
            New SqlCommand(balancePeriodCopySql, connection)
        balancePeriodUpdateCommand.Parameters.AddWithValue("@rok", selectedYear)
        balancePeriodUpdateCommand.Parameters.AddWithValue("@okres", Me.MainAppWin.GetBalancePeriod)
        balancePeriodUpdateCommand.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Enter runs the same path as the Set button, while that button is enabled.
    ''' </summary>
    Private Sub cmbBalancePeriods_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBalancePeriods.KeyDown
        If e.KeyData = Keys.Enter AndAlso btSet.Enabled Then
            ' btSet_Click ignores its arguments, so passing the KeyEventArgs on is harmless.
            Me.btSet_Click(sender, e)
        End If
    End Sub
End Class
