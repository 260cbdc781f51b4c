<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBoxTekst = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DataSetNarzedzia = New Global.DataSetWspolne()
        Me.FkbackupBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.EST_backupTableAdapter = New Global.DataSetWspolneTableAdapters.EST_backupTableAdapter()
        Me.DataSetWspolne = New Global.DataSetWspolne()
        Me.KonfiguracjaBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.KonfiguracjaTableAdapter = New Global.DataSetWspolneTableAdapters.TKonfiguracjaTableAdapter()
        Me.MyButtonAnuluj = New System.Windows.Forms.Button()
        Me.MyButtonWykonaj = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DataSetNarzedzia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FkbackupBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSetWspolne, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KonfiguracjaBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TextBoxTekst, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(724, 413)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TextBoxTekst
        '
        Me.TextBoxTekst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxTekst.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TextBoxTekst.Location = New System.Drawing.Point(3, 3)
        Me.TextBoxTekst.Multiline = True
        Me.TextBoxTekst.Name = "TextBoxTekst"
        Me.TextBoxTekst.ReadOnly = True
        Me.TextBoxTekst.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxTekst.Size = New System.Drawing.Size(718, 371)
        Me.TextBoxTekst.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.MyButtonAnuluj)
        Me.Panel1.Controls.Add(Me.MyButtonWykonaj)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 380)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(718, 30)
        Me.Panel1.TabIndex = 1
        '
        'DataSetNarzedzia
        '
        Me.DataSetNarzedzia.DataSetName = "DataSetWspolne"
        Me.DataSetNarzedzia.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'FkbackupBindingSource
        '
        Me.FkbackupBindingSource.DataMember = "EST_backup"
        Me.FkbackupBindingSource.DataSource = Me.DataSetNarzedzia
        '
        'EST_backupTableAdapter
        '
        Me.EST_backupTableAdapter.ClearBeforeFill = True
        '
        'DataSetWspolne
        '
        Me.DataSetWspolne.DataSetName = "DataSetWspolne"
        Me.DataSetWspolne.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'KonfiguracjaBindingSource
        '
        Me.KonfiguracjaBindingSource.DataMember = "Tkonfiguracja"
        Me.KonfiguracjaBindingSource.DataSource = Me.DataSetWspolne
        '
        'KonfiguracjaTableAdapter
        '
        Me.KonfiguracjaTableAdapter.ClearBeforeFill = True
        '
        'MyButtonAnuluj
        '
        Me.MyButtonAnuluj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MyButtonAnuluj.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.MyButtonAnuluj.Location = New System.Drawing.Point(435, 4)
        Me.MyButtonAnuluj.Name = "MyButtonAnuluj"
        Me.MyButtonAnuluj.Size = New System.Drawing.Size(129, 23)
        Me.MyButtonAnuluj.TabIndex = 1
        Me.MyButtonAnuluj.Text = "Anuluj"
        Me.MyButtonAnuluj.UseVisualStyleBackColor = True
        '
        'MyButtonWykonaj
        '
        Me.MyButtonWykonaj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MyButtonWykonaj.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.MyButtonWykonaj.Location = New System.Drawing.Point(580, 4)
        Me.MyButtonWykonaj.Name = "MyButtonWykonaj"
        Me.MyButtonWykonaj.Size = New System.Drawing.Size(129, 23)
        Me.MyButtonWykonaj.TabIndex = 0
        Me.MyButtonWykonaj.Text = "Wykonaj backup"
        Me.MyButtonWykonaj.UseVisualStyleBackColor = True
        '
        'FormBackup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(724, 413)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "FormBackup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Backup bazy danych"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.DataSetNarzedzia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FkbackupBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSetWspolne, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KonfiguracjaBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents MyButtonWykonaj As System.Windows.Forms.Button
    Friend WithEvents TextBoxTekst As System.Windows.Forms.TextBox
    Friend WithEvents MyButtonAnuluj As System.Windows.Forms.Button
    Friend WithEvents DataSetNarzedzia As Global.DataSetWspolne
    Friend WithEvents FkbackupBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents EST_backupTableAdapter As Global.DataSetWspolneTableAdapters.EST_backupTableAdapter
    Friend WithEvents DataSetWspolne As Global.DataSetWspolne
    Friend WithEvents KonfiguracjaBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents KonfiguracjaTableAdapter As Global.DataSetWspolneTableAdapters.TKonfiguracjaTableAdapter
End Class
