<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRosterEmail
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
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.pnlPeriod = New LANBEZA.ctlCustomPanel()
        Me.lblContactsHead = New System.Windows.Forms.Label()
        Me.lstContacts = New System.Windows.Forms.CheckedListBox()
        Me.pnlContacts = New LANBEZA.ctlCustomPanel()
        Me.lblMessageHead = New System.Windows.Forms.Label()
        Me.lblSubject = New System.Windows.Forms.Label()
        Me.txtSubject = New LANBEZA.ctlTextBoxPlus()
        Me.txtText = New LANBEZA.ctlTextBoxPlus()
        Me.chkAttach = New System.Windows.Forms.CheckBox()
        Me.pnlMessage = New LANBEZA.ctlCustomPanel()
        Me.lblPreviewHead = New System.Windows.Forms.Label()
        Me.txtPreview = New System.Windows.Forms.TextBox()
        Me.pnlPreview = New LANBEZA.ctlCustomPanel()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cmdSend = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPeriod.SuspendLayout()
        Me.pnlContacts.SuspendLayout()
        Me.pnlMessage.SuspendLayout()
        Me.pnlPreview.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlPeriod
        '
        Me.pnlPeriod.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPeriod.BackColor = System.Drawing.Color.Transparent
        Me.pnlPeriod.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlPeriod.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPeriod.Controls.Add(Me.lblHeading)
        Me.pnlPeriod.Controls.Add(Me.lblFrom)
        Me.pnlPeriod.Controls.Add(Me.dtpStartDate)
        Me.pnlPeriod.Controls.Add(Me.lblTo)
        Me.pnlPeriod.Controls.Add(Me.dtpEndDate)
        Me.pnlPeriod.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlPeriod.Location = New System.Drawing.Point(12, 12)
        Me.pnlPeriod.Name = "pnlPeriod"
        Me.pnlPeriod.Size = New System.Drawing.Size(536, 61)
        Me.pnlPeriod.TabIndex = 0
        '
        'lblHeading
        '
        Me.lblHeading.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeading.BackColor = System.Drawing.Color.SteelBlue
        Me.lblHeading.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.ForeColor = System.Drawing.Color.White
        Me.lblHeading.Location = New System.Drawing.Point(0, 0)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(535, 21)
        Me.lblHeading.TabIndex = 0
        Me.lblHeading.Text = "E-mail roster"
        Me.lblHeading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(9, 33)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(40, 13)
        Me.lblFrom.TabIndex = 1
        Me.lblFrom.Text = "From:"
        '
        'dtpStartDate
        '
        Me.dtpStartDate.CustomFormat = "dd/MM/yyyy"
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartDate.Location = New System.Drawing.Point(50, 29)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(120, 21)
        Me.dtpStartDate.TabIndex = 2
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(190, 33)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(40, 13)
        Me.lblTo.TabIndex = 3
        Me.lblTo.Text = "To:"
        '
        'dtpEndDate
        '
        Me.dtpEndDate.CustomFormat = "dd/MM/yyyy"
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEndDate.Location = New System.Drawing.Point(220, 29)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(120, 21)
        Me.dtpEndDate.TabIndex = 4
        '
        'pnlContacts
        '
        Me.pnlContacts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContacts.BackColor = System.Drawing.Color.Transparent
        Me.pnlContacts.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlContacts.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlContacts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlContacts.Controls.Add(Me.lblContactsHead)
        Me.pnlContacts.Controls.Add(Me.lstContacts)
        Me.pnlContacts.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlContacts.Location = New System.Drawing.Point(12, 79)
        Me.pnlContacts.Name = "pnlContacts"
        Me.pnlContacts.Size = New System.Drawing.Size(536, 130)
        Me.pnlContacts.TabIndex = 1
        '
        'lblContactsHead
        '
        Me.lblContactsHead.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblContactsHead.BackColor = System.Drawing.Color.SteelBlue
        Me.lblContactsHead.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContactsHead.ForeColor = System.Drawing.Color.White
        Me.lblContactsHead.Location = New System.Drawing.Point(0, 0)
        Me.lblContactsHead.Name = "lblContactsHead"
        Me.lblContactsHead.Size = New System.Drawing.Size(535, 21)
        Me.lblContactsHead.TabIndex = 0
        Me.lblContactsHead.Text = "Send to (tick the contacts to e-mail)"
        Me.lblContactsHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstContacts
        '
        Me.lstContacts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstContacts.CheckOnClick = True
        Me.lstContacts.FormattingEnabled = True
        Me.lstContacts.IntegralHeight = False
        Me.lstContacts.Location = New System.Drawing.Point(9, 29)
        Me.lstContacts.Name = "lstContacts"
        Me.lstContacts.Size = New System.Drawing.Size(517, 90)
        Me.lstContacts.TabIndex = 1
        '
        'pnlMessage
        '
        Me.pnlMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMessage.BackColor = System.Drawing.Color.Transparent
        Me.pnlMessage.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlMessage.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMessage.Controls.Add(Me.lblMessageHead)
        Me.pnlMessage.Controls.Add(Me.lblSubject)
        Me.pnlMessage.Controls.Add(Me.txtSubject)
        Me.pnlMessage.Controls.Add(Me.txtText)
        Me.pnlMessage.Controls.Add(Me.chkAttach)
        Me.pnlMessage.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlMessage.Location = New System.Drawing.Point(12, 215)
        Me.pnlMessage.Name = "pnlMessage"
        Me.pnlMessage.Size = New System.Drawing.Size(536, 190)
        Me.pnlMessage.TabIndex = 2
        '
        'lblMessageHead
        '
        Me.lblMessageHead.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMessageHead.BackColor = System.Drawing.Color.SteelBlue
        Me.lblMessageHead.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessageHead.ForeColor = System.Drawing.Color.White
        Me.lblMessageHead.Location = New System.Drawing.Point(0, 0)
        Me.lblMessageHead.Name = "lblMessageHead"
        Me.lblMessageHead.Size = New System.Drawing.Size(535, 21)
        Me.lblMessageHead.TabIndex = 0
        Me.lblMessageHead.Text = "Message (<firstname>, <enddate> and <roster> are filled in for each contact)"
        Me.lblMessageHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSubject
        '
        Me.lblSubject.AutoSize = True
        Me.lblSubject.Location = New System.Drawing.Point(9, 33)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.Size = New System.Drawing.Size(40, 13)
        Me.lblSubject.TabIndex = 1
        Me.lblSubject.Text = "Subject:"
        '
        'txtSubject
        '
        Me.txtSubject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubject.BibleReference = False
        Me.txtSubject.DataFieldName = Nothing
        Me.txtSubject.DateField = False
        Me.txtSubject.Key = False
        Me.txtSubject.Location = New System.Drawing.Point(70, 29)
        Me.txtSubject.MaxLength = 255
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.NumberField = False
        Me.txtSubject.Size = New System.Drawing.Size(456, 21)
        Me.txtSubject.TabIndex = 2
        Me.txtSubject.UseKeyboardShortCuts = True
        '
        'txtText
        '
        Me.txtText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtText.BibleReference = False
        Me.txtText.DataFieldName = Nothing
        Me.txtText.DateField = False
        Me.txtText.Key = False
        Me.txtText.Location = New System.Drawing.Point(9, 56)
        Me.txtText.MaxLength = 0
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.NumberField = False
        Me.txtText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtText.Size = New System.Drawing.Size(517, 100)
        Me.txtText.TabIndex = 3
        Me.txtText.UseKeyboardShortCuts = True
        '
        'chkAttach
        '
        Me.chkAttach.AutoSize = True
        Me.chkAttach.Location = New System.Drawing.Point(9, 164)
        Me.chkAttach.Name = "chkAttach"
        Me.chkAttach.Size = New System.Drawing.Size(260, 17)
        Me.chkAttach.TabIndex = 4
        Me.chkAttach.Text = "&Attach the full roster for the period (PDF)"
        Me.chkAttach.UseVisualStyleBackColor = True
        '
        'pnlPreview
        '
        Me.pnlPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPreview.BackColor = System.Drawing.Color.Transparent
        Me.pnlPreview.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlPreview.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPreview.Controls.Add(Me.lblPreviewHead)
        Me.pnlPreview.Controls.Add(Me.txtPreview)
        Me.pnlPreview.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlPreview.Location = New System.Drawing.Point(12, 411)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Size = New System.Drawing.Size(536, 160)
        Me.pnlPreview.TabIndex = 3
        '
        'lblPreviewHead
        '
        Me.lblPreviewHead.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPreviewHead.BackColor = System.Drawing.Color.SteelBlue
        Me.lblPreviewHead.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreviewHead.ForeColor = System.Drawing.Color.White
        Me.lblPreviewHead.Location = New System.Drawing.Point(0, 0)
        Me.lblPreviewHead.Name = "lblPreviewHead"
        Me.lblPreviewHead.Size = New System.Drawing.Size(535, 21)
        Me.lblPreviewHead.TabIndex = 0
        Me.lblPreviewHead.Text = "Preview for the selected contact"
        Me.lblPreviewHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPreview
        '
        Me.txtPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPreview.BackColor = System.Drawing.SystemColors.Window
        Me.txtPreview.Location = New System.Drawing.Point(9, 29)
        Me.txtPreview.Multiline = True
        Me.txtPreview.Name = "txtPreview"
        Me.txtPreview.ReadOnly = True
        Me.txtPreview.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPreview.Size = New System.Drawing.Size(517, 120)
        Me.txtPreview.TabIndex = 1
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.Location = New System.Drawing.Point(12, 585)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(370, 18)
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSend
        '
        Me.cmdSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSend.Location = New System.Drawing.Point(392, 580)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(75, 26)
        Me.cmdSend.TabIndex = 5
        Me.cmdSend.Text = "&Send"
        Me.cmdSend.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(473, 580)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 26)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "&Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmRosterEmail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(560, 615)
        Me.Controls.Add(Me.pnlPeriod)
        Me.Controls.Add(Me.pnlContacts)
        Me.Controls.Add(Me.pnlMessage)
        Me.Controls.Add(Me.pnlPreview)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cmdSend)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(500, 560)
        Me.Name = "frmRosterEmail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "E-mail Roster"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPeriod.ResumeLayout(False)
        Me.pnlPeriod.PerformLayout()
        Me.pnlContacts.ResumeLayout(False)
        Me.pnlContacts.PerformLayout()
        Me.pnlMessage.ResumeLayout(False)
        Me.pnlMessage.PerformLayout()
        Me.pnlPreview.ResumeLayout(False)
        Me.pnlPreview.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlPeriod As LANBEZA.ctlCustomPanel
    Friend WithEvents lblContactsHead As System.Windows.Forms.Label
    Friend WithEvents lstContacts As System.Windows.Forms.CheckedListBox
    Friend WithEvents pnlContacts As LANBEZA.ctlCustomPanel
    Friend WithEvents lblMessageHead As System.Windows.Forms.Label
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents txtSubject As LANBEZA.ctlTextBoxPlus
    Friend WithEvents txtText As LANBEZA.ctlTextBoxPlus
    Friend WithEvents chkAttach As System.Windows.Forms.CheckBox
    Friend WithEvents pnlMessage As LANBEZA.ctlCustomPanel
    Friend WithEvents lblPreviewHead As System.Windows.Forms.Label
    Friend WithEvents txtPreview As System.Windows.Forms.TextBox
    Friend WithEvents pnlPreview As LANBEZA.ctlCustomPanel
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cmdSend As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
