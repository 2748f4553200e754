<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCCLIReferences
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCCLIReferences))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlListHolder = New System.Windows.Forms.Panel()
        Me.ctlList = New LANBEZA.ctlListControl()
        Me.tbrViewing = New System.Windows.Forms.ToolStrip()
        Me.cmdAllSongs = New System.Windows.Forms.ToolStripButton()
        Me.cmdCurrentlListing = New System.Windows.Forms.ToolStripButton()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.imlIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblCurrent = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pbrProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.WebBrowser1 = New LANBEZA.ExtendedWebBrowser()
        Me.CtlCustomPanel2 = New LANBEZA.ctlCustomPanel()
        Me.grdSongs = New System.Windows.Forms.DataGridView()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTitle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAuthorWords = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAuthorMusic = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFirstLine = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCCLI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFoundCCLI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDetails = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.colUpdate = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.lblRecords = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tbrSelected = New System.Windows.Forms.ToolStrip()
        Me.cmdDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.cmdClearList = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdStart = New System.Windows.Forms.ToolStripButton()
        Me.cmdCancel = New System.Windows.Forms.ToolStripButton()
        Me.cmdUpdate = New System.Windows.Forms.ToolStripButton()
        Me.lblCriteria = New System.Windows.Forms.Label()
        Me.pnlListHolder.SuspendLayout()
        Me.tbrViewing.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.CtlCustomPanel2.SuspendLayout()
        CType(Me.grdSongs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.tbrSelected.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlListHolder
        '
        Me.pnlListHolder.Controls.Add(Me.ctlList)
        Me.pnlListHolder.Controls.Add(Me.tbrViewing)
        Me.pnlListHolder.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlListHolder.Location = New System.Drawing.Point(0, 0)
        Me.pnlListHolder.Name = "pnlListHolder"
        Me.pnlListHolder.Size = New System.Drawing.Size(248, 498)
        Me.pnlListHolder.TabIndex = 13
        '
        'ctlList
        '
        Me.ctlList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlList.Location = New System.Drawing.Point(0, 62)
        Me.ctlList.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.ctlList.Name = "ctlList"
        Me.ctlList.Size = New System.Drawing.Size(248, 436)
        Me.ctlList.TabIndex = 17
        '
        'tbrViewing
        '
        Me.tbrViewing.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tbrViewing.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrViewing.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrViewing.ImageScalingSize = New System.Drawing.Size(40, 40)
        Me.tbrViewing.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdAllSongs, Me.cmdCurrentlListing})
        Me.tbrViewing.Location = New System.Drawing.Point(0, 0)
        Me.tbrViewing.Name = "tbrViewing"
        Me.tbrViewing.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tbrViewing.Size = New System.Drawing.Size(248, 62)
        Me.tbrViewing.TabIndex = 18
        Me.tbrViewing.Text = "ToolStrip1"
        '
        'cmdAllSongs
        '
        Me.cmdAllSongs.CheckOnClick = True
        Me.cmdAllSongs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdAllSongs.ForeColor = System.Drawing.Color.Black
        Me.cmdAllSongs.Image = CType(resources.GetObject("cmdAllSongs.Image"), System.Drawing.Image)
        Me.cmdAllSongs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAllSongs.Name = "cmdAllSongs"
        Me.cmdAllSongs.Size = New System.Drawing.Size(129, 55)
        Me.cmdAllSongs.Text = "All songs"
        '
        'cmdCurrentlListing
        '
        Me.cmdCurrentlListing.CheckOnClick = True
        Me.cmdCurrentlListing.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdCurrentlListing.ForeColor = System.Drawing.Color.Black
        Me.cmdCurrentlListing.Image = CType(resources.GetObject("cmdCurrentlListing.Image"), System.Drawing.Image)
        Me.cmdCurrentlListing.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdCurrentlListing.Name = "cmdCurrentlListing"
        Me.cmdCurrentlListing.Size = New System.Drawing.Size(260, 38)
        Me.cmdCurrentlListing.Text = "Current song listing"
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Splitter1.Location = New System.Drawing.Point(248, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 498)
        Me.Splitter1.TabIndex = 17
        Me.Splitter1.TabStop = False
        '
        'imlIcons
        '
        Me.imlIcons.ImageStream = CType(resources.GetObject("imlIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlIcons.Images.SetKeyName(0, "FillRightHS.png")
        Me.imlIcons.Images.SetKeyName(1, "112_Plus_Green_16x16_72.png")
        Me.imlIcons.Images.SetKeyName(2, "multiplus.png")
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(40, 40)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblCurrent, Me.lblStatus, Me.pbrProgress})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 498)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1088, 32)
        Me.StatusStrip1.TabIndex = 18
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblCurrent
        '
        Me.lblCurrent.AutoSize = False
        Me.lblCurrent.Name = "lblCurrent"
        Me.lblCurrent.Size = New System.Drawing.Size(536, 19)
        Me.lblCurrent.Spring = True
        Me.lblCurrent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(536, 19)
        Me.lblStatus.Spring = True
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbrProgress
        '
        Me.pbrProgress.Name = "pbrProgress"
        Me.pbrProgress.Size = New System.Drawing.Size(300, 16)
        Me.pbrProgress.Visible = False
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(25, 163)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.Size = New System.Drawing.Size(1030, 317)
        Me.WebBrowser1.TabIndex = 10
        '
        'CtlCustomPanel2
        '
        Me.CtlCustomPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel2.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel2.Controls.Add(Me.grdSongs)
        Me.CtlCustomPanel2.Controls.Add(Me.lblRecords)
        Me.CtlCustomPanel2.Controls.Add(Me.Panel1)
        Me.CtlCustomPanel2.Controls.Add(Me.lblCriteria)
        Me.CtlCustomPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlCustomPanel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel2.Location = New System.Drawing.Point(252, 0)
        Me.CtlCustomPanel2.Name = "CtlCustomPanel2"
        Me.CtlCustomPanel2.Size = New System.Drawing.Size(836, 498)
        Me.CtlCustomPanel2.TabIndex = 12
        '
        'grdSongs
        '
        Me.grdSongs.AllowUserToAddRows = False
        Me.grdSongs.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdSongs.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdSongs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSongs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colID, Me.colTitle, Me.colAuthorWords, Me.colAuthorMusic, Me.colFirstLine, Me.colCCLI, Me.colFoundCCLI, Me.colDetails, Me.colUpdate})
        Me.grdSongs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSongs.Location = New System.Drawing.Point(0, 21)
        Me.grdSongs.Name = "grdSongs"
        Me.grdSongs.RowHeadersVisible = False
        Me.grdSongs.RowHeadersWidth = 102
        Me.grdSongs.RowTemplate.Height = 18
        Me.grdSongs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSongs.Size = New System.Drawing.Size(804, 477)
        Me.grdSongs.TabIndex = 5
        '
        'colID
        '
        Me.colID.HeaderText = "ID"
        Me.colID.MinimumWidth = 12
        Me.colID.Name = "colID"
        Me.colID.Visible = False
        Me.colID.Width = 250
        '
        'colTitle
        '
        Me.colTitle.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colTitle.HeaderText = "Title"
        Me.colTitle.MinimumWidth = 12
        Me.colTitle.Name = "colTitle"
        Me.colTitle.ReadOnly = True
        Me.colTitle.Width = 121
        '
        'colAuthorWords
        '
        Me.colAuthorWords.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colAuthorWords.HeaderText = "Author Words"
        Me.colAuthorWords.MinimumWidth = 12
        Me.colAuthorWords.Name = "colAuthorWords"
        Me.colAuthorWords.ReadOnly = True
        Me.colAuthorWords.Width = 220
        '
        'colAuthorMusic
        '
        Me.colAuthorMusic.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colAuthorMusic.HeaderText = "Author Music"
        Me.colAuthorMusic.MinimumWidth = 12
        Me.colAuthorMusic.Name = "colAuthorMusic"
        Me.colAuthorMusic.ReadOnly = True
        Me.colAuthorMusic.Width = 213
        '
        'colFirstLine
        '
        Me.colFirstLine.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colFirstLine.HeaderText = "First Line"
        Me.colFirstLine.MinimumWidth = 12
        Me.colFirstLine.Name = "colFirstLine"
        Me.colFirstLine.ReadOnly = True
        '
        'colCCLI
        '
        Me.colCCLI.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colCCLI.HeaderText = "Current CCLI #"
        Me.colCCLI.MinimumWidth = 12
        Me.colCCLI.Name = "colCCLI"
        Me.colCCLI.ReadOnly = True
        Me.colCCLI.Width = 211
        '
        'colFoundCCLI
        '
        Me.colFoundCCLI.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colFoundCCLI.HeaderText = "Found CCLI #"
        Me.colFoundCCLI.MinimumWidth = 12
        Me.colFoundCCLI.Name = "colFoundCCLI"
        Me.colFoundCCLI.ReadOnly = True
        Me.colFoundCCLI.Visible = False
        Me.colFoundCCLI.Width = 250
        '
        'colDetails
        '
        Me.colDetails.ActiveLinkColor = System.Drawing.Color.Black
        Me.colDetails.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colDetails.DefaultCellStyle = DataGridViewCellStyle2
        Me.colDetails.HeaderText = "Display details"
        Me.colDetails.LinkColor = System.Drawing.Color.Black
        Me.colDetails.MinimumWidth = 12
        Me.colDetails.Name = "colDetails"
        Me.colDetails.ReadOnly = True
        Me.colDetails.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colDetails.Text = "Review"
        Me.colDetails.UseColumnTextForLinkValue = True
        Me.colDetails.Visible = False
        Me.colDetails.VisitedLinkColor = System.Drawing.Color.Black
        Me.colDetails.Width = 250
        '
        'colUpdate
        '
        Me.colUpdate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colUpdate.HeaderText = "Update?"
        Me.colUpdate.MinimumWidth = 12
        Me.colUpdate.Name = "colUpdate"
        Me.colUpdate.Visible = False
        Me.colUpdate.Width = 250
        '
        'lblRecords
        '
        Me.lblRecords.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecords.BackColor = System.Drawing.Color.SteelBlue
        Me.lblRecords.ForeColor = System.Drawing.Color.White
        Me.lblRecords.Location = New System.Drawing.Point(625, 0)
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(200, 18)
        Me.lblRecords.TabIndex = 4
        Me.lblRecords.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.tbrSelected)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(804, 21)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(32, 477)
        Me.Panel1.TabIndex = 14
        '
        'tbrSelected
        '
        Me.tbrSelected.BackColor = System.Drawing.SystemColors.Control
        Me.tbrSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbrSelected.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrSelected.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrSelected.ImageScalingSize = New System.Drawing.Size(40, 40)
        Me.tbrSelected.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdDeleteItem, Me.cmdClearList, Me.ToolStripSeparator1, Me.cmdStart, Me.cmdCancel, Me.cmdUpdate})
        Me.tbrSelected.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tbrSelected.Location = New System.Drawing.Point(0, 0)
        Me.tbrSelected.Name = "tbrSelected"
        Me.tbrSelected.Padding = New System.Windows.Forms.Padding(0)
        Me.tbrSelected.Size = New System.Drawing.Size(32, 477)
        Me.tbrSelected.TabIndex = 13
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(31, 6)
        '
        'cmdStart
        '
        Me.cmdStart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdStart.Image = CType(resources.GetObject("cmdStart.Image"), System.Drawing.Image)
        Me.cmdStart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(31, 44)
        Me.cmdStart.Text = "Start"
        Me.cmdStart.ToolTipText = "Start searching for CCLI reference numbers"
        '
        'cmdCancel
        '
        Me.cmdCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(31, 44)
        Me.cmdCancel.Text = "Cancel search"
        Me.cmdCancel.ToolTipText = "Cancel CCLI reference number search"
        Me.cmdCancel.Visible = False
        '
        'cmdUpdate
        '
        Me.cmdUpdate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdUpdate.Image = CType(resources.GetObject("cmdUpdate.Image"), System.Drawing.Image)
        Me.cmdUpdate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(31, 44)
        Me.cmdUpdate.Text = "Update"
        Me.cmdUpdate.ToolTipText = "Update CCLI numbers"
        '
        'lblCriteria
        '
        Me.lblCriteria.BackColor = System.Drawing.Color.SteelBlue
        Me.lblCriteria.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCriteria.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCriteria.ForeColor = System.Drawing.Color.White
        Me.lblCriteria.Location = New System.Drawing.Point(0, 0)
        Me.lblCriteria.Name = "lblCriteria"
        Me.lblCriteria.Size = New System.Drawing.Size(836, 21)
        Me.lblCriteria.TabIndex = 3
        Me.lblCriteria.Text = "Song list"
        Me.lblCriteria.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmCCLIReferences
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1088, 530)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.CtlCustomPanel2)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.pnlListHolder)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmCCLIReferences"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Find CCLI Reference Numbers"
        Me.pnlListHolder.ResumeLayout(False)
        Me.pnlListHolder.PerformLayout()
        Me.tbrViewing.ResumeLayout(False)
        Me.tbrViewing.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.CtlCustomPanel2.ResumeLayout(False)
        CType(Me.grdSongs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tbrSelected.ResumeLayout(False)
        Me.tbrSelected.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdSongs As System.Windows.Forms.DataGridView
    Friend WithEvents WebBrowser1 As LANBEZA.ExtendedWebBrowser
    Friend WithEvents lblRecords As System.Windows.Forms.Label
    Friend WithEvents lblCriteria As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CtlCustomPanel2 As LANBEZA.ctlCustomPanel
    Friend WithEvents pnlListHolder As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ctlList As LANBEZA.ctlListControl
    Friend WithEvents tbrViewing As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdAllSongs As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdCurrentlListing As System.Windows.Forms.ToolStripButton
    Friend WithEvents imlIcons As System.Windows.Forms.ImageList
    Friend WithEvents tbrSelected As System.Windows.Forms.ToolStrip
    Public WithEvents cmdDeleteItem As System.Windows.Forms.ToolStripButton
    Public WithEvents cmdClearList As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdStart As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdUpdate As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents pbrProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblCurrent As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents colID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAuthorWords As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAuthorMusic As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFirstLine As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCCLI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFoundCCLI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDetails As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents colUpdate As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
