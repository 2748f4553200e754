<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateDocument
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCreateDocument))
        Me.imlIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbrDocument = New System.Windows.Forms.ToolStrip()
        Me.lblStyle = New System.Windows.Forms.ToolStripLabel()
        Me.cboStyle = New System.Windows.Forms.ToolStripComboBox()
        Me.cmdPageBreak = New System.Windows.Forms.ToolStripButton()
        Me.cmdFullSequence = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdPrint = New System.Windows.Forms.ToolStripButton()
        Me.cmdPrinterSettings = New System.Windows.Forms.ToolStripButton()
        Me.cmdPageSettings = New System.Windows.Forms.ToolStripButton()
        Me.cmdSave = New System.Windows.Forms.ToolStripSplitButton()
        Me.mnuSaveAsPDF = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveAsRTF = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSaveAsIndividual = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdNext = New System.Windows.Forms.ToolStripButton()
        Me.cmdPrev = New System.Windows.Forms.ToolStripButton()
        Me.lblTotalPages = New System.Windows.Forms.ToolStripLabel()
        Me.txtCurrentPage = New System.Windows.Forms.ToolStripTextBox()
        Me.cmdZoom = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnuZoom800 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom600 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom400 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom150 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom75 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuZoomBestFit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomFullPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomOriginalSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdRegenerate = New System.Windows.Forms.ToolStripButton()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.pnlSelected = New System.Windows.Forms.Panel()
        Me.lstSelected = New LANBEZA.ctlListBoxPlus()
        Me.tbrSelected = New System.Windows.Forms.ToolStrip()
        Me.cmdDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.cmdClearList = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdMoveUp = New System.Windows.Forms.ToolStripButton()
        Me.cmdMoveDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdSort = New System.Windows.Forms.ToolStripButton()
        Me.cmdBookmarkSelected = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.pnlControls = New System.Windows.Forms.Panel()
        Me.ctlList = New LANBEZA.ctlListControl()
        Me.tbrViewing = New System.Windows.Forms.ToolStrip()
        Me.cmdAllSongs = New System.Windows.Forms.ToolStripButton()
        Me.cmdCurrentlListing = New System.Windows.Forms.ToolStripButton()
        Me.cmdMeetings = New System.Windows.Forms.ToolStripButton()
        Me.tbrDocument.SuspendLayout()
        Me.pnlSelected.SuspendLayout()
        Me.tbrSelected.SuspendLayout()
        Me.pnlControls.SuspendLayout()
        Me.tbrViewing.SuspendLayout()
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
        'tbrDocument
        '
        Me.tbrDocument.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrDocument.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrDocument.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStyle, Me.cboStyle, Me.cmdPageBreak, Me.cmdFullSequence, Me.ToolStripSeparator3, Me.cmdPrint, Me.cmdPrinterSettings, Me.cmdPageSettings, Me.cmdSave, Me.ToolStripSeparator2, Me.cmdNext, Me.cmdPrev, Me.lblTotalPages, Me.txtCurrentPage, Me.cmdZoom, Me.cmdRegenerate})
        Me.tbrDocument.Location = New System.Drawing.Point(275, 0)
        Me.tbrDocument.Name = "tbrDocument"
        Me.tbrDocument.Padding = New System.Windows.Forms.Padding(0)
        Me.tbrDocument.Size = New System.Drawing.Size(469, 25)
        Me.tbrDocument.TabIndex = 19
        Me.tbrDocument.Text = "ToolStrip1"
        '
        'lblStyle
        '
        Me.lblStyle.Name = "lblStyle"
        Me.lblStyle.Size = New System.Drawing.Size(31, 22)
        Me.lblStyle.Text = "Style"
        '
        'cboStyle
        '
        Me.cboStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStyle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStyle.Items.AddRange(New Object() {"Overhead document", "Songbook document", "Chord sheet document"})
        Me.cboStyle.Name = "cboStyle"
        Me.cboStyle.Size = New System.Drawing.Size(140, 25)
        Me.cboStyle.ToolTipText = "Document style"
        '
        'cmdPageBreak
        '
        Me.cmdPageBreak.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdPageBreak.Image = CType(resources.GetObject("cmdPageBreak.Image"), System.Drawing.Image)
        Me.cmdPageBreak.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPageBreak.Name = "cmdPageBreak"
        Me.cmdPageBreak.Size = New System.Drawing.Size(23, 22)
        Me.cmdPageBreak.ToolTipText = "Include page break between songs"
        '
        'cmdFullSequence
        '
        Me.cmdFullSequence.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdFullSequence.Image = CType(resources.GetObject("cmdFullSequence.Image"), System.Drawing.Image)
        Me.cmdFullSequence.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdFullSequence.Name = "cmdFullSequence"
        Me.cmdFullSequence.Size = New System.Drawing.Size(23, 22)
        Me.cmdFullSequence.ToolTipText = "Output lyrics according to current OHD order"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'cmdPrint
        '
        Me.cmdPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(23, 22)
        Me.cmdPrint.Text = "Print document"
        Me.cmdPrint.ToolTipText = "Print document (F6)"
        '
        'cmdPrinterSettings
        '
        Me.cmdPrinterSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdPrinterSettings.Image = CType(resources.GetObject("cmdPrinterSettings.Image"), System.Drawing.Image)
        Me.cmdPrinterSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrinterSettings.Name = "cmdPrinterSettings"
        Me.cmdPrinterSettings.Size = New System.Drawing.Size(23, 22)
        Me.cmdPrinterSettings.ToolTipText = "Printer Settings"
        '
        'cmdPageSettings
        '
        Me.cmdPageSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdPageSettings.Image = CType(resources.GetObject("cmdPageSettings.Image"), System.Drawing.Image)
        Me.cmdPageSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPageSettings.Name = "cmdPageSettings"
        Me.cmdPageSettings.Size = New System.Drawing.Size(23, 22)
        Me.cmdPageSettings.ToolTipText = "Page Settings"
        '
        'cmdSave
        '
        Me.cmdSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSave.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSaveAsPDF, Me.mnuSaveAsRTF, Me.ToolStripMenuItem2, Me.mnuSaveAsIndividual})
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(32, 22)
        Me.cmdSave.ToolTipText = "Save As..."
        '
        'mnuSaveAsPDF
        '
        Me.mnuSaveAsPDF.Image = CType(resources.GetObject("mnuSaveAsPDF.Image"), System.Drawing.Image)
        Me.mnuSaveAsPDF.Name = "mnuSaveAsPDF"
        Me.mnuSaveAsPDF.Size = New System.Drawing.Size(230, 22)
        Me.mnuSaveAsPDF.Text = "Save as PDF..."
        '
        'mnuSaveAsRTF
        '
        Me.mnuSaveAsRTF.Image = CType(resources.GetObject("mnuSaveAsRTF.Image"), System.Drawing.Image)
        Me.mnuSaveAsRTF.Name = "mnuSaveAsRTF"
        Me.mnuSaveAsRTF.Size = New System.Drawing.Size(230, 22)
        Me.mnuSaveAsRTF.Text = "Save as RTF (Microsoft Word)..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(227, 6)
        '
        'mnuSaveAsIndividual
        '
        Me.mnuSaveAsIndividual.Name = "mnuSaveAsIndividual"
        Me.mnuSaveAsIndividual.Size = New System.Drawing.Size(230, 22)
        Me.mnuSaveAsIndividual.Text = "Create individual files"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'cmdNext
        '
        Me.cmdNext.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdNext.Image = CType(resources.GetObject("cmdNext.Image"), System.Drawing.Image)
        Me.cmdNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(23, 22)
        Me.cmdNext.Tag = "next"
        Me.cmdNext.ToolTipText = "Next Page"
        '
        'cmdPrev
        '
        Me.cmdPrev.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdPrev.Image = CType(resources.GetObject("cmdPrev.Image"), System.Drawing.Image)
        Me.cmdPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(23, 22)
        Me.cmdPrev.Tag = "prev"
        Me.cmdPrev.ToolTipText = "Previous Page"
        '
        'lblTotalPages
        '
        Me.lblTotalPages.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lblTotalPages.Name = "lblTotalPages"
        Me.lblTotalPages.Size = New System.Drawing.Size(20, 22)
        Me.lblTotalPages.Text = "/ 0"
        '
        'txtCurrentPage
        '
        Me.txtCurrentPage.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.txtCurrentPage.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurrentPage.Name = "txtCurrentPage"
        Me.txtCurrentPage.Size = New System.Drawing.Size(25, 25)
        Me.txtCurrentPage.Text = "1"
        Me.txtCurrentPage.ToolTipText = "Current Page"
        '
        'cmdZoom
        '
        Me.cmdZoom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdZoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuZoom800, Me.mnuZoom600, Me.mnuZoom400, Me.mnuZoom200, Me.mnuZoom150, Me.mnuZoom100, Me.mnuZoom75, Me.mnuZoom50, Me.mnuZoom25, Me.mnuZoom10, Me.ToolStripMenuItem1, Me.mnuZoomBestFit, Me.mnuZoomFullPage, Me.mnuZoomOriginalSize})
        Me.cmdZoom.Image = CType(resources.GetObject("cmdZoom.Image"), System.Drawing.Image)
        Me.cmdZoom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdZoom.Name = "cmdZoom"
        Me.cmdZoom.Size = New System.Drawing.Size(29, 20)
        Me.cmdZoom.ToolTipText = "Zoom"
        '
        'mnuZoom800
        '
        Me.mnuZoom800.Name = "mnuZoom800"
        Me.mnuZoom800.Size = New System.Drawing.Size(131, 22)
        Me.mnuZoom800.Tag = "800"
        Me.mnuZoom800.Text = "800%"
        '
        'mnuZoom600
        '
        Me.mnuZoom600.Name = "mnuZoom600"
        Me.mnuZoom600.Size = New System.Drawing.Size(131, 22)
        Me.mnuZoom600.Tag = "600"
        Me.mnuZoom600.Text = "600%"
        '
        'mnuZoom400
        '
        Me.mnuZoom400.Name = "mnuZoom400"
        Me.mnuZoom400.Size = New System.Drawing.Size(131, 22)
        Me.mnuZoom400.Tag = "400"
        Me.mnuZoom400.Text = "400%"
        '
        'mnuZoom200
        '
        Me.mnuZoom200.Name = "mnuZoom200"
        Me.mnuZoom200.Size = New System.Drawing.Size(131, 22)
        Me.mnuZoom200.Tag = "200"
        Me.mnuZoom200.Text = "200%"
        '
        'mnuZoom150
        '
        Me.mnuZoom150.Name = "mnuZoom150"
        Me.mnuZoom150.Size = New System.Drawing.Size(131, 22)
        Me.mnuZoom150.Tag = "150"
        Me.mnuZoom150.Text = "150%"
        '
        'mnuZoom100
        '
        Me.mnuZoom100.Name = "mnuZoom100"
        Me.mnuZoom100.Size = New System.Drawing.Size(131, 22)
        Me.mnuZoom100.Tag = "100"
        Me.mnuZoom100.Text = "100%"
        '
        'mnuZoom75
        '
        Me.mnuZoom75.Name = "mnuZoom75"
        Me.mnuZoom75.Size = New System.Drawing.Size(131, 22)
        Me.mnuZoom75.Tag = "75"
        Me.mnuZoom75.Text = "75%"
        '
        'mnuZoom50
        '
        Me.mnuZoom50.Name = "mnuZoom50"
        Me.mnuZoom50.Size = New System.Drawing.Size(131, 22)
        Me.mnuZoom50.Tag = "50"
        Me.mnuZoom50.Text = "50%"
        '
        'mnuZoom25
        '
        Me.mnuZoom25.Name = "mnuZoom25"
        Me.mnuZoom25.Size = New System.Drawing.Size(131, 22)
        Me.mnuZoom25.Tag = "25"
        Me.mnuZoom25.Text = "25%"
        '
        'mnuZoom10
        '
        Me.mnuZoom10.Name = "mnuZoom10"
        Me.mnuZoom10.Size = New System.Drawing.Size(131, 22)
        Me.mnuZoom10.Tag = "10"
        Me.mnuZoom10.Text = "10%"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(128, 6)
        '
        'mnuZoomBestFit
        '
        Me.mnuZoomBestFit.Name = "mnuZoomBestFit"
        Me.mnuZoomBestFit.Size = New System.Drawing.Size(131, 22)
        Me.mnuZoomBestFit.Text = "Best fit"
        '
        'mnuZoomFullPage
        '
        Me.mnuZoomFullPage.Checked = True
        Me.mnuZoomFullPage.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuZoomFullPage.Name = "mnuZoomFullPage"
        Me.mnuZoomFullPage.Size = New System.Drawing.Size(131, 22)
        Me.mnuZoomFullPage.Text = "Full page"
        '
        'mnuZoomOriginalSize
        '
        Me.mnuZoomOriginalSize.Name = "mnuZoomOriginalSize"
        Me.mnuZoomOriginalSize.Size = New System.Drawing.Size(131, 22)
        Me.mnuZoomOriginalSize.Text = "Original size"
        '
        'cmdRegenerate
        '
        Me.cmdRegenerate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRegenerate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdRegenerate.Image = CType(resources.GetObject("cmdRegenerate.Image"), System.Drawing.Image)
        Me.cmdRegenerate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdRegenerate.Name = "cmdRegenerate"
        Me.cmdRegenerate.Size = New System.Drawing.Size(23, 20)
        Me.cmdRegenerate.Text = "Regenerate document (F5)"
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter1.Location = New System.Drawing.Point(744, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 556)
        Me.Splitter1.TabIndex = 21
        Me.Splitter1.TabStop = False
        '
        'pnlSelected
        '
        Me.pnlSelected.Controls.Add(Me.lstSelected)
        Me.pnlSelected.Controls.Add(Me.tbrSelected)
        Me.pnlSelected.Controls.Add(Me.Label1)
        Me.pnlSelected.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlSelected.Location = New System.Drawing.Point(748, 0)
        Me.pnlSelected.Name = "pnlSelected"
        Me.pnlSelected.Size = New System.Drawing.Size(271, 556)
        Me.pnlSelected.TabIndex = 20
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
        Me.lstSelected.PopupType = LANBEZA.PopupType.None
        Me.lstSelected.RecordList = Nothing
        Me.lstSelected.Size = New System.Drawing.Size(239, 535)
        Me.lstSelected.TabIndex = 13
        '
        'tbrSelected
        '
        Me.tbrSelected.AutoSize = False
        Me.tbrSelected.Dock = System.Windows.Forms.DockStyle.Right
        Me.tbrSelected.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrSelected.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrSelected.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdDeleteItem, Me.cmdClearList, Me.ToolStripSeparator1, Me.cmdMoveUp, Me.cmdMoveDown, Me.ToolStripSeparator4, Me.cmdSort, Me.cmdBookmarkSelected})
        Me.tbrSelected.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tbrSelected.Location = New System.Drawing.Point(239, 21)
        Me.tbrSelected.Name = "tbrSelected"
        Me.tbrSelected.Padding = New System.Windows.Forms.Padding(0)
        Me.tbrSelected.Size = New System.Drawing.Size(32, 535)
        Me.tbrSelected.TabIndex = 12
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
        'cmdMoveUp
        '
        Me.cmdMoveUp.Enabled = False
        Me.cmdMoveUp.Image = CType(resources.GetObject("cmdMoveUp.Image"), System.Drawing.Image)
        Me.cmdMoveUp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdMoveUp.Name = "cmdMoveUp"
        Me.cmdMoveUp.Size = New System.Drawing.Size(31, 20)
        Me.cmdMoveUp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdMoveUp.ToolTipText = "Move item up"
        '
        'cmdMoveDown
        '
        Me.cmdMoveDown.Enabled = False
        Me.cmdMoveDown.Image = CType(resources.GetObject("cmdMoveDown.Image"), System.Drawing.Image)
        Me.cmdMoveDown.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdMoveDown.Name = "cmdMoveDown"
        Me.cmdMoveDown.Size = New System.Drawing.Size(31, 20)
        Me.cmdMoveDown.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdMoveDown.ToolTipText = "Move item down"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(31, 6)
        '
        'cmdSort
        '
        Me.cmdSort.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSort.Image = CType(resources.GetObject("cmdSort.Image"), System.Drawing.Image)
        Me.cmdSort.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSort.Name = "cmdSort"
        Me.cmdSort.Size = New System.Drawing.Size(31, 20)
        Me.cmdSort.Text = "Sort list alphabetically"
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
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.SteelBlue
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(271, 21)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Selected"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Splitter2
        '
        Me.Splitter2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Splitter2.Location = New System.Drawing.Point(271, 0)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(4, 556)
        Me.Splitter2.TabIndex = 22
        Me.Splitter2.TabStop = False
        '
        'pnlControls
        '
        Me.pnlControls.Controls.Add(Me.ctlList)
        Me.pnlControls.Controls.Add(Me.tbrViewing)
        Me.pnlControls.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlControls.Location = New System.Drawing.Point(0, 0)
        Me.pnlControls.Name = "pnlControls"
        Me.pnlControls.Size = New System.Drawing.Size(271, 556)
        Me.pnlControls.TabIndex = 18
        '
        'ctlList
        '
        Me.ctlList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlList.Location = New System.Drawing.Point(0, 25)
        Me.ctlList.Name = "ctlList"
        Me.ctlList.Size = New System.Drawing.Size(271, 531)
        Me.ctlList.TabIndex = 15
        '
        'tbrViewing
        '
        Me.tbrViewing.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tbrViewing.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrViewing.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrViewing.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdAllSongs, Me.cmdCurrentlListing, Me.cmdMeetings})
        Me.tbrViewing.Location = New System.Drawing.Point(0, 0)
        Me.tbrViewing.Name = "tbrViewing"
        Me.tbrViewing.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tbrViewing.Size = New System.Drawing.Size(271, 25)
        Me.tbrViewing.TabIndex = 16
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
        Me.cmdAllSongs.Size = New System.Drawing.Size(53, 22)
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
        'frmCreateDocument
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1019, 556)
        Me.Controls.Add(Me.tbrDocument)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.pnlSelected)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.pnlControls)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmCreateDocument"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create Document"
        Me.tbrDocument.ResumeLayout(False)
        Me.tbrDocument.PerformLayout()
        Me.pnlSelected.ResumeLayout(False)
        Me.tbrSelected.ResumeLayout(False)
        Me.tbrSelected.PerformLayout()
        Me.pnlControls.ResumeLayout(False)
        Me.pnlControls.PerformLayout()
        Me.tbrViewing.ResumeLayout(False)
        Me.tbrViewing.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents mnuZoom400 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom150 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom75 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuZoomBestFit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomFullPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomOriginalSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdRegenerate As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuZoom200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imlIcons As System.Windows.Forms.ImageList
    Public WithEvents cmdDeleteItem As System.Windows.Forms.ToolStripButton
    Public WithEvents cmdClearList As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents cmdMoveUp As System.Windows.Forms.ToolStripButton
    Public WithEvents cmdMoveDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdSort As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdBookmarkSelected As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlSelected As System.Windows.Forms.Panel
    Friend WithEvents lstSelected As LANBEZA.ctlListBoxPlus
    Friend WithEvents tbrSelected As System.Windows.Forms.ToolStrip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents mnuZoom600 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlControls As System.Windows.Forms.Panel
    Friend WithEvents ctlList As LANBEZA.ctlListControl
    Friend WithEvents tbrViewing As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdAllSongs As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdCurrentlListing As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdMeetings As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrDocument As System.Windows.Forms.ToolStrip
    Friend WithEvents lblStyle As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboStyle As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cmdPageBreak As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdPrint As System.Windows.Forms.ToolStripButton
    Private WithEvents cmdPrinterSettings As System.Windows.Forms.ToolStripButton
    Private WithEvents cmdPageSettings As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdSave As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuSaveAsPDF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveAsRTF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSaveAsIndividual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents cmdNext As System.Windows.Forms.ToolStripButton
    Private WithEvents cmdPrev As System.Windows.Forms.ToolStripButton
    Private WithEvents lblTotalPages As System.Windows.Forms.ToolStripLabel
    Private WithEvents txtCurrentPage As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents cmdZoom As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuZoom800 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents cmdFullSequence As System.Windows.Forms.ToolStripButton
End Class
