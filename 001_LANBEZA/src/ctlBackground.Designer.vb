<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlBackground
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlBackground))
        Me.cmdGradient = New System.Windows.Forms.Button
        Me.pbBackcolour = New System.Windows.Forms.PictureBox
        Me.lblBackground = New System.Windows.Forms.Label
        Me.cmdBackcolour = New System.Windows.Forms.Button
        Me.lblGradient = New System.Windows.Forms.Label
        Me.pbGradient = New System.Windows.Forms.PictureBox
        Me.pbImage = New System.Windows.Forms.PictureBox
        Me.mnuImage = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuImageSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageClear = New System.Windows.Forms.ToolStripMenuItem
        Me.CtlCustomPanel7 = New LANBEZA.ctlCustomPanel
        Me.lblGradDir = New System.Windows.Forms.Label
        Me.optDiagonalFwd = New System.Windows.Forms.RadioButton
        Me.optVertical = New System.Windows.Forms.RadioButton
        Me.optDiagonalBwd = New System.Windows.Forms.RadioButton
        Me.optHorizontal = New System.Windows.Forms.RadioButton
        CType(Me.pbBackcolour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbGradient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuImage.SuspendLayout()
        Me.CtlCustomPanel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdGradient
        '
        Me.cmdGradient.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGradient.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGradient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGradient.Image = CType(resources.GetObject("cmdGradient.Image"), System.Drawing.Image)
        Me.cmdGradient.Location = New System.Drawing.Point(116, 22)
        Me.cmdGradient.Name = "cmdGradient"
        Me.cmdGradient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGradient.Size = New System.Drawing.Size(27, 21)
        Me.cmdGradient.TabIndex = 48
        Me.cmdGradient.UseVisualStyleBackColor = True
        '
        'pbBackcolour
        '
        Me.pbBackcolour.BackColor = System.Drawing.SystemColors.Window
        Me.pbBackcolour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbBackcolour.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbBackcolour.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbBackcolour.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbBackcolour.Location = New System.Drawing.Point(76, 3)
        Me.pbBackcolour.Name = "pbBackcolour"
        Me.pbBackcolour.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbBackcolour.Size = New System.Drawing.Size(39, 21)
        Me.pbBackcolour.TabIndex = 46
        Me.pbBackcolour.TabStop = False
        '
        'lblBackground
        '
        Me.lblBackground.AutoSize = True
        Me.lblBackground.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackground.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackground.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackground.Location = New System.Drawing.Point(2, 7)
        Me.lblBackground.Name = "lblBackground"
        Me.lblBackground.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackground.Size = New System.Drawing.Size(65, 13)
        Me.lblBackground.TabIndex = 44
        Me.lblBackground.Text = "&Background"
        '
        'cmdBackcolour
        '
        Me.cmdBackcolour.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBackcolour.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBackcolour.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBackcolour.Image = CType(resources.GetObject("cmdBackcolour.Image"), System.Drawing.Image)
        Me.cmdBackcolour.Location = New System.Drawing.Point(116, 2)
        Me.cmdBackcolour.Name = "cmdBackcolour"
        Me.cmdBackcolour.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBackcolour.Size = New System.Drawing.Size(27, 21)
        Me.cmdBackcolour.TabIndex = 45
        Me.cmdBackcolour.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdBackcolour.UseVisualStyleBackColor = True
        '
        'lblGradient
        '
        Me.lblGradient.AutoSize = True
        Me.lblGradient.BackColor = System.Drawing.SystemColors.Control
        Me.lblGradient.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGradient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGradient.Location = New System.Drawing.Point(2, 27)
        Me.lblGradient.Name = "lblGradient"
        Me.lblGradient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGradient.Size = New System.Drawing.Size(47, 13)
        Me.lblGradient.TabIndex = 47
        Me.lblGradient.Text = "&Gradient"
        '
        'pbGradient
        '
        Me.pbGradient.BackColor = System.Drawing.SystemColors.Window
        Me.pbGradient.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbGradient.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbGradient.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbGradient.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbGradient.Location = New System.Drawing.Point(76, 22)
        Me.pbGradient.Name = "pbGradient"
        Me.pbGradient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbGradient.Size = New System.Drawing.Size(39, 21)
        Me.pbGradient.TabIndex = 49
        Me.pbGradient.TabStop = False
        '
        'pbImage
        '
        Me.pbImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbImage.ContextMenuStrip = Me.mnuImage
        Me.pbImage.Location = New System.Drawing.Point(179, 3)
        Me.pbImage.Name = "pbImage"
        Me.pbImage.Size = New System.Drawing.Size(67, 40)
        Me.pbImage.TabIndex = 51
        Me.pbImage.TabStop = False
        '
        'mnuImage
        '
        Me.mnuImage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuImage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImageSelect, Me.mnuImageClear})
        Me.mnuImage.Name = "mnuImage"
        Me.mnuImage.Size = New System.Drawing.Size(149, 48)
        '
        'mnuImageSelect
        '
        Me.mnuImageSelect.Image = CType(resources.GetObject("mnuImageSelect.Image"), System.Drawing.Image)
        Me.mnuImageSelect.Name = "mnuImageSelect"
        Me.mnuImageSelect.Size = New System.Drawing.Size(148, 22)
        Me.mnuImageSelect.Text = "Select Image..."
        '
        'mnuImageClear
        '
        Me.mnuImageClear.Image = CType(resources.GetObject("mnuImageClear.Image"), System.Drawing.Image)
        Me.mnuImageClear.Name = "mnuImageClear"
        Me.mnuImageClear.Size = New System.Drawing.Size(148, 22)
        Me.mnuImageClear.Text = "Clear Image"
        '
        'CtlCustomPanel7
        '
        Me.CtlCustomPanel7.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel7.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CtlCustomPanel7.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel7.Controls.Add(Me.lblGradDir)
        Me.CtlCustomPanel7.Controls.Add(Me.optDiagonalFwd)
        Me.CtlCustomPanel7.Controls.Add(Me.optVertical)
        Me.CtlCustomPanel7.Controls.Add(Me.optDiagonalBwd)
        Me.CtlCustomPanel7.Controls.Add(Me.optHorizontal)
        Me.CtlCustomPanel7.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel7.Location = New System.Drawing.Point(76, 49)
        Me.CtlCustomPanel7.Name = "CtlCustomPanel7"
        Me.CtlCustomPanel7.Size = New System.Drawing.Size(170, 57)
        Me.CtlCustomPanel7.TabIndex = 50
        '
        'lblGradDir
        '
        Me.lblGradDir.BackColor = System.Drawing.Color.DimGray
        Me.lblGradDir.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblGradDir.ForeColor = System.Drawing.Color.White
        Me.lblGradDir.Location = New System.Drawing.Point(0, 0)
        Me.lblGradDir.Name = "lblGradDir"
        Me.lblGradDir.Size = New System.Drawing.Size(170, 21)
        Me.lblGradDir.TabIndex = 0
        Me.lblGradDir.Text = "Gradient direction"
        Me.lblGradDir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'optDiagonalFwd
        '
        Me.optDiagonalFwd.Appearance = System.Windows.Forms.Appearance.Button
        Me.optDiagonalFwd.BackColor = System.Drawing.SystemColors.Control
        Me.optDiagonalFwd.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDiagonalFwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDiagonalFwd.Image = CType(resources.GetObject("optDiagonalFwd.Image"), System.Drawing.Image)
        Me.optDiagonalFwd.Location = New System.Drawing.Point(125, 24)
        Me.optDiagonalFwd.Name = "optDiagonalFwd"
        Me.optDiagonalFwd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDiagonalFwd.Size = New System.Drawing.Size(32, 26)
        Me.optDiagonalFwd.TabIndex = 4
        Me.optDiagonalFwd.TabStop = True
        Me.optDiagonalFwd.UseVisualStyleBackColor = False
        '
        'optVertical
        '
        Me.optVertical.Appearance = System.Windows.Forms.Appearance.Button
        Me.optVertical.BackColor = System.Drawing.SystemColors.Control
        Me.optVertical.Cursor = System.Windows.Forms.Cursors.Default
        Me.optVertical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVertical.Image = CType(resources.GetObject("optVertical.Image"), System.Drawing.Image)
        Me.optVertical.Location = New System.Drawing.Point(11, 24)
        Me.optVertical.Name = "optVertical"
        Me.optVertical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optVertical.Size = New System.Drawing.Size(32, 26)
        Me.optVertical.TabIndex = 1
        Me.optVertical.TabStop = True
        Me.optVertical.UseVisualStyleBackColor = False
        '
        'optDiagonalBwd
        '
        Me.optDiagonalBwd.Appearance = System.Windows.Forms.Appearance.Button
        Me.optDiagonalBwd.BackColor = System.Drawing.SystemColors.Control
        Me.optDiagonalBwd.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDiagonalBwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDiagonalBwd.Image = CType(resources.GetObject("optDiagonalBwd.Image"), System.Drawing.Image)
        Me.optDiagonalBwd.Location = New System.Drawing.Point(87, 24)
        Me.optDiagonalBwd.Name = "optDiagonalBwd"
        Me.optDiagonalBwd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDiagonalBwd.Size = New System.Drawing.Size(32, 26)
        Me.optDiagonalBwd.TabIndex = 3
        Me.optDiagonalBwd.TabStop = True
        Me.optDiagonalBwd.UseVisualStyleBackColor = False
        '
        'optHorizontal
        '
        Me.optHorizontal.Appearance = System.Windows.Forms.Appearance.Button
        Me.optHorizontal.BackColor = System.Drawing.SystemColors.Control
        Me.optHorizontal.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHorizontal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHorizontal.Image = CType(resources.GetObject("optHorizontal.Image"), System.Drawing.Image)
        Me.optHorizontal.Location = New System.Drawing.Point(49, 24)
        Me.optHorizontal.Name = "optHorizontal"
        Me.optHorizontal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHorizontal.Size = New System.Drawing.Size(32, 26)
        Me.optHorizontal.TabIndex = 2
        Me.optHorizontal.TabStop = True
        Me.optHorizontal.UseVisualStyleBackColor = False
        '
        'ctlBackground
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pbImage)
        Me.Controls.Add(Me.CtlCustomPanel7)
        Me.Controls.Add(Me.cmdGradient)
        Me.Controls.Add(Me.pbBackcolour)
        Me.Controls.Add(Me.lblBackground)
        Me.Controls.Add(Me.cmdBackcolour)
        Me.Controls.Add(Me.lblGradient)
        Me.Controls.Add(Me.pbGradient)
        Me.Name = "ctlBackground"
        Me.Size = New System.Drawing.Size(247, 107)
        CType(Me.pbBackcolour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbGradient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuImage.ResumeLayout(False)
        Me.CtlCustomPanel7.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CtlCustomPanel7 As ctlCustomPanel
    Friend WithEvents lblGradDir As System.Windows.Forms.Label
    Public WithEvents optDiagonalFwd As System.Windows.Forms.RadioButton
    Public WithEvents optVertical As System.Windows.Forms.RadioButton
    Public WithEvents optDiagonalBwd As System.Windows.Forms.RadioButton
    Public WithEvents optHorizontal As System.Windows.Forms.RadioButton
    Public WithEvents cmdGradient As System.Windows.Forms.Button
    Public WithEvents pbBackcolour As System.Windows.Forms.PictureBox
    Public WithEvents lblBackground As System.Windows.Forms.Label
    Public WithEvents cmdBackcolour As System.Windows.Forms.Button
    Public WithEvents lblGradient As System.Windows.Forms.Label
    Public WithEvents pbGradient As System.Windows.Forms.PictureBox
    Friend WithEvents pbImage As System.Windows.Forms.PictureBox
    Friend WithEvents mnuImage As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuImageSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImageClear As System.Windows.Forms.ToolStripMenuItem

End Class
