Partial Public Class frmContact
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmContact))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.lstActivity = New LANBEZA.ctlListBoxPlus
		Me.txtPostcode = New LANBEZA.ctlTextBoxPlus
		Me.txtState = New LANBEZA.ctlTextBoxPlus
		Me.txtSuburb = New LANBEZA.ctlTextBoxPlus
		Me.txtContactInfo = New LANBEZA.ctlTextBoxPlus
		Me.chkActive = New System.Windows.Forms.CheckBox
		Me.cboPreferredRole = New System.Windows.Forms.ComboBox
		Me.txtAddress2 = New LANBEZA.ctlTextBoxPlus
		Me.txtAddress = New LANBEZA.ctlTextBoxPlus
		Me.pnlContact = New System.Windows.Forms.Panel
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.pbContactImage = New System.Windows.Forms.PictureBox
		Me.mnuContactImage = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuContactImage_Add = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuContactImage_Clear = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuContactImage_Separator1 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuContactImage_RotateLeft = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuContactImage_RotateRight = New System.Windows.Forms.ToolStripMenuItem
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtName = New LANBEZA.ctlTextBoxPlus
		Me.lblInfo17 = New System.Windows.Forms.Label
		Me.txtFirstName = New LANBEZA.ctlTextBoxPlus
		Me.lblInfo18 = New System.Windows.Forms.Label
		Me.txtEmail = New LANBEZA.ctlTextBoxPlus
		Me.txtMobile = New LANBEZA.ctlTextBoxPlus
		Me.txtPhone = New LANBEZA.ctlTextBoxPlus
		Me.lblInfo26 = New System.Windows.Forms.Label
		Me.lblInfo22 = New System.Windows.Forms.Label
		Me.lblInfo16 = New System.Windows.Forms.Label
		Me.lblInfo27 = New System.Windows.Forms.Label
		Me.lblInfo25 = New System.Windows.Forms.Label
		Me.lblInfo24 = New System.Windows.Forms.Label
		Me.tbrContact = New System.Windows.Forms.ToolStrip
		Me.cmdContactNew = New System.Windows.Forms.ToolStripButton
		Me.cmdContactSave = New System.Windows.Forms.ToolStripButton
		Me.cmdContactDelete = New System.Windows.Forms.ToolStripButton
		Me.cmdContactGrouping = New System.Windows.Forms.ToolStripDropDownButton
		Me.mnuContactGroupAdd = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuContactGroupSep = New System.Windows.Forms.ToolStripSeparator
		Me.cmdContactBookmark = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
		Me.cmdContactCopy = New System.Windows.Forms.ToolStripButton
		Me.cmdContactPaste = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.cmdContactEmail = New System.Windows.Forms.ToolStripSplitButton
		Me.mnuContactEmailGeneral = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuContactEmailRoster = New System.Windows.Forms.ToolStripMenuItem
		Me.cmdContactSpellCheck = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
		Me.cmdContactAdd = New System.Windows.Forms.ToolStripButton
		Me.cboSelectRole = New System.Windows.Forms.ToolStripComboBox
		Me.cmdContactAddGroup = New System.Windows.Forms.ToolStripDropDownButton
		Me.cmdContactAddBookmarked = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator
		Me.cmdContactPerformed = New System.Windows.Forms.ToolStripButton
		Me.cmdContactResources = New System.Windows.Forms.ToolStripButton
		Me.cmdContactAttach = New System.Windows.Forms.ToolStripDropDownButton
		Me.mnuContactAttachAddNew = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuContactAttachSep = New System.Windows.Forms.ToolStripSeparator
		Me.lblHideMeetingDetails2 = New System.Windows.Forms.Label
		Me.lblContactTitle = New System.Windows.Forms.Label
		Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
		Me.pnlContact.SuspendLayout()
		Me.Panel1.SuspendLayout()
		CType(Me.pbContactImage, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.mnuContactImage.SuspendLayout()
		Me.tbrContact.SuspendLayout()
		CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'lstActivity
		'
		Me.lstActivity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lstActivity.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
		Me.lstActivity.ExtraField = ""
		Me.lstActivity.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstActivity.FormattingEnabled = True
		Me.lstActivity.HighlightItem = -1
		Me.lstActivity.IntegralHeight = False
		Me.lstActivity.ItemHeight = 15
		Me.lstActivity.ListDisplayExtra = Nothing
		Me.lstActivity.Location = New System.Drawing.Point(404, 187)
		Me.lstActivity.LyricEdit = False
		Me.lstActivity.Name = "lstActivity"
		Me.lstActivity.PopupType = 5
		Me.lstActivity.RecordList = Nothing
		Me.lstActivity.Size = New System.Drawing.Size(201, 190)
		Me.lstActivity.TabIndex = 109
		Me.ToolTip1.SetToolTip(Me.lstActivity, "Lists all times person was involved in a meeting, and the role they played in the" & _
				" meeting")
		'
		'txtPostcode
		'
		Me.txtPostcode.AcceptsReturn = True
		Me.txtPostcode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtPostcode.BackColor = System.Drawing.SystemColors.Window
		Me.txtPostcode.BibleReference = False
		Me.txtPostcode.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPostcode.DataFieldName = Nothing
		Me.txtPostcode.DateField = False
		Me.txtPostcode.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPostcode.Key = False
		Me.txtPostcode.Location = New System.Drawing.Point(440, 89)
		Me.txtPostcode.MaxLength = 5
		Me.txtPostcode.Name = "txtPostcode"
		Me.txtPostcode.NumberField = False
		Me.txtPostcode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPostcode.Size = New System.Drawing.Size(57, 21)
		Me.txtPostcode.TabIndex = 8
		Me.ToolTip1.SetToolTip(Me.txtPostcode, "Postcode")
		Me.txtPostcode.UseKeyboardShortCuts = True
		'
		'txtState
		'
		Me.txtState.AcceptsReturn = True
		Me.txtState.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtState.BackColor = System.Drawing.SystemColors.Window
		Me.txtState.BibleReference = False
		Me.txtState.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtState.DataFieldName = Nothing
		Me.txtState.DateField = False
		Me.txtState.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtState.Key = False
		Me.txtState.Location = New System.Drawing.Point(380, 89)
		Me.txtState.MaxLength = 5
		Me.txtState.Name = "txtState"
		Me.txtState.NumberField = False
		Me.txtState.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtState.Size = New System.Drawing.Size(57, 21)
		Me.txtState.TabIndex = 7
		Me.ToolTip1.SetToolTip(Me.txtState, "State")
		Me.txtState.UseKeyboardShortCuts = True
		'
		'txtSuburb
		'
		Me.txtSuburb.AcceptsReturn = True
		Me.txtSuburb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSuburb.BackColor = System.Drawing.SystemColors.Window
		Me.txtSuburb.BibleReference = False
		Me.txtSuburb.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSuburb.DataFieldName = Nothing
		Me.txtSuburb.DateField = False
		Me.txtSuburb.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSuburb.Key = False
		Me.txtSuburb.Location = New System.Drawing.Point(82, 89)
		Me.txtSuburb.MaxLength = 60
		Me.txtSuburb.Name = "txtSuburb"
		Me.txtSuburb.NumberField = False
		Me.txtSuburb.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSuburb.Size = New System.Drawing.Size(294, 21)
		Me.txtSuburb.TabIndex = 6
		Me.ToolTip1.SetToolTip(Me.txtSuburb, "Suburb")
		Me.txtSuburb.UseKeyboardShortCuts = True
		'
		'txtContactInfo
		'
		Me.txtContactInfo.AcceptsReturn = True
		Me.txtContactInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtContactInfo.BackColor = System.Drawing.SystemColors.Window
		Me.txtContactInfo.BibleReference = False
		Me.txtContactInfo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtContactInfo.DataFieldName = Nothing
		Me.txtContactInfo.DateField = False
		Me.txtContactInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtContactInfo.Key = False
		Me.txtContactInfo.Location = New System.Drawing.Point(82, 187)
		Me.txtContactInfo.MaxLength = 0
		Me.txtContactInfo.Multiline = True
		Me.txtContactInfo.Name = "txtContactInfo"
		Me.txtContactInfo.NumberField = False
		Me.txtContactInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtContactInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtContactInfo.Size = New System.Drawing.Size(253, 190)
		Me.txtContactInfo.TabIndex = 16
		Me.ToolTip1.SetToolTip(Me.txtContactInfo, "General information about this contact")
		Me.txtContactInfo.UseKeyboardShortCuts = True
		'
		'chkActive
		'
		Me.chkActive.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.chkActive.BackColor = System.Drawing.SystemColors.Control
		Me.chkActive.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkActive.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkActive.Location = New System.Drawing.Point(524, 164)
		Me.chkActive.Name = "chkActive"
		Me.chkActive.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkActive.Size = New System.Drawing.Size(79, 18)
		Me.chkActive.TabIndex = 13
		Me.chkActive.Text = "Active"
		Me.ToolTip1.SetToolTip(Me.chkActive, "Indicates if the contact is active")
		Me.chkActive.UseVisualStyleBackColor = False
		'
		'cboPreferredRole
		'
		Me.cboPreferredRole.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboPreferredRole.BackColor = System.Drawing.SystemColors.Window
		Me.cboPreferredRole.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboPreferredRole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboPreferredRole.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboPreferredRole.Location = New System.Drawing.Point(82, 162)
		Me.cboPreferredRole.Name = "cboPreferredRole"
		Me.cboPreferredRole.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboPreferredRole.Size = New System.Drawing.Size(425, 21)
		Me.cboPreferredRole.Sorted = True
		Me.cboPreferredRole.TabIndex = 12
		Me.ToolTip1.SetToolTip(Me.cboPreferredRole, "The preferred role for this person")
		'
		'txtAddress2
		'
		Me.txtAddress2.AcceptsReturn = True
		Me.txtAddress2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtAddress2.BackColor = System.Drawing.SystemColors.Window
		Me.txtAddress2.BibleReference = False
		Me.txtAddress2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAddress2.DataFieldName = Nothing
		Me.txtAddress2.DateField = False
		Me.txtAddress2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAddress2.Key = False
		Me.txtAddress2.Location = New System.Drawing.Point(82, 68)
		Me.txtAddress2.MaxLength = 150
		Me.txtAddress2.Name = "txtAddress2"
		Me.txtAddress2.NumberField = False
		Me.txtAddress2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAddress2.Size = New System.Drawing.Size(415, 21)
		Me.txtAddress2.TabIndex = 5
		Me.ToolTip1.SetToolTip(Me.txtAddress2, "Address line 2")
		Me.txtAddress2.UseKeyboardShortCuts = True
		'
		'txtAddress
		'
		Me.txtAddress.AcceptsReturn = True
		Me.txtAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtAddress.BackColor = System.Drawing.SystemColors.Window
		Me.txtAddress.BibleReference = False
		Me.txtAddress.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAddress.DataFieldName = Nothing
		Me.txtAddress.DateField = False
		Me.txtAddress.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAddress.Key = False
		Me.txtAddress.Location = New System.Drawing.Point(82, 47)
		Me.txtAddress.MaxLength = 150
		Me.txtAddress.Name = "txtAddress"
		Me.txtAddress.NumberField = False
		Me.txtAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAddress.Size = New System.Drawing.Size(415, 21)
		Me.txtAddress.TabIndex = 4
		Me.ToolTip1.SetToolTip(Me.txtAddress, "Address line 1")
		Me.txtAddress.UseKeyboardShortCuts = True
		'
		'pnlContact
		'
		Me.pnlContact.Controls.Add(Me.Panel1)
		Me.pnlContact.Controls.Add(Me.tbrContact)
		Me.pnlContact.Controls.Add(Me.lblHideMeetingDetails2)
		Me.pnlContact.Controls.Add(Me.lblContactTitle)
		Me.pnlContact.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlContact.Location = New System.Drawing.Point(0, 0)
		Me.pnlContact.Name = "pnlContact"
		Me.pnlContact.Padding = New System.Windows.Forms.Padding(2)
		Me.pnlContact.Size = New System.Drawing.Size(610, 429)
		Me.pnlContact.TabIndex = 3
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.pbContactImage)
		Me.Panel1.Controls.Add(Me.lstActivity)
		Me.Panel1.Controls.Add(Me.Label1)
		Me.Panel1.Controls.Add(Me.txtPostcode)
		Me.Panel1.Controls.Add(Me.txtState)
		Me.Panel1.Controls.Add(Me.txtSuburb)
		Me.Panel1.Controls.Add(Me.txtName)
		Me.Panel1.Controls.Add(Me.lblInfo17)
		Me.Panel1.Controls.Add(Me.txtFirstName)
		Me.Panel1.Controls.Add(Me.lblInfo18)
		Me.Panel1.Controls.Add(Me.txtContactInfo)
		Me.Panel1.Controls.Add(Me.chkActive)
		Me.Panel1.Controls.Add(Me.cboPreferredRole)
		Me.Panel1.Controls.Add(Me.txtEmail)
		Me.Panel1.Controls.Add(Me.txtAddress2)
		Me.Panel1.Controls.Add(Me.txtMobile)
		Me.Panel1.Controls.Add(Me.txtAddress)
		Me.Panel1.Controls.Add(Me.txtPhone)
		Me.Panel1.Controls.Add(Me.lblInfo26)
		Me.Panel1.Controls.Add(Me.lblInfo22)
		Me.Panel1.Controls.Add(Me.lblInfo16)
		Me.Panel1.Controls.Add(Me.lblInfo27)
		Me.Panel1.Controls.Add(Me.lblInfo25)
		Me.Panel1.Controls.Add(Me.lblInfo24)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel1.Location = New System.Drawing.Point(2, 47)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(606, 380)
		Me.Panel1.TabIndex = 110
		'
		'pbContactImage
		'
		Me.pbContactImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pbContactImage.ContextMenuStrip = Me.mnuContactImage
		Me.pbContactImage.Image = CType(resources.GetObject("pbContactImage.Image"), System.Drawing.Image)
		Me.pbContactImage.Location = New System.Drawing.Point(500, 0)
		Me.pbContactImage.Name = "pbContactImage"
		Me.pbContactImage.Size = New System.Drawing.Size(105, 110)
		Me.pbContactImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
		Me.pbContactImage.TabIndex = 110
		Me.pbContactImage.TabStop = False
		Me.pbContactImage.Tag = "BLANK"
		'
		'mnuContactImage
		'
		Me.mnuContactImage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnuContactImage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContactImage_Add, Me.mnuContactImage_Clear, Me.mnuContactImage_Separator1, Me.mnuContactImage_RotateLeft, Me.mnuContactImage_RotateRight})
		Me.mnuContactImage.Name = "mnuContactImage"
		Me.mnuContactImage.Size = New System.Drawing.Size(148, 98)
		'
		'mnuContactImage_Add
		'
		Me.mnuContactImage_Add.Image = CType(resources.GetObject("mnuContactImage_Add.Image"), System.Drawing.Image)
		Me.mnuContactImage_Add.Name = "mnuContactImage_Add"
		Me.mnuContactImage_Add.Size = New System.Drawing.Size(147, 22)
		Me.mnuContactImage_Add.Text = "Select image..."
		'
		'mnuContactImage_Clear
		'
		Me.mnuContactImage_Clear.Image = CType(resources.GetObject("mnuContactImage_Clear.Image"), System.Drawing.Image)
		Me.mnuContactImage_Clear.Name = "mnuContactImage_Clear"
		Me.mnuContactImage_Clear.Size = New System.Drawing.Size(147, 22)
		Me.mnuContactImage_Clear.Text = "Clear image"
		'
		'mnuContactImage_Separator1
		'
		Me.mnuContactImage_Separator1.Name = "mnuContactImage_Separator1"
		Me.mnuContactImage_Separator1.Size = New System.Drawing.Size(144, 6)
		'
		'mnuContactImage_RotateLeft
		'
		Me.mnuContactImage_RotateLeft.Image = CType(resources.GetObject("mnuContactImage_RotateLeft.Image"), System.Drawing.Image)
		Me.mnuContactImage_RotateLeft.Name = "mnuContactImage_RotateLeft"
		Me.mnuContactImage_RotateLeft.Size = New System.Drawing.Size(147, 22)
		Me.mnuContactImage_RotateLeft.Text = "Rotate 90 left"
		'
		'mnuContactImage_RotateRight
		'
		Me.mnuContactImage_RotateRight.Image = CType(resources.GetObject("mnuContactImage_RotateRight.Image"), System.Drawing.Image)
		Me.mnuContactImage_RotateRight.Name = "mnuContactImage_RotateRight"
		Me.mnuContactImage_RotateRight.Size = New System.Drawing.Size(147, 22)
		Me.mnuContactImage_RotateRight.Text = "Rotate 90 right"
		'
		'Label1
		'
		Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(355, 187)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(43, 13)
		Me.Label1.TabIndex = 108
		Me.Label1.Text = "Activity"
		'
		'txtName
		'
		Me.txtName.AcceptsReturn = True
		Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtName.BackColor = System.Drawing.SystemColors.Window
		Me.txtName.BibleReference = False
		Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtName.DataFieldName = Nothing
		Me.txtName.DateField = False
		Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtName.Key = False
		Me.txtName.Location = New System.Drawing.Point(82, 22)
		Me.txtName.MaxLength = 150
		Me.txtName.Name = "txtName"
		Me.txtName.NumberField = False
		Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtName.Size = New System.Drawing.Size(415, 21)
		Me.txtName.TabIndex = 3
		Me.txtName.UseKeyboardShortCuts = True
		'
		'lblInfo17
		'
		Me.lblInfo17.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo17.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInfo17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInfo17.Location = New System.Drawing.Point(2, 25)
		Me.lblInfo17.Name = "lblInfo17"
		Me.lblInfo17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo17.Size = New System.Drawing.Size(81, 15)
		Me.lblInfo17.TabIndex = 90
		Me.lblInfo17.Text = "Surname"
		'
		'txtFirstName
		'
		Me.txtFirstName.AcceptsReturn = True
		Me.txtFirstName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtFirstName.BackColor = System.Drawing.SystemColors.Window
		Me.txtFirstName.BibleReference = False
		Me.txtFirstName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFirstName.DataFieldName = Nothing
		Me.txtFirstName.DateField = False
		Me.txtFirstName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFirstName.Key = False
		Me.txtFirstName.Location = New System.Drawing.Point(82, 1)
		Me.txtFirstName.MaxLength = 150
		Me.txtFirstName.Name = "txtFirstName"
		Me.txtFirstName.NumberField = False
		Me.txtFirstName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFirstName.Size = New System.Drawing.Size(415, 21)
		Me.txtFirstName.TabIndex = 2
		Me.txtFirstName.UseKeyboardShortCuts = True
		'
		'lblInfo18
		'
		Me.lblInfo18.BackColor = System.Drawing.Color.Transparent
		Me.lblInfo18.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInfo18.Location = New System.Drawing.Point(1, 187)
		Me.lblInfo18.Name = "lblInfo18"
		Me.lblInfo18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo18.Size = New System.Drawing.Size(43, 17)
		Me.lblInfo18.TabIndex = 107
		Me.lblInfo18.Text = "Notes"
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
		Me.txtEmail.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEmail.Key = False
		Me.txtEmail.Location = New System.Drawing.Point(82, 137)
		Me.txtEmail.MaxLength = 150
		Me.txtEmail.Name = "txtEmail"
		Me.txtEmail.NumberField = False
		Me.txtEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEmail.Size = New System.Drawing.Size(523, 21)
		Me.txtEmail.TabIndex = 11
		Me.txtEmail.UseKeyboardShortCuts = True
		'
		'txtMobile
		'
		Me.txtMobile.AcceptsReturn = True
		Me.txtMobile.BackColor = System.Drawing.SystemColors.Window
		Me.txtMobile.BibleReference = False
		Me.txtMobile.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMobile.DataFieldName = Nothing
		Me.txtMobile.DateField = False
		Me.txtMobile.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMobile.Key = False
		Me.txtMobile.Location = New System.Drawing.Point(253, 113)
		Me.txtMobile.MaxLength = 50
		Me.txtMobile.Name = "txtMobile"
		Me.txtMobile.NumberField = False
		Me.txtMobile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMobile.Size = New System.Drawing.Size(101, 21)
		Me.txtMobile.TabIndex = 10
		Me.txtMobile.UseKeyboardShortCuts = True
		'
		'txtPhone
		'
		Me.txtPhone.AcceptsReturn = True
		Me.txtPhone.BackColor = System.Drawing.SystemColors.Window
		Me.txtPhone.BibleReference = False
		Me.txtPhone.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPhone.DataFieldName = Nothing
		Me.txtPhone.DateField = False
		Me.txtPhone.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPhone.Key = False
		Me.txtPhone.Location = New System.Drawing.Point(82, 113)
		Me.txtPhone.MaxLength = 50
		Me.txtPhone.Name = "txtPhone"
		Me.txtPhone.NumberField = False
		Me.txtPhone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPhone.Size = New System.Drawing.Size(103, 21)
		Me.txtPhone.TabIndex = 9
		Me.txtPhone.UseKeyboardShortCuts = True
		'
		'lblInfo26
		'
		Me.lblInfo26.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo26.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo26.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInfo26.Location = New System.Drawing.Point(2, 165)
		Me.lblInfo26.Name = "lblInfo26"
		Me.lblInfo26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo26.Size = New System.Drawing.Size(85, 19)
		Me.lblInfo26.TabIndex = 105
		Me.lblInfo26.Text = "Role"
		'
		'lblInfo22
		'
		Me.lblInfo22.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo22.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo22.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInfo22.Location = New System.Drawing.Point(2, 116)
		Me.lblInfo22.Name = "lblInfo22"
		Me.lblInfo22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo22.Size = New System.Drawing.Size(81, 15)
		Me.lblInfo22.TabIndex = 99
		Me.lblInfo22.Text = "Phone"
		'
		'lblInfo16
		'
		Me.lblInfo16.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo16.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInfo16.Location = New System.Drawing.Point(2, 50)
		Me.lblInfo16.Name = "lblInfo16"
		Me.lblInfo16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo16.Size = New System.Drawing.Size(83, 15)
		Me.lblInfo16.TabIndex = 89
		Me.lblInfo16.Text = "Address"
		'
		'lblInfo27
		'
		Me.lblInfo27.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo27.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInfo27.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInfo27.Location = New System.Drawing.Point(2, 4)
		Me.lblInfo27.Name = "lblInfo27"
		Me.lblInfo27.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo27.Size = New System.Drawing.Size(81, 15)
		Me.lblInfo27.TabIndex = 91
		Me.lblInfo27.Text = "First Name"
		'
		'lblInfo25
		'
		Me.lblInfo25.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo25.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo25.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInfo25.Location = New System.Drawing.Point(2, 140)
		Me.lblInfo25.Name = "lblInfo25"
		Me.lblInfo25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo25.Size = New System.Drawing.Size(81, 15)
		Me.lblInfo25.TabIndex = 103
		Me.lblInfo25.Text = "Email"
		'
		'lblInfo24
		'
		Me.lblInfo24.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo24.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInfo24.Location = New System.Drawing.Point(198, 116)
		Me.lblInfo24.Name = "lblInfo24"
		Me.lblInfo24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo24.Size = New System.Drawing.Size(81, 15)
		Me.lblInfo24.TabIndex = 101
		Me.lblInfo24.Text = "Mobile"
		'
		'tbrContact
		'
		Me.tbrContact.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tbrContact.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.tbrContact.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdContactNew, Me.cmdContactSave, Me.cmdContactDelete, Me.cmdContactGrouping, Me.cmdContactBookmark, Me.ToolStripSeparator14, Me.cmdContactCopy, Me.cmdContactPaste, Me.ToolStripSeparator1, Me.cmdContactEmail, Me.cmdContactSpellCheck, Me.ToolStripSeparator15, Me.cmdContactAdd, Me.cboSelectRole, Me.cmdContactAddGroup, Me.cmdContactAddBookmarked, Me.ToolStripSeparator20, Me.cmdContactPerformed, Me.cmdContactResources, Me.cmdContactAttach})
		Me.tbrContact.Location = New System.Drawing.Point(2, 22)
		Me.tbrContact.Name = "tbrContact"
		Me.tbrContact.Size = New System.Drawing.Size(606, 25)
		Me.tbrContact.TabIndex = 1
		Me.tbrContact.Text = "ToolStrip3"
		'
		'cmdContactNew
		'
		Me.cmdContactNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdContactNew.Image = CType(resources.GetObject("cmdContactNew.Image"), System.Drawing.Image)
		Me.cmdContactNew.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdContactNew.Name = "cmdContactNew"
		Me.cmdContactNew.Size = New System.Drawing.Size(23, 22)
		Me.cmdContactNew.Text = "New contact (Ctrl+N)"
		'
		'cmdContactSave
		'
		Me.cmdContactSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdContactSave.Image = CType(resources.GetObject("cmdContactSave.Image"), System.Drawing.Image)
		Me.cmdContactSave.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdContactSave.Name = "cmdContactSave"
		Me.cmdContactSave.Size = New System.Drawing.Size(23, 22)
		Me.cmdContactSave.Text = "Save contact (Ctrl+S)"
		'
		'cmdContactDelete
		'
		Me.cmdContactDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdContactDelete.Image = CType(resources.GetObject("cmdContactDelete.Image"), System.Drawing.Image)
		Me.cmdContactDelete.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdContactDelete.Name = "cmdContactDelete"
		Me.cmdContactDelete.Size = New System.Drawing.Size(23, 22)
		Me.cmdContactDelete.Text = "Delete contact (Ctrl+D)"
		'
		'cmdContactGrouping
		'
		Me.cmdContactGrouping.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdContactGrouping.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContactGroupAdd, Me.mnuContactGroupSep})
		Me.cmdContactGrouping.Image = CType(resources.GetObject("cmdContactGrouping.Image"), System.Drawing.Image)
		Me.cmdContactGrouping.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdContactGrouping.Name = "cmdContactGrouping"
		Me.cmdContactGrouping.Size = New System.Drawing.Size(29, 22)
		Me.cmdContactGrouping.Text = "Select grouping"
		'
		'mnuContactGroupAdd
		'
		Me.mnuContactGroupAdd.Name = "mnuContactGroupAdd"
		Me.mnuContactGroupAdd.Size = New System.Drawing.Size(159, 22)
		Me.mnuContactGroupAdd.Text = "Add new group..."
		'
		'mnuContactGroupSep
		'
		Me.mnuContactGroupSep.Name = "mnuContactGroupSep"
		Me.mnuContactGroupSep.Size = New System.Drawing.Size(156, 6)
		Me.mnuContactGroupSep.Visible = False
		'
		'cmdContactBookmark
		'
		Me.cmdContactBookmark.CheckOnClick = True
		Me.cmdContactBookmark.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdContactBookmark.Image = CType(resources.GetObject("cmdContactBookmark.Image"), System.Drawing.Image)
		Me.cmdContactBookmark.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdContactBookmark.Name = "cmdContactBookmark"
		Me.cmdContactBookmark.Size = New System.Drawing.Size(23, 22)
		Me.cmdContactBookmark.Text = "Bookmark this contact (Ctrl+M)"
		'
		'ToolStripSeparator14
		'
		Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
		Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 25)
		'
		'cmdContactCopy
		'
		Me.cmdContactCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdContactCopy.Image = CType(resources.GetObject("cmdContactCopy.Image"), System.Drawing.Image)
		Me.cmdContactCopy.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdContactCopy.Name = "cmdContactCopy"
		Me.cmdContactCopy.Size = New System.Drawing.Size(23, 22)
		Me.cmdContactCopy.Text = "Copy contact details to clipboard"
		'
		'cmdContactPaste
		'
		Me.cmdContactPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdContactPaste.Image = CType(resources.GetObject("cmdContactPaste.Image"), System.Drawing.Image)
		Me.cmdContactPaste.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdContactPaste.Name = "cmdContactPaste"
		Me.cmdContactPaste.Size = New System.Drawing.Size(23, 22)
		Me.cmdContactPaste.Text = "Paste contact details from clipboard"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
		'
		'cmdContactEmail
		'
		Me.cmdContactEmail.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdContactEmail.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContactEmailGeneral, Me.mnuContactEmailRoster})
		Me.cmdContactEmail.Image = CType(resources.GetObject("cmdContactEmail.Image"), System.Drawing.Image)
		Me.cmdContactEmail.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdContactEmail.Name = "cmdContactEmail"
		Me.cmdContactEmail.Size = New System.Drawing.Size(32, 22)
		Me.cmdContactEmail.Text = "Send email to contact"
		'
		'mnuContactEmailGeneral
		'
		Me.mnuContactEmailGeneral.Name = "mnuContactEmailGeneral"
		Me.mnuContactEmailGeneral.Size = New System.Drawing.Size(187, 22)
		Me.mnuContactEmailGeneral.Text = "Send general email (F8)"
		'
		'mnuContactEmailRoster
		'
		Me.mnuContactEmailRoster.Name = "mnuContactEmailRoster"
		Me.mnuContactEmailRoster.Size = New System.Drawing.Size(187, 22)
		Me.mnuContactEmailRoster.Text = "Send roster email"
		'
		'cmdContactSpellCheck
		'
		Me.cmdContactSpellCheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdContactSpellCheck.Image = CType(resources.GetObject("cmdContactSpellCheck.Image"), System.Drawing.Image)
		Me.cmdContactSpellCheck.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdContactSpellCheck.Name = "cmdContactSpellCheck"
		Me.cmdContactSpellCheck.Size = New System.Drawing.Size(23, 22)
		Me.cmdContactSpellCheck.Text = "Check spelling (F7)"
		'
		'ToolStripSeparator15
		'
		Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
		Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 25)
		'
		'cmdContactAdd
		'
		Me.cmdContactAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdContactAdd.Image = CType(resources.GetObject("cmdContactAdd.Image"), System.Drawing.Image)
		Me.cmdContactAdd.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdContactAdd.Name = "cmdContactAdd"
		Me.cmdContactAdd.Size = New System.Drawing.Size(23, 22)
		Me.cmdContactAdd.Text = "Add contact to current meeting (Ctrl+A)"
		'
		'cboSelectRole
		'
		Me.cboSelectRole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboSelectRole.DropDownWidth = 140
		Me.cboSelectRole.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboSelectRole.Name = "cboSelectRole"
		Me.cboSelectRole.Size = New System.Drawing.Size(140, 25)
		Me.cboSelectRole.Sorted = True
		Me.cboSelectRole.ToolTipText = "Override preferred role when adding contact to meeting"
		'
		'cmdContactAddGroup
		'
		Me.cmdContactAddGroup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdContactAddGroup.Image = CType(resources.GetObject("cmdContactAddGroup.Image"), System.Drawing.Image)
		Me.cmdContactAddGroup.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdContactAddGroup.Name = "cmdContactAddGroup"
		Me.cmdContactAddGroup.Size = New System.Drawing.Size(29, 22)
		Me.cmdContactAddGroup.Text = "Add contacts in group to current meeting"
		'
		'cmdContactAddBookmarked
		'
		Me.cmdContactAddBookmarked.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdContactAddBookmarked.Image = CType(resources.GetObject("cmdContactAddBookmarked.Image"), System.Drawing.Image)
		Me.cmdContactAddBookmarked.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdContactAddBookmarked.Name = "cmdContactAddBookmarked"
		Me.cmdContactAddBookmarked.Size = New System.Drawing.Size(23, 22)
		Me.cmdContactAddBookmarked.Text = "Add bookmarked contacts to current meeting"
		'
		'ToolStripSeparator20
		'
		Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
		Me.ToolStripSeparator20.Size = New System.Drawing.Size(6, 25)
		'
		'cmdContactPerformed
		'
		Me.cmdContactPerformed.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdContactPerformed.Image = CType(resources.GetObject("cmdContactPerformed.Image"), System.Drawing.Image)
		Me.cmdContactPerformed.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdContactPerformed.Name = "cmdContactPerformed"
		Me.cmdContactPerformed.Size = New System.Drawing.Size(23, 22)
		Me.cmdContactPerformed.Text = "Performed"
		Me.cmdContactPerformed.ToolTipText = "Songs performed by person"
		'
		'cmdContactResources
		'
		Me.cmdContactResources.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdContactResources.Image = CType(resources.GetObject("cmdContactResources.Image"), System.Drawing.Image)
		Me.cmdContactResources.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdContactResources.Name = "cmdContactResources"
		Me.cmdContactResources.Size = New System.Drawing.Size(23, 22)
		Me.cmdContactResources.Text = "Resources"
		Me.cmdContactResources.ToolTipText = "Resources held by person"
		'
		'cmdContactAttach
		'
		Me.cmdContactAttach.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdContactAttach.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContactAttachAddNew, Me.mnuContactAttachSep})
		Me.cmdContactAttach.Image = CType(resources.GetObject("cmdContactAttach.Image"), System.Drawing.Image)
		Me.cmdContactAttach.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdContactAttach.Name = "cmdContactAttach"
		Me.cmdContactAttach.Size = New System.Drawing.Size(29, 22)
		Me.cmdContactAttach.Text = "Attach files"
		'
		'mnuContactAttachAddNew
		'
		Me.mnuContactAttachAddNew.Image = CType(resources.GetObject("mnuContactAttachAddNew.Image"), System.Drawing.Image)
		Me.mnuContactAttachAddNew.Name = "mnuContactAttachAddNew"
		Me.mnuContactAttachAddNew.Size = New System.Drawing.Size(186, 22)
		Me.mnuContactAttachAddNew.Text = "Add new attachment..."
		'
		'mnuContactAttachSep
		'
		Me.mnuContactAttachSep.Name = "mnuContactAttachSep"
		Me.mnuContactAttachSep.Size = New System.Drawing.Size(183, 6)
		'
		'lblHideMeetingDetails2
		'
		Me.lblHideMeetingDetails2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblHideMeetingDetails2.AutoSize = True
		Me.lblHideMeetingDetails2.BackColor = System.Drawing.Color.Black
		Me.lblHideMeetingDetails2.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblHideMeetingDetails2.ForeColor = System.Drawing.Color.White
		Me.lblHideMeetingDetails2.Image = CType(resources.GetObject("lblHideMeetingDetails2.Image"), System.Drawing.Image)
		Me.lblHideMeetingDetails2.Location = New System.Drawing.Point(584, 4)
		Me.lblHideMeetingDetails2.Name = "lblHideMeetingDetails2"
		Me.lblHideMeetingDetails2.Size = New System.Drawing.Size(19, 13)
		Me.lblHideMeetingDetails2.TabIndex = 86
		Me.lblHideMeetingDetails2.Text = "    "
		'
		'lblContactTitle
		'
		Me.lblContactTitle.BackColor = System.Drawing.Color.MediumOrchid
		Me.lblContactTitle.Dock = System.Windows.Forms.DockStyle.Top
		Me.lblContactTitle.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblContactTitle.ForeColor = System.Drawing.Color.White
		Me.lblContactTitle.Location = New System.Drawing.Point(2, 2)
		Me.lblContactTitle.Name = "lblContactTitle"
		Me.lblContactTitle.Size = New System.Drawing.Size(606, 20)
		Me.lblContactTitle.TabIndex = 2
		Me.lblContactTitle.Text = "Contact"
		Me.lblContactTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ErrorProvider1
		'
		Me.ErrorProvider1.ContainerControl = Me
		'
		'frmContact
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(610, 429)
		Me.ControlBox = False
		Me.Controls.Add(Me.pnlContact)
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.KeyPreview = True
		Me.MinimumSize = New System.Drawing.Size(464, 270)
		Me.Name = "frmContact"
		Me.pnlContact.ResumeLayout(False)
		Me.pnlContact.PerformLayout
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout
		CType(Me.pbContactImage, System.ComponentModel.ISupportInitialize).EndInit
		Me.mnuContactImage.ResumeLayout(False)
		Me.tbrContact.ResumeLayout(False)
		Me.tbrContact.PerformLayout
		CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit
		Me.ResumeLayout(False)

