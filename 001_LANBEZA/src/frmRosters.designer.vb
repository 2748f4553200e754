<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRosters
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRosters))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.mnuPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPopupRemoveItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupSep = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupRemoveColumn = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupRemoveRow = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdAddMultiMeetings = New System.Windows.Forms.Button
        Me.cboMultiMeetingType = New System.Windows.Forms.ComboBox
        Me.cboIncludeDays = New System.Windows.Forms.ComboBox
        Me.cmdAddSingleMeeting = New System.Windows.Forms.Button
        Me.cboSingleMeetingType = New System.Windows.Forms.ComboBox
        Me.tmrPostLoad = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.CtlCustomPanel3 = New LANBEZA.ctlCustomPanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ctlList = New LANBEZA.ctlListControl
        Me.tbrContactControl = New System.Windows.Forms.ToolStrip
        Me.cmdAddContact = New System.Windows.Forms.ToolStripButton
        Me.cboRoleType = New System.Windows.Forms.ToolStripComboBox
        Me.cmdAddGroup = New System.Windows.Forms.ToolStripDropDownButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.CtlCustomPanel2 = New LANBEZA.ctlCustomPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dtpTo = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.pnlSongCCLI = New System.Windows.Forms.Panel
        Me.lblCCLIHeader = New System.Windows.Forms.Label
        Me.dtpMeetingDate = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.CtlCustomPanel1 = New LANBEZA.ctlCustomPanel
        Me.grdRoster = New System.Windows.Forms.DataGridView
        Me.lblTitle = New System.Windows.Forms.Label
        Me.tbrRoster = New System.Windows.Forms.ToolStrip
        Me.lblRoster = New System.Windows.Forms.ToolStripLabel
        Me.cboRosters = New System.Windows.Forms.ToolStripComboBox
        Me.cmdNewRoster = New System.Windows.Forms.ToolStripButton
        Me.cmdSaveRoster = New System.Windows.Forms.ToolStripButton
        Me.cmdDeleteRoster = New System.Windows.Forms.ToolStripButton
        Me.cmdExport = New System.Windows.Forms.ToolStripButton
        Me.cmdImport = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdCopy = New System.Windows.Forms.ToolStripButton
        Me.cmdPaste = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdEmailRosters = New System.Windows.Forms.ToolStripButton
        Me.cmdPrintRoster = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdShowHistoric = New System.Windows.Forms.ToolStripButton
        Me.colDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colMeetingType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.mnuPopup.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.CtlCustomPanel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tbrContactControl.SuspendLayout()
        Me.CtlCustomPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlSongCCLI.SuspendLayout()
        Me.CtlCustomPanel1.SuspendLayout()
        CType(Me.grdRoster, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbrRoster.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuPopup
        '
        Me.mnuPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupRemoveItem, Me.mnuPopupSep, Me.mnuPopupRemoveColumn, Me.mnuPopupRemoveRow})
        Me.mnuPopup.Name = "mnuPopup"
        Me.mnuPopup.Size = New System.Drawing.Size(198, 76)
        '
        'mnuPopupRemoveItem
        '
        Me.mnuPopupRemoveItem.Name = "mnuPopupRemoveItem"
        Me.mnuPopupRemoveItem.Size = New System.Drawing.Size(197, 22)
        Me.mnuPopupRemoveItem.Text = "Remove contact/group"
        '
        'mnuPopupSep
        '
        Me.mnuPopupSep.Name = "mnuPopupSep"
        Me.mnuPopupSep.Size = New System.Drawing.Size(194, 6)
        '
        'mnuPopupRemoveColumn
        '
        Me.mnuPopupRemoveColumn.Name = "mnuPopupRemoveColumn"
        Me.mnuPopupRemoveColumn.Size = New System.Drawing.Size(197, 22)
        Me.mnuPopupRemoveColumn.Text = "Remove entire column"
        '
        'mnuPopupRemoveRow
        '
        Me.mnuPopupRemoveRow.Name = "mnuPopupRemoveRow"
        Me.mnuPopupRemoveRow.Size = New System.Drawing.Size(197, 22)
        Me.mnuPopupRemoveRow.Text = "Remove entire meeting"
        '
        'cmdAddMultiMeetings
        '
        Me.cmdAddMultiMeetings.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddMultiMeetings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddMultiMeetings.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAddMultiMeetings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddMultiMeetings.Image = CType(resources.GetObject("cmdAddMultiMeetings.Image"), System.Drawing.Image)
        Me.cmdAddMultiMeetings.Location = New System.Drawing.Point(196, 26)
        Me.cmdAddMultiMeetings.Name = "cmdAddMultiMeetings"
        Me.cmdAddMultiMeetings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddMultiMeetings.Size = New System.Drawing.Size(27, 26)
        Me.cmdAddMultiMeetings.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.cmdAddMultiMeetings, "Add date range to roster")
        Me.cmdAddMultiMeetings.UseVisualStyleBackColor = True
        '
        'cboMultiMeetingType
        '
        Me.cboMultiMeetingType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMultiMeetingType.FormattingEnabled = True
        Me.cboMultiMeetingType.Location = New System.Drawing.Point(82, 107)
        Me.cboMultiMeetingType.Name = "cboMultiMeetingType"
        Me.cboMultiMeetingType.Size = New System.Drawing.Size(104, 21)
        Me.cboMultiMeetingType.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.cboMultiMeetingType, "The type of meeting to add for these dates")
        '
        'cboIncludeDays
        '
        Me.cboIncludeDays.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIncludeDays.FormattingEnabled = True
        Me.cboIncludeDays.Items.AddRange(New Object() {"[All days]", "Sundays", "Mondays", "Tuesdays", "Wednesdays", "Thursdays", "Fridays", "Saturdays"})
        Me.cboIncludeDays.Location = New System.Drawing.Point(82, 80)
        Me.cboIncludeDays.Name = "cboIncludeDays"
        Me.cboIncludeDays.Size = New System.Drawing.Size(104, 21)
        Me.cboIncludeDays.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.cboIncludeDays, "Select the days to include (eg, Sundays, Wednesdays, etc)")
        '
        'cmdAddSingleMeeting
        '
        Me.cmdAddSingleMeeting.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddSingleMeeting.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddSingleMeeting.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAddSingleMeeting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddSingleMeeting.Image = CType(resources.GetObject("cmdAddSingleMeeting.Image"), System.Drawing.Image)
        Me.cmdAddSingleMeeting.Location = New System.Drawing.Point(196, 25)
        Me.cmdAddSingleMeeting.Name = "cmdAddSingleMeeting"
        Me.cmdAddSingleMeeting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSingleMeeting.Size = New System.Drawing.Size(27, 26)
        Me.cmdAddSingleMeeting.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.cmdAddSingleMeeting, "Add date to roster")
        Me.cmdAddSingleMeeting.UseVisualStyleBackColor = True
        '
        'cboSingleMeetingType
        '
        Me.cboSingleMeetingType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSingleMeetingType.FormattingEnabled = True
        Me.cboSingleMeetingType.Location = New System.Drawing.Point(82, 52)
        Me.cboSingleMeetingType.Name = "cboSingleMeetingType"
        Me.cboSingleMeetingType.Size = New System.Drawing.Size(104, 21)
        Me.cboSingleMeetingType.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cboSingleMeetingType, "The type of meeting to add with the date")
        '
        'tmrPostLoad
        '
        Me.tmrPostLoad.Enabled = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.CtlCustomPanel3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CtlCustomPanel2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.CtlCustomPanel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(896, 553)
        Me.SplitContainer1.SplitterDistance = 237
        Me.SplitContainer1.TabIndex = 36
        Me.SplitContainer1.TabStop = False
        '
        'CtlCustomPanel3
        '
        Me.CtlCustomPanel3.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel3.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel3.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel3.Controls.Add(Me.Panel2)
        Me.CtlCustomPanel3.Controls.Add(Me.Label2)
        Me.CtlCustomPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlCustomPanel3.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel3.Location = New System.Drawing.Point(0, 240)
        Me.CtlCustomPanel3.Name = "CtlCustomPanel3"
        Me.CtlCustomPanel3.Size = New System.Drawing.Size(237, 313)
        Me.CtlCustomPanel3.TabIndex = 21
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.ctlList)
        Me.Panel2.Controls.Add(Me.tbrContactControl)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 20)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(237, 293)
        Me.Panel2.TabIndex = 23
        '
        'ctlList
        '
        Me.ctlList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlList.Location = New System.Drawing.Point(0, 25)
        Me.ctlList.Name = "ctlList"
        Me.ctlList.Size = New System.Drawing.Size(237, 268)
        Me.ctlList.TabIndex = 21
        '
        'tbrContactControl
        '
        Me.tbrContactControl.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrContactControl.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrContactControl.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdAddContact, Me.cboRoleType, Me.cmdAddGroup})
        Me.tbrContactControl.Location = New System.Drawing.Point(0, 0)
        Me.tbrContactControl.Name = "tbrContactControl"
        Me.tbrContactControl.Size = New System.Drawing.Size(237, 25)
        Me.tbrContactControl.TabIndex = 20
        Me.tbrContactControl.Text = "ToolStrip2"
        '
        'cmdAddContact
        '
        Me.cmdAddContact.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdAddContact.Image = CType(resources.GetObject("cmdAddContact.Image"), System.Drawing.Image)
        Me.cmdAddContact.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAddContact.Name = "cmdAddContact"
        Me.cmdAddContact.Size = New System.Drawing.Size(23, 22)
        Me.cmdAddContact.Text = "Add contact to roster"
        '
        'cboRoleType
        '
        Me.cboRoleType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoleType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRoleType.Name = "cboRoleType"
        Me.cboRoleType.Size = New System.Drawing.Size(140, 25)
        '
        'cmdAddGroup
        '
        Me.cmdAddGroup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdAddGroup.Image = CType(resources.GetObject("cmdAddGroup.Image"), System.Drawing.Image)
        Me.cmdAddGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAddGroup.Name = "cmdAddGroup"
        Me.cmdAddGroup.Size = New System.Drawing.Size(29, 22)
        Me.cmdAddGroup.Text = "Add group to roster"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.SteelBlue
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(237, 20)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Add Team Members"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CtlCustomPanel2
        '
        Me.CtlCustomPanel2.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel2.Controls.Add(Me.Panel1)
        Me.CtlCustomPanel2.Controls.Add(Me.pnlSongCCLI)
        Me.CtlCustomPanel2.Controls.Add(Me.Label1)
        Me.CtlCustomPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCustomPanel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel2.Location = New System.Drawing.Point(0, 0)
        Me.CtlCustomPanel2.Name = "CtlCustomPanel2"
        Me.CtlCustomPanel2.Size = New System.Drawing.Size(237, 240)
        Me.CtlCustomPanel2.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.cmdAddMultiMeetings)
        Me.Panel1.Controls.Add(Me.cboMultiMeetingType)
        Me.Panel1.Controls.Add(Me.dtpTo)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.dtpFrom)
        Me.Panel1.Controls.Add(Me.cboIncludeDays)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 103)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(237, 137)
        Me.Panel1.TabIndex = 10
        '
        'dtpTo
        '
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTo.Location = New System.Drawing.Point(82, 53)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(104, 21)
        Me.dtpTo.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.DimGray
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(237, 17)
        Me.Label3.TabIndex = 11
        Me.Label3.Tag = "-1"
        Me.Label3.Text = "Add multiple dates"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpFrom
        '
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFrom.Location = New System.Drawing.Point(82, 26)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(104, 21)
        Me.dtpFrom.TabIndex = 13
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 110)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(70, 13)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "Meeting type"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 83)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Include"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "To date"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "From date"
        '
        'pnlSongCCLI
        '
        Me.pnlSongCCLI.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSongCCLI.Controls.Add(Me.cmdAddSingleMeeting)
        Me.pnlSongCCLI.Controls.Add(Me.cboSingleMeetingType)
        Me.pnlSongCCLI.Controls.Add(Me.lblCCLIHeader)
        Me.pnlSongCCLI.Controls.Add(Me.dtpMeetingDate)
        Me.pnlSongCCLI.Controls.Add(Me.Label8)
        Me.pnlSongCCLI.Controls.Add(Me.Label4)
        Me.pnlSongCCLI.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSongCCLI.Location = New System.Drawing.Point(0, 21)
        Me.pnlSongCCLI.Name = "pnlSongCCLI"
        Me.pnlSongCCLI.Size = New System.Drawing.Size(237, 82)
        Me.pnlSongCCLI.TabIndex = 3
        '
        'lblCCLIHeader
        '
        Me.lblCCLIHeader.BackColor = System.Drawing.Color.DimGray
        Me.lblCCLIHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCCLIHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCCLIHeader.ForeColor = System.Drawing.Color.White
        Me.lblCCLIHeader.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCCLIHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblCCLIHeader.Name = "lblCCLIHeader"
        Me.lblCCLIHeader.Size = New System.Drawing.Size(237, 17)
        Me.lblCCLIHeader.TabIndex = 4
        Me.lblCCLIHeader.Tag = "-1"
        Me.lblCCLIHeader.Text = "Add single date"
        Me.lblCCLIHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpMeetingDate
        '
        Me.dtpMeetingDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpMeetingDate.Location = New System.Drawing.Point(82, 26)
        Me.dtpMeetingDate.Name = "dtpMeetingDate"
        Me.dtpMeetingDate.Size = New System.Drawing.Size(104, 21)
        Me.dtpMeetingDate.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 55)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Meeting type"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Meeting date"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.SteelBlue
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(237, 21)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Add Dates"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel1.Controls.Add(Me.grdRoster)
        Me.CtlCustomPanel1.Controls.Add(Me.lblTitle)
        Me.CtlCustomPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(0, 0)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(655, 553)
        Me.CtlCustomPanel1.TabIndex = 32
        '
        'grdRoster
        '
        Me.grdRoster.AllowUserToAddRows = False
        Me.grdRoster.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdRoster.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdRoster.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grdRoster.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdRoster.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdRoster.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRoster.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDate, Me.colMeetingType})
        Me.grdRoster.ContextMenuStrip = Me.mnuPopup
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdRoster.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdRoster.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRoster.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdRoster.Location = New System.Drawing.Point(0, 21)
        Me.grdRoster.Name = "grdRoster"
        Me.grdRoster.RowHeadersVisible = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdRoster.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grdRoster.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRoster.ShowEditingIcon = False
        Me.grdRoster.Size = New System.Drawing.Size(655, 532)
        Me.grdRoster.TabIndex = 34
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.SteelBlue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(655, 21)
        Me.lblTitle.TabIndex = 33
        Me.lblTitle.Text = "Roster Data"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbrRoster
        '
        Me.tbrRoster.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrRoster.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrRoster.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblRoster, Me.cboRosters, Me.cmdNewRoster, Me.cmdSaveRoster, Me.cmdDeleteRoster, Me.cmdExport, Me.cmdImport, Me.ToolStripSeparator3, Me.cmdCopy, Me.cmdPaste, Me.ToolStripSeparator1, Me.cmdEmailRosters, Me.cmdPrintRoster, Me.ToolStripSeparator2, Me.cmdShowHistoric})
        Me.tbrRoster.Location = New System.Drawing.Point(0, 0)
        Me.tbrRoster.Name = "tbrRoster"
        Me.tbrRoster.Size = New System.Drawing.Size(896, 25)
        Me.tbrRoster.TabIndex = 0
        Me.tbrRoster.TabStop = True
        Me.tbrRoster.Text = "ToolStrip1"
        '
        'lblRoster
        '
        Me.lblRoster.Name = "lblRoster"
        Me.lblRoster.Size = New System.Drawing.Size(88, 22)
        Me.lblRoster.Text = "Current Roster   "
        '
        'cboRosters
        '
        Me.cboRosters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRosters.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRosters.Name = "cboRosters"
        Me.cboRosters.Size = New System.Drawing.Size(200, 25)
        '
        'cmdNewRoster
        '
        Me.cmdNewRoster.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdNewRoster.Image = CType(resources.GetObject("cmdNewRoster.Image"), System.Drawing.Image)
        Me.cmdNewRoster.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNewRoster.Name = "cmdNewRoster"
        Me.cmdNewRoster.Size = New System.Drawing.Size(23, 22)
        Me.cmdNewRoster.Text = "Add new roster"
        Me.cmdNewRoster.ToolTipText = "Add new roster (Ctrl+N)"
        '
        'cmdSaveRoster
        '
        Me.cmdSaveRoster.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSaveRoster.Image = CType(resources.GetObject("cmdSaveRoster.Image"), System.Drawing.Image)
        Me.cmdSaveRoster.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSaveRoster.Name = "cmdSaveRoster"
        Me.cmdSaveRoster.Size = New System.Drawing.Size(23, 22)
        Me.cmdSaveRoster.Text = "Save roster"
        Me.cmdSaveRoster.ToolTipText = "Save roster (Ctrl+S)"
        '
        'cmdDeleteRoster
        '
        Me.cmdDeleteRoster.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdDeleteRoster.Image = CType(resources.GetObject("cmdDeleteRoster.Image"), System.Drawing.Image)
        Me.cmdDeleteRoster.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDeleteRoster.Name = "cmdDeleteRoster"
        Me.cmdDeleteRoster.Size = New System.Drawing.Size(23, 22)
        Me.cmdDeleteRoster.Text = "Delete roster"
        Me.cmdDeleteRoster.ToolTipText = "Delete roster (Ctrl+D)"
        '
        'cmdExport
        '
        Me.cmdExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdExport.Image = CType(resources.GetObject("cmdExport.Image"), System.Drawing.Image)
        Me.cmdExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(23, 22)
        Me.cmdExport.Text = "Export roster"
        '
        'cmdImport
        '
        Me.cmdImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdImport.Image = CType(resources.GetObject("cmdImport.Image"), System.Drawing.Image)
        Me.cmdImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(23, 22)
        Me.cmdImport.Text = "Import roster"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'cmdCopy
        '
        Me.cmdCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdCopy.Image = CType(resources.GetObject("cmdCopy.Image"), System.Drawing.Image)
        Me.cmdCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(23, 22)
        Me.cmdCopy.Text = "Copies selected cells to the clipboard"
        '
        'cmdPaste
        '
        Me.cmdPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdPaste.Enabled = False
        Me.cmdPaste.Image = CType(resources.GetObject("cmdPaste.Image"), System.Drawing.Image)
        Me.cmdPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPaste.Name = "cmdPaste"
        Me.cmdPaste.Size = New System.Drawing.Size(23, 22)
        Me.cmdPaste.Text = "Pastes clipboard data into grid"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'cmdEmailRosters
        '
        Me.cmdEmailRosters.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdEmailRosters.Image = CType(resources.GetObject("cmdEmailRosters.Image"), System.Drawing.Image)
        Me.cmdEmailRosters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdEmailRosters.Name = "cmdEmailRosters"
        Me.cmdEmailRosters.Size = New System.Drawing.Size(23, 22)
        Me.cmdEmailRosters.Text = "Email roster to participants"
        Me.cmdEmailRosters.ToolTipText = "Email roster to participants (F8)"
        '
        'cmdPrintRoster
        '
        Me.cmdPrintRoster.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdPrintRoster.Image = CType(resources.GetObject("cmdPrintRoster.Image"), System.Drawing.Image)
        Me.cmdPrintRoster.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrintRoster.Name = "cmdPrintRoster"
        Me.cmdPrintRoster.Size = New System.Drawing.Size(23, 22)
        Me.cmdPrintRoster.Text = "Print roster"
        Me.cmdPrintRoster.ToolTipText = "Print roster (F6)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'cmdShowHistoric
        '
        Me.cmdShowHistoric.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdShowHistoric.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowHistoric.Image = CType(resources.GetObject("cmdShowHistoric.Image"), System.Drawing.Image)
        Me.cmdShowHistoric.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdShowHistoric.Name = "cmdShowHistoric"
        Me.cmdShowHistoric.Size = New System.Drawing.Size(74, 22)
        Me.cmdShowHistoric.Text = "Show historic"
        Me.cmdShowHistoric.ToolTipText = "Show historic records along with current records"
        '
        'colDate
        '
        Me.colDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.colDate.DefaultCellStyle = DataGridViewCellStyle5
        Me.colDate.HeaderText = "Date"
        Me.colDate.Name = "colDate"
        Me.colDate.Width = 55
        '
        'colMeetingType
        '
        Me.colMeetingType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.colMeetingType.DefaultCellStyle = DataGridViewCellStyle6
        Me.colMeetingType.HeaderText = "Meeting Type"
        Me.colMeetingType.Name = "colMeetingType"
        Me.colMeetingType.Width = 97
        '
        'frmRosters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(896, 578)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.tbrRoster)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmRosters"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rosters"
        Me.mnuPopup.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.CtlCustomPanel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tbrContactControl.ResumeLayout(False)
        Me.tbrContactControl.PerformLayout()
        Me.CtlCustomPanel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlSongCCLI.ResumeLayout(False)
        Me.pnlSongCCLI.PerformLayout()
        Me.CtlCustomPanel1.ResumeLayout(False)
        CType(Me.grdRoster, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbrRoster.ResumeLayout(False)
        Me.tbrRoster.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbrRoster As System.Windows.Forms.ToolStrip
    Friend WithEvents cboRosters As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cmdNewRoster As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdSaveRoster As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdDeleteRoster As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdEmailRosters As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents CtlCustomPanel3 As LANBEZA.ctlCustomPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CtlCustomPanel2 As LANBEZA.ctlCustomPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboIncludeDays As System.Windows.Forms.ComboBox
    Friend WithEvents pnlSongCCLI As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblCCLIHeader As System.Windows.Forms.Label
    Friend WithEvents dtpMeetingDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CtlCustomPanel1 As LANBEZA.ctlCustomPanel
    Friend WithEvents grdRoster As System.Windows.Forms.DataGridView
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdPrintRoster As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboMultiMeetingType As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboSingleMeetingType As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdShowHistoric As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPopupRemoveItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupRemoveColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupRemoveRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblRoster As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tmrPostLoad As System.Windows.Forms.Timer
    Public WithEvents cmdAddMultiMeetings As System.Windows.Forms.Button
    Public WithEvents cmdAddSingleMeeting As System.Windows.Forms.Button
    Friend WithEvents ctlList As LANBEZA.ctlListControl
    Friend WithEvents tbrContactControl As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdAddContact As System.Windows.Forms.ToolStripButton
    Friend WithEvents cboRoleType As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cmdAddGroup As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents cmdCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents colDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMeetingType As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
