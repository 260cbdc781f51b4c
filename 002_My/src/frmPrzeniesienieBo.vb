' Carries the opening balance from one balance-period year to another through the stored procedure
' EST_przeniesienie_bilansu_otwarcia. On load two BalancePeriodDAO instances are filled; if the
' period table has rows, both combos are bound to its "rok" column and preselected with the main
' window's current period, otherwise only the creation flag is set. The create button checks that
' the source year is earlier than the target year, runs the procedure with both years, then
' re-enables the main window's menu and toolbar and shows its application form before closing this
' form.
Imports System.Data.SqlClient

Public Class frmPrzeniesienieBo

    ''' <summary>
    ''' One DAO per combo, so each list is bound to the table of its own DAO.
    ''' </summary>
    Private DAOFrom As BalancePeriodDAO
    Private DAOTo As BalancePeriodDAO
    Private IsCreationMode As Boolean
    Private MainAppWindow As WinSigmaEST

    Public Sub New(ByRef mainAppWin As WinSigmaEST)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        DAOFrom = New BalancePeriodDAO
        DAOTo = New BalancePeriodDAO
        Me.MainAppWindow = mainAppWin
    End Sub

    Private Sub PrepareWindow()
        Me.ControlBox = True
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub frmPrzeniesienieBo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DAOFrom.InitDAO()
        DAOTo.InitDAO()
        ' With no periods the flag becomes True and both combos are left without a data source.
        If DAOFrom.GetDataTable.Rows.Count > 0 Then
            IsCreationMode = False
            StartEditMode()
        Else
            IsCreationMode = True
        End If
    End Sub

    Private Sub StartEditMode()
        cmbBalancePeriodsFrom.DataSource = DAOFrom.GetDataTable
        cmbBalancePeriodsFrom.ValueMember = "rok"
        cmbBalancePeriodsFrom.DisplayMember = "rok"
        ' Both lists open on the main window's current period, so the user must change at least
        ' one before the year check passes.
        cmbBalancePeriodsFrom.SelectedValue = MainAppWindow.GetBalancePeriod()

        cmbBalancePeriodsTo.DataSource = DAOTo.GetDataTable
        cmbBalancePeriodsTo.ValueMember = "rok"
        cmbBalancePeriodsTo.DisplayMember = "rok"
        cmbBalancePeriodsTo.SelectedValue = MainAppWindow.GetBalancePeriod()

    End Sub
    Private Sub StartCreationMode()
        Dim cal As Calendar = New Calendar
        cmbBalancePeriodsFrom.DataSource = cal.getYearsTable
        cmbBalancePeriodsFrom.ValueMember = "value"
        cmbBalancePeriodsFrom.DisplayMember = "name"
        cmbBalancePeriodsFrom.SelectedValue = cal.GetCurrentYear

        cmbBalancePeriodsTo.DataSource = cal.getYearsTable
        cmbBalancePeriodsTo.ValueMember = "value"
        cmbBalancePeriodsTo.DisplayMember = "name"
        cmbBalancePeriodsTo.SelectedValue = cal.GetCurrentYear
    End Sub
    Private Function CheckPeriodsIfExists()
        Dim conn As SqlConnection
        Dim sql As String
        Dim cmd As SqlCommand
        Dim iresult As Integer
        'przydatne zabiezpieczenie przed wielokrotnym uruchamianiem tych samych procedur z ustawieniami
        conn = SigmaEST.GetSqlConnection
        ' Returns True when at least one balance period exists, False for an empty table.
        sql = "select count(id_okres_bilansowy) from TokresyBilansowe"
        cmd = New SqlCommand(sql, conn)
        iresult = cmd.ExecuteScalar
        If iresult > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub btCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCreate.Click
        Try
            ' A From year equal to or later than the To year is rejected.
            If cmbBalancePeriodsFrom.SelectedValue >= cmbBalancePeriodsTo.SelectedValue Then
                MsgBox("Pole ""Z okresu bilansowego"" powinno być mniejsze od pola ""Do okresu bilansowego"" ", MsgBoxStyle.OkOnly, TITLE)
                Exit Sub
            End If
            Dim conn As SqlConnection
            conn = SigmaEST.GetSqlConnection
            Dim y_from As Integer
            Dim y_to As Integer
            ' The years come from the displayed "rok" text with an implicit conversion;
            ' non-numeric text throws and is passed to SigmaEST.ExceptionHandling by the outer
            ' handler.
            y_from = cmbBalancePeriodsFrom.Text
            y_to = cmbBalancePeriodsTo.Text

            Try
                Dim c1 As String = "Exec EST_przeniesienie_bilansu_otwarcia @y_from, @y_to"
                Dim cmd1 As SqlCommand = New SqlCommand(c1, conn)
                cmd1.Parameters.AddWithValue("@y_from", y_from)
                cmd1.Parameters.AddWithValue("@y_to", y_to)
                cmd1.ExecuteNonQuery()
                MsgBox("Funkcja została wykonana poprawnie", MsgBoxStyle.OkOnly, TITLE)

                ' Reached only when the procedure succeeds; after a SqlException the main menu and
                ' toolbar are left as they were.
                MainAppWindow.MenuStrip.Enabled = True
                MainAppWindow.ToolStrip.Enabled = True

                'tutaj koncznie program i zostaje uruchomiona central applicaiton
                MainAppWindow.ShowApplicationForm()

            Catch ex As SqlException
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, TITLE)
            End Try

            ' Runs after success and after a SqlException, so the form closes in both cases; other
            ' exceptions skip it and leave the form open.
            Me.Close()
        Catch ex As Exception
            SigmaEST.ExceptionHandling(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs EST_Kopiuj_dane_podstawowe from the source combo's year to the main window's current
    ''' period rather than to the target combo's year; SQL errors are shown in a message box and
    ''' nothing else is thrown.
    ''' </summary>
    Private Sub CopyPeriodParametersToNextPeriod()
        Dim conn As SqlConnection
        conn = SigmaEST.GetSqlConnection
        Dim bp_from As Integer
        bp_from = cmbBalancePeriodsFrom.Text
        Dim c As String = "Exec EST_Kopiuj_dane_podstawowe @bp_from, @bp_to"
        Try
            Dim cmd As SqlCommand = New SqlCommand(c, conn)
            cmd.Parameters.AddWithValue("@bp_from", bp_from)
            ' The target is passed as a string, while the source year is passed as an Integer.
            cmd.Parameters.AddWithValue("@bp_to", MainAppWindow.GetBalancePeriod().ToString)
            cmd.ExecuteNonQuery()
            MsgBox("Funkcja została wykonana poprawnie", MsgBoxStyle.OkOnly, TITLE)
        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, TITLE)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
