<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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
    Private components As System.ComponentModel.IContainer 'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Dim ColorPack3 As LANBEZA.ColorPack = New LANBEZA.ColorPack()
        Dim ColorLinearGradient3 As LANBEZA.ColorLinearGradient = New LANBEZA.ColorLinearGradient()
        Dim ColorLinearGradient4 As LANBEZA.ColorLinearGradient = New LANBEZA.ColorLinearGradient()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtSongNumberFormat = New LANBEZA.ctlTextBoxPlus()
        Me.chkIncludeSongNumber = New System.Windows.Forms.CheckBox()
        Me.txtFormat = New LANBEZA.ctlTextBoxPlus()
        Me.cmdSample = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.tabOptions = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.CtlCustomPanel4 = New LANBEZA.ctlCustomPanel()
        Me.chkEnhancedMeetings = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CtlCustomPanel3 = New LANBEZA.ctlCustomPanel()
        Me.optFirstnameSurname = New System.Windows.Forms.RadioButton()
        Me.optSurnameFirstname = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CtlCustomPanel1 = New LANBEZA.ctlCustomPanel()
        Me.txtChurch = New LANBEZA.ctlTextBoxPlus()
        Me.lblInfoChurchName = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tabCCLI = New System.Windows.Forms.TabPage()
        Me.pnlDefaultCCLI = New LANBEZA.ctlCustomPanel()
        Me.cmdApply = New System.Windows.Forms.Button()
        Me.lblInfoApply = New System.Windows.Forms.Label()
        Me.lblInfoMusic = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTranslation = New LANBEZA.ctlTextBoxPlus()
        Me.lblInfoRecord = New System.Windows.Forms.Label()
        Me.lblInfoPrint = New System.Windows.Forms.Label()
        Me.txtMusic = New LANBEZA.ctlTextBoxPlus()
        Me.txtRecord = New LANBEZA.ctlTextBoxPlus()
        Me.txtPrint = New LANBEZA.ctlTextBoxPlus()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblInfoProject = New System.Windows.Forms.Label()
        Me.txtDigital = New LANBEZA.ctlTextBoxPlus()
        Me.chkReported = New System.Windows.Forms.CheckBox()
        Me.CtlCustomPanel2 = New LANBEZA.ctlCustomPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCCLI = New LANBEZA.ctlTextBoxPlus()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblInfoCCLI = New System.Windows.Forms.Label()
        Me.lblInfoFormat = New System.Windows.Forms.Label()
        Me.chkPhotocopy = New System.Windows.Forms.CheckBox()
        Me.tabDisplay = New System.Windows.Forms.TabPage()
        Me.CtlCustomPanel6 = New LANBEZA.ctlCustomPanel()
        Me.gtbPadding = New LANBEZA.gTrackBar()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CtlCustomPanel5 = New LANBEZA.ctlCustomPanel()
        Me.lblSample5 = New System.Windows.Forms.Label()
        Me.optModernLargest = New System.Windows.Forms.RadioButton()
        Me.lblSample4 = New System.Windows.Forms.Label()
        Me.lblSample3 = New System.Windows.Forms.Label()
        Me.lblSample1 = New System.Windows.Forms.Label()
        Me.optModernLarger = New System.Windows.Forms.RadioButton()
        Me.optModernLarge = New System.Windows.Forms.RadioButton()
        Me.optClassic = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboTextEncoding = New System.Windows.Forms.ComboBox()
        Me.tabOptions.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.CtlCustomPanel4.SuspendLayout()
        Me.CtlCustomPanel3.SuspendLayout()
        Me.CtlCustomPanel1.SuspendLayout()
        Me.tabCCLI.SuspendLayout()
        Me.pnlDefaultCCLI.SuspendLayout()
        Me.CtlCustomPanel2.SuspendLayout()
        Me.tabDisplay.SuspendLayout()
        Me.CtlCustomPanel6.SuspendLayout()
        Me.CtlCustomPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSongNumberFormat
        '
        Me.txtSongNumberFormat.AcceptsReturn = True
        Me.txtSongNumberFormat.BackColor = System.Drawing.SystemColors.Window
        Me.txtSongNumberFormat.BibleReference = False
        Me.txtSongNumberFormat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSongNumberFormat.DataFieldName = Nothing
        Me.txtSongNumberFormat.DateField = False
        Me.txtSongNumberFormat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSongNumberFormat.Key = False
        Me.txtSongNumberFormat.Location = New System.Drawing.Point(95, 104)
        Me.txtSongNumberFormat.MaxLength = 255
        Me.txtSongNumberFormat.Name = "txtSongNumberFormat"
        Me.txtSongNumberFormat.NumberField = False
        Me.txtSongNumberFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSongNumberFormat.Size = New System.Drawing.Size(216, 21)
        Me.txtSongNumberFormat.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtSongNumberFormat, "Use ""<#>"" to position the CCLI song number in the format text")
        Me.txtSongNumberFormat.UseKeyboardShortCuts = True
        Me.txtSongNumberFormat.Visible = False
        '
        'chkIncludeSongNumber
        '
        Me.chkIncludeSongNumber.BackColor = System.Drawing.Color.Transparent
        Me.chkIncludeSongNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIncludeSongNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIncludeSongNumber.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkIncludeSongNumber.Location = New System.Drawing.Point(95, 83)
        Me.chkIncludeSongNumber.Name = "chkIncludeSongNumber"
        Me.chkIncludeSongNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIncludeSongNumber.Size = New System.Drawing.Size(192, 18)
        Me.chkIncludeSongNumber.TabIndex = 6
        Me.chkIncludeSongNumber.Text = "Include CCLI song number"
        Me.ToolTip1.SetToolTip(Me.chkIncludeSongNumber, "Indicates whether the CCLI song number should be included in copyright output (eg" &
        " song documents, etc)")
        Me.chkIncludeSongNumber.UseVisualStyleBackColor = False
        '
        'txtFormat
        '
        Me.txtFormat.AcceptsReturn = True
        Me.txtFormat.BackColor = System.Drawing.SystemColors.Window
        Me.txtFormat.BibleReference = False
        Me.txtFormat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFormat.DataFieldName = Nothing
        Me.txtFormat.DateField = False
        Me.txtFormat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFormat.Key = False
        Me.txtFormat.Location = New System.Drawing.Point(95, 52)
        Me.txtFormat.MaxLength = 255
        Me.txtFormat.Name = "txtFormat"
        Me.txtFormat.NumberField = False
        Me.txtFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormat.Size = New System.Drawing.Size(216, 21)
        Me.txtFormat.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtFormat, "Use ""<#>"" to position your CCLI Number in the format text")
        Me.txtFormat.UseKeyboardShortCuts = True
        '
        'cmdSample
        '
        Me.cmdSample.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSample.AutoSize = True
        Me.cmdSample.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdSample.BackColor = System.Drawing.SystemColors.ControlDark
        Me.cmdSample.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSample.FlatAppearance.BorderSize = 0
        Me.cmdSample.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSample.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSample.Image = CType(resources.GetObject("cmdSample.Image"), System.Drawing.Image)
        Me.cmdSample.Location = New System.Drawing.Point(276, 64)
        Me.cmdSample.Name = "cmdSample"
        Me.cmdSample.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSample.Size = New System.Drawing.Size(22, 22)
        Me.cmdSample.TabIndex = 57
        Me.ToolTip1.SetToolTip(Me.cmdSample, "Sample button")
        Me.cmdSample.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(222, 286)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(61, 26)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(289, 286)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(61, 26)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.tabGeneral)
        Me.tabOptions.Controls.Add(Me.tabCCLI)
        Me.tabOptions.Controls.Add(Me.tabDisplay)
        Me.tabOptions.Location = New System.Drawing.Point(6, 7)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.SelectedIndex = 0
        Me.tabOptions.Size = New System.Drawing.Size(349, 275)
        Me.tabOptions.TabIndex = 5
        '
        'tabGeneral
        '
        Me.tabGeneral.BackColor = System.Drawing.SystemColors.Control
        Me.tabGeneral.Controls.Add(Me.CtlCustomPanel4)
        Me.tabGeneral.Controls.Add(Me.CtlCustomPanel3)
        Me.tabGeneral.Controls.Add(Me.CtlCustomPanel1)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(341, 249)
        Me.tabGeneral.TabIndex = 2
        Me.tabGeneral.Text = "General"
        '
        'CtlCustomPanel4
        '
        Me.CtlCustomPanel4.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel4.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CtlCustomPanel4.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel4.Controls.Add(Me.cboTextEncoding)
        Me.CtlCustomPanel4.Controls.Add(Me.Label10)
        Me.CtlCustomPanel4.Controls.Add(Me.chkEnhancedMeetings)
        Me.CtlCustomPanel4.Controls.Add(Me.Label7)
        Me.CtlCustomPanel4.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel4.Location = New System.Drawing.Point(6, 150)
        Me.CtlCustomPanel4.Name = "CtlCustomPanel4"
        Me.CtlCustomPanel4.Size = New System.Drawing.Size(329, 92)
        Me.CtlCustomPanel4.TabIndex = 1
        '
        'chkEnhancedMeetings
        '
        Me.chkEnhancedMeetings.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkEnhancedMeetings.Location = New System.Drawing.Point(10, 26)
        Me.chkEnhancedMeetings.Name = "chkEnhancedMeetings"
        Me.chkEnhancedMeetings.Size = New System.Drawing.Size(301, 33)
        Me.chkEnhancedMeetings.TabIndex = 0
        Me.chkEnhancedMeetings.Text = "Use Enhanced Meetings by default when creating new meetings"
        Me.chkEnhancedMeetings.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.SteelBlue
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(329, 21)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Miscellaneous Settings"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CtlCustomPanel3
        '
        Me.CtlCustomPanel3.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel3.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CtlCustomPanel3.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel3.Controls.Add(Me.optFirstnameSurname)
        Me.CtlCustomPanel3.Controls.Add(Me.optSurnameFirstname)
        Me.CtlCustomPanel3.Controls.Add(Me.Label5)
        Me.CtlCustomPanel3.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel3.Location = New System.Drawing.Point(6, 68)
        Me.CtlCustomPanel3.Name = "CtlCustomPanel3"
        Me.CtlCustomPanel3.Size = New System.Drawing.Size(329, 76)
        Me.CtlCustomPanel3.TabIndex = 32
        '
        'optFirstnameSurname
        '
        Me.optFirstnameSurname.AutoSize = True
        Me.optFirstnameSurname.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optFirstnameSurname.Location = New System.Drawing.Point(10, 49)
        Me.optFirstnameSurname.Name = "optFirstnameSurname"
        Me.optFirstnameSurname.Size = New System.Drawing.Size(195, 17)
        Me.optFirstnameSurname.TabIndex = 2
        Me.optFirstnameSurname.TabStop = True
        Me.optFirstnameSurname.Text = "Firstname Surname (eg John Smith)"
        Me.optFirstnameSurname.UseVisualStyleBackColor = True
        '
        'optSurnameFirstname
        '
        Me.optSurnameFirstname.AutoSize = True
        Me.optSurnameFirstname.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optSurnameFirstname.Location = New System.Drawing.Point(10, 26)
        Me.optSurnameFirstname.Name = "optSurnameFirstname"
        Me.optSurnameFirstname.Size = New System.Drawing.Size(203, 17)
        Me.optSurnameFirstname.TabIndex = 1
        Me.optSurnameFirstname.TabStop = True
        Me.optSurnameFirstname.Text = "Surname, Firstname (eg Smith, John)"
        Me.optSurnameFirstname.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.SteelBlue
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(329, 21)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Contact list display style"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtlCustomPanel1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CtlCustomPanel1.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel1.Controls.Add(Me.txtChurch)
        Me.CtlCustomPanel1.Controls.Add(Me.lblInfoChurchName)
        Me.CtlCustomPanel1.Controls.Add(Me.Label2)
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(6, 6)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(329, 56)
        Me.CtlCustomPanel1.TabIndex = 0
        '
        'txtChurch
        '
        Me.txtChurch.AcceptsReturn = True
        Me.txtChurch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChurch.BackColor = System.Drawing.SystemColors.Window
        Me.txtChurch.BibleReference = False
        Me.txtChurch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtChurch.DataFieldName = Nothing
        Me.txtChurch.DateField = False
        Me.txtChurch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtChurch.Key = False
        Me.txtChurch.Location = New System.Drawing.Point(95, 27)
        Me.txtChurch.MaxLength = 255
        Me.txtChurch.Name = "txtChurch"
        Me.txtChurch.NumberField = False
        Me.txtChurch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtChurch.Size = New System.Drawing.Size(222, 21)
        Me.txtChurch.TabIndex = 2
        Me.txtChurch.UseKeyboardShortCuts = True
        '
        'lblInfoChurchName
        '
        Me.lblInfoChurchName.BackColor = System.Drawing.Color.Transparent
        Me.lblInfoChurchName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoChurchName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfoChurchName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoChurchName.Location = New System.Drawing.Point(7, 29)
        Me.lblInfoChurchName.Name = "lblInfoChurchName"
        Me.lblInfoChurchName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoChurchName.Size = New System.Drawing.Size(93, 17)
        Me.lblInfoChurchName.TabIndex = 1
        Me.lblInfoChurchName.Text = "Church &Name"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.SteelBlue
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(329, 21)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Church Information"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabCCLI
        '
        Me.tabCCLI.BackColor = System.Drawing.SystemColors.Control
        Me.tabCCLI.Controls.Add(Me.pnlDefaultCCLI)
        Me.tabCCLI.Controls.Add(Me.CtlCustomPanel2)
        Me.tabCCLI.Location = New System.Drawing.Point(4, 22)
        Me.tabCCLI.Name = "tabCCLI"
        Me.tabCCLI.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCCLI.Size = New System.Drawing.Size(341, 249)
        Me.tabCCLI.TabIndex = 3
        Me.tabCCLI.Text = "CCLI"
        '
        'pnlDefaultCCLI
        '
        Me.pnlDefaultCCLI.BackColor = System.Drawing.Color.Transparent
        Me.pnlDefaultCCLI.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlDefaultCCLI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlDefaultCCLI.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlDefaultCCLI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDefaultCCLI.Controls.Add(Me.cmdApply)
        Me.pnlDefaultCCLI.Controls.Add(Me.lblInfoApply)
        Me.pnlDefaultCCLI.Controls.Add(Me.lblInfoMusic)
        Me.pnlDefaultCCLI.Controls.Add(Me.Label4)
        Me.pnlDefaultCCLI.Controls.Add(Me.txtTranslation)
        Me.pnlDefaultCCLI.Controls.Add(Me.lblInfoRecord)
        Me.pnlDefaultCCLI.Controls.Add(Me.lblInfoPrint)
        Me.pnlDefaultCCLI.Controls.Add(Me.txtMusic)
        Me.pnlDefaultCCLI.Controls.Add(Me.txtRecord)
        Me.pnlDefaultCCLI.Controls.Add(Me.txtPrint)
        Me.pnlDefaultCCLI.Controls.Add(Me.Label6)
        Me.pnlDefaultCCLI.Controls.Add(Me.lblInfoProject)
        Me.pnlDefaultCCLI.Controls.Add(Me.txtDigital)
        Me.pnlDefaultCCLI.Controls.Add(Me.chkReported)
        Me.pnlDefaultCCLI.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlDefaultCCLI.Location = New System.Drawing.Point(6, 149)
        Me.pnlDefaultCCLI.Name = "pnlDefaultCCLI"
        Me.pnlDefaultCCLI.Size = New System.Drawing.Size(325, 85)
        Me.pnlDefaultCCLI.TabIndex = 21
        '
        'cmdApply
        '
        Me.cmdApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApply.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdApply.Location = New System.Drawing.Point(263, 30)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdApply.Size = New System.Drawing.Size(48, 41)
        Me.cmdApply.TabIndex = 20
        Me.cmdApply.Text = "&Apply"
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'lblInfoApply
        '
        Me.lblInfoApply.BackColor = System.Drawing.Color.Transparent
        Me.lblInfoApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfoApply.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoApply.Location = New System.Drawing.Point(196, 30)
        Me.lblInfoApply.Name = "lblInfoApply"
        Me.lblInfoApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoApply.Size = New System.Drawing.Size(72, 42)
        Me.lblInfoApply.TabIndex = 19
        Me.lblInfoApply.Text = "Click ""Apply"" to set all records."
        '
        'lblInfoMusic
        '
        Me.lblInfoMusic.BackColor = System.Drawing.Color.Transparent
        Me.lblInfoMusic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoMusic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfoMusic.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoMusic.Location = New System.Drawing.Point(155, 30)
        Me.lblInfoMusic.Name = "lblInfoMusic"
        Me.lblInfoMusic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoMusic.Size = New System.Drawing.Size(57, 17)
        Me.lblInfoMusic.TabIndex = 16
        Me.lblInfoMusic.Text = "&Music"
        Me.lblInfoMusic.Visible = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(119, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(57, 17)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "T&rans"
        '
        'txtTranslation
        '
        Me.txtTranslation.AcceptsReturn = True
        Me.txtTranslation.BackColor = System.Drawing.SystemColors.Window
        Me.txtTranslation.BibleReference = False
        Me.txtTranslation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTranslation.DataFieldName = Nothing
        Me.txtTranslation.DateField = False
        Me.txtTranslation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTranslation.Key = False
        Me.txtTranslation.Location = New System.Drawing.Point(118, 50)
        Me.txtTranslation.MaxLength = 3
        Me.txtTranslation.Name = "txtTranslation"
        Me.txtTranslation.NumberField = False
        Me.txtTranslation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTranslation.Size = New System.Drawing.Size(30, 21)
        Me.txtTranslation.TabIndex = 22
        Me.txtTranslation.UseKeyboardShortCuts = True
        '
        'lblInfoRecord
        '
        Me.lblInfoRecord.BackColor = System.Drawing.Color.Transparent
        Me.lblInfoRecord.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoRecord.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfoRecord.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoRecord.Location = New System.Drawing.Point(79, 30)
        Me.lblInfoRecord.Name = "lblInfoRecord"
        Me.lblInfoRecord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoRecord.Size = New System.Drawing.Size(57, 17)
        Me.lblInfoRecord.TabIndex = 14
        Me.lblInfoRecord.Text = "&Record"
        '
        'lblInfoPrint
        '
        Me.lblInfoPrint.BackColor = System.Drawing.Color.Transparent
        Me.lblInfoPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfoPrint.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoPrint.Location = New System.Drawing.Point(46, 30)
        Me.lblInfoPrint.Name = "lblInfoPrint"
        Me.lblInfoPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoPrint.Size = New System.Drawing.Size(54, 17)
        Me.lblInfoPrint.TabIndex = 12
        Me.lblInfoPrint.Text = "Prin&t"
        '
        'txtMusic
        '
        Me.txtMusic.AcceptsReturn = True
        Me.txtMusic.BackColor = System.Drawing.SystemColors.Window
        Me.txtMusic.BibleReference = False
        Me.txtMusic.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMusic.DataFieldName = Nothing
        Me.txtMusic.DateField = False
        Me.txtMusic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMusic.Key = False
        Me.txtMusic.Location = New System.Drawing.Point(154, 50)
        Me.txtMusic.MaxLength = 3
        Me.txtMusic.Name = "txtMusic"
        Me.txtMusic.NumberField = False
        Me.txtMusic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMusic.Size = New System.Drawing.Size(30, 21)
        Me.txtMusic.TabIndex = 17
        Me.txtMusic.UseKeyboardShortCuts = True
        Me.txtMusic.Visible = False
        '
        'txtRecord
        '
        Me.txtRecord.AcceptsReturn = True
        Me.txtRecord.BackColor = System.Drawing.SystemColors.Window
        Me.txtRecord.BibleReference = False
        Me.txtRecord.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRecord.DataFieldName = Nothing
        Me.txtRecord.DateField = False
        Me.txtRecord.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRecord.Key = False
        Me.txtRecord.Location = New System.Drawing.Point(82, 50)
        Me.txtRecord.MaxLength = 3
        Me.txtRecord.Name = "txtRecord"
        Me.txtRecord.NumberField = False
        Me.txtRecord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRecord.Size = New System.Drawing.Size(30, 21)
        Me.txtRecord.TabIndex = 15
        Me.txtRecord.UseKeyboardShortCuts = True
        '
        'txtPrint
        '
        Me.txtPrint.AcceptsReturn = True
        Me.txtPrint.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrint.BibleReference = False
        Me.txtPrint.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrint.DataFieldName = Nothing
        Me.txtPrint.DateField = False
        Me.txtPrint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrint.Key = False
        Me.txtPrint.Location = New System.Drawing.Point(46, 50)
        Me.txtPrint.MaxLength = 3
        Me.txtPrint.Name = "txtPrint"
        Me.txtPrint.NumberField = False
        Me.txtPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrint.Size = New System.Drawing.Size(30, 21)
        Me.txtPrint.TabIndex = 13
        Me.txtPrint.UseKeyboardShortCuts = True
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.SteelBlue
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(325, 21)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Default CCLI Values"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfoProject
        '
        Me.lblInfoProject.BackColor = System.Drawing.Color.Transparent
        Me.lblInfoProject.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoProject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfoProject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoProject.Location = New System.Drawing.Point(7, 30)
        Me.lblInfoProject.Name = "lblInfoProject"
        Me.lblInfoProject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoProject.Size = New System.Drawing.Size(53, 17)
        Me.lblInfoProject.TabIndex = 10
        Me.lblInfoProject.Text = "&Digital"
        '
        'txtDigital
        '
        Me.txtDigital.AcceptsReturn = True
        Me.txtDigital.BackColor = System.Drawing.SystemColors.Window
        Me.txtDigital.BibleReference = False
        Me.txtDigital.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDigital.DataFieldName = Nothing
        Me.txtDigital.DateField = False
        Me.txtDigital.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDigital.Key = False
        Me.txtDigital.Location = New System.Drawing.Point(10, 50)
        Me.txtDigital.MaxLength = 3
        Me.txtDigital.Name = "txtDigital"
        Me.txtDigital.NumberField = False
        Me.txtDigital.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDigital.Size = New System.Drawing.Size(30, 21)
        Me.txtDigital.TabIndex = 11
        Me.txtDigital.UseKeyboardShortCuts = True
        '
        'chkReported
        '
        Me.chkReported.BackColor = System.Drawing.Color.Transparent
        Me.chkReported.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkReported.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReported.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkReported.Location = New System.Drawing.Point(231, 47)
        Me.chkReported.Name = "chkReported"
        Me.chkReported.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkReported.Size = New System.Drawing.Size(88, 17)
        Me.chkReported.TabIndex = 18
        Me.chkReported.Text = "R&eported"
        Me.chkReported.UseVisualStyleBackColor = False
        Me.chkReported.Visible = False
        '
        'CtlCustomPanel2
        '
        Me.CtlCustomPanel2.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel2.Controls.Add(Me.Label1)
        Me.CtlCustomPanel2.Controls.Add(Me.txtSongNumberFormat)
        Me.CtlCustomPanel2.Controls.Add(Me.chkIncludeSongNumber)
        Me.CtlCustomPanel2.Controls.Add(Me.txtCCLI)
        Me.CtlCustomPanel2.Controls.Add(Me.Label3)
        Me.CtlCustomPanel2.Controls.Add(Me.lblInfoCCLI)
        Me.CtlCustomPanel2.Controls.Add(Me.lblInfoFormat)
        Me.CtlCustomPanel2.Controls.Add(Me.txtFormat)
        Me.CtlCustomPanel2.Controls.Add(Me.chkPhotocopy)
        Me.CtlCustomPanel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel2.Location = New System.Drawing.Point(6, 6)
        Me.CtlCustomPanel2.Name = "CtlCustomPanel2"
        Me.CtlCustomPanel2.Size = New System.Drawing.Size(325, 137)
        Me.CtlCustomPanel2.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(7, 107)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(82, 18)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Number Format"
        Me.Label1.Visible = False
        '
        'txtCCLI
        '
        Me.txtCCLI.AcceptsReturn = True
        Me.txtCCLI.BackColor = System.Drawing.SystemColors.Window
        Me.txtCCLI.BibleReference = False
        Me.txtCCLI.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCCLI.DataFieldName = Nothing
        Me.txtCCLI.DateField = False
        Me.txtCCLI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCCLI.Key = False
        Me.txtCCLI.Location = New System.Drawing.Point(95, 26)
        Me.txtCCLI.MaxLength = 12
        Me.txtCCLI.Name = "txtCCLI"
        Me.txtCCLI.NumberField = False
        Me.txtCCLI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCCLI.Size = New System.Drawing.Size(81, 21)
        Me.txtCCLI.TabIndex = 2
        Me.txtCCLI.UseKeyboardShortCuts = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.SteelBlue
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(325, 21)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "CCLI Information"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfoCCLI
        '
        Me.lblInfoCCLI.BackColor = System.Drawing.Color.Transparent
        Me.lblInfoCCLI.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoCCLI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfoCCLI.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoCCLI.Location = New System.Drawing.Point(7, 29)
        Me.lblInfoCCLI.Name = "lblInfoCCLI"
        Me.lblInfoCCLI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoCCLI.Size = New System.Drawing.Size(93, 17)
        Me.lblInfoCCLI.TabIndex = 1
        Me.lblInfoCCLI.Text = "CC&LI Number"
        '
        'lblInfoFormat
        '
        Me.lblInfoFormat.BackColor = System.Drawing.Color.Transparent
        Me.lblInfoFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfoFormat.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoFormat.Location = New System.Drawing.Point(7, 55)
        Me.lblInfoFormat.Name = "lblInfoFormat"
        Me.lblInfoFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoFormat.Size = New System.Drawing.Size(63, 17)
        Me.lblInfoFormat.TabIndex = 4
        Me.lblInfoFormat.Text = "© &Format"
        '
        'chkPhotocopy
        '
        Me.chkPhotocopy.BackColor = System.Drawing.Color.Transparent
        Me.chkPhotocopy.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPhotocopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPhotocopy.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkPhotocopy.Location = New System.Drawing.Point(186, 27)
        Me.chkPhotocopy.Name = "chkPhotocopy"
        Me.chkPhotocopy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPhotocopy.Size = New System.Drawing.Size(115, 18)
        Me.chkPhotocopy.TabIndex = 3
        Me.chkPhotocopy.Text = "P&hotocopy Licence"
        Me.chkPhotocopy.UseVisualStyleBackColor = False
        '
        'tabDisplay
        '
        Me.tabDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.tabDisplay.Controls.Add(Me.CtlCustomPanel6)
        Me.tabDisplay.Controls.Add(Me.CtlCustomPanel5)
        Me.tabDisplay.Location = New System.Drawing.Point(4, 22)
        Me.tabDisplay.Name = "tabDisplay"
        Me.tabDisplay.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDisplay.Size = New System.Drawing.Size(341, 249)
        Me.tabDisplay.TabIndex = 4
        Me.tabDisplay.Text = "Display Options"
        '
        'CtlCustomPanel6
        '
        Me.CtlCustomPanel6.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel6.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel6.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel6.Controls.Add(Me.cmdSample)
        Me.CtlCustomPanel6.Controls.Add(Me.gtbPadding)
        Me.CtlCustomPanel6.Controls.Add(Me.Label8)
        Me.CtlCustomPanel6.Controls.Add(Me.Label13)
        Me.CtlCustomPanel6.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel6.Location = New System.Drawing.Point(8, 136)
        Me.CtlCustomPanel6.Name = "CtlCustomPanel6"
        Me.CtlCustomPanel6.Size = New System.Drawing.Size(325, 95)
        Me.CtlCustomPanel6.TabIndex = 9
        '
        'gtbPadding
        '
        Me.gtbPadding.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gtbPadding.BackColor = System.Drawing.SystemColors.Control
        Me.gtbPadding.ChangeLarge = 1
        ColorPack3.Border = System.Drawing.Color.DarkBlue
        ColorPack3.Face = System.Drawing.Color.Blue
        ColorPack3.Highlight = System.Drawing.Color.AliceBlue
        Me.gtbPadding.ColorDown = ColorPack3
        Me.gtbPadding.FloatValue = False
        Me.gtbPadding.FloatValueFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.gtbPadding.FloatValueFontColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.gtbPadding.JumpToMouse = True
        Me.gtbPadding.Label = Nothing
        Me.gtbPadding.Location = New System.Drawing.Point(12, 64)
        Me.gtbPadding.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.gtbPadding.MaxValue = 5
        Me.gtbPadding.Name = "gtbPadding"
        Me.gtbPadding.Size = New System.Drawing.Size(226, 24)
        ColorLinearGradient3.ColorA = System.Drawing.Color.Black
        ColorLinearGradient3.ColorB = System.Drawing.Color.Black
        Me.gtbPadding.SliderColorHigh = ColorLinearGradient3
        ColorLinearGradient4.ColorA = System.Drawing.Color.Black
        ColorLinearGradient4.ColorB = System.Drawing.Color.Black
        Me.gtbPadding.SliderColorLow = ColorLinearGradient4
        Me.gtbPadding.SliderSize = New System.Drawing.Size(10, 10)
        Me.gtbPadding.SliderWidthHigh = 1.0!
        Me.gtbPadding.SliderWidthLow = 1.0!
        Me.gtbPadding.TabIndex = 56
        Me.gtbPadding.TickColor = System.Drawing.Color.Black
        Me.gtbPadding.TickInterval = 1
        Me.gtbPadding.TickThickness = 1.0!
        Me.gtbPadding.TickType = LANBEZA.gTrackBar.eTickType.Middle
        Me.gtbPadding.Value = 0
        Me.gtbPadding.ValueAdjusted = 0.0!
        Me.gtbPadding.ValueBox = LANBEZA.gTrackBar.eValueBox.Left
        Me.gtbPadding.ValueBoxBackColor = System.Drawing.Color.Transparent
        Me.gtbPadding.ValueBoxBorder = System.Drawing.Color.Transparent
        Me.gtbPadding.ValueBoxFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gtbPadding.ValueBoxSize = New System.Drawing.Size(22, 20)
        Me.gtbPadding.ValueDivisor = LANBEZA.gTrackBar.eValueDivisor.e1
        Me.gtbPadding.ValueStrFormat = Nothing
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(11, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(311, 31)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Increase the space around toolbar buttons ... useful for touch interfaces"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.SteelBlue
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(0, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(325, 21)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Toolbar button padding"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CtlCustomPanel5
        '
        Me.CtlCustomPanel5.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel5.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel5.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel5.Controls.Add(Me.lblSample5)
        Me.CtlCustomPanel5.Controls.Add(Me.optModernLargest)
        Me.CtlCustomPanel5.Controls.Add(Me.lblSample4)
        Me.CtlCustomPanel5.Controls.Add(Me.lblSample3)
        Me.CtlCustomPanel5.Controls.Add(Me.lblSample1)
        Me.CtlCustomPanel5.Controls.Add(Me.optModernLarger)
        Me.CtlCustomPanel5.Controls.Add(Me.optModernLarge)
        Me.CtlCustomPanel5.Controls.Add(Me.optClassic)
        Me.CtlCustomPanel5.Controls.Add(Me.Label9)
        Me.CtlCustomPanel5.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel5.Location = New System.Drawing.Point(8, 5)
        Me.CtlCustomPanel5.Name = "CtlCustomPanel5"
        Me.CtlCustomPanel5.Size = New System.Drawing.Size(325, 131)
        Me.CtlCustomPanel5.TabIndex = 2
        '
        'lblSample5
        '
        Me.lblSample5.AutoSize = True
        Me.lblSample5.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSample5.Location = New System.Drawing.Point(216, 102)
        Me.lblSample5.Name = "lblSample5"
        Me.lblSample5.Size = New System.Drawing.Size(92, 21)
        Me.lblSample5.TabIndex = 10
        Me.lblSample5.Text = "Sample Text"
        '
        'optModernLargest
        '
        Me.optModernLargest.AutoSize = True
        Me.optModernLargest.Location = New System.Drawing.Point(11, 102)
        Me.optModernLargest.Name = "optModernLargest"
        Me.optModernLargest.Size = New System.Drawing.Size(184, 17)
        Me.optModernLargest.TabIndex = 9
        Me.optModernLargest.TabStop = True
        Me.optModernLargest.Text = "Modern Largest (Segoe UI, 12pt)"
        Me.optModernLargest.UseVisualStyleBackColor = True
        '
        'lblSample4
        '
        Me.lblSample4.AutoSize = True
        Me.lblSample4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblSample4.Location = New System.Drawing.Point(217, 79)
        Me.lblSample4.Name = "lblSample4"
        Me.lblSample4.Size = New System.Drawing.Size(81, 19)
        Me.lblSample4.TabIndex = 8
        Me.lblSample4.Text = "Sample Text"
        '
        'lblSample3
        '
        Me.lblSample3.AutoSize = True
        Me.lblSample3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSample3.Location = New System.Drawing.Point(217, 56)
        Me.lblSample3.Name = "lblSample3"
        Me.lblSample3.Size = New System.Drawing.Size(70, 15)
        Me.lblSample3.TabIndex = 7
        Me.lblSample3.Text = "Sample Text"
        '
        'lblSample1
        '
        Me.lblSample1.AutoSize = True
        Me.lblSample1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSample1.Location = New System.Drawing.Point(216, 35)
        Me.lblSample1.Name = "lblSample1"
        Me.lblSample1.Size = New System.Drawing.Size(66, 13)
        Me.lblSample1.TabIndex = 5
        Me.lblSample1.Text = "Sample Text"
        '
        'optModernLarger
        '
        Me.optModernLarger.AutoSize = True
        Me.optModernLarger.Location = New System.Drawing.Point(11, 79)
        Me.optModernLarger.Name = "optModernLarger"
        Me.optModernLarger.Size = New System.Drawing.Size(179, 17)
        Me.optModernLarger.TabIndex = 4
        Me.optModernLarger.TabStop = True
        Me.optModernLarger.Text = "Modern Larger (Segoe UI, 10pt)"
        Me.optModernLarger.UseVisualStyleBackColor = True
        '
        'optModernLarge
        '
        Me.optModernLarge.AutoSize = True
        Me.optModernLarge.Location = New System.Drawing.Point(11, 56)
        Me.optModernLarge.Name = "optModernLarge"
        Me.optModernLarge.Size = New System.Drawing.Size(169, 17)
        Me.optModernLarge.TabIndex = 3
        Me.optModernLarge.TabStop = True
        Me.optModernLarge.Text = "Modern Large (Segoe UI, 9pt)"
        Me.optModernLarge.UseVisualStyleBackColor = True
        '
        'optClassic
        '
        Me.optClassic.AutoSize = True
        Me.optClassic.Location = New System.Drawing.Point(11, 33)
        Me.optClassic.Name = "optClassic"
        Me.optClassic.Size = New System.Drawing.Size(129, 17)
        Me.optClassic.TabIndex = 1
        Me.optClassic.TabStop = True
        Me.optClassic.Text = "Classic (Tahoma, 8pt)"
        Me.optClassic.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.SteelBlue
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(325, 21)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Font settings for main program"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(7, 62)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(93, 17)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Text encoding"
        '
        'cboTextEncoding
        '
        Me.cboTextEncoding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTextEncoding.FormattingEnabled = True
        Me.cboTextEncoding.Items.AddRange(New Object() {"Default", "UTF8", "UTF7", "UTF32", "Unicode", "ASCII"})
        Me.cboTextEncoding.Location = New System.Drawing.Point(95, 59)
        Me.cboTextEncoding.Name = "cboTextEncoding"
        Me.cboTextEncoding.Size = New System.Drawing.Size(121, 21)
        Me.cboTextEncoding.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cboTextEncoding, "Format to use when opening import files.")
        '
        'frmOptions
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(356, 318)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.tabOptions)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.tabOptions.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.CtlCustomPanel4.ResumeLayout(False)
        Me.CtlCustomPanel3.ResumeLayout(False)
        Me.CtlCustomPanel3.PerformLayout()
        Me.CtlCustomPanel1.ResumeLayout(False)
        Me.CtlCustomPanel1.PerformLayout()
        Me.tabCCLI.ResumeLayout(False)
        Me.pnlDefaultCCLI.ResumeLayout(False)
        Me.pnlDefaultCCLI.PerformLayout()
        Me.CtlCustomPanel2.ResumeLayout(False)
        Me.CtlCustomPanel2.PerformLayout()
        Me.tabDisplay.ResumeLayout(False)
        Me.CtlCustomPanel6.ResumeLayout(False)
        Me.CtlCustomPanel6.PerformLayout()
        Me.CtlCustomPanel5.ResumeLayout(False)
        Me.CtlCustomPanel5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents lblInfoFormat As System.Windows.Forms.Label
    Public WithEvents cmdApply As System.Windows.Forms.Button
    Public WithEvents lblInfoApply As System.Windows.Forms.Label
    Public WithEvents lblInfoMusic As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtTranslation As LANBEZA.ctlTextBoxPlus
    Public WithEvents lblInfoRecord As System.Windows.Forms.Label
    Public WithEvents lblInfoPrint As System.Windows.Forms.Label
    Public WithEvents txtMusic As LANBEZA.ctlTextBoxPlus
    Public WithEvents txtRecord As LANBEZA.ctlTextBoxPlus
    Public WithEvents txtPrint As LANBEZA.ctlTextBoxPlus
    Public WithEvents lblInfoProject As System.Windows.Forms.Label
    Public WithEvents txtDigital As LANBEZA.ctlTextBoxPlus
    Public WithEvents chkReported As System.Windows.Forms.CheckBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtCCLI As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents lblInfoCCLI As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents chkPhotocopy As System.Windows.Forms.CheckBox
    Friend WithEvents pnlDefaultCCLI As LANBEZA.ctlCustomPanel
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtSongNumberFormat As LANBEZA.ctlTextBoxPlus
    Public WithEvents chkIncludeSongNumber As System.Windows.Forms.CheckBox
    Public WithEvents txtFormat As LANBEZA.ctlTextBoxPlus
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents CtlCustomPanel2 As LANBEZA.ctlCustomPanel
    Friend WithEvents tabOptions As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents CtlCustomPanel4 As LANBEZA.ctlCustomPanel
    Friend WithEvents chkEnhancedMeetings As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CtlCustomPanel3 As LANBEZA.ctlCustomPanel
    Friend WithEvents optFirstnameSurname As System.Windows.Forms.RadioButton
    Friend WithEvents optSurnameFirstname As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CtlCustomPanel1 As LANBEZA.ctlCustomPanel
    Public WithEvents txtChurch As LANBEZA.ctlTextBoxPlus
    Public WithEvents lblInfoChurchName As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tabCCLI As System.Windows.Forms.TabPage
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents tabDisplay As System.Windows.Forms.TabPage
    Friend WithEvents CtlCustomPanel5 As LANBEZA.ctlCustomPanel
    Friend WithEvents lblSample4 As System.Windows.Forms.Label
    Friend WithEvents lblSample3 As System.Windows.Forms.Label
    Friend WithEvents lblSample1 As System.Windows.Forms.Label
    Friend WithEvents optModernLarger As System.Windows.Forms.RadioButton
    Friend WithEvents optModernLarge As System.Windows.Forms.RadioButton
    Friend WithEvents optClassic As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CtlCustomPanel6 As LANBEZA.ctlCustomPanel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents gtbPadding As LANBEZA.gTrackBar
    Public WithEvents cmdSample As System.Windows.Forms.Button
    Friend WithEvents lblSample5 As System.Windows.Forms.Label
    Friend WithEvents optModernLargest As System.Windows.Forms.RadioButton
    Friend WithEvents cboTextEncoding As System.Windows.Forms.ComboBox
    Public WithEvents Label10 As System.Windows.Forms.Label
End Class
