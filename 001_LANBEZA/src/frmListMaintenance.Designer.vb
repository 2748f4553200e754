<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListMaintenance
    Inherits frmBaseForm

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
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabLists = New System.Windows.Forms.TabControl
        Me.tabItemTypes = New System.Windows.Forms.TabPage
        Me.tabMeetingTypes = New System.Windows.Forms.TabPage
        Me.tabResourceTypes = New System.Windows.Forms.TabPage
        Me.tabRoleTypes = New System.Windows.Forms.TabPage
        Me.tabThemes = New System.Windows.Forms.TabPage
        Me.tabSongGroups = New System.Windows.Forms.TabPage
        Me.tabMeetingGroups = New System.Windows.Forms.TabPage
        Me.tabContactGroups = New System.Windows.Forms.TabPage
        Me.tabResourceGroups = New System.Windows.Forms.TabPage
        Me.grdData = New System.Windows.Forms.DataGridView
        Me.colKey = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDescription = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTiming = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblInfo = New System.Windows.Forms.Label
        Me.tabLists.SuspendLayout()
        Me.tabItemTypes.SuspendLayout()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabLists
        '
        Me.tabLists.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabLists.Controls.Add(Me.tabItemTypes)
        Me.tabLists.Controls.Add(Me.tabMeetingTypes)
        Me.tabLists.Controls.Add(Me.tabResourceTypes)
        Me.tabLists.Controls.Add(Me.tabRoleTypes)
        Me.tabLists.Controls.Add(Me.tabThemes)
        Me.tabLists.Controls.Add(Me.tabSongGroups)
        Me.tabLists.Controls.Add(Me.tabMeetingGroups)
        Me.tabLists.Controls.Add(Me.tabContactGroups)
        Me.tabLists.Controls.Add(Me.tabResourceGroups)
        Me.tabLists.Location = New System.Drawing.Point(12, 30)
        Me.tabLists.Multiline = True
        Me.tabLists.Name = "tabLists"
        Me.tabLists.SelectedIndex = 0
        Me.tabLists.Size = New System.Drawing.Size(420, 330)
        Me.tabLists.TabIndex = 1
        '
        'tabItemTypes
        '
        Me.tabItemTypes.Controls.Add(Me.grdData)
        Me.tabItemTypes.Location = New System.Drawing.Point(4, 40)
        Me.tabItemTypes.Name = "tabItemTypes"
        Me.tabItemTypes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabItemTypes.Size = New System.Drawing.Size(412, 286)
        Me.tabItemTypes.TabIndex = 0
        Me.tabItemTypes.Text = "Item Types"
        Me.tabItemTypes.UseVisualStyleBackColor = True
        '
        'tabMeetingTypes
        '
        Me.tabMeetingTypes.Location = New System.Drawing.Point(4, 40)
        Me.tabMeetingTypes.Name = "tabMeetingTypes"
        Me.tabMeetingTypes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMeetingTypes.Size = New System.Drawing.Size(412, 286)
        Me.tabMeetingTypes.TabIndex = 1
        Me.tabMeetingTypes.Text = "Meeting Types"
        Me.tabMeetingTypes.UseVisualStyleBackColor = True
        '
        'tabResourceTypes
        '
        Me.tabResourceTypes.Location = New System.Drawing.Point(4, 40)
        Me.tabResourceTypes.Name = "tabResourceTypes"
        Me.tabResourceTypes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabResourceTypes.Size = New System.Drawing.Size(412, 286)
        Me.tabResourceTypes.TabIndex = 2
        Me.tabResourceTypes.Text = "Resource Types"
        Me.tabResourceTypes.UseVisualStyleBackColor = True
        '
        'tabRoleTypes
        '
        Me.tabRoleTypes.Location = New System.Drawing.Point(4, 40)
        Me.tabRoleTypes.Name = "tabRoleTypes"
        Me.tabRoleTypes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRoleTypes.Size = New System.Drawing.Size(412, 286)
        Me.tabRoleTypes.TabIndex = 3
        Me.tabRoleTypes.Text = "Role Types"
        Me.tabRoleTypes.UseVisualStyleBackColor = True
        '
        'tabThemes
        '
        Me.tabThemes.Location = New System.Drawing.Point(4, 40)
        Me.tabThemes.Name = "tabThemes"
        Me.tabThemes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabThemes.Size = New System.Drawing.Size(412, 286)
        Me.tabThemes.TabIndex = 4
        Me.tabThemes.Text = "Themes"
        Me.tabThemes.UseVisualStyleBackColor = True
        '
        'tabSongGroups
        '
        Me.tabSongGroups.Location = New System.Drawing.Point(4, 40)
        Me.tabSongGroups.Name = "tabSongGroups"
        Me.tabSongGroups.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSongGroups.Size = New System.Drawing.Size(412, 286)
        Me.tabSongGroups.TabIndex = 5
        Me.tabSongGroups.Text = "Song Groups"
        Me.tabSongGroups.UseVisualStyleBackColor = True
        '
        'tabMeetingGroups
        '
        Me.tabMeetingGroups.Location = New System.Drawing.Point(4, 40)
        Me.tabMeetingGroups.Name = "tabMeetingGroups"
        Me.tabMeetingGroups.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMeetingGroups.Size = New System.Drawing.Size(412, 286)
        Me.tabMeetingGroups.TabIndex = 6
        Me.tabMeetingGroups.Text = "Meeting Groups"
        Me.tabMeetingGroups.UseVisualStyleBackColor = True
        '
        'tabContactGroups
        '
        Me.tabContactGroups.Location = New System.Drawing.Point(4, 40)
        Me.tabContactGroups.Name = "tabContactGroups"
        Me.tabContactGroups.Padding = New System.Windows.Forms.Padding(3)
        Me.tabContactGroups.Size = New System.Drawing.Size(412, 286)
        Me.tabContactGroups.TabIndex = 7
        Me.tabContactGroups.Text = "Contact Groups"
        Me.tabContactGroups.UseVisualStyleBackColor = True
        '
        'tabResourceGroups
        '
        Me.tabResourceGroups.Location = New System.Drawing.Point(4, 40)
        Me.tabResourceGroups.Name = "tabResourceGroups"
        Me.tabResourceGroups.Padding = New System.Windows.Forms.Padding(3)
        Me.tabResourceGroups.Size = New System.Drawing.Size(412, 286)
        Me.tabResourceGroups.TabIndex = 8
        Me.tabResourceGroups.Text = "Resource Groups"
        Me.tabResourceGroups.UseVisualStyleBackColor = True
        '
        'grdData
        '
        Me.grdData.AllowUserToAddRows = False
        Me.grdData.AllowUserToDeleteRows = True
        Me.grdData.AllowUserToResizeRows = False
        Me.grdData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grdData.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colKey, Me.colDescription, Me.colTiming})
        Me.grdData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystrokeOrF2
        Me.grdData.Location = New System.Drawing.Point(3, 3)
        Me.grdData.MultiSelect = True
        Me.grdData.Name = "grdData"
        Me.grdData.RowHeadersWidth = 24
        Me.grdData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdData.Size = New System.Drawing.Size(406, 280)
        Me.grdData.TabIndex = 0
        '
        'colKey
        '
        Me.colKey.HeaderText = "Key"
        Me.colKey.Name = "colKey"
        Me.colKey.ReadOnly = True
        Me.colKey.Visible = False
        '
        'colDescription
        '
        Me.colDescription.FillWeight = 200.0!
        Me.colDescription.HeaderText = "Description"
        Me.colDescription.MaxInputLength = 100
        Me.colDescription.Name = "colDescription"
        '
        'colTiming
        '
        Me.colTiming.FillWeight = 60.0!
        Me.colTiming.HeaderText = "Timing"
        Me.colTiming.MaxInputLength = 8
        Me.colTiming.Name = "colTiming"
        Me.colTiming.ToolTipText = "Default length of this item (hh:mm:ss)"
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Location = New System.Drawing.Point(12, 370)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(75, 26)
        Me.cmdAdd.TabIndex = 2
        Me.cmdAdd.Text = "&Add"
        Me.ToolTip1.SetToolTip(Me.cmdAdd, "Add a new entry to the list")
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDelete.Location = New System.Drawing.Point(93, 370)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(75, 26)
        Me.cmdDelete.TabIndex = 3
        Me.cmdDelete.Text = "&Delete"
        Me.ToolTip1.SetToolTip(Me.cmdDelete, "Delete the selected entries from the list")
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(276, 370)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 26)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(357, 370)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 26)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(12, 9)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(300, 13)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "Add, rename (F2) or delete the entries of each list."
        '
        'frmListMaintenance
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(444, 406)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.tabLists)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(360, 300)
        Me.Name = "frmListMaintenance"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "List Maintenance"
        Me.tabLists.ResumeLayout(False)
        Me.tabItemTypes.ResumeLayout(False)
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tabLists As System.Windows.Forms.TabControl
    Friend WithEvents tabItemTypes As System.Windows.Forms.TabPage
    Friend WithEvents tabMeetingTypes As System.Windows.Forms.TabPage
    Friend WithEvents tabResourceTypes As System.Windows.Forms.TabPage
    Friend WithEvents tabRoleTypes As System.Windows.Forms.TabPage
    Friend WithEvents tabThemes As System.Windows.Forms.TabPage
    Friend WithEvents tabSongGroups As System.Windows.Forms.TabPage
    Friend WithEvents tabMeetingGroups As System.Windows.Forms.TabPage
    Friend WithEvents tabContactGroups As System.Windows.Forms.TabPage
    Friend WithEvents tabResourceGroups As System.Windows.Forms.TabPage
    Friend WithEvents grdData As System.Windows.Forms.DataGridView
    Friend WithEvents colKey As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTiming As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblInfo As System.Windows.Forms.Label
End Class
