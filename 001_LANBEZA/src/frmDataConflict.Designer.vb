<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataConflict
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataConflict))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdKeepBoth = New System.Windows.Forms.Button
        Me.cmdOverwrite = New System.Windows.Forms.Button
        Me.cmdKeepExisting = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.txtNew = New LANBEZA.ctlTextBoxPlus
        Me.txtExisting = New LANBEZA.ctlTextBoxPlus
        Me.lblQuestion = New System.Windows.Forms.Label
        Me.lblNew = New System.Windows.Forms.Label
        Me.lblExisting = New System.Windows.Forms.Label
        Me.lblMessage = New System.Windows.Forms.Label
        Me.chkRemember = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'cmdKeepBoth
        '
        Me.cmdKeepBoth.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeepBoth.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeepBoth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeepBoth.Location = New System.Drawing.Point(195, 353)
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
        Me.cmdOverwrite.Location = New System.Drawing.Point(329, 353)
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
        Me.cmdKeepExisting.Location = New System.Drawing.Point(61, 353)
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
        Me.cmdCancel.Location = New System.Drawing.Point(61, 423)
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
        Me.txtNew.Location = New System.Drawing.Point(269, 76)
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
        Me.txtExisting.Location = New System.Drawing.Point(7, 76)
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
        Me.lblQuestion.Location = New System.Drawing.Point(61, 329)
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
        Me.lblNew.Location = New System.Drawing.Point(269, 55)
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
        Me.lblExisting.Location = New System.Drawing.Point(7, 55)
        Me.lblExisting.Name = "lblExisting"
        Me.lblExisting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExisting.Size = New System.Drawing.Size(249, 21)
        Me.lblExisting.TabIndex = 17
        Me.lblExisting.Text = "Existing Song"
        Me.lblExisting.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.SystemColors.Control
        Me.lblMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMessage.Location = New System.Drawing.Point(11, 7)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMessage.Size = New System.Drawing.Size(501, 41)
        Me.lblMessage.TabIndex = 14
        Me.lblMessage.Text = "There is a song in the database with the same name as the song you are trying to a" & _
            "dd."
        '
        'chkRemember
        '
        Me.chkRemember.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRemember.AutoSize = True
        Me.chkRemember.Location = New System.Drawing.Point(242, 328)
        Me.chkRemember.Name = "chkRemember"
        Me.chkRemember.Size = New System.Drawing.Size(218, 17)
        Me.chkRemember.TabIndex = 20
        Me.chkRemember.Text = "Remember this choice for other conflicts"
        Me.chkRemember.UseVisualStyleBackColor = True
        '
        'frmDataConflict
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(525, 457)
        Me.Controls.Add(Me.chkRemember)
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
        Me.Name = "frmDataConflict"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data Conflict"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdKeepBoth As System.Windows.Forms.Button
    Public WithEvents cmdOverwrite As System.Windows.Forms.Button
    Public WithEvents cmdKeepExisting As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents txtNew As LANBEZA.ctlTextBoxPlus
    Public WithEvents txtExisting As LANBEZA.ctlTextBoxPlus
    Public WithEvents lblQuestion As System.Windows.Forms.Label
    Public WithEvents lblNew As System.Windows.Forms.Label
    Public WithEvents lblExisting As System.Windows.Forms.Label
    Public WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents chkRemember As System.Windows.Forms.CheckBox
End Class
