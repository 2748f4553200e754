<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSort
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSort))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.chkDefault = New System.Windows.Forms.CheckBox
		Me.cboSort3 = New System.Windows.Forms.ComboBox
		Me.cboSort2 = New System.Windows.Forms.ComboBox
		Me.cboSort1 = New System.Windows.Forms.ComboBox
		Me.cmdDirection3 = New System.Windows.Forms.Button
		Me.cmdDirection2 = New System.Windows.Forms.Button
		Me.cmdDirection1 = New System.Windows.Forms.Button
		Me.lblSort3 = New System.Windows.Forms.Label
		Me.lblSort2 = New System.Windows.Forms.Label
		Me.lblSort1 = New System.Windows.Forms.Label
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.chkDefault)
		Me.Frame1.Controls.Add(Me.cboSort3)
		Me.Frame1.Controls.Add(Me.cboSort2)
		Me.Frame1.Controls.Add(Me.cboSort1)
		Me.Frame1.Controls.Add(Me.cmdDirection3)
		Me.Frame1.Controls.Add(Me.cmdDirection2)
		Me.Frame1.Controls.Add(Me.cmdDirection1)
		Me.Frame1.Controls.Add(Me.lblSort3)
		Me.Frame1.Controls.Add(Me.lblSort2)
		Me.Frame1.Controls.Add(Me.lblSort1)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(5, 5)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(231, 119)
		Me.Frame1.TabIndex = 16
		Me.Frame1.TabStop = False
		'
		'chkDefault
		'
		Me.chkDefault.AutoSize = True
		Me.chkDefault.Location = New System.Drawing.Point(67, 94)
		Me.chkDefault.Name = "chkDefault"
		Me.chkDefault.Size = New System.Drawing.Size(88, 17)
		Me.chkDefault.TabIndex = 13
		Me.chkDefault.Text = "Make default"
		Me.chkDefault.UseVisualStyleBackColor = True
		'
		'cboSort3
		'
		Me.cboSort3.BackColor = System.Drawing.SystemColors.Window
		Me.cboSort3.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboSort3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboSort3.Enabled = False
		Me.cboSort3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboSort3.Location = New System.Drawing.Point(67, 67)
		Me.cboSort3.Name = "cboSort3"
		Me.cboSort3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboSort3.Size = New System.Drawing.Size(117, 21)
		Me.cboSort3.TabIndex = 15
		'
		'cboSort2
		'
		Me.cboSort2.BackColor = System.Drawing.SystemColors.Window
		Me.cboSort2.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboSort2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboSort2.Enabled = False
		Me.cboSort2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboSort2.Location = New System.Drawing.Point(67, 43)
		Me.cboSort2.Name = "cboSort2"
		Me.cboSort2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboSort2.Size = New System.Drawing.Size(117, 21)
		Me.cboSort2.TabIndex = 14
		'
		'cboSort1
		'
		Me.cboSort1.BackColor = System.Drawing.SystemColors.Window
		Me.cboSort1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboSort1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboSort1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboSort1.Location = New System.Drawing.Point(67, 19)
		Me.cboSort1.Name = "cboSort1"
		Me.cboSort1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboSort1.Size = New System.Drawing.Size(117, 21)
		Me.cboSort1.TabIndex = 13
		'
		'cmdDirection3
		'
		Me.cmdDirection3.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDirection3.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDirection3.Enabled = False
		Me.cmdDirection3.FlatAppearance.BorderSize = 0
		Me.cmdDirection3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdDirection3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDirection3.Image = CType(resources.GetObject("cmdDirection3.Image"), System.Drawing.Image)
		Me.cmdDirection3.Location = New System.Drawing.Point(190, 67)
		Me.cmdDirection3.Name = "cmdDirection3"
		Me.cmdDirection3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDirection3.Size = New System.Drawing.Size(27, 22)
		Me.cmdDirection3.TabIndex = 12
		Me.cmdDirection3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdDirection3.UseVisualStyleBackColor = False
		'
		'cmdDirection2
		'
		Me.cmdDirection2.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDirection2.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDirection2.Enabled = False
		Me.cmdDirection2.FlatAppearance.BorderSize = 0
		Me.cmdDirection2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdDirection2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDirection2.Image = CType(resources.GetObject("cmdDirection2.Image"), System.Drawing.Image)
		Me.cmdDirection2.Location = New System.Drawing.Point(190, 43)
		Me.cmdDirection2.Name = "cmdDirection2"
		Me.cmdDirection2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDirection2.Size = New System.Drawing.Size(27, 22)
		Me.cmdDirection2.TabIndex = 8
		Me.cmdDirection2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdDirection2.UseVisualStyleBackColor = False
		'
		'cmdDirection1
		'
		Me.cmdDirection1.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDirection1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDirection1.FlatAppearance.BorderSize = 0
		Me.cmdDirection1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdDirection1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDirection1.Image = CType(resources.GetObject("cmdDirection1.Image"), System.Drawing.Image)
		Me.cmdDirection1.Location = New System.Drawing.Point(190, 19)
		Me.cmdDirection1.Name = "cmdDirection1"
		Me.cmdDirection1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDirection1.Size = New System.Drawing.Size(27, 22)
		Me.cmdDirection1.TabIndex = 4
		Me.cmdDirection1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdDirection1.UseVisualStyleBackColor = False
		'
		'lblSort3
		'
		Me.lblSort3.BackColor = System.Drawing.SystemColors.Control
		Me.lblSort3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSort3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSort3.Location = New System.Drawing.Point(10, 70)
		Me.lblSort3.Name = "lblSort3"
		Me.lblSort3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSort3.Size = New System.Drawing.Size(85, 15)
		Me.lblSort3.TabIndex = 11
		Me.lblSort3.Text = "then by"
		'
		'lblSort2
		'
		Me.lblSort2.BackColor = System.Drawing.SystemColors.Control
		Me.lblSort2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSort2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSort2.Location = New System.Drawing.Point(10, 46)
		Me.lblSort2.Name = "lblSort2"
		Me.lblSort2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSort2.Size = New System.Drawing.Size(85, 15)
		Me.lblSort2.TabIndex = 7
		Me.lblSort2.Text = "then by"
		'
		'lblSort1
		'
		Me.lblSort1.BackColor = System.Drawing.SystemColors.Control
		Me.lblSort1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSort1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSort1.Location = New System.Drawing.Point(10, 22)
		Me.lblSort1.Name = "lblSort1"
		Me.lblSort1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSort1.Size = New System.Drawing.Size(85, 15)
		Me.lblSort1.TabIndex = 3
		Me.lblSort1.Text = "Sort by"
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(107, 130)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(61, 26)
		Me.cmdOK.TabIndex = 17
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = True
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(175, 130)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(61, 26)
		Me.cmdCancel.TabIndex = 18
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = True
		'
		'ImageList1
		'
		Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
		Me.ImageList1.Images.SetKeyName(0, "SortHS.png")
		Me.ImageList1.Images.SetKeyName(1, "SortDnHS.png")
		'
		'frmSort
		'
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(240, 162)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdCancel)
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSort"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Sort Criteria"
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Friend WithEvents chkDefault As System.Windows.Forms.CheckBox
	Public WithEvents cboSort3 As System.Windows.Forms.ComboBox
	Public WithEvents cboSort2 As System.Windows.Forms.ComboBox
	Public WithEvents cboSort1 As System.Windows.Forms.ComboBox
	Public WithEvents cmdDirection3 As System.Windows.Forms.Button
	Public WithEvents cmdDirection2 As System.Windows.Forms.Button
	Public WithEvents cmdDirection1 As System.Windows.Forms.Button
	Public WithEvents lblSort3 As System.Windows.Forms.Label
	Public WithEvents lblSort2 As System.Windows.Forms.Label
	Public WithEvents lblSort1 As System.Windows.Forms.Label
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
#End Region 
End Class
