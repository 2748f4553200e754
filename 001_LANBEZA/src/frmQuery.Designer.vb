<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuery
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQuery))
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.tbrQuery = New System.Windows.Forms.ToolStrip()
        Me.cmdOpenFile = New System.Windows.Forms.ToolStripButton()
        Me.cmdSaveFile = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdViewGrid = New System.Windows.Forms.ToolStripButton()
        Me.cmdViewFile = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdProcess = New System.Windows.Forms.ToolStripButton()
        Me.lblConnection = New System.Windows.Forms.ToolStripLabel()
        Me.cmdStopQuery = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdViewOptions = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnuViewHideResults = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewHideSchema = New System.Windows.Forms.ToolStripMenuItem()
        Me.splQuery = New System.Windows.Forms.SplitContainer()
        Me.txtSQL = New LANBEZA.ctlTextBoxPlus()
        Me.mnuTextPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTextCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTextCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTextPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTextDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTextSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabResultPages = New System.Windows.Forms.TabControl()
        Me.tabResults = New System.Windows.Forms.TabPage()
        Me.pnlResults = New System.Windows.Forms.Panel()
        Me.tabMessages = New System.Windows.Forms.TabPage()
        Me.txtMessages = New LANBEZA.ctlTextBoxPlus()
        Me.imgIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.sbrStatus = New System.Windows.Forms.StatusStrip()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblRecords = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tmrCheckComplete = New System.Windows.Forms.Timer(Me.components)
        Me.splMain = New System.Windows.Forms.SplitContainer()
        Me.tvwSchema = New System.Windows.Forms.TreeView()
        Me.imgTree = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrFocus = New System.Windows.Forms.Timer(Me.components)
        Me.mnuResultsPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuResultsSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResultsCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbrQuery.SuspendLayout()
        Me.splQuery.Panel1.SuspendLayout()
        Me.splQuery.Panel2.SuspendLayout()
        Me.splQuery.SuspendLayout()
        Me.mnuTextPopup.SuspendLayout()
        Me.tabResultPages.SuspendLayout()
        Me.tabResults.SuspendLayout()
        Me.tabMessages.SuspendLayout()
        Me.sbrStatus.SuspendLayout()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.mnuResultsPopup.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbrQuery
        '
        Me.tbrQuery.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrQuery.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdOpenFile, Me.cmdSaveFile, Me.ToolStripSeparator4, Me.cmdViewGrid, Me.cmdViewFile, Me.ToolStripSeparator1, Me.cmdProcess, Me.lblConnection, Me.cmdStopQuery, Me.ToolStripSeparator2, Me.cmdViewOptions})
        Me.tbrQuery.Location = New System.Drawing.Point(0, 0)
        Me.tbrQuery.Name = "tbrQuery"
        Me.tbrQuery.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.tbrQuery.Size = New System.Drawing.Size(777, 25)
        Me.tbrQuery.TabIndex = 9
        '
        'cmdOpenFile
        '
        Me.cmdOpenFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdOpenFile.Image = CType(resources.GetObject("cmdOpenFile.Image"), System.Drawing.Image)
        Me.cmdOpenFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdOpenFile.Name = "cmdOpenFile"
        Me.cmdOpenFile.Size = New System.Drawing.Size(23, 22)
        Me.cmdOpenFile.ToolTipText = "Open file"
        '
        'cmdSaveFile
        '
        Me.cmdSaveFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSaveFile.Image = CType(resources.GetObject("cmdSaveFile.Image"), System.Drawing.Image)
        Me.cmdSaveFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSaveFile.Name = "cmdSaveFile"
        Me.cmdSaveFile.Size = New System.Drawing.Size(23, 22)
        Me.cmdSaveFile.ToolTipText = "Save file"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'cmdViewGrid
        '
        Me.cmdViewGrid.Checked = True
        Me.cmdViewGrid.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cmdViewGrid.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdViewGrid.Image = CType(resources.GetObject("cmdViewGrid.Image"), System.Drawing.Image)
        Me.cmdViewGrid.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdViewGrid.Name = "cmdViewGrid"
        Me.cmdViewGrid.Size = New System.Drawing.Size(23, 22)
        Me.cmdViewGrid.ToolTipText = "View results in grid"
        '
        'cmdViewFile
        '
        Me.cmdViewFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdViewFile.Image = CType(resources.GetObject("cmdViewFile.Image"), System.Drawing.Image)
        Me.cmdViewFile.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmdViewFile.Name = "cmdViewFile"
        Me.cmdViewFile.Size = New System.Drawing.Size(23, 22)
        Me.cmdViewFile.ToolTipText = "Save results to CSV file"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'cmdProcess
        '
        Me.cmdProcess.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdProcess.Image = CType(resources.GetObject("cmdProcess.Image"), System.Drawing.Image)
        Me.cmdProcess.ImageTransparentColor = System.Drawing.Color.White
        Me.cmdProcess.Name = "cmdProcess"
        Me.cmdProcess.Size = New System.Drawing.Size(23, 22)
        Me.cmdProcess.Text = "Process"
        Me.cmdProcess.ToolTipText = "Execute query (F5)"
        '
        'lblConnection
        '
        Me.lblConnection.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lblConnection.DoubleClickEnabled = True
        Me.lblConnection.Name = "lblConnection"
        Me.lblConnection.Size = New System.Drawing.Size(10, 22)
        Me.lblConnection.Text = " "
        '
        'cmdStopQuery
        '
        Me.cmdStopQuery.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdStopQuery.Enabled = False
        Me.cmdStopQuery.Image = CType(resources.GetObject("cmdStopQuery.Image"), System.Drawing.Image)
        Me.cmdStopQuery.ImageTransparentColor = System.Drawing.Color.White
        Me.cmdStopQuery.Name = "cmdStopQuery"
        Me.cmdStopQuery.Size = New System.Drawing.Size(23, 22)
        Me.cmdStopQuery.Text = "Stop running query"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'cmdViewOptions
        '
        Me.cmdViewOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdViewOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewHideResults, Me.mnuViewHideSchema})
        Me.cmdViewOptions.Image = CType(resources.GetObject("cmdViewOptions.Image"), System.Drawing.Image)
        Me.cmdViewOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdViewOptions.Name = "cmdViewOptions"
        Me.cmdViewOptions.Size = New System.Drawing.Size(29, 22)
        Me.cmdViewOptions.ToolTipText = "View options"
        '
        'mnuViewHideResults
        '
        Me.mnuViewHideResults.Name = "mnuViewHideResults"
        Me.mnuViewHideResults.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuViewHideResults.Size = New System.Drawing.Size(247, 22)
        Me.mnuViewHideResults.Text = "Show/hide results"
        '
        'mnuViewHideSchema
        '
        Me.mnuViewHideSchema.Name = "mnuViewHideSchema"
        Me.mnuViewHideSchema.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuViewHideSchema.Size = New System.Drawing.Size(247, 22)
        Me.mnuViewHideSchema.Text = "Show/hide schema"
        '
        'splQuery
        '
        Me.splQuery.BackColor = System.Drawing.Color.Transparent
        Me.splQuery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splQuery.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splQuery.Location = New System.Drawing.Point(0, 0)
        Me.splQuery.Name = "splQuery"
        Me.splQuery.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splQuery.Panel1
        '
        Me.splQuery.Panel1.Controls.Add(Me.txtSQL)
        Me.splQuery.Panel1MinSize = 50
        '
        'splQuery.Panel2
        '
        Me.splQuery.Panel2.Controls.Add(Me.tabResultPages)
        Me.splQuery.Panel2MinSize = 50
        Me.splQuery.Size = New System.Drawing.Size(607, 464)
        Me.splQuery.SplitterDistance = 227
        Me.splQuery.TabIndex = 12
        '
        'txtSQL
        '
        Me.txtSQL.BackColor = System.Drawing.Color.White
        Me.txtSQL.ContextMenuStrip = Me.mnuTextPopup
        Me.txtSQL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSQL.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSQL.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtSQL.Location = New System.Drawing.Point(0, 0)
        Me.txtSQL.Multiline = True
        Me.txtSQL.Name = "txtSQL"
        Me.txtSQL.Size = New System.Drawing.Size(607, 227)
        Me.txtSQL.TabIndex = 2
        '
        'mnuTextPopup
        '
        Me.mnuTextPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTextCut, Me.mnuTextCopy, Me.mnuTextPaste, Me.mnuTextDelete, Me.ToolStripMenuItem2, Me.mnuTextSelectAll})
        Me.mnuTextPopup.Name = "mnuTextPopup"
        Me.mnuTextPopup.Size = New System.Drawing.Size(163, 120)
        '
        'mnuTextCut
        '
        Me.mnuTextCut.Image = CType(resources.GetObject("mnuTextCut.Image"), System.Drawing.Image)
        Me.mnuTextCut.Name = "mnuTextCut"
        Me.mnuTextCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuTextCut.Size = New System.Drawing.Size(162, 22)
        Me.mnuTextCut.Text = "Cut"
        '
        'mnuTextCopy
        '
        Me.mnuTextCopy.Image = CType(resources.GetObject("mnuTextCopy.Image"), System.Drawing.Image)
        Me.mnuTextCopy.Name = "mnuTextCopy"
        Me.mnuTextCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuTextCopy.Size = New System.Drawing.Size(162, 22)
        Me.mnuTextCopy.Text = "Copy"
        '
        'mnuTextPaste
        '
        Me.mnuTextPaste.Image = CType(resources.GetObject("mnuTextPaste.Image"), System.Drawing.Image)
        Me.mnuTextPaste.Name = "mnuTextPaste"
        Me.mnuTextPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuTextPaste.Size = New System.Drawing.Size(162, 22)
        Me.mnuTextPaste.Text = "Paste"
        '
        'mnuTextDelete
        '
        Me.mnuTextDelete.Image = CType(resources.GetObject("mnuTextDelete.Image"), System.Drawing.Image)
        Me.mnuTextDelete.Name = "mnuTextDelete"
        Me.mnuTextDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.mnuTextDelete.Size = New System.Drawing.Size(162, 22)
        Me.mnuTextDelete.Text = "Delete"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(159, 6)
        '
        'mnuTextSelectAll
        '
        Me.mnuTextSelectAll.Name = "mnuTextSelectAll"
        Me.mnuTextSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuTextSelectAll.Size = New System.Drawing.Size(162, 22)
        Me.mnuTextSelectAll.Text = "Select all"
        '
        'tabResultPages
        '
        Me.tabResultPages.Controls.Add(Me.tabResults)
        Me.tabResultPages.Controls.Add(Me.tabMessages)
        Me.tabResultPages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabResultPages.ImageList = Me.imgIcons
        Me.tabResultPages.Location = New System.Drawing.Point(0, 0)
        Me.tabResultPages.Name = "tabResultPages"
        Me.tabResultPages.SelectedIndex = 0
        Me.tabResultPages.Size = New System.Drawing.Size(607, 233)
        Me.tabResultPages.TabIndex = 3
        '
        'tabResults
        '
        Me.tabResults.Controls.Add(Me.pnlResults)
        Me.tabResults.ImageIndex = 0
        Me.tabResults.Location = New System.Drawing.Point(4, 23)
        Me.tabResults.Name = "tabResults"
        Me.tabResults.Padding = New System.Windows.Forms.Padding(3)
        Me.tabResults.Size = New System.Drawing.Size(599, 206)
        Me.tabResults.TabIndex = 0
        Me.tabResults.Text = "Results"
        Me.tabResults.UseVisualStyleBackColor = True
        '
        'pnlResults
        '
        Me.pnlResults.AutoScroll = True
        Me.pnlResults.AutoScrollMargin = New System.Drawing.Size(0, 10)
        Me.pnlResults.AutoSize = True
        Me.pnlResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlResults.Location = New System.Drawing.Point(3, 3)
        Me.pnlResults.Name = "pnlResults"
        Me.pnlResults.Size = New System.Drawing.Size(593, 200)
        Me.pnlResults.TabIndex = 0
        '
        'tabMessages
        '
        Me.tabMessages.Controls.Add(Me.txtMessages)
        Me.tabMessages.ImageIndex = 1
        Me.tabMessages.Location = New System.Drawing.Point(4, 23)
        Me.tabMessages.Name = "tabMessages"
        Me.tabMessages.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMessages.Size = New System.Drawing.Size(599, 206)
        Me.tabMessages.TabIndex = 1
        Me.tabMessages.Text = "Messages"
        Me.tabMessages.UseVisualStyleBackColor = True
        '
        'txtMessages
        '
        Me.txtMessages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMessages.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMessages.Location = New System.Drawing.Point(3, 3)
        Me.txtMessages.Multiline = True
        Me.txtMessages.Name = "txtMessages"
        Me.txtMessages.ReadOnly = True
        Me.txtMessages.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtMessages.Size = New System.Drawing.Size(593, 200)
        Me.txtMessages.TabIndex = 0
        Me.txtMessages.WordWrap = False
        '
        'imgIcons
        '
        Me.imgIcons.ImageStream = CType(resources.GetObject("imgIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imgIcons.Images.SetKeyName(0, "TableHS.png")
        Me.imgIcons.Images.SetKeyName(1, "ShowRulelinesHS.png")
        '
        'sbrStatus
        '
        Me.sbrStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.lblRecords})
        Me.sbrStatus.Location = New System.Drawing.Point(0, 489)
        Me.sbrStatus.Name = "sbrStatus"
        Me.sbrStatus.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.sbrStatus.Size = New System.Drawing.Size(777, 22)
        Me.sbrStatus.TabIndex = 13
        Me.sbrStatus.Text = "StatusStrip1"
        '
        'lblStatus
        '
        Me.lblStatus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(662, 17)
        Me.lblStatus.Spring = True
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRecords
        '
        Me.lblRecords.AutoSize = False
        Me.lblRecords.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblRecords.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.lblRecords.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(100, 17)
        Me.lblRecords.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'splMain
        '
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMain.Location = New System.Drawing.Point(0, 25)
        Me.splMain.Name = "splMain"
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.tvwSchema)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.splQuery)
        Me.splMain.Size = New System.Drawing.Size(777, 464)
        Me.splMain.SplitterDistance = 166
        Me.splMain.TabIndex = 15
        '
        'tvwSchema
        '
        Me.tvwSchema.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwSchema.ImageIndex = 0
        Me.tvwSchema.ImageList = Me.imgTree
        Me.tvwSchema.Location = New System.Drawing.Point(0, 0)
        Me.tvwSchema.Name = "tvwSchema"
        Me.tvwSchema.SelectedImageIndex = 0
        Me.tvwSchema.Size = New System.Drawing.Size(166, 464)
        Me.tvwSchema.TabIndex = 16
        '
        'imgTree
        '
        Me.imgTree.ImageStream = CType(resources.GetObject("imgTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTree.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTree.Images.SetKeyName(0, "folder.png")
        Me.imgTree.Images.SetKeyName(1, "table.png")
        Me.imgTree.Images.SetKeyName(2, "field.png")
        Me.imgTree.Images.SetKeyName(3, "key.png")
        Me.imgTree.Images.SetKeyName(4, "f_key.png")
        Me.imgTree.Images.SetKeyName(5, "view.png")
        Me.imgTree.Images.SetKeyName(6, "storedproc.png")
        Me.imgTree.Images.SetKeyName(7, "parameter.png")
        Me.imgTree.Images.SetKeyName(8, "returnval.png")
        Me.imgTree.Images.SetKeyName(9, "FunctionHS.png")
        Me.imgTree.Images.SetKeyName(10, "EditTableHS.png")
        '
        'tmrFocus
        '
        Me.tmrFocus.Enabled = True
        '
        'mnuResultsPopup
        '
        Me.mnuResultsPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuResultsSelectAll, Me.mnuResultsCopy})
        Me.mnuResultsPopup.Name = "mnuResultsPopup"
        Me.mnuResultsPopup.Size = New System.Drawing.Size(163, 48)
        '
        'mnuResultsSelectAll
        '
        Me.mnuResultsSelectAll.Name = "mnuResultsSelectAll"
        Me.mnuResultsSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuResultsSelectAll.Size = New System.Drawing.Size(162, 22)
        Me.mnuResultsSelectAll.Text = "Select all"
        '
        'mnuResultsCopy
        '
        Me.mnuResultsCopy.Image = CType(resources.GetObject("mnuResultsCopy.Image"), System.Drawing.Image)
        Me.mnuResultsCopy.Name = "mnuResultsCopy"
        Me.mnuResultsCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuResultsCopy.Size = New System.Drawing.Size(162, 22)
        Me.mnuResultsCopy.Text = "Copy"
        '
        'frmQuery
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(777, 511)
        Me.Controls.Add(Me.splMain)
        Me.Controls.Add(Me.sbrStatus)
        Me.Controls.Add(Me.tbrQuery)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmQuery"
        Me.Text = "Query"
        Me.tbrQuery.ResumeLayout(False)
        Me.tbrQuery.PerformLayout()
        Me.splQuery.Panel1.ResumeLayout(False)
        Me.splQuery.Panel1.PerformLayout()
        Me.splQuery.Panel2.ResumeLayout(False)
        Me.splQuery.ResumeLayout(False)
        Me.mnuTextPopup.ResumeLayout(False)
        Me.tabResultPages.ResumeLayout(False)
        Me.tabResults.ResumeLayout(False)
        Me.tabResults.PerformLayout()
        Me.tabMessages.ResumeLayout(False)
        Me.tabMessages.PerformLayout()
        Me.sbrStatus.ResumeLayout(False)
        Me.sbrStatus.PerformLayout()
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.mnuResultsPopup.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tbrQuery As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdViewGrid As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdViewFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdProcess As System.Windows.Forms.ToolStripButton
    Friend WithEvents splQuery As System.Windows.Forms.SplitContainer
    Friend WithEvents lblConnection As System.Windows.Forms.ToolStripLabel
    Friend WithEvents sbrStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblRecords As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdStopQuery As System.Windows.Forms.ToolStripButton
    Friend WithEvents tmrCheckComplete As System.Windows.Forms.Timer
    Friend WithEvents tabResultPages As System.Windows.Forms.TabControl
    Friend WithEvents tabResults As System.Windows.Forms.TabPage
    Friend WithEvents tabMessages As System.Windows.Forms.TabPage
    Friend WithEvents imgIcons As System.Windows.Forms.ImageList
    Friend WithEvents txtMessages As LANBEZA.ctlTextBoxPlus
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents splMain As System.Windows.Forms.SplitContainer
    Friend WithEvents tvwSchema As System.Windows.Forms.TreeView
    Friend WithEvents imgTree As System.Windows.Forms.ImageList
    Friend WithEvents tmrFocus As System.Windows.Forms.Timer
    Friend WithEvents txtSQL As LANBEZA.ctlTextBoxPlus
    Friend WithEvents cmdViewOptions As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuViewHideResults As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewHideSchema As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResultsPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuResultsSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResultsCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTextPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuTextSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTextCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTextCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTextPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTextDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents pnlResults As System.Windows.Forms.Panel
    Friend WithEvents cmdOpenFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdSaveFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
End Class
