<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSongSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSongSearch))
        Me.txtOHNum = New LANBEZA.ctlTextBoxSearch
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtSongNum = New LANBEZA.ctlTextBoxSearch
        Me.txtTempo = New LANBEZA.ctlTextBoxSearch
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.lblTempo = New System.Windows.Forms.Label
        Me.lblCCLI = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblKey = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtRecentUsage = New LANBEZA.ctlTextBoxSearch
        Me.lstThemes = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblThemes = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblOverhead = New System.Windows.Forms.Label
        Me.lblUsage = New System.Windows.Forms.Label
        Me.lblSongNumber = New System.Windows.Forms.Label
        Me.txtLastUsed = New LANBEZA.ctlTextBoxSearch
        Me.lblSource = New System.Windows.Forms.Label
        Me.txtArranged = New LANBEZA.ctlTextBoxSearch
        Me.lblArranger = New System.Windows.Forms.Label
        Me.txtWords = New LANBEZA.ctlTextBoxSearch
        Me.lblWords = New System.Windows.Forms.Label
        Me.txtReference = New LANBEZA.ctlTextBoxSearch
        Me.lblMusic = New System.Windows.Forms.Label
        Me.txtComposer = New LANBEZA.ctlTextBoxSearch
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtTitle = New LANBEZA.ctlTextBoxSearch
        Me.txtSource = New LANBEZA.ctlTextBoxSearch
        Me.txtBeat = New LANBEZA.ctlTextBoxSearch
        Me.txtCopyright = New LANBEZA.ctlTextBoxSearch
        Me.txtWordSearch = New LANBEZA.ctlTextBoxSearch
        Me.txtCCLI = New LANBEZA.ctlTextBoxSearch
        Me.pnlSearch = New LANBEZA.ctlCustomPanel
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtNotes = New LANBEZA.ctlTextBoxSearch
        Me.lblBibleRef = New System.Windows.Forms.Label
        Me.txtKey = New LANBEZA.ctlTextBoxSearch
        Me.lblWordSearch = New System.Windows.Forms.Label
        Me.lblBeat = New System.Windows.Forms.Label
        Me.cmdClear = New System.Windows.Forms.Button
        Me.optSearchAnd = New System.Windows.Forms.RadioButton
        Me.optSearchOr = New System.Windows.Forms.RadioButton
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtOHNum
        '
        Me.txtOHNum.AcceptsReturn = True
        Me.txtOHNum.BackColor = System.Drawing.SystemColors.Window
        Me.txtOHNum.BibleReference = False
        Me.txtOHNum.Comparison = "="
        Me.txtOHNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOHNum.DataFieldName = "Overhead"
        Me.txtOHNum.DateField = False
        Me.txtOHNum.DefaultEquals = False
        Me.txtOHNum.DisableBlankSearch = False
        Me.txtOHNum.DisableComparisonMenu = False
        Me.txtOHNum.DisableEquals = False
        Me.txtOHNum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOHNum.Key = False
        Me.txtOHNum.Location = New System.Drawing.Point(263, 188)
        Me.txtOHNum.MaxLength = 5
        Me.txtOHNum.Name = "txtOHNum"
        Me.txtOHNum.NumberField = True
        Me.txtOHNum.RecordList = Nothing
        Me.txtOHNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOHNum.Size = New System.Drawing.Size(41, 21)
        Me.txtOHNum.SplitChar = ""
        Me.txtOHNum.TabIndex = 17
        Me.txtOHNum.Tag = ""
        Me.txtOHNum.UseKeyboardShortCuts = True
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.SteelBlue
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(316, 21)
        Me.Label5.TabIndex = 36
        Me.Label5.Text = "Criteria"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSongNum
        '
        Me.txtSongNum.AcceptsReturn = True
        Me.txtSongNum.BackColor = System.Drawing.SystemColors.Window
        Me.txtSongNum.BibleReference = False
        Me.txtSongNum.Comparison = "="
        Me.txtSongNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSongNum.DataFieldName = "SongNumber"
        Me.txtSongNum.DateField = False
        Me.txtSongNum.DefaultEquals = False
        Me.txtSongNum.DisableBlankSearch = False
        Me.txtSongNum.DisableComparisonMenu = False
        Me.txtSongNum.DisableEquals = False
        Me.txtSongNum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSongNum.Key = False
        Me.txtSongNum.Location = New System.Drawing.Point(85, 188)
        Me.txtSongNum.MaxLength = 5
        Me.txtSongNum.Name = "txtSongNum"
        Me.txtSongNum.NumberField = True
        Me.txtSongNum.RecordList = Nothing
        Me.txtSongNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSongNum.Size = New System.Drawing.Size(41, 21)
        Me.txtSongNum.SplitChar = ""
        Me.txtSongNum.TabIndex = 15
        Me.txtSongNum.Tag = ""
        Me.txtSongNum.UseKeyboardShortCuts = True
        '
        'txtTempo
        '
        Me.txtTempo.AcceptsReturn = True
        Me.txtTempo.BackColor = System.Drawing.SystemColors.Window
        Me.txtTempo.BibleReference = False
        Me.txtTempo.Comparison = "LIKE"
        Me.txtTempo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTempo.DataFieldName = "Tempo"
        Me.txtTempo.DateField = False
        Me.txtTempo.DefaultEquals = False
        Me.txtTempo.DisableBlankSearch = False
        Me.txtTempo.DisableComparisonMenu = False
        Me.txtTempo.DisableEquals = False
        Me.txtTempo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTempo.Key = False
        Me.txtTempo.Location = New System.Drawing.Point(178, 237)
        Me.txtTempo.MaxLength = 20
        Me.txtTempo.Name = "txtTempo"
        Me.txtTempo.NumberField = False
        Me.txtTempo.RecordList = Nothing
        Me.txtTempo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTempo.Size = New System.Drawing.Size(41, 21)
        Me.txtTempo.SplitChar = ""
        Me.txtTempo.TabIndex = 23
        Me.txtTempo.UseKeyboardShortCuts = True
        '
        'lblCopyright
        '
        Me.lblCopyright.BackColor = System.Drawing.SystemColors.Control
        Me.lblCopyright.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCopyright.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCopyright.Location = New System.Drawing.Point(10, 146)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCopyright.Size = New System.Drawing.Size(67, 16)
        Me.lblCopyright.TabIndex = 10
        Me.lblCopyright.Text = "Copyright"
        '
        'lblTempo
        '
        Me.lblTempo.BackColor = System.Drawing.SystemColors.Control
        Me.lblTempo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTempo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTempo.Location = New System.Drawing.Point(136, 240)
        Me.lblTempo.Name = "lblTempo"
        Me.lblTempo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTempo.Size = New System.Drawing.Size(67, 16)
        Me.lblTempo.TabIndex = 22
        Me.lblTempo.Text = "Tempo"
        '
        'lblCCLI
        '
        Me.lblCCLI.BackColor = System.Drawing.SystemColors.Control
        Me.lblCCLI.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCCLI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCCLI.Location = New System.Drawing.Point(10, 264)
        Me.lblCCLI.Name = "lblCCLI"
        Me.lblCCLI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCCLI.Size = New System.Drawing.Size(43, 16)
        Me.lblCCLI.TabIndex = 26
        Me.lblCCLI.Text = "CCLI #"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(85, 332)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(80, 21)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Used in last"
        '
        'lblKey
        '
        Me.lblKey.BackColor = System.Drawing.SystemColors.Control
        Me.lblKey.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKey.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKey.Location = New System.Drawing.Point(10, 240)
        Me.lblKey.Name = "lblKey"
        Me.lblKey.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKey.Size = New System.Drawing.Size(43, 16)
        Me.lblKey.TabIndex = 20
        Me.lblKey.Text = "Key"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(218, 332)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(72, 19)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "months"
        '
        'txtRecentUsage
        '
        Me.txtRecentUsage.BackColor = System.Drawing.SystemColors.Window
        Me.txtRecentUsage.BibleReference = False
        Me.txtRecentUsage.Comparison = "="
        Me.txtRecentUsage.DataFieldName = "RecentUsage"
        Me.txtRecentUsage.DateField = False
        Me.txtRecentUsage.DefaultEquals = False
        Me.txtRecentUsage.DisableBlankSearch = False
        Me.txtRecentUsage.DisableComparisonMenu = True
        Me.txtRecentUsage.DisableEquals = False
        Me.txtRecentUsage.Key = False
        Me.txtRecentUsage.Location = New System.Drawing.Point(171, 329)
        Me.txtRecentUsage.MaxLength = 3
        Me.txtRecentUsage.Name = "txtRecentUsage"
        Me.txtRecentUsage.NumberField = True
        Me.txtRecentUsage.RecordList = Nothing
        Me.txtRecentUsage.Size = New System.Drawing.Size(41, 21)
        Me.txtRecentUsage.SplitChar = ""
        Me.txtRecentUsage.TabIndex = 33
        Me.txtRecentUsage.Tag = ""
        Me.ToolTip1.SetToolTip(Me.txtRecentUsage, "Selects songs used in specified number of months")
        Me.txtRecentUsage.UseKeyboardShortCuts = True
        '
        'lstThemes
        '
        Me.lstThemes.BackColor = System.Drawing.SystemColors.Window
        Me.lstThemes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstThemes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstThemes.IntegralHeight = False
        Me.lstThemes.Location = New System.Drawing.Point(85, 354)
        Me.lstThemes.Name = "lstThemes"
        Me.lstThemes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstThemes.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstThemes.Size = New System.Drawing.Size(219, 94)
        Me.lstThemes.TabIndex = 35
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(85, 312)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(80, 21)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Last used"
        '
        'lblThemes
        '
        Me.lblThemes.BackColor = System.Drawing.SystemColors.Control
        Me.lblThemes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblThemes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblThemes.Location = New System.Drawing.Point(10, 354)
        Me.lblThemes.Name = "lblThemes"
        Me.lblThemes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblThemes.Size = New System.Drawing.Size(57, 16)
        Me.lblThemes.TabIndex = 34
        Me.lblThemes.Text = "Themes"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(218, 312)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(86, 19)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "months ago"
        '
        'lblOverhead
        '
        Me.lblOverhead.BackColor = System.Drawing.SystemColors.Control
        Me.lblOverhead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOverhead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOverhead.Location = New System.Drawing.Point(191, 191)
        Me.lblOverhead.Name = "lblOverhead"
        Me.lblOverhead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOverhead.Size = New System.Drawing.Size(83, 16)
        Me.lblOverhead.TabIndex = 16
        Me.lblOverhead.Text = "Overhead #"
        '
        'lblUsage
        '
        Me.lblUsage.BackColor = System.Drawing.SystemColors.Control
        Me.lblUsage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUsage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsage.Location = New System.Drawing.Point(10, 312)
        Me.lblUsage.Name = "lblUsage"
        Me.lblUsage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUsage.Size = New System.Drawing.Size(53, 21)
        Me.lblUsage.TabIndex = 28
        Me.lblUsage.Text = "Usage"
        '
        'lblSongNumber
        '
        Me.lblSongNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblSongNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSongNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSongNumber.Location = New System.Drawing.Point(10, 191)
        Me.lblSongNumber.Name = "lblSongNumber"
        Me.lblSongNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSongNumber.Size = New System.Drawing.Size(57, 16)
        Me.lblSongNumber.TabIndex = 14
        Me.lblSongNumber.Text = "Song #"
        '
        'txtLastUsed
        '
        Me.txtLastUsed.BackColor = System.Drawing.SystemColors.Window
        Me.txtLastUsed.BibleReference = False
        Me.txtLastUsed.Comparison = "="
        Me.txtLastUsed.DataFieldName = "LastUsed"
        Me.txtLastUsed.DateField = False
        Me.txtLastUsed.DefaultEquals = False
        Me.txtLastUsed.DisableBlankSearch = False
        Me.txtLastUsed.DisableComparisonMenu = True
        Me.txtLastUsed.DisableEquals = False
        Me.txtLastUsed.Key = False
        Me.txtLastUsed.Location = New System.Drawing.Point(171, 309)
        Me.txtLastUsed.MaxLength = 3
        Me.txtLastUsed.Name = "txtLastUsed"
        Me.txtLastUsed.NumberField = True
        Me.txtLastUsed.RecordList = Nothing
        Me.txtLastUsed.Size = New System.Drawing.Size(41, 21)
        Me.txtLastUsed.SplitChar = ""
        Me.txtLastUsed.TabIndex = 31
        Me.txtLastUsed.Tag = ""
        Me.ToolTip1.SetToolTip(Me.txtLastUsed, "Number of months since a song was last used")
        Me.txtLastUsed.UseKeyboardShortCuts = True
        '
        'lblSource
        '
        Me.lblSource.BackColor = System.Drawing.SystemColors.Control
        Me.lblSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSource.Location = New System.Drawing.Point(10, 171)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSource.Size = New System.Drawing.Size(55, 16)
        Me.lblSource.TabIndex = 12
        Me.lblSource.Text = "Source"
        '
        'txtArranged
        '
        Me.txtArranged.AcceptsReturn = True
        Me.txtArranged.BackColor = System.Drawing.SystemColors.Window
        Me.txtArranged.BibleReference = False
        Me.txtArranged.Comparison = "LIKE"
        Me.txtArranged.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArranged.DataFieldName = "Arranged"
        Me.txtArranged.DateField = False
        Me.txtArranged.DefaultEquals = False
        Me.txtArranged.DisableBlankSearch = False
        Me.txtArranged.DisableComparisonMenu = False
        Me.txtArranged.DisableEquals = False
        Me.txtArranged.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArranged.Key = False
        Me.txtArranged.Location = New System.Drawing.Point(85, 118)
        Me.txtArranged.MaxLength = 100
        Me.txtArranged.Name = "txtArranged"
        Me.txtArranged.NumberField = False
        Me.txtArranged.RecordList = Nothing
        Me.txtArranged.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArranged.Size = New System.Drawing.Size(219, 21)
        Me.txtArranged.SplitChar = ""
        Me.txtArranged.TabIndex = 9
        Me.txtArranged.UseKeyboardShortCuts = True
        '
        'lblArranger
        '
        Me.lblArranger.BackColor = System.Drawing.SystemColors.Control
        Me.lblArranger.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblArranger.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblArranger.Location = New System.Drawing.Point(10, 121)
        Me.lblArranger.Name = "lblArranger"
        Me.lblArranger.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblArranger.Size = New System.Drawing.Size(61, 16)
        Me.lblArranger.TabIndex = 8
        Me.lblArranger.Text = "Arranger"
        '
        'txtWords
        '
        Me.txtWords.AcceptsReturn = True
        Me.txtWords.BackColor = System.Drawing.SystemColors.Window
        Me.txtWords.BibleReference = False
        Me.txtWords.Comparison = "LIKE"
        Me.txtWords.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWords.DataFieldName = "AuthorWords"
        Me.txtWords.DateField = False
        Me.txtWords.DefaultEquals = False
        Me.txtWords.DisableBlankSearch = False
        Me.txtWords.DisableComparisonMenu = False
        Me.txtWords.DisableEquals = False
        Me.txtWords.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWords.Key = False
        Me.txtWords.Location = New System.Drawing.Point(85, 98)
        Me.txtWords.MaxLength = 100
        Me.txtWords.Name = "txtWords"
        Me.txtWords.NumberField = False
        Me.txtWords.RecordList = Nothing
        Me.txtWords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWords.Size = New System.Drawing.Size(219, 21)
        Me.txtWords.SplitChar = ""
        Me.txtWords.TabIndex = 7
        Me.txtWords.UseKeyboardShortCuts = True
        '
        'lblWords
        '
        Me.lblWords.BackColor = System.Drawing.SystemColors.Control
        Me.lblWords.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWords.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWords.Location = New System.Drawing.Point(10, 101)
        Me.lblWords.Name = "lblWords"
        Me.lblWords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWords.Size = New System.Drawing.Size(55, 16)
        Me.lblWords.TabIndex = 6
        Me.lblWords.Text = "Words"
        '
        'txtReference
        '
        Me.txtReference.AcceptsReturn = True
        Me.txtReference.BackColor = System.Drawing.SystemColors.Window
        Me.txtReference.BibleReference = True
        Me.txtReference.Comparison = "="
        Me.txtReference.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReference.DataFieldName = "BibleReference"
        Me.txtReference.DateField = False
        Me.txtReference.DefaultEquals = False
        Me.txtReference.DisableBlankSearch = False
        Me.txtReference.DisableComparisonMenu = True
        Me.txtReference.DisableEquals = False
        Me.txtReference.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReference.Key = False
        Me.txtReference.Location = New System.Drawing.Point(85, 213)
        Me.txtReference.MaxLength = 50
        Me.txtReference.Name = "txtReference"
        Me.txtReference.NumberField = False
        Me.txtReference.RecordList = Nothing
        Me.txtReference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReference.Size = New System.Drawing.Size(219, 21)
        Me.txtReference.SplitChar = ""
        Me.txtReference.TabIndex = 19
        Me.txtReference.Tag = ""
        Me.txtReference.UseKeyboardShortCuts = True
        '
        'lblMusic
        '
        Me.lblMusic.BackColor = System.Drawing.SystemColors.Control
        Me.lblMusic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMusic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMusic.Location = New System.Drawing.Point(10, 81)
        Me.lblMusic.Name = "lblMusic"
        Me.lblMusic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMusic.Size = New System.Drawing.Size(53, 16)
        Me.lblMusic.TabIndex = 4
        Me.lblMusic.Text = "Music"
        '
        'txtComposer
        '
        Me.txtComposer.AcceptsReturn = True
        Me.txtComposer.BackColor = System.Drawing.SystemColors.Window
        Me.txtComposer.BibleReference = False
        Me.txtComposer.Comparison = "LIKE"
        Me.txtComposer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComposer.DataFieldName = "AuthorMusic"
        Me.txtComposer.DateField = False
        Me.txtComposer.DefaultEquals = False
        Me.txtComposer.DisableBlankSearch = False
        Me.txtComposer.DisableComparisonMenu = False
        Me.txtComposer.DisableEquals = False
        Me.txtComposer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComposer.Key = False
        Me.txtComposer.Location = New System.Drawing.Point(85, 78)
        Me.txtComposer.MaxLength = 100
        Me.txtComposer.Name = "txtComposer"
        Me.txtComposer.NumberField = False
        Me.txtComposer.RecordList = Nothing
        Me.txtComposer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComposer.Size = New System.Drawing.Size(219, 21)
        Me.txtComposer.SplitChar = ""
        Me.txtComposer.TabIndex = 5
        Me.txtComposer.UseKeyboardShortCuts = True
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitle.Location = New System.Drawing.Point(10, 56)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(73, 16)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Title"
        '
        'txtTitle
        '
        Me.txtTitle.AcceptsReturn = True
        Me.txtTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtTitle.BibleReference = False
        Me.txtTitle.Comparison = "LIKE"
        Me.txtTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTitle.DataFieldName = "Title"
        Me.txtTitle.DateField = False
        Me.txtTitle.DefaultEquals = False
        Me.txtTitle.DisableBlankSearch = False
        Me.txtTitle.DisableComparisonMenu = False
        Me.txtTitle.DisableEquals = False
        Me.txtTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTitle.Key = False
        Me.txtTitle.Location = New System.Drawing.Point(85, 53)
        Me.txtTitle.MaxLength = 50
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.NumberField = False
        Me.txtTitle.RecordList = Nothing
        Me.txtTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTitle.Size = New System.Drawing.Size(219, 21)
        Me.txtTitle.SplitChar = ""
        Me.txtTitle.TabIndex = 3
        Me.txtTitle.UseKeyboardShortCuts = True
        '
        'txtSource
        '
        Me.txtSource.AcceptsReturn = True
        Me.txtSource.BackColor = System.Drawing.SystemColors.Window
        Me.txtSource.BibleReference = False
        Me.txtSource.Comparison = "LIKE"
        Me.txtSource.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSource.DataFieldName = "Source"
        Me.txtSource.DateField = False
        Me.txtSource.DefaultEquals = False
        Me.txtSource.DisableBlankSearch = False
        Me.txtSource.DisableComparisonMenu = False
        Me.txtSource.DisableEquals = False
        Me.txtSource.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSource.Key = False
        Me.txtSource.Location = New System.Drawing.Point(85, 168)
        Me.txtSource.MaxLength = 50
        Me.txtSource.Name = "txtSource"
        Me.txtSource.NumberField = False
        Me.txtSource.RecordList = Nothing
        Me.txtSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSource.Size = New System.Drawing.Size(219, 21)
        Me.txtSource.SplitChar = ""
        Me.txtSource.TabIndex = 13
        Me.txtSource.UseKeyboardShortCuts = True
        '
        'txtBeat
        '
        Me.txtBeat.AcceptsReturn = True
        Me.txtBeat.BackColor = System.Drawing.SystemColors.Window
        Me.txtBeat.BibleReference = False
        Me.txtBeat.Comparison = "LIKE"
        Me.txtBeat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBeat.DataFieldName = "Beat"
        Me.txtBeat.DateField = False
        Me.txtBeat.DefaultEquals = False
        Me.txtBeat.DisableBlankSearch = False
        Me.txtBeat.DisableComparisonMenu = False
        Me.txtBeat.DisableEquals = False
        Me.txtBeat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBeat.Key = False
        Me.txtBeat.Location = New System.Drawing.Point(263, 237)
        Me.txtBeat.MaxLength = 5
        Me.txtBeat.Name = "txtBeat"
        Me.txtBeat.NumberField = False
        Me.txtBeat.RecordList = Nothing
        Me.txtBeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBeat.Size = New System.Drawing.Size(41, 21)
        Me.txtBeat.SplitChar = ""
        Me.txtBeat.TabIndex = 25
        Me.txtBeat.UseKeyboardShortCuts = True
        '
        'txtCopyright
        '
        Me.txtCopyright.AcceptsReturn = True
        Me.txtCopyright.BackColor = System.Drawing.SystemColors.Window
        Me.txtCopyright.BibleReference = False
        Me.txtCopyright.Comparison = "LIKE"
        Me.txtCopyright.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCopyright.DataFieldName = "Copyright"
        Me.txtCopyright.DateField = False
        Me.txtCopyright.DefaultEquals = False
        Me.txtCopyright.DisableBlankSearch = False
        Me.txtCopyright.DisableComparisonMenu = False
        Me.txtCopyright.DisableEquals = False
        Me.txtCopyright.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCopyright.Key = False
        Me.txtCopyright.Location = New System.Drawing.Point(85, 143)
        Me.txtCopyright.MaxLength = 100
        Me.txtCopyright.Name = "txtCopyright"
        Me.txtCopyright.NumberField = False
        Me.txtCopyright.RecordList = Nothing
        Me.txtCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCopyright.Size = New System.Drawing.Size(219, 21)
        Me.txtCopyright.SplitChar = ""
        Me.txtCopyright.TabIndex = 11
        Me.txtCopyright.UseKeyboardShortCuts = True
        '
        'txtWordSearch
        '
        Me.txtWordSearch.AcceptsReturn = True
        Me.txtWordSearch.BackColor = System.Drawing.SystemColors.Window
        Me.txtWordSearch.BibleReference = False
        Me.txtWordSearch.Comparison = "LIKE"
        Me.txtWordSearch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWordSearch.DataFieldName = "WordSearch"
        Me.txtWordSearch.DateField = False
        Me.txtWordSearch.DefaultEquals = False
        Me.txtWordSearch.DisableBlankSearch = True
        Me.txtWordSearch.DisableComparisonMenu = False
        Me.txtWordSearch.DisableEquals = True
        Me.txtWordSearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWordSearch.Key = False
        Me.txtWordSearch.Location = New System.Drawing.Point(85, 28)
        Me.txtWordSearch.MaxLength = 1000
        Me.txtWordSearch.Name = "txtWordSearch"
        Me.txtWordSearch.NumberField = False
        Me.txtWordSearch.RecordList = Nothing
        Me.txtWordSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWordSearch.Size = New System.Drawing.Size(219, 21)
        Me.txtWordSearch.SplitChar = " "
        Me.txtWordSearch.TabIndex = 1
        Me.txtWordSearch.Tag = "1"
        Me.txtWordSearch.UseKeyboardShortCuts = True
        '
        'txtCCLI
        '
        Me.txtCCLI.AcceptsReturn = True
        Me.txtCCLI.BackColor = System.Drawing.SystemColors.Window
        Me.txtCCLI.BibleReference = False
        Me.txtCCLI.Comparison = "="
        Me.txtCCLI.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCCLI.DataFieldName = "CCLI"
        Me.txtCCLI.DateField = False
        Me.txtCCLI.DefaultEquals = False
        Me.txtCCLI.DisableBlankSearch = False
        Me.txtCCLI.DisableComparisonMenu = False
        Me.txtCCLI.DisableEquals = False
        Me.txtCCLI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCCLI.Key = False
        Me.txtCCLI.Location = New System.Drawing.Point(85, 261)
        Me.txtCCLI.MaxLength = 12
        Me.txtCCLI.Name = "txtCCLI"
        Me.txtCCLI.NumberField = True
        Me.txtCCLI.RecordList = Nothing
        Me.txtCCLI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCCLI.Size = New System.Drawing.Size(85, 21)
        Me.txtCCLI.SplitChar = ""
        Me.txtCCLI.TabIndex = 27
        Me.txtCCLI.Tag = ""
        Me.txtCCLI.UseKeyboardShortCuts = True
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearch.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlSearch.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSearch.Controls.Add(Me.Label6)
        Me.pnlSearch.Controls.Add(Me.txtNotes)
        Me.pnlSearch.Controls.Add(Me.txtOHNum)
        Me.pnlSearch.Controls.Add(Me.Label5)
        Me.pnlSearch.Controls.Add(Me.txtSongNum)
        Me.pnlSearch.Controls.Add(Me.txtTempo)
        Me.pnlSearch.Controls.Add(Me.lblCopyright)
        Me.pnlSearch.Controls.Add(Me.lblTempo)
        Me.pnlSearch.Controls.Add(Me.lblCCLI)
        Me.pnlSearch.Controls.Add(Me.Label3)
        Me.pnlSearch.Controls.Add(Me.lblKey)
        Me.pnlSearch.Controls.Add(Me.Label4)
        Me.pnlSearch.Controls.Add(Me.txtRecentUsage)
        Me.pnlSearch.Controls.Add(Me.lstThemes)
        Me.pnlSearch.Controls.Add(Me.Label1)
        Me.pnlSearch.Controls.Add(Me.lblThemes)
        Me.pnlSearch.Controls.Add(Me.Label2)
        Me.pnlSearch.Controls.Add(Me.lblOverhead)
        Me.pnlSearch.Controls.Add(Me.lblUsage)
        Me.pnlSearch.Controls.Add(Me.lblSongNumber)
        Me.pnlSearch.Controls.Add(Me.txtLastUsed)
        Me.pnlSearch.Controls.Add(Me.lblSource)
        Me.pnlSearch.Controls.Add(Me.txtArranged)
        Me.pnlSearch.Controls.Add(Me.lblArranger)
        Me.pnlSearch.Controls.Add(Me.txtWords)
        Me.pnlSearch.Controls.Add(Me.lblWords)
        Me.pnlSearch.Controls.Add(Me.txtReference)
        Me.pnlSearch.Controls.Add(Me.lblMusic)
        Me.pnlSearch.Controls.Add(Me.txtComposer)
        Me.pnlSearch.Controls.Add(Me.lblTitle)
        Me.pnlSearch.Controls.Add(Me.txtTitle)
        Me.pnlSearch.Controls.Add(Me.lblBibleRef)
        Me.pnlSearch.Controls.Add(Me.txtSource)
        Me.pnlSearch.Controls.Add(Me.txtKey)
        Me.pnlSearch.Controls.Add(Me.txtBeat)
        Me.pnlSearch.Controls.Add(Me.txtCopyright)
        Me.pnlSearch.Controls.Add(Me.txtWordSearch)
        Me.pnlSearch.Controls.Add(Me.txtCCLI)
        Me.pnlSearch.Controls.Add(Me.lblWordSearch)
        Me.pnlSearch.Controls.Add(Me.lblBeat)
        Me.pnlSearch.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlSearch.Location = New System.Drawing.Point(9, 6)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(316, 457)
        Me.pnlSearch.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(10, 288)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(55, 16)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Notes"
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.BackColor = System.Drawing.SystemColors.Window
        Me.txtNotes.BibleReference = False
        Me.txtNotes.Comparison = "LIKE"
        Me.txtNotes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNotes.DataFieldName = "Notes"
        Me.txtNotes.DateField = False
        Me.txtNotes.DefaultEquals = False
        Me.txtNotes.DisableBlankSearch = False
        Me.txtNotes.DisableComparisonMenu = False
        Me.txtNotes.DisableEquals = False
        Me.txtNotes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNotes.Key = False
        Me.txtNotes.Location = New System.Drawing.Point(85, 285)
        Me.txtNotes.MaxLength = 50
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.NumberField = False
        Me.txtNotes.RecordList = Nothing
        Me.txtNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNotes.Size = New System.Drawing.Size(219, 21)
        Me.txtNotes.SplitChar = ""
        Me.txtNotes.TabIndex = 29
        Me.txtNotes.UseKeyboardShortCuts = True
        '
        'lblBibleRef
        '
        Me.lblBibleRef.BackColor = System.Drawing.SystemColors.Control
        Me.lblBibleRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBibleRef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBibleRef.Location = New System.Drawing.Point(10, 216)
        Me.lblBibleRef.Name = "lblBibleRef"
        Me.lblBibleRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBibleRef.Size = New System.Drawing.Size(67, 16)
        Me.lblBibleRef.TabIndex = 18
        Me.lblBibleRef.Text = "Bible Ref"
        '
        'txtKey
        '
        Me.txtKey.AcceptsReturn = True
        Me.txtKey.BackColor = System.Drawing.SystemColors.Window
        Me.txtKey.BibleReference = False
        Me.txtKey.Comparison = "="
        Me.txtKey.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKey.DataFieldName = "Signature"
        Me.txtKey.DateField = False
        Me.txtKey.DefaultEquals = True
        Me.txtKey.DisableBlankSearch = False
        Me.txtKey.DisableComparisonMenu = False
        Me.txtKey.DisableEquals = False
        Me.txtKey.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKey.Key = True
        Me.txtKey.Location = New System.Drawing.Point(85, 237)
        Me.txtKey.MaxLength = 3
        Me.txtKey.Name = "txtKey"
        Me.txtKey.NumberField = False
        Me.txtKey.RecordList = Nothing
        Me.txtKey.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKey.Size = New System.Drawing.Size(41, 21)
        Me.txtKey.SplitChar = ""
        Me.txtKey.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.txtKey, "Double-click to open the Key selector")
        Me.txtKey.UseKeyboardShortCuts = True
        '
        'lblWordSearch
        '
        Me.lblWordSearch.BackColor = System.Drawing.SystemColors.Control
        Me.lblWordSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWordSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWordSearch.Location = New System.Drawing.Point(10, 31)
        Me.lblWordSearch.Name = "lblWordSearch"
        Me.lblWordSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWordSearch.Size = New System.Drawing.Size(177, 16)
        Me.lblWordSearch.TabIndex = 0
        Me.lblWordSearch.Text = "Word search"
        '
        'lblBeat
        '
        Me.lblBeat.BackColor = System.Drawing.SystemColors.Control
        Me.lblBeat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBeat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBeat.Location = New System.Drawing.Point(231, 241)
        Me.lblBeat.Name = "lblBeat"
        Me.lblBeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBeat.Size = New System.Drawing.Size(67, 16)
        Me.lblBeat.TabIndex = 24
        Me.lblBeat.Text = "Beat"
        '
        'cmdClear
        '
        Me.cmdClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Location = New System.Drawing.Point(117, 472)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(61, 26)
        Me.cmdClear.TabIndex = 9
        Me.cmdClear.Text = "Cl&ear"
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'optSearchAnd
        '
        Me.optSearchAnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optSearchAnd.BackColor = System.Drawing.SystemColors.Control
        Me.optSearchAnd.Checked = True
        Me.optSearchAnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSearchAnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSearchAnd.Location = New System.Drawing.Point(13, 467)
        Me.optSearchAnd.Name = "optSearchAnd"
        Me.optSearchAnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSearchAnd.Size = New System.Drawing.Size(99, 17)
        Me.optSearchAnd.TabIndex = 7
        Me.optSearchAnd.TabStop = True
        Me.optSearchAnd.Text = "&AND Search"
        Me.optSearchAnd.UseVisualStyleBackColor = False
        '
        'optSearchOr
        '
        Me.optSearchOr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optSearchOr.BackColor = System.Drawing.SystemColors.Control
        Me.optSearchOr.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSearchOr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSearchOr.Location = New System.Drawing.Point(13, 482)
        Me.optSearchOr.Name = "optSearchOr"
        Me.optSearchOr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSearchOr.Size = New System.Drawing.Size(99, 17)
        Me.optSearchOr.TabIndex = 8
        Me.optSearchOr.TabStop = True
        Me.optSearchOr.Text = "&OR Search"
        Me.optSearchOr.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(197, 472)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(61, 26)
        Me.cmdOK.TabIndex = 10
        Me.cmdOK.Text = "&Search"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(264, 472)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(61, 26)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmSongSearch
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(335, 505)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.optSearchAnd)
        Me.Controls.Add(Me.optSearchOr)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSongSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Song Search"
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents txtOHNum As LANBEZA.ctlTextBoxSearch
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents txtSongNum As LANBEZA.ctlTextBoxSearch
    Public WithEvents txtTempo As LANBEZA.ctlTextBoxSearch
    Public WithEvents lblCopyright As System.Windows.Forms.Label
    Public WithEvents lblTempo As System.Windows.Forms.Label
    Public WithEvents lblCCLI As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents lblKey As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRecentUsage As LANBEZA.ctlTextBoxSearch
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents lstThemes As System.Windows.Forms.ListBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblThemes As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblOverhead As System.Windows.Forms.Label
    Public WithEvents lblUsage As System.Windows.Forms.Label
    Public WithEvents lblSongNumber As System.Windows.Forms.Label
    Friend WithEvents txtLastUsed As LANBEZA.ctlTextBoxSearch
    Public WithEvents lblSource As System.Windows.Forms.Label
    Public WithEvents txtArranged As LANBEZA.ctlTextBoxSearch
    Public WithEvents lblArranger As System.Windows.Forms.Label
    Public WithEvents txtWords As LANBEZA.ctlTextBoxSearch
    Public WithEvents lblWords As System.Windows.Forms.Label
    Public WithEvents txtReference As LANBEZA.ctlTextBoxSearch
    Public WithEvents lblMusic As System.Windows.Forms.Label
    Public WithEvents txtComposer As LANBEZA.ctlTextBoxSearch
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents txtTitle As LANBEZA.ctlTextBoxSearch
    Public WithEvents txtSource As LANBEZA.ctlTextBoxSearch
    Public WithEvents txtBeat As LANBEZA.ctlTextBoxSearch
    Public WithEvents txtCopyright As LANBEZA.ctlTextBoxSearch
    Public WithEvents txtWordSearch As LANBEZA.ctlTextBoxSearch
    Public WithEvents txtCCLI As LANBEZA.ctlTextBoxSearch
    Friend WithEvents pnlSearch As LANBEZA.ctlCustomPanel
    Public WithEvents lblBibleRef As System.Windows.Forms.Label
    Public WithEvents txtKey As LANBEZA.ctlTextBoxSearch
    Public WithEvents lblWordSearch As System.Windows.Forms.Label
    Public WithEvents lblBeat As System.Windows.Forms.Label
    Public WithEvents cmdClear As System.Windows.Forms.Button
    Public WithEvents optSearchAnd As System.Windows.Forms.RadioButton
    Public WithEvents optSearchOr As System.Windows.Forms.RadioButton
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents txtNotes As LANBEZA.ctlTextBoxSearch
End Class
