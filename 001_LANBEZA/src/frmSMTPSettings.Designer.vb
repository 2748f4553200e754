<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMTPSettings
    Inherits frmBaseForm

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtServer = New LANBEZA.ctlTextBoxPlus()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPort = New LANBEZA.ctlTextBoxPlus()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtEmail = New LANBEZA.ctlTextBoxPlus()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtPassword = New LANBEZA.ctlTextBoxPlus()
        Me.txtMaxRecipients = New LANBEZA.ctlTextBoxPlus()
        Me.chkSSL = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CtlCustomPanel1 = New LANBEZA.ctlCustomPanel()
        Me.CtlCustomPanel2 = New LANBEZA.ctlCustomPanel()
        Me.CtlCustomPanel1.SuspendLayout()
        Me.CtlCustomPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "&Server"
        '
        'txtServer
        '
        Me.txtServer.BibleReference = False
        Me.txtServer.DataFieldName = Nothing
        Me.txtServer.DateField = False
        Me.txtServer.Key = False
        Me.txtServer.Location = New System.Drawing.Point(94, 25)
        Me.txtServer.MaxLength = 200
        Me.txtServer.Name = "txtServer"
        Me.txtServer.NumberField = False
        Me.txtServer.Size = New System.Drawing.Size(189, 21)
        Me.txtServer.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtServer, "The outgoing SMTP server name,  normally something like mail.server.com or smtp.mail.server.com.")
        Me.txtServer.UseKeyboardShortCuts = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(289, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "eg. mail.server.com"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(138, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Default port 25"
        '
        'txtPort
        '
        Me.txtPort.BibleReference = False
        Me.txtPort.DataFieldName = Nothing
        Me.txtPort.DateField = False
        Me.txtPort.Key = False
        Me.txtPort.Location = New System.Drawing.Point(94, 46)
        Me.txtPort.MaxLength = 4
        Me.txtPort.Name = "txtPort"
        Me.txtPort.NumberField = False
        Me.txtPort.Size = New System.Drawing.Size(38, 21)
        Me.txtPort.TabIndex = 4
        Me.txtPort.Text = "25"
        Me.ToolTip1.SetToolTip(Me.txtPort, "The port on which to communicate with the SMTP server. This is normally 25. Only change this if your mail provider has provided you with another port.")
        Me.txtPort.UseKeyboardShortCuts = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(27, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "&Port"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(289, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(108, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "eg. bob@server.com"
        '
        'txtEmail
        '
        Me.txtEmail.BibleReference = False
        Me.txtEmail.DataFieldName = Nothing
        Me.txtEmail.DateField = False
        Me.txtEmail.Key = False
        Me.txtEmail.Location = New System.Drawing.Point(94, 67)
        Me.txtEmail.MaxLength = 200
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.NumberField = False
        Me.txtEmail.Size = New System.Drawing.Size(189, 21)
        Me.txtEmail.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtEmail, "Your email address, which will be the email address all emails are sent from.")
        Me.txtEmail.UseKeyboardShortCuts = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 70)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "&Email"
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(279, 205)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(61, 26)
        Me.cmdOK.TabIndex = 15
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(346, 205)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(61, 26)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.BibleReference = False
        Me.txtPassword.DataFieldName = Nothing
        Me.txtPassword.DateField = False
        Me.txtPassword.Key = False
        Me.txtPassword.Location = New System.Drawing.Point(94, 88)
        Me.txtPassword.MaxLength = 200
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.NumberField = False
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(189, 21)
        Me.txtPassword.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.txtPassword, "The password for accessing your email account")
        Me.txtPassword.UseKeyboardShortCuts = True
        '
        'txtMaxRecipients
        '
        Me.txtMaxRecipients.BibleReference = False
        Me.txtMaxRecipients.DataFieldName = Nothing
        Me.txtMaxRecipients.DateField = False
        Me.txtMaxRecipients.Key = False
        Me.txtMaxRecipients.Location = New System.Drawing.Point(94, 24)
        Me.txtMaxRecipients.MaxLength = 4
        Me.txtMaxRecipients.Name = "txtMaxRecipients"
        Me.txtMaxRecipients.NumberField = False
        Me.txtMaxRecipients.Size = New System.Drawing.Size(38, 21)
        Me.txtMaxRecipients.TabIndex = 14
        Me.txtMaxRecipients.Text = "0"
        Me.ToolTip1.SetToolTip(Me.txtMaxRecipients, "The maximum number of recipients that can be included on an email. 0 = Unlimited")
        Me.txtMaxRecipients.UseKeyboardShortCuts = True
        '
        'chkSSL
        '
        Me.chkSSL.AutoSize = True
        Me.chkSSL.Location = New System.Drawing.Point(94, 113)
        Me.chkSSL.Name = "chkSSL"
        Me.chkSSL.Size = New System.Drawing.Size(64, 17)
        Me.chkSSL.TabIndex = 11
        Me.chkSSL.Text = "&Use SSL"
        Me.ToolTip1.SetToolTip(Me.chkSSL, "Indicates that an SSL connection to the SMTP server should be established.")
        Me.chkSSL.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 91)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Pass&word"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 27)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 13)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "&Max recipients"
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
        Me.lblTitle.Size = New System.Drawing.Size(399, 21)
        Me.lblTitle.TabIndex = 17
        Me.lblTitle.Text = "Server connection"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.BackColor = System.Drawing.Color.SteelBlue
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(400, 21)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Other settings"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel1.Controls.Add(Me.txtPassword)
        Me.CtlCustomPanel1.Controls.Add(Me.txtEmail)
        Me.CtlCustomPanel1.Controls.Add(Me.txtPort)
        Me.CtlCustomPanel1.Controls.Add(Me.lblTitle)
        Me.CtlCustomPanel1.Controls.Add(Me.Label1)
        Me.CtlCustomPanel1.Controls.Add(Me.txtServer)
        Me.CtlCustomPanel1.Controls.Add(Me.chkSSL)
        Me.CtlCustomPanel1.Controls.Add(Me.Label2)
        Me.CtlCustomPanel1.Controls.Add(Me.Label4)
        Me.CtlCustomPanel1.Controls.Add(Me.Label3)
        Me.CtlCustomPanel1.Controls.Add(Me.Label7)
        Me.CtlCustomPanel1.Controls.Add(Me.Label6)
        Me.CtlCustomPanel1.Controls.Add(Me.Label5)
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(7, 10)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(400, 133)
        Me.CtlCustomPanel1.TabIndex = 19
        '
        'CtlCustomPanel2
        '
        Me.CtlCustomPanel2.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel2.Controls.Add(Me.Label8)
        Me.CtlCustomPanel2.Controls.Add(Me.Label9)
        Me.CtlCustomPanel2.Controls.Add(Me.txtMaxRecipients)
        Me.CtlCustomPanel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel2.Location = New System.Drawing.Point(7, 148)
        Me.CtlCustomPanel2.Name = "CtlCustomPanel2"
        Me.CtlCustomPanel2.Size = New System.Drawing.Size(400, 51)
        Me.CtlCustomPanel2.TabIndex = 20
        '
        'frmSMTPSettings
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(415, 237)
        Me.Controls.Add(Me.CtlCustomPanel2)
        Me.Controls.Add(Me.CtlCustomPanel1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frmSMTPSettings"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SMTP Settings"
        Me.CtlCustomPanel1.ResumeLayout(False)
        Me.CtlCustomPanel1.PerformLayout()
        Me.CtlCustomPanel2.ResumeLayout(False)
        Me.CtlCustomPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtServer As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPort As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtPassword As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtMaxRecipients As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkSSL As System.Windows.Forms.CheckBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CtlCustomPanel1 As LANBEZA.ctlCustomPanel
    Friend WithEvents CtlCustomPanel2 As LANBEZA.ctlCustomPanel
End Class
