' Runs a server-side database backup from a small dialog and writes progress into a text box log.
' Loading reads the configuration table for the archive folder and disables the run button if none
' is found. Clicking run calls a procedure through the backup table adapter while an InfoMessage
' handler relays the server's messages. After a successful run, the same button closes the form.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.sql

Public Class frmBackup
    Private sygnatura As String = "NARZEDZIA_BACKUP"
    Private winSigmaSrt As WinSigmaEST
    Private problemy As Boolean = False
    ''' <summary>
    ''' Set only when the backup call returns 1; from then on the run button closes the form instead
    ''' of running again.
    ''' </summary>
    Private wykonano As Boolean = False

    Public Sub New(ByVal iWinSigmaSrt As WinSigmaEST)
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        Me.winSigmaSrt = iWinSigmaSrt
        EST_backupTableAdapter.Connection = SigmaEST.GetSqlConnection
        ' The backup adapter gets a long command timeout (3600) because the dump can outlast the
        ' default.
        EST_backupTableAdapter.CommandTimeOut = 3600
        KonfiguracjaTableAdapter.Connection = SigmaEST.GetSqlConnection
    End Sub

    Private Sub frmBackup_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Me.KonfiguracjaTableAdapter.Fill(Me.DataSetWspolne.TKonfiguracja)

            TextBoxTekst.Select(0, 0)

            Dim wiersz As DataSetWspolne.TKonfiguracjaRow
            Dim folderArchiwizacji As String = ""

            Try
                ' Scans every configuration row, and the last row with the key wins. With no
                ' match, wiersz stays Nothing, reading wartosc throws, and the empty catch leaves
                ' the folder empty so the button is disabled below.
                For Each row As DataRow In DataSetWspolne.TKonfiguracja.Rows
                    If row("klucz").ToString.Trim = "katalog_archiwizacji" Then
                        wiersz = row
                    End If
                Next row
                folderArchiwizacji = wiersz.wartosc

            Catch exc As Exception

            End Try
            If folderArchiwizacji = "" Then
                Komunikat("Nie okreslono w konfiguracji folderu archiwizacji. ")
                MyButtonWykonaj.Enabled = False
            Else
                Komunikat("Procedura wykonuje zrzut bazy danych do pliku archiwum zlokalizowanego na serwerze w folderze " + folderArchiwizacji)
            End If

            TextBoxTekst.Select(0, 0)

        Catch exc As Exception
            ' Reached when filling the configuration fails; the run button is disabled so no
            ' backup starts.
            problemy = True
            MsgBox("Bład podczas uruchamiania. Prawdopodobnie brak wpisu w konfiguracji", MsgBoxStyle.OkOnly, TITLE)

            MyButtonWykonaj.Enabled = False
        End Try
    End Sub

    Private Sub MyButtonWykonaj_Click(sender As System.Object, e As System.EventArgs) Handles MyButtonWykonaj.Click
        Try

            If wykonano = False Then
                Komunikat("--------------------------------------------------------------")
                Komunikat("Proszę czekać ...")
                ' Repaints now so the waiting text shows before the blocking call.
                Me.Refresh()

                AddHandler SigmaEST.GetSqlConnection().InfoMessage, AddressOf Me.OnInfoMessage

                Try
                    ' Only a return value of 1 counts as success; otherwise the form stays ready
                    ' for another attempt, and an exception goes to the log rather than a dialog.
                    If EST_backupTableAdapter.EST_backup_wykonaj = 1 Then
                        wykonano = True
                        MyButtonWykonaj.Text = "Zamknij"
                        MyButtonAnuluj.Visible = False
                    End If

                Catch exc As Exception
                    Komunikat("")
                    Komunikat("" & exc.Message)
                    Komunikat("")
                    Komunikat("Wystąpił problem z utworzeniem archiwum !")
                End Try

                RemoveHandler SigmaEST.GetSqlConnection().InfoMessage, AddressOf Me.OnInfoMessage
            Else
                Me.Close()
            End If

        Catch exc As Exception
            MsgBox("Bład podczas wykonywania kopii bazy danych", MsgBoxStyle.OkOnly, TITLE)
            problemy = True
        End Try
        RemoveHandler SigmaEST.GetSqlConnection().InfoMessage, AddressOf Me.OnInfoMessage
    End Sub

    Private Sub MyButtonAnuluj_Click(sender As System.Object, e As System.EventArgs) Handles MyButtonAnuluj.Click
        Me.Close()
    End Sub

    Private Sub OnInfoMessage(ByVal sender As Object, ByVal args As SqlInfoMessageEventArgs)
        Dim err As SqlError
        ' One InfoMessage event can carry several messages; each gets its own log line.
        For Each err In args.Errors
            Komunikat(err.Message)
        Next
    End Sub

    Private Sub Komunikat(tekst As String)
        ' Appends the text with ENDL, then moves the caret to the end and scrolls so the newest
        ' line stays visible.
        TextBoxTekst.Text = TextBoxTekst.Text & tekst & ENDL
        TextBoxTekst.Select(Len(TextBoxTekst.Text), 0)
        TextBoxTekst.ScrollToCaret()
    End Sub

End Class
