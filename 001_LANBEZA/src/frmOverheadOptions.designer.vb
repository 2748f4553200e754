Partial Class frmOverheadOptions
    Inherits LANBEZA.frmBaseForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOverheadOptions))
        Dim ctlFontCustomSubtitle_FontInfo1 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Dim ctlFontDefault_FontInfo2 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Dim ctlFontBibleVersion_FontInfo3 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Dim ctlFontBibleTitle_FontInfo4 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Dim ctlFontCustom_FontInfo5 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Dim ctlFontTitle_FontInfo6 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Dim ctlFontAuthor_FontInfo7 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Dim ctlFontCustomTitle_FontInfo8 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Dim ctlFontLyrics_FontInfo9 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Dim ctlFontChorus_FontInfo10 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Dim ctlFontBridge_FontInfo11 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Dim ctlFontBible_FontInfo12 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Dim ctlFontPreChorus_FontInfo13 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Dim ctlFontEnding_FontInfo14 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Dim ctlFontCopyright_FontInfo15 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.pnlCopyright = New LANBEZA.ctlCustomPanel()
        Me.pnlCopyrightDetails = New System.Windows.Forms.Panel()
        Me.cboCopyrightMinFont = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboCopyrightMaxFont = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkCopyrightIncludeTitle = New System.Windows.Forms.CheckBox()
        Me.chkCopyrightIncludeCCLINumber = New System.Windows.Forms.CheckBox()
        Me.cboCopyrightDisplay = New System.Windows.Forms.ComboBox()
        Me.lblCopyrightHeader = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnlColours = New LANBEZA.ctlCustomPanel()
        Me.cboAuthorDisplay = New System.Windows.Forms.ComboBox()
        Me.cboTitleDisplay = New System.Windows.Forms.ComboBox()
        Me.lblTitleSize = New System.Windows.Forms.Label()
        Me.cboTitleMinFontSize = New System.Windows.Forms.ComboBox()
        Me.lblTitleMinSize = New System.Windows.Forms.Label()
        Me.cboTitleMaxFontSize = New System.Windows.Forms.ComboBox()
        Me.lblTitleMaxSize = New System.Windows.Forms.Label()
        Me.lblLyricsSize = New System.Windows.Forms.Label()
        Me.ctlFontCustomSubtitle = New LANBEZA.ctlFontSelector()
        Me.ctlFontDefault = New LANBEZA.ctlFontSelector()
        Me.cmdColourCustomSubtitle = New System.Windows.Forms.Button()
        Me.pbColourCustomSubtitle = New System.Windows.Forms.PictureBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ctlFontBibleVersion = New LANBEZA.ctlFontSelector()
        Me.cmdColourBibleVersion = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.pbColourBibleVersion = New System.Windows.Forms.PictureBox()
        Me.ctlFontBibleTitle = New LANBEZA.ctlFontSelector()
        Me.cmdColourBibleTitle = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.pbColourBibleTitle = New System.Windows.Forms.PictureBox()
        Me.lblColours = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ctlFontCustom = New LANBEZA.ctlFontSelector()
        Me.ctlFontTitle = New LANBEZA.ctlFontSelector()
        Me.pbColourCustom = New System.Windows.Forms.PictureBox()
        Me.pbColourEnding = New System.Windows.Forms.PictureBox()
        Me.pbColourCopyright = New System.Windows.Forms.PictureBox()
        Me.cboMinFontSize = New System.Windows.Forms.ComboBox()
        Me.cmdColourCopyright = New System.Windows.Forms.Button()
        Me.lblChorus = New System.Windows.Forms.Label()
        Me.ctlFontAuthor = New LANBEZA.ctlFontSelector()
        Me.ctlFontCustomTitle = New LANBEZA.ctlFontSelector()
        Me.cmdColourEnding = New System.Windows.Forms.Button()
        Me.lblAuthor = New System.Windows.Forms.Label()
        Me.ctlFontLyrics = New LANBEZA.ctlFontSelector()
        Me.cmdColourCustom = New System.Windows.Forms.Button()
        Me.lblEnding = New System.Windows.Forms.Label()
        Me.ctlFontChorus = New LANBEZA.ctlFontSelector()
        Me.cmdColourChorus = New System.Windows.Forms.Button()
        Me.pbColourPreChorus = New System.Windows.Forms.PictureBox()
        Me.lblMinFont = New System.Windows.Forms.Label()
        Me.ctlFontBridge = New LANBEZA.ctlFontSelector()
        Me.cmdColourLyrics = New System.Windows.Forms.Button()
        Me.cmdColourPreChorus = New System.Windows.Forms.Button()
        Me.ctlFontBible = New LANBEZA.ctlFontSelector()
        Me.pbColourBible = New System.Windows.Forms.PictureBox()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.cboMaxFontSize = New System.Windows.Forms.ComboBox()
        Me.ctlFontPreChorus = New LANBEZA.ctlFontSelector()
        Me.cmdColourAuthor = New System.Windows.Forms.Button()
        Me.lblPreChorus = New System.Windows.Forms.Label()
        Me.cmdColourBible = New System.Windows.Forms.Button()
        Me.pbColourBridge = New System.Windows.Forms.PictureBox()
        Me.lblEndingMessage = New System.Windows.Forms.Label()
        Me.ctlFontEnding = New LANBEZA.ctlFontSelector()
        Me.cmdColourTitle = New System.Windows.Forms.Button()
        Me.cmdColourBridge = New System.Windows.Forms.Button()
        Me.lblMaxFont = New System.Windows.Forms.Label()
        Me.cmdColourCustomTitle = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblBridge = New System.Windows.Forms.Label()
        Me.pbColourTitle = New System.Windows.Forms.PictureBox()
        Me.lblBible = New System.Windows.Forms.Label()
        Me.pbColourCustomTitle = New System.Windows.Forms.PictureBox()
        Me.pbColourLyrics = New System.Windows.Forms.PictureBox()
        Me.pbColourChorus = New System.Windows.Forms.PictureBox()
        Me.lblWelcome = New System.Windows.Forms.Label()
        Me.ctlFontCopyright = New LANBEZA.ctlFontSelector()
        Me.pbColourAuthor = New System.Windows.Forms.PictureBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.CtlCustomPanel8 = New LANBEZA.ctlCustomPanel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ctlCustomBackground = New LANBEZA.ctlBackground()
        Me.chkCustomBackgroundDefault = New System.Windows.Forms.CheckBox()
        Me.CtlCustomPanel7 = New LANBEZA.ctlCustomPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ctlBibleBackground = New LANBEZA.ctlBackground()
        Me.chkBibleBackgroundDefault = New System.Windows.Forms.CheckBox()
        Me.CtlCustomPanel6 = New LANBEZA.ctlCustomPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ctlSongBackground = New LANBEZA.ctlBackground()
        Me.chkSongBackgroundDefault = New System.Windows.Forms.CheckBox()
        Me.CtlCustomPanel5 = New LANBEZA.ctlCustomPanel()
        Me.chkBlackDefault = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ctlDefaultBackground = New LANBEZA.ctlBackground()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.pnlOtherOptions = New LANBEZA.ctlCustomPanel()
        Me.chkDisplayBibleVerseNumbers = New System.Windows.Forms.CheckBox()
        Me.cboMediaPlayback = New System.Windows.Forms.ComboBox()
        Me.lblMediaPlayback = New System.Windows.Forms.Label()
        Me.chkIncludeReadings = New System.Windows.Forms.CheckBox()
        Me.chkStretchImages = New System.Windows.Forms.CheckBox()
        Me.lblOtherOptions = New System.Windows.Forms.Label()
        Me.chkKeyboard = New System.Windows.Forms.CheckBox()
        Me.pnlAlignment = New LANBEZA.ctlCustomPanel()
        Me.CtlCustomPanel11 = New LANBEZA.ctlCustomPanel()
        Me.chkCustomMessageTitleLine = New System.Windows.Forms.CheckBox()
        Me.ctlCustomTitleAlign = New LANBEZA.ctlAlignment()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ctlCustomAlign = New LANBEZA.ctlAlignment()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.CtlCustomPanel10 = New LANBEZA.ctlCustomPanel()
        Me.chkBibleTitleLine = New System.Windows.Forms.CheckBox()
        Me.ctlBibleTitleAlign = New LANBEZA.ctlAlignment()
        Me.ctlBibleAlign = New LANBEZA.ctlAlignment()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CtlCustomPanel9 = New LANBEZA.ctlCustomPanel()
        Me.chkSongFooterLine = New System.Windows.Forms.CheckBox()
        Me.chkSongTitleLine = New System.Windows.Forms.CheckBox()
        Me.ctlTitleAlign = New LANBEZA.ctlAlignment()
        Me.ctlCopyrightAlign = New LANBEZA.ctlAlignment()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ctlLyricAlign = New LANBEZA.ctlAlignment()
        Me.lblLyricAlign = New System.Windows.Forms.Label()
        Me.lblTitleAlign = New System.Windows.Forms.Label()
        Me.lblCopyrightAlign = New System.Windows.Forms.Label()
        Me.lblTextAlignOptions = New System.Windows.Forms.Label()
        Me.pnlProfile = New LANBEZA.ctlCustomPanel()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cboCopyFrom = New System.Windows.Forms.ComboBox()
        Me.cmdCreateProfile = New System.Windows.Forms.Button()
        Me.txtProfileName = New LANBEZA.ctlTextBoxPlus()
        Me.cmdDeleteProfile = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmdLoadProfile = New System.Windows.Forms.Button()
        Me.cboProfiles = New System.Windows.Forms.ComboBox()
        Me.lblProfile = New System.Windows.Forms.Label()
        Me.pnlSampleSelect = New LANBEZA.ctlCustomPanel()
        Me.optCustomMessage = New System.Windows.Forms.RadioButton()
        Me.optBible = New System.Windows.Forms.RadioButton()
        Me.optSongEnding = New System.Windows.Forms.RadioButton()
        Me.optSongPreChorus = New System.Windows.Forms.RadioButton()
        Me.optSongBridge = New System.Windows.Forms.RadioButton()
        Me.optSongChorus = New System.Windows.Forms.RadioButton()
        Me.optSongLyrics = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlSample = New LANBEZA.ctlCustomPanel()
        Me.ctlSample = New LANBEZA.ctlDisplay()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.pnlCopyright.SuspendLayout()
        Me.pnlCopyrightDetails.SuspendLayout()
        Me.pnlColours.SuspendLayout()
        CType(Me.pbColourCustomSubtitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbColourBibleVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbColourBibleTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbColourCustom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbColourEnding, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbColourCopyright, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbColourPreChorus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbColourBible, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbColourBridge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbColourTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbColourCustomTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbColourLyrics, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbColourChorus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbColourAuthor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.CtlCustomPanel8.SuspendLayout()
        Me.CtlCustomPanel7.SuspendLayout()
        Me.CtlCustomPanel6.SuspendLayout()
        Me.CtlCustomPanel5.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.pnlOtherOptions.SuspendLayout()
        Me.pnlAlignment.SuspendLayout()
        Me.CtlCustomPanel11.SuspendLayout()
        Me.CtlCustomPanel10.SuspendLayout()
        Me.CtlCustomPanel9.SuspendLayout()
        Me.pnlProfile.SuspendLayout()
        Me.pnlSampleSelect.SuspendLayout()
        Me.pnlSample.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdReset
        '
        Me.cmdReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReset.Location = New System.Drawing.Point(425, 550)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReset.Size = New System.Drawing.Size(61, 26)
        Me.cmdReset.TabIndex = 2
        Me.cmdReset.Text = "&Reset"
        Me.ToolTip1.SetToolTip(Me.cmdReset, "Reset back to defaults")
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(647, 550)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(61, 26)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(580, 550)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(61, 26)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(2, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(419, 576)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.pnlCopyright)
        Me.TabPage1.Controls.Add(Me.pnlColours)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(411, 550)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Colour/Font Settings"
        '
        'pnlCopyright
        '
        Me.pnlCopyright.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCopyright.BackColor2 = System.Drawing.SystemColors.Control
        Me.pnlCopyright.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlCopyright.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlCopyright.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCopyright.Controls.Add(Me.pnlCopyrightDetails)
        Me.pnlCopyright.Controls.Add(Me.cboCopyrightDisplay)
        Me.pnlCopyright.Controls.Add(Me.lblCopyrightHeader)
        Me.pnlCopyright.Controls.Add(Me.Label4)
        Me.pnlCopyright.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCopyright.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlCopyright.Location = New System.Drawing.Point(3, 410)
        Me.pnlCopyright.Name = "pnlCopyright"
        Me.pnlCopyright.Size = New System.Drawing.Size(405, 139)
        Me.pnlCopyright.TabIndex = 45
        '
        'pnlCopyrightDetails
        '
        Me.pnlCopyrightDetails.Controls.Add(Me.cboCopyrightMinFont)
        Me.pnlCopyrightDetails.Controls.Add(Me.Label8)
        Me.pnlCopyrightDetails.Controls.Add(Me.cboCopyrightMaxFont)
        Me.pnlCopyrightDetails.Controls.Add(Me.Label9)
        Me.pnlCopyrightDetails.Controls.Add(Me.chkCopyrightIncludeTitle)
        Me.pnlCopyrightDetails.Controls.Add(Me.chkCopyrightIncludeCCLINumber)
        Me.pnlCopyrightDetails.Location = New System.Drawing.Point(6, 50)
        Me.pnlCopyrightDetails.Name = "pnlCopyrightDetails"
        Me.pnlCopyrightDetails.Size = New System.Drawing.Size(316, 86)
        Me.pnlCopyrightDetails.TabIndex = 48
        '
        'cboCopyrightMinFont
        '
        Me.cboCopyrightMinFont.BackColor = System.Drawing.SystemColors.Window
        Me.cboCopyrightMinFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCopyrightMinFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCopyrightMinFont.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCopyrightMinFont.Items.AddRange(New Object() {"18", "24", "30", "36", "48", "60", "72"})
        Me.cboCopyrightMinFont.Location = New System.Drawing.Point(105, 60)
        Me.cboCopyrightMinFont.Name = "cboCopyrightMinFont"
        Me.cboCopyrightMinFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCopyrightMinFont.Size = New System.Drawing.Size(63, 21)
        Me.cboCopyrightMinFont.TabIndex = 57
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(0, 63)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(109, 19)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "Min font size"
        '
        'cboCopyrightMaxFont
        '
        Me.cboCopyrightMaxFont.BackColor = System.Drawing.SystemColors.Window
        Me.cboCopyrightMaxFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCopyrightMaxFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCopyrightMaxFont.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCopyrightMaxFont.ItemHeight = 13
        Me.cboCopyrightMaxFont.Items.AddRange(New Object() {"18", "24", "30", "36", "48", "60", "72"})
        Me.cboCopyrightMaxFont.Location = New System.Drawing.Point(105, 39)
        Me.cboCopyrightMaxFont.Name = "cboCopyrightMaxFont"
        Me.cboCopyrightMaxFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCopyrightMaxFont.Size = New System.Drawing.Size(63, 21)
        Me.cboCopyrightMaxFont.TabIndex = 55
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(0, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(111, 19)
        Me.Label9.TabIndex = 54
        Me.Label9.Text = "Max font size"
        '
        'chkCopyrightIncludeTitle
        '
        Me.chkCopyrightIncludeTitle.BackColor = System.Drawing.SystemColors.Control
        Me.chkCopyrightIncludeTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCopyrightIncludeTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCopyrightIncludeTitle.Location = New System.Drawing.Point(105, 18)
        Me.chkCopyrightIncludeTitle.Name = "chkCopyrightIncludeTitle"
        Me.chkCopyrightIncludeTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCopyrightIncludeTitle.Size = New System.Drawing.Size(189, 18)
        Me.chkCopyrightIncludeTitle.TabIndex = 53
        Me.chkCopyrightIncludeTitle.Text = "Include song title and author info"
        Me.chkCopyrightIncludeTitle.UseVisualStyleBackColor = False
        '
        'chkCopyrightIncludeCCLINumber
        '
        Me.chkCopyrightIncludeCCLINumber.BackColor = System.Drawing.SystemColors.Control
        Me.chkCopyrightIncludeCCLINumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCopyrightIncludeCCLINumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCopyrightIncludeCCLINumber.Location = New System.Drawing.Point(105, 1)
        Me.chkCopyrightIncludeCCLINumber.Name = "chkCopyrightIncludeCCLINumber"
        Me.chkCopyrightIncludeCCLINumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCopyrightIncludeCCLINumber.Size = New System.Drawing.Size(181, 18)
        Me.chkCopyrightIncludeCCLINumber.TabIndex = 52
        Me.chkCopyrightIncludeCCLINumber.Text = "Include CCLI song number"
        Me.chkCopyrightIncludeCCLINumber.UseVisualStyleBackColor = False
        '
        'cboCopyrightDisplay
        '
        Me.cboCopyrightDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCopyrightDisplay.FormattingEnabled = True
        Me.cboCopyrightDisplay.Items.AddRange(New Object() {"None", "Bottom of each slide", "Bottom of last slide"})
        Me.cboCopyrightDisplay.Location = New System.Drawing.Point(111, 27)
        Me.cboCopyrightDisplay.Name = "cboCopyrightDisplay"
        Me.cboCopyrightDisplay.Size = New System.Drawing.Size(130, 21)
        Me.cboCopyrightDisplay.TabIndex = 47
        '
        'lblCopyrightHeader
        '
        Me.lblCopyrightHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCopyrightHeader.BackColor = System.Drawing.Color.SteelBlue
        Me.lblCopyrightHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyrightHeader.ForeColor = System.Drawing.Color.White
        Me.lblCopyrightHeader.Image = CType(resources.GetObject("lblCopyrightHeader.Image"), System.Drawing.Image)
        Me.lblCopyrightHeader.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCopyrightHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblCopyrightHeader.Name = "lblCopyrightHeader"
        Me.lblCopyrightHeader.Size = New System.Drawing.Size(405, 21)
        Me.lblCopyrightHeader.TabIndex = 0
        Me.lblCopyrightHeader.Text = "Copyright display"
        Me.lblCopyrightHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(6, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(77, 16)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "Display"
        '
        'pnlColours
        '
        Me.pnlColours.BackColor = System.Drawing.SystemColors.Control
        Me.pnlColours.BackColor2 = System.Drawing.SystemColors.Control
        Me.pnlColours.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlColours.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlColours.Controls.Add(Me.cboAuthorDisplay)
        Me.pnlColours.Controls.Add(Me.cboTitleDisplay)
        Me.pnlColours.Controls.Add(Me.lblTitleSize)
        Me.pnlColours.Controls.Add(Me.cboTitleMinFontSize)
        Me.pnlColours.Controls.Add(Me.lblTitleMinSize)
        Me.pnlColours.Controls.Add(Me.cboTitleMaxFontSize)
        Me.pnlColours.Controls.Add(Me.lblTitleMaxSize)
        Me.pnlColours.Controls.Add(Me.lblLyricsSize)
        Me.pnlColours.Controls.Add(Me.ctlFontCustomSubtitle)
        Me.pnlColours.Controls.Add(Me.cmdColourCustomSubtitle)
        Me.pnlColours.Controls.Add(Me.pbColourCustomSubtitle)
        Me.pnlColours.Controls.Add(Me.Label17)
        Me.pnlColours.Controls.Add(Me.ctlFontBibleVersion)
        Me.pnlColours.Controls.Add(Me.cmdColourBibleVersion)
        Me.pnlColours.Controls.Add(Me.Label25)
        Me.pnlColours.Controls.Add(Me.pbColourBibleVersion)
        Me.pnlColours.Controls.Add(Me.ctlFontBibleTitle)
        Me.pnlColours.Controls.Add(Me.cmdColourBibleTitle)
        Me.pnlColours.Controls.Add(Me.Label24)
        Me.pnlColours.Controls.Add(Me.pbColourBibleTitle)
        Me.pnlColours.Controls.Add(Me.lblColours)
        Me.pnlColours.Controls.Add(Me.Label16)
        Me.pnlColours.Controls.Add(Me.Label14)
        Me.pnlColours.Controls.Add(Me.ctlFontCustom)
        Me.pnlColours.Controls.Add(Me.ctlFontTitle)
        Me.pnlColours.Controls.Add(Me.pbColourCustom)
        Me.pnlColours.Controls.Add(Me.pbColourEnding)
        Me.pnlColours.Controls.Add(Me.pbColourCopyright)
        Me.pnlColours.Controls.Add(Me.cboMinFontSize)
        Me.pnlColours.Controls.Add(Me.cmdColourCopyright)
        Me.pnlColours.Controls.Add(Me.lblChorus)
        Me.pnlColours.Controls.Add(Me.ctlFontAuthor)
        Me.pnlColours.Controls.Add(Me.ctlFontCustomTitle)
        Me.pnlColours.Controls.Add(Me.cmdColourEnding)
        Me.pnlColours.Controls.Add(Me.lblAuthor)
        Me.pnlColours.Controls.Add(Me.ctlFontLyrics)
        Me.pnlColours.Controls.Add(Me.cmdColourCustom)
        Me.pnlColours.Controls.Add(Me.lblEnding)
        Me.pnlColours.Controls.Add(Me.ctlFontChorus)
        Me.pnlColours.Controls.Add(Me.cmdColourChorus)
        Me.pnlColours.Controls.Add(Me.pbColourPreChorus)
        Me.pnlColours.Controls.Add(Me.lblMinFont)
        Me.pnlColours.Controls.Add(Me.ctlFontBridge)
        Me.pnlColours.Controls.Add(Me.cmdColourLyrics)
        Me.pnlColours.Controls.Add(Me.cmdColourPreChorus)
        Me.pnlColours.Controls.Add(Me.ctlFontBible)
        Me.pnlColours.Controls.Add(Me.pbColourBible)
        Me.pnlColours.Controls.Add(Me.lblCopyright)
        Me.pnlColours.Controls.Add(Me.cboMaxFontSize)
        Me.pnlColours.Controls.Add(Me.ctlFontPreChorus)
        Me.pnlColours.Controls.Add(Me.cmdColourAuthor)
        Me.pnlColours.Controls.Add(Me.lblPreChorus)
        Me.pnlColours.Controls.Add(Me.ctlFontDefault)
        Me.pnlColours.Controls.Add(Me.cmdColourBible)
        Me.pnlColours.Controls.Add(Me.pbColourBridge)
        Me.pnlColours.Controls.Add(Me.lblEndingMessage)
        Me.pnlColours.Controls.Add(Me.ctlFontEnding)
        Me.pnlColours.Controls.Add(Me.cmdColourTitle)
        Me.pnlColours.Controls.Add(Me.cmdColourBridge)
        Me.pnlColours.Controls.Add(Me.lblMaxFont)
        Me.pnlColours.Controls.Add(Me.cmdColourCustomTitle)
        Me.pnlColours.Controls.Add(Me.lblTitle)
        Me.pnlColours.Controls.Add(Me.lblBridge)
        Me.pnlColours.Controls.Add(Me.pbColourTitle)
        Me.pnlColours.Controls.Add(Me.lblBible)
        Me.pnlColours.Controls.Add(Me.pbColourCustomTitle)
        Me.pnlColours.Controls.Add(Me.pbColourLyrics)
        Me.pnlColours.Controls.Add(Me.pbColourChorus)
        Me.pnlColours.Controls.Add(Me.lblWelcome)
        Me.pnlColours.Controls.Add(Me.ctlFontCopyright)
        Me.pnlColours.Controls.Add(Me.pbColourAuthor)
        Me.pnlColours.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlColours.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlColours.Location = New System.Drawing.Point(3, 3)
        Me.pnlColours.Name = "pnlColours"
        Me.pnlColours.Size = New System.Drawing.Size(405, 407)
        Me.pnlColours.TabIndex = 4
        '
        'cboAuthorDisplay
        '
        Me.cboAuthorDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAuthorDisplay.FormattingEnabled = True
        Me.cboAuthorDisplay.Items.AddRange(New Object() {"On", "Off", "First"})
        Me.cboAuthorDisplay.Location = New System.Drawing.Point(335, 77)
        Me.cboAuthorDisplay.Name = "cboAuthorDisplay"
        Me.cboAuthorDisplay.Size = New System.Drawing.Size(61, 21)
        Me.cboAuthorDisplay.TabIndex = 13
        '
        'cboTitleDisplay
        '
        Me.cboTitleDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTitleDisplay.FormattingEnabled = True
        Me.cboTitleDisplay.Items.AddRange(New Object() {"On", "Off", "First"})
        Me.cboTitleDisplay.Location = New System.Drawing.Point(335, 57)
        Me.cboTitleDisplay.Name = "cboTitleDisplay"
        Me.cboTitleDisplay.Size = New System.Drawing.Size(61, 21)
        Me.cboTitleDisplay.TabIndex = 9
        '
        'lblTitleSize
        '
        Me.lblTitleSize.AutoSize = True
        Me.lblTitleSize.Location = New System.Drawing.Point(215, 362)
        Me.lblTitleSize.Name = "lblTitleSize"
        Me.lblTitleSize.Size = New System.Drawing.Size(27, 13)
        Me.lblTitleSize.TabIndex = 69
        Me.lblTitleSize.Text = "Title"
        '
        'cboTitleMinFontSize
        '
        Me.cboTitleMinFontSize.BackColor = System.Drawing.SystemColors.Window
        Me.cboTitleMinFontSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTitleMinFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTitleMinFontSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTitleMinFontSize.Items.AddRange(New Object() {"18", "24", "30", "36", "48", "60", "72"})
        Me.cboTitleMinFontSize.Location = New System.Drawing.Point(334, 380)
        Me.cboTitleMinFontSize.Name = "cboTitleMinFontSize"
        Me.cboTitleMinFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTitleMinFontSize.Size = New System.Drawing.Size(63, 21)
        Me.cboTitleMinFontSize.TabIndex = 47
        '
        'lblTitleMinSize
        '
        Me.lblTitleMinSize.AutoSize = True
        Me.lblTitleMinSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitleMinSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitleMinSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitleMinSize.Location = New System.Drawing.Point(255, 383)
        Me.lblTitleMinSize.Name = "lblTitleMinSize"
        Me.lblTitleMinSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitleMinSize.Size = New System.Drawing.Size(67, 13)
        Me.lblTitleMinSize.TabIndex = 66
        Me.lblTitleMinSize.Text = "Min font size"
        '
        'cboTitleMaxFontSize
        '
        Me.cboTitleMaxFontSize.BackColor = System.Drawing.SystemColors.Window
        Me.cboTitleMaxFontSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTitleMaxFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTitleMaxFontSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTitleMaxFontSize.Items.AddRange(New Object() {"18", "24", "30", "36", "48", "60", "72"})
        Me.cboTitleMaxFontSize.Location = New System.Drawing.Point(334, 359)
        Me.cboTitleMaxFontSize.Name = "cboTitleMaxFontSize"
        Me.cboTitleMaxFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTitleMaxFontSize.Size = New System.Drawing.Size(63, 21)
        Me.cboTitleMaxFontSize.TabIndex = 46
        '
        'lblTitleMaxSize
        '
        Me.lblTitleMaxSize.AutoSize = True
        Me.lblTitleMaxSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitleMaxSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitleMaxSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitleMaxSize.Location = New System.Drawing.Point(255, 362)
        Me.lblTitleMaxSize.Name = "lblTitleMaxSize"
        Me.lblTitleMaxSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitleMaxSize.Size = New System.Drawing.Size(71, 13)
        Me.lblTitleMaxSize.TabIndex = 65
        Me.lblTitleMaxSize.Text = "Max font size"
        '
        'lblLyricsSize
        '
        Me.lblLyricsSize.AutoSize = True
        Me.lblLyricsSize.Location = New System.Drawing.Point(6, 362)
        Me.lblLyricsSize.Name = "lblLyricsSize"
        Me.lblLyricsSize.Size = New System.Drawing.Size(34, 13)
        Me.lblLyricsSize.TabIndex = 64
        Me.lblLyricsSize.Text = "Lyrics"
        '
        'ctlFontCustomSubtitle
        '
        Me.ctlFontCustomSubtitle.BackgroundImage = CType(resources.GetObject("ctlFontCustomSubtitle.BackgroundImage"), System.Drawing.Image)
        Me.ctlFontCustomSubtitle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlFontCustomSubtitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlFontCustomSubtitle.DefaultFontControl = Me.ctlFontDefault
        Me.ctlFontCustomSubtitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlFontCustomSubtitle.FontInfo = ctlFontCustomSubtitle_FontInfo1
        Me.ctlFontCustomSubtitle.FontName = "(default)"
        Me.ctlFontCustomSubtitle.Location = New System.Drawing.Point(182, 311)
        Me.ctlFontCustomSubtitle.Name = "ctlFontCustomSubtitle"
        Me.ctlFontCustomSubtitle.Outline = False
        Me.ctlFontCustomSubtitle.Shadow = False
        Me.ctlFontCustomSubtitle.Size = New System.Drawing.Size(147, 21)
        Me.ctlFontCustomSubtitle.TabIndex = 41
        '
        'ctlFontDefault
        '
        Me.ctlFontDefault.BackgroundImage = CType(resources.GetObject("ctlFontDefault.BackgroundImage"), System.Drawing.Image)
        Me.ctlFontDefault.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlFontDefault.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlFontDefault.DefaultFontControl = Nothing
        Me.ctlFontDefault.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlFontDefault.FontInfo = ctlFontDefault_FontInfo2
        Me.ctlFontDefault.FontName = "(default)"
        Me.ctlFontDefault.Location = New System.Drawing.Point(182, 30)
        Me.ctlFontDefault.Name = "ctlFontDefault"
        Me.ctlFontDefault.Outline = False
        Me.ctlFontDefault.Shadow = False
        Me.ctlFontDefault.Size = New System.Drawing.Size(147, 21)
        Me.ctlFontDefault.TabIndex = 5
        '
        'cmdColourCustomSubtitle
        '
        Me.cmdColourCustomSubtitle.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColourCustomSubtitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColourCustomSubtitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColourCustomSubtitle.Image = CType(resources.GetObject("cmdColourCustomSubtitle.Image"), System.Drawing.Image)
        Me.cmdColourCustomSubtitle.Location = New System.Drawing.Point(151, 311)
        Me.cmdColourCustomSubtitle.Name = "cmdColourCustomSubtitle"
        Me.cmdColourCustomSubtitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColourCustomSubtitle.Size = New System.Drawing.Size(27, 21)
        Me.cmdColourCustomSubtitle.TabIndex = 40
        Me.cmdColourCustomSubtitle.UseVisualStyleBackColor = True
        '
        'pbColourCustomSubtitle
        '
        Me.pbColourCustomSubtitle.BackColor = System.Drawing.SystemColors.Window
        Me.pbColourCustomSubtitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbColourCustomSubtitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbColourCustomSubtitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbColourCustomSubtitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbColourCustomSubtitle.Location = New System.Drawing.Point(111, 311)
        Me.pbColourCustomSubtitle.Name = "pbColourCustomSubtitle"
        Me.pbColourCustomSubtitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbColourCustomSubtitle.Size = New System.Drawing.Size(39, 21)
        Me.pbColourCustomSubtitle.TabIndex = 63
        Me.pbColourCustomSubtitle.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(6, 315)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(82, 13)
        Me.Label17.TabIndex = 60
        Me.Label17.Text = "Custom Subtitle"
        '
        'ctlFontBibleVersion
        '
        Me.ctlFontBibleVersion.BackgroundImage = CType(resources.GetObject("ctlFontBibleVersion.BackgroundImage"), System.Drawing.Image)
        Me.ctlFontBibleVersion.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlFontBibleVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlFontBibleVersion.DefaultFontControl = Me.ctlFontDefault
        Me.ctlFontBibleVersion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlFontBibleVersion.FontInfo = ctlFontBibleVersion_FontInfo3
        Me.ctlFontBibleVersion.FontName = "(default)"
        Me.ctlFontBibleVersion.Location = New System.Drawing.Point(182, 244)
        Me.ctlFontBibleVersion.Name = "ctlFontBibleVersion"
        Me.ctlFontBibleVersion.Outline = False
        Me.ctlFontBibleVersion.Shadow = False
        Me.ctlFontBibleVersion.Size = New System.Drawing.Size(147, 21)
        Me.ctlFontBibleVersion.TabIndex = 35
        '
        'cmdColourBibleVersion
        '
        Me.cmdColourBibleVersion.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColourBibleVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColourBibleVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColourBibleVersion.Image = CType(resources.GetObject("cmdColourBibleVersion.Image"), System.Drawing.Image)
        Me.cmdColourBibleVersion.Location = New System.Drawing.Point(151, 244)
        Me.cmdColourBibleVersion.Name = "cmdColourBibleVersion"
        Me.cmdColourBibleVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColourBibleVersion.Size = New System.Drawing.Size(27, 21)
        Me.cmdColourBibleVersion.TabIndex = 34
        Me.cmdColourBibleVersion.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.SystemColors.Control
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(6, 248)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(67, 13)
        Me.Label25.TabIndex = 56
        Me.Label25.Text = "Bible Version"
        '
        'pbColourBibleVersion
        '
        Me.pbColourBibleVersion.BackColor = System.Drawing.SystemColors.Window
        Me.pbColourBibleVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbColourBibleVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbColourBibleVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbColourBibleVersion.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbColourBibleVersion.Location = New System.Drawing.Point(111, 244)
        Me.pbColourBibleVersion.Name = "pbColourBibleVersion"
        Me.pbColourBibleVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbColourBibleVersion.Size = New System.Drawing.Size(39, 21)
        Me.pbColourBibleVersion.TabIndex = 59
        Me.pbColourBibleVersion.TabStop = False
        '
        'ctlFontBibleTitle
        '
        Me.ctlFontBibleTitle.BackgroundImage = CType(resources.GetObject("ctlFontBibleTitle.BackgroundImage"), System.Drawing.Image)
        Me.ctlFontBibleTitle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlFontBibleTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlFontBibleTitle.DefaultFontControl = Me.ctlFontDefault
        Me.ctlFontBibleTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlFontBibleTitle.FontInfo = ctlFontBibleTitle_FontInfo4
        Me.ctlFontBibleTitle.FontName = "(default)"
        Me.ctlFontBibleTitle.Location = New System.Drawing.Point(182, 224)
        Me.ctlFontBibleTitle.Name = "ctlFontBibleTitle"
        Me.ctlFontBibleTitle.Outline = False
        Me.ctlFontBibleTitle.Shadow = False
        Me.ctlFontBibleTitle.Size = New System.Drawing.Size(147, 21)
        Me.ctlFontBibleTitle.TabIndex = 33
        '
        'cmdColourBibleTitle
        '
        Me.cmdColourBibleTitle.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColourBibleTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColourBibleTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColourBibleTitle.Image = CType(resources.GetObject("cmdColourBibleTitle.Image"), System.Drawing.Image)
        Me.cmdColourBibleTitle.Location = New System.Drawing.Point(151, 224)
        Me.cmdColourBibleTitle.Name = "cmdColourBibleTitle"
        Me.cmdColourBibleTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColourBibleTitle.Size = New System.Drawing.Size(27, 21)
        Me.cmdColourBibleTitle.TabIndex = 32
        Me.cmdColourBibleTitle.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.SystemColors.Control
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(6, 228)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(82, 13)
        Me.Label24.TabIndex = 52
        Me.Label24.Text = "Bible Reference"
        '
        'pbColourBibleTitle
        '
        Me.pbColourBibleTitle.BackColor = System.Drawing.SystemColors.Window
        Me.pbColourBibleTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbColourBibleTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbColourBibleTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbColourBibleTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbColourBibleTitle.Location = New System.Drawing.Point(111, 224)
        Me.pbColourBibleTitle.Name = "pbColourBibleTitle"
        Me.pbColourBibleTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbColourBibleTitle.Size = New System.Drawing.Size(39, 21)
        Me.pbColourBibleTitle.TabIndex = 55
        Me.pbColourBibleTitle.TabStop = False
        '
        'lblColours
        '
        Me.lblColours.BackColor = System.Drawing.Color.SteelBlue
        Me.lblColours.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblColours.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColours.ForeColor = System.Drawing.Color.White
        Me.lblColours.Image = CType(resources.GetObject("lblColours.Image"), System.Drawing.Image)
        Me.lblColours.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblColours.Location = New System.Drawing.Point(0, 0)
        Me.lblColours.Name = "lblColours"
        Me.lblColours.Size = New System.Drawing.Size(405, 21)
        Me.lblColours.TabIndex = 1
        Me.lblColours.Text = "Colours and fonts"
        Me.lblColours.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(6, 103)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(77, 19)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Lyrics"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(6, 32)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(77, 19)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Default"
        '
        'ctlFontCustom
        '
        Me.ctlFontCustom.BackgroundImage = CType(resources.GetObject("ctlFontCustom.BackgroundImage"), System.Drawing.Image)
        Me.ctlFontCustom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlFontCustom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlFontCustom.DefaultFontControl = Me.ctlFontDefault
        Me.ctlFontCustom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlFontCustom.FontInfo = ctlFontCustom_FontInfo5
        Me.ctlFontCustom.FontName = "(default)"
        Me.ctlFontCustom.Location = New System.Drawing.Point(182, 331)
        Me.ctlFontCustom.Name = "ctlFontCustom"
        Me.ctlFontCustom.Outline = False
        Me.ctlFontCustom.Shadow = False
        Me.ctlFontCustom.Size = New System.Drawing.Size(147, 21)
        Me.ctlFontCustom.TabIndex = 43
        '
        'ctlFontTitle
        '
        Me.ctlFontTitle.BackgroundImage = CType(resources.GetObject("ctlFontTitle.BackgroundImage"), System.Drawing.Image)
        Me.ctlFontTitle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlFontTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlFontTitle.DefaultFontControl = Me.ctlFontDefault
        Me.ctlFontTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlFontTitle.FontInfo = ctlFontTitle_FontInfo6
        Me.ctlFontTitle.FontName = "(default)"
        Me.ctlFontTitle.Location = New System.Drawing.Point(182, 57)
        Me.ctlFontTitle.Name = "ctlFontTitle"
        Me.ctlFontTitle.Outline = False
        Me.ctlFontTitle.Shadow = False
        Me.ctlFontTitle.Size = New System.Drawing.Size(147, 21)
        Me.ctlFontTitle.TabIndex = 8
        '
        'pbColourCustom
        '
        Me.pbColourCustom.BackColor = System.Drawing.SystemColors.Window
        Me.pbColourCustom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbColourCustom.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbColourCustom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbColourCustom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbColourCustom.Location = New System.Drawing.Point(111, 331)
        Me.pbColourCustom.Name = "pbColourCustom"
        Me.pbColourCustom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbColourCustom.Size = New System.Drawing.Size(39, 21)
        Me.pbColourCustom.TabIndex = 51
        Me.pbColourCustom.TabStop = False
        '
        'pbColourEnding
        '
        Me.pbColourEnding.BackColor = System.Drawing.SystemColors.Window
        Me.pbColourEnding.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbColourEnding.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbColourEnding.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbColourEnding.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbColourEnding.Location = New System.Drawing.Point(111, 177)
        Me.pbColourEnding.Name = "pbColourEnding"
        Me.pbColourEnding.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbColourEnding.Size = New System.Drawing.Size(39, 21)
        Me.pbColourEnding.TabIndex = 44
        Me.pbColourEnding.TabStop = False
        '
        'pbColourCopyright
        '
        Me.pbColourCopyright.BackColor = System.Drawing.SystemColors.Window
        Me.pbColourCopyright.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbColourCopyright.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbColourCopyright.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbColourCopyright.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbColourCopyright.Location = New System.Drawing.Point(111, 197)
        Me.pbColourCopyright.Name = "pbColourCopyright"
        Me.pbColourCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbColourCopyright.Size = New System.Drawing.Size(39, 21)
        Me.pbColourCopyright.TabIndex = 32
        Me.pbColourCopyright.TabStop = False
        '
        'cboMinFontSize
        '
        Me.cboMinFontSize.BackColor = System.Drawing.SystemColors.Window
        Me.cboMinFontSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMinFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMinFontSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMinFontSize.Items.AddRange(New Object() {"18", "24", "30", "36", "48", "60", "72"})
        Me.cboMinFontSize.Location = New System.Drawing.Point(125, 380)
        Me.cboMinFontSize.Name = "cboMinFontSize"
        Me.cboMinFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMinFontSize.Size = New System.Drawing.Size(63, 21)
        Me.cboMinFontSize.TabIndex = 45
        '
        'cmdColourCopyright
        '
        Me.cmdColourCopyright.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColourCopyright.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColourCopyright.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColourCopyright.Image = CType(resources.GetObject("cmdColourCopyright.Image"), System.Drawing.Image)
        Me.cmdColourCopyright.Location = New System.Drawing.Point(151, 197)
        Me.cmdColourCopyright.Name = "cmdColourCopyright"
        Me.cmdColourCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColourCopyright.Size = New System.Drawing.Size(27, 21)
        Me.cmdColourCopyright.TabIndex = 30
        Me.cmdColourCopyright.UseVisualStyleBackColor = True
        '
        'lblChorus
        '
        Me.lblChorus.AutoSize = True
        Me.lblChorus.BackColor = System.Drawing.SystemColors.Control
        Me.lblChorus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChorus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChorus.Location = New System.Drawing.Point(6, 122)
        Me.lblChorus.Name = "lblChorus"
        Me.lblChorus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChorus.Size = New System.Drawing.Size(41, 13)
        Me.lblChorus.TabIndex = 17
        Me.lblChorus.Tag = ""
        Me.lblChorus.Text = "Chorus"
        '
        'ctlFontAuthor
        '
        Me.ctlFontAuthor.BackgroundImage = CType(resources.GetObject("ctlFontAuthor.BackgroundImage"), System.Drawing.Image)
        Me.ctlFontAuthor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlFontAuthor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlFontAuthor.DefaultFontControl = Me.ctlFontDefault
        Me.ctlFontAuthor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlFontAuthor.FontInfo = ctlFontAuthor_FontInfo7
        Me.ctlFontAuthor.FontName = "(default)"
        Me.ctlFontAuthor.Location = New System.Drawing.Point(182, 77)
        Me.ctlFontAuthor.Name = "ctlFontAuthor"
        Me.ctlFontAuthor.Outline = False
        Me.ctlFontAuthor.Shadow = False
        Me.ctlFontAuthor.Size = New System.Drawing.Size(147, 21)
        Me.ctlFontAuthor.TabIndex = 12
        '
        'ctlFontCustomTitle
        '
        Me.ctlFontCustomTitle.BackgroundImage = CType(resources.GetObject("ctlFontCustomTitle.BackgroundImage"), System.Drawing.Image)
        Me.ctlFontCustomTitle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlFontCustomTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlFontCustomTitle.DefaultFontControl = Me.ctlFontDefault
        Me.ctlFontCustomTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlFontCustomTitle.FontInfo = ctlFontCustomTitle_FontInfo8
        Me.ctlFontCustomTitle.FontName = "(default)"
        Me.ctlFontCustomTitle.Location = New System.Drawing.Point(182, 291)
        Me.ctlFontCustomTitle.Name = "ctlFontCustomTitle"
        Me.ctlFontCustomTitle.Outline = False
        Me.ctlFontCustomTitle.Shadow = False
        Me.ctlFontCustomTitle.Size = New System.Drawing.Size(147, 21)
        Me.ctlFontCustomTitle.TabIndex = 39
        '
        'cmdColourEnding
        '
        Me.cmdColourEnding.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColourEnding.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColourEnding.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColourEnding.Image = CType(resources.GetObject("cmdColourEnding.Image"), System.Drawing.Image)
        Me.cmdColourEnding.Location = New System.Drawing.Point(151, 177)
        Me.cmdColourEnding.Name = "cmdColourEnding"
        Me.cmdColourEnding.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColourEnding.Size = New System.Drawing.Size(27, 21)
        Me.cmdColourEnding.TabIndex = 27
        Me.cmdColourEnding.UseVisualStyleBackColor = True
        '
        'lblAuthor
        '
        Me.lblAuthor.BackColor = System.Drawing.SystemColors.Control
        Me.lblAuthor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAuthor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuthor.Location = New System.Drawing.Point(6, 82)
        Me.lblAuthor.Name = "lblAuthor"
        Me.lblAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAuthor.Size = New System.Drawing.Size(77, 19)
        Me.lblAuthor.TabIndex = 10
        Me.lblAuthor.Text = "Author"
        '
        'ctlFontLyrics
        '
        Me.ctlFontLyrics.BackgroundImage = CType(resources.GetObject("ctlFontLyrics.BackgroundImage"), System.Drawing.Image)
        Me.ctlFontLyrics.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlFontLyrics.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlFontLyrics.DefaultFontControl = Me.ctlFontDefault
        Me.ctlFontLyrics.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlFontLyrics.FontInfo = ctlFontLyrics_FontInfo9
        Me.ctlFontLyrics.FontName = "(default)"
        Me.ctlFontLyrics.Location = New System.Drawing.Point(182, 97)
        Me.ctlFontLyrics.Name = "ctlFontLyrics"
        Me.ctlFontLyrics.Outline = False
        Me.ctlFontLyrics.Shadow = False
        Me.ctlFontLyrics.Size = New System.Drawing.Size(147, 21)
        Me.ctlFontLyrics.TabIndex = 16
        '
        'cmdColourCustom
        '
        Me.cmdColourCustom.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColourCustom.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColourCustom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColourCustom.Image = CType(resources.GetObject("cmdColourCustom.Image"), System.Drawing.Image)
        Me.cmdColourCustom.Location = New System.Drawing.Point(151, 331)
        Me.cmdColourCustom.Name = "cmdColourCustom"
        Me.cmdColourCustom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColourCustom.Size = New System.Drawing.Size(27, 21)
        Me.cmdColourCustom.TabIndex = 42
        Me.cmdColourCustom.UseVisualStyleBackColor = True
        '
        'lblEnding
        '
        Me.lblEnding.AutoSize = True
        Me.lblEnding.BackColor = System.Drawing.SystemColors.Control
        Me.lblEnding.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEnding.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEnding.Location = New System.Drawing.Point(6, 182)
        Me.lblEnding.Name = "lblEnding"
        Me.lblEnding.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEnding.Size = New System.Drawing.Size(39, 13)
        Me.lblEnding.TabIndex = 26
        Me.lblEnding.Tag = ""
        Me.lblEnding.Text = "Ending"
        '
        'ctlFontChorus
        '
        Me.ctlFontChorus.BackgroundImage = CType(resources.GetObject("ctlFontChorus.BackgroundImage"), System.Drawing.Image)
        Me.ctlFontChorus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlFontChorus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlFontChorus.DefaultFontControl = Me.ctlFontDefault
        Me.ctlFontChorus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlFontChorus.FontInfo = ctlFontChorus_FontInfo10
        Me.ctlFontChorus.FontName = "(default)"
        Me.ctlFontChorus.Location = New System.Drawing.Point(182, 117)
        Me.ctlFontChorus.Name = "ctlFontChorus"
        Me.ctlFontChorus.Outline = False
        Me.ctlFontChorus.Shadow = False
        Me.ctlFontChorus.Size = New System.Drawing.Size(147, 21)
        Me.ctlFontChorus.TabIndex = 19
        '
        'cmdColourChorus
        '
        Me.cmdColourChorus.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColourChorus.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColourChorus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColourChorus.Image = CType(resources.GetObject("cmdColourChorus.Image"), System.Drawing.Image)
        Me.cmdColourChorus.Location = New System.Drawing.Point(151, 117)
        Me.cmdColourChorus.Name = "cmdColourChorus"
        Me.cmdColourChorus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColourChorus.Size = New System.Drawing.Size(27, 21)
        Me.cmdColourChorus.TabIndex = 18
        Me.cmdColourChorus.UseVisualStyleBackColor = True
        '
        'pbColourPreChorus
        '
        Me.pbColourPreChorus.BackColor = System.Drawing.SystemColors.Window
        Me.pbColourPreChorus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbColourPreChorus.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbColourPreChorus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbColourPreChorus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbColourPreChorus.Location = New System.Drawing.Point(111, 157)
        Me.pbColourPreChorus.Name = "pbColourPreChorus"
        Me.pbColourPreChorus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbColourPreChorus.Size = New System.Drawing.Size(39, 21)
        Me.pbColourPreChorus.TabIndex = 40
        Me.pbColourPreChorus.TabStop = False
        '
        'lblMinFont
        '
        Me.lblMinFont.AutoSize = True
        Me.lblMinFont.BackColor = System.Drawing.SystemColors.Control
        Me.lblMinFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMinFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMinFont.Location = New System.Drawing.Point(46, 383)
        Me.lblMinFont.Name = "lblMinFont"
        Me.lblMinFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMinFont.Size = New System.Drawing.Size(67, 13)
        Me.lblMinFont.TabIndex = 43
        Me.lblMinFont.Text = "Min font size"
        '
        'ctlFontBridge
        '
        Me.ctlFontBridge.BackgroundImage = CType(resources.GetObject("ctlFontBridge.BackgroundImage"), System.Drawing.Image)
        Me.ctlFontBridge.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlFontBridge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlFontBridge.DefaultFontControl = Me.ctlFontDefault
        Me.ctlFontBridge.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlFontBridge.FontInfo = ctlFontBridge_FontInfo11
        Me.ctlFontBridge.FontName = "(default)"
        Me.ctlFontBridge.Location = New System.Drawing.Point(182, 137)
        Me.ctlFontBridge.Name = "ctlFontBridge"
        Me.ctlFontBridge.Outline = False
        Me.ctlFontBridge.Shadow = False
        Me.ctlFontBridge.Size = New System.Drawing.Size(147, 21)
        Me.ctlFontBridge.TabIndex = 22
        '
        'cmdColourLyrics
        '
        Me.cmdColourLyrics.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColourLyrics.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColourLyrics.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColourLyrics.Image = CType(resources.GetObject("cmdColourLyrics.Image"), System.Drawing.Image)
        Me.cmdColourLyrics.Location = New System.Drawing.Point(151, 97)
        Me.cmdColourLyrics.Name = "cmdColourLyrics"
        Me.cmdColourLyrics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColourLyrics.Size = New System.Drawing.Size(27, 21)
        Me.cmdColourLyrics.TabIndex = 15
        Me.cmdColourLyrics.UseVisualStyleBackColor = True
        '
        'cmdColourPreChorus
        '
        Me.cmdColourPreChorus.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColourPreChorus.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColourPreChorus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColourPreChorus.Image = CType(resources.GetObject("cmdColourPreChorus.Image"), System.Drawing.Image)
        Me.cmdColourPreChorus.Location = New System.Drawing.Point(151, 157)
        Me.cmdColourPreChorus.Name = "cmdColourPreChorus"
        Me.cmdColourPreChorus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColourPreChorus.Size = New System.Drawing.Size(27, 21)
        Me.cmdColourPreChorus.TabIndex = 24
        Me.cmdColourPreChorus.UseVisualStyleBackColor = True
        '
        'ctlFontBible
        '
        Me.ctlFontBible.BackgroundImage = CType(resources.GetObject("ctlFontBible.BackgroundImage"), System.Drawing.Image)
        Me.ctlFontBible.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlFontBible.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlFontBible.DefaultFontControl = Me.ctlFontDefault
        Me.ctlFontBible.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlFontBible.FontInfo = ctlFontBible_FontInfo12
        Me.ctlFontBible.FontName = "(default)"
        Me.ctlFontBible.Location = New System.Drawing.Point(182, 264)
        Me.ctlFontBible.Name = "ctlFontBible"
        Me.ctlFontBible.Outline = False
        Me.ctlFontBible.Shadow = False
        Me.ctlFontBible.Size = New System.Drawing.Size(147, 21)
        Me.ctlFontBible.TabIndex = 37
        '
        'pbColourBible
        '
        Me.pbColourBible.BackColor = System.Drawing.SystemColors.Window
        Me.pbColourBible.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbColourBible.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbColourBible.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbColourBible.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbColourBible.Location = New System.Drawing.Point(111, 264)
        Me.pbColourBible.Name = "pbColourBible"
        Me.pbColourBible.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbColourBible.Size = New System.Drawing.Size(39, 21)
        Me.pbColourBible.TabIndex = 40
        Me.pbColourBible.TabStop = False
        '
        'lblCopyright
        '
        Me.lblCopyright.AutoSize = True
        Me.lblCopyright.BackColor = System.Drawing.SystemColors.Control
        Me.lblCopyright.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCopyright.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCopyright.Location = New System.Drawing.Point(6, 202)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCopyright.Size = New System.Drawing.Size(54, 13)
        Me.lblCopyright.TabIndex = 29
        Me.lblCopyright.Text = "Copyright"
        '
        'cboMaxFontSize
        '
        Me.cboMaxFontSize.BackColor = System.Drawing.SystemColors.Window
        Me.cboMaxFontSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMaxFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMaxFontSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMaxFontSize.Items.AddRange(New Object() {"18", "24", "30", "36", "48", "60", "72"})
        Me.cboMaxFontSize.Location = New System.Drawing.Point(125, 359)
        Me.cboMaxFontSize.Name = "cboMaxFontSize"
        Me.cboMaxFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMaxFontSize.Size = New System.Drawing.Size(63, 21)
        Me.cboMaxFontSize.TabIndex = 44
        '
        'ctlFontPreChorus
        '
        Me.ctlFontPreChorus.BackgroundImage = CType(resources.GetObject("ctlFontPreChorus.BackgroundImage"), System.Drawing.Image)
        Me.ctlFontPreChorus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlFontPreChorus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlFontPreChorus.DefaultFontControl = Me.ctlFontDefault
        Me.ctlFontPreChorus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlFontPreChorus.FontInfo = ctlFontPreChorus_FontInfo13
        Me.ctlFontPreChorus.FontName = "(default)"
        Me.ctlFontPreChorus.Location = New System.Drawing.Point(182, 157)
        Me.ctlFontPreChorus.Name = "ctlFontPreChorus"
        Me.ctlFontPreChorus.Outline = False
        Me.ctlFontPreChorus.Shadow = False
        Me.ctlFontPreChorus.Size = New System.Drawing.Size(147, 21)
        Me.ctlFontPreChorus.TabIndex = 25
        '
        'cmdColourAuthor
        '
        Me.cmdColourAuthor.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColourAuthor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColourAuthor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColourAuthor.Image = CType(resources.GetObject("cmdColourAuthor.Image"), System.Drawing.Image)
        Me.cmdColourAuthor.Location = New System.Drawing.Point(151, 77)
        Me.cmdColourAuthor.Name = "cmdColourAuthor"
        Me.cmdColourAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColourAuthor.Size = New System.Drawing.Size(27, 21)
        Me.cmdColourAuthor.TabIndex = 11
        Me.cmdColourAuthor.UseVisualStyleBackColor = True
        '
        'lblPreChorus
        '
        Me.lblPreChorus.AutoSize = True
        Me.lblPreChorus.BackColor = System.Drawing.SystemColors.Control
        Me.lblPreChorus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPreChorus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPreChorus.Location = New System.Drawing.Point(6, 162)
        Me.lblPreChorus.Name = "lblPreChorus"
        Me.lblPreChorus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPreChorus.Size = New System.Drawing.Size(61, 13)
        Me.lblPreChorus.TabIndex = 23
        Me.lblPreChorus.Tag = ""
        Me.lblPreChorus.Text = "Pre-Chorus"
        '
        'cmdColourBible
        '
        Me.cmdColourBible.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColourBible.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColourBible.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColourBible.Image = CType(resources.GetObject("cmdColourBible.Image"), System.Drawing.Image)
        Me.cmdColourBible.Location = New System.Drawing.Point(151, 264)
        Me.cmdColourBible.Name = "cmdColourBible"
        Me.cmdColourBible.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColourBible.Size = New System.Drawing.Size(27, 21)
        Me.cmdColourBible.TabIndex = 36
        Me.cmdColourBible.UseVisualStyleBackColor = True
        '
        'pbColourBridge
        '
        Me.pbColourBridge.BackColor = System.Drawing.SystemColors.Window
        Me.pbColourBridge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbColourBridge.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbColourBridge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbColourBridge.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbColourBridge.Location = New System.Drawing.Point(111, 137)
        Me.pbColourBridge.Name = "pbColourBridge"
        Me.pbColourBridge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbColourBridge.Size = New System.Drawing.Size(39, 21)
        Me.pbColourBridge.TabIndex = 36
        Me.pbColourBridge.TabStop = False
        '
        'lblEndingMessage
        '
        Me.lblEndingMessage.AutoSize = True
        Me.lblEndingMessage.BackColor = System.Drawing.SystemColors.Control
        Me.lblEndingMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEndingMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEndingMessage.Location = New System.Drawing.Point(6, 335)
        Me.lblEndingMessage.Name = "lblEndingMessage"
        Me.lblEndingMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEndingMessage.Size = New System.Drawing.Size(88, 13)
        Me.lblEndingMessage.TabIndex = 38
        Me.lblEndingMessage.Text = "Custom Message"
        '
        'ctlFontEnding
        '
        Me.ctlFontEnding.BackgroundImage = CType(resources.GetObject("ctlFontEnding.BackgroundImage"), System.Drawing.Image)
        Me.ctlFontEnding.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlFontEnding.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlFontEnding.DefaultFontControl = Me.ctlFontDefault
        Me.ctlFontEnding.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlFontEnding.FontInfo = ctlFontEnding_FontInfo14
        Me.ctlFontEnding.FontName = "(default)"
        Me.ctlFontEnding.Location = New System.Drawing.Point(182, 177)
        Me.ctlFontEnding.Name = "ctlFontEnding"
        Me.ctlFontEnding.Outline = False
        Me.ctlFontEnding.Shadow = False
        Me.ctlFontEnding.Size = New System.Drawing.Size(147, 21)
        Me.ctlFontEnding.TabIndex = 28
        '
        'cmdColourTitle
        '
        Me.cmdColourTitle.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColourTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColourTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColourTitle.Image = CType(resources.GetObject("cmdColourTitle.Image"), System.Drawing.Image)
        Me.cmdColourTitle.Location = New System.Drawing.Point(151, 57)
        Me.cmdColourTitle.Name = "cmdColourTitle"
        Me.cmdColourTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColourTitle.Size = New System.Drawing.Size(27, 21)
        Me.cmdColourTitle.TabIndex = 7
        Me.cmdColourTitle.UseVisualStyleBackColor = True
        '
        'cmdColourBridge
        '
        Me.cmdColourBridge.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColourBridge.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColourBridge.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColourBridge.Image = CType(resources.GetObject("cmdColourBridge.Image"), System.Drawing.Image)
        Me.cmdColourBridge.Location = New System.Drawing.Point(151, 137)
        Me.cmdColourBridge.Name = "cmdColourBridge"
        Me.cmdColourBridge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColourBridge.Size = New System.Drawing.Size(27, 21)
        Me.cmdColourBridge.TabIndex = 21
        Me.cmdColourBridge.UseVisualStyleBackColor = True
        '
        'lblMaxFont
        '
        Me.lblMaxFont.AutoSize = True
        Me.lblMaxFont.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaxFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxFont.Location = New System.Drawing.Point(46, 362)
        Me.lblMaxFont.Name = "lblMaxFont"
        Me.lblMaxFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaxFont.Size = New System.Drawing.Size(71, 13)
        Me.lblMaxFont.TabIndex = 41
        Me.lblMaxFont.Text = "Max font size"
        '
        'cmdColourCustomTitle
        '
        Me.cmdColourCustomTitle.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColourCustomTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColourCustomTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColourCustomTitle.Image = CType(resources.GetObject("cmdColourCustomTitle.Image"), System.Drawing.Image)
        Me.cmdColourCustomTitle.Location = New System.Drawing.Point(151, 291)
        Me.cmdColourCustomTitle.Name = "cmdColourCustomTitle"
        Me.cmdColourCustomTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColourCustomTitle.Size = New System.Drawing.Size(27, 21)
        Me.cmdColourCustomTitle.TabIndex = 38
        Me.cmdColourCustomTitle.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitle.Location = New System.Drawing.Point(6, 62)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(65, 19)
        Me.lblTitle.TabIndex = 6
        Me.lblTitle.Text = "Title"
        '
        'lblBridge
        '
        Me.lblBridge.AutoSize = True
        Me.lblBridge.BackColor = System.Drawing.SystemColors.Control
        Me.lblBridge.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBridge.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBridge.Location = New System.Drawing.Point(6, 142)
        Me.lblBridge.Name = "lblBridge"
        Me.lblBridge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBridge.Size = New System.Drawing.Size(37, 13)
        Me.lblBridge.TabIndex = 20
        Me.lblBridge.Tag = ""
        Me.lblBridge.Text = "Bridge"
        '
        'pbColourTitle
        '
        Me.pbColourTitle.BackColor = System.Drawing.SystemColors.Window
        Me.pbColourTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbColourTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbColourTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbColourTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbColourTitle.Location = New System.Drawing.Point(111, 57)
        Me.pbColourTitle.Name = "pbColourTitle"
        Me.pbColourTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbColourTitle.Size = New System.Drawing.Size(39, 21)
        Me.pbColourTitle.TabIndex = 10
        Me.pbColourTitle.TabStop = False
        '
        'lblBible
        '
        Me.lblBible.AutoSize = True
        Me.lblBible.BackColor = System.Drawing.SystemColors.Control
        Me.lblBible.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBible.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBible.Location = New System.Drawing.Point(6, 268)
        Me.lblBible.Name = "lblBible"
        Me.lblBible.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBible.Size = New System.Drawing.Size(72, 13)
        Me.lblBible.TabIndex = 32
        Me.lblBible.Text = "Bible Passage"
        '
        'pbColourCustomTitle
        '
        Me.pbColourCustomTitle.BackColor = System.Drawing.SystemColors.Window
        Me.pbColourCustomTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbColourCustomTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbColourCustomTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbColourCustomTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbColourCustomTitle.Location = New System.Drawing.Point(111, 291)
        Me.pbColourCustomTitle.Name = "pbColourCustomTitle"
        Me.pbColourCustomTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbColourCustomTitle.Size = New System.Drawing.Size(39, 21)
        Me.pbColourCustomTitle.TabIndex = 47
        Me.pbColourCustomTitle.TabStop = False
        '
        'pbColourLyrics
        '
        Me.pbColourLyrics.BackColor = System.Drawing.SystemColors.Window
        Me.pbColourLyrics.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbColourLyrics.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbColourLyrics.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbColourLyrics.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbColourLyrics.Location = New System.Drawing.Point(111, 97)
        Me.pbColourLyrics.Name = "pbColourLyrics"
        Me.pbColourLyrics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbColourLyrics.Size = New System.Drawing.Size(39, 21)
        Me.pbColourLyrics.TabIndex = 22
        Me.pbColourLyrics.TabStop = False
        '
        'pbColourChorus
        '
        Me.pbColourChorus.BackColor = System.Drawing.SystemColors.Window
        Me.pbColourChorus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbColourChorus.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbColourChorus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbColourChorus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbColourChorus.Location = New System.Drawing.Point(111, 117)
        Me.pbColourChorus.Name = "pbColourChorus"
        Me.pbColourChorus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbColourChorus.Size = New System.Drawing.Size(39, 21)
        Me.pbColourChorus.TabIndex = 27
        Me.pbColourChorus.TabStop = False
        '
        'lblWelcome
        '
        Me.lblWelcome.AutoSize = True
        Me.lblWelcome.BackColor = System.Drawing.SystemColors.Control
        Me.lblWelcome.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWelcome.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWelcome.Location = New System.Drawing.Point(6, 295)
        Me.lblWelcome.Name = "lblWelcome"
        Me.lblWelcome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWelcome.Size = New System.Drawing.Size(66, 13)
        Me.lblWelcome.TabIndex = 35
        Me.lblWelcome.Text = "Custom Title"
        '
        'ctlFontCopyright
        '
        Me.ctlFontCopyright.BackgroundImage = CType(resources.GetObject("ctlFontCopyright.BackgroundImage"), System.Drawing.Image)
        Me.ctlFontCopyright.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlFontCopyright.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlFontCopyright.DefaultFontControl = Me.ctlFontDefault
        Me.ctlFontCopyright.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlFontCopyright.FontInfo = ctlFontCopyright_FontInfo15
        Me.ctlFontCopyright.FontName = "(default)"
        Me.ctlFontCopyright.Location = New System.Drawing.Point(182, 197)
        Me.ctlFontCopyright.Name = "ctlFontCopyright"
        Me.ctlFontCopyright.Outline = False
        Me.ctlFontCopyright.Shadow = False
        Me.ctlFontCopyright.Size = New System.Drawing.Size(147, 21)
        Me.ctlFontCopyright.TabIndex = 31
        '
        'pbColourAuthor
        '
        Me.pbColourAuthor.BackColor = System.Drawing.SystemColors.Window
        Me.pbColourAuthor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbColourAuthor.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbColourAuthor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbColourAuthor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbColourAuthor.Location = New System.Drawing.Point(111, 77)
        Me.pbColourAuthor.Name = "pbColourAuthor"
        Me.pbColourAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbColourAuthor.Size = New System.Drawing.Size(39, 21)
        Me.pbColourAuthor.TabIndex = 16
        Me.pbColourAuthor.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.CtlCustomPanel8)
        Me.TabPage2.Controls.Add(Me.CtlCustomPanel7)
        Me.TabPage2.Controls.Add(Me.CtlCustomPanel6)
        Me.TabPage2.Controls.Add(Me.CtlCustomPanel5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(411, 550)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Backgrounds"
        '
        'CtlCustomPanel8
        '
        Me.CtlCustomPanel8.BackColor = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel8.BackColor2 = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel8.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel8.Controls.Add(Me.Label13)
        Me.CtlCustomPanel8.Controls.Add(Me.ctlCustomBackground)
        Me.CtlCustomPanel8.Controls.Add(Me.chkCustomBackgroundDefault)
        Me.CtlCustomPanel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCustomPanel8.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel8.Location = New System.Drawing.Point(3, 327)
        Me.CtlCustomPanel8.Name = "CtlCustomPanel8"
        Me.CtlCustomPanel8.Size = New System.Drawing.Size(405, 108)
        Me.CtlCustomPanel8.TabIndex = 15
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.SteelBlue
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(0, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(138, 21)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "Custom Message"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlCustomBackground
        '
        Me.ctlCustomBackground.BackgroundColor = -2147483643
        Me.ctlCustomBackground.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlCustomBackground.GradientColor = -2147483643
        Me.ctlCustomBackground.GradientDirection = LANBEZA.ColourShadeDirection.Vertical
        Me.ctlCustomBackground.ImageFile = ""
        Me.ctlCustomBackground.Location = New System.Drawing.Point(142, 0)
        Me.ctlCustomBackground.Name = "ctlCustomBackground"
        Me.ctlCustomBackground.ShowImage = True
        Me.ctlCustomBackground.Size = New System.Drawing.Size(251, 107)
        Me.ctlCustomBackground.TabIndex = 18
        '
        'chkCustomBackgroundDefault
        '
        Me.chkCustomBackgroundDefault.Location = New System.Drawing.Point(10, 27)
        Me.chkCustomBackgroundDefault.Name = "chkCustomBackgroundDefault"
        Me.chkCustomBackgroundDefault.Size = New System.Drawing.Size(133, 34)
        Me.chkCustomBackgroundDefault.TabIndex = 17
        Me.chkCustomBackgroundDefault.Text = "Use default background settings"
        Me.chkCustomBackgroundDefault.UseVisualStyleBackColor = True
        '
        'CtlCustomPanel7
        '
        Me.CtlCustomPanel7.BackColor = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel7.BackColor2 = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel7.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel7.Controls.Add(Me.Label10)
        Me.CtlCustomPanel7.Controls.Add(Me.ctlBibleBackground)
        Me.CtlCustomPanel7.Controls.Add(Me.chkBibleBackgroundDefault)
        Me.CtlCustomPanel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCustomPanel7.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel7.Location = New System.Drawing.Point(3, 219)
        Me.CtlCustomPanel7.Name = "CtlCustomPanel7"
        Me.CtlCustomPanel7.Size = New System.Drawing.Size(405, 108)
        Me.CtlCustomPanel7.TabIndex = 11
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.SteelBlue
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(138, 21)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Bible"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlBibleBackground
        '
        Me.ctlBibleBackground.BackgroundColor = -2147483643
        Me.ctlBibleBackground.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlBibleBackground.GradientColor = -2147483643
        Me.ctlBibleBackground.GradientDirection = LANBEZA.ColourShadeDirection.Vertical
        Me.ctlBibleBackground.ImageFile = ""
        Me.ctlBibleBackground.Location = New System.Drawing.Point(142, 0)
        Me.ctlBibleBackground.Name = "ctlBibleBackground"
        Me.ctlBibleBackground.ShowImage = True
        Me.ctlBibleBackground.Size = New System.Drawing.Size(250, 107)
        Me.ctlBibleBackground.TabIndex = 14
        '
        'chkBibleBackgroundDefault
        '
        Me.chkBibleBackgroundDefault.Location = New System.Drawing.Point(10, 27)
        Me.chkBibleBackgroundDefault.Name = "chkBibleBackgroundDefault"
        Me.chkBibleBackgroundDefault.Size = New System.Drawing.Size(133, 34)
        Me.chkBibleBackgroundDefault.TabIndex = 13
        Me.chkBibleBackgroundDefault.Text = "Use default background settings"
        Me.chkBibleBackgroundDefault.UseVisualStyleBackColor = True
        '
        'CtlCustomPanel6
        '
        Me.CtlCustomPanel6.BackColor = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel6.BackColor2 = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel6.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel6.Controls.Add(Me.Label5)
        Me.CtlCustomPanel6.Controls.Add(Me.ctlSongBackground)
        Me.CtlCustomPanel6.Controls.Add(Me.chkSongBackgroundDefault)
        Me.CtlCustomPanel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCustomPanel6.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel6.Location = New System.Drawing.Point(3, 111)
        Me.CtlCustomPanel6.Name = "CtlCustomPanel6"
        Me.CtlCustomPanel6.Size = New System.Drawing.Size(405, 108)
        Me.CtlCustomPanel6.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.SteelBlue
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(138, 21)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Songs"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlSongBackground
        '
        Me.ctlSongBackground.BackgroundColor = -2147483643
        Me.ctlSongBackground.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlSongBackground.GradientColor = -2147483643
        Me.ctlSongBackground.GradientDirection = LANBEZA.ColourShadeDirection.Vertical
        Me.ctlSongBackground.ImageFile = ""
        Me.ctlSongBackground.Location = New System.Drawing.Point(142, 0)
        Me.ctlSongBackground.Name = "ctlSongBackground"
        Me.ctlSongBackground.ShowImage = True
        Me.ctlSongBackground.Size = New System.Drawing.Size(251, 106)
        Me.ctlSongBackground.TabIndex = 10
        '
        'chkSongBackgroundDefault
        '
        Me.chkSongBackgroundDefault.Location = New System.Drawing.Point(10, 27)
        Me.chkSongBackgroundDefault.Name = "chkSongBackgroundDefault"
        Me.chkSongBackgroundDefault.Size = New System.Drawing.Size(133, 34)
        Me.chkSongBackgroundDefault.TabIndex = 9
        Me.chkSongBackgroundDefault.Text = "Use default background settings"
        Me.chkSongBackgroundDefault.UseVisualStyleBackColor = True
        '
        'CtlCustomPanel5
        '
        Me.CtlCustomPanel5.BackColor = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel5.BackColor2 = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel5.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel5.Controls.Add(Me.chkBlackDefault)
        Me.CtlCustomPanel5.Controls.Add(Me.Label20)
        Me.CtlCustomPanel5.Controls.Add(Me.ctlDefaultBackground)
        Me.CtlCustomPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCustomPanel5.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel5.Location = New System.Drawing.Point(3, 3)
        Me.CtlCustomPanel5.Name = "CtlCustomPanel5"
        Me.CtlCustomPanel5.Size = New System.Drawing.Size(405, 108)
        Me.CtlCustomPanel5.TabIndex = 4
        '
        'chkBlackDefault
        '
        Me.chkBlackDefault.Location = New System.Drawing.Point(10, 26)
        Me.chkBlackDefault.Name = "chkBlackDefault"
        Me.chkBlackDefault.Size = New System.Drawing.Size(131, 48)
        Me.chkBlackDefault.TabIndex = 5
        Me.chkBlackDefault.Text = "Use default background settings for black pages"
        Me.chkBlackDefault.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.SteelBlue
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(0, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(138, 21)
        Me.Label20.TabIndex = 5
        Me.Label20.Text = "Default"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlDefaultBackground
        '
        Me.ctlDefaultBackground.BackgroundColor = -2147483643
        Me.ctlDefaultBackground.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlDefaultBackground.GradientColor = -2147483643
        Me.ctlDefaultBackground.GradientDirection = LANBEZA.ColourShadeDirection.Vertical
        Me.ctlDefaultBackground.ImageFile = ""
        Me.ctlDefaultBackground.Location = New System.Drawing.Point(142, 0)
        Me.ctlDefaultBackground.Name = "ctlDefaultBackground"
        Me.ctlDefaultBackground.ShowImage = True
        Me.ctlDefaultBackground.Size = New System.Drawing.Size(251, 107)
        Me.ctlDefaultBackground.TabIndex = 6
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.pnlOtherOptions)
        Me.TabPage3.Controls.Add(Me.pnlAlignment)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(411, 550)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Text Alignment/Other Settings"
        '
        'pnlOtherOptions
        '
        Me.pnlOtherOptions.BackColor = System.Drawing.Color.Transparent
        Me.pnlOtherOptions.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlOtherOptions.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlOtherOptions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlOtherOptions.Controls.Add(Me.chkDisplayBibleVerseNumbers)
        Me.pnlOtherOptions.Controls.Add(Me.cboMediaPlayback)
        Me.pnlOtherOptions.Controls.Add(Me.lblMediaPlayback)
        Me.pnlOtherOptions.Controls.Add(Me.chkIncludeReadings)
        Me.pnlOtherOptions.Controls.Add(Me.chkStretchImages)
        Me.pnlOtherOptions.Controls.Add(Me.lblOtherOptions)
        Me.pnlOtherOptions.Controls.Add(Me.chkKeyboard)
        Me.pnlOtherOptions.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOtherOptions.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlOtherOptions.Location = New System.Drawing.Point(3, 438)
        Me.pnlOtherOptions.Name = "pnlOtherOptions"
        Me.pnlOtherOptions.Size = New System.Drawing.Size(405, 108)
        Me.pnlOtherOptions.TabIndex = 11
        '
        'chkDisplayBibleVerseNumbers
        '
        Me.chkDisplayBibleVerseNumbers.BackColor = System.Drawing.SystemColors.Control
        Me.chkDisplayBibleVerseNumbers.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDisplayBibleVerseNumbers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDisplayBibleVerseNumbers.Location = New System.Drawing.Point(10, 85)
        Me.chkDisplayBibleVerseNumbers.Name = "chkDisplayBibleVerseNumbers"
        Me.chkDisplayBibleVerseNumbers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDisplayBibleVerseNumbers.Size = New System.Drawing.Size(281, 17)
        Me.chkDisplayBibleVerseNumbers.TabIndex = 18
        Me.chkDisplayBibleVerseNumbers.Text = "Show verse numbers in Bible readings"
        Me.chkDisplayBibleVerseNumbers.UseVisualStyleBackColor = False
        '
        'cboMediaPlayback
        '
        Me.cboMediaPlayback.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMediaPlayback.FormattingEnabled = True
        Me.cboMediaPlayback.Location = New System.Drawing.Point(217, 45)
        Me.cboMediaPlayback.Name = "cboMediaPlayback"
        Me.cboMediaPlayback.Size = New System.Drawing.Size(167, 21)
        Me.cboMediaPlayback.TabIndex = 19
        '
        'lblMediaPlayback
        '
        Me.lblMediaPlayback.AutoSize = True
        Me.lblMediaPlayback.Location = New System.Drawing.Point(214, 28)
        Me.lblMediaPlayback.Name = "lblMediaPlayback"
        Me.lblMediaPlayback.Size = New System.Drawing.Size(108, 13)
        Me.lblMediaPlayback.TabIndex = 18
        Me.lblMediaPlayback.Text = "Media playback using"
        '
        'chkIncludeReadings
        '
        Me.chkIncludeReadings.BackColor = System.Drawing.SystemColors.Control
        Me.chkIncludeReadings.Checked = True
        Me.chkIncludeReadings.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeReadings.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIncludeReadings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIncludeReadings.Location = New System.Drawing.Point(10, 66)
        Me.chkIncludeReadings.Name = "chkIncludeReadings"
        Me.chkIncludeReadings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIncludeReadings.Size = New System.Drawing.Size(229, 17)
        Me.chkIncludeReadings.TabIndex = 17
        Me.chkIncludeReadings.Text = "Include Bible reading overheads"
        Me.chkIncludeReadings.UseVisualStyleBackColor = False
        '
        'chkStretchImages
        '
        Me.chkStretchImages.BackColor = System.Drawing.SystemColors.Control
        Me.chkStretchImages.Checked = True
        Me.chkStretchImages.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStretchImages.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStretchImages.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkStretchImages.Location = New System.Drawing.Point(10, 47)
        Me.chkStretchImages.Name = "chkStretchImages"
        Me.chkStretchImages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStretchImages.Size = New System.Drawing.Size(229, 17)
        Me.chkStretchImages.TabIndex = 16
        Me.chkStretchImages.Text = "Stretch images to display"
        Me.chkStretchImages.UseVisualStyleBackColor = False
        '
        'lblOtherOptions
        '
        Me.lblOtherOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOtherOptions.BackColor = System.Drawing.Color.SteelBlue
        Me.lblOtherOptions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOtherOptions.ForeColor = System.Drawing.Color.White
        Me.lblOtherOptions.Image = CType(resources.GetObject("lblOtherOptions.Image"), System.Drawing.Image)
        Me.lblOtherOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblOtherOptions.Location = New System.Drawing.Point(0, 0)
        Me.lblOtherOptions.Name = "lblOtherOptions"
        Me.lblOtherOptions.Size = New System.Drawing.Size(405, 21)
        Me.lblOtherOptions.TabIndex = 0
        Me.lblOtherOptions.Text = "Other options"
        Me.lblOtherOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkKeyboard
        '
        Me.chkKeyboard.BackColor = System.Drawing.SystemColors.Control
        Me.chkKeyboard.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKeyboard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKeyboard.Location = New System.Drawing.Point(10, 28)
        Me.chkKeyboard.Name = "chkKeyboard"
        Me.chkKeyboard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKeyboard.Size = New System.Drawing.Size(229, 17)
        Me.chkKeyboard.TabIndex = 15
        Me.chkKeyboard.Text = "Simplified keyboard navigation"
        Me.chkKeyboard.UseVisualStyleBackColor = False
        '
        'pnlAlignment
        '
        Me.pnlAlignment.BackColor = System.Drawing.Color.Transparent
        Me.pnlAlignment.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlAlignment.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlAlignment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAlignment.Controls.Add(Me.CtlCustomPanel11)
        Me.pnlAlignment.Controls.Add(Me.CtlCustomPanel10)
        Me.pnlAlignment.Controls.Add(Me.CtlCustomPanel9)
        Me.pnlAlignment.Controls.Add(Me.lblTextAlignOptions)
        Me.pnlAlignment.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAlignment.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlAlignment.Location = New System.Drawing.Point(3, 3)
        Me.pnlAlignment.Name = "pnlAlignment"
        Me.pnlAlignment.Size = New System.Drawing.Size(405, 435)
        Me.pnlAlignment.TabIndex = 56
        '
        'CtlCustomPanel11
        '
        Me.CtlCustomPanel11.BackColor = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel11.BackColor2 = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel11.BorderColor = System.Drawing.Color.CadetBlue
        Me.CtlCustomPanel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel11.Controls.Add(Me.chkCustomMessageTitleLine)
        Me.CtlCustomPanel11.Controls.Add(Me.ctlCustomTitleAlign)
        Me.CtlCustomPanel11.Controls.Add(Me.Label26)
        Me.CtlCustomPanel11.Controls.Add(Me.Label15)
        Me.CtlCustomPanel11.Controls.Add(Me.ctlCustomAlign)
        Me.CtlCustomPanel11.Controls.Add(Me.Label27)
        Me.CtlCustomPanel11.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel11.Location = New System.Drawing.Point(4, 253)
        Me.CtlCustomPanel11.Name = "CtlCustomPanel11"
        Me.CtlCustomPanel11.Size = New System.Drawing.Size(197, 176)
        Me.CtlCustomPanel11.TabIndex = 64
        '
        'chkCustomMessageTitleLine
        '
        Me.chkCustomMessageTitleLine.AutoSize = True
        Me.chkCustomMessageTitleLine.Location = New System.Drawing.Point(80, 58)
        Me.chkCustomMessageTitleLine.Name = "chkCustomMessageTitleLine"
        Me.chkCustomMessageTitleLine.Size = New System.Drawing.Size(100, 17)
        Me.chkCustomMessageTitleLine.TabIndex = 13
        Me.chkCustomMessageTitleLine.Text = "Display title line"
        Me.chkCustomMessageTitleLine.UseVisualStyleBackColor = True
        '
        'ctlCustomTitleAlign
        '
        Me.ctlCustomTitleAlign.DisplayStyle = LANBEZA.ctlAlignment.enumDisplayStyle.NoFooter
        Me.ctlCustomTitleAlign.Location = New System.Drawing.Point(80, 29)
        Me.ctlCustomTitleAlign.Name = "ctlCustomTitleAlign"
        Me.ctlCustomTitleAlign.Size = New System.Drawing.Size(101, 26)
        Me.ctlCustomTitleAlign.TabIndex = 12
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.SystemColors.Control
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(10, 34)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(77, 16)
        Me.Label26.TabIndex = 55
        Me.Label26.Text = "Title"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.CadetBlue
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(197, 21)
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "Custom Messages"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlCustomAlign
        '
        Me.ctlCustomAlign.DisplayStyle = LANBEZA.ctlAlignment.enumDisplayStyle.Standard
        Me.ctlCustomAlign.Location = New System.Drawing.Point(80, 77)
        Me.ctlCustomAlign.Name = "ctlCustomAlign"
        Me.ctlCustomAlign.Size = New System.Drawing.Size(101, 84)
        Me.ctlCustomAlign.TabIndex = 14
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.SystemColors.Control
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(10, 111)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(77, 16)
        Me.Label27.TabIndex = 56
        Me.Label27.Text = "Message"
        '
        'CtlCustomPanel10
        '
        Me.CtlCustomPanel10.BackColor = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel10.BackColor2 = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel10.BorderColor = System.Drawing.Color.CadetBlue
        Me.CtlCustomPanel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel10.Controls.Add(Me.chkBibleTitleLine)
        Me.CtlCustomPanel10.Controls.Add(Me.ctlBibleTitleAlign)
        Me.CtlCustomPanel10.Controls.Add(Me.ctlBibleAlign)
        Me.CtlCustomPanel10.Controls.Add(Me.Label6)
        Me.CtlCustomPanel10.Controls.Add(Me.Label23)
        Me.CtlCustomPanel10.Controls.Add(Me.Label12)
        Me.CtlCustomPanel10.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel10.Location = New System.Drawing.Point(204, 24)
        Me.CtlCustomPanel10.Name = "CtlCustomPanel10"
        Me.CtlCustomPanel10.Size = New System.Drawing.Size(197, 171)
        Me.CtlCustomPanel10.TabIndex = 63
        '
        'chkBibleTitleLine
        '
        Me.chkBibleTitleLine.AutoSize = True
        Me.chkBibleTitleLine.Location = New System.Drawing.Point(80, 59)
        Me.chkBibleTitleLine.Name = "chkBibleTitleLine"
        Me.chkBibleTitleLine.Size = New System.Drawing.Size(100, 17)
        Me.chkBibleTitleLine.TabIndex = 10
        Me.chkBibleTitleLine.Text = "Display title line"
        Me.chkBibleTitleLine.UseVisualStyleBackColor = True
        '
        'ctlBibleTitleAlign
        '
        Me.ctlBibleTitleAlign.DisplayStyle = LANBEZA.ctlAlignment.enumDisplayStyle.NoFooter
        Me.ctlBibleTitleAlign.Location = New System.Drawing.Point(80, 29)
        Me.ctlBibleTitleAlign.Name = "ctlBibleTitleAlign"
        Me.ctlBibleTitleAlign.Size = New System.Drawing.Size(101, 26)
        Me.ctlBibleTitleAlign.TabIndex = 9
        '
        'ctlBibleAlign
        '
        Me.ctlBibleAlign.DisplayStyle = LANBEZA.ctlAlignment.enumDisplayStyle.Standard
        Me.ctlBibleAlign.Location = New System.Drawing.Point(80, 78)
        Me.ctlBibleAlign.Name = "ctlBibleAlign"
        Me.ctlBibleAlign.Size = New System.Drawing.Size(101, 84)
        Me.ctlBibleAlign.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(10, 34)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(77, 16)
        Me.Label6.TabIndex = 56
        Me.Label6.Text = "Reference"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(10, 113)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(77, 16)
        Me.Label23.TabIndex = 55
        Me.Label23.Text = "Passage"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.CadetBlue
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(0, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(197, 21)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "Bible"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CtlCustomPanel9
        '
        Me.CtlCustomPanel9.BackColor = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel9.BackColor2 = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel9.BorderColor = System.Drawing.Color.CadetBlue
        Me.CtlCustomPanel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel9.Controls.Add(Me.chkSongFooterLine)
        Me.CtlCustomPanel9.Controls.Add(Me.chkSongTitleLine)
        Me.CtlCustomPanel9.Controls.Add(Me.ctlTitleAlign)
        Me.CtlCustomPanel9.Controls.Add(Me.ctlCopyrightAlign)
        Me.CtlCustomPanel9.Controls.Add(Me.Label2)
        Me.CtlCustomPanel9.Controls.Add(Me.ctlLyricAlign)
        Me.CtlCustomPanel9.Controls.Add(Me.lblLyricAlign)
        Me.CtlCustomPanel9.Controls.Add(Me.lblTitleAlign)
        Me.CtlCustomPanel9.Controls.Add(Me.lblCopyrightAlign)
        Me.CtlCustomPanel9.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel9.Location = New System.Drawing.Point(4, 24)
        Me.CtlCustomPanel9.Name = "CtlCustomPanel9"
        Me.CtlCustomPanel9.Size = New System.Drawing.Size(197, 225)
        Me.CtlCustomPanel9.TabIndex = 62
        '
        'chkSongFooterLine
        '
        Me.chkSongFooterLine.AutoSize = True
        Me.chkSongFooterLine.Location = New System.Drawing.Point(80, 167)
        Me.chkSongFooterLine.Name = "chkSongFooterLine"
        Me.chkSongFooterLine.Size = New System.Drawing.Size(112, 17)
        Me.chkSongFooterLine.TabIndex = 7
        Me.chkSongFooterLine.Text = "Display footer line"
        Me.chkSongFooterLine.UseVisualStyleBackColor = True
        '
        'chkSongTitleLine
        '
        Me.chkSongTitleLine.AutoSize = True
        Me.chkSongTitleLine.Location = New System.Drawing.Point(80, 59)
        Me.chkSongTitleLine.Name = "chkSongTitleLine"
        Me.chkSongTitleLine.Size = New System.Drawing.Size(100, 17)
        Me.chkSongTitleLine.TabIndex = 5
        Me.chkSongTitleLine.Text = "Display title line"
        Me.chkSongTitleLine.UseVisualStyleBackColor = True
        '
        'ctlTitleAlign
        '
        Me.ctlTitleAlign.DisplayStyle = LANBEZA.ctlAlignment.enumDisplayStyle.NoFooter
        Me.ctlTitleAlign.Location = New System.Drawing.Point(80, 29)
        Me.ctlTitleAlign.Name = "ctlTitleAlign"
        Me.ctlTitleAlign.Size = New System.Drawing.Size(101, 26)
        Me.ctlTitleAlign.TabIndex = 4
        '
        'ctlCopyrightAlign
        '
        Me.ctlCopyrightAlign.DisplayStyle = LANBEZA.ctlAlignment.enumDisplayStyle.NoFooter
        Me.ctlCopyrightAlign.Location = New System.Drawing.Point(80, 187)
        Me.ctlCopyrightAlign.Name = "ctlCopyrightAlign"
        Me.ctlCopyrightAlign.Size = New System.Drawing.Size(101, 26)
        Me.ctlCopyrightAlign.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.CadetBlue
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(197, 21)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Songs"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlLyricAlign
        '
        Me.ctlLyricAlign.DisplayStyle = LANBEZA.ctlAlignment.enumDisplayStyle.Standard
        Me.ctlLyricAlign.Location = New System.Drawing.Point(80, 79)
        Me.ctlLyricAlign.Name = "ctlLyricAlign"
        Me.ctlLyricAlign.Size = New System.Drawing.Size(101, 84)
        Me.ctlLyricAlign.TabIndex = 6
        '
        'lblLyricAlign
        '
        Me.lblLyricAlign.BackColor = System.Drawing.SystemColors.Control
        Me.lblLyricAlign.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLyricAlign.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLyricAlign.Location = New System.Drawing.Point(10, 114)
        Me.lblLyricAlign.Name = "lblLyricAlign"
        Me.lblLyricAlign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLyricAlign.Size = New System.Drawing.Size(77, 16)
        Me.lblLyricAlign.TabIndex = 52
        Me.lblLyricAlign.Text = "Lyrics"
        '
        'lblTitleAlign
        '
        Me.lblTitleAlign.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitleAlign.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitleAlign.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitleAlign.Location = New System.Drawing.Point(10, 34)
        Me.lblTitleAlign.Name = "lblTitleAlign"
        Me.lblTitleAlign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitleAlign.Size = New System.Drawing.Size(77, 16)
        Me.lblTitleAlign.TabIndex = 53
        Me.lblTitleAlign.Text = "Title/Author"
        '
        'lblCopyrightAlign
        '
        Me.lblCopyrightAlign.BackColor = System.Drawing.SystemColors.Control
        Me.lblCopyrightAlign.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCopyrightAlign.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCopyrightAlign.Location = New System.Drawing.Point(10, 192)
        Me.lblCopyrightAlign.Name = "lblCopyrightAlign"
        Me.lblCopyrightAlign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCopyrightAlign.Size = New System.Drawing.Size(77, 16)
        Me.lblCopyrightAlign.TabIndex = 50
        Me.lblCopyrightAlign.Text = "Copyright"
        '
        'lblTextAlignOptions
        '
        Me.lblTextAlignOptions.BackColor = System.Drawing.Color.SteelBlue
        Me.lblTextAlignOptions.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTextAlignOptions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTextAlignOptions.ForeColor = System.Drawing.Color.White
        Me.lblTextAlignOptions.Image = CType(resources.GetObject("lblTextAlignOptions.Image"), System.Drawing.Image)
        Me.lblTextAlignOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTextAlignOptions.Location = New System.Drawing.Point(0, 0)
        Me.lblTextAlignOptions.Name = "lblTextAlignOptions"
        Me.lblTextAlignOptions.Size = New System.Drawing.Size(405, 21)
        Me.lblTextAlignOptions.TabIndex = 0
        Me.lblTextAlignOptions.Text = "Text alignment options"
        Me.lblTextAlignOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlProfile
        '
        Me.pnlProfile.BackColor = System.Drawing.SystemColors.Control
        Me.pnlProfile.BackColor2 = System.Drawing.SystemColors.Control
        Me.pnlProfile.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlProfile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlProfile.Controls.Add(Me.Label29)
        Me.pnlProfile.Controls.Add(Me.Label28)
        Me.pnlProfile.Controls.Add(Me.cboCopyFrom)
        Me.pnlProfile.Controls.Add(Me.cmdCreateProfile)
        Me.pnlProfile.Controls.Add(Me.txtProfileName)
        Me.pnlProfile.Controls.Add(Me.cmdDeleteProfile)
        Me.pnlProfile.Controls.Add(Me.Label22)
        Me.pnlProfile.Controls.Add(Me.cmdLoadProfile)
        Me.pnlProfile.Controls.Add(Me.cboProfiles)
        Me.pnlProfile.Controls.Add(Me.lblProfile)
        Me.pnlProfile.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlProfile.Location = New System.Drawing.Point(425, 5)
        Me.pnlProfile.Name = "pnlProfile"
        Me.pnlProfile.Size = New System.Drawing.Size(283, 22)
        Me.pnlProfile.TabIndex = 62
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(7, 117)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(57, 13)
        Me.Label29.TabIndex = 74
        Me.Label29.Text = "Copy from"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(7, 92)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(34, 13)
        Me.Label28.TabIndex = 73
        Me.Label28.Text = "Name"
        '
        'cboCopyFrom
        '
        Me.cboCopyFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCopyFrom.FormattingEnabled = True
        Me.cboCopyFrom.Location = New System.Drawing.Point(70, 114)
        Me.cboCopyFrom.Name = "cboCopyFrom"
        Me.cboCopyFrom.Size = New System.Drawing.Size(139, 21)
        Me.cboCopyFrom.Sorted = True
        Me.cboCopyFrom.TabIndex = 72
        '
        'cmdCreateProfile
        '
        Me.cmdCreateProfile.Location = New System.Drawing.Point(214, 101)
        Me.cmdCreateProfile.Name = "cmdCreateProfile"
        Me.cmdCreateProfile.Size = New System.Drawing.Size(61, 26)
        Me.cmdCreateProfile.TabIndex = 71
        Me.cmdCreateProfile.Text = "Create"
        Me.cmdCreateProfile.UseVisualStyleBackColor = True
        '
        'txtProfileName
        '
        Me.txtProfileName.BibleReference = False
        Me.txtProfileName.DataFieldName = Nothing
        Me.txtProfileName.DateField = False
        Me.txtProfileName.Key = False
        Me.txtProfileName.Location = New System.Drawing.Point(70, 89)
        Me.txtProfileName.MaxLength = 40
        Me.txtProfileName.Name = "txtProfileName"
        Me.txtProfileName.NumberField = False
        Me.txtProfileName.Size = New System.Drawing.Size(139, 21)
        Me.txtProfileName.TabIndex = 70
        Me.txtProfileName.UseKeyboardShortCuts = True
        '
        'cmdDeleteProfile
        '
        Me.cmdDeleteProfile.Location = New System.Drawing.Point(214, 31)
        Me.cmdDeleteProfile.Name = "cmdDeleteProfile"
        Me.cmdDeleteProfile.Size = New System.Drawing.Size(61, 26)
        Me.cmdDeleteProfile.TabIndex = 69
        Me.cmdDeleteProfile.Text = "Delete"
        Me.cmdDeleteProfile.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.DimGray
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(0, 64)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(283, 21)
        Me.Label22.TabIndex = 68
        Me.Label22.Text = "Create new profile"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdLoadProfile
        '
        Me.cmdLoadProfile.Location = New System.Drawing.Point(151, 31)
        Me.cmdLoadProfile.Name = "cmdLoadProfile"
        Me.cmdLoadProfile.Size = New System.Drawing.Size(61, 26)
        Me.cmdLoadProfile.TabIndex = 67
        Me.cmdLoadProfile.Text = "Load"
        Me.cmdLoadProfile.UseVisualStyleBackColor = True
        '
        'cboProfiles
        '
        Me.cboProfiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProfiles.FormattingEnabled = True
        Me.cboProfiles.Location = New System.Drawing.Point(10, 33)
        Me.cboProfiles.Name = "cboProfiles"
        Me.cboProfiles.Size = New System.Drawing.Size(135, 21)
        Me.cboProfiles.Sorted = True
        Me.cboProfiles.TabIndex = 66
        '
        'lblProfile
        '
        Me.lblProfile.BackColor = System.Drawing.Color.SteelBlue
        Me.lblProfile.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblProfile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProfile.ForeColor = System.Drawing.Color.White
        Me.lblProfile.Image = CType(resources.GetObject("lblProfile.Image"), System.Drawing.Image)
        Me.lblProfile.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblProfile.Location = New System.Drawing.Point(0, 0)
        Me.lblProfile.Name = "lblProfile"
        Me.lblProfile.Size = New System.Drawing.Size(283, 21)
        Me.lblProfile.TabIndex = 63
        Me.lblProfile.Text = "Profile"
        Me.lblProfile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSampleSelect
        '
        Me.pnlSampleSelect.BackColor = System.Drawing.Color.Transparent
        Me.pnlSampleSelect.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlSampleSelect.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlSampleSelect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSampleSelect.Controls.Add(Me.optCustomMessage)
        Me.pnlSampleSelect.Controls.Add(Me.optBible)
        Me.pnlSampleSelect.Controls.Add(Me.optSongEnding)
        Me.pnlSampleSelect.Controls.Add(Me.optSongPreChorus)
        Me.pnlSampleSelect.Controls.Add(Me.optSongBridge)
        Me.pnlSampleSelect.Controls.Add(Me.optSongChorus)
        Me.pnlSampleSelect.Controls.Add(Me.optSongLyrics)
        Me.pnlSampleSelect.Controls.Add(Me.Label1)
        Me.pnlSampleSelect.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlSampleSelect.Location = New System.Drawing.Point(425, 268)
        Me.pnlSampleSelect.Name = "pnlSampleSelect"
        Me.pnlSampleSelect.Size = New System.Drawing.Size(283, 160)
        Me.pnlSampleSelect.TabIndex = 61
        '
        'optCustomMessage
        '
        Me.optCustomMessage.AutoSize = True
        Me.optCustomMessage.Location = New System.Drawing.Point(140, 55)
        Me.optCustomMessage.Name = "optCustomMessage"
        Me.optCustomMessage.Size = New System.Drawing.Size(106, 17)
        Me.optCustomMessage.TabIndex = 66
        Me.optCustomMessage.Text = "Custom Message"
        Me.optCustomMessage.UseVisualStyleBackColor = True
        '
        'optBible
        '
        Me.optBible.AutoSize = True
        Me.optBible.Location = New System.Drawing.Point(140, 32)
        Me.optBible.Name = "optBible"
        Me.optBible.Size = New System.Drawing.Size(47, 17)
        Me.optBible.TabIndex = 65
        Me.optBible.Text = "Bible"
        Me.optBible.UseVisualStyleBackColor = True
        '
        'optSongEnding
        '
        Me.optSongEnding.AutoSize = True
        Me.optSongEnding.Location = New System.Drawing.Point(16, 124)
        Me.optSongEnding.Name = "optSongEnding"
        Me.optSongEnding.Size = New System.Drawing.Size(84, 17)
        Me.optSongEnding.TabIndex = 64
        Me.optSongEnding.Tag = "E"
        Me.optSongEnding.Text = "Song Ending"
        Me.optSongEnding.UseVisualStyleBackColor = True
        '
        'optSongPreChorus
        '
        Me.optSongPreChorus.AutoSize = True
        Me.optSongPreChorus.Location = New System.Drawing.Point(16, 101)
        Me.optSongPreChorus.Name = "optSongPreChorus"
        Me.optSongPreChorus.Size = New System.Drawing.Size(106, 17)
        Me.optSongPreChorus.TabIndex = 63
        Me.optSongPreChorus.Tag = "P"
        Me.optSongPreChorus.Text = "Song Pre-Chorus"
        Me.optSongPreChorus.UseVisualStyleBackColor = True
        '
        'optSongBridge
        '
        Me.optSongBridge.AutoSize = True
        Me.optSongBridge.Location = New System.Drawing.Point(16, 78)
        Me.optSongBridge.Name = "optSongBridge"
        Me.optSongBridge.Size = New System.Drawing.Size(82, 17)
        Me.optSongBridge.TabIndex = 62
        Me.optSongBridge.Tag = "B"
        Me.optSongBridge.Text = "Song Bridge"
        Me.optSongBridge.UseVisualStyleBackColor = True
        '
        'optSongChorus
        '
        Me.optSongChorus.AutoSize = True
        Me.optSongChorus.Location = New System.Drawing.Point(16, 55)
        Me.optSongChorus.Name = "optSongChorus"
        Me.optSongChorus.Size = New System.Drawing.Size(86, 17)
        Me.optSongChorus.TabIndex = 61
        Me.optSongChorus.Tag = "C"
        Me.optSongChorus.Text = "Song Chorus"
        Me.optSongChorus.UseVisualStyleBackColor = True
        '
        'optSongLyrics
        '
        Me.optSongLyrics.AutoSize = True
        Me.optSongLyrics.Checked = True
        Me.optSongLyrics.Location = New System.Drawing.Point(16, 32)
        Me.optSongLyrics.Name = "optSongLyrics"
        Me.optSongLyrics.Size = New System.Drawing.Size(79, 17)
        Me.optSongLyrics.TabIndex = 60
        Me.optSongLyrics.TabStop = True
        Me.optSongLyrics.Text = "Song Lyrics"
        Me.optSongLyrics.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.SteelBlue
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(283, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Sample display"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSample
        '
        Me.pnlSample.BackColor = System.Drawing.Color.White
        Me.pnlSample.BackColor2 = System.Drawing.Color.White
        Me.pnlSample.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlSample.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSample.Controls.Add(Me.ctlSample)
        Me.pnlSample.Controls.Add(Me.Label7)
        Me.pnlSample.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlSample.Location = New System.Drawing.Point(425, 31)
        Me.pnlSample.Name = "pnlSample"
        Me.pnlSample.Size = New System.Drawing.Size(283, 233)
        Me.pnlSample.TabIndex = 53
        '
        'ctlSample
        '
        Me.ctlSample.BackColor = System.Drawing.Color.Black
        Me.ctlSample.BackgroundType = LANBEZA.BackgroundImageType.Song
        Me.ctlSample.CurrentSequence = 0
        Me.ctlSample.CursorState = False
        Me.ctlSample.DisplayType = LANBEZA.DisplayTypes.Sample
        Me.ctlSample.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlSample.LastPage = False
        Me.ctlSample.Location = New System.Drawing.Point(0, 21)
        Me.ctlSample.MainDisplay = 0
        Me.ctlSample.Name = "ctlSample"
        Me.ctlSample.Page = 0
        Me.ctlSample.Presentation = False
        Me.ctlSample.Size = New System.Drawing.Size(283, 212)
        Me.ctlSample.TabIndex = 0
        Me.ctlSample.TabStop = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.SteelBlue
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(283, 21)
        Me.Label7.TabIndex = 51
        Me.Label7.Text = "Sample"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmOverheadOptions
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(716, 580)
        Me.Controls.Add(Me.pnlProfile)
        Me.Controls.Add(Me.pnlSampleSelect)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.pnlSample)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOverheadOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Overhead Display Options"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.pnlCopyright.ResumeLayout(False)
        Me.pnlCopyrightDetails.ResumeLayout(False)
        Me.pnlColours.ResumeLayout(False)
        Me.pnlColours.PerformLayout()
        CType(Me.pbColourCustomSubtitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbColourBibleVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbColourBibleTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbColourCustom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbColourEnding, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbColourCopyright, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbColourPreChorus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbColourBible, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbColourBridge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbColourTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbColourCustomTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbColourLyrics, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbColourChorus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbColourAuthor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.CtlCustomPanel8.ResumeLayout(False)
        Me.CtlCustomPanel7.ResumeLayout(False)
        Me.CtlCustomPanel6.ResumeLayout(False)
        Me.CtlCustomPanel5.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.pnlOtherOptions.ResumeLayout(False)
        Me.pnlOtherOptions.PerformLayout()
        Me.pnlAlignment.ResumeLayout(False)
        Me.CtlCustomPanel11.ResumeLayout(False)
        Me.CtlCustomPanel11.PerformLayout()
        Me.CtlCustomPanel10.ResumeLayout(False)
        Me.CtlCustomPanel10.PerformLayout()
        Me.CtlCustomPanel9.ResumeLayout(False)
        Me.CtlCustomPanel9.PerformLayout()
        Me.pnlProfile.ResumeLayout(False)
        Me.pnlProfile.PerformLayout()
        Me.pnlSampleSelect.ResumeLayout(False)
        Me.pnlSampleSelect.PerformLayout()
        Me.pnlSample.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
