' Shows a fixed-size about window that can, depending on the constructor used, end the whole
' application when it closes. Both the cancel button and the closing event go through CloseApp, so
' the exit choice applies to every way of closing. GetVersionNumber reads one scalar from the
' database query and falls back to "0".
Imports System.Data.SqlClient

Public Class frmAbout
    ''' <summary>
    ''' Set only through the one-argument constructor; when True, closing the form by any route
    ''' calls Application.Exit.
    ''' </summary>
    Private exitOnClose As Boolean = False

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New(ByVal iExitOnClose As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        exitOnClose = iExitOnClose
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        CloseApp()
        Me.Close()
    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Pinning both limits to the designed size stops the user from resizing the window.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size
    End Sub

    Private Function GetVersionNumber()
        Dim conn As SqlConnection
        Dim cmd As SqlCommand
        conn = SigmaEST.GetSqlConnection
        ' Stays "0" when ExecuteScalar throws, after the error message has been shown.
        Dim resultValue As String = "0"
        Dim sql As String = Queries.QueryVersionController

        cmd = New SqlCommand(sql, conn)
        Try
            resultValue = cmd.ExecuteScalar
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, TITLE)
        End Try
        Return resultValue
    End Function

    Private Sub frmAbout_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseApp()
    End Sub

    Private Sub CloseApp()
        If exitOnClose Then
            Application.Exit()
        End If
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub
End Class
