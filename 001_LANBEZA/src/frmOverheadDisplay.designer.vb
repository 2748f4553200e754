Partial Class frmOverheadDisplay
    Inherits LANBEZA.frmBaseForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOverheadDisplay))
        Dim ColorPack1 As LANBEZA.ColorPack = New LANBEZA.ColorPack()
        Dim ColorPack2 As LANBEZA.ColorPack = New LANBEZA.ColorPack()
        Dim ColorLinearGradient1 As LANBEZA.ColorLinearGradient = New LANBEZA.ColorLinearGradient()
        Dim ColorLinearGradient2 As LANBEZA.ColorLinearGradient = New LANBEZA.ColorLinearGradient()
        Dim ColorPack3 As LANBEZA.ColorPack = New LANBEZA.ColorPack()
        Dim ColorLinearGradient3 As LANBEZA.ColorLinearGradient = New LANBEZA.ColorLinearGradient()
        Dim ColorLinearGradient4 As LANBEZA.ColorLinearGradient = New LANBEZA.ColorLinearGradient()
        Me.mnuMediaPopupVolume = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMediaPopupStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMediaPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuMediaPopupEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.imlIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrDisplayDouble = New System.Windows.Forms.Timer(Me.components)
        Me.imlGlyphs = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuBackgroundClearDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBackgroundAllClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBackgroundSongClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBackgroundAllDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBackgroundSongDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBackgroundDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBackgroundClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBackgrounds = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuBackgroundSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdBibleReference = New System.Windows.Forms.Button()
        Me.txtName = New LANBEZA.ctlTextBoxPlus()
        Me.txtSubTitle = New LANBEZA.ctlTextBoxPlus()
        Me.txtTitle = New LANBEZA.ctlTextBoxPlus()
        Me.tmrShowMediaControls = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlDisplaying = New LANBEZA.ctlCustomPanel()
        Me.pnlMediaControls = New LANBEZA.ctlCustomPanel()
        Me.gtbPosition = New LANBEZA.gTrackBar()
        Me.gtbVolume = New LANBEZA.gTrackBar()
        Me.cmdMute = New System.Windows.Forms.Button()
        Me.tbrMediaPlaying = New System.Windows.Forms.ToolStrip()
        Me.cmdPause = New System.Windows.Forms.ToolStripButton()
        Me.cmdContinue = New System.Windows.Forms.ToolStripButton()
        Me.cmdGotoStart = New System.Windows.Forms.ToolStripButton()
        Me.cmdGotoEnd = New System.Windows.Forms.ToolStripButton()
        Me.cmdStretch = New System.Windows.Forms.ToolStripButton()
        Me.cmdUnstretch = New System.Windows.Forms.ToolStripButton()
        Me.cmdShowMediaThumbnail = New System.Windows.Forms.ToolStripButton()
        Me.pbSequenceBox = New System.Windows.Forms.Panel()
        Me.rtfLyrics = New System.Windows.Forms.RichTextBox()
        Me.lblLyrics = New System.Windows.Forms.Label()
        Me.lblSequence = New System.Windows.Forms.Label()
        Me.txtRTFOutline = New LANBEZA.ctlTextBoxPlus()
        Me.pbCanvas = New System.Windows.Forms.PictureBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.tbrNavigate = New System.Windows.Forms.ToolStrip()
        Me.cmdPreviousSong = New System.Windows.Forms.ToolStripButton()
        Me.cmdPreviousPage = New System.Windows.Forms.ToolStripButton()
        Me.cmdNextPage = New System.Windows.Forms.ToolStripButton()
        Me.cmdNextSong = New System.Windows.Forms.ToolStripButton()
        Me.cmdStop = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdInterrupt = New System.Windows.Forms.ToolStripButton()
        Me.cmdBlackMulti = New System.Windows.Forms.ToolStripSplitButton()
        Me.mnuBlackDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBlackFull = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pnlPreview = New LANBEZA.ctlCustomPanel()
        Me.lnkGlobalImage = New System.Windows.Forms.LinkLabel()
        Me.lblItemSelection = New System.Windows.Forms.Label()
        Me.scrPreview = New System.Windows.Forms.VScrollBar()
        Me.lblSampleHeader = New System.Windows.Forms.Label()
        Me.Splitter3 = New System.Windows.Forms.Splitter()
        Me.tabSelected = New System.Windows.Forms.TabControl()
        Me.tabSelectedSongs = New System.Windows.Forms.TabPage()
        Me.tbrSelected = New System.Windows.Forms.ToolStrip()
        Me.cmdDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.cmdClearList = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdMoveUp = New System.Windows.Forms.ToolStripButton()
        Me.cmdMoveDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdDisplay = New System.Windows.Forms.ToolStripButton()
        Me.cmdOverheadOptions = New System.Windows.Forms.ToolStripButton()
        Me.cmdPPExport = New System.Windows.Forms.ToolStripButton()
        Me.chkKeypress = New System.Windows.Forms.CheckBox()
        Me.chkBlack = New System.Windows.Forms.CheckBox()
        Me.lstOverheads = New LANBEZA.ctlListBoxPlus()
        Me.tabMonitors = New System.Windows.Forms.TabPage()
        Me.pbMonitorSelect = New System.Windows.Forms.Panel()
        Me.pbMonitorContainer = New System.Windows.Forms.Panel()
        Me.cboDisplayType = New System.Windows.Forms.ComboBox()
        Me.lblMonitor = New System.Windows.Forms.Label()
        Me.scrMonitors = New System.Windows.Forms.VScrollBar()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.tabSections = New System.Windows.Forms.TabControl()
        Me.tabSongs = New System.Windows.Forms.TabPage()
        Me.ctlList = New LANBEZA.ctlListControl()
        Me.pnlMedia = New LANBEZA.ctlCustomPanel()
        Me.tbrMedia = New System.Windows.Forms.ToolStrip()
        Me.cmdOpenMedia = New System.Windows.Forms.ToolStripButton()
        Me.cmdAddMediaFile = New System.Windows.Forms.ToolStripButton()
        Me.txtEnd = New LANBEZA.ctlTextBoxPlus()
        Me.txtStart = New LANBEZA.ctlTextBoxPlus()
        Me.lblEnd = New System.Windows.Forms.Label()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.txtMediaFile = New LANBEZA.ctlTextBoxPlus()
        Me.lblMedia = New System.Windows.Forms.Label()
        Me.pnlBibleReference = New LANBEZA.ctlCustomPanel()
        Me.txtBibleReference = New LANBEZA.ctlTextBoxPlus()
        Me.lblBibleReference = New System.Windows.Forms.Label()
        Me.tbrViewing = New System.Windows.Forms.ToolStrip()
        Me.cmdAllSongs = New System.Windows.Forms.ToolStripButton()
        Me.cmdMeetings = New System.Windows.Forms.ToolStripButton()
        Me.tabWelcome = New System.Windows.Forms.TabPage()
        Me.Splitter4 = New System.Windows.Forms.Splitter()
        Me.pnlMessageDetails = New LANBEZA.ctlCustomPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.tbrCommands = New System.Windows.Forms.ToolStrip()
        Me.cmdNew = New System.Windows.Forms.ToolStripButton()
        Me.cmdSave = New System.Windows.Forms.ToolStripButton()
        Me.cmdDelete = New System.Windows.Forms.ToolStripButton()
        Me.sepCustom = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdRefreshCustomMessages = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdAddCustomMessage = New System.Windows.Forms.ToolStripButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdMessageOptions = New System.Windows.Forms.Button()
        Me.lblEnding = New System.Windows.Forms.Label()
        Me.txtMessage = New LANBEZA.ctlTextBoxPlus()
        Me.pnlMessageList = New LANBEZA.ctlCustomPanel()
        Me.lstItems = New System.Windows.Forms.ListBox()
        Me.lblWelcome = New System.Windows.Forms.Label()
        Me.rtfVerse = New System.Windows.Forms.RichTextBox()
        Me.lblPosition = New System.Windows.Forms.Label()
        Me.lblRemaining = New System.Windows.Forms.Label()
        Me.mnuMediaPopup.SuspendLayout()
        Me.mnuBackgrounds.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlDisplaying.SuspendLayout()
        Me.pnlMediaControls.SuspendLayout()
        Me.tbrMediaPlaying.SuspendLayout()
        CType(Me.pbCanvas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.tbrNavigate.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlPreview.SuspendLayout()
        Me.tabSelected.SuspendLayout()
        Me.tabSelectedSongs.SuspendLayout()
        Me.tbrSelected.SuspendLayout()
        Me.tabMonitors.SuspendLayout()
        Me.pbMonitorSelect.SuspendLayout()
        Me.pbMonitorContainer.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.tabSections.SuspendLayout()
        Me.tabSongs.SuspendLayout()
        Me.pnlMedia.SuspendLayout()
        Me.tbrMedia.SuspendLayout()
        Me.pnlBibleReference.SuspendLayout()
        Me.tbrViewing.SuspendLayout()
        Me.tabWelcome.SuspendLayout()
        Me.pnlMessageDetails.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.tbrCommands.SuspendLayout()
        Me.pnlMessageList.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMediaPopupVolume
        '
        Me.mnuMediaPopupVolume.Image = CType(resources.GetObject("mnuMediaPopupVolume.Image"), System.Drawing.Image)
        Me.mnuMediaPopupVolume.Name = "mnuMediaPopupVolume"
        Me.mnuMediaPopupVolume.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaPopupVolume.Text = "Volume setting"
        '
        'mnuMediaPopupStart
        '
        Me.mnuMediaPopupStart.Name = "mnuMediaPopupStart"
        Me.mnuMediaPopupStart.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaPopupStart.Text = "Start point"
        '
        'mnuMediaPopup
        '
        Me.mnuMediaPopup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuMediaPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMediaPopupStart, Me.mnuMediaPopupEnd, Me.mnuMediaPopupVolume})
        Me.mnuMediaPopup.Name = "mnuMediaPopup"
        Me.mnuMediaPopup.Size = New System.Drawing.Size(145, 70)
        '
        'mnuMediaPopupEnd
        '
        Me.mnuMediaPopupEnd.Name = "mnuMediaPopupEnd"
        Me.mnuMediaPopupEnd.Size = New System.Drawing.Size(144, 22)
        Me.mnuMediaPopupEnd.Text = "End point"
        '
        'imlIcons
        '
        Me.imlIcons.ImageStream = CType(resources.GetObject("imlIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlIcons.Images.SetKeyName(0, "FillRightHS.png")
        Me.imlIcons.Images.SetKeyName(1, "112_Plus_Green_16x16_72.png")
        Me.imlIcons.Images.SetKeyName(2, "multiplus.png")
        Me.imlIcons.Images.SetKeyName(3, "RepeatHS.png")
        Me.imlIcons.Images.SetKeyName(4, "Audio")
        Me.imlIcons.Images.SetKeyName(5, "AudioMute")
        '
        'tmrDisplayDouble
        '
        '
        'imlGlyphs
        '
        Me.imlGlyphs.ImageStream = CType(resources.GetObject("imlGlyphs.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlGlyphs.TransparentColor = System.Drawing.Color.Transparent
        Me.imlGlyphs.Images.SetKeyName(0, "glyphright_trans.png")
        Me.imlGlyphs.Images.SetKeyName(1, "glyphleft_trans.png")
        Me.imlGlyphs.Images.SetKeyName(2, "glyphup.bmp")
        Me.imlGlyphs.Images.SetKeyName(3, "glyphdown.bmp")
        '
        'mnuBackgroundClearDefault
        '
        Me.mnuBackgroundClearDefault.Name = "mnuBackgroundClearDefault"
        Me.mnuBackgroundClearDefault.Size = New System.Drawing.Size(430, 22)
        Me.mnuBackgroundClearDefault.Text = "Clear global default background image"
        '
        'mnuBackgroundAllClear
        '
        Me.mnuBackgroundAllClear.Image = CType(resources.GetObject("mnuBackgroundAllClear.Image"), System.Drawing.Image)
        Me.mnuBackgroundAllClear.Name = "mnuBackgroundAllClear"
        Me.mnuBackgroundAllClear.Size = New System.Drawing.Size(430, 22)
        Me.mnuBackgroundAllClear.Text = "Clear all background images on all items (including default images)"
        '
        'mnuBackgroundSongClear
        '
        Me.mnuBackgroundSongClear.Name = "mnuBackgroundSongClear"
        Me.mnuBackgroundSongClear.Size = New System.Drawing.Size(430, 22)
        Me.mnuBackgroundSongClear.Text = "Clear all background images on this song"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(427, 6)
        '
        'mnuBackgroundAllDefault
        '
        Me.mnuBackgroundAllDefault.Name = "mnuBackgroundAllDefault"
        Me.mnuBackgroundAllDefault.Size = New System.Drawing.Size(430, 22)
        Me.mnuBackgroundAllDefault.Text = "Set background as default for all songs"
        '
        'mnuBackgroundSongDefault
        '
        Me.mnuBackgroundSongDefault.Name = "mnuBackgroundSongDefault"
        Me.mnuBackgroundSongDefault.Size = New System.Drawing.Size(430, 22)
        Me.mnuBackgroundSongDefault.Text = "Set background as default for this song"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(427, 6)
        '
        'mnuBackgroundDefault
        '
        Me.mnuBackgroundDefault.Name = "mnuBackgroundDefault"
        Me.mnuBackgroundDefault.Size = New System.Drawing.Size(430, 22)
        Me.mnuBackgroundDefault.Text = "Use default background"
        '
        'mnuBackgroundClear
        '
        Me.mnuBackgroundClear.Image = CType(resources.GetObject("mnuBackgroundClear.Image"), System.Drawing.Image)
        Me.mnuBackgroundClear.Name = "mnuBackgroundClear"
        Me.mnuBackgroundClear.Size = New System.Drawing.Size(430, 22)
        Me.mnuBackgroundClear.Text = "Clear background image"
        '
        'mnuBackgrounds
        '
        Me.mnuBackgrounds.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBackgroundSet, Me.mnuBackgroundClear, Me.mnuBackgroundDefault, Me.ToolStripMenuItem1, Me.mnuBackgroundSongDefault, Me.mnuBackgroundAllDefault, Me.ToolStripMenuItem2, Me.mnuBackgroundSongClear, Me.mnuBackgroundAllClear, Me.mnuBackgroundClearDefault})
        Me.mnuBackgrounds.Name = "mnuBackgrounds"
        Me.mnuBackgrounds.Size = New System.Drawing.Size(431, 192)
        '
        'mnuBackgroundSet
        '
        Me.mnuBackgroundSet.Image = CType(resources.GetObject("mnuBackgroundSet.Image"), System.Drawing.Image)
        Me.mnuBackgroundSet.Name = "mnuBackgroundSet"
        Me.mnuBackgroundSet.Size = New System.Drawing.Size(430, 22)
        Me.mnuBackgroundSet.Text = "Set background image..."
        '
        'cmdBibleReference
        '
        Me.cmdBibleReference.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBibleReference.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBibleReference.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBibleReference.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBibleReference.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBibleReference.Image = CType(resources.GetObject("cmdBibleReference.Image"), System.Drawing.Image)
        Me.cmdBibleReference.Location = New System.Drawing.Point(255, 22)
        Me.cmdBibleReference.Name = "cmdBibleReference"
        Me.cmdBibleReference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBibleReference.Size = New System.Drawing.Size(27, 26)
        Me.cmdBibleReference.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmdBibleReference, "Retrieve the songs for the selected meeting")
        Me.cmdBibleReference.UseVisualStyleBackColor = True
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.BibleReference = False
        Me.txtName.DataFieldName = Nothing
        Me.txtName.DateField = False
        Me.txtName.Enabled = False
        Me.txtName.Key = False
        Me.txtName.Location = New System.Drawing.Point(69, 49)
        Me.txtName.Name = "txtName"
        Me.txtName.NumberField = False
        Me.txtName.Size = New System.Drawing.Size(214, 21)
        Me.txtName.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.txtName, "The name of the custom message")
        Me.txtName.UseKeyboardShortCuts = True
        '
        'txtSubTitle
        '
        Me.txtSubTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubTitle.BibleReference = False
        Me.txtSubTitle.DataFieldName = Nothing
        Me.txtSubTitle.DateField = False
        Me.txtSubTitle.Enabled = False
        Me.txtSubTitle.Key = False
        Me.txtSubTitle.Location = New System.Drawing.Point(69, 94)
        Me.txtSubTitle.Name = "txtSubTitle"
        Me.txtSubTitle.NumberField = False
        Me.txtSubTitle.Size = New System.Drawing.Size(214, 21)
        Me.txtSubTitle.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.txtSubTitle, "If a subtitle is to be displayed with the message, enter it here.")
        Me.txtSubTitle.UseKeyboardShortCuts = True
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.BibleReference = False
        Me.txtTitle.DataFieldName = Nothing
        Me.txtTitle.DateField = False
        Me.txtTitle.Enabled = False
        Me.txtTitle.Key = False
        Me.txtTitle.Location = New System.Drawing.Point(69, 75)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.NumberField = False
        Me.txtTitle.Size = New System.Drawing.Size(214, 21)
        Me.txtTitle.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.txtTitle, "If a title is to be display with this message, enter it here.")
        Me.txtTitle.UseKeyboardShortCuts = True
        '
        'tmrShowMediaControls
        '
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pnlDisplaying)
        Me.Panel1.Controls.Add(Me.Splitter2)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(897, 596)
        Me.Panel1.TabIndex = 11
        '
        'pnlDisplaying
        '
        Me.pnlDisplaying.BackColor = System.Drawing.Color.Transparent
        Me.pnlDisplaying.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlDisplaying.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlDisplaying.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDisplaying.Controls.Add(Me.pnlMediaControls)
        Me.pnlDisplaying.Controls.Add(Me.pbSequenceBox)
        Me.pnlDisplaying.Controls.Add(Me.rtfLyrics)
        Me.pnlDisplaying.Controls.Add(Me.lblLyrics)
        Me.pnlDisplaying.Controls.Add(Me.lblSequence)
        Me.pnlDisplaying.Controls.Add(Me.txtRTFOutline)
        Me.pnlDisplaying.Controls.Add(Me.pbCanvas)
        Me.pnlDisplaying.Controls.Add(Me.Panel5)
        Me.pnlDisplaying.Controls.Add(Me.Label1)
        Me.pnlDisplaying.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDisplaying.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlDisplaying.Location = New System.Drawing.Point(628, 0)
        Me.pnlDisplaying.Name = "pnlDisplaying"
        Me.pnlDisplaying.Size = New System.Drawing.Size(269, 596)
        Me.pnlDisplaying.TabIndex = 2
        '
        'pnlMediaControls
        '
        Me.pnlMediaControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMediaControls.BackColor2 = System.Drawing.SystemColors.Control
        Me.pnlMediaControls.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlMediaControls.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMediaControls.Controls.Add(Me.lblRemaining)
        Me.pnlMediaControls.Controls.Add(Me.lblPosition)
        Me.pnlMediaControls.Controls.Add(Me.gtbPosition)
        Me.pnlMediaControls.Controls.Add(Me.gtbVolume)
        Me.pnlMediaControls.Controls.Add(Me.cmdMute)
        Me.pnlMediaControls.Controls.Add(Me.tbrMediaPlaying)
        Me.pnlMediaControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMediaControls.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlMediaControls.Location = New System.Drawing.Point(0, 255)
        Me.pnlMediaControls.Name = "pnlMediaControls"
        Me.pnlMediaControls.Size = New System.Drawing.Size(269, 341)
        Me.pnlMediaControls.TabIndex = 51
        Me.pnlMediaControls.Visible = False
        '
        'gtbPosition
        '
        ColorPack1.Border = System.Drawing.Color.Black
        ColorPack1.Face = System.Drawing.Color.Black
        ColorPack1.Highlight = System.Drawing.Color.Black
        Me.gtbPosition.AButColor = ColorPack1
        Me.gtbPosition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gtbPosition.BackColor = System.Drawing.SystemColors.Control
        ColorPack2.Border = System.Drawing.Color.DarkBlue
        ColorPack2.Face = System.Drawing.Color.Blue
        ColorPack2.Highlight = System.Drawing.Color.AliceBlue
        Me.gtbPosition.ColorDown = ColorPack2
        Me.gtbPosition.FloatValue = False
        Me.gtbPosition.FloatValueFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.gtbPosition.FloatValueFontColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.gtbPosition.JumpToMouse = True
        Me.gtbPosition.Label = Nothing
        Me.gtbPosition.Location = New System.Drawing.Point(6, 78)
        Me.gtbPosition.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.gtbPosition.MaxValue = 10
        Me.gtbPosition.Name = "gtbPosition"
        Me.gtbPosition.Size = New System.Drawing.Size(257, 24)
        ColorLinearGradient1.ColorA = System.Drawing.Color.Black
        ColorLinearGradient1.ColorB = System.Drawing.Color.Black
        Me.gtbPosition.SliderColorHigh = ColorLinearGradient1
        ColorLinearGradient2.ColorA = System.Drawing.Color.Black
        ColorLinearGradient2.ColorB = System.Drawing.Color.Black
        Me.gtbPosition.SliderColorLow = ColorLinearGradient2
        Me.gtbPosition.SliderSize = New System.Drawing.Size(10, 10)
        Me.gtbPosition.SliderWidthHigh = 1.0!
        Me.gtbPosition.SliderWidthLow = 1.0!
        Me.gtbPosition.TabIndex = 56
        Me.gtbPosition.TickColor = System.Drawing.Color.Black
        Me.gtbPosition.TickInterval = 15
        Me.gtbPosition.TickThickness = 1.0!
        Me.gtbPosition.TickType = LANBEZA.gTrackBar.eTickType.Middle
        Me.gtbPosition.UpDownShow = False
        Me.gtbPosition.Value = 0
        Me.gtbPosition.ValueAdjusted = 0.0!
        Me.gtbPosition.ValueBoxBackColor = System.Drawing.Color.Transparent
        Me.gtbPosition.ValueBoxBorder = System.Drawing.Color.Transparent
        Me.gtbPosition.ValueBoxFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gtbPosition.ValueBoxSize = New System.Drawing.Size(50, 40)
        Me.gtbPosition.ValueDivisor = LANBEZA.gTrackBar.eValueDivisor.e1
        Me.gtbPosition.ValueStrFormat = "hh:mm:ss"
        '
        'gtbVolume
        '
        Me.gtbVolume.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gtbVolume.BackColor = System.Drawing.SystemColors.Control
        ColorPack3.Border = System.Drawing.Color.DarkBlue
        ColorPack3.Face = System.Drawing.Color.Blue
        ColorPack3.Highlight = System.Drawing.Color.AliceBlue
        Me.gtbVolume.ColorDown = ColorPack3
        Me.gtbVolume.FloatValue = False
        Me.gtbVolume.FloatValueFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.gtbVolume.FloatValueFontColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.gtbVolume.JumpToMouse = True
        Me.gtbVolume.Label = Nothing
        Me.gtbVolume.Location = New System.Drawing.Point(37, 24)
        Me.gtbVolume.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.gtbVolume.MaxValue = 100
        Me.gtbVolume.Name = "gtbVolume"
        Me.gtbVolume.Size = New System.Drawing.Size(226, 24)
        ColorLinearGradient3.ColorA = System.Drawing.Color.Black
        ColorLinearGradient3.ColorB = System.Drawing.Color.Black
        Me.gtbVolume.SliderColorHigh = ColorLinearGradient3
        ColorLinearGradient4.ColorA = System.Drawing.Color.Black
        ColorLinearGradient4.ColorB = System.Drawing.Color.Black
        Me.gtbVolume.SliderColorLow = ColorLinearGradient4
        Me.gtbVolume.SliderSize = New System.Drawing.Size(10, 10)
        Me.gtbVolume.SliderWidthHigh = 1.0!
        Me.gtbVolume.SliderWidthLow = 1.0!
        Me.gtbVolume.TabIndex = 55
        Me.gtbVolume.TickColor = System.Drawing.Color.Black
        Me.gtbVolume.TickThickness = 1.0!
        Me.gtbVolume.TickType = LANBEZA.gTrackBar.eTickType.Middle
        Me.gtbVolume.Value = 100
        Me.gtbVolume.ValueAdjusted = 100.0!
        Me.gtbVolume.ValueBox = LANBEZA.gTrackBar.eValueBox.Left
        Me.gtbVolume.ValueBoxBackColor = System.Drawing.Color.Transparent
        Me.gtbVolume.ValueBoxBorder = System.Drawing.Color.Transparent
        Me.gtbVolume.ValueBoxFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gtbVolume.ValueBoxSize = New System.Drawing.Size(22, 20)
        Me.gtbVolume.ValueDivisor = LANBEZA.gTrackBar.eValueDivisor.e1
        Me.gtbVolume.ValueStrFormat = Nothing
        '
        'cmdMute
        '
        Me.cmdMute.Image = CType(resources.GetObject("cmdMute.Image"), System.Drawing.Image)
        Me.cmdMute.Location = New System.Drawing.Point(6, 23)
        Me.cmdMute.Name = "cmdMute"
        Me.cmdMute.Size = New System.Drawing.Size(27, 26)
        Me.cmdMute.TabIndex = 54
        Me.cmdMute.UseVisualStyleBackColor = True
        '
        'tbrMediaPlaying
        '
        Me.tbrMediaPlaying.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbrMediaPlaying.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrMediaPlaying.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrMediaPlaying.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrMediaPlaying.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdPause, Me.cmdContinue, Me.cmdGotoStart, Me.cmdGotoEnd, Me.cmdStretch, Me.cmdUnstretch, Me.cmdShowMediaThumbnail})
        Me.tbrMediaPlaying.Location = New System.Drawing.Point(2, 0)
        Me.tbrMediaPlaying.Name = "tbrMediaPlaying"
        Me.tbrMediaPlaying.Size = New System.Drawing.Size(189, 25)
        Me.tbrMediaPlaying.TabIndex = 49
        Me.tbrMediaPlaying.Text = "ToolStrip1"
        '
        'cmdPause
        '
        Me.cmdPause.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdPause.Image = CType(resources.GetObject("cmdPause.Image"), System.Drawing.Image)
        Me.cmdPause.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPause.Name = "cmdPause"
        Me.cmdPause.Size = New System.Drawing.Size(23, 22)
        Me.cmdPause.Text = "Pause"
        '
        'cmdContinue
        '
        Me.cmdContinue.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdContinue.Image = CType(resources.GetObject("cmdContinue.Image"), System.Drawing.Image)
        Me.cmdContinue.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdContinue.Name = "cmdContinue"
        Me.cmdContinue.Size = New System.Drawing.Size(23, 22)
        Me.cmdContinue.Text = "Play"
        Me.cmdContinue.Visible = False
        '
        'cmdGotoStart
        '
        Me.cmdGotoStart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdGotoStart.Image = CType(resources.GetObject("cmdGotoStart.Image"), System.Drawing.Image)
        Me.cmdGotoStart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdGotoStart.Name = "cmdGotoStart"
        Me.cmdGotoStart.Size = New System.Drawing.Size(23, 22)
        Me.cmdGotoStart.Text = "Goto start of media"
        '
        'cmdGotoEnd
        '
        Me.cmdGotoEnd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdGotoEnd.Image = CType(resources.GetObject("cmdGotoEnd.Image"), System.Drawing.Image)
        Me.cmdGotoEnd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdGotoEnd.Name = "cmdGotoEnd"
        Me.cmdGotoEnd.Size = New System.Drawing.Size(23, 22)
        Me.cmdGotoEnd.Text = "Goto end of media"
        '
        'cmdStretch
        '
        Me.cmdStretch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdStretch.Image = CType(resources.GetObject("cmdStretch.Image"), System.Drawing.Image)
        Me.cmdStretch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdStretch.Name = "cmdStretch"
        Me.cmdStretch.Size = New System.Drawing.Size(23, 22)
        Me.cmdStretch.Text = "Stretch to fit"
        '
        'cmdUnstretch
        '
        Me.cmdUnstretch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdUnstretch.Image = CType(resources.GetObject("cmdUnstretch.Image"), System.Drawing.Image)
        Me.cmdUnstretch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdUnstretch.Name = "cmdUnstretch"
        Me.cmdUnstretch.Size = New System.Drawing.Size(23, 22)
        Me.cmdUnstretch.Text = "Normal view"
        '
        'cmdShowMediaThumbnail
        '
        Me.cmdShowMediaThumbnail.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdShowMediaThumbnail.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdShowMediaThumbnail.Image = CType(resources.GetObject("cmdShowMediaThumbnail.Image"), System.Drawing.Image)
        Me.cmdShowMediaThumbnail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdShowMediaThumbnail.Name = "cmdShowMediaThumbnail"
        Me.cmdShowMediaThumbnail.Size = New System.Drawing.Size(71, 22)
        Me.cmdShowMediaThumbnail.Text = "Snapshot on"
        '
        'pbSequenceBox
        '
        Me.pbSequenceBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbSequenceBox.BackColor = System.Drawing.SystemColors.Control
        Me.pbSequenceBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbSequenceBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbSequenceBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbSequenceBox.Location = New System.Drawing.Point(73, 269)
        Me.pbSequenceBox.Name = "pbSequenceBox"
        Me.pbSequenceBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbSequenceBox.Size = New System.Drawing.Size(193, 25)
        Me.pbSequenceBox.TabIndex = 34
        '
        'rtfLyrics
        '
        Me.rtfLyrics.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfLyrics.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfLyrics.Location = New System.Drawing.Point(4, 314)
        Me.rtfLyrics.Name = "rtfLyrics"
        Me.rtfLyrics.ReadOnly = True
        Me.rtfLyrics.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfLyrics.Size = New System.Drawing.Size(261, 278)
        Me.rtfLyrics.TabIndex = 36
        Me.rtfLyrics.Text = ""
        '
        'lblLyrics
        '
        Me.lblLyrics.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLyrics.AutoSize = True
        Me.lblLyrics.BackColor = System.Drawing.SystemColors.Control
        Me.lblLyrics.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLyrics.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLyrics.Location = New System.Drawing.Point(6, 289)
        Me.lblLyrics.Name = "lblLyrics"
        Me.lblLyrics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLyrics.Size = New System.Drawing.Size(34, 13)
        Me.lblLyrics.TabIndex = 35
        Me.lblLyrics.Text = "Lyrics"
        '
        'lblSequence
        '
        Me.lblSequence.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSequence.AutoSize = True
        Me.lblSequence.BackColor = System.Drawing.SystemColors.Control
        Me.lblSequence.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSequence.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSequence.Location = New System.Drawing.Point(6, 271)
        Me.lblSequence.Name = "lblSequence"
        Me.lblSequence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSequence.Size = New System.Drawing.Size(54, 13)
        Me.lblSequence.TabIndex = 33
        Me.lblSequence.Text = "Sequence"
        '
        'txtRTFOutline
        '
        Me.txtRTFOutline.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRTFOutline.BackColor = System.Drawing.SystemColors.Control
        Me.txtRTFOutline.BibleReference = False
        Me.txtRTFOutline.DataFieldName = Nothing
        Me.txtRTFOutline.DateField = False
        Me.txtRTFOutline.Key = False
        Me.txtRTFOutline.Location = New System.Drawing.Point(2, 310)
        Me.txtRTFOutline.Multiline = True
        Me.txtRTFOutline.Name = "txtRTFOutline"
        Me.txtRTFOutline.NumberField = False
        Me.txtRTFOutline.Size = New System.Drawing.Size(265, 284)
        Me.txtRTFOutline.TabIndex = 52
        Me.txtRTFOutline.TabStop = False
        Me.txtRTFOutline.UseKeyboardShortCuts = True
        '
        'pbCanvas
        '
        Me.pbCanvas.BackColor = System.Drawing.SystemColors.Window
        Me.pbCanvas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbCanvas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbCanvas.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbCanvas.Dock = System.Windows.Forms.DockStyle.Top
        Me.pbCanvas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbCanvas.Location = New System.Drawing.Point(0, 49)
        Me.pbCanvas.Name = "pbCanvas"
        Me.pbCanvas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbCanvas.Size = New System.Drawing.Size(269, 206)
        Me.pbCanvas.TabIndex = 32
        Me.pbCanvas.TabStop = False
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.tbrNavigate)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 21)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel5.Size = New System.Drawing.Size(269, 28)
        Me.Panel5.TabIndex = 57
        '
        'tbrNavigate
        '
        Me.tbrNavigate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrNavigate.GripMargin = New System.Windows.Forms.Padding(0)
        Me.tbrNavigate.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrNavigate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdPreviousSong, Me.cmdPreviousPage, Me.cmdNextPage, Me.cmdNextSong, Me.cmdStop, Me.ToolStripSeparator5, Me.cmdInterrupt, Me.cmdBlackMulti})
        Me.tbrNavigate.Location = New System.Drawing.Point(2, 2)
        Me.tbrNavigate.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.tbrNavigate.Name = "tbrNavigate"
        Me.tbrNavigate.Size = New System.Drawing.Size(265, 25)
        Me.tbrNavigate.TabIndex = 0
        '
        'cmdPreviousSong
        '
        Me.cmdPreviousSong.Enabled = False
        Me.cmdPreviousSong.Image = CType(resources.GetObject("cmdPreviousSong.Image"), System.Drawing.Image)
        Me.cmdPreviousSong.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdPreviousSong.Name = "cmdPreviousSong"
        Me.cmdPreviousSong.Size = New System.Drawing.Size(23, 22)
        Me.cmdPreviousSong.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdPreviousSong.ToolTipText = "Previous song"
        '
        'cmdPreviousPage
        '
        Me.cmdPreviousPage.Enabled = False
        Me.cmdPreviousPage.Image = CType(resources.GetObject("cmdPreviousPage.Image"), System.Drawing.Image)
        Me.cmdPreviousPage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdPreviousPage.Name = "cmdPreviousPage"
        Me.cmdPreviousPage.Size = New System.Drawing.Size(23, 22)
        Me.cmdPreviousPage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdPreviousPage.ToolTipText = "Previous slide"
        '
        'cmdNextPage
        '
        Me.cmdNextPage.Enabled = False
        Me.cmdNextPage.Image = CType(resources.GetObject("cmdNextPage.Image"), System.Drawing.Image)
        Me.cmdNextPage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdNextPage.Name = "cmdNextPage"
        Me.cmdNextPage.Size = New System.Drawing.Size(23, 22)
        Me.cmdNextPage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdNextPage.ToolTipText = "Next slide"
        '
        'cmdNextSong
        '
        Me.cmdNextSong.Enabled = False
        Me.cmdNextSong.Image = CType(resources.GetObject("cmdNextSong.Image"), System.Drawing.Image)
        Me.cmdNextSong.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdNextSong.Name = "cmdNextSong"
        Me.cmdNextSong.Size = New System.Drawing.Size(23, 22)
        Me.cmdNextSong.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdNextSong.ToolTipText = "Next song"
        '
        'cmdStop
        '
        Me.cmdStop.Enabled = False
        Me.cmdStop.Image = CType(resources.GetObject("cmdStop.Image"), System.Drawing.Image)
        Me.cmdStop.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(23, 22)
        Me.cmdStop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdStop.ToolTipText = "End overhead display"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'cmdInterrupt
        '
        Me.cmdInterrupt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdInterrupt.Image = CType(resources.GetObject("cmdInterrupt.Image"), System.Drawing.Image)
        Me.cmdInterrupt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdInterrupt.Name = "cmdInterrupt"
        Me.cmdInterrupt.Size = New System.Drawing.Size(23, 22)
        Me.cmdInterrupt.Text = "Interrupt message"
        '
        'cmdBlackMulti
        '
        Me.cmdBlackMulti.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdBlackMulti.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdBlackMulti.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBlackDefault, Me.mnuBlackFull})
        Me.cmdBlackMulti.Enabled = False
        Me.cmdBlackMulti.Image = CType(resources.GetObject("cmdBlackMulti.Image"), System.Drawing.Image)
        Me.cmdBlackMulti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdBlackMulti.Name = "cmdBlackMulti"
        Me.cmdBlackMulti.Size = New System.Drawing.Size(32, 22)
        Me.cmdBlackMulti.Text = "Show black screen"
        '
        'mnuBlackDefault
        '
        Me.mnuBlackDefault.Image = CType(resources.GetObject("mnuBlackDefault.Image"), System.Drawing.Image)
        Me.mnuBlackDefault.Name = "mnuBlackDefault"
        Me.mnuBlackDefault.Size = New System.Drawing.Size(237, 22)
        Me.mnuBlackDefault.Text = "Black screen (default background)"
        '
        'mnuBlackFull
        '
        Me.mnuBlackFull.Image = CType(resources.GetObject("mnuBlackFull.Image"), System.Drawing.Image)
        Me.mnuBlackFull.Name = "mnuBlackFull"
        Me.mnuBlackFull.Size = New System.Drawing.Size(237, 22)
        Me.mnuBlackFull.Text = "Black screen (full)"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.SteelBlue
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(269, 21)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Displaying..."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Splitter2
        '
        Me.Splitter2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Splitter2.Location = New System.Drawing.Point(624, 0)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(4, 596)
        Me.Splitter2.TabIndex = 3
        Me.Splitter2.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.pnlPreview)
        Me.Panel2.Controls.Add(Me.Splitter3)
        Me.Panel2.Controls.Add(Me.tabSelected)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(304, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(320, 596)
        Me.Panel2.TabIndex = 0
        '
        'pnlPreview
        '
        Me.pnlPreview.BackColor = System.Drawing.Color.Transparent
        Me.pnlPreview.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlPreview.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPreview.Controls.Add(Me.lnkGlobalImage)
        Me.pnlPreview.Controls.Add(Me.lblItemSelection)
        Me.pnlPreview.Controls.Add(Me.scrPreview)
        Me.pnlPreview.Controls.Add(Me.lblSampleHeader)
        Me.pnlPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPreview.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlPreview.Location = New System.Drawing.Point(0, 286)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Size = New System.Drawing.Size(320, 310)
        Me.pnlPreview.TabIndex = 2
        '
        'lnkGlobalImage
        '
        Me.lnkGlobalImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkGlobalImage.AutoSize = True
        Me.lnkGlobalImage.BackColor = System.Drawing.Color.SteelBlue
        Me.lnkGlobalImage.LinkColor = System.Drawing.Color.White
        Me.lnkGlobalImage.Location = New System.Drawing.Point(210, 3)
        Me.lnkGlobalImage.Name = "lnkGlobalImage"
        Me.lnkGlobalImage.Size = New System.Drawing.Size(104, 13)
        Me.lnkGlobalImage.TabIndex = 6
        Me.lnkGlobalImage.TabStop = True
        Me.lnkGlobalImage.Text = "Global default image"
        '
        'lblItemSelection
        '
        Me.lblItemSelection.BackColor = System.Drawing.Color.Red
        Me.lblItemSelection.Location = New System.Drawing.Point(17, 34)
        Me.lblItemSelection.Name = "lblItemSelection"
        Me.lblItemSelection.Size = New System.Drawing.Size(116, 53)
        Me.lblItemSelection.TabIndex = 4
        Me.lblItemSelection.Visible = False
        '
        'scrPreview
        '
        Me.scrPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.scrPreview.LargeChange = 101
        Me.scrPreview.Location = New System.Drawing.Point(300, 21)
        Me.scrPreview.Name = "scrPreview"
        Me.scrPreview.Size = New System.Drawing.Size(19, 288)
        Me.scrPreview.SmallChange = 10
        Me.scrPreview.TabIndex = 3
        Me.scrPreview.Visible = False
        '
        'lblSampleHeader
        '
        Me.lblSampleHeader.BackColor = System.Drawing.Color.SteelBlue
        Me.lblSampleHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSampleHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSampleHeader.ForeColor = System.Drawing.Color.White
        Me.lblSampleHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblSampleHeader.Name = "lblSampleHeader"
        Me.lblSampleHeader.Size = New System.Drawing.Size(320, 21)
        Me.lblSampleHeader.TabIndex = 2
        Me.lblSampleHeader.Text = "Preview"
        Me.lblSampleHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Splitter3
        '
        Me.Splitter3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Splitter3.Cursor = System.Windows.Forms.Cursors.HSplit
        Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter3.Location = New System.Drawing.Point(0, 282)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(320, 4)
        Me.Splitter3.TabIndex = 3
        Me.Splitter3.TabStop = False
        '
        'tabSelected
        '
        Me.tabSelected.Controls.Add(Me.tabSelectedSongs)
        Me.tabSelected.Controls.Add(Me.tabMonitors)
        Me.tabSelected.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabSelected.Location = New System.Drawing.Point(0, 0)
        Me.tabSelected.Name = "tabSelected"
        Me.tabSelected.SelectedIndex = 0
        Me.tabSelected.Size = New System.Drawing.Size(320, 282)
        Me.tabSelected.TabIndex = 1
        '
        'tabSelectedSongs
        '
        Me.tabSelectedSongs.BackColor = System.Drawing.SystemColors.Control
        Me.tabSelectedSongs.Controls.Add(Me.tbrSelected)
        Me.tabSelectedSongs.Controls.Add(Me.chkKeypress)
        Me.tabSelectedSongs.Controls.Add(Me.chkBlack)
        Me.tabSelectedSongs.Controls.Add(Me.lstOverheads)
        Me.tabSelectedSongs.Location = New System.Drawing.Point(4, 22)
        Me.tabSelectedSongs.Name = "tabSelectedSongs"
        Me.tabSelectedSongs.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSelectedSongs.Size = New System.Drawing.Size(312, 256)
        Me.tabSelectedSongs.TabIndex = 0
        Me.tabSelectedSongs.Text = "Selected items"
        '
        'tbrSelected
        '
        Me.tbrSelected.AutoSize = False
        Me.tbrSelected.Dock = System.Windows.Forms.DockStyle.Right
        Me.tbrSelected.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrSelected.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrSelected.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdDeleteItem, Me.cmdClearList, Me.ToolStripSeparator1, Me.cmdMoveUp, Me.cmdMoveDown, Me.ToolStripSeparator4, Me.cmdDisplay, Me.cmdOverheadOptions, Me.cmdPPExport})
        Me.tbrSelected.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tbrSelected.Location = New System.Drawing.Point(277, 3)
        Me.tbrSelected.Name = "tbrSelected"
        Me.tbrSelected.Size = New System.Drawing.Size(32, 250)
        Me.tbrSelected.TabIndex = 1
        '
        'cmdDeleteItem
        '
        Me.cmdDeleteItem.Enabled = False
        Me.cmdDeleteItem.Image = CType(resources.GetObject("cmdDeleteItem.Image"), System.Drawing.Image)
        Me.cmdDeleteItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdDeleteItem.Name = "cmdDeleteItem"
        Me.cmdDeleteItem.Size = New System.Drawing.Size(30, 20)
        Me.cmdDeleteItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdDeleteItem.ToolTipText = "Delete item (Ctrl+D)"
        '
        'cmdClearList
        '
        Me.cmdClearList.Image = CType(resources.GetObject("cmdClearList.Image"), System.Drawing.Image)
        Me.cmdClearList.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdClearList.Name = "cmdClearList"
        Me.cmdClearList.Size = New System.Drawing.Size(30, 20)
        Me.cmdClearList.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdClearList.ToolTipText = "Clear list"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(30, 6)
        '
        'cmdMoveUp
        '
        Me.cmdMoveUp.Enabled = False
        Me.cmdMoveUp.Image = CType(resources.GetObject("cmdMoveUp.Image"), System.Drawing.Image)
        Me.cmdMoveUp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdMoveUp.Name = "cmdMoveUp"
        Me.cmdMoveUp.Size = New System.Drawing.Size(30, 20)
        Me.cmdMoveUp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdMoveUp.ToolTipText = "Move item up"
        '
        'cmdMoveDown
        '
        Me.cmdMoveDown.Enabled = False
        Me.cmdMoveDown.Image = CType(resources.GetObject("cmdMoveDown.Image"), System.Drawing.Image)
        Me.cmdMoveDown.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdMoveDown.Name = "cmdMoveDown"
        Me.cmdMoveDown.Size = New System.Drawing.Size(30, 20)
        Me.cmdMoveDown.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdMoveDown.ToolTipText = "Move item down"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(30, 6)
        '
        'cmdDisplay
        '
        Me.cmdDisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdDisplay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdDisplay.Image = CType(resources.GetObject("cmdDisplay.Image"), System.Drawing.Image)
        Me.cmdDisplay.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDisplay.Name = "cmdDisplay"
        Me.cmdDisplay.Size = New System.Drawing.Size(30, 20)
        Me.cmdDisplay.Text = "Display overhead (F5)"
        '
        'cmdOverheadOptions
        '
        Me.cmdOverheadOptions.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdOverheadOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdOverheadOptions.Image = CType(resources.GetObject("cmdOverheadOptions.Image"), System.Drawing.Image)
        Me.cmdOverheadOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdOverheadOptions.Name = "cmdOverheadOptions"
        Me.cmdOverheadOptions.Size = New System.Drawing.Size(30, 20)
        Me.cmdOverheadOptions.Text = "Overhead display options (Ctrl+F12)"
        '
        'cmdPPExport
        '
        Me.cmdPPExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdPPExport.Image = CType(resources.GetObject("cmdPPExport.Image"), System.Drawing.Image)
        Me.cmdPPExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPPExport.Name = "cmdPPExport"
        Me.cmdPPExport.Size = New System.Drawing.Size(30, 20)
        Me.cmdPPExport.Text = "Export song overheads to PowerPoint® file"
        Me.cmdPPExport.ToolTipText = "Export song overheads to PowerPoint® file"
        '
        'chkKeypress
        '
        Me.chkKeypress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkKeypress.BackColor = System.Drawing.SystemColors.Control
        Me.chkKeypress.Checked = True
        Me.chkKeypress.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKeypress.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKeypress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKeypress.Location = New System.Drawing.Point(3, 231)
        Me.chkKeypress.Name = "chkKeypress"
        Me.chkKeypress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKeypress.Size = New System.Drawing.Size(175, 21)
        Me.chkKeypress.TabIndex = 3
        Me.chkKeypress.Text = "&Pass keystrokes to overhead"
        Me.chkKeypress.UseVisualStyleBackColor = False
        '
        'chkBlack
        '
        Me.chkBlack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkBlack.BackColor = System.Drawing.SystemColors.Control
        Me.chkBlack.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBlack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBlack.Location = New System.Drawing.Point(3, 212)
        Me.chkBlack.Name = "chkBlack"
        Me.chkBlack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBlack.Size = New System.Drawing.Size(180, 21)
        Me.chkBlack.TabIndex = 2
        Me.chkBlack.Text = "&Black page between items"
        Me.chkBlack.UseVisualStyleBackColor = False
        '
        'lstOverheads
        '
        Me.lstOverheads.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstOverheads.BackColor = System.Drawing.SystemColors.Window
        Me.lstOverheads.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstOverheads.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.lstOverheads.ExtraField = ""
        Me.lstOverheads.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstOverheads.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstOverheads.HighlightItem = -1
        Me.lstOverheads.IntegralHeight = False
        Me.lstOverheads.ItemHeight = 15
        Me.lstOverheads.ListDisplayExtra = Nothing
        Me.lstOverheads.Location = New System.Drawing.Point(1, 1)
        Me.lstOverheads.LyricEdit = False
        Me.lstOverheads.Name = "lstOverheads"
        Me.lstOverheads.PopupType = 0
        Me.lstOverheads.RecordList = Nothing
        Me.lstOverheads.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstOverheads.Size = New System.Drawing.Size(274, 205)
        Me.lstOverheads.TabIndex = 0
        '
        'tabMonitors
        '
        Me.tabMonitors.BackColor = System.Drawing.SystemColors.Control
        Me.tabMonitors.Controls.Add(Me.pbMonitorSelect)
        Me.tabMonitors.Controls.Add(Me.scrMonitors)
        Me.tabMonitors.Location = New System.Drawing.Point(4, 22)
        Me.tabMonitors.Name = "tabMonitors"
        Me.tabMonitors.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMonitors.Size = New System.Drawing.Size(312, 256)
        Me.tabMonitors.TabIndex = 1
        Me.tabMonitors.Text = "Monitor output"
        '
        'pbMonitorSelect
        '
        Me.pbMonitorSelect.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbMonitorSelect.Controls.Add(Me.pbMonitorContainer)
        Me.pbMonitorSelect.Location = New System.Drawing.Point(1, 0)
        Me.pbMonitorSelect.Name = "pbMonitorSelect"
        Me.pbMonitorSelect.Size = New System.Drawing.Size(288, 253)
        Me.pbMonitorSelect.TabIndex = 31
        '
        'pbMonitorContainer
        '
        Me.pbMonitorContainer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbMonitorContainer.BackColor = System.Drawing.SystemColors.Control
        Me.pbMonitorContainer.Controls.Add(Me.cboDisplayType)
        Me.pbMonitorContainer.Controls.Add(Me.lblMonitor)
        Me.pbMonitorContainer.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbMonitorContainer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbMonitorContainer.Location = New System.Drawing.Point(0, 0)
        Me.pbMonitorContainer.Name = "pbMonitorContainer"
        Me.pbMonitorContainer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbMonitorContainer.Size = New System.Drawing.Size(289, 24)
        Me.pbMonitorContainer.TabIndex = 36
        Me.pbMonitorContainer.Tag = "0"
        '
        'cboDisplayType
        '
        Me.cboDisplayType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDisplayType.BackColor = System.Drawing.SystemColors.Window
        Me.cboDisplayType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDisplayType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDisplayType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDisplayType.Location = New System.Drawing.Point(157, 3)
        Me.cboDisplayType.Name = "cboDisplayType"
        Me.cboDisplayType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDisplayType.Size = New System.Drawing.Size(131, 21)
        Me.cboDisplayType.TabIndex = 29
        Me.cboDisplayType.Tag = "0"
        '
        'lblMonitor
        '
        Me.lblMonitor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMonitor.BackColor = System.Drawing.SystemColors.Control
        Me.lblMonitor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMonitor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMonitor.Location = New System.Drawing.Point(5, 6)
        Me.lblMonitor.Name = "lblMonitor"
        Me.lblMonitor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMonitor.Size = New System.Drawing.Size(149, 15)
        Me.lblMonitor.TabIndex = 28
        Me.lblMonitor.Tag = "0"
        '
        'scrMonitors
        '
        Me.scrMonitors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.scrMonitors.Cursor = System.Windows.Forms.Cursors.Default
        Me.scrMonitors.LargeChange = 1
        Me.scrMonitors.Location = New System.Drawing.Point(291, 1)
        Me.scrMonitors.Maximum = 10
        Me.scrMonitors.Name = "scrMonitors"
        Me.scrMonitors.Size = New System.Drawing.Size(19, 252)
        Me.scrMonitors.TabIndex = 30
        Me.scrMonitors.TabStop = True
        Me.scrMonitors.Visible = False
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Splitter1.Location = New System.Drawing.Point(300, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 596)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.tabSections)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(300, 596)
        Me.Panel3.TabIndex = 2
        '
        'tabSections
        '
        Me.tabSections.Controls.Add(Me.tabSongs)
        Me.tabSections.Controls.Add(Me.tabWelcome)
        Me.tabSections.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabSections.Location = New System.Drawing.Point(0, 0)
        Me.tabSections.Name = "tabSections"
        Me.tabSections.SelectedIndex = 0
        Me.tabSections.Size = New System.Drawing.Size(300, 596)
        Me.tabSections.TabIndex = 0
        '
        'tabSongs
        '
        Me.tabSongs.BackColor = System.Drawing.SystemColors.Control
        Me.tabSongs.Controls.Add(Me.ctlList)
        Me.tabSongs.Controls.Add(Me.pnlMedia)
        Me.tabSongs.Controls.Add(Me.pnlBibleReference)
        Me.tabSongs.Controls.Add(Me.tbrViewing)
        Me.tabSongs.Location = New System.Drawing.Point(4, 22)
        Me.tabSongs.Name = "tabSongs"
        Me.tabSongs.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSongs.Size = New System.Drawing.Size(292, 570)
        Me.tabSongs.TabIndex = 0
        Me.tabSongs.Text = "Available songs"
        '
        'ctlList
        '
        Me.ctlList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlList.Location = New System.Drawing.Point(3, 28)
        Me.ctlList.Name = "ctlList"
        Me.ctlList.Size = New System.Drawing.Size(286, 407)
        Me.ctlList.TabIndex = 4
        '
        'pnlMedia
        '
        Me.pnlMedia.BackColor = System.Drawing.Color.Transparent
        Me.pnlMedia.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlMedia.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlMedia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMedia.Controls.Add(Me.tbrMedia)
        Me.pnlMedia.Controls.Add(Me.txtEnd)
        Me.pnlMedia.Controls.Add(Me.txtStart)
        Me.pnlMedia.Controls.Add(Me.lblEnd)
        Me.pnlMedia.Controls.Add(Me.lblStart)
        Me.pnlMedia.Controls.Add(Me.txtMediaFile)
        Me.pnlMedia.Controls.Add(Me.lblMedia)
        Me.pnlMedia.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlMedia.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlMedia.Location = New System.Drawing.Point(3, 435)
        Me.pnlMedia.Name = "pnlMedia"
        Me.pnlMedia.Size = New System.Drawing.Size(286, 76)
        Me.pnlMedia.TabIndex = 3
        '
        'tbrMedia
        '
        Me.tbrMedia.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbrMedia.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrMedia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrMedia.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrMedia.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdOpenMedia, Me.cmdAddMediaFile})
        Me.tbrMedia.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tbrMedia.Location = New System.Drawing.Point(251, 23)
        Me.tbrMedia.Name = "tbrMedia"
        Me.tbrMedia.Size = New System.Drawing.Size(31, 48)
        Me.tbrMedia.TabIndex = 3
        Me.tbrMedia.Tag = ""
        '
        'cmdOpenMedia
        '
        Me.cmdOpenMedia.AutoSize = False
        Me.cmdOpenMedia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdOpenMedia.Image = CType(resources.GetObject("cmdOpenMedia.Image"), System.Drawing.Image)
        Me.cmdOpenMedia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdOpenMedia.Name = "cmdOpenMedia"
        Me.cmdOpenMedia.Size = New System.Drawing.Size(30, 20)
        Me.cmdOpenMedia.Text = "Select media file"
        '
        'cmdAddMediaFile
        '
        Me.cmdAddMediaFile.AutoSize = False
        Me.cmdAddMediaFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdAddMediaFile.Image = CType(resources.GetObject("cmdAddMediaFile.Image"), System.Drawing.Image)
        Me.cmdAddMediaFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAddMediaFile.Name = "cmdAddMediaFile"
        Me.cmdAddMediaFile.Size = New System.Drawing.Size(30, 20)
        Me.cmdAddMediaFile.Text = "Add media file to overhead sequence"
        '
        'txtEnd
        '
        Me.txtEnd.BibleReference = False
        Me.txtEnd.DataFieldName = Nothing
        Me.txtEnd.DateField = False
        Me.txtEnd.Key = False
        Me.txtEnd.Location = New System.Drawing.Point(209, 50)
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.NumberField = False
        Me.txtEnd.Size = New System.Drawing.Size(41, 21)
        Me.txtEnd.TabIndex = 8
        Me.txtEnd.UseKeyboardShortCuts = True
        '
        'txtStart
        '
        Me.txtStart.BibleReference = False
        Me.txtStart.DataFieldName = Nothing
        Me.txtStart.DateField = False
        Me.txtStart.Key = False
        Me.txtStart.Location = New System.Drawing.Point(69, 50)
        Me.txtStart.Name = "txtStart"
        Me.txtStart.NumberField = False
        Me.txtStart.Size = New System.Drawing.Size(40, 21)
        Me.txtStart.TabIndex = 7
        Me.txtStart.UseKeyboardShortCuts = True
        '
        'lblEnd
        '
        Me.lblEnd.AutoSize = True
        Me.lblEnd.Location = New System.Drawing.Point(151, 54)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(52, 13)
        Me.lblEnd.TabIndex = 6
        Me.lblEnd.Text = "End (sec)"
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Location = New System.Drawing.Point(5, 54)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(58, 13)
        Me.lblStart.TabIndex = 5
        Me.lblStart.Text = "Start (sec)"
        '
        'txtMediaFile
        '
        Me.txtMediaFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMediaFile.BibleReference = False
        Me.txtMediaFile.DataFieldName = Nothing
        Me.txtMediaFile.DateField = False
        Me.txtMediaFile.Key = False
        Me.txtMediaFile.Location = New System.Drawing.Point(5, 25)
        Me.txtMediaFile.Name = "txtMediaFile"
        Me.txtMediaFile.NumberField = False
        Me.txtMediaFile.Size = New System.Drawing.Size(245, 21)
        Me.txtMediaFile.TabIndex = 4
        Me.txtMediaFile.UseKeyboardShortCuts = True
        '
        'lblMedia
        '
        Me.lblMedia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMedia.BackColor = System.Drawing.Color.DimGray
        Me.lblMedia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedia.ForeColor = System.Drawing.Color.White
        Me.lblMedia.Image = CType(resources.GetObject("lblMedia.Image"), System.Drawing.Image)
        Me.lblMedia.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMedia.Location = New System.Drawing.Point(0, 0)
        Me.lblMedia.Name = "lblMedia"
        Me.lblMedia.Size = New System.Drawing.Size(286, 18)
        Me.lblMedia.TabIndex = 2
        Me.lblMedia.Tag = ""
        Me.lblMedia.Text = "PowerPoint/Media"
        Me.lblMedia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlBibleReference
        '
        Me.pnlBibleReference.BackColor = System.Drawing.Color.Transparent
        Me.pnlBibleReference.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlBibleReference.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlBibleReference.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBibleReference.Controls.Add(Me.txtBibleReference)
        Me.pnlBibleReference.Controls.Add(Me.lblBibleReference)
        Me.pnlBibleReference.Controls.Add(Me.cmdBibleReference)
        Me.pnlBibleReference.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBibleReference.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlBibleReference.Location = New System.Drawing.Point(3, 511)
        Me.pnlBibleReference.Name = "pnlBibleReference"
        Me.pnlBibleReference.Size = New System.Drawing.Size(286, 56)
        Me.pnlBibleReference.TabIndex = 4
        '
        'txtBibleReference
        '
        Me.txtBibleReference.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBibleReference.BibleReference = True
        Me.txtBibleReference.DataFieldName = Nothing
        Me.txtBibleReference.DateField = False
        Me.txtBibleReference.Key = False
        Me.txtBibleReference.Location = New System.Drawing.Point(5, 25)
        Me.txtBibleReference.Name = "txtBibleReference"
        Me.txtBibleReference.NumberField = False
        Me.txtBibleReference.Size = New System.Drawing.Size(245, 21)
        Me.txtBibleReference.TabIndex = 0
        Me.txtBibleReference.UseKeyboardShortCuts = True
        '
        'lblBibleReference
        '
        Me.lblBibleReference.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBibleReference.BackColor = System.Drawing.Color.DimGray
        Me.lblBibleReference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBibleReference.ForeColor = System.Drawing.Color.White
        Me.lblBibleReference.Image = CType(resources.GetObject("lblBibleReference.Image"), System.Drawing.Image)
        Me.lblBibleReference.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBibleReference.Location = New System.Drawing.Point(0, 0)
        Me.lblBibleReference.Name = "lblBibleReference"
        Me.lblBibleReference.Size = New System.Drawing.Size(286, 18)
        Me.lblBibleReference.TabIndex = 2
        Me.lblBibleReference.Tag = ""
        Me.lblBibleReference.Text = "Bible Reference"
        Me.lblBibleReference.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbrViewing
        '
        Me.tbrViewing.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tbrViewing.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrViewing.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrViewing.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdAllSongs, Me.cmdMeetings})
        Me.tbrViewing.Location = New System.Drawing.Point(3, 3)
        Me.tbrViewing.Name = "tbrViewing"
        Me.tbrViewing.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tbrViewing.Size = New System.Drawing.Size(286, 25)
        Me.tbrViewing.TabIndex = 17
        Me.tbrViewing.Text = "ToolStrip1"
        '
        'cmdAllSongs
        '
        Me.cmdAllSongs.CheckOnClick = True
        Me.cmdAllSongs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdAllSongs.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAllSongs.ForeColor = System.Drawing.Color.Black
        Me.cmdAllSongs.Image = CType(resources.GetObject("cmdAllSongs.Image"), System.Drawing.Image)
        Me.cmdAllSongs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAllSongs.Name = "cmdAllSongs"
        Me.cmdAllSongs.Size = New System.Drawing.Size(40, 22)
        Me.cmdAllSongs.Text = "Songs"
        Me.cmdAllSongs.ToolTipText = "Display the song listing"
        '
        'cmdMeetings
        '
        Me.cmdMeetings.CheckOnClick = True
        Me.cmdMeetings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdMeetings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMeetings.ForeColor = System.Drawing.Color.Black
        Me.cmdMeetings.Image = CType(resources.GetObject("cmdMeetings.Image"), System.Drawing.Image)
        Me.cmdMeetings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMeetings.Name = "cmdMeetings"
        Me.cmdMeetings.Size = New System.Drawing.Size(54, 22)
        Me.cmdMeetings.Text = "Meetings"
        Me.cmdMeetings.ToolTipText = "Displays the meeting listing"
        '
        'tabWelcome
        '
        Me.tabWelcome.BackColor = System.Drawing.SystemColors.Control
        Me.tabWelcome.Controls.Add(Me.Splitter4)
        Me.tabWelcome.Controls.Add(Me.pnlMessageDetails)
        Me.tabWelcome.Controls.Add(Me.pnlMessageList)
        Me.tabWelcome.Location = New System.Drawing.Point(4, 22)
        Me.tabWelcome.Name = "tabWelcome"
        Me.tabWelcome.Padding = New System.Windows.Forms.Padding(3)
        Me.tabWelcome.Size = New System.Drawing.Size(292, 570)
        Me.tabWelcome.TabIndex = 1
        Me.tabWelcome.Text = "Custom messages"
        '
        'Splitter4
        '
        Me.Splitter4.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Splitter4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter4.Location = New System.Drawing.Point(3, 213)
        Me.Splitter4.Name = "Splitter4"
        Me.Splitter4.Size = New System.Drawing.Size(286, 3)
        Me.Splitter4.TabIndex = 16
        Me.Splitter4.TabStop = False
        '
        'pnlMessageDetails
        '
        Me.pnlMessageDetails.BackColor = System.Drawing.Color.Transparent
        Me.pnlMessageDetails.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlMessageDetails.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlMessageDetails.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMessageDetails.Controls.Add(Me.Panel4)
        Me.pnlMessageDetails.Controls.Add(Me.Label7)
        Me.pnlMessageDetails.Controls.Add(Me.txtName)
        Me.pnlMessageDetails.Controls.Add(Me.txtSubTitle)
        Me.pnlMessageDetails.Controls.Add(Me.Label4)
        Me.pnlMessageDetails.Controls.Add(Me.txtTitle)
        Me.pnlMessageDetails.Controls.Add(Me.Label5)
        Me.pnlMessageDetails.Controls.Add(Me.Label6)
        Me.pnlMessageDetails.Controls.Add(Me.cmdMessageOptions)
        Me.pnlMessageDetails.Controls.Add(Me.lblEnding)
        Me.pnlMessageDetails.Controls.Add(Me.txtMessage)
        Me.pnlMessageDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMessageDetails.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlMessageDetails.Location = New System.Drawing.Point(3, 213)
        Me.pnlMessageDetails.Name = "pnlMessageDetails"
        Me.pnlMessageDetails.Size = New System.Drawing.Size(286, 354)
        Me.pnlMessageDetails.TabIndex = 15
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.tbrCommands)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 21)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel4.Size = New System.Drawing.Size(286, 28)
        Me.Panel4.TabIndex = 34
        '
        'tbrCommands
        '
        Me.tbrCommands.AutoSize = False
        Me.tbrCommands.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrCommands.GripMargin = New System.Windows.Forms.Padding(0)
        Me.tbrCommands.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrCommands.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdNew, Me.cmdSave, Me.cmdDelete, Me.sepCustom, Me.cmdRefreshCustomMessages, Me.ToolStripSeparator2, Me.cmdAddCustomMessage})
        Me.tbrCommands.Location = New System.Drawing.Point(2, 2)
        Me.tbrCommands.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.tbrCommands.Name = "tbrCommands"
        Me.tbrCommands.Size = New System.Drawing.Size(282, 25)
        Me.tbrCommands.TabIndex = 20
        '
        'cmdNew
        '
        Me.cmdNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdNew.Image = CType(resources.GetObject("cmdNew.Image"), System.Drawing.Image)
        Me.cmdNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(23, 22)
        Me.cmdNew.Text = "New custom message"
        '
        'cmdSave
        '
        Me.cmdSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSave.Enabled = False
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(23, 22)
        Me.cmdSave.Text = "Save custom message"
        '
        'cmdDelete
        '
        Me.cmdDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdDelete.Enabled = False
        Me.cmdDelete.Image = CType(resources.GetObject("cmdDelete.Image"), System.Drawing.Image)
        Me.cmdDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(23, 22)
        Me.cmdDelete.Text = "Delete custom message"
        '
        'sepCustom
        '
        Me.sepCustom.Name = "sepCustom"
        Me.sepCustom.Size = New System.Drawing.Size(6, 25)
        '
        'cmdRefreshCustomMessages
        '
        Me.cmdRefreshCustomMessages.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdRefreshCustomMessages.Image = CType(resources.GetObject("cmdRefreshCustomMessages.Image"), System.Drawing.Image)
        Me.cmdRefreshCustomMessages.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdRefreshCustomMessages.Name = "cmdRefreshCustomMessages"
        Me.cmdRefreshCustomMessages.Size = New System.Drawing.Size(23, 22)
        Me.cmdRefreshCustomMessages.Text = "Refresh list of custom messages"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'cmdAddCustomMessage
        '
        Me.cmdAddCustomMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdAddCustomMessage.Enabled = False
        Me.cmdAddCustomMessage.Image = CType(resources.GetObject("cmdAddCustomMessage.Image"), System.Drawing.Image)
        Me.cmdAddCustomMessage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAddCustomMessage.Name = "cmdAddCustomMessage"
        Me.cmdAddCustomMessage.Size = New System.Drawing.Size(23, 22)
        Me.cmdAddCustomMessage.Text = "Add custom message to overhead sequence"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 13)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Content"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 97)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Subtitle"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 13)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Title"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(9, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Name"
        '
        'cmdMessageOptions
        '
        Me.cmdMessageOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMessageOptions.Enabled = False
        Me.cmdMessageOptions.Location = New System.Drawing.Point(222, 328)
        Me.cmdMessageOptions.Name = "cmdMessageOptions"
        Me.cmdMessageOptions.Size = New System.Drawing.Size(61, 21)
        Me.cmdMessageOptions.TabIndex = 15
        Me.cmdMessageOptions.Text = "Options"
        Me.cmdMessageOptions.UseVisualStyleBackColor = True
        '
        'lblEnding
        '
        Me.lblEnding.BackColor = System.Drawing.Color.SteelBlue
        Me.lblEnding.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblEnding.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnding.ForeColor = System.Drawing.Color.White
        Me.lblEnding.Location = New System.Drawing.Point(0, 0)
        Me.lblEnding.Name = "lblEnding"
        Me.lblEnding.Size = New System.Drawing.Size(286, 21)
        Me.lblEnding.TabIndex = 4
        Me.lblEnding.Text = "Message details"
        Me.lblEnding.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMessage
        '
        Me.txtMessage.AcceptsReturn = True
        Me.txtMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMessage.BackColor = System.Drawing.SystemColors.Window
        Me.txtMessage.BibleReference = False
        Me.txtMessage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMessage.DataFieldName = Nothing
        Me.txtMessage.DateField = False
        Me.txtMessage.Enabled = False
        Me.txtMessage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMessage.Key = False
        Me.txtMessage.Location = New System.Drawing.Point(69, 120)
        Me.txtMessage.MaxLength = 0
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.NumberField = False
        Me.txtMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMessage.Size = New System.Drawing.Size(214, 205)
        Me.txtMessage.TabIndex = 33
        Me.txtMessage.UseKeyboardShortCuts = True
        '
        'pnlMessageList
        '
        Me.pnlMessageList.BackColor = System.Drawing.Color.Transparent
        Me.pnlMessageList.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlMessageList.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlMessageList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMessageList.Controls.Add(Me.lstItems)
        Me.pnlMessageList.Controls.Add(Me.lblWelcome)
        Me.pnlMessageList.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMessageList.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlMessageList.Location = New System.Drawing.Point(3, 3)
        Me.pnlMessageList.Name = "pnlMessageList"
        Me.pnlMessageList.Size = New System.Drawing.Size(286, 210)
        Me.pnlMessageList.TabIndex = 14
        '
        'lstItems
        '
        Me.lstItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstItems.FormattingEnabled = True
        Me.lstItems.IntegralHeight = False
        Me.lstItems.Location = New System.Drawing.Point(0, 21)
        Me.lstItems.Name = "lstItems"
        Me.lstItems.Size = New System.Drawing.Size(286, 189)
        Me.lstItems.TabIndex = 4
        '
        'lblWelcome
        '
        Me.lblWelcome.BackColor = System.Drawing.Color.SteelBlue
        Me.lblWelcome.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblWelcome.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWelcome.ForeColor = System.Drawing.Color.White
        Me.lblWelcome.Location = New System.Drawing.Point(0, 0)
        Me.lblWelcome.Name = "lblWelcome"
        Me.lblWelcome.Size = New System.Drawing.Size(286, 21)
        Me.lblWelcome.TabIndex = 3
        Me.lblWelcome.Text = "Available messages"
        Me.lblWelcome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rtfVerse
        '
        Me.rtfVerse.Location = New System.Drawing.Point(130, 525)
        Me.rtfVerse.Name = "rtfVerse"
        Me.rtfVerse.Size = New System.Drawing.Size(100, 24)
        Me.rtfVerse.TabIndex = 10
        Me.rtfVerse.Text = ""
        Me.rtfVerse.Visible = False
        '
        'lblPosition
        '
        Me.lblPosition.AutoSize = True
        Me.lblPosition.Location = New System.Drawing.Point(6, 60)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.Size = New System.Drawing.Size(51, 13)
        Me.lblPosition.TabIndex = 57
        Me.lblPosition.Text = "00:00:00"
        '
        'lblRemaining
        '
        Me.lblRemaining.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRemaining.Location = New System.Drawing.Point(181, 59)
        Me.lblRemaining.Name = "lblRemaining"
        Me.lblRemaining.Size = New System.Drawing.Size(77, 17)
        Me.lblRemaining.TabIndex = 58
        Me.lblRemaining.Text = "00:00:00"
        Me.lblRemaining.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmOverheadDisplay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(897, 596)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.rtfVerse)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmOverheadDisplay"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Overhead Display"
        Me.mnuMediaPopup.ResumeLayout(False)
        Me.mnuBackgrounds.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlDisplaying.ResumeLayout(False)
        Me.pnlDisplaying.PerformLayout()
        Me.pnlMediaControls.ResumeLayout(False)
        Me.pnlMediaControls.PerformLayout()
        Me.tbrMediaPlaying.ResumeLayout(False)
        Me.tbrMediaPlaying.PerformLayout()
        CType(Me.pbCanvas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.tbrNavigate.ResumeLayout(False)
        Me.tbrNavigate.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.pnlPreview.ResumeLayout(False)
        Me.pnlPreview.PerformLayout()
        Me.tabSelected.ResumeLayout(False)
        Me.tabSelectedSongs.ResumeLayout(False)
        Me.tbrSelected.ResumeLayout(False)
        Me.tbrSelected.PerformLayout()
        Me.tabMonitors.ResumeLayout(False)
        Me.pbMonitorSelect.ResumeLayout(False)
        Me.pbMonitorContainer.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.tabSections.ResumeLayout(False)
        Me.tabSongs.ResumeLayout(False)
        Me.tabSongs.PerformLayout()
        Me.pnlMedia.ResumeLayout(False)
        Me.pnlMedia.PerformLayout()
        Me.tbrMedia.ResumeLayout(False)
        Me.tbrMedia.PerformLayout()
        Me.pnlBibleReference.ResumeLayout(False)
        Me.pnlBibleReference.PerformLayout()
        Me.tbrViewing.ResumeLayout(False)
        Me.tbrViewing.PerformLayout()
        Me.tabWelcome.ResumeLayout(False)
        Me.pnlMessageDetails.ResumeLayout(False)
        Me.pnlMessageDetails.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.tbrCommands.ResumeLayout(False)
        Me.tbrCommands.PerformLayout()
        Me.pnlMessageList.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
