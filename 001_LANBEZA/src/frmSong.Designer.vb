Partial Class frmSong
    Inherits frmBaseForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSong))
        Me.pnlSong = New System.Windows.Forms.Panel
        Me.lblHideMeetingDetails = New System.Windows.Forms.Label
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer
        Me.pnlSongThemes = New System.Windows.Forms.Panel
        Me.lnkEditThemes = New System.Windows.Forms.LinkLabel
        Me.lstDatesUsed = New LANBEZA.ctlListBoxPlus
        Me.txtThemes = New LANBEZA.ctlTextBoxPlus
        Me.lblInfo14 = New System.Windows.Forms.Label
        Me.lblInfo13 = New System.Windows.Forms.Label
        Me.lblThemesUsage = New System.Windows.Forms.Label
        Me.pnlSongCCLI = New System.Windows.Forms.Panel
        Me.lblCCLITranslation = New System.Windows.Forms.Label
        Me.lblCCLIMusic = New System.Windows.Forms.Label
        Me.lblCCLIRecord = New System.Windows.Forms.Label
        Me.lblCCLIPrint = New System.Windows.Forms.Label
        Me.lblCCLIDigital = New System.Windows.Forms.Label
        Me.udTranslation = New System.Windows.Forms.NumericUpDown
        Me.udMusic = New System.Windows.Forms.NumericUpDown
        Me.udPrint = New System.Windows.Forms.NumericUpDown
        Me.udRecord = New System.Windows.Forms.NumericUpDown
        Me.udDigital = New System.Windows.Forms.NumericUpDown
        Me.chkCCLIReported = New System.Windows.Forms.CheckBox
        Me.txtCCLI = New LANBEZA.ctlTextBoxPlus
        Me.lblInfo28 = New System.Windows.Forms.Label
        Me.lblInfo19 = New System.Windows.Forms.Label
        Me.lblCCLIHeader = New System.Windows.Forms.Label
        Me.pnlSongSource = New System.Windows.Forms.Panel
        Me.cmdURL = New System.Windows.Forms.Button
        Me.txtURL = New LANBEZA.ctlTextBoxPlus
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTempo = New LANBEZA.ctlTextBoxPlus
        Me.lblTempo = New System.Windows.Forms.Label
        Me.txtNotes = New LANBEZA.ctlTextBoxPlus
        Me.lblInfo12 = New System.Windows.Forms.Label
        Me.txtOHNum = New LANBEZA.ctlTextBoxPlus
        Me.txtSongNum = New LANBEZA.ctlTextBoxPlus
        Me.txtSource = New LANBEZA.ctlTextBoxPlus
        Me.txtBeat = New LANBEZA.ctlTextBoxPlus
        Me.txtKey = New LANBEZA.ctlTextBoxPlus
        Me.cmdSongReference = New System.Windows.Forms.Button
        Me.txtReference = New LANBEZA.ctlTextBoxPlus
        Me.lblInfo9 = New System.Windows.Forms.Label
        Me.lblInfo6 = New System.Windows.Forms.Label
        Me.lblInfo7 = New System.Windows.Forms.Label
        Me.lblInfo8 = New System.Windows.Forms.Label
        Me.lblInfo11 = New System.Windows.Forms.Label
        Me.lblInfo10 = New System.Windows.Forms.Label
        Me.lblSourceReference = New System.Windows.Forms.Label
        Me.splNotes = New System.Windows.Forms.Splitter
        Me.pnlSongAuthor = New System.Windows.Forms.Panel
        Me.txtArranged = New LANBEZA.ctlTextBoxPlus
        Me.txtWords = New LANBEZA.ctlTextBoxPlus
        Me.txtComposer = New LANBEZA.ctlTextBoxPlus
        Me.txtCopyright = New LANBEZA.ctlTextBoxPlus
        Me.lblInfo2 = New System.Windows.Forms.Label
        Me.lblInfo3 = New System.Windows.Forms.Label
        Me.lblInfo4 = New System.Windows.Forms.Label
        Me.lblInfo5 = New System.Windows.Forms.Label
        Me.lblAuthor = New System.Windows.Forms.Label
        Me.pnlSongTitle = New System.Windows.Forms.Panel
        Me.txtTitle = New LANBEZA.ctlTextBoxPlus
        Me.lblInfo1 = New System.Windows.Forms.Label
        Me.lblSongDetails = New System.Windows.Forms.Label
        Me.tsSong = New LANBEZA.ctlTimeSelector
        Me.rtfDisplay = New System.Windows.Forms.RichTextBox
        Me.optLyricsView = New System.Windows.Forms.RadioButton
        Me.txtTranspose = New LANBEZA.ctlTextBoxPlus
        Me.txtChords = New LANBEZA.ctlTextBoxPlus
        Me.txtSongTiming = New LANBEZA.ctlTextBoxPlus
        Me.lblTiming = New System.Windows.Forms.Label
        Me.txtOHDOrder = New LANBEZA.ctlTextBoxPlus
        Me.lblInfo15 = New System.Windows.Forms.Label
        Me.lblSongLyrics = New System.Windows.Forms.Label
        Me.rtfWords = New System.Windows.Forms.RichTextBox
        Me.txtRTFOutline = New LANBEZA.ctlTextBoxPlus
        Me.optLyricsEdit = New System.Windows.Forms.RadioButton
        Me.lblLyrics = New System.Windows.Forms.Label
        Me.tbrSong = New System.Windows.Forms.ToolStrip
        Me.cmdSongNew = New System.Windows.Forms.ToolStripButton
        Me.cmdSongSave = New System.Windows.Forms.ToolStripButton
        Me.cmdSongDelete = New System.Windows.Forms.ToolStripButton
        Me.cmdSongGrouping = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuSongGroupAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSongGroupSep = New System.Windows.Forms.ToolStripSeparator
        Me.cmdSongBookmark = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdSongCopy = New System.Windows.Forms.ToolStripButton
        Me.cmdSongPaste = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdSongDisplay = New System.Windows.Forms.ToolStripButton
        Me.cmdSongPrint = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuSongPrintLyrics = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSongPrintChords = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdSongSpellCheck = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdSongAdd = New System.Windows.Forms.ToolStripButton
        Me.cmdSongAddGroup = New System.Windows.Forms.ToolStripDropDownButton
        Me.cmdSongAddBookmarked = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdSongCCLI = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuCCLIUpdateDigital = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCCLIUpdatePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCCLIUpdateRecord = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCCLIUpdateTranslation = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCCLIUpdateMusic = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdSongPerformed = New System.Windows.Forms.ToolStripButton
        Me.cmdSongAttach = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuSongAttachAddNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSongAttachSep = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSongAttachItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdSongChords = New System.Windows.Forms.ToolStripButton
        Me.cmdSongBackgrounds = New System.Windows.Forms.ToolStripButton
        Me.lblSongTitle = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlSong.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.pnlSongThemes.SuspendLayout()
        Me.pnlSongCCLI.SuspendLayout()
        CType(Me.udTranslation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udMusic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udRecord, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udDigital, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSongSource.SuspendLayout()
        Me.pnlSongAuthor.SuspendLayout()
        Me.pnlSongTitle.SuspendLayout()
        Me.tbrSong.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlSong
        '
        Me.pnlSong.Controls.Add(Me.SplitContainer4)
        Me.pnlSong.Controls.Add(Me.tbrSong)
        Me.pnlSong.Controls.Add(Me.lblHideMeetingDetails)
        Me.pnlSong.Controls.Add(Me.lblSongTitle)
        Me.pnlSong.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSong.Location = New System.Drawing.Point(0, 0)
        Me.pnlSong.Name = "pnlSong"
        Me.pnlSong.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlSong.Size = New System.Drawing.Size(701, 733)
        Me.pnlSong.TabIndex = 1
        '
        'lblHideMeetingDetails
        '
        Me.lblHideMeetingDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHideMeetingDetails.AutoSize = True
        Me.lblHideMeetingDetails.BackColor = System.Drawing.Color.Black
        Me.lblHideMeetingDetails.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblHideMeetingDetails.ForeColor = System.Drawing.Color.White
        Me.lblHideMeetingDetails.Image = CType(resources.GetObject("lblHideMeetingDetails.Image"), System.Drawing.Image)
        Me.lblHideMeetingDetails.Location = New System.Drawing.Point(675, 4)
        Me.lblHideMeetingDetails.Name = "lblHideMeetingDetails"
        Me.lblHideMeetingDetails.Size = New System.Drawing.Size(19, 13)
        Me.lblHideMeetingDetails.TabIndex = 85
        Me.lblHideMeetingDetails.Text = "    "
        '
        'SplitContainer4
        '
        Me.SplitContainer4.BackColor = System.Drawing.SystemColors.ControlDark
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(2, 47)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer4.Panel1.Controls.Add(Me.pnlSongThemes)
        Me.SplitContainer4.Panel1.Controls.Add(Me.pnlSongCCLI)
        Me.SplitContainer4.Panel1.Controls.Add(Me.pnlSongSource)
        Me.SplitContainer4.Panel1.Controls.Add(Me.pnlSongAuthor)
        Me.SplitContainer4.Panel1.Controls.Add(Me.pnlSongTitle)
        Me.SplitContainer4.Panel1.Controls.Add(Me.lblSongDetails)
        Me.SplitContainer4.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer4.Panel2.Controls.Add(Me.tsSong)
        Me.SplitContainer4.Panel2.Controls.Add(Me.rtfDisplay)
        Me.SplitContainer4.Panel2.Controls.Add(Me.optLyricsView)
        Me.SplitContainer4.Panel2.Controls.Add(Me.txtTranspose)
        Me.SplitContainer4.Panel2.Controls.Add(Me.txtChords)
        Me.SplitContainer4.Panel2.Controls.Add(Me.txtSongTiming)
        Me.SplitContainer4.Panel2.Controls.Add(Me.lblTiming)
        Me.SplitContainer4.Panel2.Controls.Add(Me.txtOHDOrder)
        Me.SplitContainer4.Panel2.Controls.Add(Me.lblInfo15)
        Me.SplitContainer4.Panel2.Controls.Add(Me.lblSongLyrics)
        Me.SplitContainer4.Panel2.Controls.Add(Me.rtfWords)
        Me.SplitContainer4.Panel2.Controls.Add(Me.txtRTFOutline)
        Me.SplitContainer4.Panel2.Controls.Add(Me.optLyricsEdit)
        Me.SplitContainer4.Panel2.Controls.Add(Me.lblLyrics)
        Me.SplitContainer4.Panel2.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.SplitContainer4.Size = New System.Drawing.Size(697, 684)
        Me.SplitContainer4.SplitterDistance = 348
        Me.SplitContainer4.TabIndex = 5
        Me.SplitContainer4.TabStop = False
        '
        'pnlSongThemes
        '
        Me.pnlSongThemes.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSongThemes.Controls.Add(Me.lnkEditThemes)
        Me.pnlSongThemes.Controls.Add(Me.lstDatesUsed)
        Me.pnlSongThemes.Controls.Add(Me.txtThemes)
        Me.pnlSongThemes.Controls.Add(Me.lblInfo14)
        Me.pnlSongThemes.Controls.Add(Me.lblInfo13)
        Me.pnlSongThemes.Controls.Add(Me.lblThemesUsage)
        Me.pnlSongThemes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSongThemes.Location = New System.Drawing.Point(0, 407)
        Me.pnlSongThemes.Name = "pnlSongThemes"
        Me.pnlSongThemes.Size = New System.Drawing.Size(346, 277)
        Me.pnlSongThemes.TabIndex = 93
        '
        'lnkEditThemes
        '
        Me.lnkEditThemes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkEditThemes.AutoSize = True
        Me.lnkEditThemes.Location = New System.Drawing.Point(318, 21)
        Me.lnkEditThemes.Name = "lnkEditThemes"
        Me.lnkEditThemes.Size = New System.Drawing.Size(25, 13)
        Me.lnkEditThemes.TabIndex = 96
        Me.lnkEditThemes.TabStop = True
        Me.lnkEditThemes.Text = "Edit"
        '
        'lstDatesUsed
        '
        Me.lstDatesUsed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstDatesUsed.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.lstDatesUsed.ExtraField = ""
        Me.lstDatesUsed.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDatesUsed.FormattingEnabled = True
        Me.lstDatesUsed.HighlightItem = -1
        Me.lstDatesUsed.IntegralHeight = False
        Me.lstDatesUsed.ItemHeight = 15
        Me.lstDatesUsed.ListDisplayExtra = Nothing
        Me.lstDatesUsed.Location = New System.Drawing.Point(3, 39)
        Me.lstDatesUsed.LyricEdit = False
        Me.lstDatesUsed.Name = "lstDatesUsed"
        Me.lstDatesUsed.PopupType = 5
        Me.lstDatesUsed.RecordList = Nothing
        Me.lstDatesUsed.Size = New System.Drawing.Size(119, 237)
        Me.lstDatesUsed.TabIndex = 92
        Me.ToolTip1.SetToolTip(Me.lstDatesUsed, "Lists all times person was involved in a meeting, and the role they played in the" & _
                " meeting")
        '
        'txtThemes
        '
        Me.txtThemes.AcceptsReturn = True
        Me.txtThemes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtThemes.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtThemes.BibleReference = False
        Me.txtThemes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtThemes.DataFieldName = Nothing
        Me.txtThemes.DateField = False
        Me.txtThemes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtThemes.Key = False
        Me.txtThemes.Location = New System.Drawing.Point(124, 39)
        Me.txtThemes.MaxLength = 0
        Me.txtThemes.Multiline = True
        Me.txtThemes.Name = "txtThemes"
        Me.txtThemes.NumberField = False
        Me.txtThemes.ReadOnly = True
        Me.txtThemes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtThemes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtThemes.Size = New System.Drawing.Size(219, 237)
        Me.txtThemes.TabIndex = 94
        Me.txtThemes.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtThemes, "General themes that are applicable to this song")
        Me.txtThemes.UseKeyboardShortCuts = True
        Me.txtThemes.WordWrap = False
        '
        'lblInfo14
        '
        Me.lblInfo14.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo14.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo14.Location = New System.Drawing.Point(121, 21)
        Me.lblInfo14.Name = "lblInfo14"
        Me.lblInfo14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo14.Size = New System.Drawing.Size(91, 17)
        Me.lblInfo14.TabIndex = 93
        Me.lblInfo14.Text = "Themes"
        '
        'lblInfo13
        '
        Me.lblInfo13.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo13.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo13.Location = New System.Drawing.Point(2, 21)
        Me.lblInfo13.Name = "lblInfo13"
        Me.lblInfo13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo13.Size = New System.Drawing.Size(91, 17)
        Me.lblInfo13.TabIndex = 91
        Me.lblInfo13.Text = "Dates used"
        '
        'lblThemesUsage
        '
        Me.lblThemesUsage.BackColor = System.Drawing.Color.DimGray
        Me.lblThemesUsage.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblThemesUsage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThemesUsage.ForeColor = System.Drawing.Color.White
        Me.lblThemesUsage.Image = CType(resources.GetObject("lblThemesUsage.Image"), System.Drawing.Image)
        Me.lblThemesUsage.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblThemesUsage.Location = New System.Drawing.Point(0, 0)
        Me.lblThemesUsage.Name = "lblThemesUsage"
        Me.lblThemesUsage.Size = New System.Drawing.Size(346, 17)
        Me.lblThemesUsage.TabIndex = 9
        Me.lblThemesUsage.Tag = "-1"
        Me.lblThemesUsage.Text = "Usage/Themes"
        Me.lblThemesUsage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSongCCLI
        '
        Me.pnlSongCCLI.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSongCCLI.Controls.Add(Me.lblCCLITranslation)
        Me.pnlSongCCLI.Controls.Add(Me.lblCCLIMusic)
        Me.pnlSongCCLI.Controls.Add(Me.lblCCLIRecord)
        Me.pnlSongCCLI.Controls.Add(Me.lblCCLIPrint)
        Me.pnlSongCCLI.Controls.Add(Me.lblCCLIDigital)
        Me.pnlSongCCLI.Controls.Add(Me.udTranslation)
        Me.pnlSongCCLI.Controls.Add(Me.udMusic)
        Me.pnlSongCCLI.Controls.Add(Me.udPrint)
        Me.pnlSongCCLI.Controls.Add(Me.udRecord)
        Me.pnlSongCCLI.Controls.Add(Me.udDigital)
        Me.pnlSongCCLI.Controls.Add(Me.chkCCLIReported)
        Me.pnlSongCCLI.Controls.Add(Me.txtCCLI)
        Me.pnlSongCCLI.Controls.Add(Me.lblInfo28)
        Me.pnlSongCCLI.Controls.Add(Me.lblInfo19)
        Me.pnlSongCCLI.Controls.Add(Me.lblCCLIHeader)
        Me.pnlSongCCLI.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSongCCLI.Location = New System.Drawing.Point(0, 321)
        Me.pnlSongCCLI.Name = "pnlSongCCLI"
        Me.pnlSongCCLI.Size = New System.Drawing.Size(346, 86)
        Me.pnlSongCCLI.TabIndex = 94
        '
        'lblCCLITranslation
        '
        Me.lblCCLITranslation.AutoSize = True
        Me.lblCCLITranslation.BackColor = System.Drawing.Color.Transparent
        Me.lblCCLITranslation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCCLITranslation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCCLITranslation.Location = New System.Drawing.Point(191, 44)
        Me.lblCCLITranslation.Name = "lblCCLITranslation"
        Me.lblCCLITranslation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCCLITranslation.Size = New System.Drawing.Size(40, 13)
        Me.lblCCLITranslation.TabIndex = 104
        Me.lblCCLITranslation.Text = "Translt"
        '
        'lblCCLIMusic
        '
        Me.lblCCLIMusic.AutoSize = True
        Me.lblCCLIMusic.BackColor = System.Drawing.Color.Transparent
        Me.lblCCLIMusic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCCLIMusic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCCLIMusic.Location = New System.Drawing.Point(237, 44)
        Me.lblCCLIMusic.Name = "lblCCLIMusic"
        Me.lblCCLIMusic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCCLIMusic.Size = New System.Drawing.Size(33, 13)
        Me.lblCCLIMusic.TabIndex = 103
        Me.lblCCLIMusic.Text = "Music"
        '
        'lblCCLIRecord
        '
        Me.lblCCLIRecord.AutoSize = True
        Me.lblCCLIRecord.BackColor = System.Drawing.Color.Transparent
        Me.lblCCLIRecord.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCCLIRecord.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCCLIRecord.Location = New System.Drawing.Point(148, 44)
        Me.lblCCLIRecord.Name = "lblCCLIRecord"
        Me.lblCCLIRecord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCCLIRecord.Size = New System.Drawing.Size(41, 13)
        Me.lblCCLIRecord.TabIndex = 102
        Me.lblCCLIRecord.Text = "Record"
        '
        'lblCCLIPrint
        '
        Me.lblCCLIPrint.AutoSize = True
        Me.lblCCLIPrint.BackColor = System.Drawing.Color.Transparent
        Me.lblCCLIPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCCLIPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCCLIPrint.Location = New System.Drawing.Point(103, 44)
        Me.lblCCLIPrint.Name = "lblCCLIPrint"
        Me.lblCCLIPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCCLIPrint.Size = New System.Drawing.Size(29, 13)
        Me.lblCCLIPrint.TabIndex = 101
        Me.lblCCLIPrint.Text = "Print"
        '
        'lblCCLIDigital
        '
        Me.lblCCLIDigital.AutoSize = True
        Me.lblCCLIDigital.BackColor = System.Drawing.Color.Transparent
        Me.lblCCLIDigital.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCCLIDigital.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCCLIDigital.Location = New System.Drawing.Point(59, 44)
        Me.lblCCLIDigital.Name = "lblCCLIDigital"
        Me.lblCCLIDigital.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCCLIDigital.Size = New System.Drawing.Size(36, 13)
        Me.lblCCLIDigital.TabIndex = 100
        Me.lblCCLIDigital.Text = "Digital"
        '
        'udTranslation
        '
        Me.udTranslation.Location = New System.Drawing.Point(194, 62)
        Me.udTranslation.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.udTranslation.Name = "udTranslation"
        Me.udTranslation.Size = New System.Drawing.Size(38, 21)
        Me.udTranslation.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.udTranslation, "The number of translationss made of this song")
        '
        'udMusic
        '
        Me.udMusic.Location = New System.Drawing.Point(238, 62)
        Me.udMusic.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.udMusic.Name = "udMusic"
        Me.udMusic.Size = New System.Drawing.Size(38, 21)
        Me.udMusic.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.udMusic, "The number of music sheet copies made of this song")
        '
        'udPrint
        '
        Me.udPrint.Location = New System.Drawing.Point(106, 62)
        Me.udPrint.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.udPrint.Name = "udPrint"
        Me.udPrint.Size = New System.Drawing.Size(38, 21)
        Me.udPrint.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.udPrint, "The number of printed copies made of this song")
        '
        'udRecord
        '
        Me.udRecord.Location = New System.Drawing.Point(150, 62)
        Me.udRecord.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.udRecord.Name = "udRecord"
        Me.udRecord.Size = New System.Drawing.Size(38, 21)
        Me.udRecord.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.udRecord, "The number of recordings made of this song")
        '
        'udDigital
        '
        Me.udDigital.Location = New System.Drawing.Point(62, 62)
        Me.udDigital.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.udDigital.Name = "udDigital"
        Me.udDigital.Size = New System.Drawing.Size(38, 21)
        Me.udDigital.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.udDigital, "The number of digital copies made of this song.")
        '
        'chkCCLIReported
        '
        Me.chkCCLIReported.AutoSize = True
        Me.chkCCLIReported.BackColor = System.Drawing.SystemColors.Control
        Me.chkCCLIReported.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCCLIReported.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCCLIReported.Location = New System.Drawing.Point(146, 22)
        Me.chkCCLIReported.Name = "chkCCLIReported"
        Me.chkCCLIReported.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCCLIReported.Size = New System.Drawing.Size(71, 17)
        Me.chkCCLIReported.TabIndex = 17
        Me.chkCCLIReported.Text = "Reported"
        Me.ToolTip1.SetToolTip(Me.chkCCLIReported, "Indicates that the usage data has been reported to CCLI")
        Me.chkCCLIReported.UseVisualStyleBackColor = False
        Me.chkCCLIReported.Visible = False
        '
        'txtCCLI
        '
        Me.txtCCLI.AcceptsReturn = True
        Me.txtCCLI.BackColor = System.Drawing.SystemColors.Window
        Me.txtCCLI.BibleReference = False
        Me.txtCCLI.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCCLI.DataFieldName = Nothing
        Me.txtCCLI.DateField = False
        Me.txtCCLI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCCLI.Key = False
        Me.txtCCLI.Location = New System.Drawing.Point(62, 20)
        Me.txtCCLI.MaxLength = 12
        Me.txtCCLI.Name = "txtCCLI"
        Me.txtCCLI.NumberField = False
        Me.txtCCLI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCCLI.Size = New System.Drawing.Size(65, 21)
        Me.txtCCLI.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.txtCCLI, "The CCLI reference number for this song")
        Me.txtCCLI.UseKeyboardShortCuts = True
        '
        'lblInfo28
        '
        Me.lblInfo28.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo28.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo28.Location = New System.Drawing.Point(3, 23)
        Me.lblInfo28.Name = "lblInfo28"
        Me.lblInfo28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo28.Size = New System.Drawing.Size(43, 13)
        Me.lblInfo28.TabIndex = 90
        Me.lblInfo28.Text = "Ref"
        '
        'lblInfo19
        '
        Me.lblInfo19.AutoSize = True
        Me.lblInfo19.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo19.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo19.Location = New System.Drawing.Point(3, 44)
        Me.lblInfo19.Name = "lblInfo19"
        Me.lblInfo19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo19.Size = New System.Drawing.Size(39, 13)
        Me.lblInfo19.TabIndex = 91
        Me.lblInfo19.Text = "Copies"
        '
        'lblCCLIHeader
        '
        Me.lblCCLIHeader.BackColor = System.Drawing.Color.DimGray
        Me.lblCCLIHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCCLIHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCCLIHeader.ForeColor = System.Drawing.Color.White
        Me.lblCCLIHeader.Image = CType(resources.GetObject("lblCCLIHeader.Image"), System.Drawing.Image)
        Me.lblCCLIHeader.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCCLIHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblCCLIHeader.Name = "lblCCLIHeader"
        Me.lblCCLIHeader.Size = New System.Drawing.Size(346, 17)
        Me.lblCCLIHeader.TabIndex = 86
        Me.lblCCLIHeader.Tag = "-1"
        Me.lblCCLIHeader.Text = "CCLI"
        Me.lblCCLIHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSongSource
        '
        Me.pnlSongSource.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSongSource.Controls.Add(Me.cmdURL)
        Me.pnlSongSource.Controls.Add(Me.txtURL)
        Me.pnlSongSource.Controls.Add(Me.Label1)
        Me.pnlSongSource.Controls.Add(Me.txtTempo)
        Me.pnlSongSource.Controls.Add(Me.lblTempo)
        Me.pnlSongSource.Controls.Add(Me.txtNotes)
        Me.pnlSongSource.Controls.Add(Me.lblInfo12)
        Me.pnlSongSource.Controls.Add(Me.txtOHNum)
        Me.pnlSongSource.Controls.Add(Me.txtSongNum)
        Me.pnlSongSource.Controls.Add(Me.txtSource)
        Me.pnlSongSource.Controls.Add(Me.txtBeat)
        Me.pnlSongSource.Controls.Add(Me.txtKey)
        Me.pnlSongSource.Controls.Add(Me.cmdSongReference)
        Me.pnlSongSource.Controls.Add(Me.txtReference)
        Me.pnlSongSource.Controls.Add(Me.lblInfo9)
        Me.pnlSongSource.Controls.Add(Me.lblInfo6)
        Me.pnlSongSource.Controls.Add(Me.lblInfo7)
        Me.pnlSongSource.Controls.Add(Me.lblInfo8)
        Me.pnlSongSource.Controls.Add(Me.lblInfo11)
        Me.pnlSongSource.Controls.Add(Me.lblInfo10)
        Me.pnlSongSource.Controls.Add(Me.lblSourceReference)
        Me.pnlSongSource.Controls.Add(Me.splNotes)
        Me.pnlSongSource.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSongSource.Location = New System.Drawing.Point(0, 160)
        Me.pnlSongSource.Name = "pnlSongSource"
        Me.pnlSongSource.Size = New System.Drawing.Size(346, 161)
        Me.pnlSongSource.TabIndex = 92
        '
        'cmdURL
        '
        Me.cmdURL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdURL.BackColor = System.Drawing.SystemColors.Control
        Me.cmdURL.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdURL.Enabled = False
        Me.cmdURL.FlatAppearance.BorderSize = 0
        Me.cmdURL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdURL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdURL.Image = CType(resources.GetObject("cmdURL.Image"), System.Drawing.Image)
        Me.cmdURL.Location = New System.Drawing.Point(316, 116)
        Me.cmdURL.Name = "cmdURL"
        Me.cmdURL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdURL.Size = New System.Drawing.Size(27, 21)
        Me.cmdURL.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.cmdURL, "Go to URL in browser")
        Me.cmdURL.UseVisualStyleBackColor = False
        '
        'txtURL
        '
        Me.txtURL.AcceptsReturn = True
        Me.txtURL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtURL.BackColor = System.Drawing.SystemColors.Window
        Me.txtURL.BibleReference = False
        Me.txtURL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtURL.DataFieldName = Nothing
        Me.txtURL.DateField = False
        Me.txtURL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtURL.Key = False
        Me.txtURL.Location = New System.Drawing.Point(62, 116)
        Me.txtURL.MaxLength = 500
        Me.txtURL.Name = "txtURL"
        Me.txtURL.NumberField = False
        Me.txtURL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtURL.Size = New System.Drawing.Size(251, 21)
        Me.txtURL.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.txtURL, "A web link to a resource related to this song (eg on YouTube).  You should includ" & _
                "e the ""http://"" prefix.")
        Me.txtURL.UseKeyboardShortCuts = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(3, 119)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(53, 17)
        Me.Label1.TabIndex = 105
        Me.Label1.Text = "URL"
        '
        'txtTempo
        '
        Me.txtTempo.AcceptsReturn = True
        Me.txtTempo.BackColor = System.Drawing.SystemColors.Window
        Me.txtTempo.BibleReference = False
        Me.txtTempo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTempo.DataFieldName = Nothing
        Me.txtTempo.DateField = False
        Me.txtTempo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTempo.Key = False
        Me.txtTempo.Location = New System.Drawing.Point(150, 91)
        Me.txtTempo.MaxLength = 20
        Me.txtTempo.Name = "txtTempo"
        Me.txtTempo.NumberField = False
        Me.txtTempo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTempo.Size = New System.Drawing.Size(41, 21)
        Me.txtTempo.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txtTempo, "The tempo of the song (eg 80)")
        Me.txtTempo.UseKeyboardShortCuts = True
        '
        'lblTempo
        '
        Me.lblTempo.BackColor = System.Drawing.SystemColors.Control
        Me.lblTempo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTempo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTempo.Location = New System.Drawing.Point(110, 94)
        Me.lblTempo.Name = "lblTempo"
        Me.lblTempo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTempo.Size = New System.Drawing.Size(67, 17)
        Me.lblTempo.TabIndex = 102
        Me.lblTempo.Text = "Tempo"
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNotes.BackColor = System.Drawing.SystemColors.Window
        Me.txtNotes.BibleReference = False
        Me.txtNotes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNotes.DataFieldName = Nothing
        Me.txtNotes.DateField = False
        Me.txtNotes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNotes.Key = False
        Me.txtNotes.Location = New System.Drawing.Point(62, 141)
        Me.txtNotes.MaxLength = 0
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.NumberField = False
        Me.txtNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(281, 19)
        Me.txtNotes.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.txtNotes, "Any additional notes related to this song")
        Me.txtNotes.UseKeyboardShortCuts = True
        '
        'lblInfo12
        '
        Me.lblInfo12.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo12.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo12.Location = New System.Drawing.Point(3, 144)
        Me.lblInfo12.Name = "lblInfo12"
        Me.lblInfo12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo12.Size = New System.Drawing.Size(43, 17)
        Me.lblInfo12.TabIndex = 100
        Me.lblInfo12.Text = "Notes"
        '
        'txtOHNum
        '
        Me.txtOHNum.AcceptsReturn = True
        Me.txtOHNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOHNum.BackColor = System.Drawing.SystemColors.Window
        Me.txtOHNum.BibleReference = False
        Me.txtOHNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOHNum.DataFieldName = Nothing
        Me.txtOHNum.DateField = False
        Me.txtOHNum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOHNum.Key = False
        Me.txtOHNum.Location = New System.Drawing.Point(302, 41)
        Me.txtOHNum.MaxLength = 5
        Me.txtOHNum.Name = "txtOHNum"
        Me.txtOHNum.NumberField = False
        Me.txtOHNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOHNum.Size = New System.Drawing.Size(41, 21)
        Me.txtOHNum.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txtOHNum, "The external reference number being used for this song (eg. for an overhead trans" & _
                "parency)")
        Me.txtOHNum.UseKeyboardShortCuts = True
        '
        'txtSongNum
        '
        Me.txtSongNum.AcceptsReturn = True
        Me.txtSongNum.BackColor = System.Drawing.SystemColors.Window
        Me.txtSongNum.BibleReference = False
        Me.txtSongNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSongNum.DataFieldName = Nothing
        Me.txtSongNum.DateField = False
        Me.txtSongNum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSongNum.Key = False
        Me.txtSongNum.Location = New System.Drawing.Point(62, 41)
        Me.txtSongNum.MaxLength = 5
        Me.txtSongNum.Name = "txtSongNum"
        Me.txtSongNum.NumberField = False
        Me.txtSongNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSongNum.Size = New System.Drawing.Size(41, 21)
        Me.txtSongNum.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtSongNum, "The number of the song in the source")
        Me.txtSongNum.UseKeyboardShortCuts = True
        '
        'txtSource
        '
        Me.txtSource.AcceptsReturn = True
        Me.txtSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSource.BackColor = System.Drawing.SystemColors.Window
        Me.txtSource.BibleReference = False
        Me.txtSource.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSource.DataFieldName = Nothing
        Me.txtSource.DateField = False
        Me.txtSource.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSource.Key = False
        Me.txtSource.Location = New System.Drawing.Point(62, 20)
        Me.txtSource.MaxLength = 50
        Me.txtSource.Name = "txtSource"
        Me.txtSource.NumberField = False
        Me.txtSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSource.Size = New System.Drawing.Size(281, 21)
        Me.txtSource.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtSource, "The source of this song (ie. the name of the song book it came from)")
        Me.txtSource.UseKeyboardShortCuts = True
        '
        'txtBeat
        '
        Me.txtBeat.AcceptsReturn = True
        Me.txtBeat.AutoCompleteCustomSource.AddRange(New String() {"4/4", "3/4", "2/4", "6/8", "2/2"})
        Me.txtBeat.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtBeat.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtBeat.BackColor = System.Drawing.SystemColors.Window
        Me.txtBeat.BibleReference = False
        Me.txtBeat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBeat.DataFieldName = Nothing
        Me.txtBeat.DateField = False
        Me.txtBeat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBeat.Key = False
        Me.txtBeat.Location = New System.Drawing.Point(237, 91)
        Me.txtBeat.MaxLength = 5
        Me.txtBeat.Name = "txtBeat"
        Me.txtBeat.NumberField = False
        Me.txtBeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBeat.Size = New System.Drawing.Size(41, 21)
        Me.txtBeat.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.txtBeat, "The beat, or timing, of the song (eg 4/4, 3/4)")
        Me.txtBeat.UseKeyboardShortCuts = True
        '
        'txtKey
        '
        Me.txtKey.AcceptsReturn = True
        Me.txtKey.AutoCompleteCustomSource.AddRange(New String() {"A", "Am", "A#", "A#m", "B", "Bm", "B#", "B#m", "C", "Cm", "C#", "C#m", "D", "Dm", "D#", "D#m", "E", "Em", "E#", "E#m", "F", "Fm", "F#", "F#m", "G", "Gm", "G#", "G#m"})
        Me.txtKey.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtKey.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtKey.BackColor = System.Drawing.SystemColors.Window
        Me.txtKey.BibleReference = False
        Me.txtKey.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKey.DataFieldName = Nothing
        Me.txtKey.DateField = False
        Me.txtKey.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKey.Key = True
        Me.txtKey.Location = New System.Drawing.Point(62, 91)
        Me.txtKey.MaxLength = 3
        Me.txtKey.Name = "txtKey"
        Me.txtKey.NumberField = False
        Me.txtKey.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKey.Size = New System.Drawing.Size(41, 21)
        Me.txtKey.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.txtKey, "The key of the song (double click to display a helper dialog)")
        Me.txtKey.UseKeyboardShortCuts = True
        '
        'cmdSongReference
        '
        Me.cmdSongReference.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSongReference.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSongReference.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSongReference.Enabled = False
        Me.cmdSongReference.FlatAppearance.BorderSize = 0
        Me.cmdSongReference.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSongReference.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSongReference.Image = CType(resources.GetObject("cmdSongReference.Image"), System.Drawing.Image)
        Me.cmdSongReference.Location = New System.Drawing.Point(316, 66)
        Me.cmdSongReference.Name = "cmdSongReference"
        Me.cmdSongReference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSongReference.Size = New System.Drawing.Size(27, 21)
        Me.cmdSongReference.TabIndex = 11
        Me.cmdSongReference.UseVisualStyleBackColor = False
        Me.cmdSongReference.Visible = False
        '
        'txtReference
        '
        Me.txtReference.AcceptsReturn = True
        Me.txtReference.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReference.BackColor = System.Drawing.SystemColors.Window
        Me.txtReference.BibleReference = True
        Me.txtReference.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReference.DataFieldName = Nothing
        Me.txtReference.DateField = False
        Me.txtReference.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReference.Key = False
        Me.txtReference.Location = New System.Drawing.Point(62, 66)
        Me.txtReference.MaxLength = 200
        Me.txtReference.Name = "txtReference"
        Me.txtReference.NumberField = False
        Me.txtReference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReference.Size = New System.Drawing.Size(281, 21)
        Me.txtReference.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.txtReference, "Bible references applicable to this song")
        Me.txtReference.UseKeyboardShortCuts = True
        '
        'lblInfo9
        '
        Me.lblInfo9.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblInfo9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo9.Location = New System.Drawing.Point(3, 69)
        Me.lblInfo9.Name = "lblInfo9"
        Me.lblInfo9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo9.Size = New System.Drawing.Size(63, 17)
        Me.lblInfo9.TabIndex = 92
        Me.lblInfo9.Text = "Bible Ref"
        '
        'lblInfo6
        '
        Me.lblInfo6.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo6.Location = New System.Drawing.Point(3, 23)
        Me.lblInfo6.Name = "lblInfo6"
        Me.lblInfo6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo6.Size = New System.Drawing.Size(53, 17)
        Me.lblInfo6.TabIndex = 86
        Me.lblInfo6.Text = "Source"
        '
        'lblInfo7
        '
        Me.lblInfo7.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo7.Location = New System.Drawing.Point(3, 44)
        Me.lblInfo7.Name = "lblInfo7"
        Me.lblInfo7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo7.Size = New System.Drawing.Size(55, 17)
        Me.lblInfo7.TabIndex = 88
        Me.lblInfo7.Text = "Song #"
        '
        'lblInfo8
        '
        Me.lblInfo8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo8.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo8.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo8.Location = New System.Drawing.Point(228, 44)
        Me.lblInfo8.Name = "lblInfo8"
        Me.lblInfo8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo8.Size = New System.Drawing.Size(77, 17)
        Me.lblInfo8.TabIndex = 91
        Me.lblInfo8.Text = "Overhead #"
        '
        'lblInfo11
        '
        Me.lblInfo11.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo11.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo11.Location = New System.Drawing.Point(199, 94)
        Me.lblInfo11.Name = "lblInfo11"
        Me.lblInfo11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo11.Size = New System.Drawing.Size(67, 17)
        Me.lblInfo11.TabIndex = 98
        Me.lblInfo11.Text = "Beat"
        '
        'lblInfo10
        '
        Me.lblInfo10.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblInfo10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo10.Location = New System.Drawing.Point(3, 94)
        Me.lblInfo10.Name = "lblInfo10"
        Me.lblInfo10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo10.Size = New System.Drawing.Size(43, 17)
        Me.lblInfo10.TabIndex = 95
        Me.lblInfo10.Text = "Key"
        '
        'lblSourceReference
        '
        Me.lblSourceReference.BackColor = System.Drawing.Color.DimGray
        Me.lblSourceReference.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSourceReference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSourceReference.ForeColor = System.Drawing.Color.White
        Me.lblSourceReference.Image = CType(resources.GetObject("lblSourceReference.Image"), System.Drawing.Image)
        Me.lblSourceReference.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSourceReference.Location = New System.Drawing.Point(0, 0)
        Me.lblSourceReference.Name = "lblSourceReference"
        Me.lblSourceReference.Size = New System.Drawing.Size(346, 17)
        Me.lblSourceReference.TabIndex = 8
        Me.lblSourceReference.Tag = "-1"
        Me.lblSourceReference.Text = "Source/Reference/Notes"
        Me.lblSourceReference.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'splNotes
        '
        Me.splNotes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splNotes.Location = New System.Drawing.Point(0, 158)
        Me.splNotes.Name = "splNotes"
        Me.splNotes.Size = New System.Drawing.Size(346, 3)
        Me.splNotes.TabIndex = 103
        Me.splNotes.TabStop = False
        '
        'pnlSongAuthor
        '
        Me.pnlSongAuthor.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSongAuthor.Controls.Add(Me.txtArranged)
        Me.pnlSongAuthor.Controls.Add(Me.txtWords)
        Me.pnlSongAuthor.Controls.Add(Me.txtComposer)
        Me.pnlSongAuthor.Controls.Add(Me.txtCopyright)
        Me.pnlSongAuthor.Controls.Add(Me.lblInfo2)
        Me.pnlSongAuthor.Controls.Add(Me.lblInfo3)
        Me.pnlSongAuthor.Controls.Add(Me.lblInfo4)
        Me.pnlSongAuthor.Controls.Add(Me.lblInfo5)
        Me.pnlSongAuthor.Controls.Add(Me.lblAuthor)
        Me.pnlSongAuthor.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSongAuthor.Location = New System.Drawing.Point(0, 49)
        Me.pnlSongAuthor.Name = "pnlSongAuthor"
        Me.pnlSongAuthor.Size = New System.Drawing.Size(346, 111)
        Me.pnlSongAuthor.TabIndex = 91
        '
        'txtArranged
        '
        Me.txtArranged.AcceptsReturn = True
        Me.txtArranged.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtArranged.BackColor = System.Drawing.SystemColors.Window
        Me.txtArranged.BibleReference = False
        Me.txtArranged.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArranged.DataFieldName = Nothing
        Me.txtArranged.DateField = False
        Me.txtArranged.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArranged.Key = False
        Me.txtArranged.Location = New System.Drawing.Point(62, 62)
        Me.txtArranged.MaxLength = 100
        Me.txtArranged.Name = "txtArranged"
        Me.txtArranged.NumberField = False
        Me.txtArranged.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArranged.Size = New System.Drawing.Size(281, 21)
        Me.txtArranged.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtArranged, "The arranger of the song (if different to the music author)")
        Me.txtArranged.UseKeyboardShortCuts = True
        '
        'txtWords
        '
        Me.txtWords.AcceptsReturn = True
        Me.txtWords.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWords.BackColor = System.Drawing.SystemColors.Window
        Me.txtWords.BibleReference = False
        Me.txtWords.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWords.DataFieldName = Nothing
        Me.txtWords.DateField = False
        Me.txtWords.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWords.Key = False
        Me.txtWords.Location = New System.Drawing.Point(62, 41)
        Me.txtWords.MaxLength = 100
        Me.txtWords.Name = "txtWords"
        Me.txtWords.NumberField = False
        Me.txtWords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWords.Size = New System.Drawing.Size(281, 21)
        Me.txtWords.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtWords, "The author of the words (if different to the music author)")
        Me.txtWords.UseKeyboardShortCuts = True
        '
        'txtComposer
        '
        Me.txtComposer.AcceptsReturn = True
        Me.txtComposer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComposer.BackColor = System.Drawing.SystemColors.Window
        Me.txtComposer.BibleReference = False
        Me.txtComposer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComposer.DataFieldName = Nothing
        Me.txtComposer.DateField = False
        Me.txtComposer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComposer.Key = False
        Me.txtComposer.Location = New System.Drawing.Point(62, 20)
        Me.txtComposer.MaxLength = 100
        Me.txtComposer.Name = "txtComposer"
        Me.txtComposer.NumberField = False
        Me.txtComposer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComposer.Size = New System.Drawing.Size(281, 21)
        Me.txtComposer.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtComposer, "The author of the music")
        Me.txtComposer.UseKeyboardShortCuts = True
        '
        'txtCopyright
        '
        Me.txtCopyright.AcceptsReturn = True
        Me.txtCopyright.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCopyright.BackColor = System.Drawing.SystemColors.Window
        Me.txtCopyright.BibleReference = False
        Me.txtCopyright.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCopyright.DataFieldName = Nothing
        Me.txtCopyright.DateField = False
        Me.txtCopyright.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCopyright.Key = False
        Me.txtCopyright.Location = New System.Drawing.Point(62, 87)
        Me.txtCopyright.MaxLength = 255
        Me.txtCopyright.Name = "txtCopyright"
        Me.txtCopyright.NumberField = False
        Me.txtCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCopyright.Size = New System.Drawing.Size(281, 21)
        Me.txtCopyright.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtCopyright, "Copyright information for this song (use CTRL+Q to insert a copyright symbol)")
        Me.txtCopyright.UseKeyboardShortCuts = True
        '
        'lblInfo2
        '
        Me.lblInfo2.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo2.Location = New System.Drawing.Point(3, 23)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo2.Size = New System.Drawing.Size(53, 17)
        Me.lblInfo2.TabIndex = 76
        Me.lblInfo2.Text = "Music"
        '
        'lblInfo3
        '
        Me.lblInfo3.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo3.Location = New System.Drawing.Point(3, 44)
        Me.lblInfo3.Name = "lblInfo3"
        Me.lblInfo3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo3.Size = New System.Drawing.Size(55, 17)
        Me.lblInfo3.TabIndex = 78
        Me.lblInfo3.Text = "Words"
        '
        'lblInfo4
        '
        Me.lblInfo4.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo4.Location = New System.Drawing.Point(3, 65)
        Me.lblInfo4.Name = "lblInfo4"
        Me.lblInfo4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo4.Size = New System.Drawing.Size(61, 17)
        Me.lblInfo4.TabIndex = 81
        Me.lblInfo4.Text = "Arranger"
        '
        'lblInfo5
        '
        Me.lblInfo5.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo5.Location = New System.Drawing.Point(3, 90)
        Me.lblInfo5.Name = "lblInfo5"
        Me.lblInfo5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo5.Size = New System.Drawing.Size(63, 17)
        Me.lblInfo5.TabIndex = 83
        Me.lblInfo5.Text = "Copyright"
        '
        'lblAuthor
        '
        Me.lblAuthor.BackColor = System.Drawing.Color.DimGray
        Me.lblAuthor.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblAuthor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuthor.ForeColor = System.Drawing.Color.White
        Me.lblAuthor.Image = CType(resources.GetObject("lblAuthor.Image"), System.Drawing.Image)
        Me.lblAuthor.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAuthor.Location = New System.Drawing.Point(0, 0)
        Me.lblAuthor.Name = "lblAuthor"
        Me.lblAuthor.Size = New System.Drawing.Size(346, 17)
        Me.lblAuthor.TabIndex = 7
        Me.lblAuthor.Tag = "-1"
        Me.lblAuthor.Text = "Author/Copyright"
        Me.lblAuthor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSongTitle
        '
        Me.pnlSongTitle.Controls.Add(Me.txtTitle)
        Me.pnlSongTitle.Controls.Add(Me.lblInfo1)
        Me.pnlSongTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSongTitle.Location = New System.Drawing.Point(0, 20)
        Me.pnlSongTitle.Name = "pnlSongTitle"
        Me.pnlSongTitle.Size = New System.Drawing.Size(346, 29)
        Me.pnlSongTitle.TabIndex = 90
        '
        'txtTitle
        '
        Me.txtTitle.AcceptsReturn = True
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtTitle.BibleReference = False
        Me.txtTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTitle.DataFieldName = Nothing
        Me.txtTitle.DateField = False
        Me.txtTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTitle.Key = False
        Me.txtTitle.Location = New System.Drawing.Point(62, 3)
        Me.txtTitle.MaxLength = 50
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.NumberField = False
        Me.txtTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTitle.Size = New System.Drawing.Size(282, 21)
        Me.txtTitle.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtTitle, "The title of the song")
        Me.txtTitle.UseKeyboardShortCuts = True
        '
        'lblInfo1
        '
        Me.lblInfo1.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo1.Location = New System.Drawing.Point(3, 6)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo1.Size = New System.Drawing.Size(41, 17)
        Me.lblInfo1.TabIndex = 60
        Me.lblInfo1.Text = "Title"
        '
        'lblSongDetails
        '
        Me.lblSongDetails.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblSongDetails.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSongDetails.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSongDetails.ForeColor = System.Drawing.Color.Black
        Me.lblSongDetails.Location = New System.Drawing.Point(0, 0)
        Me.lblSongDetails.Name = "lblSongDetails"
        Me.lblSongDetails.Size = New System.Drawing.Size(346, 20)
        Me.lblSongDetails.TabIndex = 6
        Me.lblSongDetails.Text = "Details"
        Me.lblSongDetails.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsSong
        '
        Me.tsSong.Location = New System.Drawing.Point(95, 27)
        Me.tsSong.Margin = New System.Windows.Forms.Padding(4)
        Me.tsSong.Name = "tsSong"
        Me.tsSong.Size = New System.Drawing.Size(49, 57)
        Me.tsSong.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.tsSong, "Allows a specific time to be allocated to the song (used in enhanced meetings)")
        Me.tsSong.Value = "00:00:00"
        Me.tsSong.Visible = False
        '
        'rtfDisplay
        '
        Me.rtfDisplay.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfDisplay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfDisplay.HideSelection = False
        Me.rtfDisplay.Location = New System.Drawing.Point(8, 92)
        Me.rtfDisplay.Name = "rtfDisplay"
        Me.rtfDisplay.ReadOnly = True
        Me.rtfDisplay.Size = New System.Drawing.Size(333, 585)
        Me.rtfDisplay.TabIndex = 29
        Me.rtfDisplay.Text = ""
        Me.rtfDisplay.Visible = False
        '
        'optLyricsView
        '
        Me.optLyricsView.AutoSize = True
        Me.optLyricsView.Location = New System.Drawing.Point(151, 69)
        Me.optLyricsView.Name = "optLyricsView"
        Me.optLyricsView.Size = New System.Drawing.Size(47, 17)
        Me.optLyricsView.TabIndex = 27
        Me.optLyricsView.Text = "View"
        Me.optLyricsView.UseVisualStyleBackColor = True
        '
        'txtTranspose
        '
        Me.txtTranspose.BibleReference = False
        Me.txtTranspose.DataFieldName = Nothing
        Me.txtTranspose.DateField = False
        Me.txtTranspose.Key = False
        Me.txtTranspose.Location = New System.Drawing.Point(49, 108)
        Me.txtTranspose.Name = "txtTranspose"
        Me.txtTranspose.NumberField = False
        Me.txtTranspose.Size = New System.Drawing.Size(100, 21)
        Me.txtTranspose.TabIndex = 46
        Me.txtTranspose.UseKeyboardShortCuts = True
        Me.txtTranspose.Visible = False
        '
        'txtChords
        '
        Me.txtChords.BibleReference = False
        Me.txtChords.DataFieldName = Nothing
        Me.txtChords.DateField = False
        Me.txtChords.Key = False
        Me.txtChords.Location = New System.Drawing.Point(49, 139)
        Me.txtChords.Multiline = True
        Me.txtChords.Name = "txtChords"
        Me.txtChords.NumberField = False
        Me.txtChords.Size = New System.Drawing.Size(100, 20)
        Me.txtChords.TabIndex = 45
        Me.txtChords.UseKeyboardShortCuts = True
        Me.txtChords.Visible = False
        '
        'txtSongTiming
        '
        Me.txtSongTiming.BibleReference = False
        Me.txtSongTiming.DataFieldName = Nothing
        Me.txtSongTiming.DateField = False
        Me.txtSongTiming.Key = False
        Me.txtSongTiming.Location = New System.Drawing.Point(95, 45)
        Me.txtSongTiming.Name = "txtSongTiming"
        Me.txtSongTiming.NumberField = False
        Me.txtSongTiming.ReadOnly = True
        Me.txtSongTiming.Size = New System.Drawing.Size(51, 21)
        Me.txtSongTiming.TabIndex = 23
        Me.txtSongTiming.Text = "00:00:00"
        Me.txtSongTiming.UseKeyboardShortCuts = True
        '
        'lblTiming
        '
        Me.lblTiming.BackColor = System.Drawing.SystemColors.Control
        Me.lblTiming.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTiming.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTiming.Location = New System.Drawing.Point(3, 48)
        Me.lblTiming.Name = "lblTiming"
        Me.lblTiming.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTiming.Size = New System.Drawing.Size(127, 17)
        Me.lblTiming.TabIndex = 44
        Me.lblTiming.Text = "Timing"
        '
        'txtOHDOrder
        '
        Me.txtOHDOrder.AcceptsReturn = True
        Me.txtOHDOrder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOHDOrder.BackColor = System.Drawing.SystemColors.Window
        Me.txtOHDOrder.BibleReference = False
        Me.txtOHDOrder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOHDOrder.DataFieldName = Nothing
        Me.txtOHDOrder.DateField = False
        Me.txtOHDOrder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOHDOrder.Key = False
        Me.txtOHDOrder.Location = New System.Drawing.Point(95, 23)
        Me.txtOHDOrder.MaxLength = 100
        Me.txtOHDOrder.Name = "txtOHDOrder"
        Me.txtOHDOrder.NumberField = False
        Me.txtOHDOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOHDOrder.Size = New System.Drawing.Size(250, 21)
        Me.txtOHDOrder.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.txtOHDOrder, "The order to display the song verses in a overhead display")
        Me.txtOHDOrder.UseKeyboardShortCuts = True
        '
        'lblInfo15
        '
        Me.lblInfo15.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo15.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo15.Location = New System.Drawing.Point(3, 26)
        Me.lblInfo15.Name = "lblInfo15"
        Me.lblInfo15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo15.Size = New System.Drawing.Size(127, 17)
        Me.lblInfo15.TabIndex = 42
        Me.lblInfo15.Text = "OHD Ordering"
        '
        'lblSongLyrics
        '
        Me.lblSongLyrics.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblSongLyrics.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSongLyrics.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSongLyrics.ForeColor = System.Drawing.Color.Black
        Me.lblSongLyrics.Location = New System.Drawing.Point(2, 0)
        Me.lblSongLyrics.Name = "lblSongLyrics"
        Me.lblSongLyrics.Size = New System.Drawing.Size(343, 20)
        Me.lblSongLyrics.TabIndex = 6
        Me.lblSongLyrics.Text = "Lyrics"
        Me.lblSongLyrics.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rtfWords
        '
        Me.rtfWords.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfWords.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfWords.HideSelection = False
        Me.rtfWords.Location = New System.Drawing.Point(8, 92)
        Me.rtfWords.Name = "rtfWords"
        Me.rtfWords.Size = New System.Drawing.Size(333, 585)
        Me.rtfWords.TabIndex = 28
        Me.rtfWords.Text = ""
        '
        'txtRTFOutline
        '
        Me.txtRTFOutline.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRTFOutline.BibleReference = False
        Me.txtRTFOutline.DataFieldName = Nothing
        Me.txtRTFOutline.DateField = False
        Me.txtRTFOutline.Enabled = False
        Me.txtRTFOutline.Key = False
        Me.txtRTFOutline.Location = New System.Drawing.Point(4, 88)
        Me.txtRTFOutline.Multiline = True
        Me.txtRTFOutline.Name = "txtRTFOutline"
        Me.txtRTFOutline.NumberField = False
        Me.txtRTFOutline.Size = New System.Drawing.Size(341, 593)
        Me.txtRTFOutline.TabIndex = 47
        Me.txtRTFOutline.TabStop = False
        Me.txtRTFOutline.UseKeyboardShortCuts = True
        '
        'optLyricsEdit
        '
        Me.optLyricsEdit.AutoSize = True
        Me.optLyricsEdit.Checked = True
        Me.optLyricsEdit.Location = New System.Drawing.Point(95, 69)
        Me.optLyricsEdit.Name = "optLyricsEdit"
        Me.optLyricsEdit.Size = New System.Drawing.Size(43, 17)
        Me.optLyricsEdit.TabIndex = 26
        Me.optLyricsEdit.TabStop = True
        Me.optLyricsEdit.Text = "Edit"
        Me.optLyricsEdit.UseVisualStyleBackColor = True
        '
        'lblLyrics
        '
        Me.lblLyrics.BackColor = System.Drawing.SystemColors.Control
        Me.lblLyrics.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLyrics.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLyrics.Location = New System.Drawing.Point(3, 71)
        Me.lblLyrics.Name = "lblLyrics"
        Me.lblLyrics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLyrics.Size = New System.Drawing.Size(127, 17)
        Me.lblLyrics.TabIndex = 48
        Me.lblLyrics.Text = "Lyrics"
        '
        'tbrSong
        '
        Me.tbrSong.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrSong.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrSong.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdSongNew, Me.cmdSongSave, Me.cmdSongDelete, Me.cmdSongGrouping, Me.cmdSongBookmark, Me.ToolStripSeparator11, Me.cmdSongCopy, Me.cmdSongPaste, Me.ToolStripSeparator1, Me.cmdSongDisplay, Me.cmdSongPrint, Me.cmdSongSpellCheck, Me.ToolStripSeparator12, Me.cmdSongAdd, Me.cmdSongAddGroup, Me.cmdSongAddBookmarked, Me.ToolStripSeparator13, Me.cmdSongCCLI, Me.cmdSongPerformed, Me.cmdSongAttach, Me.cmdSongChords, Me.cmdSongBackgrounds})
        Me.tbrSong.Location = New System.Drawing.Point(2, 22)
        Me.tbrSong.Name = "tbrSong"
        Me.tbrSong.Size = New System.Drawing.Size(697, 25)
        Me.tbrSong.TabIndex = 1
        Me.tbrSong.Text = "ToolStrip3"
        '
        'cmdSongNew
        '
        Me.cmdSongNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSongNew.Image = CType(resources.GetObject("cmdSongNew.Image"), System.Drawing.Image)
        Me.cmdSongNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSongNew.Name = "cmdSongNew"
        Me.cmdSongNew.Size = New System.Drawing.Size(23, 22)
        Me.cmdSongNew.Text = "New song (Ctrl+N)"
        '
        'cmdSongSave
        '
        Me.cmdSongSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSongSave.Image = CType(resources.GetObject("cmdSongSave.Image"), System.Drawing.Image)
        Me.cmdSongSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSongSave.Name = "cmdSongSave"
        Me.cmdSongSave.Size = New System.Drawing.Size(23, 22)
        Me.cmdSongSave.Text = "Save song (Ctrl+S)"
        '
        'cmdSongDelete
        '
        Me.cmdSongDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSongDelete.Image = CType(resources.GetObject("cmdSongDelete.Image"), System.Drawing.Image)
        Me.cmdSongDelete.ImageTransparentColor = System.Drawing.SystemColors.ControlText
        Me.cmdSongDelete.Name = "cmdSongDelete"
        Me.cmdSongDelete.Size = New System.Drawing.Size(23, 22)
        Me.cmdSongDelete.Text = "Delete song (Ctrl+D)"
        '
        'cmdSongGrouping
        '
        Me.cmdSongGrouping.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSongGrouping.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSongGroupAdd, Me.mnuSongGroupSep})
        Me.cmdSongGrouping.Image = CType(resources.GetObject("cmdSongGrouping.Image"), System.Drawing.Image)
        Me.cmdSongGrouping.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSongGrouping.Name = "cmdSongGrouping"
        Me.cmdSongGrouping.Size = New System.Drawing.Size(29, 22)
        Me.cmdSongGrouping.Text = "Select grouping"
        '
        'mnuSongGroupAdd
        '
        Me.mnuSongGroupAdd.Name = "mnuSongGroupAdd"
        Me.mnuSongGroupAdd.Size = New System.Drawing.Size(159, 22)
        Me.mnuSongGroupAdd.Text = "Add new group..."
        '
        'mnuSongGroupSep
        '
        Me.mnuSongGroupSep.Name = "mnuSongGroupSep"
        Me.mnuSongGroupSep.Size = New System.Drawing.Size(156, 6)
        Me.mnuSongGroupSep.Visible = False
        '
        'cmdSongBookmark
        '
        Me.cmdSongBookmark.CheckOnClick = True
        Me.cmdSongBookmark.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSongBookmark.Image = CType(resources.GetObject("cmdSongBookmark.Image"), System.Drawing.Image)
        Me.cmdSongBookmark.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSongBookmark.Name = "cmdSongBookmark"
        Me.cmdSongBookmark.Size = New System.Drawing.Size(23, 22)
        Me.cmdSongBookmark.Text = "Bookmark this song (Ctrl+M)"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'cmdSongCopy
        '
        Me.cmdSongCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSongCopy.Image = CType(resources.GetObject("cmdSongCopy.Image"), System.Drawing.Image)
        Me.cmdSongCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSongCopy.Name = "cmdSongCopy"
        Me.cmdSongCopy.Size = New System.Drawing.Size(23, 22)
        Me.cmdSongCopy.Text = "Copy song details to clipboard"
        '
        'cmdSongPaste
        '
        Me.cmdSongPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSongPaste.Image = CType(resources.GetObject("cmdSongPaste.Image"), System.Drawing.Image)
        Me.cmdSongPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSongPaste.Name = "cmdSongPaste"
        Me.cmdSongPaste.Size = New System.Drawing.Size(23, 22)
        Me.cmdSongPaste.Text = "Paste song details from clipboard"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'cmdSongDisplay
        '
        Me.cmdSongDisplay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSongDisplay.Image = CType(resources.GetObject("cmdSongDisplay.Image"), System.Drawing.Image)
        Me.cmdSongDisplay.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSongDisplay.Name = "cmdSongDisplay"
        Me.cmdSongDisplay.Size = New System.Drawing.Size(23, 22)
        Me.cmdSongDisplay.Text = "Display song overhead (F5)"
        '
        'cmdSongPrint
        '
        Me.cmdSongPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSongPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSongPrintLyrics, Me.mnuSongPrintChords})
        Me.cmdSongPrint.Image = CType(resources.GetObject("cmdSongPrint.Image"), System.Drawing.Image)
        Me.cmdSongPrint.ImageTransparentColor = System.Drawing.Color.White
        Me.cmdSongPrint.Name = "cmdSongPrint"
        Me.cmdSongPrint.Size = New System.Drawing.Size(29, 22)
        Me.cmdSongPrint.Text = "Print"
        '
        'mnuSongPrintLyrics
        '
        Me.mnuSongPrintLyrics.Name = "mnuSongPrintLyrics"
        Me.mnuSongPrintLyrics.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuSongPrintLyrics.Size = New System.Drawing.Size(181, 22)
        Me.mnuSongPrintLyrics.Text = "Print lyrics"
        '
        'mnuSongPrintChords
        '
        Me.mnuSongPrintChords.Name = "mnuSongPrintChords"
        Me.mnuSongPrintChords.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.mnuSongPrintChords.Size = New System.Drawing.Size(181, 22)
        Me.mnuSongPrintChords.Text = "Print chord sheet"
        '
        'cmdSongSpellCheck
        '
        Me.cmdSongSpellCheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSongSpellCheck.Image = CType(resources.GetObject("cmdSongSpellCheck.Image"), System.Drawing.Image)
        Me.cmdSongSpellCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSongSpellCheck.Name = "cmdSongSpellCheck"
        Me.cmdSongSpellCheck.Size = New System.Drawing.Size(23, 22)
        Me.cmdSongSpellCheck.Text = "Check spelling of lyrics (F7)"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'cmdSongAdd
        '
        Me.cmdSongAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSongAdd.Image = CType(resources.GetObject("cmdSongAdd.Image"), System.Drawing.Image)
        Me.cmdSongAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSongAdd.Name = "cmdSongAdd"
        Me.cmdSongAdd.Size = New System.Drawing.Size(23, 22)
        Me.cmdSongAdd.Text = "Add song to current meeting (Ctrl+A)"
        '
        'cmdSongAddGroup
        '
        Me.cmdSongAddGroup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSongAddGroup.Image = CType(resources.GetObject("cmdSongAddGroup.Image"), System.Drawing.Image)
        Me.cmdSongAddGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSongAddGroup.Name = "cmdSongAddGroup"
        Me.cmdSongAddGroup.Size = New System.Drawing.Size(29, 22)
        Me.cmdSongAddGroup.Text = "Add songs in group to current meeting"
        '
        'cmdSongAddBookmarked
        '
        Me.cmdSongAddBookmarked.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSongAddBookmarked.Image = CType(resources.GetObject("cmdSongAddBookmarked.Image"), System.Drawing.Image)
        Me.cmdSongAddBookmarked.ImageTransparentColor = System.Drawing.Color.White
        Me.cmdSongAddBookmarked.Name = "cmdSongAddBookmarked"
        Me.cmdSongAddBookmarked.Size = New System.Drawing.Size(23, 22)
        Me.cmdSongAddBookmarked.Text = "Add all bookmarked songs to current meeting"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'cmdSongCCLI
        '
        Me.cmdSongCCLI.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSongCCLI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCCLIUpdateDigital, Me.mnuCCLIUpdatePrint, Me.mnuCCLIUpdateRecord, Me.mnuCCLIUpdateTranslation, Me.mnuCCLIUpdateMusic})
        Me.cmdSongCCLI.Image = CType(resources.GetObject("cmdSongCCLI.Image"), System.Drawing.Image)
        Me.cmdSongCCLI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSongCCLI.Name = "cmdSongCCLI"
        Me.cmdSongCCLI.Size = New System.Drawing.Size(29, 22)
        Me.cmdSongCCLI.Text = "Update CCLI values"
        '
        'mnuCCLIUpdateDigital
        '
        Me.mnuCCLIUpdateDigital.Name = "mnuCCLIUpdateDigital"
        Me.mnuCCLIUpdateDigital.Size = New System.Drawing.Size(194, 22)
        Me.mnuCCLIUpdateDigital.Text = "Update Digital value"
        '
        'mnuCCLIUpdatePrint
        '
        Me.mnuCCLIUpdatePrint.Name = "mnuCCLIUpdatePrint"
        Me.mnuCCLIUpdatePrint.Size = New System.Drawing.Size(194, 22)
        Me.mnuCCLIUpdatePrint.Text = "Update Print value"
        '
        'mnuCCLIUpdateRecord
        '
        Me.mnuCCLIUpdateRecord.Name = "mnuCCLIUpdateRecord"
        Me.mnuCCLIUpdateRecord.Size = New System.Drawing.Size(194, 22)
        Me.mnuCCLIUpdateRecord.Text = "Update Record value"
        '
        'mnuCCLIUpdateTranslation
        '
        Me.mnuCCLIUpdateTranslation.Name = "mnuCCLIUpdateTranslation"
        Me.mnuCCLIUpdateTranslation.Size = New System.Drawing.Size(194, 22)
        Me.mnuCCLIUpdateTranslation.Text = "Update Translation value"
        '
        'mnuCCLIUpdateMusic
        '
        Me.mnuCCLIUpdateMusic.Name = "mnuCCLIUpdateMusic"
        Me.mnuCCLIUpdateMusic.Size = New System.Drawing.Size(194, 22)
        Me.mnuCCLIUpdateMusic.Text = "Update Music value"
        '
        'cmdSongPerformed
        '
        Me.cmdSongPerformed.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSongPerformed.Image = CType(resources.GetObject("cmdSongPerformed.Image"), System.Drawing.Image)
        Me.cmdSongPerformed.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSongPerformed.Name = "cmdSongPerformed"
        Me.cmdSongPerformed.Size = New System.Drawing.Size(23, 22)
        Me.cmdSongPerformed.Text = "Who has performed this song? (Ctrl+W)"
        '
        'cmdSongAttach
        '
        Me.cmdSongAttach.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSongAttach.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSongAttachAddNew, Me.mnuSongAttachSep, Me.mnuSongAttachItem})
        Me.cmdSongAttach.Image = CType(resources.GetObject("cmdSongAttach.Image"), System.Drawing.Image)
        Me.cmdSongAttach.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSongAttach.Name = "cmdSongAttach"
        Me.cmdSongAttach.Size = New System.Drawing.Size(29, 22)
        Me.cmdSongAttach.Text = "Attached files"
        '
        'mnuSongAttachAddNew
        '
        Me.mnuSongAttachAddNew.Image = CType(resources.GetObject("mnuSongAttachAddNew.Image"), System.Drawing.Image)
        Me.mnuSongAttachAddNew.Name = "mnuSongAttachAddNew"
        Me.mnuSongAttachAddNew.Size = New System.Drawing.Size(186, 22)
        Me.mnuSongAttachAddNew.Text = "Add new attachment..."
        '
        'mnuSongAttachSep
        '
        Me.mnuSongAttachSep.Name = "mnuSongAttachSep"
        Me.mnuSongAttachSep.Size = New System.Drawing.Size(183, 6)
        '
        'mnuSongAttachItem
        '
        Me.mnuSongAttachItem.Name = "mnuSongAttachItem"
        Me.mnuSongAttachItem.Size = New System.Drawing.Size(186, 22)
        Me.mnuSongAttachItem.Text = "Item 1"
        Me.mnuSongAttachItem.Visible = False
        '
        'cmdSongChords
        '
        Me.cmdSongChords.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSongChords.Image = CType(resources.GetObject("cmdSongChords.Image"), System.Drawing.Image)
        Me.cmdSongChords.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSongChords.Name = "cmdSongChords"
        Me.cmdSongChords.Size = New System.Drawing.Size(23, 22)
        Me.cmdSongChords.Text = "Song chord sheet (F11)"
        '
        'cmdSongBackgrounds
        '
        Me.cmdSongBackgrounds.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSongBackgrounds.Image = CType(resources.GetObject("cmdSongBackgrounds.Image"), System.Drawing.Image)
        Me.cmdSongBackgrounds.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSongBackgrounds.Name = "cmdSongBackgrounds"
        Me.cmdSongBackgrounds.Size = New System.Drawing.Size(23, 22)
        Me.cmdSongBackgrounds.Text = "Set song background images"
        '
        'lblSongTitle
        '
        Me.lblSongTitle.BackColor = System.Drawing.Color.SteelBlue
        Me.lblSongTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSongTitle.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSongTitle.ForeColor = System.Drawing.Color.White
        Me.lblSongTitle.Location = New System.Drawing.Point(2, 2)
        Me.lblSongTitle.Name = "lblSongTitle"
        Me.lblSongTitle.Size = New System.Drawing.Size(697, 20)
        Me.lblSongTitle.TabIndex = 2
        Me.lblSongTitle.Text = "Song"
        Me.lblSongTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmSong
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(701, 733)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlSong)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmSong"
        Me.pnlSong.ResumeLayout(False)
        Me.pnlSong.PerformLayout()
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.Panel2.PerformLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.pnlSongThemes.ResumeLayout(False)
        Me.pnlSongThemes.PerformLayout()
        Me.pnlSongCCLI.ResumeLayout(False)
        Me.pnlSongCCLI.PerformLayout()
        CType(Me.udTranslation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udMusic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udRecord, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udDigital, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSongSource.ResumeLayout(False)
        Me.pnlSongSource.PerformLayout()
        Me.pnlSongAuthor.ResumeLayout(False)
        Me.pnlSongAuthor.PerformLayout()
        Me.pnlSongTitle.ResumeLayout(False)
        Me.pnlSongTitle.PerformLayout()
        Me.tbrSong.ResumeLayout(False)
        Me.tbrSong.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
