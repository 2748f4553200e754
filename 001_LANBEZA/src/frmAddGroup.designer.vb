<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddGroup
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtGroupTitle = New LANBEZA.ctlTextBoxPlus()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkSongs = New System.Windows.Forms.CheckBox()
        Me.chkMeetings = New System.Windows.Forms.CheckBox()
        Me.chkContacts = New System.Windows.Forms.CheckBox()
        Me.chkResources = New System.Windows.Forms.CheckBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblErrorHold = New System.Windows.Forms.Label()
        Me.CtlCustomPanel1 = New LANBEZA.ctlCustomPanel()
        Me.CtlCustomPanel2 = New LANBEZA.ctlCustomPanel()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CtlCustomPanel1.SuspendLayout()
        Me.CtlCustomPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.SteelBlue
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(255, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Group title"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGroupTitle
        '
        Me.txtGroupTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGroupTitle.BibleReference = False
        Me.txtGroupTitle.DataFieldName = Nothing
        Me.txtGroupTitle.DateField = False
        Me.txtGroupTitle.Key = False
        Me.txtGroupTitle.Location = New System.Drawing.Point(9, 29)
        Me.txtGroupTitle.MaxLength = 255
        Me.txtGroupTitle.Name = "txtGroupTitle"
        Me.txtGroupTitle.NumberField = False
        Me.txtGroupTitle.Size = New System.Drawing.Size(238, 21)
        Me.txtGroupTitle.TabIndex = 1
        Me.txtGroupTitle.UseKeyboardShortCuts = True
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
        Me.Label2.Size = New System.Drawing.Size(256, 21)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Apply group to:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSongs
        '
        Me.chkSongs.AutoSize = True
        Me.chkSongs.Location = New System.Drawing.Point(29, 29)
        Me.chkSongs.Name = "chkSongs"
        Me.chkSongs.Size = New System.Drawing.Size(55, 17)
        Me.chkSongs.TabIndex = 5
        Me.chkSongs.Text = "&Songs"
        Me.chkSongs.UseVisualStyleBackColor = True
        '
        'chkMeetings
        '
        Me.chkMeetings.AutoSize = True
        Me.chkMeetings.Location = New System.Drawing.Point(29, 52)
        Me.chkMeetings.Name = "chkMeetings"
        Me.chkMeetings.Size = New System.Drawing.Size(69, 17)
        Me.chkMeetings.TabIndex = 6
        Me.chkMeetings.Text = "&Meetings"
        Me.chkMeetings.UseVisualStyleBackColor = True
        '
        'chkContacts
        '
        Me.chkContacts.AutoSize = True
        Me.chkContacts.Location = New System.Drawing.Point(29, 75)
        Me.chkContacts.Name = "chkContacts"
        Me.chkContacts.Size = New System.Drawing.Size(69, 17)
        Me.chkContacts.TabIndex = 7
        Me.chkContacts.Text = "Co&ntacts"
        Me.chkContacts.UseVisualStyleBackColor = True
        '
        'chkResources
        '
        Me.chkResources.AutoSize = True
        Me.chkResources.Location = New System.Drawing.Point(29, 98)
        Me.chkResources.Name = "chkResources"
        Me.chkResources.Size = New System.Drawing.Size(76, 17)
        Me.chkResources.TabIndex = 8
        Me.chkResources.Text = "&Resources"
        Me.chkResources.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(112, 214)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 26)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(193, 214)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 26)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'lblErrorHold
        '
        Me.lblErrorHold.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblErrorHold.AutoSize = True
        Me.lblErrorHold.Location = New System.Drawing.Point(264, 13)
        Me.lblErrorHold.Name = "lblErrorHold"
        Me.lblErrorHold.Size = New System.Drawing.Size(0, 13)
        Me.lblErrorHold.TabIndex = 9
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel1.Controls.Add(Me.Label1)
        Me.CtlCustomPanel1.Controls.Add(Me.txtGroupTitle)
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(12, 12)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(256, 61)
        Me.CtlCustomPanel1.TabIndex = 0
        '
        'CtlCustomPanel2
        '
        Me.CtlCustomPanel2.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel2.Controls.Add(Me.chkSongs)
        Me.CtlCustomPanel2.Controls.Add(Me.Label2)
        Me.CtlCustomPanel2.Controls.Add(Me.chkMeetings)
        Me.CtlCustomPanel2.Controls.Add(Me.chkContacts)
        Me.CtlCustomPanel2.Controls.Add(Me.chkResources)
        Me.CtlCustomPanel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel2.Location = New System.Drawing.Point(12, 79)
        Me.CtlCustomPanel2.Name = "CtlCustomPanel2"
        Me.CtlCustomPanel2.Size = New System.Drawing.Size(256, 129)
        Me.CtlCustomPanel2.TabIndex = 1
        '
        'frmAddGroup
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(278, 245)
        Me.Controls.Add(Me.CtlCustomPanel2)
        Me.Controls.Add(Me.CtlCustomPanel1)
        Me.Controls.Add(Me.lblErrorHold)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frmAddGroup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add grouping title"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CtlCustomPanel1.ResumeLayout(False)
        Me.CtlCustomPanel1.PerformLayout()
        Me.CtlCustomPanel2.ResumeLayout(False)
        Me.CtlCustomPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtGroupTitle As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkSongs As System.Windows.Forms.CheckBox
    Friend WithEvents chkMeetings As System.Windows.Forms.CheckBox
    Friend WithEvents chkContacts As System.Windows.Forms.CheckBox
    Friend WithEvents chkResources As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblErrorHold As System.Windows.Forms.Label
    Friend WithEvents CtlCustomPanel2 As LANBEZA.ctlCustomPanel
    Friend WithEvents CtlCustomPanel1 As LANBEZA.ctlCustomPanel
End Class
