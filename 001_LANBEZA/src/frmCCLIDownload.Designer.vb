<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCCLIDownload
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCCLIDownload))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.lnkNext = New System.Windows.Forms.LinkLabel()
        Me.lnkPrev = New System.Windows.Forms.LinkLabel()
        Me.chkBookmark = New System.Windows.Forms.CheckBox()
        Me.lnkView = New System.Windows.Forms.LinkLabel()
        Me.lnkDownload = New System.Windows.Forms.LinkLabel()
        Me.txtSearch = New LANBEZA.ctlTextBoxPlus()
        Me.cmdSubmit = New System.Windows.Forms.Button()
        Me.tmrAfterLoad = New System.Windows.Forms.Timer(Me.components)
        Me.tmrForceProgress = New System.Windows.Forms.Timer(Me.components)
        Me.CtlCustomPanel2 = New LANBEZA.ctlCustomPanel()
        Me.lblSummary = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grdResults = New System.Windows.Forms.DataGridView()
        Me.colDetails = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.colLink = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCCLI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTitle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAuthors = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCatalog = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLyrics = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colLeadSheet = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colChordSheet = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colScore = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CtlCustomPanel3 = New LANBEZA.ctlCustomPanel()
        Me.rtfLyrics = New System.Windows.Forms.RichTextBox()
        Me.optLyricsView = New System.Windows.Forms.RadioButton()
        Me.optLyricsEdit = New System.Windows.Forms.RadioButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtOHDOrder = New LANBEZA.ctlTextBoxPlus()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtTitle = New LANBEZA.ctlTextBoxPlus()
        Me.txtAuthor = New LANBEZA.ctlTextBoxPlus()
        Me.cboGroup = New System.Windows.Forms.ComboBox()
        Me.txtCopyright = New LANBEZA.ctlTextBoxPlus()
        Me.chkGroup = New System.Windows.Forms.CheckBox()
        Me.txtKey = New LANBEZA.ctlTextBoxPlus()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtLyrics = New LANBEZA.ctlTextBoxPlus()
        Me.txtCCLI = New LANBEZA.ctlTextBoxPlus()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CtlCustomPanel1 = New LANBEZA.ctlCustomPanel()
        Me.lblCriteria = New System.Windows.Forms.Label()
        Me.pbrProgress = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblMessages = New System.Windows.Forms.Label()
        Me.WebBrowser1 = New LANBEZA.ExtendedWebBrowser()
        Me.CtlCustomPanel2.SuspendLayout
        CType(Me.grdResults,System.ComponentModel.ISupportInitialize).BeginInit
        Me.CtlCustomPanel3.SuspendLayout
        Me.CtlCustomPanel1.SuspendLayout
        Me.SuspendLayout
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(893, 572)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 26)
        Me.cmdClose.TabIndex = 33
        Me.cmdClose.Text = "Cl&ose"
        Me.ToolTip1.SetToolTip(Me.cmdClose, "Closes this window")
        Me.cmdClose.UseVisualStyleBackColor = true
        '
        'lnkNext
        '
        Me.lnkNext.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lnkNext.AutoSize = true
        Me.lnkNext.BackColor = System.Drawing.Color.SteelBlue
        Me.lnkNext.DisabledLinkColor = System.Drawing.Color.Gray
        Me.lnkNext.Enabled = false
        Me.lnkNext.ForeColor = System.Drawing.Color.White
        Me.lnkNext.LinkColor = System.Drawing.Color.White
        Me.lnkNext.Location = New System.Drawing.Point(922, 4)
        Me.lnkNext.Name = "lnkNext"
        Me.lnkNext.Size = New System.Drawing.Size(30, 13)
        Me.lnkNext.TabIndex = 10
        Me.lnkNext.TabStop = true
        Me.lnkNext.Text = "&Next"
        Me.ToolTip1.SetToolTip(Me.lnkNext, "Go to the next page (Alt+N)")
        '
        'lnkPrev
        '
        Me.lnkPrev.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkPrev.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lnkPrev.AutoSize = true
        Me.lnkPrev.BackColor = System.Drawing.Color.SteelBlue
        Me.lnkPrev.DisabledLinkColor = System.Drawing.Color.Gray
        Me.lnkPrev.Enabled = false
        Me.lnkPrev.ForeColor = System.Drawing.Color.White
        Me.lnkPrev.LinkColor = System.Drawing.Color.White
        Me.lnkPrev.Location = New System.Drawing.Point(887, 4)
        Me.lnkPrev.Name = "lnkPrev"
        Me.lnkPrev.Size = New System.Drawing.Size(29, 13)
        Me.lnkPrev.TabIndex = 9
        Me.lnkPrev.TabStop = true
        Me.lnkPrev.Text = "&Prev"
        Me.ToolTip1.SetToolTip(Me.lnkPrev, "Go to the previous page (Alt+P)")
        '
        'chkBookmark
        '
        Me.chkBookmark.AutoSize = true
        Me.chkBookmark.Location = New System.Drawing.Point(88, 132)
        Me.chkBookmark.Name = "chkBookmark"
        Me.chkBookmark.Size = New System.Drawing.Size(188, 17)
        Me.chkBookmark.TabIndex = 28
        Me.chkBookmark.Text = "&Bookmark song after downloading"
        Me.ToolTip1.SetToolTip(Me.chkBookmark, "Bookmarks the song when it is saved into the database")
        Me.chkBookmark.UseVisualStyleBackColor = true
        '
        'lnkView
        '
        Me.lnkView.ActiveLinkColor = System.Drawing.Color.Black
        Me.lnkView.AutoSize = true
        Me.lnkView.DisabledLinkColor = System.Drawing.Color.Gray
        Me.lnkView.Enabled = false
        Me.lnkView.LinkColor = System.Drawing.Color.Black
        Me.lnkView.Location = New System.Drawing.Point(85, 113)
        Me.lnkView.Name = "lnkView"
        Me.lnkView.Size = New System.Drawing.Size(145, 13)
        Me.lnkView.TabIndex = 26
        Me.lnkView.TabStop = true
        Me.lnkView.Text = "&View SongSelect® web page"
        Me.ToolTip1.SetToolTip(Me.lnkView, "Open a window to view the SongSelect web page (Alt+V)")
        Me.lnkView.VisitedLinkColor = System.Drawing.Color.Black
        '
        'lnkDownload
        '
        Me.lnkDownload.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkDownload.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lnkDownload.AutoSize = true
        Me.lnkDownload.BackColor = System.Drawing.Color.SteelBlue
        Me.lnkDownload.DisabledLinkColor = System.Drawing.Color.White
        Me.lnkDownload.Enabled = false
        Me.lnkDownload.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lnkDownload.ForeColor = System.Drawing.Color.White
        Me.lnkDownload.LinkColor = System.Drawing.Color.White
        Me.lnkDownload.Location = New System.Drawing.Point(860, 4)
        Me.lnkDownload.Name = "lnkDownload"
        Me.lnkDownload.Size = New System.Drawing.Size(92, 13)
        Me.lnkDownload.TabIndex = 15
        Me.lnkDownload.TabStop = true
        Me.lnkDownload.Text = "&Download song"
        Me.ToolTip1.SetToolTip(Me.lnkDownload, "Downloads the song into the database (Alt+D)")
        '
        'txtSearch
        '
        Me.txtSearch.BibleReference = false
        Me.txtSearch.DataFieldName = Nothing
        Me.txtSearch.DateField = false
        Me.txtSearch.Key = false
        Me.txtSearch.Location = New System.Drawing.Point(9, 42)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.NumberField = false
        Me.txtSearch.Size = New System.Drawing.Size(206, 21)
        Me.txtSearch.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtSearch, "Text to be searched for")
        Me.txtSearch.UseKeyboardShortCuts = true
        '
        'cmdSubmit
        '
        Me.cmdSubmit.Location = New System.Drawing.Point(221, 25)
        Me.cmdSubmit.Name = "cmdSubmit"
        Me.cmdSubmit.Size = New System.Drawing.Size(61, 38)
        Me.cmdSubmit.TabIndex = 5
        Me.cmdSubmit.Text = "&Submit"
        Me.ToolTip1.SetToolTip(Me.cmdSubmit, "Start the search")
        Me.cmdSubmit.UseVisualStyleBackColor = true
        '
        'tmrAfterLoad
        '
        Me.tmrAfterLoad.Enabled = true
        Me.tmrAfterLoad.Interval = 200
        '
        'tmrForceProgress
        '
        Me.tmrForceProgress.Interval = 5000
        '
        'CtlCustomPanel2
        '
        Me.CtlCustomPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.CtlCustomPanel2.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel2.Controls.Add(Me.lblSummary)
        Me.CtlCustomPanel2.Controls.Add(Me.lnkNext)
        Me.CtlCustomPanel2.Controls.Add(Me.lnkPrev)
        Me.CtlCustomPanel2.Controls.Add(Me.Label3)
        Me.CtlCustomPanel2.Controls.Add(Me.grdResults)
        Me.CtlCustomPanel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel2.Location = New System.Drawing.Point(12, 89)
        Me.CtlCustomPanel2.Name = "CtlCustomPanel2"
        Me.CtlCustomPanel2.Size = New System.Drawing.Size(956, 236)
        Me.CtlCustomPanel2.TabIndex = 36
        '
        'lblSummary
        '
        Me.lblSummary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblSummary.BackColor = System.Drawing.Color.SteelBlue
        Me.lblSummary.ForeColor = System.Drawing.Color.White
        Me.lblSummary.Location = New System.Drawing.Point(731, 2)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Size = New System.Drawing.Size(150, 17)
        Me.lblSummary.TabIndex = 8
        Me.lblSummary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.SteelBlue
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(956, 21)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Search results"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdResults
        '
        Me.grdResults.AllowUserToAddRows = false
        Me.grdResults.AllowUserToDeleteRows = false
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.grdResults.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.grdResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdResults.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDetails, Me.colLink, Me.colCCLI, Me.colTitle, Me.colAuthors, Me.colCatalog, Me.colLyrics, Me.colLeadSheet, Me.colChordSheet, Me.colScore})
        Me.grdResults.Location = New System.Drawing.Point(0, 21)
        Me.grdResults.Name = "grdResults"
        Me.grdResults.ReadOnly = true
        Me.grdResults.RowHeadersVisible = false
        Me.grdResults.RowTemplate.Height = 18
        Me.grdResults.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdResults.Size = New System.Drawing.Size(956, 214)
        Me.grdResults.TabIndex = 11
        Me.grdResults.Visible = false
        '
        'colDetails
        '
        Me.colDetails.ActiveLinkColor = System.Drawing.Color.Black
        Me.colDetails.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colDetails.HeaderText = "Details"
        Me.colDetails.LinkColor = System.Drawing.Color.Black
        Me.colDetails.Name = "colDetails"
        Me.colDetails.ReadOnly = true
        Me.colDetails.Text = "Display"
        Me.colDetails.ToolTipText = " "
        Me.colDetails.VisitedLinkColor = System.Drawing.Color.Black
        Me.colDetails.Width = 45
        '
        'colLink
        '
        Me.colLink.HeaderText = "Link"
        Me.colLink.Name = "colLink"
        Me.colLink.ReadOnly = true
        Me.colLink.Visible = false
        '
        'colCCLI
        '
        Me.colCCLI.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colCCLI.HeaderText = "CCLI #"
        Me.colCCLI.Name = "colCCLI"
        Me.colCCLI.ReadOnly = true
        Me.colCCLI.Width = 66
        '
        'colTitle
        '
        Me.colTitle.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colTitle.HeaderText = "Title"
        Me.colTitle.Name = "colTitle"
        Me.colTitle.ReadOnly = true
        Me.colTitle.Width = 52
        '
        'colAuthors
        '
        Me.colAuthors.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colAuthors.HeaderText = "Authors"
        Me.colAuthors.Name = "colAuthors"
        Me.colAuthors.ReadOnly = true
        Me.colAuthors.Width = 70
        '
        'colCatalog
        '
        Me.colCatalog.HeaderText = "Catalogue"
        Me.colCatalog.Name = "colCatalog"
        Me.colCatalog.ReadOnly = true
        Me.colCatalog.Visible = false
        Me.colCatalog.Width = 200
        '
        'colLyrics
        '
        Me.colLyrics.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colLyrics.HeaderText = "Lyrics"
        Me.colLyrics.Name = "colLyrics"
        Me.colLyrics.ReadOnly = true
        Me.colLyrics.Width = 40
        '
        'colLeadSheet
        '
        Me.colLeadSheet.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colLeadSheet.HeaderText = "Lead"
        Me.colLeadSheet.Name = "colLeadSheet"
        Me.colLeadSheet.ReadOnly = true
        Me.colLeadSheet.Width = 36
        '
        'colChordSheet
        '
        Me.colChordSheet.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colChordSheet.HeaderText = "Chord"
        Me.colChordSheet.Name = "colChordSheet"
        Me.colChordSheet.ReadOnly = true
        Me.colChordSheet.Width = 42
        '
        'colScore
        '
        Me.colScore.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colScore.HeaderText = "Score"
        Me.colScore.Name = "colScore"
        Me.colScore.ReadOnly = true
        Me.colScore.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colScore.Width = 40
        '
        'CtlCustomPanel3
        '
        Me.CtlCustomPanel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.CtlCustomPanel3.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel3.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel3.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel3.Controls.Add(Me.rtfLyrics)
        Me.CtlCustomPanel3.Controls.Add(Me.optLyricsView)
        Me.CtlCustomPanel3.Controls.Add(Me.optLyricsEdit)
        Me.CtlCustomPanel3.Controls.Add(Me.Label18)
        Me.CtlCustomPanel3.Controls.Add(Me.txtOHDOrder)
        Me.CtlCustomPanel3.Controls.Add(Me.Label9)
        Me.CtlCustomPanel3.Controls.Add(Me.txtTitle)
        Me.CtlCustomPanel3.Controls.Add(Me.txtAuthor)
        Me.CtlCustomPanel3.Controls.Add(Me.cboGroup)
        Me.CtlCustomPanel3.Controls.Add(Me.txtCopyright)
        Me.CtlCustomPanel3.Controls.Add(Me.chkGroup)
        Me.CtlCustomPanel3.Controls.Add(Me.txtKey)
        Me.CtlCustomPanel3.Controls.Add(Me.chkBookmark)
        Me.CtlCustomPanel3.Controls.Add(Me.Label5)
        Me.CtlCustomPanel3.Controls.Add(Me.lnkView)
        Me.CtlCustomPanel3.Controls.Add(Me.Label6)
        Me.CtlCustomPanel3.Controls.Add(Me.Label7)
        Me.CtlCustomPanel3.Controls.Add(Me.Label8)
        Me.CtlCustomPanel3.Controls.Add(Me.Label10)
        Me.CtlCustomPanel3.Controls.Add(Me.txtLyrics)
        Me.CtlCustomPanel3.Controls.Add(Me.txtCCLI)
        Me.CtlCustomPanel3.Controls.Add(Me.lnkDownload)
        Me.CtlCustomPanel3.Controls.Add(Me.Label4)
        Me.CtlCustomPanel3.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel3.Location = New System.Drawing.Point(12, 330)
        Me.CtlCustomPanel3.Name = "CtlCustomPanel3"
        Me.CtlCustomPanel3.Size = New System.Drawing.Size(956, 236)
        Me.CtlCustomPanel3.TabIndex = 37
        '
        'rtfLyrics
        '
        Me.rtfLyrics.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.rtfLyrics.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfLyrics.Location = New System.Drawing.Point(403, 47)
        Me.rtfLyrics.Name = "rtfLyrics"
        Me.rtfLyrics.ReadOnly = true
        Me.rtfLyrics.Size = New System.Drawing.Size(551, 153)
        Me.rtfLyrics.TabIndex = 53
        Me.rtfLyrics.Text = ""
        Me.rtfLyrics.Visible = false
        '
        'optLyricsView
        '
        Me.optLyricsView.AutoSize = true
        Me.optLyricsView.Location = New System.Drawing.Point(537, 26)
        Me.optLyricsView.Name = "optLyricsView"
        Me.optLyricsView.Size = New System.Drawing.Size(47, 17)
        Me.optLyricsView.TabIndex = 52
        Me.optLyricsView.Text = "View"
        Me.optLyricsView.UseVisualStyleBackColor = true
        '
        'optLyricsEdit
        '
        Me.optLyricsEdit.AutoSize = true
        Me.optLyricsEdit.Checked = true
        Me.optLyricsEdit.Location = New System.Drawing.Point(481, 26)
        Me.optLyricsEdit.Name = "optLyricsEdit"
        Me.optLyricsEdit.Size = New System.Drawing.Size(43, 17)
        Me.optLyricsEdit.TabIndex = 51
        Me.optLyricsEdit.TabStop = true
        Me.optLyricsEdit.Text = "Edit"
        Me.optLyricsEdit.UseVisualStyleBackColor = true
        '
        'Label18
        '
        Me.Label18.AutoSize = true
        Me.Label18.Location = New System.Drawing.Point(402, 28)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(34, 13)
        Me.Label18.TabIndex = 35
        Me.Label18.Text = "Lyrics"
        '
        'txtOHDOrder
        '
        Me.txtOHDOrder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtOHDOrder.BibleReference = false
        Me.txtOHDOrder.DataFieldName = Nothing
        Me.txtOHDOrder.DateField = false
        Me.txtOHDOrder.Key = false
        Me.txtOHDOrder.Location = New System.Drawing.Point(481, 208)
        Me.txtOHDOrder.MaxLength = 255
        Me.txtOHDOrder.Name = "txtOHDOrder"
        Me.txtOHDOrder.NumberField = false
        Me.txtOHDOrder.Size = New System.Drawing.Size(471, 21)
        Me.txtOHDOrder.TabIndex = 34
        Me.txtOHDOrder.UseKeyboardShortCuts = true
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = true
        Me.Label9.Location = New System.Drawing.Point(402, 211)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 13)
        Me.Label9.TabIndex = 33
        Me.Label9.Text = "OHD Order"
        '
        'txtTitle
        '
        Me.txtTitle.BibleReference = false
        Me.txtTitle.DataFieldName = Nothing
        Me.txtTitle.DateField = false
        Me.txtTitle.Key = false
        Me.txtTitle.Location = New System.Drawing.Point(88, 25)
        Me.txtTitle.MaxLength = 50
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.NumberField = false
        Me.txtTitle.Size = New System.Drawing.Size(288, 21)
        Me.txtTitle.TabIndex = 17
        Me.txtTitle.UseKeyboardShortCuts = true
        '
        'txtAuthor
        '
        Me.txtAuthor.BibleReference = false
        Me.txtAuthor.DataFieldName = Nothing
        Me.txtAuthor.DateField = false
        Me.txtAuthor.Key = false
        Me.txtAuthor.Location = New System.Drawing.Point(88, 45)
        Me.txtAuthor.MaxLength = 100
        Me.txtAuthor.Name = "txtAuthor"
        Me.txtAuthor.NumberField = false
        Me.txtAuthor.Size = New System.Drawing.Size(288, 21)
        Me.txtAuthor.TabIndex = 19
        Me.txtAuthor.UseKeyboardShortCuts = true
        '
        'cboGroup
        '
        Me.cboGroup.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cboGroup.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboGroup.FormattingEnabled = true
        Me.cboGroup.Location = New System.Drawing.Point(88, 178)
        Me.cboGroup.Name = "cboGroup"
        Me.cboGroup.Size = New System.Drawing.Size(288, 21)
        Me.cboGroup.TabIndex = 30
        Me.cboGroup.Visible = false
        '
        'txtCopyright
        '
        Me.txtCopyright.BibleReference = false
        Me.txtCopyright.DataFieldName = Nothing
        Me.txtCopyright.DateField = false
        Me.txtCopyright.Key = false
        Me.txtCopyright.Location = New System.Drawing.Point(88, 65)
        Me.txtCopyright.MaxLength = 255
        Me.txtCopyright.Name = "txtCopyright"
        Me.txtCopyright.NumberField = false
        Me.txtCopyright.Size = New System.Drawing.Size(288, 21)
        Me.txtCopyright.TabIndex = 21
        Me.txtCopyright.UseKeyboardShortCuts = true
        '
        'chkGroup
        '
        Me.chkGroup.AutoSize = true
        Me.chkGroup.Location = New System.Drawing.Point(88, 155)
        Me.chkGroup.Name = "chkGroup"
        Me.chkGroup.Size = New System.Drawing.Size(205, 17)
        Me.chkGroup.TabIndex = 29
        Me.chkGroup.Text = "Add song to &group after downloading"
        Me.chkGroup.UseVisualStyleBackColor = true
        '
        'txtKey
        '
        Me.txtKey.BibleReference = false
        Me.txtKey.DataFieldName = Nothing
        Me.txtKey.DateField = false
        Me.txtKey.Key = false
        Me.txtKey.Location = New System.Drawing.Point(328, 85)
        Me.txtKey.MaxLength = 3
        Me.txtKey.Name = "txtKey"
        Me.txtKey.NumberField = false
        Me.txtKey.Size = New System.Drawing.Size(48, 21)
        Me.txtKey.TabIndex = 25
        Me.txtKey.UseKeyboardShortCuts = true
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Location = New System.Drawing.Point(9, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "&Title"
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Location = New System.Drawing.Point(9, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "&Author"
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Location = New System.Drawing.Point(9, 68)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 13)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Copy&right"
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Location = New System.Drawing.Point(284, 88)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 13)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "&Key"
        '
        'Label10
        '
        Me.Label10.AutoSize = true
        Me.Label10.Location = New System.Drawing.Point(9, 88)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 13)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "CC&LI #"
        '
        'txtLyrics
        '
        Me.txtLyrics.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtLyrics.BibleReference = false
        Me.txtLyrics.DataFieldName = Nothing
        Me.txtLyrics.DateField = false
        Me.txtLyrics.Key = false
        Me.txtLyrics.Location = New System.Drawing.Point(401, 45)
        Me.txtLyrics.Multiline = true
        Me.txtLyrics.Name = "txtLyrics"
        Me.txtLyrics.NumberField = false
        Me.txtLyrics.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLyrics.Size = New System.Drawing.Size(555, 157)
        Me.txtLyrics.TabIndex = 32
        Me.txtLyrics.UseKeyboardShortCuts = true
        '
        'txtCCLI
        '
        Me.txtCCLI.BibleReference = false
        Me.txtCCLI.DataFieldName = Nothing
        Me.txtCCLI.DateField = false
        Me.txtCCLI.Key = false
        Me.txtCCLI.Location = New System.Drawing.Point(88, 85)
        Me.txtCCLI.Name = "txtCCLI"
        Me.txtCCLI.NumberField = false
        Me.txtCCLI.ReadOnly = true
        Me.txtCCLI.Size = New System.Drawing.Size(94, 21)
        Me.txtCCLI.TabIndex = 23
        Me.txtCCLI.UseKeyboardShortCuts = true
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.SteelBlue
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(956, 21)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Song details"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.CtlCustomPanel1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel1.Controls.Add(Me.lblCriteria)
        Me.CtlCustomPanel1.Controls.Add(Me.pbrProgress)
        Me.CtlCustomPanel1.Controls.Add(Me.txtSearch)
        Me.CtlCustomPanel1.Controls.Add(Me.cmdSubmit)
        Me.CtlCustomPanel1.Controls.Add(Me.Label1)
        Me.CtlCustomPanel1.Controls.Add(Me.lblMessages)
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(12, 12)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(956, 71)
        Me.CtlCustomPanel1.TabIndex = 0
        '
        'lblCriteria
        '
        Me.lblCriteria.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblCriteria.BackColor = System.Drawing.Color.SteelBlue
        Me.lblCriteria.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblCriteria.ForeColor = System.Drawing.Color.White
        Me.lblCriteria.Location = New System.Drawing.Point(0, 0)
        Me.lblCriteria.Name = "lblCriteria"
        Me.lblCriteria.Size = New System.Drawing.Size(956, 21)
        Me.lblCriteria.TabIndex = 2
        Me.lblCriteria.Text = "Search criteria"
        Me.lblCriteria.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbrProgress
        '
        Me.pbrProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pbrProgress.Location = New System.Drawing.Point(288, 46)
        Me.pbrProgress.Name = "pbrProgress"
        Me.pbrProgress.Size = New System.Drawing.Size(659, 16)
        Me.pbrProgress.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbrProgress.TabIndex = 34
        Me.pbrProgress.Visible = false
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(9, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Search &words"
        '
        'lblMessages
        '
        Me.lblMessages.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblMessages.Location = New System.Drawing.Point(288, 25)
        Me.lblMessages.Name = "lblMessages"
        Me.lblMessages.Size = New System.Drawing.Size(659, 18)
        Me.lblMessages.TabIndex = 6
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(13, 268)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = true
        Me.WebBrowser1.Size = New System.Drawing.Size(955, 206)
        Me.WebBrowser1.TabIndex = 13
        Me.WebBrowser1.Visible = false
        '
        'frmCCLIDownload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(977, 603)
        Me.Controls.Add(Me.CtlCustomPanel2)
        Me.Controls.Add(Me.CtlCustomPanel3)
        Me.Controls.Add(Me.CtlCustomPanel1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MinimizeBox = false
        Me.Name = "frmCCLIDownload"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CCLI Song Download"
        Me.CtlCustomPanel2.ResumeLayout(false)
        Me.CtlCustomPanel2.PerformLayout
        CType(Me.grdResults,System.ComponentModel.ISupportInitialize).EndInit
        Me.CtlCustomPanel3.ResumeLayout(false)
        Me.CtlCustomPanel3.PerformLayout
        Me.CtlCustomPanel1.ResumeLayout(false)
        Me.CtlCustomPanel1.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents grdResults As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSubmit As System.Windows.Forms.Button
    Friend WithEvents txtSearch As LANBEZA.ctlTextBoxPlus
    Friend WithEvents lblCriteria As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTitle As LANBEZA.ctlTextBoxPlus
    Friend WithEvents txtAuthor As LANBEZA.ctlTextBoxPlus
    Friend WithEvents txtCopyright As LANBEZA.ctlTextBoxPlus
    Friend WithEvents txtKey As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtLyrics As LANBEZA.ctlTextBoxPlus
    Friend WithEvents lnkDownload As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCCLI As LANBEZA.ctlTextBoxPlus
    Friend WithEvents WebBrowser1 As LANBEZA.ExtendedWebBrowser
    Friend WithEvents lblMessages As System.Windows.Forms.Label
    Friend WithEvents lblSummary As System.Windows.Forms.Label
    Friend WithEvents lnkNext As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkPrev As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkView As System.Windows.Forms.LinkLabel
    Friend WithEvents cboGroup As System.Windows.Forms.ComboBox
    Friend WithEvents chkGroup As System.Windows.Forms.CheckBox
    Friend WithEvents chkBookmark As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pbrProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents CtlCustomPanel1 As LANBEZA.ctlCustomPanel
    Friend WithEvents CtlCustomPanel2 As LANBEZA.ctlCustomPanel
    Friend WithEvents CtlCustomPanel3 As LANBEZA.ctlCustomPanel
    Friend WithEvents txtOHDOrder As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents optLyricsView As System.Windows.Forms.RadioButton
    Friend WithEvents optLyricsEdit As System.Windows.Forms.RadioButton
    Friend WithEvents rtfLyrics As System.Windows.Forms.RichTextBox
    Friend WithEvents tmrAfterLoad As System.Windows.Forms.Timer
    Friend WithEvents colDetails As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents colLink As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCCLI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAuthors As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCatalog As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLyrics As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colLeadSheet As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colChordSheet As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colScore As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents tmrForceProgress As System.Windows.Forms.Timer
End Class
