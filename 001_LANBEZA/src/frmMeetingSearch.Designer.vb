<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class frmMeetingSearch
	Inherits frmBaseForm
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMeetingSearch))
Me.lblContact = New System.Windows.Forms.Label
Me.pnlMeetingItems = New LANBEZA.ctlCustomPanel
Me.cboSongs = New LANBEZA.ctlComboPlus
Me.Label1 = New System.Windows.Forms.Label
Me.cboItemType = New LANBEZA.ctlComboPlus
Me.lblItemType = New System.Windows.Forms.Label
Me.txtItemText = New LANBEZA.ctlTextBoxSearch
Me.lblItemDescription = New System.Windows.Forms.Label
Me.lblSong = New System.Windows.Forms.Label
Me.pnlTeam = New LANBEZA.ctlCustomPanel
Me.cboName = New LANBEZA.ctlComboPlus
Me.Label2 = New System.Windows.Forms.Label
Me.cboRoleType = New LANBEZA.ctlComboPlus
Me.lblRoleType = New System.Windows.Forms.Label
Me.lblTitle = New System.Windows.Forms.Label
Me.lblBibleRef = New System.Windows.Forms.Label
Me.lblTheme = New System.Windows.Forms.Label
Me.lblMeetingDate = New System.Windows.Forms.Label
Me.lblDescription = New System.Windows.Forms.Label
Me.tmrListBoxKeyPress = New System.Windows.Forms.Timer(Me.components)
Me.pnlSearch = New LANBEZA.ctlCustomPanel
Me.CtlTextBoxSearch1 = New LANBEZA.ctlTextBoxSearch
Me.Label3 = New System.Windows.Forms.Label
Me.txtReference = New LANBEZA.ctlTextBoxSearch
Me.cboMeetingType = New LANBEZA.ctlComboPlus
Me.lblMeetingType = New System.Windows.Forms.Label
Me.txtDate = New LANBEZA.ctlTextBoxSearch
Me.txtTheme = New LANBEZA.ctlTextBoxSearch
Me.txtMeeting = New LANBEZA.ctlTextBoxSearch
Me.optSearchAnd = New System.Windows.Forms.RadioButton
Me.optSearchOr = New System.Windows.Forms.RadioButton
Me.cmdCancel = New System.Windows.Forms.Button
Me.cmdOK = New System.Windows.Forms.Button
Me.cmdReset = New System.Windows.Forms.Button
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.pnlMeetingItems.SuspendLayout()
Me.pnlTeam.SuspendLayout()
Me.pnlSearch.SuspendLayout()
Me.SuspendLayout()
'
'lblContact
'
Me.lblContact.BackColor = System.Drawing.SystemColors.Control
Me.lblContact.Cursor = System.Windows.Forms.Cursors.Default
Me.lblContact.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblContact.Location = New System.Drawing.Point(10, 56)
Me.lblContact.Name = "lblContact"
Me.lblContact.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblContact.Size = New System.Drawing.Size(53, 13)
Me.lblContact.TabIndex = 2
Me.lblContact.Text = "Contact"
'
'pnlMeetingItems
'
Me.pnlMeetingItems.BackColor = System.Drawing.Color.Transparent
Me.pnlMeetingItems.BackColor2 = System.Drawing.Color.Transparent
Me.pnlMeetingItems.BorderColor = System.Drawing.Color.SteelBlue
Me.pnlMeetingItems.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.pnlMeetingItems.Controls.Add(Me.cboSongs)
Me.pnlMeetingItems.Controls.Add(Me.Label1)
Me.pnlMeetingItems.Controls.Add(Me.cboItemType)
Me.pnlMeetingItems.Controls.Add(Me.lblItemType)
Me.pnlMeetingItems.Controls.Add(Me.txtItemText)
Me.pnlMeetingItems.Controls.Add(Me.lblItemDescription)
Me.pnlMeetingItems.Controls.Add(Me.lblSong)
Me.pnlMeetingItems.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
Me.pnlMeetingItems.Location = New System.Drawing.Point(10, 168)
Me.pnlMeetingItems.Name = "pnlMeetingItems"
Me.pnlMeetingItems.Size = New System.Drawing.Size(321, 102)
Me.pnlMeetingItems.TabIndex = 12
'
'cboSongs
'
Me.cboSongs.BackColor = System.Drawing.SystemColors.Window
Me.cboSongs.Cursor = System.Windows.Forms.Cursors.Default
Me.cboSongs.DataFieldName = "SongID"
Me.cboSongs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboSongs.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboSongs.Location = New System.Drawing.Point(80, 73)
Me.cboSongs.Name = "cboSongs"
Me.cboSongs.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboSongs.Size = New System.Drawing.Size(231, 21)
Me.cboSongs.TabIndex = 5
Me.cboSongs.Visible = False
'
'Label1
'
Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.Label1.BackColor = System.Drawing.Color.SteelBlue
Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label1.ForeColor = System.Drawing.Color.White
Me.Label1.Location = New System.Drawing.Point(0, 1)
Me.Label1.Name = "Label1"
Me.Label1.Size = New System.Drawing.Size(321, 21)
Me.Label1.TabIndex = 7
Me.Label1.Text = "Items"
Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
'
'cboItemType
'
Me.cboItemType.BackColor = System.Drawing.SystemColors.Window
Me.cboItemType.Cursor = System.Windows.Forms.Cursors.Default
Me.cboItemType.DataFieldName = "ItemTypeID"
Me.cboItemType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboItemType.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboItemType.Location = New System.Drawing.Point(80, 29)
Me.cboItemType.Name = "cboItemType"
Me.cboItemType.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboItemType.Size = New System.Drawing.Size(103, 21)
Me.cboItemType.TabIndex = 1
'
'lblItemType
'
Me.lblItemType.BackColor = System.Drawing.SystemColors.Control
Me.lblItemType.Cursor = System.Windows.Forms.Cursors.Default
Me.lblItemType.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblItemType.Location = New System.Drawing.Point(10, 32)
Me.lblItemType.Name = "lblItemType"
Me.lblItemType.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblItemType.Size = New System.Drawing.Size(77, 17)
Me.lblItemType.TabIndex = 0
Me.lblItemType.Text = "Item type"
'
'txtItemText
'
Me.txtItemText.AcceptsReturn = True
Me.txtItemText.BackColor = System.Drawing.SystemColors.Window
Me.txtItemText.BibleReference = False
Me.txtItemText.Comparison = "LIKE"
Me.txtItemText.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtItemText.DataFieldName = "MeetingItems.Description"
Me.txtItemText.DateField = False
Me.txtItemText.DefaultEquals = False
Me.txtItemText.DisableBlankSearch = False
Me.txtItemText.DisableComparisonMenu = False
Me.txtItemText.DisableEquals = False
Me.txtItemText.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtItemText.Key = False
Me.txtItemText.Location = New System.Drawing.Point(80, 51)
Me.txtItemText.MaxLength = 0
Me.txtItemText.Name = "txtItemText"
Me.txtItemText.NumberField = False
Me.txtItemText.RecordList = Nothing
Me.txtItemText.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtItemText.Size = New System.Drawing.Size(230, 21)
Me.txtItemText.SplitChar = ""
Me.txtItemText.TabIndex = 3
Me.txtItemText.UseKeyboardShortCuts = True
Me.txtItemText.Visible = False
'
'lblItemDescription
'
Me.lblItemDescription.BackColor = System.Drawing.SystemColors.Control
Me.lblItemDescription.Cursor = System.Windows.Forms.Cursors.Default
Me.lblItemDescription.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblItemDescription.Location = New System.Drawing.Point(10, 54)
Me.lblItemDescription.Name = "lblItemDescription"
Me.lblItemDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblItemDescription.Size = New System.Drawing.Size(71, 17)
Me.lblItemDescription.TabIndex = 2
Me.lblItemDescription.Text = "Description"
Me.lblItemDescription.Visible = False
'
'lblSong
'
Me.lblSong.BackColor = System.Drawing.SystemColors.Control
Me.lblSong.Cursor = System.Windows.Forms.Cursors.Default
Me.lblSong.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblSong.Location = New System.Drawing.Point(10, 76)
Me.lblSong.Name = "lblSong"
Me.lblSong.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblSong.Size = New System.Drawing.Size(79, 17)
Me.lblSong.TabIndex = 4
Me.lblSong.Text = "Song"
Me.lblSong.Visible = False
'
'pnlTeam
'
Me.pnlTeam.BackColor = System.Drawing.Color.Transparent
Me.pnlTeam.BackColor2 = System.Drawing.Color.Transparent
Me.pnlTeam.BorderColor = System.Drawing.Color.SteelBlue
Me.pnlTeam.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.pnlTeam.Controls.Add(Me.cboName)
Me.pnlTeam.Controls.Add(Me.Label2)
Me.pnlTeam.Controls.Add(Me.cboRoleType)
Me.pnlTeam.Controls.Add(Me.lblRoleType)
Me.pnlTeam.Controls.Add(Me.lblContact)
Me.pnlTeam.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
Me.pnlTeam.Location = New System.Drawing.Point(10, 274)
Me.pnlTeam.Name = "pnlTeam"
Me.pnlTeam.Size = New System.Drawing.Size(321, 83)
Me.pnlTeam.TabIndex = 13
'
'cboName
'
Me.cboName.BackColor = System.Drawing.SystemColors.Window
Me.cboName.Cursor = System.Windows.Forms.Cursors.Default
Me.cboName.DataFieldName = "ContactID"
Me.cboName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboName.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboName.Location = New System.Drawing.Point(80, 53)
Me.cboName.Name = "cboName"
Me.cboName.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboName.Size = New System.Drawing.Size(137, 21)
Me.cboName.TabIndex = 3
'
'Label2
'
Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.Label2.BackColor = System.Drawing.Color.SteelBlue
Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label2.ForeColor = System.Drawing.Color.White
Me.Label2.Location = New System.Drawing.Point(0, 1)
Me.Label2.Name = "Label2"
Me.Label2.Size = New System.Drawing.Size(321, 21)
Me.Label2.TabIndex = 5
Me.Label2.Text = "Team"
Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
'
'cboRoleType
'
Me.cboRoleType.BackColor = System.Drawing.SystemColors.Window
Me.cboRoleType.Cursor = System.Windows.Forms.Cursors.Default
Me.cboRoleType.DataFieldName = "RoleID"
Me.cboRoleType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboRoleType.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboRoleType.Location = New System.Drawing.Point(80, 31)
Me.cboRoleType.Name = "cboRoleType"
Me.cboRoleType.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboRoleType.Size = New System.Drawing.Size(137, 21)
Me.cboRoleType.TabIndex = 1
'
'lblRoleType
'
Me.lblRoleType.BackColor = System.Drawing.SystemColors.Control
Me.lblRoleType.Cursor = System.Windows.Forms.Cursors.Default
Me.lblRoleType.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblRoleType.Location = New System.Drawing.Point(10, 34)
Me.lblRoleType.Name = "lblRoleType"
Me.lblRoleType.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblRoleType.Size = New System.Drawing.Size(71, 19)
Me.lblRoleType.TabIndex = 0
Me.lblRoleType.Text = "Role Type"
'
'lblTitle
'
Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.lblTitle.BackColor = System.Drawing.Color.SteelBlue
Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblTitle.ForeColor = System.Drawing.Color.White
Me.lblTitle.Location = New System.Drawing.Point(0, 1)
Me.lblTitle.Name = "lblTitle"
Me.lblTitle.Size = New System.Drawing.Size(341, 21)
Me.lblTitle.TabIndex = 21
Me.lblTitle.Text = "Criteria"
Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
'
'lblBibleRef
'
Me.lblBibleRef.BackColor = System.Drawing.SystemColors.Control
Me.lblBibleRef.Cursor = System.Windows.Forms.Cursors.Default
Me.lblBibleRef.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblBibleRef.Location = New System.Drawing.Point(10, 119)
Me.lblBibleRef.Name = "lblBibleRef"
Me.lblBibleRef.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblBibleRef.Size = New System.Drawing.Size(79, 15)
Me.lblBibleRef.TabIndex = 8
Me.lblBibleRef.Text = "Bible Ref"
'
'lblTheme
'
Me.lblTheme.BackColor = System.Drawing.SystemColors.Control
Me.lblTheme.Cursor = System.Windows.Forms.Cursors.Default
Me.lblTheme.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblTheme.Location = New System.Drawing.Point(10, 99)
Me.lblTheme.Name = "lblTheme"
Me.lblTheme.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblTheme.Size = New System.Drawing.Size(73, 15)
Me.lblTheme.TabIndex = 6
Me.lblTheme.Text = "Theme"
'
'lblMeetingDate
'
Me.lblMeetingDate.BackColor = System.Drawing.SystemColors.Control
Me.lblMeetingDate.Cursor = System.Windows.Forms.Cursors.Default
Me.lblMeetingDate.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblMeetingDate.Location = New System.Drawing.Point(10, 54)
Me.lblMeetingDate.Name = "lblMeetingDate"
Me.lblMeetingDate.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblMeetingDate.Size = New System.Drawing.Size(97, 17)
Me.lblMeetingDate.TabIndex = 2
Me.lblMeetingDate.Text = "Meeting date"
'
'lblDescription
'
Me.lblDescription.BackColor = System.Drawing.SystemColors.Control
Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
Me.lblDescription.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblDescription.Location = New System.Drawing.Point(10, 79)
Me.lblDescription.Name = "lblDescription"
Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblDescription.Size = New System.Drawing.Size(79, 17)
Me.lblDescription.TabIndex = 4
Me.lblDescription.Text = "Description"
'
'tmrListBoxKeyPress
'
Me.tmrListBoxKeyPress.Enabled = True
Me.tmrListBoxKeyPress.Interval = 2000
'
'pnlSearch
'
Me.pnlSearch.BackColor = System.Drawing.Color.Transparent
Me.pnlSearch.BackColor2 = System.Drawing.Color.Transparent
Me.pnlSearch.BorderColor = System.Drawing.Color.SteelBlue
Me.pnlSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.pnlSearch.Controls.Add(Me.CtlTextBoxSearch1)
Me.pnlSearch.Controls.Add(Me.Label3)
Me.pnlSearch.Controls.Add(Me.pnlTeam)
Me.pnlSearch.Controls.Add(Me.pnlMeetingItems)
Me.pnlSearch.Controls.Add(Me.txtReference)
Me.pnlSearch.Controls.Add(Me.lblTitle)
Me.pnlSearch.Controls.Add(Me.cboMeetingType)
Me.pnlSearch.Controls.Add(Me.lblMeetingType)
Me.pnlSearch.Controls.Add(Me.txtDate)
Me.pnlSearch.Controls.Add(Me.lblBibleRef)
Me.pnlSearch.Controls.Add(Me.txtTheme)
Me.pnlSearch.Controls.Add(Me.lblTheme)
Me.pnlSearch.Controls.Add(Me.txtMeeting)
Me.pnlSearch.Controls.Add(Me.lblMeetingDate)
Me.pnlSearch.Controls.Add(Me.lblDescription)
Me.pnlSearch.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
Me.pnlSearch.Location = New System.Drawing.Point(10, 8)
Me.pnlSearch.Name = "pnlSearch"
Me.pnlSearch.Size = New System.Drawing.Size(341, 365)
Me.pnlSearch.TabIndex = 0
'
'CtlTextBoxSearch1
'
Me.CtlTextBoxSearch1.AcceptsReturn = True
Me.CtlTextBoxSearch1.BackColor = System.Drawing.SystemColors.Window
Me.CtlTextBoxSearch1.BibleReference = False
Me.CtlTextBoxSearch1.Comparison = "LIKE"
Me.CtlTextBoxSearch1.Cursor = System.Windows.Forms.Cursors.IBeam
Me.CtlTextBoxSearch1.DataFieldName = "Other"
Me.CtlTextBoxSearch1.DateField = False
Me.CtlTextBoxSearch1.DefaultEquals = False
Me.CtlTextBoxSearch1.DisableBlankSearch = False
Me.CtlTextBoxSearch1.DisableComparisonMenu = False
Me.CtlTextBoxSearch1.DisableEquals = False
Me.CtlTextBoxSearch1.ForeColor = System.Drawing.SystemColors.WindowText
Me.CtlTextBoxSearch1.Key = False
Me.CtlTextBoxSearch1.Location = New System.Drawing.Point(90, 141)
Me.CtlTextBoxSearch1.MaxLength = 150
Me.CtlTextBoxSearch1.Name = "CtlTextBoxSearch1"
Me.CtlTextBoxSearch1.NumberField = False
Me.CtlTextBoxSearch1.RecordList = Nothing
Me.CtlTextBoxSearch1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.CtlTextBoxSearch1.Size = New System.Drawing.Size(231, 21)
Me.CtlTextBoxSearch1.SplitChar = ""
Me.CtlTextBoxSearch1.TabIndex = 11
Me.CtlTextBoxSearch1.UseKeyboardShortCuts = True
'
'Label3
'
Me.Label3.BackColor = System.Drawing.SystemColors.Control
Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label3.Location = New System.Drawing.Point(10, 144)
Me.Label3.Name = "Label3"
Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label3.Size = New System.Drawing.Size(73, 15)
Me.Label3.TabIndex = 10
Me.Label3.Text = "Other info"
'
'txtReference
'
Me.txtReference.AcceptsReturn = True
Me.txtReference.BackColor = System.Drawing.SystemColors.Window
Me.txtReference.BibleReference = True
Me.txtReference.Comparison = "LIKE"
Me.txtReference.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtReference.DataFieldName = "BibleReference"
Me.txtReference.DateField = False
Me.txtReference.DefaultEquals = False
Me.txtReference.DisableBlankSearch = False
Me.txtReference.DisableComparisonMenu = True
Me.txtReference.DisableEquals = False
Me.txtReference.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtReference.Key = False
Me.txtReference.Location = New System.Drawing.Point(90, 116)
Me.txtReference.MaxLength = 150
Me.txtReference.Name = "txtReference"
Me.txtReference.NumberField = False
Me.txtReference.RecordList = Nothing
Me.txtReference.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtReference.Size = New System.Drawing.Size(231, 21)
Me.txtReference.SplitChar = ""
Me.txtReference.TabIndex = 9
Me.txtReference.UseKeyboardShortCuts = True
'
'cboMeetingType
'
Me.cboMeetingType.BackColor = System.Drawing.SystemColors.Window
Me.cboMeetingType.Cursor = System.Windows.Forms.Cursors.Default
Me.cboMeetingType.DataFieldName = "MeetingTypeID"
Me.cboMeetingType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboMeetingType.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboMeetingType.Location = New System.Drawing.Point(90, 28)
Me.cboMeetingType.Name = "cboMeetingType"
Me.cboMeetingType.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboMeetingType.Size = New System.Drawing.Size(103, 21)
Me.cboMeetingType.TabIndex = 1
'
'lblMeetingType
'
Me.lblMeetingType.BackColor = System.Drawing.SystemColors.Control
Me.lblMeetingType.Cursor = System.Windows.Forms.Cursors.Default
Me.lblMeetingType.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblMeetingType.Location = New System.Drawing.Point(10, 31)
Me.lblMeetingType.Name = "lblMeetingType"
Me.lblMeetingType.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblMeetingType.Size = New System.Drawing.Size(81, 17)
Me.lblMeetingType.TabIndex = 0
Me.lblMeetingType.Text = "Meeting type"
'
'txtDate
'
Me.txtDate.AcceptsReturn = True
Me.txtDate.BackColor = System.Drawing.SystemColors.Window
Me.txtDate.BibleReference = False
Me.txtDate.Comparison = "="
Me.txtDate.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtDate.DataFieldName = "MeetingDate"
Me.txtDate.DateField = True
Me.txtDate.DefaultEquals = False
Me.txtDate.DisableBlankSearch = True
Me.txtDate.DisableComparisonMenu = False
Me.txtDate.DisableEquals = False
Me.txtDate.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtDate.Key = False
Me.txtDate.Location = New System.Drawing.Point(90, 51)
Me.txtDate.MaxLength = 0
Me.txtDate.Name = "txtDate"
Me.txtDate.NumberField = False
Me.txtDate.RecordList = Nothing
Me.txtDate.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtDate.Size = New System.Drawing.Size(103, 21)
Me.txtDate.SplitChar = ""
Me.txtDate.TabIndex = 3
Me.txtDate.UseKeyboardShortCuts = True
'
'txtTheme
'
Me.txtTheme.AcceptsReturn = True
Me.txtTheme.BackColor = System.Drawing.SystemColors.Window
Me.txtTheme.BibleReference = False
Me.txtTheme.Comparison = "LIKE"
Me.txtTheme.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtTheme.DataFieldName = "Theme"
Me.txtTheme.DateField = False
Me.txtTheme.DefaultEquals = False
Me.txtTheme.DisableBlankSearch = False
Me.txtTheme.DisableComparisonMenu = False
Me.txtTheme.DisableEquals = False
Me.txtTheme.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtTheme.Key = False
Me.txtTheme.Location = New System.Drawing.Point(90, 96)
Me.txtTheme.MaxLength = 150
Me.txtTheme.Name = "txtTheme"
Me.txtTheme.NumberField = False
Me.txtTheme.RecordList = Nothing
Me.txtTheme.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtTheme.Size = New System.Drawing.Size(231, 21)
Me.txtTheme.SplitChar = ""
Me.txtTheme.TabIndex = 7
Me.txtTheme.UseKeyboardShortCuts = True
'
'txtMeeting
'
Me.txtMeeting.AcceptsReturn = True
Me.txtMeeting.BackColor = System.Drawing.SystemColors.Window
Me.txtMeeting.BibleReference = False
Me.txtMeeting.Comparison = "LIKE"
Me.txtMeeting.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtMeeting.DataFieldName = "Meetings.Description"
Me.txtMeeting.DateField = False
Me.txtMeeting.DefaultEquals = False
Me.txtMeeting.DisableBlankSearch = False
Me.txtMeeting.DisableComparisonMenu = False
Me.txtMeeting.DisableEquals = False
Me.txtMeeting.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtMeeting.Key = False
Me.txtMeeting.Location = New System.Drawing.Point(90, 76)
Me.txtMeeting.MaxLength = 150
Me.txtMeeting.Name = "txtMeeting"
Me.txtMeeting.NumberField = False
Me.txtMeeting.RecordList = Nothing
Me.txtMeeting.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtMeeting.Size = New System.Drawing.Size(231, 21)
Me.txtMeeting.SplitChar = ""
Me.txtMeeting.TabIndex = 5
Me.txtMeeting.UseKeyboardShortCuts = True
'
'optSearchAnd
'
Me.optSearchAnd.BackColor = System.Drawing.SystemColors.Control
Me.optSearchAnd.Checked = True
Me.optSearchAnd.Cursor = System.Windows.Forms.Cursors.Default
Me.optSearchAnd.ForeColor = System.Drawing.SystemColors.ControlText
Me.optSearchAnd.Location = New System.Drawing.Point(10, 379)
Me.optSearchAnd.Name = "optSearchAnd"
Me.optSearchAnd.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optSearchAnd.Size = New System.Drawing.Size(99, 17)
Me.optSearchAnd.TabIndex = 34
Me.optSearchAnd.TabStop = True
Me.optSearchAnd.Text = "&AND Search"
Me.optSearchAnd.UseVisualStyleBackColor = False
'
'optSearchOr
'
Me.optSearchOr.BackColor = System.Drawing.SystemColors.Control
Me.optSearchOr.Cursor = System.Windows.Forms.Cursors.Default
Me.optSearchOr.ForeColor = System.Drawing.SystemColors.ControlText
Me.optSearchOr.Location = New System.Drawing.Point(10, 395)
Me.optSearchOr.Name = "optSearchOr"
Me.optSearchOr.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optSearchOr.Size = New System.Drawing.Size(99, 17)
Me.optSearchOr.TabIndex = 35
Me.optSearchOr.TabStop = True
Me.optSearchOr.Text = "&OR Search"
Me.optSearchOr.UseVisualStyleBackColor = False
'
'cmdCancel
'
Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdCancel.Location = New System.Drawing.Point(290, 383)
Me.cmdCancel.Name = "cmdCancel"
Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdCancel.Size = New System.Drawing.Size(61, 26)
Me.cmdCancel.TabIndex = 38
Me.cmdCancel.Text = "&Cancel"
Me.cmdCancel.UseVisualStyleBackColor = True
'
'cmdOK
'
Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdOK.Location = New System.Drawing.Point(223, 383)
Me.cmdOK.Name = "cmdOK"
Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdOK.Size = New System.Drawing.Size(61, 26)
Me.cmdOK.TabIndex = 37
Me.cmdOK.Text = "&Search"
Me.cmdOK.UseVisualStyleBackColor = True
'
'cmdReset
'
Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
Me.cmdReset.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdReset.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdReset.Location = New System.Drawing.Point(114, 383)
Me.cmdReset.Name = "cmdReset"
Me.cmdReset.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdReset.Size = New System.Drawing.Size(61, 26)
Me.cmdReset.TabIndex = 36
Me.cmdReset.Text = "Clea&r"
Me.cmdReset.UseVisualStyleBackColor = True
'
'frmMeetingSearch
'
Me.AcceptButton = Me.cmdOK
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.CancelButton = Me.cmdCancel
Me.ClientSize = New System.Drawing.Size(361, 420)
Me.Controls.Add(Me.pnlSearch)
Me.Controls.Add(Me.optSearchAnd)
Me.Controls.Add(Me.optSearchOr)
Me.Controls.Add(Me.cmdCancel)
Me.Controls.Add(Me.cmdOK)
Me.Controls.Add(Me.cmdReset)
Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.KeyPreview = True
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "frmMeetingSearch"
Me.ShowInTaskbar = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
Me.Text = "Meeting Search"
Me.pnlMeetingItems.ResumeLayout(False)
Me.pnlMeetingItems.PerformLayout()
Me.pnlTeam.ResumeLayout(False)
Me.pnlSearch.ResumeLayout(False)
Me.pnlSearch.PerformLayout()
Me.ResumeLayout(False)

	End Sub
	Public WithEvents lblContact As System.Windows.Forms.Label
	Friend WithEvents pnlMeetingItems As LANBEZA.ctlCustomPanel
	Public WithEvents cboSongs As LANBEZA.ctlComboPlus
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents cboItemType As LANBEZA.ctlComboPlus
	Public WithEvents lblItemType As System.Windows.Forms.Label
	Public WithEvents txtItemText As LANBEZA.ctlTextBoxSearch
	Public WithEvents lblItemDescription As System.Windows.Forms.Label
	Public WithEvents lblSong As System.Windows.Forms.Label
	Friend WithEvents pnlTeam As LANBEZA.ctlCustomPanel
	Public WithEvents cboName As LANBEZA.ctlComboPlus
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents cboRoleType As LANBEZA.ctlComboPlus
	Public WithEvents lblRoleType As System.Windows.Forms.Label
	Friend WithEvents lblTitle As System.Windows.Forms.Label
	Public WithEvents lblBibleRef As System.Windows.Forms.Label
	Public WithEvents lblTheme As System.Windows.Forms.Label
	Public WithEvents lblMeetingDate As System.Windows.Forms.Label
	Public WithEvents lblDescription As System.Windows.Forms.Label
	Public WithEvents tmrListBoxKeyPress As System.Windows.Forms.Timer
	Friend WithEvents pnlSearch As LANBEZA.ctlCustomPanel
	Public WithEvents txtReference As LANBEZA.ctlTextBoxSearch
	Public WithEvents cboMeetingType As LANBEZA.ctlComboPlus
	Public WithEvents lblMeetingType As System.Windows.Forms.Label
	Public WithEvents txtDate As LANBEZA.ctlTextBoxSearch
	Public WithEvents txtTheme As LANBEZA.ctlTextBoxSearch
	Public WithEvents txtMeeting As LANBEZA.ctlTextBoxSearch
	Public WithEvents optSearchAnd As System.Windows.Forms.RadioButton
	Public WithEvents optSearchOr As System.Windows.Forms.RadioButton
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdReset As System.Windows.Forms.Button
    Public WithEvents CtlTextBoxSearch1 As LANBEZA.ctlTextBoxSearch
    Public WithEvents Label3 As System.Windows.Forms.Label

#End Region
End Class
