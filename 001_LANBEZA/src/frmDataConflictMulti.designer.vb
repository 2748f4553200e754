<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataConflictMulti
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataConflictMulti))
    Me.cmdKeepBoth = New System.Windows.Forms.Button()
    Me.cmdOverwrite = New System.Windows.Forms.Button()
    Me.cmdKeepExisting = New System.Windows.Forms.Button()
    Me.cmdCancel = New System.Windows.Forms.Button()
    Me.txtNew = New LANBEZA.ctlTextBoxPlus()
    Me.txtExisting = New LANBEZA.ctlTextBoxPlus()
    Me.lblQuestion = New System.Windows.Forms.Label()
    Me.lblNew = New System.Windows.Forms.Label()
    Me.lblExisting = New System.Windows.Forms.Label()
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.lblMessage = New System.Windows.Forms.Label()
    Me.pnlExisting = New LANBEZA.ctlCustomPanel()
    Me.grdData = New System.Windows.Forms.DataGridView()
    Me.lblExistingGrid = New System.Windows.Forms.Label()
    Me.pnlExisting.SuspendLayout()
    CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'cmdKeepBoth
    '
    Me.cmdKeepBoth.BackColor = System.Drawing.SystemColors.Control
    Me.cmdKeepBoth.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdKeepBoth.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdKeepBoth.Location = New System.Drawing.Point(195, 468)
    Me.cmdKeepBoth.Name = "cmdKeepBoth"
    Me.cmdKeepBoth.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdKeepBoth.Size = New System.Drawing.Size(131, 67)
    Me.cmdKeepBoth.TabIndex = 12
    Me.cmdKeepBoth.Text = "Keep &both songs"
    Me.cmdKeepBoth.UseVisualStyleBackColor = True
    '
    'cmdOverwrite
    '
    Me.cmdOverwrite.BackColor = System.Drawing.SystemColors.Control
    Me.cmdOverwrite.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdOverwrite.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdOverwrite.Location = New System.Drawing.Point(329, 468)
    Me.cmdOverwrite.Name = "cmdOverwrite"
    Me.cmdOverwrite.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdOverwrite.Size = New System.Drawing.Size(131, 67)
    Me.cmdOverwrite.TabIndex = 13
    Me.cmdOverwrite.Text = "Keep &new song and overwrite existing song"
    Me.cmdOverwrite.UseVisualStyleBackColor = True
    '
    'cmdKeepExisting
    '
    Me.cmdKeepExisting.BackColor = System.Drawing.SystemColors.Control
    Me.cmdKeepExisting.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdKeepExisting.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdKeepExisting.Location = New System.Drawing.Point(61, 468)
    Me.cmdKeepExisting.Name = "cmdKeepExisting"
    Me.cmdKeepExisting.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdKeepExisting.Size = New System.Drawing.Size(131, 67)
    Me.cmdKeepExisting.TabIndex = 11
    Me.cmdKeepExisting.Text = "Keep &existing song and ignore new song"
    Me.cmdKeepExisting.UseVisualStyleBackColor = True
    '
    'cmdCancel
    '
    Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
    Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdCancel.Location = New System.Drawing.Point(61, 538)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdCancel.Size = New System.Drawing.Size(399, 26)
    Me.cmdCancel.TabIndex = 10
    Me.cmdCancel.Text = "&Cancel"
    Me.cmdCancel.UseVisualStyleBackColor = True
    '
    'txtNew
    '
    Me.txtNew.AcceptsReturn = True
    Me.txtNew.BackColor = System.Drawing.SystemColors.Control
    Me.txtNew.BibleReference = False
    Me.txtNew.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtNew.DataFieldName = Nothing
    Me.txtNew.DateField = False
    Me.txtNew.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtNew.Key = False
    Me.txtNew.Location = New System.Drawing.Point(269, 191)
    Me.txtNew.MaxLength = 0
    Me.txtNew.Multiline = True
    Me.txtNew.Name = "txtNew"
    Me.txtNew.NumberField = False
    Me.txtNew.ReadOnly = True
    Me.txtNew.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtNew.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtNew.Size = New System.Drawing.Size(249, 246)
    Me.txtNew.TabIndex = 16
    Me.txtNew.TabStop = False
    Me.txtNew.UseKeyboardShortCuts = True
    '
    'txtExisting
    '
    Me.txtExisting.AcceptsReturn = True
    Me.txtExisting.BackColor = System.Drawing.SystemColors.Control
    Me.txtExisting.BibleReference = False
    Me.txtExisting.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtExisting.DataFieldName = Nothing
    Me.txtExisting.DateField = False
    Me.txtExisting.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtExisting.Key = False
    Me.txtExisting.Location = New System.Drawing.Point(7, 191)
    Me.txtExisting.MaxLength = 0
    Me.txtExisting.Multiline = True
    Me.txtExisting.Name = "txtExisting"
    Me.txtExisting.NumberField = False
    Me.txtExisting.ReadOnly = True
    Me.txtExisting.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtExisting.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtExisting.Size = New System.Drawing.Size(249, 246)
    Me.txtExisting.TabIndex = 15
    Me.txtExisting.TabStop = False
    Me.txtExisting.UseKeyboardShortCuts = True
    '
    'lblQuestion
    '
    Me.lblQuestion.BackColor = System.Drawing.SystemColors.Control
    Me.lblQuestion.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblQuestion.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblQuestion.Location = New System.Drawing.Point(61, 444)
    Me.lblQuestion.Name = "lblQuestion"
    Me.lblQuestion.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblQuestion.Size = New System.Drawing.Size(145, 21)
    Me.lblQuestion.TabIndex = 19
    Me.lblQuestion.Text = "What do you want to do?"
    '
    'lblNew
    '
    Me.lblNew.BackColor = System.Drawing.Color.SteelBlue
    Me.lblNew.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblNew.ForeColor = System.Drawing.Color.White
    Me.lblNew.Location = New System.Drawing.Point(269, 170)
    Me.lblNew.Name = "lblNew"
    Me.lblNew.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblNew.Size = New System.Drawing.Size(249, 21)
    Me.lblNew.TabIndex = 18
    Me.lblNew.Text = "New Song"
    Me.lblNew.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblExisting
    '
    Me.lblExisting.BackColor = System.Drawing.Color.SteelBlue
    Me.lblExisting.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblExisting.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblExisting.ForeColor = System.Drawing.Color.White
    Me.lblExisting.Location = New System.Drawing.Point(7, 170)
    Me.lblExisting.Name = "lblExisting"
    Me.lblExisting.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblExisting.Size = New System.Drawing.Size(249, 21)
    Me.lblExisting.TabIndex = 17
    Me.lblExisting.Text = "Selected Song"
    Me.lblExisting.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblMessage
    '
    Me.lblMessage.BackColor = System.Drawing.SystemColors.Control
    Me.lblMessage.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblMessage.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblMessage.Location = New System.Drawing.Point(12, 9)
    Me.lblMessage.Name = "lblMessage"
    Me.lblMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblMessage.Size = New System.Drawing.Size(501, 41)
    Me.lblMessage.TabIndex = 14
    Me.lblMessage.Text = "There are songs in the database with the same name as the song you are trying to a" & _
        "dd."
    '
    'pnlExisting
    '
    Me.pnlExisting.BackColor = System.Drawing.Color.Transparent
    Me.pnlExisting.BackColor2 = System.Drawing.Color.Transparent
    Me.pnlExisting.BorderColor = System.Drawing.Color.SteelBlue
    Me.pnlExisting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.pnlExisting.Controls.Add(Me.grdData)
    Me.pnlExisting.Controls.Add(Me.lblExistingGrid)
    Me.pnlExisting.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
    Me.pnlExisting.Location = New System.Drawing.Point(7, 53)
    Me.pnlExisting.Name = "pnlExisting"
    Me.pnlExisting.Size = New System.Drawing.Size(511, 111)
    Me.pnlExisting.TabIndex = 20
    '
    'grdData
    '
    Me.grdData.AllowUserToAddRows = False
    Me.grdData.AllowUserToDeleteRows = False
    Me.grdData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grdData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
    Me.grdData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.grdData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
    Me.grdData.Location = New System.Drawing.Point(0, 21)
    Me.grdData.MultiSelect = False
    Me.grdData.Name = "grdData"
    Me.grdData.ReadOnly = True
    Me.grdData.RowHeadersVisible = False
    Me.grdData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.grdData.Size = New System.Drawing.Size(511, 90)
    Me.grdData.TabIndex = 19
    '
    'lblExistingGrid
    '
    Me.lblExistingGrid.BackColor = System.Drawing.Color.SteelBlue
    Me.lblExistingGrid.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblExistingGrid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblExistingGrid.ForeColor = System.Drawing.Color.White
    Me.lblExistingGrid.Location = New System.Drawing.Point(0, 0)
    Me.lblExistingGrid.Name = "lblExistingGrid"
    Me.lblExistingGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblExistingGrid.Size = New System.Drawing.Size(511, 21)
    Me.lblExistingGrid.TabIndex = 18
    Me.lblExistingGrid.Text = "Existing Songs"
    Me.lblExistingGrid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'frmDataConflictMulti
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.cmdCancel
    Me.ClientSize = New System.Drawing.Size(525, 570)
    Me.Controls.Add(Me.pnlExisting)
    Me.Controls.Add(Me.cmdKeepBoth)
    Me.Controls.Add(Me.cmdOverwrite)
    Me.Controls.Add(Me.cmdKeepExisting)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.txtNew)
    Me.Controls.Add(Me.txtExisting)
    Me.Controls.Add(Me.lblQuestion)
    Me.Controls.Add(Me.lblNew)
    Me.Controls.Add(Me.lblExisting)
    Me.Controls.Add(Me.lblMessage)
    Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmDataConflictMulti"
    Me.ShowIcon = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Data Conflict"
    Me.pnlExisting.ResumeLayout(False)
    CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Public WithEvents cmdKeepBoth As System.Windows.Forms.Button
  Public WithEvents cmdOverwrite As System.Windows.Forms.Button
  Public WithEvents cmdKeepExisting As System.Windows.Forms.Button
  Public WithEvents cmdCancel As System.Windows.Forms.Button
  Public WithEvents txtNew As LANBEZA.ctlTextBoxPlus
  Public WithEvents txtExisting As LANBEZA.ctlTextBoxPlus
  Public WithEvents lblQuestion As System.Windows.Forms.Label
  Public WithEvents lblNew As System.Windows.Forms.Label
  Public WithEvents lblExisting As System.Windows.Forms.Label
  Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
  Public WithEvents lblMessage As System.Windows.Forms.Label
  Friend WithEvents pnlExisting As LANBEZA.ctlCustomPanel
  Public WithEvents lblExistingGrid As System.Windows.Forms.Label
  Friend WithEvents grdData As System.Windows.Forms.DataGridView
End Class
