''' <summary>
''' Gives the main window a fixed-size panel of shortcut buttons and a live clock. Each wired button
''' handler only calls one Show method on the main window passed to the constructor. A timer
''' refreshes the date and time label on each tick.
''' </summary>
Public Class frmPasekSkrotow

    ''' <summary>
    ''' Set once in the constructor; every wired click goes through it, so it must not be Nothing
    ''' when a button is pressed.
    ''' </summary>
    Private mainWindow As WinSigmaEST

    Public Sub New(ByRef mainWindow As WinSigmaEST)
        InitializeComponent()
        Me.mainWindow = mainWindow
    End Sub

    Private Sub frmPasekSkrotow_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' Pinning both limits to the size set at design time stops the user from resizing the
        ' form.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size

    End Sub

    Private Sub btWorkTime_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub btVacation_Click(sender As Object, e As System.EventArgs)

    End Sub

    Private Sub btHistory_Click(sender As System.Object, e As System.EventArgs) Handles btHistory.Click

        mainWindow.ShowTransactionsForm()

    End Sub

    Private Sub btReports_Click(sender As System.Object, e As System.EventArgs) Handles btReports.Click

        mainWindow.ShowReports()

    End Sub

    Private Sub btClassificator_Click(sender As System.Object, e As System.EventArgs) Handles btClassificator.Click

        mainWindow.ShowClassificatorsForm()

    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick

        ' Both use the current culture: "d" gives the short date and "T" the long time, shown on
        ' two lines.
        Dim date_entry As String = DateTime.Now.ToString("d")
        Dim time_add As String = DateTime.Now.ToString("T")

        Me.lbActualDateTime.Text = date_entry + vbNewLine + time_add

    End Sub

    Private Sub btRegister_Click(sender As Object, e As System.EventArgs)

    End Sub

    Private Sub btSystemParameters_Click(sender As System.Object, e As System.EventArgs) Handles btSystemParameters.Click

        mainWindow.ShowSystemParametersForm()

    End Sub

    Private Sub btAccount_Click(sender As System.Object, e As System.EventArgs) Handles btAccount.Click

        mainWindow.ShowAccountForm()

    End Sub

    Private Sub btEvents_Click(sender As System.Object, e As System.EventArgs) Handles btEvents.Click

        mainWindow.ShowEventsBrowserForm()

    End Sub
End Class
