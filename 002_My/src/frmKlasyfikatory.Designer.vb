<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKlasyfikatory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKlasyfikatory))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tcClassificators = New System.Windows.Forms.TabControl()
        Me.tpResponsiblePerson = New System.Windows.Forms.TabPage()
        Me.grdResponsiblePersons = New EditableGrid()
        Me.tpDestinations = New System.Windows.Forms.TabPage()
        Me.grdDestinations = New EditableGrid()
        Me.tpWayOfUsage = New System.Windows.Forms.TabPage()
        Me.grdWayOFUsage = New EditableGrid()
        Me.tpOwnerTypes = New System.Windows.Forms.TabPage()
        Me.grdOwnerTypes = New EditableGrid()
        Me.tpUsagePlace = New System.Windows.Forms.TabPage()
        Me.grdUsagePlace = New EditableGrid()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btCancel = New DialogButton()
        Me.btSave = New System.Windows.Forms.Button()
        Me.tpGusGroups = New System.Windows.Forms.TabPage()
        Me.grdGusGroups = New EditableGrid()
        Me.GroupBox1.SuspendLayout()
        Me.tcClassificators.SuspendLayout()
        Me.tpResponsiblePerson.SuspendLayout()
        CType(Me.grdResponsiblePersons, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDestinations.SuspendLayout()
        CType(Me.grdDestinations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpWayOfUsage.SuspendLayout()
        CType(Me.grdWayOFUsage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpOwnerTypes.SuspendLayout()
        CType(Me.grdOwnerTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpUsagePlace.SuspendLayout()
        CType(Me.grdUsagePlace, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.tpGusGroups.SuspendLayout()
        CType(Me.grdGusGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tcClassificators)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(700, 365)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Przeglądaj i edytuj klasyfikatory."
        '
        'tcClassificators
        '
        Me.tcClassificators.Controls.Add(Me.tpResponsiblePerson)
        Me.tcClassificators.Controls.Add(Me.tpDestinations)
        Me.tcClassificators.Controls.Add(Me.tpWayOfUsage)
        Me.tcClassificators.Controls.Add(Me.tpOwnerTypes)
        Me.tcClassificators.Controls.Add(Me.tpUsagePlace)
        Me.tcClassificators.Controls.Add(Me.tpGusGroups)
        Me.tcClassificators.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcClassificators.Location = New System.Drawing.Point(3, 16)
        Me.tcClassificators.Name = "tcClassificators"
        Me.tcClassificators.SelectedIndex = 0
        Me.tcClassificators.Size = New System.Drawing.Size(694, 346)
        Me.tcClassificators.TabIndex = 1
        '
        'tpResponsiblePerson
        '
        Me.tpResponsiblePerson.Controls.Add(Me.grdResponsiblePersons)
        Me.tpResponsiblePerson.Location = New System.Drawing.Point(4, 22)
        Me.tpResponsiblePerson.Name = "tpResponsiblePerson"
        Me.tpResponsiblePerson.Padding = New System.Windows.Forms.Padding(3)
        Me.tpResponsiblePerson.Size = New System.Drawing.Size(686, 320)
        Me.tpResponsiblePerson.TabIndex = 0
        Me.tpResponsiblePerson.Text = "Osoby odpowiedzialne"
        Me.tpResponsiblePerson.UseVisualStyleBackColor = True
        '
        'grdResponsiblePersons
        '
        Me.grdResponsiblePersons.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdResponsiblePersons.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdResponsiblePersons.Location = New System.Drawing.Point(6, 6)
        Me.grdResponsiblePersons.Name = "grdResponsiblePersons"
        Me.grdResponsiblePersons.Size = New System.Drawing.Size(662, 257)
        Me.grdResponsiblePersons.TabIndex = 0
        '
        'tpDestinations
        '
        Me.tpDestinations.Controls.Add(Me.grdDestinations)
        Me.tpDestinations.Location = New System.Drawing.Point(4, 22)
        Me.tpDestinations.Name = "tpDestinations"
        Me.tpDestinations.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDestinations.Size = New System.Drawing.Size(686, 320)
        Me.tpDestinations.TabIndex = 1
        Me.tpDestinations.Text = "Przeznaczenia środków trwałych"
        Me.tpDestinations.UseVisualStyleBackColor = True
        '
        'grdDestinations
        '
        Me.grdDestinations.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDestinations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDestinations.Location = New System.Drawing.Point(6, 6)
        Me.grdDestinations.Name = "grdDestinations"
        Me.grdDestinations.Size = New System.Drawing.Size(662, 257)
        Me.grdDestinations.TabIndex = 1
        '
        'tpWayOfUsage
        '
        Me.tpWayOfUsage.Controls.Add(Me.grdWayOFUsage)
        Me.tpWayOfUsage.Location = New System.Drawing.Point(4, 22)
        Me.tpWayOfUsage.Name = "tpWayOfUsage"
        Me.tpWayOfUsage.Size = New System.Drawing.Size(686, 320)
        Me.tpWayOfUsage.TabIndex = 2
        Me.tpWayOfUsage.Text = "Sposób wykorzystania"
        Me.tpWayOfUsage.UseVisualStyleBackColor = True
        '
        'grdWayOFUsage
        '
        Me.grdWayOFUsage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdWayOFUsage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdWayOFUsage.Location = New System.Drawing.Point(6, 6)
        Me.grdWayOFUsage.Name = "grdWayOFUsage"
        Me.grdWayOFUsage.Size = New System.Drawing.Size(662, 257)
        Me.grdWayOFUsage.TabIndex = 2
        '
        'tpOwnerTypes
        '
        Me.tpOwnerTypes.Controls.Add(Me.grdOwnerTypes)
        Me.tpOwnerTypes.Location = New System.Drawing.Point(4, 22)
        Me.tpOwnerTypes.Name = "tpOwnerTypes"
        Me.tpOwnerTypes.Size = New System.Drawing.Size(686, 320)
        Me.tpOwnerTypes.TabIndex = 3
        Me.tpOwnerTypes.Text = "Typy własności"
        Me.tpOwnerTypes.UseVisualStyleBackColor = True
        '
        'grdOwnerTypes
        '
        Me.grdOwnerTypes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdOwnerTypes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdOwnerTypes.Location = New System.Drawing.Point(6, 6)
        Me.grdOwnerTypes.Name = "grdOwnerTypes"
        Me.grdOwnerTypes.Size = New System.Drawing.Size(662, 257)
        Me.grdOwnerTypes.TabIndex = 2
        '
        'tpUsagePlace
        '
        Me.tpUsagePlace.Controls.Add(Me.grdUsagePlace)
        Me.tpUsagePlace.Location = New System.Drawing.Point(4, 22)
        Me.tpUsagePlace.Name = "tpUsagePlace"
        Me.tpUsagePlace.Size = New System.Drawing.Size(686, 320)
        Me.tpUsagePlace.TabIndex = 4
        Me.tpUsagePlace.Text = "Miejsca użytkowania"
        Me.tpUsagePlace.UseVisualStyleBackColor = True
        '
        'grdUsagePlace
        '
        Me.grdUsagePlace.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdUsagePlace.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdUsagePlace.Location = New System.Drawing.Point(6, 6)
        Me.grdUsagePlace.Name = "grdUsagePlace"
        Me.grdUsagePlace.Size = New System.Drawing.Size(662, 257)
        Me.grdUsagePlace.TabIndex = 2
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btCancel)
        Me.GroupBox2.Controls.Add(Me.btSave)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.Location = New System.Drawing.Point(0, 320)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(700, 45)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'btCancel
        '
        Me.btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Image = CType(resources.GetObject("btCancel.Image"), System.Drawing.Image)
        Me.btCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCancel.Location = New System.Drawing.Point(484, 13)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(96, 23)
        Me.btCancel.TabIndex = 1
        Me.btCancel.Text = "Wyjście"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'btSave
        '
        Me.btSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btSave.Image = CType(resources.GetObject("btSave.Image"), System.Drawing.Image)
        Me.btSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSave.Location = New System.Drawing.Point(102, 13)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(102, 23)
        Me.btSave.TabIndex = 0
        Me.btSave.Text = "Zapisz"
        Me.btSave.UseVisualStyleBackColor = True
        '
        'tpGusGroups
        '
        Me.tpGusGroups.Controls.Add(Me.grdGusGroups)
        Me.tpGusGroups.Location = New System.Drawing.Point(4, 22)
        Me.tpGusGroups.Name = "tpGusGroups"
        Me.tpGusGroups.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGusGroups.Size = New System.Drawing.Size(686, 320)
        Me.tpGusGroups.TabIndex = 5
        Me.tpGusGroups.Text = "Grupy GUS"
        Me.tpGusGroups.UseVisualStyleBackColor = True
        '
        'grdGusGroups
        '
        Me.grdGusGroups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdGusGroups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdGusGroups.Location = New System.Drawing.Point(6, 6)
        Me.grdGusGroups.Name = "grdGusGroups"
        Me.grdGusGroups.Size = New System.Drawing.Size(662, 257)
        Me.grdGusGroups.TabIndex = 3
        '
        'frmKlasyfikatory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(700, 365)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKlasyfikatory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sigma Ewidencja Środków Trwałych  - Klasyfikatory"
        Me.GroupBox1.ResumeLayout(False)
        Me.tcClassificators.ResumeLayout(False)
        Me.tpResponsiblePerson.ResumeLayout(False)
        CType(Me.grdResponsiblePersons, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDestinations.ResumeLayout(False)
        CType(Me.grdDestinations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpWayOfUsage.ResumeLayout(False)
        CType(Me.grdWayOFUsage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOwnerTypes.ResumeLayout(False)
        CType(Me.grdOwnerTypes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpUsagePlace.ResumeLayout(False)
        CType(Me.grdUsagePlace, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.tpGusGroups.ResumeLayout(False)
        CType(Me.grdGusGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btSave As System.Windows.Forms.Button
    Friend WithEvents btCancel As DialogButton
    Friend WithEvents tcClassificators As System.Windows.Forms.TabControl
    Friend WithEvents tpResponsiblePerson As System.Windows.Forms.TabPage
    Friend WithEvents grdResponsiblePersons As EditableGrid
    Friend WithEvents tpDestinations As System.Windows.Forms.TabPage
    Friend WithEvents grdDestinations As EditableGrid
    Friend WithEvents tpWayOfUsage As System.Windows.Forms.TabPage
    Friend WithEvents grdWayOFUsage As EditableGrid
    Friend WithEvents tpOwnerTypes As System.Windows.Forms.TabPage
    Friend WithEvents grdOwnerTypes As EditableGrid
    Friend WithEvents tpUsagePlace As System.Windows.Forms.TabPage
    Friend WithEvents grdUsagePlace As EditableGrid
    Friend WithEvents tpGusGroups As TabPage
    Friend WithEvents grdGusGroups As EditableGrid
End Class
