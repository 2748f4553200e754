<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContactSearch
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblRole = New System.Windows.Forms.Label()
        Me.pnlSearch = New LANBEZA.ctlCustomPanel()
        Me.txtPostcode = New LANBEZA.ctlTextBoxSearch()
        Me.txtState = New LANBEZA.ctlTextBoxSearch()
        Me.txtSuburb = New LANBEZA.ctlTextBoxSearch()
        Me.txtName = New LANBEZA.ctlTextBoxSearch()
        Me.cboPreferredRole = New LANBEZA.ctlComboPlus()
        Me.txtFirstName = New LANBEZA.ctlTextBoxSearch()
        Me.txtAddress2 = New LANBEZA.ctlTextBoxSearch()
        Me.txtNotes = New LANBEZA.ctlTextBoxSearch()
        Me.chkActive = New LANBEZA.ctlCheckBoxPlus()
        Me.lblInformation = New System.Windows.Forms.Label()
        Me.txtEmail = New LANBEZA.ctlTextBoxSearch()
        Me.txtAddress = New LANBEZA.ctlTextBoxSearch()
        Me.txtMobile = New LANBEZA.ctlTextBoxSearch()
        Me.txtPhone = New LANBEZA.ctlTextBoxSearch()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.lblSurname = New System.Windows.Forms.Label()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblMobile = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.optSearchOr = New System.Windows.Forms.RadioButton()
        Me.optSearchAnd = New System.Windows.Forms.RadioButton()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblTitle.BackColor = System.Drawing.Color.SteelBlue
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(353, 21)
        Me.lblTitle.TabIndex = 23
        Me.lblTitle.Text = "Criteria"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRole
        '
        Me.lblRole.BackColor = System.Drawing.SystemColors.Control
        Me.lblRole.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRole.Location = New System.Drawing.Point(10, 191)
        Me.lblRole.Name = "lblRole"
        Me.lblRole.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRole.Size = New System.Drawing.Size(85, 19)
        Me.lblRole.TabIndex = 17
        Me.lblRole.Text = "Role"
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearch.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlSearch.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSearch.Controls.Add(Me.txtPostcode)
        Me.pnlSearch.Controls.Add(Me.lblTitle)
        Me.pnlSearch.Controls.Add(Me.txtState)
        Me.pnlSearch.Controls.Add(Me.txtSuburb)
        Me.pnlSearch.Controls.Add(Me.txtName)
        Me.pnlSearch.Controls.Add(Me.cboPreferredRole)
        Me.pnlSearch.Controls.Add(Me.txtFirstName)
        Me.pnlSearch.Controls.Add(Me.txtAddress2)
        Me.pnlSearch.Controls.Add(Me.txtNotes)
        Me.pnlSearch.Controls.Add(Me.lblRole)
        Me.pnlSearch.Controls.Add(Me.chkActive)
        Me.pnlSearch.Controls.Add(Me.lblInformation)
        Me.pnlSearch.Controls.Add(Me.txtEmail)
        Me.pnlSearch.Controls.Add(Me.txtAddress)
        Me.pnlSearch.Controls.Add(Me.txtMobile)
        Me.pnlSearch.Controls.Add(Me.txtPhone)
        Me.pnlSearch.Controls.Add(Me.lblFirstName)
        Me.pnlSearch.Controls.Add(Me.lblSurname)
        Me.pnlSearch.Controls.Add(Me.lblAddress)
        Me.pnlSearch.Controls.Add(Me.lblPhone)
        Me.pnlSearch.Controls.Add(Me.lblMobile)
        Me.pnlSearch.Controls.Add(Me.lblEmail)
        Me.pnlSearch.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlSearch.Location = New System.Drawing.Point(12, 12)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(354, 244)
        Me.pnlSearch.TabIndex = 0
        '
        'txtPostcode
        '
        Me.txtPostcode.AcceptsReturn = true
        Me.txtPostcode.BackColor = System.Drawing.SystemColors.Window
        Me.txtPostcode.BibleReference = false
        Me.txtPostcode.Comparison = "LIKE"
        Me.txtPostcode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPostcode.DataFieldName = "Postcode"
        Me.txtPostcode.DateField = false
        Me.txtPostcode.DefaultEquals = false
        Me.txtPostcode.DisableBlankSearch = false
        Me.txtPostcode.DisableComparisonMenu = false
        Me.txtPostcode.DisableEquals = false
        Me.txtPostcode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPostcode.Key = false
        Me.txtPostcode.Location = New System.Drawing.Point(286, 115)
        Me.txtPostcode.MaxLength = 5
        Me.txtPostcode.Name = "txtPostcode"
        Me.txtPostcode.NumberField = false
        Me.txtPostcode.RecordList = Nothing
        Me.txtPostcode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPostcode.Size = New System.Drawing.Size(57, 21)
        Me.txtPostcode.SplitChar = ""
        Me.txtPostcode.TabIndex = 10
        Me.txtPostcode.UseKeyboardShortCuts = true
        '
        'txtState
        '
        Me.txtState.AcceptsReturn = true
        Me.txtState.BackColor = System.Drawing.SystemColors.Window
        Me.txtState.BibleReference = false
        Me.txtState.Comparison = "LIKE"
        Me.txtState.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtState.DataFieldName = "State"
        Me.txtState.DateField = false
        Me.txtState.DefaultEquals = false
        Me.txtState.DisableBlankSearch = false
        Me.txtState.DisableComparisonMenu = false
        Me.txtState.DisableEquals = false
        Me.txtState.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtState.Key = false
        Me.txtState.Location = New System.Drawing.Point(226, 115)
        Me.txtState.MaxLength = 5
        Me.txtState.Name = "txtState"
        Me.txtState.NumberField = false
        Me.txtState.RecordList = Nothing
        Me.txtState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtState.Size = New System.Drawing.Size(57, 21)
        Me.txtState.SplitChar = ""
        Me.txtState.TabIndex = 9
        Me.txtState.UseKeyboardShortCuts = true
        '
        'txtSuburb
        '
        Me.txtSuburb.AcceptsReturn = true
        Me.txtSuburb.BackColor = System.Drawing.SystemColors.Window
        Me.txtSuburb.BibleReference = false
        Me.txtSuburb.Comparison = "LIKE"
        Me.txtSuburb.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSuburb.DataFieldName = "Suburb"
        Me.txtSuburb.DateField = false
        Me.txtSuburb.DefaultEquals = false
        Me.txtSuburb.DisableBlankSearch = false
        Me.txtSuburb.DisableComparisonMenu = false
        Me.txtSuburb.DisableEquals = false
        Me.txtSuburb.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSuburb.Key = false
        Me.txtSuburb.Location = New System.Drawing.Point(82, 115)
        Me.txtSuburb.MaxLength = 60
        Me.txtSuburb.Name = "txtSuburb"
        Me.txtSuburb.NumberField = false
        Me.txtSuburb.RecordList = Nothing
        Me.txtSuburb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSuburb.Size = New System.Drawing.Size(141, 21)
        Me.txtSuburb.SplitChar = ""
        Me.txtSuburb.TabIndex = 8
        Me.txtSuburb.UseKeyboardShortCuts = true
        '
        'txtName
        '
        Me.txtName.AcceptsReturn = true
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.BibleReference = false
        Me.txtName.Comparison = "LIKE"
        Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtName.DataFieldName = "Surname"
        Me.txtName.DateField = false
        Me.txtName.DefaultEquals = false
        Me.txtName.DisableBlankSearch = false
        Me.txtName.DisableComparisonMenu = false
        Me.txtName.DisableEquals = false
        Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtName.Key = false
        Me.txtName.Location = New System.Drawing.Point(82, 49)
        Me.txtName.MaxLength = 150
        Me.txtName.Name = "txtName"
        Me.txtName.NumberField = false
        Me.txtName.RecordList = Nothing
        Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtName.Size = New System.Drawing.Size(261, 21)
        Me.txtName.SplitChar = ""
        Me.txtName.TabIndex = 4
        Me.txtName.UseKeyboardShortCuts = true
        '
        'cboPreferredRole
        '
        Me.cboPreferredRole.BackColor = System.Drawing.SystemColors.Window
        Me.cboPreferredRole.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPreferredRole.DataFieldName = "PreferredRole"
        Me.cboPreferredRole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPreferredRole.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPreferredRole.Location = New System.Drawing.Point(82, 187)
        Me.cboPreferredRole.Name = "cboPreferredRole"
        Me.cboPreferredRole.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPreferredRole.Size = New System.Drawing.Size(155, 21)
        Me.cboPreferredRole.Sorted = true
        Me.cboPreferredRole.TabIndex = 23
        '
        'txtFirstName
        '
        Me.txtFirstName.AcceptsReturn = true
        Me.txtFirstName.BackColor = System.Drawing.SystemColors.Window
        Me.txtFirstName.BibleReference = false
        Me.txtFirstName.Comparison = "LIKE"
        Me.txtFirstName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFirstName.DataFieldName = "FirstName"
        Me.txtFirstName.DateField = false
        Me.txtFirstName.DefaultEquals = false
        Me.txtFirstName.DisableBlankSearch = false
        Me.txtFirstName.DisableComparisonMenu = false
        Me.txtFirstName.DisableEquals = false
        Me.txtFirstName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFirstName.Key = false
        Me.txtFirstName.Location = New System.Drawing.Point(82, 29)
        Me.txtFirstName.MaxLength = 150
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.NumberField = false
        Me.txtFirstName.RecordList = Nothing
        Me.txtFirstName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFirstName.Size = New System.Drawing.Size(261, 21)
        Me.txtFirstName.SplitChar = ""
        Me.txtFirstName.TabIndex = 1
        Me.txtFirstName.UseKeyboardShortCuts = true
        '
        'txtAddress2
        '
        Me.txtAddress2.AcceptsReturn = true
        Me.txtAddress2.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddress2.BibleReference = false
        Me.txtAddress2.Comparison = "LIKE"
        Me.txtAddress2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddress2.DataFieldName = "Address2"
        Me.txtAddress2.DateField = false
        Me.txtAddress2.DefaultEquals = false
        Me.txtAddress2.DisableBlankSearch = false
        Me.txtAddress2.DisableComparisonMenu = false
        Me.txtAddress2.DisableEquals = false
        Me.txtAddress2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAddress2.Key = false
        Me.txtAddress2.Location = New System.Drawing.Point(82, 95)
        Me.txtAddress2.MaxLength = 150
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.NumberField = false
        Me.txtAddress2.RecordList = Nothing
        Me.txtAddress2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddress2.Size = New System.Drawing.Size(261, 21)
        Me.txtAddress2.SplitChar = ""
        Me.txtAddress2.TabIndex = 7
        Me.txtAddress2.UseKeyboardShortCuts = true
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = true
        Me.txtNotes.BackColor = System.Drawing.SystemColors.Window
        Me.txtNotes.BibleReference = false
        Me.txtNotes.Comparison = "LIKE"
        Me.txtNotes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNotes.DataFieldName = "Info"
        Me.txtNotes.DateField = false
        Me.txtNotes.DefaultEquals = false
        Me.txtNotes.DisableBlankSearch = false
        Me.txtNotes.DisableComparisonMenu = false
        Me.txtNotes.DisableEquals = false
        Me.txtNotes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNotes.Key = false
        Me.txtNotes.Location = New System.Drawing.Point(82, 215)
        Me.txtNotes.MaxLength = 0
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.NumberField = false
        Me.txtNotes.RecordList = Nothing
        Me.txtNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(263, 21)
        Me.txtNotes.SplitChar = ""
        Me.txtNotes.TabIndex = 22
        Me.txtNotes.UseKeyboardShortCuts = true
        '
        'chkActive
        '
        Me.chkActive.BackColor = System.Drawing.SystemColors.Control
        Me.chkActive.Checked = true
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.chkActive.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkActive.DataFieldName = "Active"
        Me.chkActive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkActive.Location = New System.Drawing.Point(252, 190)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkActive.Size = New System.Drawing.Size(79, 17)
        Me.chkActive.TabIndex = 20
        Me.chkActive.Text = "Active"
        Me.chkActive.ThreeState = true
        Me.chkActive.UseVisualStyleBackColor = false
        '
        'lblInformation
        '
        Me.lblInformation.BackColor = System.Drawing.Color.Transparent
        Me.lblInformation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInformation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInformation.Location = New System.Drawing.Point(10, 218)
        Me.lblInformation.Name = "lblInformation"
        Me.lblInformation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInformation.Size = New System.Drawing.Size(43, 17)
        Me.lblInformation.TabIndex = 21
        Me.lblInformation.Text = "Notes"
        '
        'txtEmail
        '
        Me.txtEmail.AcceptsReturn = true
        Me.txtEmail.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmail.BibleReference = false
        Me.txtEmail.Comparison = "LIKE"
        Me.txtEmail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmail.DataFieldName = "Email"
        Me.txtEmail.DateField = false
        Me.txtEmail.DefaultEquals = false
        Me.txtEmail.DisableBlankSearch = false
        Me.txtEmail.DisableComparisonMenu = false
        Me.txtEmail.DisableEquals = false
        Me.txtEmail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmail.Key = false
        Me.txtEmail.Location = New System.Drawing.Point(82, 165)
        Me.txtEmail.MaxLength = 150
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.NumberField = false
        Me.txtEmail.RecordList = Nothing
        Me.txtEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmail.Size = New System.Drawing.Size(261, 21)
        Me.txtEmail.SplitChar = ""
        Me.txtEmail.TabIndex = 15
        Me.txtEmail.UseKeyboardShortCuts = true
        '
        'txtAddress
        '
        Me.txtAddress.AcceptsReturn = true
        Me.txtAddress.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddress.BibleReference = false
        Me.txtAddress.Comparison = "LIKE"
        Me.txtAddress.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddress.DataFieldName = "Address1"
        Me.txtAddress.DateField = false
        Me.txtAddress.DefaultEquals = false
        Me.txtAddress.DisableBlankSearch = false
        Me.txtAddress.DisableComparisonMenu = false
        Me.txtAddress.DisableEquals = false
        Me.txtAddress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAddress.Key = false
        Me.txtAddress.Location = New System.Drawing.Point(82, 75)
        Me.txtAddress.MaxLength = 150
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.NumberField = false
        Me.txtAddress.RecordList = Nothing
        Me.txtAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddress.Size = New System.Drawing.Size(261, 21)
        Me.txtAddress.SplitChar = ""
        Me.txtAddress.TabIndex = 5
        Me.txtAddress.UseKeyboardShortCuts = true
        '
        'txtMobile
        '
        Me.txtMobile.AcceptsReturn = true
        Me.txtMobile.BackColor = System.Drawing.SystemColors.Window
        Me.txtMobile.BibleReference = false
        Me.txtMobile.Comparison = "LIKE"
        Me.txtMobile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMobile.DataFieldName = "Mobile"
        Me.txtMobile.DateField = false
        Me.txtMobile.DefaultEquals = false
        Me.txtMobile.DisableBlankSearch = false
        Me.txtMobile.DisableComparisonMenu = false
        Me.txtMobile.DisableEquals = false
        Me.txtMobile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMobile.Key = false
        Me.txtMobile.Location = New System.Drawing.Point(242, 143)
        Me.txtMobile.MaxLength = 50
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.NumberField = false
        Me.txtMobile.RecordList = Nothing
        Me.txtMobile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMobile.Size = New System.Drawing.Size(101, 21)
        Me.txtMobile.SplitChar = ""
        Me.txtMobile.TabIndex = 14
        Me.txtMobile.UseKeyboardShortCuts = true
        '
        'txtPhone
        '
        Me.txtPhone.AcceptsReturn = true
        Me.txtPhone.BackColor = System.Drawing.SystemColors.Window
        Me.txtPhone.BibleReference = false
        Me.txtPhone.Comparison = "LIKE"
        Me.txtPhone.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPhone.DataFieldName = "Phone"
        Me.txtPhone.DateField = false
        Me.txtPhone.DefaultEquals = false
        Me.txtPhone.DisableBlankSearch = false
        Me.txtPhone.DisableComparisonMenu = false
        Me.txtPhone.DisableEquals = false
        Me.txtPhone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPhone.Key = false
        Me.txtPhone.Location = New System.Drawing.Point(82, 143)
        Me.txtPhone.MaxLength = 50
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.NumberField = false
        Me.txtPhone.RecordList = Nothing
        Me.txtPhone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPhone.Size = New System.Drawing.Size(103, 21)
        Me.txtPhone.SplitChar = ""
        Me.txtPhone.TabIndex = 12
        Me.txtPhone.UseKeyboardShortCuts = true
        '
        'lblFirstName
        '
        Me.lblFirstName.BackColor = System.Drawing.SystemColors.Control
        Me.lblFirstName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFirstName.Location = New System.Drawing.Point(10, 32)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFirstName.Size = New System.Drawing.Size(81, 15)
        Me.lblFirstName.TabIndex = 0
        Me.lblFirstName.Text = "First Name"
        '
        'lblSurname
        '
        Me.lblSurname.BackColor = System.Drawing.SystemColors.Control
        Me.lblSurname.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSurname.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSurname.Location = New System.Drawing.Point(10, 52)
        Me.lblSurname.Name = "lblSurname"
        Me.lblSurname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSurname.Size = New System.Drawing.Size(81, 15)
        Me.lblSurname.TabIndex = 2
        Me.lblSurname.Text = "Surname"
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.SystemColors.Control
        Me.lblAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAddress.Location = New System.Drawing.Point(8, 78)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddress.Size = New System.Drawing.Size(83, 15)
        Me.lblAddress.TabIndex = 6
        Me.lblAddress.Text = "Address"
        '
        'lblPhone
        '
        Me.lblPhone.BackColor = System.Drawing.SystemColors.Control
        Me.lblPhone.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPhone.Location = New System.Drawing.Point(10, 146)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhone.Size = New System.Drawing.Size(81, 15)
        Me.lblPhone.TabIndex = 11
        Me.lblPhone.Text = "Phone"
        '
        'lblMobile
        '
        Me.lblMobile.BackColor = System.Drawing.SystemColors.Control
        Me.lblMobile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMobile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMobile.Location = New System.Drawing.Point(196, 146)
        Me.lblMobile.Name = "lblMobile"
        Me.lblMobile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMobile.Size = New System.Drawing.Size(81, 15)
        Me.lblMobile.TabIndex = 13
        Me.lblMobile.Text = "Mobile"
        '
        'lblEmail
        '
        Me.lblEmail.BackColor = System.Drawing.SystemColors.Control
        Me.lblEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEmail.Location = New System.Drawing.Point(10, 166)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEmail.Size = New System.Drawing.Size(81, 15)
        Me.lblEmail.TabIndex = 16
        Me.lblEmail.Text = "Email"
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Location = New System.Drawing.Point(118, 264)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(75, 26)
        Me.cmdClear.TabIndex = 31
        Me.cmdClear.Text = "Cl&ear"
        Me.ToolTip1.SetToolTip(Me.cmdClear, "Clears all search criteria")
        Me.cmdClear.UseVisualStyleBackColor = true
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(291, 264)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(75, 26)
        Me.cmdCancel.TabIndex = 33
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = true
        '
        'optSearchOr
        '
        Me.optSearchOr.BackColor = System.Drawing.SystemColors.Control
        Me.optSearchOr.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSearchOr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSearchOr.Location = New System.Drawing.Point(13, 276)
        Me.optSearchOr.Name = "optSearchOr"
        Me.optSearchOr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSearchOr.Size = New System.Drawing.Size(99, 17)
        Me.optSearchOr.TabIndex = 30
        Me.optSearchOr.TabStop = true
        Me.optSearchOr.Text = "&OR Search"
        Me.optSearchOr.UseVisualStyleBackColor = false
        '
        'optSearchAnd
        '
        Me.optSearchAnd.BackColor = System.Drawing.SystemColors.Control
        Me.optSearchAnd.Checked = true
        Me.optSearchAnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSearchAnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSearchAnd.Location = New System.Drawing.Point(13, 260)
        Me.optSearchAnd.Name = "optSearchAnd"
        Me.optSearchAnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSearchAnd.Size = New System.Drawing.Size(99, 17)
        Me.optSearchAnd.TabIndex = 29
        Me.optSearchAnd.TabStop = true
        Me.optSearchAnd.Text = "&AND Search"
        Me.optSearchAnd.UseVisualStyleBackColor = false
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(210, 264)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(75, 26)
        Me.cmdOK.TabIndex = 32
        Me.cmdOK.Text = "&Search"
        Me.cmdOK.UseVisualStyleBackColor = true
        '
        'frmContactSearch
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(377, 304)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.optSearchOr)
        Me.Controls.Add(Me.optSearchAnd)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = true
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmContactSearch"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Contact Search"
        Me.pnlSearch.ResumeLayout(false)
        Me.pnlSearch.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents lblRole As System.Windows.Forms.Label
    Friend WithEvents pnlSearch As LANBEZA.ctlCustomPanel
    Public WithEvents txtPostcode As LANBEZA.ctlTextBoxSearch
    Public WithEvents txtState As LANBEZA.ctlTextBoxSearch
    Public WithEvents txtSuburb As LANBEZA.ctlTextBoxSearch
    Public WithEvents txtName As LANBEZA.ctlTextBoxSearch
    Public WithEvents cboPreferredRole As LANBEZA.ctlComboPlus
    Public WithEvents txtFirstName As LANBEZA.ctlTextBoxSearch
    Public WithEvents txtAddress2 As LANBEZA.ctlTextBoxSearch
    Public WithEvents txtNotes As LANBEZA.ctlTextBoxSearch
    Public WithEvents chkActive As LANBEZA.ctlCheckBoxPlus
    Public WithEvents lblInformation As System.Windows.Forms.Label
    Public WithEvents txtEmail As LANBEZA.ctlTextBoxSearch
    Public WithEvents txtAddress As LANBEZA.ctlTextBoxSearch
    Public WithEvents txtMobile As LANBEZA.ctlTextBoxSearch
    Public WithEvents txtPhone As LANBEZA.ctlTextBoxSearch
    Public WithEvents lblFirstName As System.Windows.Forms.Label
    Public WithEvents lblSurname As System.Windows.Forms.Label
    Public WithEvents lblAddress As System.Windows.Forms.Label
    Public WithEvents lblPhone As System.Windows.Forms.Label
    Public WithEvents lblMobile As System.Windows.Forms.Label
    Public WithEvents lblEmail As System.Windows.Forms.Label
    Public WithEvents cmdClear As System.Windows.Forms.Button
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents optSearchOr As System.Windows.Forms.RadioButton
    Public WithEvents optSearchAnd As System.Windows.Forms.RadioButton
    Public WithEvents cmdOK As System.Windows.Forms.Button
End Class
