<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSlownikSrodkaTrwalego
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grdDictionaries = New System.Windows.Forms.DataGridView()
        Me.grdRows = New System.Windows.Forms.DataGridView()
        Me.btSave = New System.Windows.Forms.Button()
        Me.btClose = New DialogButton()
        CType(Me.grdDictionaries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRows, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdDictionaries
        '
        Me.grdDictionaries.Location = New System.Drawing.Point(12, 12)
        Me.grdDictionaries.MultiSelect = False
        Me.grdDictionaries.Name = "grdDictionaries"
        Me.grdDictionaries.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDictionaries.Size = New System.Drawing.Size(280, 380)
        Me.grdDictionaries.TabIndex = 0
        '
        'grdRows
        '
        Me.grdRows.Location = New System.Drawing.Point(304, 12)
        Me.grdRows.Name = "grdRows"
        Me.grdRows.Size = New System.Drawing.Size(360, 380)
        Me.grdRows.TabIndex = 1
        '
        'btSave
        '
        Me.btSave.Location = New System.Drawing.Point(508, 402)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(75, 23)
        Me.btSave.TabIndex = 2
        Me.btSave.Text = "Zapisz"
        '
        'btClose
        '
        Me.btClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btClose.Location = New System.Drawing.Point(589, 402)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(75, 23)
        Me.btClose.TabIndex = 3
        Me.btClose.Text = "Zamknij"
        '
        'frmSlownikSrodkaTrwalego
        '
        Me.CancelButton = Me.btClose
        Me.ClientSize = New System.Drawing.Size(676, 437)
        Me.Controls.Add(Me.grdDictionaries)
        Me.Controls.Add(Me.grdRows)
        Me.Controls.Add(Me.btSave)
        Me.Controls.Add(Me.btClose)
        Me.Name = "frmSlownikSrodkaTrwalego"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Słowniki środka trwałego"
        CType(Me.grdDictionaries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRows, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdDictionaries As System.Windows.Forms.DataGridView
    Friend WithEvents grdRows As System.Windows.Forms.DataGridView
    Friend WithEvents btSave As System.Windows.Forms.Button
    Friend WithEvents btClose As DialogButton
End Class
