<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportMeetingQuestion
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents cmdMatch As System.Windows.Forms.Button
    Public WithEvents cmdPrompt As System.Windows.Forms.Button
	Public WithEvents cmdOverwrite As System.Windows.Forms.Button
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
	Public WithEvents lblInfo As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportMeetingQuestion))
        Me.cmdMatch = New System.Windows.Forms.Button
        Me.cmdPrompt = New System.Windows.Forms.Button
        Me.cmdOverwrite = New System.Windows.Forms.Button
        Me.Image1 = New System.Windows.Forms.PictureBox
        Me.lblInfo = New System.Windows.Forms.Label
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdMatch
        '
        Me.cmdMatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMatch.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMatch.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMatch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMatch.Location = New System.Drawing.Point(274, 178)
        Me.cmdMatch.Name = "cmdMatch"
        Me.cmdMatch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMatch.Size = New System.Drawing.Size(63, 25)
        Me.cmdMatch.TabIndex = 8
        Me.cmdMatch.Text = "&Match"
        Me.cmdMatch.UseVisualStyleBackColor = True
        '
        'cmdPrompt
        '
        Me.cmdPrompt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrompt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrompt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrompt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrompt.Location = New System.Drawing.Point(342, 178)
        Me.cmdPrompt.Name = "cmdPrompt"
        Me.cmdPrompt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrompt.Size = New System.Drawing.Size(63, 25)
        Me.cmdPrompt.TabIndex = 6
        Me.cmdPrompt.Text = "&Prompt"
        Me.cmdPrompt.UseVisualStyleBackColor = True
        '
        'cmdOverwrite
        '
        Me.cmdOverwrite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOverwrite.AutoSize = True
        Me.cmdOverwrite.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOverwrite.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOverwrite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOverwrite.Location = New System.Drawing.Point(204, 178)
        Me.cmdOverwrite.Name = "cmdOverwrite"
        Me.cmdOverwrite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOverwrite.Size = New System.Drawing.Size(65, 25)
        Me.cmdOverwrite.TabIndex = 5
        Me.cmdOverwrite.Text = "&Overwrite"
        Me.cmdOverwrite.UseVisualStyleBackColor = True
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.InitialImage = Nothing
        Me.Image1.Location = New System.Drawing.Point(12, 9)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(35, 36)
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Image1.TabIndex = 9
        Me.Image1.TabStop = False
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo.Location = New System.Drawing.Point(56, 9)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(345, 160)
        Me.lblInfo.TabIndex = 7
        '
        'frmImportMeetingQuestion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(414, 211)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdMatch)
        Me.Controls.Add(Me.cmdPrompt)
        Me.Controls.Add(Me.cmdOverwrite)
        Me.Controls.Add(Me.Image1)
        Me.Controls.Add(Me.lblInfo)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportMeetingQuestion"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Meetings"
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
