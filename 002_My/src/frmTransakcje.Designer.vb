<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTransakcje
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
        Me.tsTransactions = New System.Windows.Forms.ToolStrip()
        Me.tsbAdd = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbExport = New System.Windows.Forms.ToolStripButton()
        Me.tsbImport = New System.Windows.Forms.ToolStripButton()
        Me.tsbClose = New System.Windows.Forms.ToolStripButton()
        Me.gbFilter = New System.Windows.Forms.GroupBox()
        Me.lblType = New System.Windows.Forms.Label()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.lblMonth = New System.Windows.Forms.Label()
        Me.cmbMonth = New System.Windows.Forms.ComboBox()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.txtNumber = New System.Windows.Forms.TextBox()
        Me.lblKlrst = New System.Windows.Forms.Label()
        Me.txtKlrst = New System.Windows.Forms.TextBox()
        Me.lblInventoryNumber = New System.Windows.Forms.Label()
        Me.txtInventoryNumber = New System.Windows.Forms.TextBox()
        Me.btFilter = New System.Windows.Forms.Button()
        Me.grdTransactions = New System.Windows.Forms.DataGridView()
        Me.tsTransactions.SuspendLayout()
        Me.gbFilter.SuspendLayout()
        CType(Me.grdTransactions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tsTransactions
        '
        Me.tsTransactions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbAdd, Me.tsbDelete, Me.tsbSave, Me.tsbExport, Me.tsbImport, Me.tsbClose})
        Me.tsTransactions.Location = New System.Drawing.Point(0, 0)
        Me.tsTransactions.Name = "tsTransactions"
        Me.tsTransactions.Size = New System.Drawing.Size(984, 25)
        '
        'tsbAdd
        '
        Me.tsbAdd.Name = "tsbAdd"
        Me.tsbAdd.Text = "Dodaj"
        '
        'tsbDelete
        '
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Text = "Usuń"
        '
        'tsbSave
        '
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Text = "Zapisz"
        '
        'tsbExport
        '
        Me.tsbExport.Name = "tsbExport"
        Me.tsbExport.Text = "Eksport do XML"
        '
        'tsbImport
        '
        Me.tsbImport.Name = "tsbImport"
        Me.tsbImport.Text = "Import z XML"
        '
        'tsbClose
        '
        Me.tsbClose.Name = "tsbClose"
        Me.tsbClose.Text = "Zamknij"
        '
        'gbFilter
        '
        Me.gbFilter.Controls.Add(Me.lblType)
        Me.gbFilter.Controls.Add(Me.cmbType)
        Me.gbFilter.Controls.Add(Me.lblMonth)
        Me.gbFilter.Controls.Add(Me.cmbMonth)
        Me.gbFilter.Controls.Add(Me.lblNumber)
        Me.gbFilter.Controls.Add(Me.txtNumber)
        Me.gbFilter.Controls.Add(Me.lblKlrst)
        Me.gbFilter.Controls.Add(Me.txtKlrst)
        Me.gbFilter.Controls.Add(Me.lblInventoryNumber)
        Me.gbFilter.Controls.Add(Me.txtInventoryNumber)
        Me.gbFilter.Controls.Add(Me.btFilter)
        Me.gbFilter.Location = New System.Drawing.Point(12, 28)
        Me.gbFilter.Name = "gbFilter"
        Me.gbFilter.Size = New System.Drawing.Size(960, 70)
        Me.gbFilter.Text = "Filtr"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(6, 20)
        Me.lblType.Text = "Rodzaj"
        '
        'cmbType
        '
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.Location = New System.Drawing.Point(6, 38)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(220, 21)
        '
        'lblMonth
        '
        Me.lblMonth.AutoSize = True
        Me.lblMonth.Location = New System.Drawing.Point(236, 20)
        Me.lblMonth.Text = "Miesiąc"
        '
        'cmbMonth
        '
        Me.cmbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonth.Location = New System.Drawing.Point(236, 38)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(160, 21)
        '
        'lblNumber
        '
        Me.lblNumber.AutoSize = True
        Me.lblNumber.Location = New System.Drawing.Point(406, 20)
        Me.lblNumber.Text = "Numer dokumentu"
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(406, 38)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(110, 20)
        '
        'lblKlrst
        '
        Me.lblKlrst.AutoSize = True
        Me.lblKlrst.Location = New System.Drawing.Point(526, 20)
        Me.lblKlrst.Text = "Klrst"
        '
        'txtKlrst
        '
        Me.txtKlrst.Location = New System.Drawing.Point(526, 38)
        Me.txtKlrst.Name = "txtKlrst"
        Me.txtKlrst.Size = New System.Drawing.Size(90, 20)
        '
        'lblInventoryNumber
        '
        Me.lblInventoryNumber.AutoSize = True
        Me.lblInventoryNumber.Location = New System.Drawing.Point(626, 20)
        Me.lblInventoryNumber.Text = "Numer inwentarzowy"
        '
        'txtInventoryNumber
        '
        Me.txtInventoryNumber.Location = New System.Drawing.Point(626, 38)
        Me.txtInventoryNumber.Name = "txtInventoryNumber"
        Me.txtInventoryNumber.Size = New System.Drawing.Size(120, 20)
        '
        'btFilter
        '
        Me.btFilter.Location = New System.Drawing.Point(760, 36)
        Me.btFilter.Name = "btFilter"
        Me.btFilter.Size = New System.Drawing.Size(90, 23)
        Me.btFilter.Text = "Szukaj"
        '
        'grdTransactions
        '
        Me.grdTransactions.AllowUserToAddRows = False
        Me.grdTransactions.AllowUserToDeleteRows = False
        Me.grdTransactions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTransactions.Location = New System.Drawing.Point(12, 104)
        Me.grdTransactions.Name = "grdTransactions"
        Me.grdTransactions.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTransactions.Size = New System.Drawing.Size(960, 446)
        '
        'frmTransakcje
        '
        Me.ClientSize = New System.Drawing.Size(984, 562)
        Me.Controls.Add(Me.grdTransactions)
        Me.Controls.Add(Me.gbFilter)
        Me.Controls.Add(Me.tsTransactions)
        Me.Name = "frmTransakcje"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transakcje"
        Me.tsTransactions.ResumeLayout(False)
        Me.tsTransactions.PerformLayout()
        Me.gbFilter.ResumeLayout(False)
        Me.gbFilter.PerformLayout()
        CType(Me.grdTransactions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsTransactions As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents gbFilter As System.Windows.Forms.GroupBox
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox
    Friend WithEvents lblMonth As System.Windows.Forms.Label
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblKlrst As System.Windows.Forms.Label
    Friend WithEvents txtKlrst As System.Windows.Forms.TextBox
    Friend WithEvents lblInventoryNumber As System.Windows.Forms.Label
    Friend WithEvents txtInventoryNumber As System.Windows.Forms.TextBox
    Friend WithEvents btFilter As System.Windows.Forms.Button
    Friend WithEvents grdTransactions As System.Windows.Forms.DataGridView
End Class
