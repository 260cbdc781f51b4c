''' <summary>
''' Shows the shared TKonfiguracja table in a grid and saves edited rows when the form closes. Both
''' constructors point the table adapter at SigmaEST.GetSqlConnection before Load fills the table.
''' On closing, pending grid edits are committed and the user is asked whether to write them back. A
''' failed save keeps the form open, so no edits are lost.
''' </summary>
Public Class frmkonfiguracja2
    Dim sygnatura As String = "KONFIGURACJA"
    Dim opcja As Opcje
    Dim winsigma As WinSigmaEST
    Dim problemy As Boolean = False
    Enum Opcje
        DaneFirmy = 1
        DaneKonfiguracyjne = 2
    End Enum

    Sub New(ByVal par_opcja As Opcje)
        InitializeComponent()
        Me.SetStyle(ControlStyles.StandardDoubleClick, True)
        Me.SetStyle(ControlStyles.StandardClick, True)
        opcja = par_opcja
        TKonfiguracjaTableAdapter.Connection = SigmaEST.GetSqlConnection

    End Sub

    Sub New(ByVal iWinSigmaEst As WinSigmaEST)
        ' Only this constructor sets winsigma; opcja keeps its default of 0, which matches neither
        ' Opcje member.
        winsigma = iWinSigmaEst
        InitializeComponent()
        Me.SetStyle(ControlStyles.StandardDoubleClick, True)
        Me.SetStyle(ControlStyles.StandardClick, True)
        TKonfiguracjaTableAdapter.Connection = SigmaEST.GetSqlConnection


    End Sub

    Private Sub frmkonfiguracja2_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.TKonfiguracjaTableAdapter.Fill(Me.DataSetWspolne.TKonfiguracja)

    End Sub

    Private Sub frmkonfiguracja2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Validate and EndEdit push the edit still open in the grid into the row, so that it counts
        ' as a change and Update writes it too. Mono's Validate does nothing, so the grid ends its
        ' edit itself.
        Me.Validate()
        Me.KonfiguracjaDataGridView.EndEdit()
        Me.TKonfiguracjaBindingSource.EndEdit()
        ' Only modified rows trigger the prompt; a grid change that only adds or deletes rows
        ' closes without asking.
        If (Me.DataSetWspolne.HasChanges(DataRowState.Modified)) Then
            If MessageBox.Show("Zapisać zmiany ?", "Zapisywanie", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                Try
                    Me.TKonfiguracjaTableAdapter.Update(Me.DataSetWspolne.TKonfiguracja)

                Catch ex As Exception
                    MessageBox.Show("Wystąpił problem z zapisem danych! " & ex.Message)
                    ' Cancelling the close keeps the unsaved rows on screen, so the user can
                    ' retry.
                    e.Cancel = True
                End Try


            End If
        End If

    End Sub

    Private Sub KonfiguracjaDataGridView_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles KonfiguracjaDataGridView.DataError
        Dim dgw As DataGridView = CType(sender, DataGridView)
        Dim dgc As DataGridViewCell = dgw.Rows(e.RowIndex).Cells(e.ColumnIndex)
        Dim nazwa_kolumny As String = LCase(dgw.Columns(e.ColumnIndex).DataPropertyName)

        ' A value in the wartosc column that fails conversion is blanked instead of reported.
        If (nazwa_kolumny = "wartosc") Then
            dgc.Value = ""
        Else
            MessageBox.Show(e.Exception.Message)
            e.ThrowException = False
            e.Cancel = True
        End If


    End Sub
End Class