End Sub
	Friend WithEvents pnlContact As System.Windows.Forms.Panel
	Public WithEvents txtPostcode As LANBEZA.ctlTextBoxPlus
	Public WithEvents txtState As LANBEZA.ctlTextBoxPlus
	Public WithEvents txtSuburb As LANBEZA.ctlTextBoxPlus
	Public WithEvents txtName As LANBEZA.ctlTextBoxPlus
	Public WithEvents txtFirstName As LANBEZA.ctlTextBoxPlus
	Public WithEvents txtContactInfo As LANBEZA.ctlTextBoxPlus
    Public WithEvents cboPreferredRole As System.Windows.Forms.ComboBox
	Public WithEvents txtAddress2 As LANBEZA.ctlTextBoxPlus
	Public WithEvents txtAddress As LANBEZA.ctlTextBoxPlus
	Public WithEvents txtPhone As LANBEZA.ctlTextBoxPlus
	Public WithEvents txtMobile As LANBEZA.ctlTextBoxPlus
	Public WithEvents txtEmail As LANBEZA.ctlTextBoxPlus
	Public WithEvents chkActive As System.Windows.Forms.CheckBox
	Public WithEvents lblInfo18 As System.Windows.Forms.Label
	Public WithEvents lblInfo27 As System.Windows.Forms.Label
	Public WithEvents lblInfo17 As System.Windows.Forms.Label
	Public WithEvents lblInfo16 As System.Windows.Forms.Label
	Public WithEvents lblInfo22 As System.Windows.Forms.Label
	Public WithEvents lblInfo24 As System.Windows.Forms.Label
	Public WithEvents lblInfo25 As System.Windows.Forms.Label
	Public WithEvents lblInfo26 As System.Windows.Forms.Label
	Friend WithEvents tbrContact As System.Windows.Forms.ToolStrip
	Friend WithEvents cmdContactNew As System.Windows.Forms.ToolStripButton
	Friend WithEvents cmdContactSave As System.Windows.Forms.ToolStripButton
	Friend WithEvents cmdContactDelete As System.Windows.Forms.ToolStripButton
	Friend WithEvents cmdContactGrouping As System.Windows.Forms.ToolStripDropDownButton
	Friend WithEvents mnuContactGroupAdd As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuContactGroupSep As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents cmdContactBookmark As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents cmdContactEmail As System.Windows.Forms.ToolStripSplitButton
	Friend WithEvents mnuContactEmailGeneral As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuContactEmailRoster As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents cmdContactAdd As System.Windows.Forms.ToolStripButton
	Friend WithEvents cboSelectRole As System.Windows.Forms.ToolStripComboBox
	Friend WithEvents cmdContactAddGroup As System.Windows.Forms.ToolStripDropDownButton
	Friend WithEvents cmdContactAddBookmarked As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents cmdContactPerformed As System.Windows.Forms.ToolStripButton
	Friend WithEvents cmdContactResources As System.Windows.Forms.ToolStripButton
	Friend WithEvents cmdContactAttach As System.Windows.Forms.ToolStripDropDownButton
	Friend WithEvents mnuContactAttachAddNew As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuContactAttachSep As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents lblHideMeetingDetails2 As System.Windows.Forms.Label
	Friend WithEvents lblContactTitle As System.Windows.Forms.Label
	Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
	Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstActivity As ctlListBoxPlus
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents cmdContactSpellCheck As System.Windows.Forms.ToolStripButton
	Friend WithEvents cmdContactCopy As System.Windows.Forms.ToolStripButton
	Friend WithEvents cmdContactPaste As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents pbContactImage As System.Windows.Forms.PictureBox
	Friend WithEvents mnuContactImage As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mnuContactImage_Add As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuContactImage_Clear As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuContactImage_RotateLeft As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuContactImage_RotateRight As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuContactImage_Separator1 As System.Windows.Forms.ToolStripSeparator
#End Region 
End Class
