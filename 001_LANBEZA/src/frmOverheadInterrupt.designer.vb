<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOverheadInterrupt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOverheadInterrupt))
        Dim FontInfo1 As LANBEZA.clsSettings.clsFontInfo = New LANBEZA.clsSettings.clsFontInfo()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdApply = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdStop = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtTiming = New LANBEZA.ctlTextBoxPlus()
        Me.cboPosition = New System.Windows.Forms.ComboBox()
        Me.cboFontSize = New System.Windows.Forms.ComboBox()
        Me.pbColourMessage = New System.Windows.Forms.PictureBox()
        Me.cmdColourMessage = New System.Windows.Forms.Button()
        Me.pbrInterrupt = New System.Windows.Forms.ProgressBar()
        Me.tmrDisplay = New System.Windows.Forms.Timer(Me.components)
        Me.pnlSample = New LANBEZA.ctlCustomPanel()
        Me.ctlSample = New LANBEZA.ctlDisplay()
        Me.lblSample = New System.Windows.Forms.Label()
        Me.ctlInterruptBack = New LANBEZA.ctlBackground()
        Me.CtlCustomPanel1 = New LANBEZA.ctlCustomPanel()
        Me.lblAlignment = New System.Windows.Forms.Label()
        Me.ctlAlign = New LANBEZA.ctlAlignment()
        Me.ctlInterruptFont = New LANBEZA.ctlFontSelector()
        Me.tsMessageTime = New LANBEZA.ctlTimeSelector()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtMessage = New LANBEZA.ctlTextBoxPlus()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblDisplayTime = New System.Windows.Forms.Label()
        CType(Me.pbColourMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSample.SuspendLayout()
        Me.CtlCustomPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(500, 306)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(61, 26)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(358, 306)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(61, 26)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "&Display"
        Me.ToolTip1.SetToolTip(Me.cmdOK, "Displays the interrupt message now.")
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdApply
        '
        Me.cmdApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApply.Location = New System.Drawing.Point(425, 306)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdApply.Size = New System.Drawing.Size(61, 26)
        Me.cmdApply.TabIndex = 4
        Me.cmdApply.Text = "Apply"
        Me.ToolTip1.SetToolTip(Me.cmdApply, "Keeps all the setting changes, but doesn't display the message.")
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.SteelBlue
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(279, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(283, 21)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Sample"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdStop
        '
        Me.cmdStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStop.Location = New System.Drawing.Point(281, 306)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStop.Size = New System.Drawing.Size(61, 26)
        Me.cmdStop.TabIndex = 2
        Me.cmdStop.Text = "Stop"
        Me.ToolTip1.SetToolTip(Me.cmdStop, "Immediately stops the display of the interrupt message.")
        Me.cmdStop.UseVisualStyleBackColor = True
        '
        'txtTiming
        '
        Me.txtTiming.BibleReference = False
        Me.txtTiming.DataFieldName = Nothing
        Me.txtTiming.DateField = False
        Me.txtTiming.Key = False
        Me.txtTiming.Location = New System.Drawing.Point(81, 48)
        Me.txtTiming.Name = "txtTiming"
        Me.txtTiming.NumberField = False
        Me.txtTiming.ReadOnly = True
        Me.txtTiming.Size = New System.Drawing.Size(51, 21)
        Me.txtTiming.TabIndex = 4
        Me.txtTiming.Text = "00:00:00"
        Me.ToolTip1.SetToolTip(Me.txtTiming, "How long the message is to be displayed for (in hours, minutes, seconds)")
        Me.txtTiming.UseKeyboardShortCuts = True
        '
        'cboPosition
        '
        Me.cboPosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPosition.FormattingEnabled = True
        Me.cboPosition.Items.AddRange(New Object() {"Top", "Bottom"})
        Me.cboPosition.Location = New System.Drawing.Point(81, 261)
        Me.cboPosition.Name = "cboPosition"
        Me.cboPosition.Size = New System.Drawing.Size(80, 21)
        Me.cboPosition.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.cboPosition, "Where the message will be displayed, either at the top of the bottom of the displ" & _
                "ay)")
        '
        'cboFontSize
        '
        Me.cboFontSize.BackColor = System.Drawing.SystemColors.Window
        Me.cboFontSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFontSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFontSize.Items.AddRange(New Object() {"18", "24", "30", "36", "48", "60", "72"})
        Me.cboFontSize.Location = New System.Drawing.Point(81, 119)
        Me.cboFontSize.Name = "cboFontSize"
        Me.cboFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFontSize.Size = New System.Drawing.Size(62, 21)
        Me.cboFontSize.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.cboFontSize, "The size of the font to use for the message")
        '
        'pbColourMessage
        '
        Me.pbColourMessage.BackColor = System.Drawing.SystemColors.Window
        Me.pbColourMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbColourMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbColourMessage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbColourMessage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbColourMessage.Location = New System.Drawing.Point(81, 71)
        Me.pbColourMessage.Name = "pbColourMessage"
        Me.pbColourMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbColourMessage.Size = New System.Drawing.Size(39, 21)
        Me.pbColourMessage.TabIndex = 48
        Me.pbColourMessage.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbColourMessage, "The colour of the message text (click the ""..."" button to change)")
        '
        'cmdColourMessage
        '
        Me.cmdColourMessage.BackColor = System.Drawing.SystemColors.Control
        Me.cmdColourMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdColourMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdColourMessage.Image = CType(resources.GetObject("cmdColourMessage.Image"), System.Drawing.Image)
        Me.cmdColourMessage.Location = New System.Drawing.Point(121, 71)
        Me.cmdColourMessage.Name = "cmdColourMessage"
        Me.cmdColourMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdColourMessage.Size = New System.Drawing.Size(27, 21)
        Me.cmdColourMessage.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cmdColourMessage, "Changes the colour of the message text")
        Me.cmdColourMessage.UseVisualStyleBackColor = True
        '
        'pbrInterrupt
        '
        Me.pbrInterrupt.Location = New System.Drawing.Point(281, 273)
        Me.pbrInterrupt.Name = "pbrInterrupt"
        Me.pbrInterrupt.Size = New System.Drawing.Size(279, 22)
        Me.pbrInterrupt.TabIndex = 41
        Me.pbrInterrupt.Visible = False
        '
        'tmrDisplay
        '
        Me.tmrDisplay.Interval = 1000
        '
        'pnlSample
        '
        Me.pnlSample.BackColor = System.Drawing.Color.White
        Me.pnlSample.BackColor2 = System.Drawing.Color.White
        Me.pnlSample.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlSample.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSample.Controls.Add(Me.ctlSample)
        Me.pnlSample.Controls.Add(Me.lblSample)
        Me.pnlSample.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlSample.Location = New System.Drawing.Point(279, 33)
        Me.pnlSample.Name = "pnlSample"
        Me.pnlSample.Size = New System.Drawing.Size(283, 211)
        Me.pnlSample.TabIndex = 1
        '
        'ctlSample
        '
        Me.ctlSample.BackColor = System.Drawing.Color.Black
        Me.ctlSample.BackgroundType = LANBEZA.BackgroundImageType.Song
        Me.ctlSample.CurrentSequence = 0
        Me.ctlSample.CursorState = False
        Me.ctlSample.DisplayType = LANBEZA.DisplayTypes.Sample
        Me.ctlSample.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlSample.LastPage = False
        Me.ctlSample.Location = New System.Drawing.Point(0, 0)
        Me.ctlSample.Name = "ctlSample"
        Me.ctlSample.Page = 0
        Me.ctlSample.Presentation = False
        Me.ctlSample.Size = New System.Drawing.Size(283, 211)
        Me.ctlSample.TabIndex = 1
        '
        'lblSample
        '
        Me.lblSample.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSample.ForeColor = System.Drawing.Color.White
        Me.lblSample.Location = New System.Drawing.Point(2, 41)
        Me.lblSample.Name = "lblSample"
        Me.lblSample.Size = New System.Drawing.Size(279, 32)
        Me.lblSample.TabIndex = 0
        Me.lblSample.Text = "Message sample"
        Me.lblSample.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ctlInterruptBack
        '
        Me.ctlInterruptBack.BackgroundColor = -2147483643
        Me.ctlInterruptBack.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlInterruptBack.GradientColor = -2147483643
        Me.ctlInterruptBack.GradientDirection = LANBEZA.ColourShadeDirection.Vertical
        Me.ctlInterruptBack.ImageFile = ""
        Me.ctlInterruptBack.Location = New System.Drawing.Point(5, 144)
        Me.ctlInterruptBack.Name = "ctlInterruptBack"
        Me.ctlInterruptBack.ShowImage = True
        Me.ctlInterruptBack.Size = New System.Drawing.Size(247, 107)
        Me.ctlInterruptBack.TabIndex = 12
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CtlCustomPanel1.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel1.Controls.Add(Me.lblAlignment)
        Me.CtlCustomPanel1.Controls.Add(Me.ctlAlign)
        Me.CtlCustomPanel1.Controls.Add(Me.ctlInterruptFont)
        Me.CtlCustomPanel1.Controls.Add(Me.ctlInterruptBack)
        Me.CtlCustomPanel1.Controls.Add(Me.tsMessageTime)
        Me.CtlCustomPanel1.Controls.Add(Me.Label6)
        Me.CtlCustomPanel1.Controls.Add(Me.Label10)
        Me.CtlCustomPanel1.Controls.Add(Me.Label9)
        Me.CtlCustomPanel1.Controls.Add(Me.txtTiming)
        Me.CtlCustomPanel1.Controls.Add(Me.cboPosition)
        Me.CtlCustomPanel1.Controls.Add(Me.cboFontSize)
        Me.CtlCustomPanel1.Controls.Add(Me.txtMessage)
        Me.CtlCustomPanel1.Controls.Add(Me.Label2)
        Me.CtlCustomPanel1.Controls.Add(Me.Label3)
        Me.CtlCustomPanel1.Controls.Add(Me.Label4)
        Me.CtlCustomPanel1.Controls.Add(Me.Label5)
        Me.CtlCustomPanel1.Controls.Add(Me.pbColourMessage)
        Me.CtlCustomPanel1.Controls.Add(Me.cmdColourMessage)
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(10, 12)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(263, 320)
        Me.CtlCustomPanel1.TabIndex = 40
        '
        'lblAlignment
        '
        Me.lblAlignment.BackColor = System.Drawing.SystemColors.Control
        Me.lblAlignment.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAlignment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlignment.Location = New System.Drawing.Point(7, 292)
        Me.lblAlignment.Name = "lblAlignment"
        Me.lblAlignment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAlignment.Size = New System.Drawing.Size(68, 19)
        Me.lblAlignment.TabIndex = 49
        Me.lblAlignment.Text = "Alignment"
        '
        'ctlAlign
        '
        Me.ctlAlign.DisplayStyle = LANBEZA.AlignmentDisplayStyle.Horizontal
        Me.ctlAlign.Location = New System.Drawing.Point(81, 287)
        Me.ctlAlign.Name = "ctlAlign"
        Me.ctlAlign.Size = New System.Drawing.Size(101, 26)
        Me.ctlAlign.TabIndex = 42
        '
        'ctlInterruptFont
        '
        Me.ctlInterruptFont.BackgroundImage = CType(resources.GetObject("ctlInterruptFont.BackgroundImage"), System.Drawing.Image)
        Me.ctlInterruptFont.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlInterruptFont.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlInterruptFont.DefaultFontControl = Nothing
        Me.ctlInterruptFont.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlInterruptFont.FontInfo = FontInfo1
        Me.ctlInterruptFont.FontName = "(default)"
        Me.ctlInterruptFont.Location = New System.Drawing.Point(81, 95)
        Me.ctlInterruptFont.Name = "ctlInterruptFont"
        Me.ctlInterruptFont.Outline = False
        Me.ctlInterruptFont.Shadow = False
        Me.ctlInterruptFont.Size = New System.Drawing.Size(156, 21)
        Me.ctlInterruptFont.TabIndex = 9
        '
        'tsMessageTime
        '
        Me.tsMessageTime.BackColor = System.Drawing.SystemColors.Control
        Me.tsMessageTime.Location = New System.Drawing.Point(81, 30)
        Me.tsMessageTime.Margin = New System.Windows.Forms.Padding(4)
        Me.tsMessageTime.Name = "tsMessageTime"
        Me.tsMessageTime.Size = New System.Drawing.Size(49, 57)
        Me.tsMessageTime.TabIndex = 5
        Me.tsMessageTime.Value = "00:00:00"
        Me.tsMessageTime.Visible = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(7, 264)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(68, 19)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Position"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(7, 122)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(68, 19)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Size"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(7, 98)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(68, 19)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Font"
        '
        'txtMessage
        '
        Me.txtMessage.AcceptsReturn = True
        Me.txtMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMessage.BackColor = System.Drawing.SystemColors.Window
        Me.txtMessage.BibleReference = False
        Me.txtMessage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMessage.DataFieldName = Nothing
        Me.txtMessage.DateField = False
        Me.txtMessage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMessage.Key = False
        Me.txtMessage.Location = New System.Drawing.Point(81, 25)
        Me.txtMessage.MaxLength = 255
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.NumberField = False
        Me.txtMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMessage.Size = New System.Drawing.Size(171, 21)
        Me.txtMessage.TabIndex = 2
        Me.txtMessage.Text = "The text of the message"
        Me.txtMessage.UseKeyboardShortCuts = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.SteelBlue
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(263, 21)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Message"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(7, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(68, 18)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Text"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(7, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(93, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Display time"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(7, 75)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(68, 19)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Colour"
        '
        'lblDisplayTime
        '
        Me.lblDisplayTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblDisplayTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDisplayTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDisplayTime.Location = New System.Drawing.Point(281, 252)
        Me.lblDisplayTime.Name = "lblDisplayTime"
        Me.lblDisplayTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDisplayTime.Size = New System.Drawing.Size(105, 19)
        Me.lblDisplayTime.TabIndex = 42
        Me.lblDisplayTime.Text = "Display time..."
        Me.lblDisplayTime.Visible = False
        '
        'frmOverheadInterrupt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(572, 341)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblDisplayTime)
        Me.Controls.Add(Me.pbrInterrupt)
        Me.Controls.Add(Me.cmdStop)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.pnlSample)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.CtlCustomPanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOverheadInterrupt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Interrupt Message"
        CType(Me.pbColourMessage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSample.ResumeLayout(False)
        Me.CtlCustomPanel1.ResumeLayout(False)
        Me.CtlCustomPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtlCustomPanel1 As ctlCustomPanel
    Public WithEvents txtMessage As ctlTextBoxPlus
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tsMessageTime As ctlTimeSelector
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents ctlInterruptBack As ctlBackground
    Public WithEvents pbColourMessage As System.Windows.Forms.PictureBox
    Public WithEvents cmdColourMessage As System.Windows.Forms.Button
    Friend WithEvents pnlSample As ctlCustomPanel
    Friend WithEvents lblSample As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents cboFontSize As System.Windows.Forms.ComboBox
    Public WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents cboPosition As System.Windows.Forms.ComboBox
    Friend WithEvents txtTiming As ctlTextBoxPlus
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdStop As System.Windows.Forms.Button
    Friend WithEvents pbrInterrupt As System.Windows.Forms.ProgressBar
    Friend WithEvents tmrDisplay As System.Windows.Forms.Timer
    Friend WithEvents ctlSample As ctlDisplay
    Friend WithEvents ctlInterruptFont As ctlFontSelector
    Public WithEvents lblAlignment As System.Windows.Forms.Label
    Friend WithEvents ctlAlign As LANBEZA.ctlAlignment
    Public WithEvents lblDisplayTime As System.Windows.Forms.Label
End Class
