<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResourceSearch
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmResourceSearch))
        Me.optSearchOr = New System.Windows.Forms.RadioButton
        Me.optSearchAnd = New System.Windows.Forms.RadioButton
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.pnlSearch = New LANBEZA.ctlCustomPanel
        Me.txtSerial = New LANBEZA.ctlTextBoxSearch
        Me.txtCopies = New LANBEZA.ctlTextBoxSearch
        Me.txtCost = New LANBEZA.ctlTextBoxSearch
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtNextMaint = New LANBEZA.ctlTextBoxSearch
        Me.lblNextMaint = New System.Windows.Forms.Label
        Me.txtLastMaint = New LANBEZA.ctlTextBoxSearch
        Me.lblSerial = New System.Windows.Forms.Label
        Me.lblLastMaint = New System.Windows.Forms.Label
        Me.lblCopies = New System.Windows.Forms.Label
        Me.lblCost = New System.Windows.Forms.Label
        Me.txtPurchased = New LANBEZA.ctlTextBoxSearch
        Me.lblNotes = New System.Windows.Forms.Label
        Me.cboType = New LANBEZA.ctlComboPlus
        Me.txtNotes = New LANBEZA.ctlTextBoxSearch
        Me.cboContacts = New LANBEZA.ctlComboPlus
        Me.txtDescription = New LANBEZA.ctlTextBoxSearch
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblType = New System.Windows.Forms.Label
        Me.lblAddress = New System.Windows.Forms.Label
        Me.lblRole = New System.Windows.Forms.Label
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'optSearchOr
        '
        Me.optSearchOr.BackColor = System.Drawing.SystemColors.Control
        Me.optSearchOr.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSearchOr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSearchOr.Location = New System.Drawing.Point(11, 246)
        Me.optSearchOr.Name = "optSearchOr"
        Me.optSearchOr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSearchOr.Size = New System.Drawing.Size(99, 17)
        Me.optSearchOr.TabIndex = 1
        Me.optSearchOr.TabStop = True
        Me.optSearchOr.Text = "&OR Search"
        Me.optSearchOr.UseVisualStyleBackColor = False
        '
        'optSearchAnd
        '
        Me.optSearchAnd.BackColor = System.Drawing.SystemColors.Control
        Me.optSearchAnd.Checked = True
        Me.optSearchAnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSearchAnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSearchAnd.Location = New System.Drawing.Point(11, 230)
        Me.optSearchAnd.Name = "optSearchAnd"
        Me.optSearchAnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSearchAnd.Size = New System.Drawing.Size(99, 17)
        Me.optSearchAnd.TabIndex = 0
        Me.optSearchAnd.TabStop = True
        Me.optSearchAnd.Text = "&AND Search"
        Me.optSearchAnd.UseVisualStyleBackColor = False
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Location = New System.Drawing.Point(115, 234)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(61, 26)
        Me.cmdClear.TabIndex = 2
        Me.cmdClear.Text = "Cl&ear"
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(272, 234)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(61, 26)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "&Search"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(339, 234)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(61, 26)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearch.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlSearch.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSearch.Controls.Add(Me.txtSerial)
        Me.pnlSearch.Controls.Add(Me.txtCopies)
        Me.pnlSearch.Controls.Add(Me.txtCost)
        Me.pnlSearch.Controls.Add(Me.lblTitle)
        Me.pnlSearch.Controls.Add(Me.txtNextMaint)
        Me.pnlSearch.Controls.Add(Me.lblNextMaint)
        Me.pnlSearch.Controls.Add(Me.txtLastMaint)
        Me.pnlSearch.Controls.Add(Me.lblSerial)
        Me.pnlSearch.Controls.Add(Me.lblLastMaint)
        Me.pnlSearch.Controls.Add(Me.lblCopies)
        Me.pnlSearch.Controls.Add(Me.lblCost)
        Me.pnlSearch.Controls.Add(Me.txtPurchased)
        Me.pnlSearch.Controls.Add(Me.lblNotes)
        Me.pnlSearch.Controls.Add(Me.cboType)
        Me.pnlSearch.Controls.Add(Me.txtNotes)
        Me.pnlSearch.Controls.Add(Me.cboContacts)
        Me.pnlSearch.Controls.Add(Me.txtDescription)
        Me.pnlSearch.Controls.Add(Me.lblDescription)
        Me.pnlSearch.Controls.Add(Me.lblType)
        Me.pnlSearch.Controls.Add(Me.lblAddress)
        Me.pnlSearch.Controls.Add(Me.lblRole)
        Me.pnlSearch.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlSearch.Location = New System.Drawing.Point(8, 10)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(392, 216)
        Me.pnlSearch.TabIndex = 0
        '
        'txtSerial
        '
        Me.txtSerial.AcceptsReturn = True
        Me.txtSerial.BackColor = System.Drawing.SystemColors.Window
        Me.txtSerial.BibleReference = False
        Me.txtSerial.Comparison = "LIKE"
        Me.txtSerial.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSerial.DataFieldName = "SerialNumber"
        Me.txtSerial.DateField = False
        Me.txtSerial.DefaultEquals = False
        Me.txtSerial.DisableBlankSearch = False
        Me.txtSerial.DisableComparisonMenu = False
        Me.txtSerial.DisableEquals = False
        Me.txtSerial.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSerial.Key = False
        Me.txtSerial.Location = New System.Drawing.Point(82, 132)
        Me.txtSerial.MaxLength = 50
        Me.txtSerial.Name = "txtSerial"
        Me.txtSerial.NumberField = False
        Me.txtSerial.RecordList = Nothing
        Me.txtSerial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSerial.Size = New System.Drawing.Size(297, 21)
        Me.txtSerial.SplitChar = ""
        Me.txtSerial.TabIndex = 16
        Me.txtSerial.UseKeyboardShortCuts = True
        '
        'txtCopies
        '
        Me.txtCopies.AcceptsReturn = True
        Me.txtCopies.BackColor = System.Drawing.SystemColors.Window
        Me.txtCopies.BibleReference = False
        Me.txtCopies.Comparison = "="
        Me.txtCopies.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCopies.DataFieldName = "Copies"
        Me.txtCopies.DateField = False
        Me.txtCopies.DefaultEquals = False
        Me.txtCopies.DisableBlankSearch = False
        Me.txtCopies.DisableComparisonMenu = False
        Me.txtCopies.DisableEquals = False
        Me.txtCopies.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCopies.Key = False
        Me.txtCopies.Location = New System.Drawing.Point(82, 112)
        Me.txtCopies.MaxLength = 5
        Me.txtCopies.Name = "txtCopies"
        Me.txtCopies.NumberField = True
        Me.txtCopies.RecordList = Nothing
        Me.txtCopies.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCopies.Size = New System.Drawing.Size(101, 21)
        Me.txtCopies.SplitChar = ""
        Me.txtCopies.TabIndex = 14
        Me.txtCopies.Tag = ""
        Me.txtCopies.UseKeyboardShortCuts = True
        '
        'txtCost
        '
        Me.txtCost.AcceptsReturn = True
        Me.txtCost.BackColor = System.Drawing.SystemColors.Window
        Me.txtCost.BibleReference = False
        Me.txtCost.Comparison = "="
        Me.txtCost.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCost.DataFieldName = "Cost"
        Me.txtCost.DateField = False
        Me.txtCost.DefaultEquals = False
        Me.txtCost.DisableBlankSearch = False
        Me.txtCost.DisableComparisonMenu = False
        Me.txtCost.DisableEquals = False
        Me.txtCost.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCost.Key = False
        Me.txtCost.Location = New System.Drawing.Point(82, 92)
        Me.txtCost.MaxLength = 10
        Me.txtCost.Name = "txtCost"
        Me.txtCost.NumberField = True
        Me.txtCost.RecordList = Nothing
        Me.txtCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCost.Size = New System.Drawing.Size(101, 21)
        Me.txtCost.SplitChar = ""
        Me.txtCost.TabIndex = 10
        Me.txtCost.Tag = ""
        Me.txtCost.UseKeyboardShortCuts = True
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.BackColor = System.Drawing.Color.SteelBlue
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(392, 21)
        Me.lblTitle.TabIndex = 21
        Me.lblTitle.Text = "Criteria"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNextMaint
        '
        Me.txtNextMaint.BackColor = System.Drawing.SystemColors.Window
        Me.txtNextMaint.BibleReference = False
        Me.txtNextMaint.Comparison = "="
        Me.txtNextMaint.DataFieldName = "NextMaintenance"
        Me.txtNextMaint.DateField = True
        Me.txtNextMaint.DefaultEquals = False
        Me.txtNextMaint.DisableBlankSearch = False
        Me.txtNextMaint.DisableComparisonMenu = False
        Me.txtNextMaint.DisableEquals = False
        Me.txtNextMaint.Key = False
        Me.txtNextMaint.Location = New System.Drawing.Point(281, 91)
        Me.txtNextMaint.Name = "txtNextMaint"
        Me.txtNextMaint.NumberField = False
        Me.txtNextMaint.RecordList = Nothing
        Me.txtNextMaint.Size = New System.Drawing.Size(98, 21)
        Me.txtNextMaint.SplitChar = ""
        Me.txtNextMaint.TabIndex = 12
        Me.txtNextMaint.UseKeyboardShortCuts = True
        '
        'lblNextMaint
        '
        Me.lblNextMaint.BackColor = System.Drawing.SystemColors.Control
        Me.lblNextMaint.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNextMaint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNextMaint.Location = New System.Drawing.Point(189, 95)
        Me.lblNextMaint.Name = "lblNextMaint"
        Me.lblNextMaint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNextMaint.Size = New System.Drawing.Size(115, 16)
        Me.lblNextMaint.TabIndex = 11
        Me.lblNextMaint.Text = "Next maintenance"
        '
        'txtLastMaint
        '
        Me.txtLastMaint.BackColor = System.Drawing.SystemColors.Window
        Me.txtLastMaint.BibleReference = False
        Me.txtLastMaint.Comparison = "="
        Me.txtLastMaint.DataFieldName = "LastMaintenance"
        Me.txtLastMaint.DateField = True
        Me.txtLastMaint.DefaultEquals = False
        Me.txtLastMaint.DisableBlankSearch = False
        Me.txtLastMaint.DisableComparisonMenu = False
        Me.txtLastMaint.DisableEquals = False
        Me.txtLastMaint.Key = False
        Me.txtLastMaint.Location = New System.Drawing.Point(281, 71)
        Me.txtLastMaint.Name = "txtLastMaint"
        Me.txtLastMaint.NumberField = False
        Me.txtLastMaint.RecordList = Nothing
        Me.txtLastMaint.Size = New System.Drawing.Size(98, 21)
        Me.txtLastMaint.SplitChar = ""
        Me.txtLastMaint.TabIndex = 8
        Me.txtLastMaint.UseKeyboardShortCuts = True
        '
        'lblSerial
        '
        Me.lblSerial.BackColor = System.Drawing.SystemColors.Control
        Me.lblSerial.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSerial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSerial.Location = New System.Drawing.Point(10, 135)
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSerial.Size = New System.Drawing.Size(81, 15)
        Me.lblSerial.TabIndex = 15
        Me.lblSerial.Text = "Serial #"
        '
        'lblLastMaint
        '
        Me.lblLastMaint.BackColor = System.Drawing.SystemColors.Control
        Me.lblLastMaint.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLastMaint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLastMaint.Location = New System.Drawing.Point(189, 75)
        Me.lblLastMaint.Name = "lblLastMaint"
        Me.lblLastMaint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLastMaint.Size = New System.Drawing.Size(115, 16)
        Me.lblLastMaint.TabIndex = 7
        Me.lblLastMaint.Text = "Last maintenance"
        '
        'lblCopies
        '
        Me.lblCopies.BackColor = System.Drawing.SystemColors.Control
        Me.lblCopies.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCopies.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCopies.Location = New System.Drawing.Point(10, 115)
        Me.lblCopies.Name = "lblCopies"
        Me.lblCopies.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCopies.Size = New System.Drawing.Size(81, 15)
        Me.lblCopies.TabIndex = 13
        Me.lblCopies.Text = "Copies"
        '
        'lblCost
        '
        Me.lblCost.BackColor = System.Drawing.SystemColors.Control
        Me.lblCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCost.Location = New System.Drawing.Point(10, 95)
        Me.lblCost.Name = "lblCost"
        Me.lblCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCost.Size = New System.Drawing.Size(66, 18)
        Me.lblCost.TabIndex = 9
        Me.lblCost.Text = "Cost"
        '
        'txtPurchased
        '
        Me.txtPurchased.BackColor = System.Drawing.SystemColors.Window
        Me.txtPurchased.BibleReference = False
        Me.txtPurchased.Comparison = "="
        Me.txtPurchased.DataFieldName = "Purchased"
        Me.txtPurchased.DateField = True
        Me.txtPurchased.DefaultEquals = False
        Me.txtPurchased.DisableBlankSearch = False
        Me.txtPurchased.DisableComparisonMenu = False
        Me.txtPurchased.DisableEquals = False
        Me.txtPurchased.Key = False
        Me.txtPurchased.Location = New System.Drawing.Point(82, 72)
        Me.txtPurchased.Name = "txtPurchased"
        Me.txtPurchased.NumberField = False
        Me.txtPurchased.RecordList = Nothing
        Me.txtPurchased.Size = New System.Drawing.Size(101, 21)
        Me.txtPurchased.SplitChar = ""
        Me.txtPurchased.TabIndex = 6
        Me.txtPurchased.UseKeyboardShortCuts = True
        '
        'lblNotes
        '
        Me.lblNotes.BackColor = System.Drawing.Color.Transparent
        Me.lblNotes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNotes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNotes.Location = New System.Drawing.Point(10, 188)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNotes.Size = New System.Drawing.Size(43, 17)
        Me.lblNotes.TabIndex = 19
        Me.lblNotes.Text = "Notes"
        '
        'cboType
        '
        Me.cboType.DataFieldName = "TypeID"
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.FormattingEnabled = True
        Me.cboType.Location = New System.Drawing.Point(82, 47)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(297, 21)
        Me.cboType.TabIndex = 4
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
        Me.txtNotes.Location = New System.Drawing.Point(82, 185)
        Me.txtNotes.MaxLength = 0
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.NumberField = False
        Me.txtNotes.RecordList = Nothing
        Me.txtNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(297, 21)
        Me.txtNotes.SplitChar = ""
        Me.txtNotes.TabIndex = 20
        Me.txtNotes.UseKeyboardShortCuts = True
        '
        'cboContacts
        '
        Me.cboContacts.BackColor = System.Drawing.SystemColors.Window
        Me.cboContacts.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboContacts.DataFieldName = "ContactID"
        Me.cboContacts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContacts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboContacts.Location = New System.Drawing.Point(82, 159)
        Me.cboContacts.Name = "cboContacts"
        Me.cboContacts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboContacts.Size = New System.Drawing.Size(297, 21)
        Me.cboContacts.Sorted = True
        Me.cboContacts.TabIndex = 18
        '
        'txtDescription
        '
        Me.txtDescription.AcceptsReturn = True
        Me.txtDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescription.BibleReference = False
        Me.txtDescription.Comparison = "LIKE"
        Me.txtDescription.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescription.DataFieldName = "Description"
        Me.txtDescription.DateField = False
        Me.txtDescription.DefaultEquals = False
        Me.txtDescription.DisableBlankSearch = False
        Me.txtDescription.DisableComparisonMenu = False
        Me.txtDescription.DisableEquals = False
        Me.txtDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescription.Key = False
        Me.txtDescription.Location = New System.Drawing.Point(82, 27)
        Me.txtDescription.MaxLength = 150
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.NumberField = False
        Me.txtDescription.RecordList = Nothing
        Me.txtDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescription.Size = New System.Drawing.Size(297, 21)
        Me.txtDescription.SplitChar = ""
        Me.txtDescription.TabIndex = 2
        Me.txtDescription.UseKeyboardShortCuts = True
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.SystemColors.Control
        Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDescription.Location = New System.Drawing.Point(10, 30)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDescription.Size = New System.Drawing.Size(81, 15)
        Me.lblDescription.TabIndex = 1
        Me.lblDescription.Text = "Description"
        '
        'lblType
        '
        Me.lblType.BackColor = System.Drawing.SystemColors.Control
        Me.lblType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblType.Location = New System.Drawing.Point(10, 50)
        Me.lblType.Name = "lblType"
        Me.lblType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblType.Size = New System.Drawing.Size(81, 15)
        Me.lblType.TabIndex = 3
        Me.lblType.Text = "Type"
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.SystemColors.Control
        Me.lblAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAddress.Location = New System.Drawing.Point(10, 75)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddress.Size = New System.Drawing.Size(83, 15)
        Me.lblAddress.TabIndex = 5
        Me.lblAddress.Text = "Purchased"
        '
        'lblRole
        '
        Me.lblRole.BackColor = System.Drawing.SystemColors.Control
        Me.lblRole.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRole.Location = New System.Drawing.Point(10, 163)
        Me.lblRole.Name = "lblRole"
        Me.lblRole.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRole.Size = New System.Drawing.Size(85, 19)
        Me.lblRole.TabIndex = 17
        Me.lblRole.Text = "Held by"
        '
        'frmResourceSearch
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(408, 269)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.optSearchOr)
        Me.Controls.Add(Me.optSearchAnd)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmResourceSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Resource Search"
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents optSearchOr As System.Windows.Forms.RadioButton
    Public WithEvents optSearchAnd As System.Windows.Forms.RadioButton
    Public WithEvents cmdClear As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cboType As ctlComboPlus
    Public WithEvents txtCopies As ctlTextBoxSearch
    Public WithEvents cboContacts As ctlComboPlus
    Public WithEvents txtDescription As ctlTextBoxSearch
    Public WithEvents txtCost As ctlTextBoxSearch
    Public WithEvents txtNotes As ctlTextBoxSearch
    Public WithEvents txtSerial As ctlTextBoxSearch
    Public WithEvents lblDescription As System.Windows.Forms.Label
    Public WithEvents lblNotes As System.Windows.Forms.Label
    Public WithEvents lblRole As System.Windows.Forms.Label
    Public WithEvents lblCopies As System.Windows.Forms.Label
    Public WithEvents lblSerial As System.Windows.Forms.Label
    Public WithEvents lblAddress As System.Windows.Forms.Label
    Public WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents txtPurchased As ctlTextBoxSearch
    Public WithEvents lblCost As System.Windows.Forms.Label
    Friend WithEvents txtNextMaint As ctlTextBoxSearch
    Public WithEvents lblNextMaint As System.Windows.Forms.Label
    Friend WithEvents txtLastMaint As ctlTextBoxSearch
    Public WithEvents lblLastMaint As System.Windows.Forms.Label
    Friend WithEvents pnlSearch As LANBEZA.ctlCustomPanel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
#End Region
End Class
