<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMeeting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMeeting))
        Me.pnlMeeting = New System.Windows.Forms.Panel
        Me.pnlMeetingGeneralInfo = New System.Windows.Forms.Panel
        Me.lblMeetingGeneralInfo = New System.Windows.Forms.Label
        Me.txtOther = New LANBEZA.ctlTextBoxPlus
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.lblInfo29 = New System.Windows.Forms.Label
        Me.cmdMeetingReference = New System.Windows.Forms.Button
        Me.txtMeeting = New LANBEZA.ctlTextBoxPlus
        Me.cboMeetingType = New System.Windows.Forms.ComboBox
        Me.txtTheme = New LANBEZA.ctlTextBoxPlus
        Me.txtBibleReference = New LANBEZA.ctlTextBoxPlus
        Me.dtpMeetingDate = New System.Windows.Forms.DateTimePicker
        Me.lblInfo33 = New System.Windows.Forms.Label
        Me.lblInfo32 = New System.Windows.Forms.Label
        Me.lblInfo31 = New System.Windows.Forms.Label
        Me.lblInfo30 = New System.Windows.Forms.Label
        Me.tbrMeeting = New System.Windows.Forms.ToolStrip
        Me.cmdMeetingNew = New System.Windows.Forms.ToolStripButton
        Me.cmdMeetingSave = New System.Windows.Forms.ToolStripButton
        Me.cmdMeetingDelete = New System.Windows.Forms.ToolStripButton
        Me.cmdMeetingGrouping = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuMeetingGroupAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMeetingGroupSep = New System.Windows.Forms.ToolStripSeparator
        Me.cmdMeetingBookmark = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdMeetingCopy = New System.Windows.Forms.ToolStripButton
        Me.cmdMeetingPaste = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdMeetingDisplay = New System.Windows.Forms.ToolStripButton
        Me.cmdMeetingPrint = New System.Windows.Forms.ToolStripButton
        Me.cmdMeetingEmail = New System.Windows.Forms.ToolStripButton
        Me.cmdMeetingSpellCheck = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdMeetingAttach = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuMeetingAttachAddNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMeetingAttachSep = New System.Windows.Forms.ToolStripSeparator
        Me.lblMeetingTitle = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlMeeting.SuspendLayout()
        Me.pnlMeetingGeneralInfo.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.tbrMeeting.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMeeting
        '
        Me.pnlMeeting.Controls.Add(Me.pnlMeetingGeneralInfo)
        Me.pnlMeeting.Controls.Add(Me.pnlMain)
        Me.pnlMeeting.Controls.Add(Me.tbrMeeting)
        Me.pnlMeeting.Controls.Add(Me.lblMeetingTitle)
        Me.pnlMeeting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMeeting.Location = New System.Drawing.Point(0, 0)
        Me.pnlMeeting.Name = "pnlMeeting"
        Me.pnlMeeting.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlMeeting.Size = New System.Drawing.Size(568, 464)
        Me.pnlMeeting.TabIndex = 2
        '
        'pnlMeetingGeneralInfo
        '
        Me.pnlMeetingGeneralInfo.Controls.Add(Me.lblMeetingGeneralInfo)
        Me.pnlMeetingGeneralInfo.Controls.Add(Me.txtOther)
        Me.pnlMeetingGeneralInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMeetingGeneralInfo.Location = New System.Drawing.Point(2, 163)
        Me.pnlMeetingGeneralInfo.Name = "pnlMeetingGeneralInfo"
        Me.pnlMeetingGeneralInfo.Size = New System.Drawing.Size(564, 299)
        Me.pnlMeetingGeneralInfo.TabIndex = 37
        '
        'lblMeetingGeneralInfo
        '
        Me.lblMeetingGeneralInfo.BackColor = System.Drawing.Color.DimGray
        Me.lblMeetingGeneralInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMeetingGeneralInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeetingGeneralInfo.ForeColor = System.Drawing.Color.White
        Me.lblMeetingGeneralInfo.Location = New System.Drawing.Point(0, 0)
        Me.lblMeetingGeneralInfo.Name = "lblMeetingGeneralInfo"
        Me.lblMeetingGeneralInfo.Size = New System.Drawing.Size(564, 17)
        Me.lblMeetingGeneralInfo.TabIndex = 86
        Me.lblMeetingGeneralInfo.Text = "General Information"
        Me.lblMeetingGeneralInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOther
        '
        Me.txtOther.AcceptsReturn = True
        Me.txtOther.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOther.BackColor = System.Drawing.SystemColors.Window
        Me.txtOther.BibleReference = False
        Me.txtOther.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOther.DataFieldName = Nothing
        Me.txtOther.DateField = False
        Me.txtOther.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOther.Key = False
        Me.txtOther.Location = New System.Drawing.Point(0, 20)
        Me.txtOther.MaxLength = 0
        Me.txtOther.Multiline = True
        Me.txtOther.Name = "txtOther"
        Me.txtOther.NumberField = False
        Me.txtOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOther.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOther.Size = New System.Drawing.Size(564, 278)
        Me.txtOther.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.txtOther, "General information about the meeting")
        Me.txtOther.UseKeyboardShortCuts = True
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.lblInfo29)
        Me.pnlMain.Controls.Add(Me.cmdMeetingReference)
        Me.pnlMain.Controls.Add(Me.txtMeeting)
        Me.pnlMain.Controls.Add(Me.cboMeetingType)
        Me.pnlMain.Controls.Add(Me.txtTheme)
        Me.pnlMain.Controls.Add(Me.txtBibleReference)
        Me.pnlMain.Controls.Add(Me.dtpMeetingDate)
        Me.pnlMain.Controls.Add(Me.lblInfo33)
        Me.pnlMain.Controls.Add(Me.lblInfo32)
        Me.pnlMain.Controls.Add(Me.lblInfo31)
        Me.pnlMain.Controls.Add(Me.lblInfo30)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMain.Location = New System.Drawing.Point(2, 47)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(564, 116)
        Me.pnlMain.TabIndex = 38
        '
        'lblInfo29
        '
        Me.lblInfo29.AutoSize = True
        Me.lblInfo29.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo29.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo29.Location = New System.Drawing.Point(2, 5)
        Me.lblInfo29.Name = "lblInfo29"
        Me.lblInfo29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo29.Size = New System.Drawing.Size(99, 13)
        Me.lblInfo29.TabIndex = 24
        Me.lblInfo29.Text = "Type of meeting"
        '
        'cmdMeetingReference
        '
        Me.cmdMeetingReference.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMeetingReference.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMeetingReference.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMeetingReference.Enabled = False
        Me.cmdMeetingReference.FlatAppearance.BorderSize = 0
        Me.cmdMeetingReference.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMeetingReference.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMeetingReference.Image = CType(resources.GetObject("cmdMeetingReference.Image"), System.Drawing.Image)
        Me.cmdMeetingReference.Location = New System.Drawing.Point(534, 93)
        Me.cmdMeetingReference.Name = "cmdMeetingReference"
        Me.cmdMeetingReference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMeetingReference.Size = New System.Drawing.Size(27, 21)
        Me.cmdMeetingReference.TabIndex = 7
        Me.cmdMeetingReference.UseVisualStyleBackColor = False
        Me.cmdMeetingReference.Visible = False
        '
        'txtMeeting
        '
        Me.txtMeeting.AcceptsReturn = True
        Me.txtMeeting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMeeting.BackColor = System.Drawing.SystemColors.Window
        Me.txtMeeting.BibleReference = False
        Me.txtMeeting.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMeeting.DataFieldName = Nothing
        Me.txtMeeting.DateField = False
        Me.txtMeeting.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMeeting.Key = False
        Me.txtMeeting.Location = New System.Drawing.Point(114, 50)
        Me.txtMeeting.MaxLength = 150
        Me.txtMeeting.Name = "txtMeeting"
        Me.txtMeeting.NumberField = False
        Me.txtMeeting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMeeting.Size = New System.Drawing.Size(447, 21)
        Me.txtMeeting.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtMeeting, "The general description of the meeting")
        Me.txtMeeting.UseKeyboardShortCuts = True
        '
        'cboMeetingType
        '
        Me.cboMeetingType.BackColor = System.Drawing.SystemColors.Window
        Me.cboMeetingType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMeetingType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMeetingType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMeetingType.Location = New System.Drawing.Point(114, 2)
        Me.cboMeetingType.Name = "cboMeetingType"
        Me.cboMeetingType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMeetingType.Size = New System.Drawing.Size(151, 21)
        Me.cboMeetingType.TabIndex = 2
        '
        'txtTheme
        '
        Me.txtTheme.AcceptsReturn = True
        Me.txtTheme.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTheme.BackColor = System.Drawing.SystemColors.Window
        Me.txtTheme.BibleReference = False
        Me.txtTheme.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTheme.DataFieldName = Nothing
        Me.txtTheme.DateField = False
        Me.txtTheme.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTheme.Key = False
        Me.txtTheme.Location = New System.Drawing.Point(114, 71)
        Me.txtTheme.MaxLength = 150
        Me.txtTheme.Name = "txtTheme"
        Me.txtTheme.NumberField = False
        Me.txtTheme.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTheme.Size = New System.Drawing.Size(447, 21)
        Me.txtTheme.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtTheme, "The general theme of the meeting")
        Me.txtTheme.UseKeyboardShortCuts = True
        '
        'txtBibleReference
        '
        Me.txtBibleReference.AcceptsReturn = True
        Me.txtBibleReference.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBibleReference.BackColor = System.Drawing.SystemColors.Window
        Me.txtBibleReference.BibleReference = True
        Me.txtBibleReference.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBibleReference.DataFieldName = Nothing
        Me.txtBibleReference.DateField = False
        Me.txtBibleReference.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBibleReference.Key = False
        Me.txtBibleReference.Location = New System.Drawing.Point(114, 92)
        Me.txtBibleReference.MaxLength = 150
        Me.txtBibleReference.Name = "txtBibleReference"
        Me.txtBibleReference.NumberField = False
        Me.txtBibleReference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBibleReference.Size = New System.Drawing.Size(447, 21)
        Me.txtBibleReference.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtBibleReference, "Any Bible references that are applicable to the meeting")
        Me.txtBibleReference.UseKeyboardShortCuts = True
        '
        'dtpMeetingDate
        '
        Me.dtpMeetingDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMeetingDate.Location = New System.Drawing.Point(114, 23)
        Me.dtpMeetingDate.Name = "dtpMeetingDate"
        Me.dtpMeetingDate.Size = New System.Drawing.Size(104, 21)
        Me.dtpMeetingDate.TabIndex = 3
        '
        'lblInfo33
        '
        Me.lblInfo33.AutoSize = True
        Me.lblInfo33.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo33.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblInfo33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo33.Location = New System.Drawing.Point(2, 95)
        Me.lblInfo33.Name = "lblInfo33"
        Me.lblInfo33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo33.Size = New System.Drawing.Size(79, 13)
        Me.lblInfo33.TabIndex = 30
        Me.lblInfo33.Text = "Bible reference"
        '
        'lblInfo32
        '
        Me.lblInfo32.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo32.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo32.Location = New System.Drawing.Point(2, 74)
        Me.lblInfo32.Name = "lblInfo32"
        Me.lblInfo32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo32.Size = New System.Drawing.Size(75, 15)
        Me.lblInfo32.TabIndex = 25
        Me.lblInfo32.Text = "Theme"
        '
        'lblInfo31
        '
        Me.lblInfo31.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo31.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo31.Location = New System.Drawing.Point(2, 53)
        Me.lblInfo31.Name = "lblInfo31"
        Me.lblInfo31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo31.Size = New System.Drawing.Size(83, 17)
        Me.lblInfo31.TabIndex = 27
        Me.lblInfo31.Text = "Description"
        '
        'lblInfo30
        '
        Me.lblInfo30.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo30.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo30.Location = New System.Drawing.Point(2, 27)
        Me.lblInfo30.Name = "lblInfo30"
        Me.lblInfo30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo30.Size = New System.Drawing.Size(85, 17)
        Me.lblInfo30.TabIndex = 26
        Me.lblInfo30.Text = "Meeting date"
        '
        'tbrMeeting
        '
        Me.tbrMeeting.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrMeeting.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrMeeting.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdMeetingNew, Me.cmdMeetingSave, Me.cmdMeetingDelete, Me.cmdMeetingGrouping, Me.cmdMeetingBookmark, Me.ToolStripSeparator16, Me.cmdMeetingCopy, Me.cmdMeetingPaste, Me.ToolStripSeparator1, Me.cmdMeetingDisplay, Me.cmdMeetingPrint, Me.cmdMeetingEmail, Me.cmdMeetingSpellCheck, Me.ToolStripSeparator19, Me.cmdMeetingAttach})
        Me.tbrMeeting.Location = New System.Drawing.Point(2, 22)
        Me.tbrMeeting.Name = "tbrMeeting"
        Me.tbrMeeting.Size = New System.Drawing.Size(564, 25)
        Me.tbrMeeting.TabIndex = 1
        '
        'cmdMeetingNew
        '
        Me.cmdMeetingNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMeetingNew.Image = CType(resources.GetObject("cmdMeetingNew.Image"), System.Drawing.Image)
        Me.cmdMeetingNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMeetingNew.Name = "cmdMeetingNew"
        Me.cmdMeetingNew.Size = New System.Drawing.Size(23, 22)
        Me.cmdMeetingNew.Text = "New meeting (Ctrl+N)"
        '
        'cmdMeetingSave
        '
        Me.cmdMeetingSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMeetingSave.Image = CType(resources.GetObject("cmdMeetingSave.Image"), System.Drawing.Image)
        Me.cmdMeetingSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMeetingSave.Name = "cmdMeetingSave"
        Me.cmdMeetingSave.Size = New System.Drawing.Size(23, 22)
        Me.cmdMeetingSave.Text = "Save meeting (Ctrl+S)"
        '
        'cmdMeetingDelete
        '
        Me.cmdMeetingDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMeetingDelete.Image = CType(resources.GetObject("cmdMeetingDelete.Image"), System.Drawing.Image)
        Me.cmdMeetingDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMeetingDelete.Name = "cmdMeetingDelete"
        Me.cmdMeetingDelete.Size = New System.Drawing.Size(23, 22)
        Me.cmdMeetingDelete.Text = "Delete meeting (Ctrl+D)"
        '
        'cmdMeetingGrouping
        '
        Me.cmdMeetingGrouping.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMeetingGrouping.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMeetingGroupAdd, Me.mnuMeetingGroupSep})
        Me.cmdMeetingGrouping.Image = CType(resources.GetObject("cmdMeetingGrouping.Image"), System.Drawing.Image)
        Me.cmdMeetingGrouping.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMeetingGrouping.Name = "cmdMeetingGrouping"
        Me.cmdMeetingGrouping.Size = New System.Drawing.Size(29, 22)
        Me.cmdMeetingGrouping.Text = "Select grouping"
        '
        'mnuMeetingGroupAdd
        '
        Me.mnuMeetingGroupAdd.Name = "mnuMeetingGroupAdd"
        Me.mnuMeetingGroupAdd.Size = New System.Drawing.Size(159, 22)
        Me.mnuMeetingGroupAdd.Text = "Add new group..."
        '
        'mnuMeetingGroupSep
        '
        Me.mnuMeetingGroupSep.Name = "mnuMeetingGroupSep"
        Me.mnuMeetingGroupSep.Size = New System.Drawing.Size(156, 6)
        Me.mnuMeetingGroupSep.Visible = False
        '
        'cmdMeetingBookmark
        '
        Me.cmdMeetingBookmark.CheckOnClick = True
        Me.cmdMeetingBookmark.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMeetingBookmark.Image = CType(resources.GetObject("cmdMeetingBookmark.Image"), System.Drawing.Image)
        Me.cmdMeetingBookmark.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMeetingBookmark.Name = "cmdMeetingBookmark"
        Me.cmdMeetingBookmark.Size = New System.Drawing.Size(23, 22)
        Me.cmdMeetingBookmark.Text = "Bookmark this meeting (Ctrl+M)"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 25)
        '
        'cmdMeetingCopy
        '
        Me.cmdMeetingCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMeetingCopy.Image = CType(resources.GetObject("cmdMeetingCopy.Image"), System.Drawing.Image)
        Me.cmdMeetingCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMeetingCopy.Name = "cmdMeetingCopy"
        Me.cmdMeetingCopy.Size = New System.Drawing.Size(23, 22)
        Me.cmdMeetingCopy.Text = "Copy meeting details to clipboard"
        '
        'cmdMeetingPaste
        '
        Me.cmdMeetingPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMeetingPaste.Image = CType(resources.GetObject("cmdMeetingPaste.Image"), System.Drawing.Image)
        Me.cmdMeetingPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMeetingPaste.Name = "cmdMeetingPaste"
        Me.cmdMeetingPaste.Size = New System.Drawing.Size(23, 22)
        Me.cmdMeetingPaste.Text = "Paste meeting details from clipboard"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'cmdMeetingDisplay
        '
        Me.cmdMeetingDisplay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMeetingDisplay.Image = CType(resources.GetObject("cmdMeetingDisplay.Image"), System.Drawing.Image)
        Me.cmdMeetingDisplay.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMeetingDisplay.Name = "cmdMeetingDisplay"
        Me.cmdMeetingDisplay.Size = New System.Drawing.Size(23, 22)
        Me.cmdMeetingDisplay.Text = "Display song overhead sequence (F5)"
        '
        'cmdMeetingPrint
        '
        Me.cmdMeetingPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMeetingPrint.Image = CType(resources.GetObject("cmdMeetingPrint.Image"), System.Drawing.Image)
        Me.cmdMeetingPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMeetingPrint.Name = "cmdMeetingPrint"
        Me.cmdMeetingPrint.Size = New System.Drawing.Size(23, 22)
        Me.cmdMeetingPrint.Text = "Print the order of service (F6)"
        '
        'cmdMeetingEmail
        '
        Me.cmdMeetingEmail.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMeetingEmail.Image = CType(resources.GetObject("cmdMeetingEmail.Image"), System.Drawing.Image)
        Me.cmdMeetingEmail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMeetingEmail.Name = "cmdMeetingEmail"
        Me.cmdMeetingEmail.Size = New System.Drawing.Size(23, 22)
        Me.cmdMeetingEmail.Text = "Email meeting details to team (F8)"
        '
        'cmdMeetingSpellCheck
        '
        Me.cmdMeetingSpellCheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMeetingSpellCheck.Image = CType(resources.GetObject("cmdMeetingSpellCheck.Image"), System.Drawing.Image)
        Me.cmdMeetingSpellCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMeetingSpellCheck.Name = "cmdMeetingSpellCheck"
        Me.cmdMeetingSpellCheck.Size = New System.Drawing.Size(23, 22)
        Me.cmdMeetingSpellCheck.Text = "Check spelling (F7)"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(6, 25)
        '
        'cmdMeetingAttach
        '
        Me.cmdMeetingAttach.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdMeetingAttach.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMeetingAttachAddNew, Me.mnuMeetingAttachSep})
        Me.cmdMeetingAttach.Image = CType(resources.GetObject("cmdMeetingAttach.Image"), System.Drawing.Image)
        Me.cmdMeetingAttach.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMeetingAttach.Name = "cmdMeetingAttach"
        Me.cmdMeetingAttach.Size = New System.Drawing.Size(29, 22)
        Me.cmdMeetingAttach.Text = "Attach files"
        '
        'mnuMeetingAttachAddNew
        '
        Me.mnuMeetingAttachAddNew.Image = CType(resources.GetObject("mnuMeetingAttachAddNew.Image"), System.Drawing.Image)
        Me.mnuMeetingAttachAddNew.Name = "mnuMeetingAttachAddNew"
        Me.mnuMeetingAttachAddNew.Size = New System.Drawing.Size(186, 22)
        Me.mnuMeetingAttachAddNew.Text = "Add new attachment..."
        '
        'mnuMeetingAttachSep
        '
        Me.mnuMeetingAttachSep.Name = "mnuMeetingAttachSep"
        Me.mnuMeetingAttachSep.Size = New System.Drawing.Size(183, 6)
        '
        'lblMeetingTitle
        '
        Me.lblMeetingTitle.BackColor = System.Drawing.Color.Chocolate
        Me.lblMeetingTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMeetingTitle.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeetingTitle.ForeColor = System.Drawing.Color.White
        Me.lblMeetingTitle.Location = New System.Drawing.Point(2, 2)
        Me.lblMeetingTitle.Name = "lblMeetingTitle"
        Me.lblMeetingTitle.Size = New System.Drawing.Size(564, 20)
        Me.lblMeetingTitle.TabIndex = 2
        Me.lblMeetingTitle.Text = "Meeting"
        Me.lblMeetingTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmMeeting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(568, 464)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlMeeting)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmMeeting"
        Me.pnlMeeting.ResumeLayout(False)
        Me.pnlMeeting.PerformLayout()
        Me.pnlMeetingGeneralInfo.ResumeLayout(False)
        Me.pnlMeetingGeneralInfo.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.tbrMeeting.ResumeLayout(False)
        Me.tbrMeeting.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMeeting As System.Windows.Forms.Panel
    Friend WithEvents pnlMeetingGeneralInfo As System.Windows.Forms.Panel
    Friend WithEvents lblMeetingGeneralInfo As System.Windows.Forms.Label
    Public WithEvents txtOther As LANBEZA.ctlTextBoxPlus
    Friend WithEvents dtpMeetingDate As System.Windows.Forms.DateTimePicker
    Public WithEvents lblInfo32 As System.Windows.Forms.Label
    Public WithEvents cboMeetingType As System.Windows.Forms.ComboBox
    Public WithEvents lblInfo30 As System.Windows.Forms.Label
    Public WithEvents lblInfo29 As System.Windows.Forms.Label
    Public WithEvents lblInfo31 As System.Windows.Forms.Label
    Public WithEvents lblInfo33 As System.Windows.Forms.Label
    Friend WithEvents tbrMeeting As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdMeetingNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdMeetingSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdMeetingDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdMeetingGrouping As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuMeetingGroupAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMeetingGroupSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdMeetingBookmark As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdMeetingDisplay As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdMeetingPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdMeetingEmail As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdMeetingAttach As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuMeetingAttachAddNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMeetingAttachSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblMeetingTitle As System.Windows.Forms.Label
    Public WithEvents cmdMeetingReference As System.Windows.Forms.Button
    Public WithEvents txtBibleReference As LANBEZA.ctlTextBoxPlus
    Public WithEvents txtTheme As LANBEZA.ctlTextBoxPlus
    Public WithEvents txtMeeting As LANBEZA.ctlTextBoxPlus
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdMeetingSpellCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdMeetingCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdMeetingPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents pnlMain As Panel
End Class
