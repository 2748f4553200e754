<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBulkDBUpdates
    Inherits LANBEZA.frmBaseForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBulkDBUpdates))
        Me.imlIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlProcessing = New LANBEZA.ctlCustomPanel()
        Me.udValue = New System.Windows.Forms.NumericUpDown()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.cboElement = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboUpdateType = New System.Windows.Forms.ComboBox()
        Me.chkFields = New System.Windows.Forms.CheckedListBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ctlList = New LANBEZA.ctlListControl()
        Me.tbrViewing = New System.Windows.Forms.ToolStrip()
        Me.cmdAllItems = New System.Windows.Forms.ToolStripButton()
        Me.cmdCurrentlListing = New System.Windows.Forms.ToolStripButton()
        Me.cmdMeetings = New System.Windows.Forms.ToolStripButton()
        Me.pnlSelected = New System.Windows.Forms.Panel()
        Me.lstSelected = New LANBEZA.ctlListBoxPlus()
        Me.tbrSelected = New System.Windows.Forms.ToolStrip()
        Me.cmdDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.cmdClearList = New System.Windows.Forms.ToolStripButton()
        Me.cmdBookmarkSelected = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdProcess = New System.Windows.Forms.ToolStripButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblField = New System.Windows.Forms.Label()
        Me.lblUpdateType = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tabSections = New System.Windows.Forms.TabControl()
        Me.tabSongs = New System.Windows.Forms.TabPage()
        Me.tabMeetings = New System.Windows.Forms.TabPage()
        Me.tabContacts = New System.Windows.Forms.TabPage()
        Me.tabResources = New System.Windows.Forms.TabPage()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.pnlProcessing.SuspendLayout()
        CType(Me.udValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.tbrViewing.SuspendLayout()
        Me.pnlSelected.SuspendLayout()
        Me.tbrSelected.SuspendLayout()
        Me.tabSections.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlIcons
        '
        Me.imlIcons.ImageStream = CType(resources.GetObject("imlIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlIcons.Images.SetKeyName(0, "FillRightHS.png")
        Me.imlIcons.Images.SetKeyName(1, "112_Plus_Green_16x16_72.png")
        Me.imlIcons.Images.SetKeyName(2, "multiplus.png")
        '
        'pnlProcessing
        '
        Me.pnlProcessing.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlProcessing.BackColor = System.Drawing.Color.Transparent
        Me.pnlProcessing.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlProcessing.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlProcessing.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlProcessing.Controls.Add(Me.udValue)
        Me.pnlProcessing.Controls.Add(Me.lblValue)
        Me.pnlProcessing.Controls.Add(Me.cboElement)
        Me.pnlProcessing.Controls.Add(Me.Label7)
        Me.pnlProcessing.Controls.Add(Me.cboUpdateType)
        Me.pnlProcessing.Controls.Add(Me.chkFields)
        Me.pnlProcessing.Controls.Add(Me.SplitContainer1)
        Me.pnlProcessing.Controls.Add(Me.lblField)
        Me.pnlProcessing.Controls.Add(Me.lblUpdateType)
        Me.pnlProcessing.Controls.Add(Me.Label2)
        Me.pnlProcessing.Controls.Add(Me.Label1)
        Me.pnlProcessing.Controls.Add(Me.tabSections)
        Me.pnlProcessing.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlProcessing.Location = New System.Drawing.Point(12, 12)
        Me.pnlProcessing.Name = "pnlProcessing"
        Me.pnlProcessing.Size = New System.Drawing.Size(658, 522)
        Me.pnlProcessing.TabIndex = 1
        '
        'udValue
        '
        Me.udValue.Location = New System.Drawing.Point(436, 97)
        Me.udValue.Name = "udValue"
        Me.udValue.Size = New System.Drawing.Size(40, 21)
        Me.udValue.TabIndex = 6
        Me.udValue.Visible = False
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.Location = New System.Drawing.Point(328, 100)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(95, 13)
        Me.lblValue.TabIndex = 5
        Me.lblValue.Text = "Amount of change"
        Me.lblValue.Visible = False
        '
        'cboElement
        '
        Me.cboElement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboElement.FormattingEnabled = True
        Me.cboElement.Location = New System.Drawing.Point(151, 72)
        Me.cboElement.Name = "cboElement"
        Me.cboElement.Size = New System.Drawing.Size(121, 21)
        Me.cboElement.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 75)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Data element"
        '
        'cboUpdateType
        '
        Me.cboUpdateType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUpdateType.FormattingEnabled = True
        Me.cboUpdateType.Items.AddRange(New Object() {"Increase values", "Decrease values", "Set to value"})
        Me.cboUpdateType.Location = New System.Drawing.Point(151, 97)
        Me.cboUpdateType.Name = "cboUpdateType"
        Me.cboUpdateType.Size = New System.Drawing.Size(157, 21)
        Me.cboUpdateType.TabIndex = 4
        Me.cboUpdateType.Visible = False
        '
        'chkFields
        '
        Me.chkFields.CheckOnClick = True
        Me.chkFields.FormattingEnabled = True
        Me.chkFields.Items.AddRange(New Object() {"Digital", "Print", "Record", "Music", "Translation"})
        Me.chkFields.Location = New System.Drawing.Point(151, 124)
        Me.chkFields.Name = "chkFields"
        Me.chkFields.Size = New System.Drawing.Size(157, 68)
        Me.chkFields.TabIndex = 8
        Me.chkFields.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 210)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel1.Controls.Add(Me.ctlList)
        Me.SplitContainer1.Panel1.Controls.Add(Me.tbrViewing)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSelected)
        Me.SplitContainer1.Size = New System.Drawing.Size(654, 310)
        Me.SplitContainer1.SplitterDistance = 313
        Me.SplitContainer1.TabIndex = 14
        '
        'ctlList
        '
        Me.ctlList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlList.Location = New System.Drawing.Point(0, 25)
        Me.ctlList.Name = "ctlList"
        Me.ctlList.Size = New System.Drawing.Size(313, 285)
        Me.ctlList.TabIndex = 0
        '
        'tbrViewing
        '
        Me.tbrViewing.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tbrViewing.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrViewing.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrViewing.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdAllItems, Me.cmdCurrentlListing, Me.cmdMeetings})
        Me.tbrViewing.Location = New System.Drawing.Point(0, 0)
        Me.tbrViewing.Name = "tbrViewing"
        Me.tbrViewing.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tbrViewing.Size = New System.Drawing.Size(313, 25)
        Me.tbrViewing.TabIndex = 12
        Me.tbrViewing.Text = "ToolStrip1"
        '
        'cmdAllItems
        '
        Me.cmdAllItems.CheckOnClick = True
        Me.cmdAllItems.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdAllItems.ForeColor = System.Drawing.Color.Black
        Me.cmdAllItems.Image = CType(resources.GetObject("cmdAllItems.Image"), System.Drawing.Image)
        Me.cmdAllItems.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAllItems.Name = "cmdAllItems"
        Me.cmdAllItems.Size = New System.Drawing.Size(53, 22)
        Me.cmdAllItems.Text = "All songs"
        '
        'cmdCurrentlListing
        '
        Me.cmdCurrentlListing.CheckOnClick = True
        Me.cmdCurrentlListing.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdCurrentlListing.ForeColor = System.Drawing.Color.Black
        Me.cmdCurrentlListing.Image = CType(resources.GetObject("cmdCurrentlListing.Image"), System.Drawing.Image)
        Me.cmdCurrentlListing.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdCurrentlListing.Name = "cmdCurrentlListing"
        Me.cmdCurrentlListing.Size = New System.Drawing.Size(104, 22)
        Me.cmdCurrentlListing.Text = "Current song listing"
        '
        'cmdMeetings
        '
        Me.cmdMeetings.CheckOnClick = True
        Me.cmdMeetings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdMeetings.ForeColor = System.Drawing.Color.Black
        Me.cmdMeetings.Image = CType(resources.GetObject("cmdMeetings.Image"), System.Drawing.Image)
        Me.cmdMeetings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMeetings.Name = "cmdMeetings"
        Me.cmdMeetings.Size = New System.Drawing.Size(54, 22)
        Me.cmdMeetings.Text = "Meetings"
        '
        'pnlSelected
        '
        Me.pnlSelected.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSelected.Controls.Add(Me.lstSelected)
        Me.pnlSelected.Controls.Add(Me.tbrSelected)
        Me.pnlSelected.Controls.Add(Me.Label6)
        Me.pnlSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSelected.Location = New System.Drawing.Point(0, 0)
        Me.pnlSelected.Name = "pnlSelected"
        Me.pnlSelected.Size = New System.Drawing.Size(337, 310)
        Me.pnlSelected.TabIndex = 16
        '
        'lstSelected
        '
        Me.lstSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSelected.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.lstSelected.ExtraField = ""
        Me.lstSelected.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSelected.FormattingEnabled = True
        Me.lstSelected.HighlightItem = -1
        Me.lstSelected.IntegralHeight = False
        Me.lstSelected.ItemHeight = 15
        Me.lstSelected.ListDisplayExtra = Nothing
        Me.lstSelected.Location = New System.Drawing.Point(0, 21)
        Me.lstSelected.LyricEdit = False
        Me.lstSelected.Name = "lstSelected"
        Me.lstSelected.PopupType = LANBEZA.modPopups.PopupTypes.None
        Me.lstSelected.RecordList = Nothing
        Me.lstSelected.Size = New System.Drawing.Size(305, 289)
        Me.lstSelected.TabIndex = 1
        '
        'tbrSelected
        '
        Me.tbrSelected.AutoSize = False
        Me.tbrSelected.Dock = System.Windows.Forms.DockStyle.Right
        Me.tbrSelected.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrSelected.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrSelected.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdDeleteItem, Me.cmdClearList, Me.cmdBookmarkSelected, Me.ToolStripSeparator1, Me.cmdProcess})
        Me.tbrSelected.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tbrSelected.Location = New System.Drawing.Point(305, 21)
        Me.tbrSelected.Name = "tbrSelected"
        Me.tbrSelected.Padding = New System.Windows.Forms.Padding(0)
        Me.tbrSelected.Size = New System.Drawing.Size(32, 289)
        Me.tbrSelected.TabIndex = 2
        Me.tbrSelected.Text = "ToolStrip2"
        '
        'cmdDeleteItem
        '
        Me.cmdDeleteItem.Enabled = False
        Me.cmdDeleteItem.Image = CType(resources.GetObject("cmdDeleteItem.Image"), System.Drawing.Image)
        Me.cmdDeleteItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdDeleteItem.Name = "cmdDeleteItem"
        Me.cmdDeleteItem.Size = New System.Drawing.Size(31, 20)
        Me.cmdDeleteItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdDeleteItem.ToolTipText = "Delete item (Ctrl+D)"
        '
        'cmdClearList
        '
        Me.cmdClearList.Image = CType(resources.GetObject("cmdClearList.Image"), System.Drawing.Image)
        Me.cmdClearList.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdClearList.Name = "cmdClearList"
        Me.cmdClearList.Size = New System.Drawing.Size(31, 20)
        Me.cmdClearList.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdClearList.ToolTipText = "Clear list"
        '
        'cmdBookmarkSelected
        '
        Me.cmdBookmarkSelected.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdBookmarkSelected.Image = CType(resources.GetObject("cmdBookmarkSelected.Image"), System.Drawing.Image)
        Me.cmdBookmarkSelected.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdBookmarkSelected.Name = "cmdBookmarkSelected"
        Me.cmdBookmarkSelected.Size = New System.Drawing.Size(31, 20)
        Me.cmdBookmarkSelected.Text = "Bookmark selected items"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(31, 6)
        '
        'cmdProcess
        '
        Me.cmdProcess.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdProcess.Image = CType(resources.GetObject("cmdProcess.Image"), System.Drawing.Image)
        Me.cmdProcess.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdProcess.Name = "cmdProcess"
        Me.cmdProcess.Size = New System.Drawing.Size(31, 20)
        Me.cmdProcess.Text = "Process"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.SteelBlue
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(337, 21)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Selected"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblField
        '
        Me.lblField.AutoSize = True
        Me.lblField.Location = New System.Drawing.Point(14, 124)
        Me.lblField.Name = "lblField"
        Me.lblField.Size = New System.Drawing.Size(108, 13)
        Me.lblField.TabIndex = 7
        Me.lblField.Text = "CCLI fields to update"
        Me.lblField.Visible = False
        '
        'lblUpdateType
        '
        Me.lblUpdateType.AutoSize = True
        Me.lblUpdateType.Location = New System.Drawing.Point(14, 100)
        Me.lblUpdateType.Name = "lblUpdateType"
        Me.lblUpdateType.Size = New System.Drawing.Size(81, 13)
        Me.lblUpdateType.TabIndex = 3
        Me.lblUpdateType.Text = "Type of update"
        Me.lblUpdateType.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(633, 19)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "This form allows you to update a variety of data elements on records in bulk."
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.SteelBlue
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(657, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Processing"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabSections
        '
        Me.tabSections.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabSections.Controls.Add(Me.tabSongs)
        Me.tabSections.Controls.Add(Me.tabMeetings)
        Me.tabSections.Controls.Add(Me.tabContacts)
        Me.tabSections.Controls.Add(Me.tabResources)
        Me.tabSections.Location = New System.Drawing.Point(6, 44)
        Me.tabSections.Name = "tabSections"
        Me.tabSections.SelectedIndex = 0
        Me.tabSections.Size = New System.Drawing.Size(648, 160)
        Me.tabSections.TabIndex = 0
        '
        'tabSongs
        '
        Me.tabSongs.BackColor = System.Drawing.SystemColors.Control
        Me.tabSongs.Location = New System.Drawing.Point(4, 22)
        Me.tabSongs.Name = "tabSongs"
        Me.tabSongs.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSongs.Size = New System.Drawing.Size(640, 134)
        Me.tabSongs.TabIndex = 0
        Me.tabSongs.Text = "Songs"
        '
        'tabMeetings
        '
        Me.tabMeetings.BackColor = System.Drawing.SystemColors.Control
        Me.tabMeetings.Location = New System.Drawing.Point(4, 22)
        Me.tabMeetings.Name = "tabMeetings"
        Me.tabMeetings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMeetings.Size = New System.Drawing.Size(650, 134)
        Me.tabMeetings.TabIndex = 1
        Me.tabMeetings.Text = "Meetings"
        '
        'tabContacts
        '
        Me.tabContacts.BackColor = System.Drawing.SystemColors.Control
        Me.tabContacts.Location = New System.Drawing.Point(4, 22)
        Me.tabContacts.Name = "tabContacts"
        Me.tabContacts.Padding = New System.Windows.Forms.Padding(3)
        Me.tabContacts.Size = New System.Drawing.Size(650, 134)
        Me.tabContacts.TabIndex = 2
        Me.tabContacts.Text = "Contacts"
        '
        'tabResources
        '
        Me.tabResources.BackColor = System.Drawing.SystemColors.Control
        Me.tabResources.Location = New System.Drawing.Point(4, 22)
        Me.tabResources.Name = "tabResources"
        Me.tabResources.Padding = New System.Windows.Forms.Padding(3)
        Me.tabResources.Size = New System.Drawing.Size(650, 134)
        Me.tabResources.TabIndex = 3
        Me.tabResources.Text = "Resources"
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(595, 540)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 26)
        Me.cmdClose.TabIndex = 7
        Me.cmdClose.Text = "Cl&ose"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'frmBulkDBUpdates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(680, 571)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.pnlProcessing)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBulkDBUpdates"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bulk Data Updates"
        Me.pnlProcessing.ResumeLayout(False)
        Me.pnlProcessing.PerformLayout()
        CType(Me.udValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.tbrViewing.ResumeLayout(False)
        Me.tbrViewing.PerformLayout()
        Me.pnlSelected.ResumeLayout(False)
        Me.tbrSelected.ResumeLayout(False)
        Me.tbrSelected.PerformLayout()
        Me.tabSections.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlProcessing As ctlCustomPanel
    Friend WithEvents lblField As System.Windows.Forms.Label
    Friend WithEvents lblUpdateType As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents udValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents cboUpdateType As System.Windows.Forms.ComboBox
    Friend WithEvents chkFields As System.Windows.Forms.CheckedListBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ctlList As LANBEZA.ctlListControl
    Friend WithEvents tbrViewing As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdAllItems As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdCurrentlListing As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlSelected As System.Windows.Forms.Panel
    Friend WithEvents lstSelected As LANBEZA.ctlListBoxPlus
    Friend WithEvents tbrSelected As System.Windows.Forms.ToolStrip
    Public WithEvents cmdDeleteItem As System.Windows.Forms.ToolStripButton
    Public WithEvents cmdClearList As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdProcess As System.Windows.Forms.ToolStripButton
    Friend WithEvents imlIcons As System.Windows.Forms.ImageList
    Friend WithEvents cmdMeetings As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdBookmarkSelected As System.Windows.Forms.ToolStripButton
    Friend WithEvents cboElement As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tabSections As System.Windows.Forms.TabControl
    Friend WithEvents tabSongs As System.Windows.Forms.TabPage
    Friend WithEvents tabMeetings As System.Windows.Forms.TabPage
    Friend WithEvents tabContacts As System.Windows.Forms.TabPage
    Friend WithEvents tabResources As System.Windows.Forms.TabPage
    Friend WithEvents cmdClose As System.Windows.Forms.Button
End Class
