<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmkonfiguracja2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.KonfiguracjaDataGridView = New System.Windows.Forms.DataGridView()
        Me.TKonfiguracjaBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataSetWspolne = New DataSetWspolne()
        Me.TKonfiguracjaTableAdapter = New DataSetWspolneTableAdapters.TKonfiguracjaTableAdapter()
        Me.TableAdapterManager = New DataSetWspolneTableAdapters.TableAdapterManager()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KluczDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WartoscDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.KonfiguracjaDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TKonfiguracjaBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSetWspolne, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'KonfiguracjaDataGridView
        '
        Me.KonfiguracjaDataGridView.AllowUserToAddRows = False
        Me.KonfiguracjaDataGridView.AllowUserToDeleteRows = False
        Me.KonfiguracjaDataGridView.AllowUserToResizeRows = False
        Me.KonfiguracjaDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KonfiguracjaDataGridView.AutoGenerateColumns = False
        Me.KonfiguracjaDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.KonfiguracjaDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.KonfiguracjaDataGridView.ColumnHeadersVisible = False
        Me.KonfiguracjaDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.KluczDataGridViewTextBoxColumn, Me.WartoscDataGridViewTextBoxColumn})
        Me.KonfiguracjaDataGridView.DataSource = Me.TKonfiguracjaBindingSource
        Me.KonfiguracjaDataGridView.Location = New System.Drawing.Point(12, 12)
        Me.KonfiguracjaDataGridView.MultiSelect = False
        Me.KonfiguracjaDataGridView.Name = "KonfiguracjaDataGridView"
        Me.KonfiguracjaDataGridView.RowHeadersVisible = False
        Me.KonfiguracjaDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.KonfiguracjaDataGridView.Size = New System.Drawing.Size(580, 350)
        Me.KonfiguracjaDataGridView.TabIndex = 1
        '
        'TKonfiguracjaBindingSource
        '
        Me.TKonfiguracjaBindingSource.DataMember = "TKonfiguracja"
        Me.TKonfiguracjaBindingSource.DataSource = Me.DataSetWspolne
        '
        'DataSetWspolne
        '
        Me.DataSetWspolne.DataSetName = "DataSetWspolne"
        Me.DataSetWspolne.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TKonfiguracjaTableAdapter
        '
        Me.TKonfiguracjaTableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.TKonfiguracjaTableAdapter = Me.TKonfiguracjaTableAdapter
        Me.TableAdapterManager.UpdateOrder = DataSetWspolneTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "opis"
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn1.HeaderText = "opis"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 5
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "wartosc"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn2.HeaderText = "wartosc"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'KluczDataGridViewTextBoxColumn
        '
        Me.KluczDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.KluczDataGridViewTextBoxColumn.DataPropertyName = "opis"
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.KluczDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.KluczDataGridViewTextBoxColumn.HeaderText = "klucz"
        Me.KluczDataGridViewTextBoxColumn.Name = "KluczDataGridViewTextBoxColumn"
        Me.KluczDataGridViewTextBoxColumn.ReadOnly = True
        Me.KluczDataGridViewTextBoxColumn.Width = 5
        '
        'WartoscDataGridViewTextBoxColumn
        '
        Me.WartoscDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.WartoscDataGridViewTextBoxColumn.DataPropertyName = "wartosc"
        Me.WartoscDataGridViewTextBoxColumn.HeaderText = "wartosc"
        Me.WartoscDataGridViewTextBoxColumn.Name = "WartoscDataGridViewTextBoxColumn"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "klucz"
        Me.DataGridViewTextBoxColumn3.HeaderText = "klucz"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Visible = False
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "ukryty"
        Me.DataGridViewTextBoxColumn4.HeaderText = "ukryty"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Visible = False
        '
        'frmkonfiguracja2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(604, 374)
        Me.Controls.Add(Me.KonfiguracjaDataGridView)
        Me.Name = "frmkonfiguracja2"
        Me.Text = "Konfiguracja"
        CType(Me.KonfiguracjaDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TKonfiguracjaBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSetWspolne, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents KonfiguracjaDataGridView As DataGridView
    Friend WithEvents TKonfiguracjaBindingSource As BindingSource
    Friend WithEvents DataSetWspolne As DataSetWspolne
    Friend WithEvents TKonfiguracjaTableAdapter As DataSetWspolneTableAdapters.TKonfiguracjaTableAdapter
    Friend WithEvents TableAdapterManager As DataSetWspolneTableAdapters.TableAdapterManager
    Friend WithEvents KluczDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents WartoscDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
End Class
