<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClearRecords
#Region "Windows Form Designer generated code "
	Public Sub New()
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
	Public WithEvents optDeleteAll As System.Windows.Forms.RadioButton
	Public WithEvents optDeleteCurrent As System.Windows.Forms.RadioButton
	Public WithEvents optDeleteBookmarked As System.Windows.Forms.RadioButton
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cboGroup As System.Windows.Forms.ComboBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents optDeleteGroup As System.Windows.Forms.RadioButton
	Friend WithEvents CtlCustomPanel1 As LANBEZA.ctlCustomPanel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.optDeleteAll = New System.Windows.Forms.RadioButton()
        Me.optDeleteCurrent = New System.Windows.Forms.RadioButton()
        Me.optDeleteBookmarked = New System.Windows.Forms.RadioButton()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cboGroup = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optDeleteGroup = New System.Windows.Forms.RadioButton()
        Me.CtlCustomPanel1 = New LANBEZA.ctlCustomPanel()
        Me.CtlCustomPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'optDeleteAll
        '
        Me.optDeleteAll.BackColor = System.Drawing.SystemColors.Control
        Me.optDeleteAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDeleteAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDeleteAll.Location = New System.Drawing.Point(10, 26)
        Me.optDeleteAll.Name = "optDeleteAll"
        Me.optDeleteAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDeleteAll.Size = New System.Drawing.Size(197, 17)
        Me.optDeleteAll.TabIndex = 1
        Me.optDeleteAll.TabStop = True
        Me.optDeleteAll.Text = "Clear &all"
        Me.optDeleteAll.UseVisualStyleBackColor = False
        '
        'optDeleteCurrent
        '
        Me.optDeleteCurrent.BackColor = System.Drawing.SystemColors.Control
        Me.optDeleteCurrent.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDeleteCurrent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDeleteCurrent.Location = New System.Drawing.Point(10, 46)
        Me.optDeleteCurrent.Name = "optDeleteCurrent"
        Me.optDeleteCurrent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDeleteCurrent.Size = New System.Drawing.Size(160, 17)
        Me.optDeleteCurrent.TabIndex = 2
        Me.optDeleteCurrent.TabStop = True
        Me.optDeleteCurrent.Text = "Clear current &listing only"
        Me.optDeleteCurrent.UseVisualStyleBackColor = False
        '
        'optDeleteBookmarked
        '
        Me.optDeleteBookmarked.BackColor = System.Drawing.SystemColors.Control
        Me.optDeleteBookmarked.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDeleteBookmarked.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDeleteBookmarked.Location = New System.Drawing.Point(10, 66)
        Me.optDeleteBookmarked.Name = "optDeleteBookmarked"
        Me.optDeleteBookmarked.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDeleteBookmarked.Size = New System.Drawing.Size(167, 17)
        Me.optDeleteBookmarked.TabIndex = 3
        Me.optDeleteBookmarked.TabStop = True
        Me.optDeleteBookmarked.Text = "Clear &bookmarked items only"
        Me.optDeleteBookmarked.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(290, 126)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(75, 26)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(209, 126)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(75, 26)
        Me.cmdOK.TabIndex = 10
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cboGroup
        '
        Me.cboGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGroup.FormattingEnabled = True
        Me.cboGroup.Location = New System.Drawing.Point(142, 85)
        Me.cboGroup.Name = "cboGroup"
        Me.cboGroup.Size = New System.Drawing.Size(207, 21)
        Me.cboGroup.TabIndex = 5
        Me.cboGroup.Visible = False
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
        Me.Label1.Size = New System.Drawing.Size(357, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Options"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'optDeleteGroup
        '
        Me.optDeleteGroup.BackColor = System.Drawing.SystemColors.Control
        Me.optDeleteGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDeleteGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDeleteGroup.Location = New System.Drawing.Point(10, 86)
        Me.optDeleteGroup.Name = "optDeleteGroup"
        Me.optDeleteGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDeleteGroup.Size = New System.Drawing.Size(167, 17)
        Me.optDeleteGroup.TabIndex = 4
        Me.optDeleteGroup.TabStop = True
        Me.optDeleteGroup.Text = "Clear items in &group"
        Me.optDeleteGroup.UseVisualStyleBackColor = False
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel1.Controls.Add(Me.cboGroup)
        Me.CtlCustomPanel1.Controls.Add(Me.Label1)
        Me.CtlCustomPanel1.Controls.Add(Me.optDeleteAll)
        Me.CtlCustomPanel1.Controls.Add(Me.optDeleteGroup)
        Me.CtlCustomPanel1.Controls.Add(Me.optDeleteCurrent)
        Me.CtlCustomPanel1.Controls.Add(Me.optDeleteBookmarked)
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(7, 8)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(358, 112)
        Me.CtlCustomPanel1.TabIndex = 12
        '
        'frmClearRecords
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(373, 160)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.CtlCustomPanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmClearRecords"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Clear"
        Me.CtlCustomPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
