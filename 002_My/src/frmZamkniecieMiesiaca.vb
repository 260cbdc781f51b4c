' A form that either closes the current month or reverses the last closed month for the
' balance-period year. The mode is chosen by the constructor flag. The constructor asks a SQL
' scalar function for the relevant month name and shows only the matching button. Clicking that
' button runs a stored procedure with the year, re-enables the main window's menu and tool strips,
' and closes the form.
Imports System.Data.SqlClient
Public Class frmZamkniecieMiesiaca

#Region "Variables"
    Private DAO As BalancePeriodDAO
    Private IsCreationMode As Boolean
    Private MainAppWindow As WinSigmaEST
    Private IsFirstTimeRunning As Boolean
    Private year As Integer
#End Region

#Region "Methods"

    ''' <summary>
    ''' Leaves the year, the labels and the button states at their defaults, and does not call
    ''' PrepareWindow.
    ''' </summary>
    Public Sub New(ByRef mainAppWin As WinSigmaEST)
        InitializeComponent()
        DAO = New BalancePeriodDAO
        Me.MainAppWindow = mainAppWin
    End Sub

    Public Sub New(ByRef mainAppWin As WinSigmaEST, ByVal isCloseMonth As Boolean)
        InitializeComponent()
        ' Year must be set before GetLastMonth, since the query binds Me.year to @rok.
        Me.year = WinSigmaEST.GetBalancePeriod
        ' Close mode asks for the month with flag 0 and shows only btnClose; back mode asks with
        ' flag 1 and shows only btnBack. In either mode the visible button is disabled when the
        ' function returns the "Brak miesiąca" text.
        If isCloseMonth Then
            Me.lmiesiac.Text = GetLastMonth(0)
            btnBack.Visible = False
            btnClose.Visible = True
            If (Me.lmiesiac.Text = "Brak miesiąca") Then
                btnClose.Enabled = False
            Else
                btnClose.Enabled = True
            End If
        Else
            Me.lmiesiac.Text = GetLastMonth(1)
            btnBack.Location = New Drawing.Point(219, 58)
            btnBack.Visible = True
            btnClose.Visible = False
            If (Me.lmiesiac.Text = "Brak miesiąca") Then
                btnBack.Enabled = False
            Else
                btnBack.Enabled = True
            End If
        End If

        Me.lokres.Text = year.ToString

        DAO = New BalancePeriodDAO
        Me.MainAppWindow = mainAppWin
        PrepareWindow()
    End Sub


    ''' <summary>
    ''' Sends the year and the 0/1 flag to the scalar function and returns its single value as a
    ''' string. If the query fails, the message is shown and the form closes.
    ''' </summary>
    Private Function GetLastMonth(ByVal isClosed As Integer)
        Try
            Dim con As SqlConnection = SigmaEST.GetSqlConnection
            Try
                Dim query = "select dbo.EST_miesiace_nazwy(@rok,@zamkniety) as miesiac"
                Dim com As New SqlCommand(query, con)

                com.Parameters.Add("@rok", SqlDbType.Int).Value = Me.year
                com.Parameters.Add("@zamkniety", SqlDbType.Int).Value = isClosed

                Dim toReturn As String = com.ExecuteScalar

                Return toReturn


            Catch ex As Exception
                MsgBox(ex.Message, , TITLE)
            End Try
            Me.Close()
        Catch ex As Exception
            SigmaEST.ExceptionHandling(ex)
        End Try
    End Function

    Private Sub PrepareWindow()
        Me.ControlBox = True
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        RunProcedure("Exec EST_Naliczenie_umorzenia @rok")
        Return
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        RunProcedure("Exec EST_Cofniecie_zamknietego_miesiaca @rok")
        Return
    End Sub

    Private Sub RunProcedure(ByVal query As String)
        Try
            Dim con As SqlConnection = SigmaEST.GetSqlConnection
            Try

                Dim com As New SqlCommand(query, con)
                com.Parameters.Add("@rok", SqlDbType.Int).Value = Me.year

                com.ExecuteNonQuery()

                MsgBox("Funkcja została wykonana poprawnie", , TITLE)
                Me.MainAppWindow.MenuStrip.Enabled = True
                Me.MainAppWindow.ToolStrip.Enabled = True
                Me.MainAppWindow.ShowApplicationForm()

            Catch ex As Exception
                MsgBox(ex.Message, , TITLE)
            End Try
            Me.Close()
        Catch ex As Exception
            SigmaEST.ExceptionHandling(ex)
        End Try
    End Sub
#End Region

End Class
