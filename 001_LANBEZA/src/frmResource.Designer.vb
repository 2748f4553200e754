<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResource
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmResource))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboResourceType = New System.Windows.Forms.ComboBox
        Me.dtpPurchased = New System.Windows.Forms.DateTimePicker
        Me.txtResourceDescription = New LANBEZA.ctlTextBoxPlus
        Me.dtpNextMaint = New System.Windows.Forms.DateTimePicker
        Me.dtpLastMaint = New System.Windows.Forms.DateTimePicker
        Me.lstResourceContacts = New LANBEZA.ctlListBoxPlus
        Me.txtCost = New LANBEZA.ctlTextBoxPlus
        Me.txtResourceNotes = New LANBEZA.ctlTextBoxPlus
        Me.txtSerial = New LANBEZA.ctlTextBoxPlus
        Me.txtCopies = New LANBEZA.ctlTextBoxPlus
        Me.pnlResource = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblInfo36 = New System.Windows.Forms.Label
        Me.lnkEditHeldBy = New System.Windows.Forms.LinkLabel
        Me.lblInfo37 = New System.Windows.Forms.Label
        Me.lblInfo38 = New System.Windows.Forms.Label
        Me.lblInfo39 = New System.Windows.Forms.Label
        Me.lblInfo40 = New System.Windows.Forms.Label
        Me.lblInfo41 = New System.Windows.Forms.Label
        Me.lblInfo45 = New System.Windows.Forms.Label
        Me.lblInfo42 = New System.Windows.Forms.Label
        Me.lblInfo44 = New System.Windows.Forms.Label
        Me.lblInfo43 = New System.Windows.Forms.Label
        Me.tbrResource = New System.Windows.Forms.ToolStrip
        Me.cmdResourceNew = New System.Windows.Forms.ToolStripButton
        Me.cmdResourceSave = New System.Windows.Forms.ToolStripButton
        Me.cmdResourceDelete = New System.Windows.Forms.ToolStripButton
        Me.cmdResourceGrouping = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuResourceGroupAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuResourceGroupSep = New System.Windows.Forms.ToolStripSeparator
        Me.cmdResourceBookmark = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdResourceCopy = New System.Windows.Forms.ToolStripButton
        Me.cmdResourcePaste = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdResourceAdd = New System.Windows.Forms.ToolStripButton
        Me.cmdResourceAddBookmarked = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdResourceSpellCheck = New System.Windows.Forms.ToolStripButton
        Me.cmdResourceAttach = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuResourceAttachAddNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuResourceAttachSep = New System.Windows.Forms.ToolStripSeparator
        Me.lblHideMeetingDetails3 = New System.Windows.Forms.Label
        Me.lblResourceTitle = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.pnlResource.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tbrResource.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboResourceType
        '
        Me.cboResourceType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboResourceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResourceType.FormattingEnabled = True
        Me.cboResourceType.Location = New System.Drawing.Point(82, 22)
        Me.cboResourceType.Name = "cboResourceType"
        Me.cboResourceType.Size = New System.Drawing.Size(433, 21)
        Me.cboResourceType.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cboResourceType, "The type of the item")
        '
        'dtpPurchased
        '
        Me.dtpPurchased.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpPurchased.Location = New System.Drawing.Point(82, 47)
        Me.dtpPurchased.Name = "dtpPurchased"
        Me.dtpPurchased.Size = New System.Drawing.Size(103, 21)
        Me.dtpPurchased.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.dtpPurchased, "The date the item was purchased")
        '
        'txtResourceDescription
        '
        Me.txtResourceDescription.AcceptsReturn = True
        Me.txtResourceDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResourceDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtResourceDescription.BibleReference = False
        Me.txtResourceDescription.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtResourceDescription.DataFieldName = Nothing
        Me.txtResourceDescription.DateField = False
        Me.txtResourceDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtResourceDescription.Key = False
        Me.txtResourceDescription.Location = New System.Drawing.Point(82, 1)
        Me.txtResourceDescription.MaxLength = 500
        Me.txtResourceDescription.Name = "txtResourceDescription"
        Me.txtResourceDescription.NumberField = False
        Me.txtResourceDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtResourceDescription.Size = New System.Drawing.Size(433, 21)
        Me.txtResourceDescription.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtResourceDescription, "The description of the item")
        Me.txtResourceDescription.UseKeyboardShortCuts = True
        '
        'dtpNextMaint
        '
        Me.dtpNextMaint.Checked = False
        Me.dtpNextMaint.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpNextMaint.Location = New System.Drawing.Point(315, 68)
        Me.dtpNextMaint.Name = "dtpNextMaint"
        Me.dtpNextMaint.ShowCheckBox = True
        Me.dtpNextMaint.Size = New System.Drawing.Size(120, 21)
        Me.dtpNextMaint.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.dtpNextMaint, "The date maintenance is due on the item (if applicable)")
        '
        'dtpLastMaint
        '
        Me.dtpLastMaint.Checked = False
        Me.dtpLastMaint.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpLastMaint.Location = New System.Drawing.Point(315, 47)
        Me.dtpLastMaint.Name = "dtpLastMaint"
        Me.dtpLastMaint.ShowCheckBox = True
        Me.dtpLastMaint.Size = New System.Drawing.Size(120, 21)
        Me.dtpLastMaint.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.dtpLastMaint, "The date maintence was last performed on the item (if applicable)")
        '
        'lstResourceContacts
        '
        Me.lstResourceContacts.ExtraField = ""
        Me.lstResourceContacts.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstResourceContacts.FormattingEnabled = True
        Me.lstResourceContacts.HighlightItem = -1
        Me.lstResourceContacts.IntegralHeight = False
        Me.lstResourceContacts.ListDisplayExtra = Nothing
        Me.lstResourceContacts.Location = New System.Drawing.Point(82, 148)
        Me.lstResourceContacts.LyricEdit = False
        Me.lstResourceContacts.Name = "lstResourceContacts"
        Me.lstResourceContacts.PopupType = LANBEZA.ctlListBoxPlus.PopupTypes.None
        Me.lstResourceContacts.RecordList = Nothing
        Me.lstResourceContacts.Size = New System.Drawing.Size(192, 54)
        Me.lstResourceContacts.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.lstResourceContacts, "The people who are currently holding this resource")
        '
        'txtCost
        '
        Me.txtCost.AcceptsReturn = True
        Me.txtCost.BackColor = System.Drawing.SystemColors.Window
        Me.txtCost.BibleReference = False
        Me.txtCost.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCost.DataFieldName = Nothing
        Me.txtCost.DateField = False
        Me.txtCost.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCost.Key = False
        Me.txtCost.Location = New System.Drawing.Point(82, 68)
        Me.txtCost.MaxLength = 10
        Me.txtCost.Name = "txtCost"
        Me.txtCost.NumberField = False
        Me.txtCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCost.Size = New System.Drawing.Size(90, 21)
        Me.txtCost.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.txtCost, "The cost of the item")
        Me.txtCost.UseKeyboardShortCuts = True
        '
        'txtResourceNotes
        '
        Me.txtResourceNotes.AcceptsReturn = True
        Me.txtResourceNotes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResourceNotes.BackColor = System.Drawing.SystemColors.Window
        Me.txtResourceNotes.BibleReference = False
        Me.txtResourceNotes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtResourceNotes.DataFieldName = Nothing
        Me.txtResourceNotes.DateField = False
        Me.txtResourceNotes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtResourceNotes.Key = False
        Me.txtResourceNotes.Location = New System.Drawing.Point(82, 210)
        Me.txtResourceNotes.MaxLength = 0
        Me.txtResourceNotes.Multiline = True
        Me.txtResourceNotes.Name = "txtResourceNotes"
        Me.txtResourceNotes.NumberField = False
        Me.txtResourceNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtResourceNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResourceNotes.Size = New System.Drawing.Size(433, 184)
        Me.txtResourceNotes.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.txtResourceNotes, "General information about this item")
        Me.txtResourceNotes.UseKeyboardShortCuts = True
        '
        'txtSerial
        '
        Me.txtSerial.AcceptsReturn = True
        Me.txtSerial.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSerial.BackColor = System.Drawing.SystemColors.Window
        Me.txtSerial.BibleReference = False
        Me.txtSerial.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSerial.DataFieldName = Nothing
        Me.txtSerial.DateField = False
        Me.txtSerial.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSerial.Key = False
        Me.txtSerial.Location = New System.Drawing.Point(82, 94)
        Me.txtSerial.MaxLength = 100
        Me.txtSerial.Name = "txtSerial"
        Me.txtSerial.NumberField = False
        Me.txtSerial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSerial.Size = New System.Drawing.Size(433, 21)
        Me.txtSerial.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.txtSerial, "The serial number of the item")
        Me.txtSerial.UseKeyboardShortCuts = True
        '
        'txtCopies
        '
        Me.txtCopies.AcceptsReturn = True
        Me.txtCopies.BackColor = System.Drawing.SystemColors.Window
        Me.txtCopies.BibleReference = False
        Me.txtCopies.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCopies.DataFieldName = Nothing
        Me.txtCopies.DateField = False
        Me.txtCopies.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCopies.Key = False
        Me.txtCopies.Location = New System.Drawing.Point(82, 121)
        Me.txtCopies.MaxLength = 5
        Me.txtCopies.Name = "txtCopies"
        Me.txtCopies.NumberField = False
        Me.txtCopies.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCopies.Size = New System.Drawing.Size(90, 21)
        Me.txtCopies.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.txtCopies, "If the item is a book or CD of which you have multiple copies, you can enter the " & _
                "number of copies here")
        Me.txtCopies.UseKeyboardShortCuts = True
        '
        'pnlResource
        '
        Me.pnlResource.BackColor = System.Drawing.SystemColors.Control
        Me.pnlResource.Controls.Add(Me.Panel1)
        Me.pnlResource.Controls.Add(Me.tbrResource)
        Me.pnlResource.Controls.Add(Me.lblHideMeetingDetails3)
        Me.pnlResource.Controls.Add(Me.lblResourceTitle)
        Me.pnlResource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlResource.Location = New System.Drawing.Point(0, 0)
        Me.pnlResource.Name = "pnlResource"
        Me.pnlResource.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlResource.Size = New System.Drawing.Size(520, 447)
        Me.pnlResource.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblInfo36)
        Me.Panel1.Controls.Add(Me.lnkEditHeldBy)
        Me.Panel1.Controls.Add(Me.lblInfo37)
        Me.Panel1.Controls.Add(Me.cboResourceType)
        Me.Panel1.Controls.Add(Me.dtpPurchased)
        Me.Panel1.Controls.Add(Me.txtResourceDescription)
        Me.Panel1.Controls.Add(Me.lblInfo38)
        Me.Panel1.Controls.Add(Me.dtpNextMaint)
        Me.Panel1.Controls.Add(Me.lblInfo39)
        Me.Panel1.Controls.Add(Me.dtpLastMaint)
        Me.Panel1.Controls.Add(Me.lblInfo40)
        Me.Panel1.Controls.Add(Me.lstResourceContacts)
        Me.Panel1.Controls.Add(Me.lblInfo41)
        Me.Panel1.Controls.Add(Me.lblInfo45)
        Me.Panel1.Controls.Add(Me.txtCost)
        Me.Panel1.Controls.Add(Me.txtResourceNotes)
        Me.Panel1.Controls.Add(Me.lblInfo42)
        Me.Panel1.Controls.Add(Me.lblInfo44)
        Me.Panel1.Controls.Add(Me.txtSerial)
        Me.Panel1.Controls.Add(Me.lblInfo43)
        Me.Panel1.Controls.Add(Me.txtCopies)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(2, 47)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(516, 398)
        Me.Panel1.TabIndex = 24
        '
        'lblInfo36
        '
        Me.lblInfo36.AutoSize = True
        Me.lblInfo36.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo36.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo36.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo36.Location = New System.Drawing.Point(2, 4)
        Me.lblInfo36.Name = "lblInfo36"
        Me.lblInfo36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo36.Size = New System.Drawing.Size(71, 13)
        Me.lblInfo36.TabIndex = 3
        Me.lblInfo36.Text = "Description"
        '
        'lnkEditHeldBy
        '
        Me.lnkEditHeldBy.AutoSize = True
        Me.lnkEditHeldBy.Location = New System.Drawing.Point(280, 148)
        Me.lnkEditHeldBy.Name = "lnkEditHeldBy"
        Me.lnkEditHeldBy.Size = New System.Drawing.Size(25, 13)
        Me.lnkEditHeldBy.TabIndex = 21
        Me.lnkEditHeldBy.TabStop = True
        Me.lnkEditHeldBy.Text = "Edit"
        '
        'lblInfo37
        '
        Me.lblInfo37.AutoSize = True
        Me.lblInfo37.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo37.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo37.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo37.Location = New System.Drawing.Point(2, 23)
        Me.lblInfo37.Name = "lblInfo37"
        Me.lblInfo37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo37.Size = New System.Drawing.Size(35, 13)
        Me.lblInfo37.TabIndex = 5
        Me.lblInfo37.Text = "Type"
        '
        'lblInfo38
        '
        Me.lblInfo38.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo38.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo38.Location = New System.Drawing.Point(2, 51)
        Me.lblInfo38.Name = "lblInfo38"
        Me.lblInfo38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo38.Size = New System.Drawing.Size(69, 17)
        Me.lblInfo38.TabIndex = 7
        Me.lblInfo38.Text = "Purchased"
        '
        'lblInfo39
        '
        Me.lblInfo39.AutoSize = True
        Me.lblInfo39.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo39.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo39.Location = New System.Drawing.Point(200, 51)
        Me.lblInfo39.Name = "lblInfo39"
        Me.lblInfo39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo39.Size = New System.Drawing.Size(91, 13)
        Me.lblInfo39.TabIndex = 9
        Me.lblInfo39.Text = "Last Maintenance"
        '
        'lblInfo40
        '
        Me.lblInfo40.AutoSize = True
        Me.lblInfo40.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo40.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo40.Location = New System.Drawing.Point(200, 72)
        Me.lblInfo40.Name = "lblInfo40"
        Me.lblInfo40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo40.Size = New System.Drawing.Size(94, 13)
        Me.lblInfo40.TabIndex = 13
        Me.lblInfo40.Text = "Next Maintenance"
        '
        'lblInfo41
        '
        Me.lblInfo41.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo41.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo41.Location = New System.Drawing.Point(2, 71)
        Me.lblInfo41.Name = "lblInfo41"
        Me.lblInfo41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo41.Size = New System.Drawing.Size(53, 17)
        Me.lblInfo41.TabIndex = 11
        Me.lblInfo41.Text = "Cost"
        '
        'lblInfo45
        '
        Me.lblInfo45.AutoSize = True
        Me.lblInfo45.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo45.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo45.Location = New System.Drawing.Point(2, 148)
        Me.lblInfo45.Name = "lblInfo45"
        Me.lblInfo45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo45.Size = New System.Drawing.Size(43, 13)
        Me.lblInfo45.TabIndex = 19
        Me.lblInfo45.Text = "Held by"
        '
        'lblInfo42
        '
        Me.lblInfo42.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo42.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo42.Location = New System.Drawing.Point(2, 97)
        Me.lblInfo42.Name = "lblInfo42"
        Me.lblInfo42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo42.Size = New System.Drawing.Size(53, 17)
        Me.lblInfo42.TabIndex = 15
        Me.lblInfo42.Text = "Serial #"
        '
        'lblInfo44
        '
        Me.lblInfo44.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo44.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo44.Location = New System.Drawing.Point(2, 209)
        Me.lblInfo44.Name = "lblInfo44"
        Me.lblInfo44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo44.Size = New System.Drawing.Size(43, 17)
        Me.lblInfo44.TabIndex = 22
        Me.lblInfo44.Text = "Notes"
        '
        'lblInfo43
        '
        Me.lblInfo43.AutoSize = True
        Me.lblInfo43.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo43.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo43.Location = New System.Drawing.Point(1, 124)
        Me.lblInfo43.Name = "lblInfo43"
        Me.lblInfo43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo43.Size = New System.Drawing.Size(50, 13)
        Me.lblInfo43.TabIndex = 17
        Me.lblInfo43.Text = "# Copies"
        '
        'tbrResource
        '
        Me.tbrResource.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrResource.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrResource.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdResourceNew, Me.cmdResourceSave, Me.cmdResourceDelete, Me.cmdResourceGrouping, Me.cmdResourceBookmark, Me.ToolStripSeparator21, Me.cmdResourceCopy, Me.cmdResourcePaste, Me.ToolStripSeparator1, Me.cmdResourceAdd, Me.cmdResourceAddBookmarked, Me.ToolStripSeparator23, Me.cmdResourceSpellCheck, Me.cmdResourceAttach})
        Me.tbrResource.Location = New System.Drawing.Point(2, 22)
        Me.tbrResource.Name = "tbrResource"
        Me.tbrResource.Size = New System.Drawing.Size(516, 25)
        Me.tbrResource.TabIndex = 2
        Me.tbrResource.Text = "ToolStrip3"
        '
        'cmdResourceNew
        '
        Me.cmdResourceNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdResourceNew.Image = CType(resources.GetObject("cmdResourceNew.Image"), System.Drawing.Image)
        Me.cmdResourceNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdResourceNew.Name = "cmdResourceNew"
        Me.cmdResourceNew.Size = New System.Drawing.Size(23, 22)
        Me.cmdResourceNew.Text = "New resource (Ctrl+N)"
        '
        'cmdResourceSave
        '
        Me.cmdResourceSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdResourceSave.Image = CType(resources.GetObject("cmdResourceSave.Image"), System.Drawing.Image)
        Me.cmdResourceSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdResourceSave.Name = "cmdResourceSave"
        Me.cmdResourceSave.Size = New System.Drawing.Size(23, 22)
        Me.cmdResourceSave.Text = "Save resource (Ctrl+S)"
        '
        'cmdResourceDelete
        '
        Me.cmdResourceDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdResourceDelete.Image = CType(resources.GetObject("cmdResourceDelete.Image"), System.Drawing.Image)
        Me.cmdResourceDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdResourceDelete.Name = "cmdResourceDelete"
        Me.cmdResourceDelete.Size = New System.Drawing.Size(23, 22)
        Me.cmdResourceDelete.Text = "Delete resource (Ctrl+D)"
        '
        'cmdResourceGrouping
        '
        Me.cmdResourceGrouping.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdResourceGrouping.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuResourceGroupAdd, Me.mnuResourceGroupSep})
        Me.cmdResourceGrouping.Image = CType(resources.GetObject("cmdResourceGrouping.Image"), System.Drawing.Image)
        Me.cmdResourceGrouping.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdResourceGrouping.Name = "cmdResourceGrouping"
        Me.cmdResourceGrouping.Size = New System.Drawing.Size(29, 22)
        Me.cmdResourceGrouping.Text = "Select grouping"
        '
        'mnuResourceGroupAdd
        '
        Me.mnuResourceGroupAdd.Name = "mnuResourceGroupAdd"
        Me.mnuResourceGroupAdd.Size = New System.Drawing.Size(159, 22)
        Me.mnuResourceGroupAdd.Text = "Add new group..."
        '
        'mnuResourceGroupSep
        '
        Me.mnuResourceGroupSep.Name = "mnuResourceGroupSep"
        Me.mnuResourceGroupSep.Size = New System.Drawing.Size(156, 6)
        Me.mnuResourceGroupSep.Visible = False
        '
        'cmdResourceBookmark
        '
        Me.cmdResourceBookmark.CheckOnClick = True
        Me.cmdResourceBookmark.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdResourceBookmark.Image = CType(resources.GetObject("cmdResourceBookmark.Image"), System.Drawing.Image)
        Me.cmdResourceBookmark.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdResourceBookmark.Name = "cmdResourceBookmark"
        Me.cmdResourceBookmark.Size = New System.Drawing.Size(23, 22)
        Me.cmdResourceBookmark.Text = "Bookmark this resource (Ctrl+M)"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(6, 25)
        '
        'cmdResourceCopy
        '
        Me.cmdResourceCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdResourceCopy.Image = CType(resources.GetObject("cmdResourceCopy.Image"), System.Drawing.Image)
        Me.cmdResourceCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdResourceCopy.Name = "cmdResourceCopy"
        Me.cmdResourceCopy.Size = New System.Drawing.Size(23, 22)
        Me.cmdResourceCopy.Text = "Copy resource details to clipboard"
        '
        'cmdResourcePaste
        '
        Me.cmdResourcePaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdResourcePaste.Image = CType(resources.GetObject("cmdResourcePaste.Image"), System.Drawing.Image)
        Me.cmdResourcePaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdResourcePaste.Name = "cmdResourcePaste"
        Me.cmdResourcePaste.Size = New System.Drawing.Size(23, 22)
        Me.cmdResourcePaste.Text = "Paste resource details from clipboard"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'cmdResourceAdd
        '
        Me.cmdResourceAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdResourceAdd.Image = CType(resources.GetObject("cmdResourceAdd.Image"), System.Drawing.Image)
        Me.cmdResourceAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdResourceAdd.Name = "cmdResourceAdd"
        Me.cmdResourceAdd.Size = New System.Drawing.Size(23, 22)
        Me.cmdResourceAdd.Text = "Add contact to current meeting (Ctrl+A)"
        Me.cmdResourceAdd.Visible = False
        '
        'cmdResourceAddBookmarked
        '
        Me.cmdResourceAddBookmarked.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdResourceAddBookmarked.Image = CType(resources.GetObject("cmdResourceAddBookmarked.Image"), System.Drawing.Image)
        Me.cmdResourceAddBookmarked.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdResourceAddBookmarked.Name = "cmdResourceAddBookmarked"
        Me.cmdResourceAddBookmarked.Size = New System.Drawing.Size(23, 22)
        Me.cmdResourceAddBookmarked.Text = "Add bookmarked contacts to current meeting"
        Me.cmdResourceAddBookmarked.Visible = False
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator23.Visible = False
        '
        'cmdResourceSpellCheck
        '
        Me.cmdResourceSpellCheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdResourceSpellCheck.Image = CType(resources.GetObject("cmdResourceSpellCheck.Image"), System.Drawing.Image)
        Me.cmdResourceSpellCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdResourceSpellCheck.Name = "cmdResourceSpellCheck"
        Me.cmdResourceSpellCheck.Size = New System.Drawing.Size(23, 22)
        Me.cmdResourceSpellCheck.Text = "Check spelling (F7)"
        '
        'cmdResourceAttach
        '
        Me.cmdResourceAttach.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdResourceAttach.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuResourceAttachAddNew, Me.mnuResourceAttachSep})
        Me.cmdResourceAttach.Image = CType(resources.GetObject("cmdResourceAttach.Image"), System.Drawing.Image)
        Me.cmdResourceAttach.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdResourceAttach.Name = "cmdResourceAttach"
        Me.cmdResourceAttach.Size = New System.Drawing.Size(29, 22)
        Me.cmdResourceAttach.Text = "Attach files"
        '
        'mnuResourceAttachAddNew
        '
        Me.mnuResourceAttachAddNew.Image = CType(resources.GetObject("mnuResourceAttachAddNew.Image"), System.Drawing.Image)
        Me.mnuResourceAttachAddNew.Name = "mnuResourceAttachAddNew"
        Me.mnuResourceAttachAddNew.Size = New System.Drawing.Size(186, 22)
        Me.mnuResourceAttachAddNew.Text = "Add new attachment..."
        '
        'mnuResourceAttachSep
        '
        Me.mnuResourceAttachSep.Name = "mnuResourceAttachSep"
        Me.mnuResourceAttachSep.Size = New System.Drawing.Size(183, 6)
        '
        'lblHideMeetingDetails3
        '
        Me.lblHideMeetingDetails3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHideMeetingDetails3.AutoSize = True
        Me.lblHideMeetingDetails3.BackColor = System.Drawing.Color.Black
        Me.lblHideMeetingDetails3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblHideMeetingDetails3.ForeColor = System.Drawing.Color.White
        Me.lblHideMeetingDetails3.Image = CType(resources.GetObject("lblHideMeetingDetails3.Image"), System.Drawing.Image)
        Me.lblHideMeetingDetails3.Location = New System.Drawing.Point(494, 4)
        Me.lblHideMeetingDetails3.Name = "lblHideMeetingDetails3"
        Me.lblHideMeetingDetails3.Size = New System.Drawing.Size(19, 13)
        Me.lblHideMeetingDetails3.TabIndex = 1
        Me.lblHideMeetingDetails3.Text = "    "
        '
        'lblResourceTitle
        '
        Me.lblResourceTitle.BackColor = System.Drawing.Color.Olive
        Me.lblResourceTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblResourceTitle.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResourceTitle.ForeColor = System.Drawing.Color.White
        Me.lblResourceTitle.Location = New System.Drawing.Point(2, 2)
        Me.lblResourceTitle.Name = "lblResourceTitle"
        Me.lblResourceTitle.Size = New System.Drawing.Size(516, 20)
        Me.lblResourceTitle.TabIndex = 0
        Me.lblResourceTitle.Text = "Resource"
        Me.lblResourceTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmResource
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(520, 447)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlResource)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmResource"
        Me.ShowInTaskbar = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlResource.ResumeLayout(False)
        Me.pnlResource.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tbrResource.ResumeLayout(False)
        Me.tbrResource.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlResource As System.Windows.Forms.Panel
    Public WithEvents txtResourceDescription As ctlTextBoxPlus
    Friend WithEvents dtpNextMaint As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpLastMaint As System.Windows.Forms.DateTimePicker
    Friend WithEvents lstResourceContacts As LANBEZA.ctlListBoxPlus
    Public WithEvents lblInfo45 As System.Windows.Forms.Label
    Public WithEvents txtResourceNotes As ctlTextBoxPlus
    Public WithEvents lblInfo44 As System.Windows.Forms.Label
    Public WithEvents lblInfo43 As System.Windows.Forms.Label
    Public WithEvents txtCopies As ctlTextBoxPlus
    Public WithEvents txtSerial As ctlTextBoxPlus
    Public WithEvents lblInfo42 As System.Windows.Forms.Label
    Public WithEvents txtCost As ctlTextBoxPlus
    Public WithEvents lblInfo41 As System.Windows.Forms.Label
    Public WithEvents lblInfo40 As System.Windows.Forms.Label
    Public WithEvents lblInfo39 As System.Windows.Forms.Label
    Public WithEvents lblInfo38 As System.Windows.Forms.Label
    Friend WithEvents dtpPurchased As System.Windows.Forms.DateTimePicker
    Public WithEvents lblInfo37 As System.Windows.Forms.Label
    Friend WithEvents cboResourceType As System.Windows.Forms.ComboBox
    Public WithEvents lblInfo36 As System.Windows.Forms.Label
    Friend WithEvents tbrResource As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdResourceNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdResourceSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdResourceDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdResourceGrouping As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuResourceGroupAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResourceGroupSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdResourceBookmark As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdResourceAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdResourceAddBookmarked As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdResourceAttach As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuResourceAttachAddNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResourceAttachSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblHideMeetingDetails3 As System.Windows.Forms.Label
    Friend WithEvents lblResourceTitle As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdResourceSpellCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdResourceCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdResourcePaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lnkEditHeldBy As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
