<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSongWordsPopup
	Inherits frmBaseForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdUpdate As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents rtfLyrics As System.Windows.Forms.RichTextBox
	Public WithEvents lblTitle As System.Windows.Forms.Label
	Friend WithEvents txtRTFOutline As ctlTextBoxPlus
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdUpdate = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.rtfLyrics = New System.Windows.Forms.RichTextBox
		Me.lblTitle = New System.Windows.Forms.Label
		Me.txtRTFOutline = New LANBEZA.ctlTextBoxPlus
		Me.SuspendLayout()
		'
		'cmdUpdate
		'
		Me.cmdUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdUpdate.BackColor = System.Drawing.SystemColors.Control
		Me.cmdUpdate.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdUpdate.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdUpdate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdUpdate.Location = New System.Drawing.Point(150, 401)
		Me.cmdUpdate.Name = "cmdUpdate"
		Me.cmdUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdUpdate.Size = New System.Drawing.Size(61, 26)
		Me.cmdUpdate.TabIndex = 51
		Me.cmdUpdate.Text = "&Update"
		Me.cmdUpdate.UseVisualStyleBackColor = True
		Me.cmdUpdate.Visible = False
		'
		'cmdClose
		'
		Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(217, 401)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(61, 26)
		Me.cmdClose.TabIndex = 52
		Me.cmdClose.Text = "Cl&ose"
		Me.cmdClose.UseVisualStyleBackColor = True
		'
		'rtfLyrics
		'
		Me.rtfLyrics.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.rtfLyrics.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.rtfLyrics.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.rtfLyrics.Location = New System.Drawing.Point(9, 28)
		Me.rtfLyrics.Name = "rtfLyrics"
		Me.rtfLyrics.ReadOnly = True
		Me.rtfLyrics.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
		Me.rtfLyrics.Size = New System.Drawing.Size(264, 363)
		Me.rtfLyrics.TabIndex = 50
		Me.rtfLyrics.Text = ""
		'
		'lblTitle
		'
		Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblTitle.BackColor = System.Drawing.Color.SteelBlue
		Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTitle.ForeColor = System.Drawing.Color.White
		Me.lblTitle.Location = New System.Drawing.Point(7, 5)
		Me.lblTitle.Name = "lblTitle"
		Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTitle.Size = New System.Drawing.Size(269, 21)
		Me.lblTitle.TabIndex = 49
		Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtRTFOutline
		'
		Me.txtRTFOutline.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtRTFOutline.BibleReference = False
		Me.txtRTFOutline.DataFieldName = Nothing
		Me.txtRTFOutline.DateField = False
		Me.txtRTFOutline.Key = False
		Me.txtRTFOutline.Location = New System.Drawing.Point(7, 26)
		Me.txtRTFOutline.Multiline = True
		Me.txtRTFOutline.Name = "txtRTFOutline"
		Me.txtRTFOutline.NumberField = False
		Me.txtRTFOutline.ReadOnly = True
		Me.txtRTFOutline.Size = New System.Drawing.Size(269, 368)
		Me.txtRTFOutline.TabIndex = 53
		Me.txtRTFOutline.TabStop = False
		Me.txtRTFOutline.UseKeyboardShortCuts = True
		'
		'frmSongWordsPopup
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.cmdClose
		Me.ClientSize = New System.Drawing.Size(284, 432)
		Me.Controls.Add(Me.cmdUpdate)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.rtfLyrics)
		Me.Controls.Add(Me.lblTitle)
		Me.Controls.Add(Me.txtRTFOutline)
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
		Me.KeyPreview = True
		Me.Name = "frmSongWordsPopup"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Song Lyrics"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
