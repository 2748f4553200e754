<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomMessages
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomMessages))
        Dim FontInfo2 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Dim FontInfo3 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Dim FontInfo4 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.pnlList = New LANBEZA.ctlCustomPanel()
        Me.lstItems = New System.Windows.Forms.ListBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.CtlCustomPanel1 = New LANBEZA.ctlCustomPanel()
        Me.tabDetails = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.txtBackgrounds = New LANBEZA.ctlTextBoxPlus()
        Me.txtName = New LANBEZA.ctlTextBoxPlus()
        Me.txtSubTitle = New LANBEZA.ctlTextBoxPlus()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTitle = New LANBEZA.ctlTextBoxPlus()
        Me.txtMessage = New LANBEZA.ctlTextBoxPlus()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tabOther = New System.Windows.Forms.TabPage()
        Me.ctlFontCustomSubtitle = New LANBEZA.ctlFontSelector()
        Me.cmdColourCustomSubtitle = New System.Windows.Forms.Button()
        Me.pbColourCustomSubtitle = New System.Windows.Forms.PictureBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.pbColourCustom = New System.Windows.Forms.PictureBox()
        Me.cmdColourCustom = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdColourCustomTitle = New System.Windows.Forms.Button()
        Me.pbColourCustomTitle = New System.Windows.Forms.PictureBox()
        Me.Lavel10 = New System.Windows.Forms.Label()
        Me.chkBackgroundDefaults = New System.Windows.Forms.CheckBox()
        Me.ctlFontCustom = New LANBEZA.ctlFontSelector()
        Me.ctlFontCustomTitle = New LANBEZA.ctlFontSelector()
        Me.ctlBack = New LANBEZA.ctlBackground()
        Me.ctlOptions = New LANBEZA.ctlMessageOptions()
        Me.tabInclude = New System.Windows.Forms.TabPage()
        Me.pnlItemRules = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboFreq = New System.Windows.Forms.ComboBox()
        Me.cboItems = New System.Windows.Forms.ComboBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.cboRuleType = New System.Windows.Forms.ComboBox()
        Me.lblRule = New System.Windows.Forms.Label()
        Me.chkInclude = New System.Windows.Forms.CheckBox()
        Me.cboMeetingTypes = New System.Windows.Forms.ComboBox()
        Me.lblMeetingType = New System.Windows.Forms.Label()
        Me.tbrCommands = New System.Windows.Forms.ToolStrip()
        Me.cmdNew = New System.Windows.Forms.ToolStripButton()
        Me.cmdSave = New System.Windows.Forms.ToolStripButton()
        Me.cmdDelete = New System.Windows.Forms.ToolStripButton()
        Me.cmdExport = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnuExportCurrent = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdImport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdEmail = New System.Windows.Forms.ToolStripButton()
        Me.lblDetails = New System.Windows.Forms.Label()
        Me.pnlPreview = New LANBEZA.ctlCustomPanel()
        Me.lblItemSelection = New System.Windows.Forms.Label()
        Me.scrPreview = New System.Windows.Forms.VScrollBar()
        Me.lblSampleHeader = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuBackgrounds = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuBackgroundSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBackgroundClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBackgroundDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBackgroundMessageDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBackgroundAllDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBackgroundMessageClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBackgroundClearDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBackgroundClearGlobal = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlList.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.CtlCustomPanel1.SuspendLayout()
        Me.tabDetails.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabOther.SuspendLayout()
        CType(Me.pbColourCustomSubtitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbColourCustom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbColourCustomTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabInclude.SuspendLayout()
        Me.pnlItemRules.SuspendLayout()
        Me.tbrCommands.SuspendLayout()
        Me.pnlPreview.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuBackgrounds.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlList)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(862, 380)
        Me.SplitContainer1.SplitterDistance = 208
        Me.SplitContainer1.TabIndex = 0
        '
        'pnlList
        '
        Me.pnlList.BackColor = System.Drawing.Color.Transparent
        Me.pnlList.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlList.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlList.Controls.Add(Me.lstItems)
        Me.pnlList.Controls.Add(Me.Label7)
        Me.pnlList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlList.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlList.Location = New System.Drawing.Point(0, 0)
        Me.pnlList.Name = "pnlList"
        Me.pnlList.Size = New System.Drawing.Size(208, 380)
        Me.pnlList.TabIndex = 4
        '
        'lstItems
        '
        Me.lstItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstItems.FormattingEnabled = True
        Me.lstItems.IntegralHeight = False
        Me.lstItems.Location = New System.Drawing.Point(0, 21)
        Me.lstItems.Name = "lstItems"
        Me.lstItems.Size = New System.Drawing.Size(208, 359)
        Me.lstItems.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.SteelBlue
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(208, 21)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Available messages"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.CtlCustomPanel1)
        Me.SplitContainer2.Panel1MinSize = 0
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.pnlPreview)
        Me.SplitContainer2.Panel2MinSize = 320
        Me.SplitContainer2.Size = New System.Drawing.Size(650, 380)
        Me.SplitContainer2.SplitterDistance = 326
        Me.SplitContainer2.TabIndex = 0
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel1.Controls.Add(Me.tabDetails)
        Me.CtlCustomPanel1.Controls.Add(Me.tbrCommands)
        Me.CtlCustomPanel1.Controls.Add(Me.lblDetails)
        Me.CtlCustomPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(0, 0)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(326, 380)
        Me.CtlCustomPanel1.TabIndex = 21
        '
        'tabDetails
        '
        Me.tabDetails.Controls.Add(Me.tabGeneral)
        Me.tabDetails.Controls.Add(Me.tabOther)
        Me.tabDetails.Controls.Add(Me.tabInclude)
        Me.tabDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabDetails.Location = New System.Drawing.Point(0, 46)
        Me.tabDetails.Name = "tabDetails"
        Me.tabDetails.SelectedIndex = 0
        Me.tabDetails.Size = New System.Drawing.Size(326, 334)
        Me.tabDetails.TabIndex = 20
        '
        'tabGeneral
        '
        Me.tabGeneral.BackColor = System.Drawing.SystemColors.Control
        Me.tabGeneral.Controls.Add(Me.txtBackgrounds)
        Me.tabGeneral.Controls.Add(Me.txtName)
        Me.tabGeneral.Controls.Add(Me.txtSubTitle)
        Me.tabGeneral.Controls.Add(Me.Label3)
        Me.tabGeneral.Controls.Add(Me.Label4)
        Me.tabGeneral.Controls.Add(Me.txtTitle)
        Me.tabGeneral.Controls.Add(Me.txtMessage)
        Me.tabGeneral.Controls.Add(Me.Label2)
        Me.tabGeneral.Controls.Add(Me.Label1)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(318, 308)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General settings"
        '
        'txtBackgrounds
        '
        Me.txtBackgrounds.BibleReference = False
        Me.txtBackgrounds.DataFieldName = Nothing
        Me.txtBackgrounds.DateField = False
        Me.txtBackgrounds.Key = False
        Me.txtBackgrounds.Location = New System.Drawing.Point(28, 191)
        Me.txtBackgrounds.Name = "txtBackgrounds"
        Me.txtBackgrounds.NumberField = False
        Me.txtBackgrounds.Size = New System.Drawing.Size(100, 21)
        Me.txtBackgrounds.TabIndex = 52
        Me.txtBackgrounds.UseKeyboardShortCuts = True
        Me.txtBackgrounds.Visible = False
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.BibleReference = False
        Me.txtName.DataFieldName = Nothing
        Me.txtName.DateField = False
        Me.txtName.Key = False
        Me.txtName.Location = New System.Drawing.Point(67, 5)
        Me.txtName.Name = "txtName"
        Me.txtName.NumberField = False
        Me.txtName.Size = New System.Drawing.Size(249, 21)
        Me.txtName.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.txtName, "The name of the custom message")
        Me.txtName.UseKeyboardShortCuts = True
        '
        'txtSubTitle
        '
        Me.txtSubTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubTitle.BibleReference = False
        Me.txtSubTitle.DataFieldName = Nothing
        Me.txtSubTitle.DateField = False
        Me.txtSubTitle.Key = False
        Me.txtSubTitle.Location = New System.Drawing.Point(67, 50)
        Me.txtSubTitle.Name = "txtSubTitle"
        Me.txtSubTitle.NumberField = False
        Me.txtSubTitle.Size = New System.Drawing.Size(249, 21)
        Me.txtSubTitle.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.txtSubTitle, "If a subtitle is to be displayed with the message, enter it here.")
        Me.txtSubTitle.UseKeyboardShortCuts = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Subtitle"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Content"
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.BibleReference = False
        Me.txtTitle.DataFieldName = Nothing
        Me.txtTitle.DateField = False
        Me.txtTitle.Key = False
        Me.txtTitle.Location = New System.Drawing.Point(67, 31)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.NumberField = False
        Me.txtTitle.Size = New System.Drawing.Size(249, 21)
        Me.txtTitle.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.txtTitle, "If a title is to be display with this message, enter it here.")
        Me.txtTitle.UseKeyboardShortCuts = True
        '
        'txtMessage
        '
        Me.txtMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMessage.BibleReference = False
        Me.txtMessage.DataFieldName = Nothing
        Me.txtMessage.DateField = False
        Me.txtMessage.Key = False
        Me.txtMessage.Location = New System.Drawing.Point(67, 76)
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.NumberField = False
        Me.txtMessage.Size = New System.Drawing.Size(249, 229)
        Me.txtMessage.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.txtMessage, "The main body of the message.")
        Me.txtMessage.UseKeyboardShortCuts = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Title"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Name"
        '
        'tabOther
        '
        Me.tabOther.BackColor = System.Drawing.SystemColors.Control
        Me.tabOther.Controls.Add(Me.ctlFontCustomSubtitle)
        Me.tabOther.Controls.Add(Me.cmdColourCustomSubtitle)
        Me.tabOther.Controls.Add(Me.pbColourCustomSubtitle)
        Me.tabOther.Controls.Add(Me.Label17)
        Me.tabOther.Controls.Add(Me.pbColourCustom)
        Me.tabOther.Controls.Add(Me.cmdColourCustom)
        Me.tabOther.Controls.Add(Me.Label9)
        Me.tabOther.Controls.Add(Me.cmdColourCustomTitle)
        Me.tabOther.Controls.Add(Me.pbColourCustomTitle)
        Me.tabOther.Controls.Add(Me.Lavel10)
        Me.tabOther.Controls.Add(Me.chkBackgroundDefaults)
        Me.tabOther.Controls.Add(Me.ctlFontCustom)
        Me.tabOther.Controls.Add(Me.ctlFontCustomTitle)
        Me.tabOther.Controls.Add(Me.ctlBack)
        Me.tabOther.Controls.Add(Me.ctlOptions)
        Me.tabOther.Location = New System.Drawing.Point(4, 22)
        Me.tabOther.Name = "tabOther"
        Me.tabOther.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOther.Size = New System.Drawing.Size(318, 308)
        Me.tabOther.TabIndex = 1
        Me.tabOther.Text = "Font/background settings"
        '
        'ctlFontCustomSubtitle
        '
        Me.ctlFontCustomSubtitle.BackgroundImage = CType(resources.GetObject("ctlFontCustomSubtitle.BackgroundImage"), System.Drawing.Image)
        Me.ctlFontCustomSubtitle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlFontCustomSubtitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlFontCustomSubtitle.DefaultFontControl = Nothing
        Me.ctlFontCustomSubtitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlFontCustomSubtitle.FontInfo = FontInfo2
        Me.ctlFontCustomSubtitle.FontName = "(default)"
        Me.ctlFontCustomSubtitle.Location = New System.Drawing.Point(157, 118)
        Me.ctlFontCustomSubtitle.Name = "ctlFontCustomSubtitle"
        Me.ctlFontCustomSubtitle.Outline = False
        Me.ctlFontCustomSubtitle.Shadow = False
        Me.ctlFontCustomSubtitle.Size = New System.Drawing.Size(147, 21)
        Me.ctlFontCustomSubtitle.TabIndex = 69
        '
        'cmdColourCustomSubtitle
        '
        Me.cmdColourCustomSubtitle.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColourCustomSubtitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColourCustomSubtitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColourCustomSubtitle.Image = CType(resources.GetObject("cmdColourCustomSubtitle.Image"), System.Drawing.Image)
        Me.cmdColourCustomSubtitle.Location = New System.Drawing.Point(121, 118)
        Me.cmdColourCustomSubtitle.Name = "cmdColourCustomSubtitle"
        Me.cmdColourCustomSubtitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColourCustomSubtitle.Size = New System.Drawing.Size(27, 21)
        Me.cmdColourCustomSubtitle.TabIndex = 68
        Me.cmdColourCustomSubtitle.Text = "…"
        Me.cmdColourCustomSubtitle.UseVisualStyleBackColor = True
        '
        'pbColourCustomSubtitle
        '
        Me.pbColourCustomSubtitle.BackColor = System.Drawing.SystemColors.Window
        Me.pbColourCustomSubtitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbColourCustomSubtitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbColourCustomSubtitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbColourCustomSubtitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbColourCustomSubtitle.Location = New System.Drawing.Point(81, 118)
        Me.pbColourCustomSubtitle.Name = "pbColourCustomSubtitle"
        Me.pbColourCustomSubtitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbColourCustomSubtitle.Size = New System.Drawing.Size(39, 21)
        Me.pbColourCustomSubtitle.TabIndex = 75
        Me.pbColourCustomSubtitle.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(8, 122)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(43, 13)
        Me.Label17.TabIndex = 74
        Me.Label17.Text = "Subtitle"
        '
        'pbColourCustom
        '
        Me.pbColourCustom.BackColor = System.Drawing.SystemColors.Window
        Me.pbColourCustom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbColourCustom.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbColourCustom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbColourCustom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbColourCustom.Location = New System.Drawing.Point(81, 138)
        Me.pbColourCustom.Name = "pbColourCustom"
        Me.pbColourCustom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbColourCustom.Size = New System.Drawing.Size(39, 21)
        Me.pbColourCustom.TabIndex = 73
        Me.pbColourCustom.TabStop = False
        '
        'cmdColourCustom
        '
        Me.cmdColourCustom.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColourCustom.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColourCustom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColourCustom.Image = CType(resources.GetObject("cmdColourCustom.Image"), System.Drawing.Image)
        Me.cmdColourCustom.Location = New System.Drawing.Point(121, 138)
        Me.cmdColourCustom.Name = "cmdColourCustom"
        Me.cmdColourCustom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColourCustom.Size = New System.Drawing.Size(27, 21)
        Me.cmdColourCustom.TabIndex = 70
        Me.cmdColourCustom.Text = "…"
        Me.cmdColourCustom.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 142)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(46, 13)
        Me.Label9.TabIndex = 65
        Me.Label9.Text = "Content"
        '
        'cmdColourCustomTitle
        '
        Me.cmdColourCustomTitle.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColourCustomTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColourCustomTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColourCustomTitle.Image = CType(resources.GetObject("cmdColourCustomTitle.Image"), System.Drawing.Image)
        Me.cmdColourCustomTitle.Location = New System.Drawing.Point(121, 98)
        Me.cmdColourCustomTitle.Name = "cmdColourCustomTitle"
        Me.cmdColourCustomTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColourCustomTitle.Size = New System.Drawing.Size(27, 21)
        Me.cmdColourCustomTitle.TabIndex = 66
        Me.cmdColourCustomTitle.Text = "…"
        Me.cmdColourCustomTitle.UseVisualStyleBackColor = True
        '
        'pbColourCustomTitle
        '
        Me.pbColourCustomTitle.BackColor = System.Drawing.SystemColors.Window
        Me.pbColourCustomTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbColourCustomTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbColourCustomTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbColourCustomTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbColourCustomTitle.Location = New System.Drawing.Point(81, 98)
        Me.pbColourCustomTitle.Name = "pbColourCustomTitle"
        Me.pbColourCustomTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbColourCustomTitle.Size = New System.Drawing.Size(39, 21)
        Me.pbColourCustomTitle.TabIndex = 72
        Me.pbColourCustomTitle.TabStop = False
        '
        'Lavel10
        '
        Me.Lavel10.AutoSize = True
        Me.Lavel10.BackColor = System.Drawing.SystemColors.Control
        Me.Lavel10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lavel10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lavel10.Location = New System.Drawing.Point(8, 102)
        Me.Lavel10.Name = "Lavel10"
        Me.Lavel10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lavel10.Size = New System.Drawing.Size(27, 13)
        Me.Lavel10.TabIndex = 64
        Me.Lavel10.Text = "Title"
        '
        'chkBackgroundDefaults
        '
        Me.chkBackgroundDefaults.AutoSize = True
        Me.chkBackgroundDefaults.Checked = True
        Me.chkBackgroundDefaults.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBackgroundDefaults.Location = New System.Drawing.Point(81, 171)
        Me.chkBackgroundDefaults.Name = "chkBackgroundDefaults"
        Me.chkBackgroundDefaults.Size = New System.Drawing.Size(181, 17)
        Me.chkBackgroundDefaults.TabIndex = 56
        Me.chkBackgroundDefaults.Text = "Use default background settings"
        Me.chkBackgroundDefaults.UseVisualStyleBackColor = True
        '
        'ctlFontCustom
        '
        Me.ctlFontCustom.BackgroundImage = CType(resources.GetObject("ctlFontCustom.BackgroundImage"), System.Drawing.Image)
        Me.ctlFontCustom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlFontCustom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlFontCustom.DefaultFontControl = Nothing
        Me.ctlFontCustom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlFontCustom.FontInfo = FontInfo3
        Me.ctlFontCustom.FontName = "(default)"
        Me.ctlFontCustom.Location = New System.Drawing.Point(157, 138)
        Me.ctlFontCustom.Name = "ctlFontCustom"
        Me.ctlFontCustom.Outline = False
        Me.ctlFontCustom.Shadow = False
        Me.ctlFontCustom.Size = New System.Drawing.Size(147, 21)
        Me.ctlFontCustom.TabIndex = 71
        '
        'ctlFontCustomTitle
        '
        Me.ctlFontCustomTitle.BackgroundImage = CType(resources.GetObject("ctlFontCustomTitle.BackgroundImage"), System.Drawing.Image)
        Me.ctlFontCustomTitle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlFontCustomTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlFontCustomTitle.DefaultFontControl = Nothing
        Me.ctlFontCustomTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlFontCustomTitle.FontInfo = FontInfo4
        Me.ctlFontCustomTitle.FontName = "(default)"
        Me.ctlFontCustomTitle.Location = New System.Drawing.Point(157, 98)
        Me.ctlFontCustomTitle.Name = "ctlFontCustomTitle"
        Me.ctlFontCustomTitle.Outline = False
        Me.ctlFontCustomTitle.Shadow = False
        Me.ctlFontCustomTitle.Size = New System.Drawing.Size(147, 21)
        Me.ctlFontCustomTitle.TabIndex = 67
        '
        'ctlBack
        '
        Me.ctlBack.BackgroundColor = -2147483643
        Me.ctlBack.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlBack.GradientColor = -2147483643
        Me.ctlBack.GradientDirection = LANBEZA.ColourShadeDirection.Vertical
        Me.ctlBack.ImageFile = ""
        Me.ctlBack.Location = New System.Drawing.Point(5, 191)
        Me.ctlBack.Name = "ctlBack"
        Me.ctlBack.ShowImage = False
        Me.ctlBack.Size = New System.Drawing.Size(247, 107)
        Me.ctlBack.TabIndex = 55
        Me.ctlBack.Visible = False
        '
        'ctlOptions
        '
        Me.ctlOptions.Animate = False
        Me.ctlOptions.AnimateEnabled = True
        Me.ctlOptions.AutoAdvance = False
        Me.ctlOptions.AutoAdvanceTime = 1
        Me.ctlOptions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlOptions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlOptions.Location = New System.Drawing.Point(81, 6)
        Me.ctlOptions.Loop = False
        Me.ctlOptions.Name = "ctlOptions"
        Me.ctlOptions.Size = New System.Drawing.Size(173, 83)
        Me.ctlOptions.TabIndex = 54
        '
        'tabInclude
        '
        Me.tabInclude.BackColor = System.Drawing.SystemColors.Control
        Me.tabInclude.Controls.Add(Me.pnlItemRules)
        Me.tabInclude.Controls.Add(Me.lblDescription)
        Me.tabInclude.Controls.Add(Me.cboRuleType)
        Me.tabInclude.Controls.Add(Me.lblRule)
        Me.tabInclude.Controls.Add(Me.chkInclude)
        Me.tabInclude.Controls.Add(Me.cboMeetingTypes)
        Me.tabInclude.Controls.Add(Me.lblMeetingType)
        Me.tabInclude.Location = New System.Drawing.Point(4, 22)
        Me.tabInclude.Name = "tabInclude"
        Me.tabInclude.Padding = New System.Windows.Forms.Padding(3)
        Me.tabInclude.Size = New System.Drawing.Size(318, 308)
        Me.tabInclude.TabIndex = 2
        Me.tabInclude.Text = "Include"
        '
        'pnlItemRules
        '
        Me.pnlItemRules.Controls.Add(Me.Label8)
        Me.pnlItemRules.Controls.Add(Me.Label6)
        Me.pnlItemRules.Controls.Add(Me.Label5)
        Me.pnlItemRules.Controls.Add(Me.cboFreq)
        Me.pnlItemRules.Controls.Add(Me.cboItems)
        Me.pnlItemRules.Location = New System.Drawing.Point(59, 53)
        Me.pnlItemRules.Name = "pnlItemRules"
        Me.pnlItemRules.Size = New System.Drawing.Size(231, 51)
        Me.pnlItemRules.TabIndex = 7
        Me.pnlItemRules.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(65, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(23, 13)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "the"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(23, 31)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "of item type"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(151, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "occurrence"
        '
        'cboFreq
        '
        Me.cboFreq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFreq.FormattingEnabled = True
        Me.cboFreq.Location = New System.Drawing.Point(94, 3)
        Me.cboFreq.Name = "cboFreq"
        Me.cboFreq.Size = New System.Drawing.Size(51, 21)
        Me.cboFreq.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cboFreq, "The position of the item")
        '
        'cboItems
        '
        Me.cboItems.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboItems.FormattingEnabled = True
        Me.cboItems.Location = New System.Drawing.Point(94, 28)
        Me.cboItems.Name = "cboItems"
        Me.cboItems.Size = New System.Drawing.Size(121, 21)
        Me.cboItems.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cboItems, "The type of item to search for")
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(56, 208)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(262, 93)
        Me.lblDescription.TabIndex = 5
        '
        'cboRuleType
        '
        Me.cboRuleType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRuleType.FormattingEnabled = True
        Me.cboRuleType.Items.AddRange(New Object() {"At start", "At end", "Before...", "After..."})
        Me.cboRuleType.Location = New System.Drawing.Point(59, 29)
        Me.cboRuleType.Name = "cboRuleType"
        Me.cboRuleType.Size = New System.Drawing.Size(80, 21)
        Me.cboRuleType.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cboRuleType, "The type of rule to use when including this message")
        Me.cboRuleType.Visible = False
        '
        'lblRule
        '
        Me.lblRule.AutoSize = True
        Me.lblRule.Location = New System.Drawing.Point(6, 32)
        Me.lblRule.Name = "lblRule"
        Me.lblRule.Size = New System.Drawing.Size(28, 13)
        Me.lblRule.TabIndex = 1
        Me.lblRule.Text = "Rule"
        Me.lblRule.Visible = False
        '
        'chkInclude
        '
        Me.chkInclude.AutoSize = True
        Me.chkInclude.Location = New System.Drawing.Point(59, 6)
        Me.chkInclude.Name = "chkInclude"
        Me.chkInclude.Size = New System.Drawing.Size(172, 17)
        Me.chkInclude.TabIndex = 0
        Me.chkInclude.Text = "Include message automatically"
        Me.chkInclude.UseVisualStyleBackColor = True
        '
        'cboMeetingTypes
        '
        Me.cboMeetingTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMeetingTypes.FormattingEnabled = True
        Me.cboMeetingTypes.Location = New System.Drawing.Point(153, 106)
        Me.cboMeetingTypes.Name = "cboMeetingTypes"
        Me.cboMeetingTypes.Size = New System.Drawing.Size(121, 21)
        Me.cboMeetingTypes.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cboMeetingTypes, "The type of meeting this rule will apply to")
        Me.cboMeetingTypes.Visible = False
        '
        'lblMeetingType
        '
        Me.lblMeetingType.AutoSize = True
        Me.lblMeetingType.Location = New System.Drawing.Point(66, 109)
        Me.lblMeetingType.Name = "lblMeetingType"
        Me.lblMeetingType.Size = New System.Drawing.Size(81, 13)
        Me.lblMeetingType.TabIndex = 10
        Me.lblMeetingType.Text = "in meeting type"
        Me.lblMeetingType.Visible = False
        '
        'tbrCommands
        '
        Me.tbrCommands.AutoSize = False
        Me.tbrCommands.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrCommands.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrCommands.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdNew, Me.cmdSave, Me.cmdDelete, Me.cmdExport, Me.cmdImport, Me.ToolStripSeparator1, Me.cmdEmail})
        Me.tbrCommands.Location = New System.Drawing.Point(0, 21)
        Me.tbrCommands.Name = "tbrCommands"
        Me.tbrCommands.Size = New System.Drawing.Size(326, 25)
        Me.tbrCommands.TabIndex = 19
        Me.tbrCommands.Text = "ToolStrip1"
        '
        'cmdNew
        '
        Me.cmdNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdNew.Image = CType(resources.GetObject("cmdNew.Image"), System.Drawing.Image)
        Me.cmdNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(23, 22)
        Me.cmdNew.Text = "New custom message"
        Me.cmdNew.ToolTipText = "New custom message (Ctrl+N)"
        '
        'cmdSave
        '
        Me.cmdSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(23, 22)
        Me.cmdSave.Text = "Save custom message"
        Me.cmdSave.ToolTipText = "Save custom message (Ctrl+S)"
        '
        'cmdDelete
        '
        Me.cmdDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdDelete.Image = CType(resources.GetObject("cmdDelete.Image"), System.Drawing.Image)
        Me.cmdDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(23, 22)
        Me.cmdDelete.Text = "Delete custom message"
        Me.cmdDelete.ToolTipText = "Delete custom message (Ctrl+D)"
        '
        'cmdExport
        '
        Me.cmdExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExportCurrent, Me.mnuExportAll})
        Me.cmdExport.Image = CType(resources.GetObject("cmdExport.Image"), System.Drawing.Image)
        Me.cmdExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(29, 22)
        Me.cmdExport.Text = "ToolStripDropDownButton1"
        '
        'mnuExportCurrent
        '
        Me.mnuExportCurrent.Name = "mnuExportCurrent"
        Me.mnuExportCurrent.Size = New System.Drawing.Size(189, 22)
        Me.mnuExportCurrent.Text = "Export current message"
        '
        'mnuExportAll
        '
        Me.mnuExportAll.Name = "mnuExportAll"
        Me.mnuExportAll.Size = New System.Drawing.Size(189, 22)
        Me.mnuExportAll.Text = "Export all messages"
        '
        'cmdImport
        '
        Me.cmdImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdImport.Image = CType(resources.GetObject("cmdImport.Image"), System.Drawing.Image)
        Me.cmdImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(23, 22)
        Me.cmdImport.Text = "Import custom messages"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'cmdEmail
        '
        Me.cmdEmail.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdEmail.Image = CType(resources.GetObject("cmdEmail.Image"), System.Drawing.Image)
        Me.cmdEmail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdEmail.Name = "cmdEmail"
        Me.cmdEmail.Size = New System.Drawing.Size(23, 22)
        Me.cmdEmail.Text = "Email custom message"
        Me.cmdEmail.ToolTipText = "Email custom message (F8)"
        '
        'lblDetails
        '
        Me.lblDetails.BackColor = System.Drawing.Color.SteelBlue
        Me.lblDetails.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDetails.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDetails.ForeColor = System.Drawing.Color.White
        Me.lblDetails.Location = New System.Drawing.Point(0, 0)
        Me.lblDetails.Name = "lblDetails"
        Me.lblDetails.Size = New System.Drawing.Size(326, 21)
        Me.lblDetails.TabIndex = 2
        Me.lblDetails.Text = "Details"
        Me.lblDetails.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlPreview
        '
        Me.pnlPreview.BackColor = System.Drawing.Color.Transparent
        Me.pnlPreview.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlPreview.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPreview.Controls.Add(Me.lblItemSelection)
        Me.pnlPreview.Controls.Add(Me.scrPreview)
        Me.pnlPreview.Controls.Add(Me.lblSampleHeader)
        Me.pnlPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPreview.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlPreview.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlPreview.Location = New System.Drawing.Point(0, 0)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Size = New System.Drawing.Size(320, 380)
        Me.pnlPreview.TabIndex = 3
        '
        'lblItemSelection
        '
        Me.lblItemSelection.BackColor = System.Drawing.Color.Red
        Me.lblItemSelection.Location = New System.Drawing.Point(17, 34)
        Me.lblItemSelection.Name = "lblItemSelection"
        Me.lblItemSelection.Size = New System.Drawing.Size(116, 53)
        Me.lblItemSelection.TabIndex = 4
        Me.lblItemSelection.Visible = False
        '
        'scrPreview
        '
        Me.scrPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.scrPreview.LargeChange = 101
        Me.scrPreview.Location = New System.Drawing.Point(300, 21)
        Me.scrPreview.Name = "scrPreview"
        Me.scrPreview.Size = New System.Drawing.Size(19, 358)
        Me.scrPreview.SmallChange = 10
        Me.scrPreview.TabIndex = 3
        Me.scrPreview.Visible = False
        '
        'lblSampleHeader
        '
        Me.lblSampleHeader.BackColor = System.Drawing.Color.SteelBlue
        Me.lblSampleHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSampleHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSampleHeader.ForeColor = System.Drawing.Color.White
        Me.lblSampleHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblSampleHeader.Name = "lblSampleHeader"
        Me.lblSampleHeader.Size = New System.Drawing.Size(320, 21)
        Me.lblSampleHeader.TabIndex = 2
        Me.lblSampleHeader.Text = "Preview"
        Me.lblSampleHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'mnuBackgrounds
        '
        Me.mnuBackgrounds.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuBackgrounds.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBackgroundSet, Me.mnuBackgroundClear, Me.mnuBackgroundDefault, Me.ToolStripMenuItem1, Me.mnuBackgroundMessageDefault, Me.mnuBackgroundAllDefault, Me.ToolStripMenuItem2, Me.mnuBackgroundMessageClear, Me.mnuBackgroundClearDefault, Me.mnuBackgroundClearGlobal})
        Me.mnuBackgrounds.Name = "mnuBackgrounds"
        Me.mnuBackgrounds.Size = New System.Drawing.Size(294, 192)
        '
        'mnuBackgroundSet
        '
        Me.mnuBackgroundSet.Image = CType(resources.GetObject("mnuBackgroundSet.Image"), System.Drawing.Image)
        Me.mnuBackgroundSet.Name = "mnuBackgroundSet"
        Me.mnuBackgroundSet.Size = New System.Drawing.Size(293, 22)
        Me.mnuBackgroundSet.Text = "Set background image..."
        '
        'mnuBackgroundClear
        '
        Me.mnuBackgroundClear.Image = CType(resources.GetObject("mnuBackgroundClear.Image"), System.Drawing.Image)
        Me.mnuBackgroundClear.Name = "mnuBackgroundClear"
        Me.mnuBackgroundClear.Size = New System.Drawing.Size(293, 22)
        Me.mnuBackgroundClear.Text = "Clear background image"
        '
        'mnuBackgroundDefault
        '
        Me.mnuBackgroundDefault.Name = "mnuBackgroundDefault"
        Me.mnuBackgroundDefault.Size = New System.Drawing.Size(293, 22)
        Me.mnuBackgroundDefault.Text = "Use default background"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(290, 6)
        '
        'mnuBackgroundMessageDefault
        '
        Me.mnuBackgroundMessageDefault.Name = "mnuBackgroundMessageDefault"
        Me.mnuBackgroundMessageDefault.Size = New System.Drawing.Size(293, 22)
        Me.mnuBackgroundMessageDefault.Text = "Set background as default for this message"
        '
        'mnuBackgroundAllDefault
        '
        Me.mnuBackgroundAllDefault.Name = "mnuBackgroundAllDefault"
        Me.mnuBackgroundAllDefault.Size = New System.Drawing.Size(293, 22)
        Me.mnuBackgroundAllDefault.Text = "Set background as default for all messages"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(290, 6)
        '
        'mnuBackgroundMessageClear
        '
        Me.mnuBackgroundMessageClear.Name = "mnuBackgroundMessageClear"
        Me.mnuBackgroundMessageClear.Size = New System.Drawing.Size(293, 22)
        Me.mnuBackgroundMessageClear.Text = "Clear all background images on this message"
        '
        'mnuBackgroundClearDefault
        '
        Me.mnuBackgroundClearDefault.Name = "mnuBackgroundClearDefault"
        Me.mnuBackgroundClearDefault.Size = New System.Drawing.Size(293, 22)
        Me.mnuBackgroundClearDefault.Text = "Clear default background image for messages"
        '
        'mnuBackgroundClearGlobal
        '
        Me.mnuBackgroundClearGlobal.Name = "mnuBackgroundClearGlobal"
        Me.mnuBackgroundClearGlobal.Size = New System.Drawing.Size(293, 22)
        Me.mnuBackgroundClearGlobal.Text = "Clear global default background image"
        '
        'frmCustomMessages
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(862, 380)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(862, 396)
        Me.Name = "frmCustomMessages"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Custom Messages"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlList.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.CtlCustomPanel1.ResumeLayout(False)
        Me.tabDetails.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.tabOther.ResumeLayout(False)
        Me.tabOther.PerformLayout()
        CType(Me.pbColourCustomSubtitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbColourCustom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbColourCustomTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabInclude.ResumeLayout(False)
        Me.tabInclude.PerformLayout()
        Me.pnlItemRules.ResumeLayout(False)
        Me.pnlItemRules.PerformLayout()
        Me.tbrCommands.ResumeLayout(False)
        Me.tbrCommands.PerformLayout()
        Me.pnlPreview.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuBackgrounds.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lstItems As System.Windows.Forms.ListBox
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents txtMessage As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSubTitle As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTitle As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtName As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbrCommands As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlPreview As LANBEZA.ctlCustomPanel
    Friend WithEvents lblItemSelection As System.Windows.Forms.Label
    Friend WithEvents scrPreview As System.Windows.Forms.VScrollBar
    Friend WithEvents lblSampleHeader As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtBackgrounds As LANBEZA.ctlTextBoxPlus
    Friend WithEvents mnuBackgrounds As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuBackgroundSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackgroundClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackgroundDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBackgroundMessageDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackgroundAllDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBackgroundMessageClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlList As LANBEZA.ctlCustomPanel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tabDetails As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabOther As System.Windows.Forms.TabPage
    Friend WithEvents chkBackgroundDefaults As System.Windows.Forms.CheckBox
    Friend WithEvents ctlBack As LANBEZA.ctlBackground
    Friend WithEvents ctlOptions As LANBEZA.ctlMessageOptions
    Friend WithEvents tabInclude As System.Windows.Forms.TabPage
    Friend WithEvents ctlFontCustomSubtitle As LANBEZA.ctlFontSelector
    Public WithEvents cmdColourCustomSubtitle As System.Windows.Forms.Button
    Public WithEvents pbColourCustomSubtitle As System.Windows.Forms.PictureBox
    Public WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ctlFontCustom As LANBEZA.ctlFontSelector
    Public WithEvents pbColourCustom As System.Windows.Forms.PictureBox
    Friend WithEvents ctlFontCustomTitle As LANBEZA.ctlFontSelector
    Public WithEvents cmdColourCustom As System.Windows.Forms.Button
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents cmdColourCustomTitle As System.Windows.Forms.Button
    Public WithEvents pbColourCustomTitle As System.Windows.Forms.PictureBox
    Public WithEvents Lavel10 As System.Windows.Forms.Label
    Friend WithEvents mnuBackgroundClearDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackgroundClearGlobal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboItems As System.Windows.Forms.ComboBox
    Friend WithEvents cboFreq As System.Windows.Forms.ComboBox
    Friend WithEvents cboRuleType As System.Windows.Forms.ComboBox
    Friend WithEvents lblRule As System.Windows.Forms.Label
    Friend WithEvents chkInclude As System.Windows.Forms.CheckBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents pnlItemRules As System.Windows.Forms.Panel
    Friend WithEvents lblMeetingType As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboMeetingTypes As System.Windows.Forms.ComboBox
    Friend WithEvents CtlCustomPanel1 As LANBEZA.ctlCustomPanel
    Friend WithEvents lblDetails As System.Windows.Forms.Label
    Friend WithEvents cmdImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdEmail As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdExport As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuExportCurrent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportAll As System.Windows.Forms.ToolStripMenuItem
End Class
