<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetBackgrounds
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
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetBackgrounds))
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.mnuBackgrounds = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuBackgroundSet = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBackgroundClear = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuBackgroundSongDefault = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuBackgroundSongClear = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlPreview = New ctlCustomPanel
        Me.lblItemSelection = New System.Windows.Forms.Label
        Me.scrPreview = New System.Windows.Forms.VScrollBar
        Me.lblSampleHeader = New System.Windows.Forms.Label
        Me.mnuBackgrounds.SuspendLayout()
        Me.pnlPreview.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(195, 476)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(65, 26)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(266, 476)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(61, 26)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'mnuBackgrounds
        '
        Me.mnuBackgrounds.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBackgroundSet, Me.mnuBackgroundClear, Me.ToolStripMenuItem1, Me.mnuBackgroundSongDefault, Me.ToolStripMenuItem2, Me.mnuBackgroundSongClear})
        Me.mnuBackgrounds.Name = "mnuBackgrounds"
        Me.mnuBackgrounds.Size = New System.Drawing.Size(293, 104)
        '
        'mnuBackgroundSet
        '
        Me.mnuBackgroundSet.Image = CType(resources.GetObject("mnuBackgroundSet.Image"), System.Drawing.Image)
        Me.mnuBackgroundSet.Name = "mnuBackgroundSet"
        Me.mnuBackgroundSet.Size = New System.Drawing.Size(292, 22)
        Me.mnuBackgroundSet.Text = "Set background image..."
        '
        'mnuBackgroundClear
        '
        Me.mnuBackgroundClear.Image = CType(resources.GetObject("mnuBackgroundClear.Image"), System.Drawing.Image)
        Me.mnuBackgroundClear.Name = "mnuBackgroundClear"
        Me.mnuBackgroundClear.Size = New System.Drawing.Size(292, 22)
        Me.mnuBackgroundClear.Text = "Clear background image"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(289, 6)
        '
        'mnuBackgroundSongDefault
        '
        Me.mnuBackgroundSongDefault.Name = "mnuBackgroundSongDefault"
        Me.mnuBackgroundSongDefault.Size = New System.Drawing.Size(292, 22)
        Me.mnuBackgroundSongDefault.Text = "Set background as default for this song"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(289, 6)
        '
        'mnuBackgroundSongClear
        '
        Me.mnuBackgroundSongClear.Image = CType(resources.GetObject("mnuBackgroundSongClear.Image"), System.Drawing.Image)
        Me.mnuBackgroundSongClear.Name = "mnuBackgroundSongClear"
        Me.mnuBackgroundSongClear.Size = New System.Drawing.Size(292, 22)
        Me.mnuBackgroundSongClear.Text = "Clear all background images on this song"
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
        Me.pnlPreview.Controls.Add(Me.lblItemSelection)
        Me.pnlPreview.Controls.Add(Me.scrPreview)
        Me.pnlPreview.Controls.Add(Me.lblSampleHeader)
        Me.pnlPreview.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlPreview.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlPreview.Location = New System.Drawing.Point(8, 8)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Size = New System.Drawing.Size(318, 461)
        Me.pnlPreview.TabIndex = 3
        '
        'lblItemSelection
        '
        Me.lblItemSelection.BackColor = System.Drawing.Color.Red
        Me.lblItemSelection.Location = New System.Drawing.Point(17, 34)
        Me.lblItemSelection.Name = "lblItemSelection"
        Me.lblItemSelection.Size = New System.Drawing.Size(116, 53)
        Me.lblItemSelection.TabIndex = 4
        Me.lblItemSelection.Visible = False
        '
        'scrPreview
        '
        Me.scrPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.scrPreview.LargeChange = 101
        Me.scrPreview.Location = New System.Drawing.Point(300, 21)
        Me.scrPreview.Name = "scrPreview"
        Me.scrPreview.Size = New System.Drawing.Size(17, 439)
        Me.scrPreview.SmallChange = 10
        Me.scrPreview.TabIndex = 3
        Me.scrPreview.Visible = False
        '
        'lblSampleHeader
        '
        Me.lblSampleHeader.BackColor = System.Drawing.Color.SteelBlue
        Me.lblSampleHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSampleHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSampleHeader.ForeColor = System.Drawing.Color.White
        Me.lblSampleHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblSampleHeader.Name = "lblSampleHeader"
        Me.lblSampleHeader.Size = New System.Drawing.Size(318, 21)
        Me.lblSampleHeader.TabIndex = 2
        Me.lblSampleHeader.Text = "Preview"
        Me.lblSampleHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmSetBackgrounds
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(332, 510)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.pnlPreview)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmSetBackgrounds"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set song backgrounds"
        Me.mnuBackgrounds.ResumeLayout(False)
        Me.pnlPreview.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlPreview As ctlCustomPanel
    Friend WithEvents lblItemSelection As System.Windows.Forms.Label
    Friend WithEvents scrPreview As System.Windows.Forms.VScrollBar
    Friend WithEvents lblSampleHeader As System.Windows.Forms.Label
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents mnuBackgrounds As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuBackgroundSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackgroundClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBackgroundSongDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBackgroundSongClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
#End Region 
End Class
