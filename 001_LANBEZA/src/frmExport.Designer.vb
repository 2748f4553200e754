<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExport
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
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExport))
		Me.imlIcons = New System.Windows.Forms.ImageList(Me.components)
		Me.mnuOutputFormatPresenter = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOutputFormatOpenLyrics = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOutputFormatLANBEZA = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmdOutputFormat = New System.Windows.Forms.ToolStripDropDownButton()
		Me.cmdExport = New System.Windows.Forms.ToolStripButton()
		Me.cmdIncludeAttachments = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
		Me.cmdBookmarkSelected = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
		Me.cmdMoveDown = New System.Windows.Forms.ToolStripButton()
		Me.cmdMoveUp = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.cmdClearList = New System.Windows.Forms.ToolStripButton()
		Me.cmdDeleteItem = New System.Windows.Forms.ToolStripButton()
		Me.lstSelected = New LANBEZA.ctlListBoxPlus()
		Me.tbrSelected = New System.Windows.Forms.ToolStrip()
		Me.cmdTestExport = New System.Windows.Forms.ToolStripButton()
		Me.pnlSelected = New System.Windows.Forms.Panel()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.cmdCurrentlListing = New System.Windows.Forms.ToolStripButton()
		Me.cmdAllItems = New System.Windows.Forms.ToolStripButton()
		Me.ctlList = New LANBEZA.ctlListControl()
		Me.tbrViewing = New System.Windows.Forms.ToolStrip()
		Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.tbrSelected.SuspendLayout()
		Me.pnlSelected.SuspendLayout()
		Me.tbrViewing.SuspendLayout()
		CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SplitContainer1.Panel1.SuspendLayout()
		Me.SplitContainer1.Panel2.SuspendLayout()
		Me.SplitContainer1.SuspendLayout()
		Me.SuspendLayout()
		'
		'imlIcons
		'
		Me.imlIcons.ImageStream = CType(resources.GetObject("imlIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlIcons.TransparentColor = System.Drawing.Color.Transparent
		Me.imlIcons.Images.SetKeyName(0, "FillRightHS.png")
		Me.imlIcons.Images.SetKeyName(1, "112_Plus_Green_16x16_72.png")
		Me.imlIcons.Images.SetKeyName(2, "multiplus.png")
		Me.imlIcons.Images.SetKeyName(3, "attachment.ico")
		Me.imlIcons.Images.SetKeyName(4, "attachment_tick.ico")
		Me.imlIcons.Images.SetKeyName(5, "lanbeza")
		Me.imlIcons.Images.SetKeyName(6, "excel")
		Me.imlIcons.Images.SetKeyName(7, "openlyrics")
		Me.imlIcons.Images.SetKeyName(8, "presenter")
		'
		'mnuOutputFormatPresenter
		'
		Me.mnuOutputFormatPresenter.Image = CType(resources.GetObject("mnuOutputFormatPresenter.Image"), System.Drawing.Image)
		Me.mnuOutputFormatPresenter.Name = "mnuOutputFormatPresenter"
		Me.mnuOutputFormatPresenter.Size = New System.Drawing.Size(222, 22)
		Me.mnuOutputFormatPresenter.Tag = "Presenter"
		Me.mnuOutputFormatPresenter.Text = "Presenter format"
		'
		'mnuOutputFormatOpenLyrics
		'
		Me.mnuOutputFormatOpenLyrics.Image = CType(resources.GetObject("mnuOutputFormatOpenLyrics.Image"), System.Drawing.Image)
		Me.mnuOutputFormatOpenLyrics.Name = "mnuOutputFormatOpenLyrics"
		Me.mnuOutputFormatOpenLyrics.Size = New System.Drawing.Size(222, 22)
		Me.mnuOutputFormatOpenLyrics.Tag = "OpenLyrics"
		Me.mnuOutputFormatOpenLyrics.Text = "OpenLyrics format"
		'
		'mnuOutputFormatLANBEZA
		'
		Me.mnuOutputFormatLANBEZA.Image = CType(resources.GetObject("mnuOutputFormatLANBEZA.Image"), System.Drawing.Image)
		Me.mnuOutputFormatLANBEZA.Name = "mnuOutputFormatLANBEZA"
		Me.mnuOutputFormatLANBEZA.Size = New System.Drawing.Size(222, 22)
		Me.mnuOutputFormatLANBEZA.Tag = "LANBEZA"
		Me.mnuOutputFormatLANBEZA.Text = "Church Music Organiser format"
		'
		'cmdOutputFormat
		'
		Me.cmdOutputFormat.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.cmdOutputFormat.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdOutputFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOutputFormatLANBEZA, Me.mnuOutputFormatOpenLyrics, Me.mnuOutputFormatPresenter})
		Me.cmdOutputFormat.Image = CType(resources.GetObject("cmdOutputFormat.Image"), System.Drawing.Image)
		Me.cmdOutputFormat.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdOutputFormat.Name = "cmdOutputFormat"
		Me.cmdOutputFormat.Size = New System.Drawing.Size(31, 20)
		Me.cmdOutputFormat.Text = "Output format"
		Me.cmdOutputFormat.ToolTipText = "Output file format"
		'
		'cmdExport
		'
		Me.cmdExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdExport.Image = CType(resources.GetObject("cmdExport.Image"), System.Drawing.Image)
		Me.cmdExport.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdExport.Name = "cmdExport"
		Me.cmdExport.Size = New System.Drawing.Size(31, 20)
		Me.cmdExport.Text = "Export selected items"
		'
		'cmdIncludeAttachments
		'
		Me.cmdIncludeAttachments.CheckOnClick = True
		Me.cmdIncludeAttachments.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdIncludeAttachments.Image = CType(resources.GetObject("cmdIncludeAttachments.Image"), System.Drawing.Image)
		Me.cmdIncludeAttachments.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdIncludeAttachments.Name = "cmdIncludeAttachments"
		Me.cmdIncludeAttachments.Size = New System.Drawing.Size(31, 20)
		Me.cmdIncludeAttachments.Text = "Include file attachments"
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		Me.ToolStripSeparator3.Size = New System.Drawing.Size(31, 6)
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
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		Me.ToolStripSeparator2.Size = New System.Drawing.Size(31, 6)
		'
		'cmdMoveDown
		'
		Me.cmdMoveDown.AutoSize = False
		Me.cmdMoveDown.Enabled = False
		Me.cmdMoveDown.Image = CType(resources.GetObject("cmdMoveDown.Image"), System.Drawing.Image)
		Me.cmdMoveDown.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmdMoveDown.Name = "cmdMoveDown"
		Me.cmdMoveDown.Size = New System.Drawing.Size(24, 22)
		Me.cmdMoveDown.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cmdMoveDown.ToolTipText = "Move item down"
		'
		'cmdMoveUp
		'
		Me.cmdMoveUp.AutoSize = False
		Me.cmdMoveUp.Enabled = False
		Me.cmdMoveUp.Image = CType(resources.GetObject("cmdMoveUp.Image"), System.Drawing.Image)
		Me.cmdMoveUp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmdMoveUp.Name = "cmdMoveUp"
		Me.cmdMoveUp.Size = New System.Drawing.Size(24, 22)
		Me.cmdMoveUp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cmdMoveUp.ToolTipText = "Move item up"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(31, 6)
		'
		'cmdClearList
		'
		Me.cmdClearList.AutoSize = False
		Me.cmdClearList.Image = CType(resources.GetObject("cmdClearList.Image"), System.Drawing.Image)
		Me.cmdClearList.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmdClearList.Name = "cmdClearList"
		Me.cmdClearList.Size = New System.Drawing.Size(24, 22)
		Me.cmdClearList.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cmdClearList.ToolTipText = "Clear list"
		'
		'cmdDeleteItem
		'
		Me.cmdDeleteItem.AutoSize = False
		Me.cmdDeleteItem.Enabled = False
		Me.cmdDeleteItem.Image = CType(resources.GetObject("cmdDeleteItem.Image"), System.Drawing.Image)
		Me.cmdDeleteItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmdDeleteItem.Name = "cmdDeleteItem"
		Me.cmdDeleteItem.Size = New System.Drawing.Size(24, 22)
		Me.cmdDeleteItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cmdDeleteItem.ToolTipText = "Delete item (Ctrl+D)"
		'
		'lstSelected
		'
		Me.lstSelected.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lstSelected.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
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
		Me.lstSelected.PopupType = LANBEZA.General.ListPopupTypes.NoPopup
		Me.lstSelected.RecordList = Nothing
		Me.lstSelected.Size = New System.Drawing.Size(312, 421)
		Me.lstSelected.TabIndex = 1
		'
		'tbrSelected
		'
		Me.tbrSelected.AutoSize = False
		Me.tbrSelected.Dock = System.Windows.Forms.DockStyle.Right
		Me.tbrSelected.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tbrSelected.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.tbrSelected.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdDeleteItem, Me.cmdClearList, Me.ToolStripSeparator1, Me.cmdMoveUp, Me.cmdMoveDown, Me.ToolStripSeparator2, Me.cmdBookmarkSelected, Me.ToolStripSeparator3, Me.cmdIncludeAttachments, Me.cmdExport, Me.cmdOutputFormat, Me.cmdTestExport})
		Me.tbrSelected.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
		Me.tbrSelected.Location = New System.Drawing.Point(312, 21)
		Me.tbrSelected.Name = "tbrSelected"
		Me.tbrSelected.Padding = New System.Windows.Forms.Padding(0)
		Me.tbrSelected.Size = New System.Drawing.Size(32, 421)
		Me.tbrSelected.TabIndex = 2
		Me.tbrSelected.Text = "ToolStrip2"
		'
		'cmdTestExport
		'
		Me.cmdTestExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdTestExport.Image = CType(resources.GetObject("cmdTestExport.Image"), System.Drawing.Image)
		Me.cmdTestExport.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdTestExport.Name = "cmdTestExport"
		Me.cmdTestExport.Size = New System.Drawing.Size(31, 20)
		Me.cmdTestExport.Text = "Test new xml export"
		Me.cmdTestExport.Visible = False
		'
		'pnlSelected
		'
		Me.pnlSelected.BackColor = System.Drawing.SystemColors.Control
		Me.pnlSelected.Controls.Add(Me.lstSelected)
		Me.pnlSelected.Controls.Add(Me.tbrSelected)
		Me.pnlSelected.Controls.Add(Me.Label2)
		Me.pnlSelected.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlSelected.Location = New System.Drawing.Point(0, 0)
		Me.pnlSelected.Name = "pnlSelected"
		Me.pnlSelected.Size = New System.Drawing.Size(344, 442)
		Me.pnlSelected.TabIndex = 16
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.SteelBlue
		Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
		Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.Color.White
		Me.Label2.Location = New System.Drawing.Point(0, 0)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(344, 21)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "Selected"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
		'ctlList
		'
		Me.ctlList.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ctlList.Location = New System.Drawing.Point(0, 25)
		Me.ctlList.Name = "ctlList"
		Me.ctlList.Size = New System.Drawing.Size(317, 417)
		Me.ctlList.TabIndex = 0
		'
		'tbrViewing
		'
		Me.tbrViewing.BackColor = System.Drawing.Color.LightSteelBlue
		Me.tbrViewing.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tbrViewing.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.tbrViewing.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdAllItems, Me.cmdCurrentlListing})
		Me.tbrViewing.Location = New System.Drawing.Point(0, 0)
		Me.tbrViewing.Name = "tbrViewing"
		Me.tbrViewing.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
		Me.tbrViewing.Size = New System.Drawing.Size(317, 25)
		Me.tbrViewing.TabIndex = 12
		Me.tbrViewing.Text = "ToolStrip1"
		'
		'SplitContainer1
		'
		Me.SplitContainer1.BackColor = System.Drawing.SystemColors.ControlDark
		Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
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
		Me.SplitContainer1.Size = New System.Drawing.Size(665, 442)
		Me.SplitContainer1.SplitterDistance = 317
		Me.SplitContainer1.TabIndex = 15
		'
		'frmExport
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(665, 442)
		Me.Controls.Add(Me.SplitContainer1)
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmExport"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Export"
		Me.tbrSelected.ResumeLayout(False)
		Me.tbrSelected.PerformLayout()
		Me.pnlSelected.ResumeLayout(False)
		Me.tbrViewing.ResumeLayout(False)
		Me.tbrViewing.PerformLayout()
		Me.SplitContainer1.Panel1.ResumeLayout(False)
		Me.SplitContainer1.Panel1.PerformLayout()
		Me.SplitContainer1.Panel2.ResumeLayout(False)
		CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SplitContainer1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents imlIcons As System.Windows.Forms.ImageList
    Friend WithEvents mnuOutputFormatPresenter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOutputFormatOpenLyrics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOutputFormatLANBEZA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdOutputFormat As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents cmdExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdIncludeAttachments As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdBookmarkSelected As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents cmdMoveDown As System.Windows.Forms.ToolStripButton
    Public WithEvents cmdMoveUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents cmdClearList As System.Windows.Forms.ToolStripButton
    Public WithEvents cmdDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents lstSelected As LANBEZA.ctlListBoxPlus
    Friend WithEvents tbrSelected As System.Windows.Forms.ToolStrip
    Friend WithEvents pnlSelected As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdCurrentlListing As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdAllItems As System.Windows.Forms.ToolStripButton
    Friend WithEvents ctlList As ctlListControl
    Friend WithEvents tbrViewing As System.Windows.Forms.ToolStrip
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdTestExport As System.Windows.Forms.ToolStripButton


End Class
