<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmail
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmail))
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdAddMeetingText = New System.Windows.Forms.ToolStripButton
        Me.tabAttachments = New System.Windows.Forms.TabPage
        Me.cboAddAttachments = New System.Windows.Forms.ComboBox
        Me.pnlDocument = New LANBEZA.ctlCustomPanel
        Me.chkCreateIndividual = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.optDocRTF = New System.Windows.Forms.RadioButton
        Me.optDocPDF = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkDocPageBreak = New System.Windows.Forms.CheckBox
        Me.cboDocStyle = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.tbrAttachments = New System.Windows.Forms.ToolStrip
        Me.cmdDeleteAttachment = New System.Windows.Forms.ToolStripButton
        Me.cmdClearAttachments = New System.Windows.Forms.ToolStripButton
        Me.chkZIP = New System.Windows.Forms.CheckBox
        Me.cmdAddAttachment = New System.Windows.Forms.Button
        Me.lstAttachments = New System.Windows.Forms.ListBox
        Me.cboMeetings = New System.Windows.Forms.ComboBox
        Me.cboSong = New System.Windows.Forms.ComboBox
        Me.optSelectSong = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.optSelectMeeting = New System.Windows.Forms.RadioButton
        Me.txtSubject = New LANBEZA.ctlTextBoxPlus
        Me.CtlCustomPanel1 = New LANBEZA.ctlCustomPanel
        Me.lnkSMTP = New System.Windows.Forms.LinkLabel
        Me.tbrList = New System.Windows.Forms.ToolStrip
        Me.cmdDeleteItem = New System.Windows.Forms.ToolStripButton
        Me.cmdClearList = New System.Windows.Forms.ToolStripButton
        Me.lstRecipients = New LANBEZA.ctlListBoxPlus
        Me.mnuRecipType = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRecipTo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecipCC = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecipBCC = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdClearText = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdResend = New System.Windows.Forms.Button
        Me.pnlNewEmails = New System.Windows.Forms.Panel
        Me.optBcc = New System.Windows.Forms.RadioButton
        Me.optCc = New System.Windows.Forms.RadioButton
        Me.optTo = New System.Windows.Forms.RadioButton
        Me.cboName = New System.Windows.Forms.ComboBox
        Me.lblNewAddress = New System.Windows.Forms.Label
        Me.txtEmail = New LANBEZA.ctlTextBoxPlus
        Me.lblInfo1 = New System.Windows.Forms.Label
        Me.lblInfo2 = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.imlGlyphs = New System.Windows.Forms.ImageList(Me.components)
        Me.lblSend = New System.Windows.Forms.Label
        Me.pbrSend = New System.Windows.Forms.ProgressBar
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.txtBody = New LANBEZA.ctlTextBoxPlus
        Me.pnlContent = New LANBEZA.ctlCustomPanel
        Me.Label3 = New System.Windows.Forms.Label
        Me.tabContent = New System.Windows.Forms.TabControl
        Me.tabText = New System.Windows.Forms.TabPage
        Me.tabAttachments.SuspendLayout()
        Me.pnlDocument.SuspendLayout()
        Me.tbrAttachments.SuspendLayout()
        Me.CtlCustomPanel1.SuspendLayout()
        Me.tbrList.SuspendLayout()
        Me.mnuRecipType.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.pnlNewEmails.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlContent.SuspendLayout()
        Me.tabContent.SuspendLayout()
        Me.tabText.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.SteelBlue
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(617, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Recipients"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAddMeetingText
        '
        Me.cmdAddMeetingText.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdAddMeetingText.Image = CType(resources.GetObject("cmdAddMeetingText.Image"), System.Drawing.Image)
        Me.cmdAddMeetingText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAddMeetingText.Name = "cmdAddMeetingText"
        Me.cmdAddMeetingText.Size = New System.Drawing.Size(30, 20)
        Me.cmdAddMeetingText.Text = "Add text from selected meeting/song"
        '
        'tabAttachments
        '
        Me.tabAttachments.BackColor = System.Drawing.SystemColors.Control
        Me.tabAttachments.Controls.Add(Me.cboAddAttachments)
        Me.tabAttachments.Controls.Add(Me.pnlDocument)
        Me.tabAttachments.Controls.Add(Me.tbrAttachments)
        Me.tabAttachments.Controls.Add(Me.chkZIP)
        Me.tabAttachments.Controls.Add(Me.cmdAddAttachment)
        Me.tabAttachments.Controls.Add(Me.lstAttachments)
        Me.tabAttachments.Location = New System.Drawing.Point(4, 22)
        Me.tabAttachments.Name = "tabAttachments"
        Me.tabAttachments.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAttachments.Size = New System.Drawing.Size(599, 221)
        Me.tabAttachments.TabIndex = 1
        Me.tabAttachments.Text = "Attachments"
        '
        'cboAddAttachments
        '
        Me.cboAddAttachments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAddAttachments.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAddAttachments.FormattingEnabled = True
        Me.cboAddAttachments.Items.AddRange(New Object() {"Add attachment...", "Add any meeting file attachments", "Add any song file attachments", "Add song book of songs", "Add chord charts of songs"})
        Me.cboAddAttachments.Location = New System.Drawing.Point(296, 3)
        Me.cboAddAttachments.Name = "cboAddAttachments"
        Me.cboAddAttachments.Size = New System.Drawing.Size(301, 21)
        Me.cboAddAttachments.TabIndex = 22
        '
        'pnlDocument
        '
        Me.pnlDocument.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDocument.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDocument.Controls.Add(Me.chkCreateIndividual)
        Me.pnlDocument.Controls.Add(Me.Label6)
        Me.pnlDocument.Controls.Add(Me.optDocRTF)
        Me.pnlDocument.Controls.Add(Me.optDocPDF)
        Me.pnlDocument.Controls.Add(Me.Label5)
        Me.pnlDocument.Controls.Add(Me.chkDocPageBreak)
        Me.pnlDocument.Controls.Add(Me.cboDocStyle)
        Me.pnlDocument.Controls.Add(Me.Label4)
        Me.pnlDocument.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlDocument.Location = New System.Drawing.Point(296, 62)
        Me.pnlDocument.Name = "pnlDocument"
        Me.pnlDocument.Size = New System.Drawing.Size(297, 118)
        Me.pnlDocument.TabIndex = 25
        Me.pnlDocument.Visible = False
        '
        'chkCreateIndividual
        '
        Me.chkCreateIndividual.AutoSize = True
        Me.chkCreateIndividual.Location = New System.Drawing.Point(52, 93)
        Me.chkCreateIndividual.Name = "chkCreateIndividual"
        Me.chkCreateIndividual.Size = New System.Drawing.Size(128, 17)
        Me.chkCreateIndividual.TabIndex = 11
        Me.chkCreateIndividual.Text = "Create individual files"
        Me.chkCreateIndividual.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Format"
        '
        'optDocRTF
        '
        Me.optDocRTF.AutoSize = True
        Me.optDocRTF.Location = New System.Drawing.Point(109, 49)
        Me.optDocRTF.Name = "optDocRTF"
        Me.optDocRTF.Size = New System.Drawing.Size(44, 17)
        Me.optDocRTF.TabIndex = 9
        Me.optDocRTF.Text = "RTF"
        Me.optDocRTF.UseVisualStyleBackColor = True
        '
        'optDocPDF
        '
        Me.optDocPDF.AutoSize = True
        Me.optDocPDF.Checked = True
        Me.optDocPDF.Location = New System.Drawing.Point(52, 49)
        Me.optDocPDF.Name = "optDocPDF"
        Me.optDocPDF.Size = New System.Drawing.Size(44, 17)
        Me.optDocPDF.TabIndex = 8
        Me.optDocPDF.TabStop = True
        Me.optDocPDF.Text = "PDF"
        Me.optDocPDF.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Style"
        '
        'chkDocPageBreak
        '
        Me.chkDocPageBreak.AutoSize = True
        Me.chkDocPageBreak.Location = New System.Drawing.Point(52, 72)
        Me.chkDocPageBreak.Name = "chkDocPageBreak"
        Me.chkDocPageBreak.Size = New System.Drawing.Size(156, 17)
        Me.chkDocPageBreak.TabIndex = 10
        Me.chkDocPageBreak.Text = "Page break between songs"
        Me.chkDocPageBreak.UseVisualStyleBackColor = True
        '
        'cboDocStyle
        '
        Me.cboDocStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDocStyle.FormattingEnabled = True
        Me.cboDocStyle.Items.AddRange(New Object() {"Overhead document", "Songbook document", "Chord sheet document"})
        Me.cboDocStyle.Location = New System.Drawing.Point(52, 22)
        Me.cboDocStyle.Name = "cboDocStyle"
        Me.cboDocStyle.Size = New System.Drawing.Size(149, 21)
        Me.cboDocStyle.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.DimGray
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(297, 19)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Document propertes"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbrAttachments
        '
        Me.tbrAttachments.AutoSize = False
        Me.tbrAttachments.Dock = System.Windows.Forms.DockStyle.Left
        Me.tbrAttachments.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrAttachments.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrAttachments.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdDeleteAttachment, Me.cmdClearAttachments})
        Me.tbrAttachments.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tbrAttachments.Location = New System.Drawing.Point(265, 3)
        Me.tbrAttachments.Name = "tbrAttachments"
        Me.tbrAttachments.Size = New System.Drawing.Size(32, 215)
        Me.tbrAttachments.TabIndex = 21
        '
        'cmdDeleteAttachment
        '
        Me.cmdDeleteAttachment.Image = CType(resources.GetObject("cmdDeleteAttachment.Image"), System.Drawing.Image)
        Me.cmdDeleteAttachment.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdDeleteAttachment.Name = "cmdDeleteAttachment"
        Me.cmdDeleteAttachment.Size = New System.Drawing.Size(30, 20)
        Me.cmdDeleteAttachment.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdDeleteAttachment.ToolTipText = "Delete item"
        '
        'cmdClearAttachments
        '
        Me.cmdClearAttachments.Image = CType(resources.GetObject("cmdClearAttachments.Image"), System.Drawing.Image)
        Me.cmdClearAttachments.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdClearAttachments.Name = "cmdClearAttachments"
        Me.cmdClearAttachments.Size = New System.Drawing.Size(30, 20)
        Me.cmdClearAttachments.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdClearAttachments.ToolTipText = "Clear list"
        '
        'chkZIP
        '
        Me.chkZIP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkZIP.AutoSize = True
        Me.chkZIP.Checked = True
        Me.chkZIP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkZIP.Location = New System.Drawing.Point(416, 30)
        Me.chkZIP.Name = "chkZIP"
        Me.chkZIP.Size = New System.Drawing.Size(115, 17)
        Me.chkZIP.TabIndex = 23
        Me.chkZIP.Text = "&ZIP all files in email"
        Me.ToolTip1.SetToolTip(Me.chkZIP, "Automatically compresses all file attachments into a ZIP file when sending")
        Me.chkZIP.UseVisualStyleBackColor = True
        '
        'cmdAddAttachment
        '
        Me.cmdAddAttachment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddAttachment.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddAttachment.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddAttachment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddAttachment.Location = New System.Drawing.Point(536, 30)
        Me.cmdAddAttachment.Name = "cmdAddAttachment"
        Me.cmdAddAttachment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddAttachment.Size = New System.Drawing.Size(61, 26)
        Me.cmdAddAttachment.TabIndex = 24
        Me.cmdAddAttachment.Text = "A&dd"
        Me.ToolTip1.SetToolTip(Me.cmdAddAttachment, "Add the selected file attachment to the attachment list")
        Me.cmdAddAttachment.UseVisualStyleBackColor = True
        '
        'lstAttachments
        '
        Me.lstAttachments.Dock = System.Windows.Forms.DockStyle.Left
        Me.lstAttachments.FormattingEnabled = True
        Me.lstAttachments.IntegralHeight = False
        Me.lstAttachments.Location = New System.Drawing.Point(3, 3)
        Me.lstAttachments.Name = "lstAttachments"
        Me.lstAttachments.ScrollAlwaysVisible = True
        Me.lstAttachments.Size = New System.Drawing.Size(262, 215)
        Me.lstAttachments.TabIndex = 20
        '
        'cboMeetings
        '
        Me.cboMeetings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMeetings.BackColor = System.Drawing.SystemColors.Window
        Me.cboMeetings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMeetings.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMeetings.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMeetings.Location = New System.Drawing.Point(111, 47)
        Me.cboMeetings.Name = "cboMeetings"
        Me.cboMeetings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMeetings.Size = New System.Drawing.Size(500, 21)
        Me.cboMeetings.TabIndex = 16
        Me.cboMeetings.Visible = False
        '
        'cboSong
        '
        Me.cboSong.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSong.BackColor = System.Drawing.SystemColors.Window
        Me.cboSong.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSong.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSong.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSong.Location = New System.Drawing.Point(111, 67)
        Me.cboSong.Name = "cboSong"
        Me.cboSong.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSong.Size = New System.Drawing.Size(500, 21)
        Me.cboSong.TabIndex = 18
        Me.cboSong.Visible = False
        '
        'optSelectSong
        '
        Me.optSelectSong.AutoSize = True
        Me.optSelectSong.Location = New System.Drawing.Point(10, 68)
        Me.optSelectSong.Name = "optSelectSong"
        Me.optSelectSong.Size = New System.Drawing.Size(80, 17)
        Me.optSelectSong.TabIndex = 17
        Me.optSelectSong.TabStop = True
        Me.optSelectSong.Text = "Select so&ng"
        Me.optSelectSong.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(6, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(102, 21)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "S&ubject"
        '
        'optSelectMeeting
        '
        Me.optSelectMeeting.AutoSize = True
        Me.optSelectMeeting.Location = New System.Drawing.Point(10, 48)
        Me.optSelectMeeting.Name = "optSelectMeeting"
        Me.optSelectMeeting.Size = New System.Drawing.Size(95, 17)
        Me.optSelectMeeting.TabIndex = 15
        Me.optSelectMeeting.TabStop = True
        Me.optSelectMeeting.Text = "Select &meeting"
        Me.optSelectMeeting.UseVisualStyleBackColor = True
        '
        'txtSubject
        '
        Me.txtSubject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubject.BibleReference = False
        Me.txtSubject.DataFieldName = Nothing
        Me.txtSubject.DateField = False
        Me.txtSubject.Key = False
        Me.txtSubject.Location = New System.Drawing.Point(111, 23)
        Me.txtSubject.MaxLength = 500
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.NumberField = False
        Me.txtSubject.Size = New System.Drawing.Size(500, 21)
        Me.txtSubject.TabIndex = 14
        Me.txtSubject.UseKeyboardShortCuts = True
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtlCustomPanel1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel1.Controls.Add(Me.lnkSMTP)
        Me.CtlCustomPanel1.Controls.Add(Me.tbrList)
        Me.CtlCustomPanel1.Controls.Add(Me.Label1)
        Me.CtlCustomPanel1.Controls.Add(Me.lstRecipients)
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(5, 7)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(617, 169)
        Me.CtlCustomPanel1.TabIndex = 33
        '
        'lnkSMTP
        '
        Me.lnkSMTP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkSMTP.AutoSize = True
        Me.lnkSMTP.BackColor = System.Drawing.Color.SteelBlue
        Me.lnkSMTP.ForeColor = System.Drawing.Color.White
        Me.lnkSMTP.LinkColor = System.Drawing.Color.White
        Me.lnkSMTP.Location = New System.Drawing.Point(537, 3)
        Me.lnkSMTP.Name = "lnkSMTP"
        Me.lnkSMTP.Size = New System.Drawing.Size(75, 13)
        Me.lnkSMTP.TabIndex = 25
        Me.lnkSMTP.TabStop = True
        Me.lnkSMTP.Text = "SMTP Settings"
        Me.lnkSMTP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tbrList
        '
        Me.tbrList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbrList.AutoSize = False
        Me.tbrList.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrList.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrList.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdDeleteItem, Me.cmdClearList})
        Me.tbrList.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tbrList.Location = New System.Drawing.Point(584, 21)
        Me.tbrList.Name = "tbrList"
        Me.tbrList.Size = New System.Drawing.Size(32, 146)
        Me.tbrList.TabIndex = 2
        '
        'cmdDeleteItem
        '
        Me.cmdDeleteItem.Image = CType(resources.GetObject("cmdDeleteItem.Image"), System.Drawing.Image)
        Me.cmdDeleteItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdDeleteItem.Name = "cmdDeleteItem"
        Me.cmdDeleteItem.Size = New System.Drawing.Size(30, 20)
        Me.cmdDeleteItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdDeleteItem.ToolTipText = "Delete item"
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
        'lstRecipients
        '
        Me.lstRecipients.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstRecipients.BackColor = System.Drawing.SystemColors.Window
        Me.lstRecipients.ContextMenuStrip = Me.mnuRecipType
        Me.lstRecipients.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstRecipients.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lstRecipients.ExtraField = ""
        Me.lstRecipients.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstRecipients.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstRecipients.HighlightItem = -1
        Me.lstRecipients.IntegralHeight = False
        Me.lstRecipients.ItemHeight = 15
        Me.lstRecipients.ListDisplayExtra = Nothing
        Me.lstRecipients.Location = New System.Drawing.Point(0, 20)
        Me.lstRecipients.LyricEdit = False
        Me.lstRecipients.Name = "lstRecipients"
        Me.lstRecipients.PopupType = LANBEZA.clsListBoxPopupType.ContactName
        Me.lstRecipients.RecordList = Nothing
        Me.lstRecipients.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstRecipients.Size = New System.Drawing.Size(583, 149)
        Me.lstRecipients.TabIndex = 1
        '
        'mnuRecipType
        '
        Me.mnuRecipType.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRecipTo, Me.mnuRecipCC, Me.mnuRecipBCC})
        Me.mnuRecipType.Name = "mnuRecipType"
        Me.mnuRecipType.Size = New System.Drawing.Size(97, 70)
        '
        'mnuRecipTo
        '
        Me.mnuRecipTo.Name = "mnuRecipTo"
        Me.mnuRecipTo.Size = New System.Drawing.Size(96, 22)
        Me.mnuRecipTo.Text = "To:"
        '
        'mnuRecipCC
        '
        Me.mnuRecipCC.Name = "mnuRecipCC"
        Me.mnuRecipCC.Size = New System.Drawing.Size(96, 22)
        Me.mnuRecipCC.Text = "Cc:"
        '
        'mnuRecipBCC
        '
        Me.mnuRecipBCC.Name = "mnuRecipBCC"
        Me.mnuRecipBCC.Size = New System.Drawing.Size(96, 22)
        Me.mnuRecipBCC.Text = "Bcc:"
        '
        'cmdClearText
        '
        Me.cmdClearText.Image = CType(resources.GetObject("cmdClearText.Image"), System.Drawing.Image)
        Me.cmdClearText.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdClearText.Name = "cmdClearText"
        Me.cmdClearText.Size = New System.Drawing.Size(30, 20)
        Me.cmdClearText.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdClearText.ToolTipText = "Clear body text"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdClearText, Me.cmdAddMeetingText})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(564, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(32, 215)
        Me.ToolStrip1.TabIndex = 19
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Enabled = False
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd.Location = New System.Drawing.Point(554, 60)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(61, 26)
        Me.cmdAdd.TabIndex = 11
        Me.cmdAdd.Text = "&Add"
        Me.ToolTip1.SetToolTip(Me.cmdAdd, "Add email address to list")
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(6, 554)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(61, 26)
        Me.cmdSave.TabIndex = 37
        Me.cmdSave.Text = "Save"
        Me.ToolTip1.SetToolTip(Me.cmdSave, "Save this email for later sending")
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdResend
        '
        Me.cmdResend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdResend.Location = New System.Drawing.Point(5, 554)
        Me.cmdResend.Name = "cmdResend"
        Me.cmdResend.Size = New System.Drawing.Size(61, 26)
        Me.cmdResend.TabIndex = 35
        Me.cmdResend.Text = "Resend"
        Me.ToolTip1.SetToolTip(Me.cmdResend, "Allows this email to be resent with changes")
        Me.cmdResend.UseVisualStyleBackColor = True
        Me.cmdResend.Visible = False
        '
        'pnlNewEmails
        '
        Me.pnlNewEmails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNewEmails.Controls.Add(Me.optBcc)
        Me.pnlNewEmails.Controls.Add(Me.optCc)
        Me.pnlNewEmails.Controls.Add(Me.optTo)
        Me.pnlNewEmails.Controls.Add(Me.cboName)
        Me.pnlNewEmails.Controls.Add(Me.lblNewAddress)
        Me.pnlNewEmails.Controls.Add(Me.cmdAdd)
        Me.pnlNewEmails.Controls.Add(Me.txtEmail)
        Me.pnlNewEmails.Controls.Add(Me.lblInfo1)
        Me.pnlNewEmails.Controls.Add(Me.lblInfo2)
        Me.pnlNewEmails.Location = New System.Drawing.Point(6, 181)
        Me.pnlNewEmails.Name = "pnlNewEmails"
        Me.pnlNewEmails.Size = New System.Drawing.Size(616, 22)
        Me.pnlNewEmails.TabIndex = 31
        '
        'optBcc
        '
        Me.optBcc.AutoSize = True
        Me.optBcc.Enabled = False
        Me.optBcc.Location = New System.Drawing.Point(138, 24)
        Me.optBcc.Name = "optBcc"
        Me.optBcc.Size = New System.Drawing.Size(41, 17)
        Me.optBcc.TabIndex = 6
        Me.optBcc.Text = "Bcc"
        Me.optBcc.UseVisualStyleBackColor = True
        '
        'optCc
        '
        Me.optCc.AutoSize = True
        Me.optCc.Enabled = False
        Me.optCc.Location = New System.Drawing.Point(97, 24)
        Me.optCc.Name = "optCc"
        Me.optCc.Size = New System.Drawing.Size(37, 17)
        Me.optCc.TabIndex = 5
        Me.optCc.Text = "Cc"
        Me.optCc.UseVisualStyleBackColor = True
        '
        'optTo
        '
        Me.optTo.AutoSize = True
        Me.optTo.Checked = True
        Me.optTo.Enabled = False
        Me.optTo.Location = New System.Drawing.Point(54, 24)
        Me.optTo.Name = "optTo"
        Me.optTo.Size = New System.Drawing.Size(37, 17)
        Me.optTo.TabIndex = 4
        Me.optTo.TabStop = True
        Me.optTo.Text = "To"
        Me.optTo.UseVisualStyleBackColor = True
        '
        'cboName
        '
        Me.cboName.BackColor = System.Drawing.SystemColors.Window
        Me.cboName.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboName.Enabled = False
        Me.cboName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboName.Location = New System.Drawing.Point(54, 44)
        Me.cboName.Name = "cboName"
        Me.cboName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboName.Size = New System.Drawing.Size(256, 21)
        Me.cboName.TabIndex = 8
        '
        'lblNewAddress
        '
        Me.lblNewAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNewAddress.BackColor = System.Drawing.Color.DimGray
        Me.lblNewAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewAddress.ForeColor = System.Drawing.Color.White
        Me.lblNewAddress.Image = CType(resources.GetObject("lblNewAddress.Image"), System.Drawing.Image)
        Me.lblNewAddress.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNewAddress.Location = New System.Drawing.Point(0, 0)
        Me.lblNewAddress.Name = "lblNewAddress"
        Me.lblNewAddress.Size = New System.Drawing.Size(616, 19)
        Me.lblNewAddress.TabIndex = 3
        Me.lblNewAddress.Text = "Additional Email address"
        Me.lblNewAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEmail
        '
        Me.txtEmail.AcceptsReturn = True
        Me.txtEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmail.BibleReference = False
        Me.txtEmail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmail.DataFieldName = Nothing
        Me.txtEmail.DateField = False
        Me.txtEmail.Enabled = False
        Me.txtEmail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmail.Key = False
        Me.txtEmail.Location = New System.Drawing.Point(54, 65)
        Me.txtEmail.MaxLength = 0
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.NumberField = False
        Me.txtEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmail.Size = New System.Drawing.Size(494, 21)
        Me.txtEmail.TabIndex = 10
        Me.txtEmail.UseKeyboardShortCuts = True
        '
        'lblInfo1
        '
        Me.lblInfo1.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo1.Location = New System.Drawing.Point(1, 68)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo1.Size = New System.Drawing.Size(47, 21)
        Me.lblInfo1.TabIndex = 6
        Me.lblInfo1.Text = "&Email"
        '
        'lblInfo2
        '
        Me.lblInfo2.AutoSize = True
        Me.lblInfo2.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo2.Location = New System.Drawing.Point(1, 47)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo2.Size = New System.Drawing.Size(45, 13)
        Me.lblInfo2.TabIndex = 4
        Me.lblInfo2.Text = "Co&ntact"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(496, 554)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(61, 26)
        Me.cmdOK.TabIndex = 32
        Me.cmdOK.Text = "&Send"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(563, 554)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(61, 26)
        Me.cmdCancel.TabIndex = 34
        Me.cmdCancel.Text = "Cl&ose"
        Me.cmdCancel.UseVisualStyleBackColor = True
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
        'lblSend
        '
        Me.lblSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSend.AutoSize = True
        Me.lblSend.Location = New System.Drawing.Point(140, 561)
        Me.lblSend.Name = "lblSend"
        Me.lblSend.Size = New System.Drawing.Size(57, 13)
        Me.lblSend.TabIndex = 39
        Me.lblSend.Text = "Sending..."
        Me.lblSend.Visible = False
        '
        'pbrSend
        '
        Me.pbrSend.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbrSend.Location = New System.Drawing.Point(203, 557)
        Me.pbrSend.Name = "pbrSend"
        Me.pbrSend.Size = New System.Drawing.Size(198, 22)
        Me.pbrSend.Step = 1
        Me.pbrSend.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbrSend.TabIndex = 38
        Me.pbrSend.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Timer1
        '
        '
        'Timer2
        '
        '
        'txtBody
        '
        Me.txtBody.AcceptsReturn = True
        Me.txtBody.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBody.BackColor = System.Drawing.SystemColors.Window
        Me.txtBody.BibleReference = False
        Me.txtBody.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBody.DataFieldName = Nothing
        Me.txtBody.DateField = False
        Me.txtBody.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBody.Key = False
        Me.txtBody.Location = New System.Drawing.Point(1, 3)
        Me.txtBody.MaxLength = 0
        Me.txtBody.Multiline = True
        Me.txtBody.Name = "txtBody"
        Me.txtBody.NumberField = False
        Me.txtBody.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBody.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBody.Size = New System.Drawing.Size(560, 215)
        Me.txtBody.TabIndex = 18
        Me.txtBody.UseKeyboardShortCuts = True
        '
        'pnlContent
        '
        Me.pnlContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContent.BackColor = System.Drawing.Color.Transparent
        Me.pnlContent.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlContent.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlContent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlContent.Controls.Add(Me.Label3)
        Me.pnlContent.Controls.Add(Me.tabContent)
        Me.pnlContent.Controls.Add(Me.cboMeetings)
        Me.pnlContent.Controls.Add(Me.cboSong)
        Me.pnlContent.Controls.Add(Me.optSelectSong)
        Me.pnlContent.Controls.Add(Me.Label2)
        Me.pnlContent.Controls.Add(Me.optSelectMeeting)
        Me.pnlContent.Controls.Add(Me.txtSubject)
        Me.pnlContent.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlContent.Location = New System.Drawing.Point(6, 205)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Size = New System.Drawing.Size(616, 344)
        Me.pnlContent.TabIndex = 36
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.SteelBlue
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(616, 21)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Email Content"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabContent
        '
        Me.tabContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabContent.Controls.Add(Me.tabText)
        Me.tabContent.Controls.Add(Me.tabAttachments)
        Me.tabContent.Location = New System.Drawing.Point(5, 94)
        Me.tabContent.Name = "tabContent"
        Me.tabContent.SelectedIndex = 0
        Me.tabContent.Size = New System.Drawing.Size(607, 247)
        Me.tabContent.TabIndex = 17
        '
        'tabText
        '
        Me.tabText.Controls.Add(Me.ToolStrip1)
        Me.tabText.Controls.Add(Me.txtBody)
        Me.tabText.Location = New System.Drawing.Point(4, 22)
        Me.tabText.Name = "tabText"
        Me.tabText.Padding = New System.Windows.Forms.Padding(3)
        Me.tabText.Size = New System.Drawing.Size(599, 221)
        Me.tabText.TabIndex = 0
        Me.tabText.Text = "Body"
        '
        'frmEmail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(630, 586)
        Me.Controls.Add(Me.CtlCustomPanel1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdResend)
        Me.Controls.Add(Me.pnlNewEmails)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblSend)
        Me.Controls.Add(Me.pbrSend)
        Me.Controls.Add(Me.pnlContent)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(555, 39)
        Me.Name = "frmEmail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Email Details"
        Me.tabAttachments.ResumeLayout(False)
        Me.tabAttachments.PerformLayout()
        Me.pnlDocument.ResumeLayout(False)
        Me.pnlDocument.PerformLayout()
        Me.tbrAttachments.ResumeLayout(False)
        Me.tbrAttachments.PerformLayout()
        Me.CtlCustomPanel1.ResumeLayout(False)
        Me.CtlCustomPanel1.PerformLayout()
        Me.tbrList.ResumeLayout(False)
        Me.tbrList.PerformLayout()
        Me.mnuRecipType.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.pnlNewEmails.ResumeLayout(False)
        Me.pnlNewEmails.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlContent.ResumeLayout(False)
        Me.pnlContent.PerformLayout()
        Me.tabContent.ResumeLayout(False)
        Me.tabText.ResumeLayout(False)
        Me.tabText.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdAddMeetingText As System.Windows.Forms.ToolStripButton
    Friend WithEvents tabAttachments As System.Windows.Forms.TabPage
    Friend WithEvents pnlDocument As ctlCustomPanel
    Friend WithEvents chkCreateIndividual As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents optDocRTF As System.Windows.Forms.RadioButton
    Friend WithEvents optDocPDF As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkDocPageBreak As System.Windows.Forms.CheckBox
    Friend WithEvents cboDocStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents tbrAttachments As System.Windows.Forms.ToolStrip
    Public WithEvents cmdDeleteAttachment As System.Windows.Forms.ToolStripButton
    Public WithEvents cmdClearAttachments As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkZIP As System.Windows.Forms.CheckBox
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdAddAttachment As System.Windows.Forms.Button
    Friend WithEvents cboAddAttachments As System.Windows.Forms.ComboBox
    Friend WithEvents lstAttachments As System.Windows.Forms.ListBox
    Public WithEvents cboMeetings As System.Windows.Forms.ComboBox
    Public WithEvents cboSong As System.Windows.Forms.ComboBox
    Friend WithEvents optSelectSong As System.Windows.Forms.RadioButton
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents optSelectMeeting As System.Windows.Forms.RadioButton
    Friend WithEvents txtSubject As ctlTextBoxPlus
    Friend WithEvents CtlCustomPanel1 As ctlCustomPanel
    Friend WithEvents lnkSMTP As System.Windows.Forms.LinkLabel
    Public WithEvents tbrList As System.Windows.Forms.ToolStrip
    Public WithEvents cmdDeleteItem As System.Windows.Forms.ToolStripButton
    Public WithEvents cmdClearList As System.Windows.Forms.ToolStripButton
    Public WithEvents lstRecipients As ctlListBoxPlus
    Friend WithEvents mnuRecipType As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRecipTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecipCC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecipBCC As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents cmdClearText As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdResend As System.Windows.Forms.Button
    Friend WithEvents pnlNewEmails As System.Windows.Forms.Panel
    Friend WithEvents optBcc As System.Windows.Forms.RadioButton
    Friend WithEvents optCc As System.Windows.Forms.RadioButton
    Friend WithEvents optTo As System.Windows.Forms.RadioButton
    Public WithEvents cboName As System.Windows.Forms.ComboBox
    Friend WithEvents lblNewAddress As System.Windows.Forms.Label
    Public WithEvents txtEmail As ctlTextBoxPlus
    Public WithEvents lblInfo1 As System.Windows.Forms.Label
    Public WithEvents lblInfo2 As System.Windows.Forms.Label
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents imlGlyphs As System.Windows.Forms.ImageList
    Friend WithEvents lblSend As System.Windows.Forms.Label
    Friend WithEvents pbrSend As System.Windows.Forms.ProgressBar
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents pnlContent As ctlCustomPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tabContent As System.Windows.Forms.TabControl
    Friend WithEvents tabText As System.Windows.Forms.TabPage
    Public WithEvents txtBody As ctlTextBoxPlus
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
End Class
