<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlAlignment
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlAlignment))
        Me.optTopLeft = New System.Windows.Forms.RadioButton()
        Me.optBottomRight = New System.Windows.Forms.RadioButton()
        Me.optTopCentre = New System.Windows.Forms.RadioButton()
        Me.optCentreRight = New System.Windows.Forms.RadioButton()
        Me.optCentreLeft = New System.Windows.Forms.RadioButton()
        Me.optBottomLeft = New System.Windows.Forms.RadioButton()
        Me.optBottomCentre = New System.Windows.Forms.RadioButton()
        Me.optTopRight = New System.Windows.Forms.RadioButton()
        Me.optCentre = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'optTopLeft
        '
        Me.optTopLeft.Appearance = System.Windows.Forms.Appearance.Button
        Me.optTopLeft.BackColor = System.Drawing.SystemColors.Control
        Me.optTopLeft.Checked = True
        Me.optTopLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTopLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTopLeft.Image = CType(resources.GetObject("optTopLeft.Image"), System.Drawing.Image)
        Me.optTopLeft.Location = New System.Drawing.Point(0, 0)
        Me.optTopLeft.Name = "optTopLeft"
        Me.optTopLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTopLeft.Size = New System.Drawing.Size(32, 26)
        Me.optTopLeft.TabIndex = 28
        Me.optTopLeft.TabStop = True
        Me.optTopLeft.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.optTopLeft.UseVisualStyleBackColor = True
        '
        'optBottomRight
        '
        Me.optBottomRight.Appearance = System.Windows.Forms.Appearance.Button
        Me.optBottomRight.BackColor = System.Drawing.SystemColors.Control
        Me.optBottomRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.optBottomRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBottomRight.Image = CType(resources.GetObject("optBottomRight.Image"), System.Drawing.Image)
        Me.optBottomRight.Location = New System.Drawing.Point(70, 58)
        Me.optBottomRight.Name = "optBottomRight"
        Me.optBottomRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optBottomRight.Size = New System.Drawing.Size(32, 26)
        Me.optBottomRight.TabIndex = 36
        Me.optBottomRight.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.optBottomRight.UseVisualStyleBackColor = True
        '
        'optTopCentre
        '
        Me.optTopCentre.Appearance = System.Windows.Forms.Appearance.Button
        Me.optTopCentre.BackColor = System.Drawing.SystemColors.Control
        Me.optTopCentre.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTopCentre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTopCentre.Image = CType(resources.GetObject("optTopCentre.Image"), System.Drawing.Image)
        Me.optTopCentre.Location = New System.Drawing.Point(35, 0)
        Me.optTopCentre.Name = "optTopCentre"
        Me.optTopCentre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTopCentre.Size = New System.Drawing.Size(32, 26)
        Me.optTopCentre.TabIndex = 29
        Me.optTopCentre.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.optTopCentre.UseVisualStyleBackColor = True
        '
        'optCentreRight
        '
        Me.optCentreRight.Appearance = System.Windows.Forms.Appearance.Button
        Me.optCentreRight.BackColor = System.Drawing.SystemColors.Control
        Me.optCentreRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCentreRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCentreRight.Image = CType(resources.GetObject("optCentreRight.Image"), System.Drawing.Image)
        Me.optCentreRight.Location = New System.Drawing.Point(70, 29)
        Me.optCentreRight.Name = "optCentreRight"
        Me.optCentreRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCentreRight.Size = New System.Drawing.Size(32, 26)
        Me.optCentreRight.TabIndex = 33
        Me.optCentreRight.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.optCentreRight.UseVisualStyleBackColor = True
        '
        'optCentreLeft
        '
        Me.optCentreLeft.Appearance = System.Windows.Forms.Appearance.Button
        Me.optCentreLeft.BackColor = System.Drawing.SystemColors.Control
        Me.optCentreLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCentreLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCentreLeft.Image = CType(resources.GetObject("optCentreLeft.Image"), System.Drawing.Image)
        Me.optCentreLeft.Location = New System.Drawing.Point(0, 29)
        Me.optCentreLeft.Name = "optCentreLeft"
        Me.optCentreLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCentreLeft.Size = New System.Drawing.Size(32, 26)
        Me.optCentreLeft.TabIndex = 31
        Me.optCentreLeft.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.optCentreLeft.UseVisualStyleBackColor = True
        '
        'optBottomLeft
        '
        Me.optBottomLeft.Appearance = System.Windows.Forms.Appearance.Button
        Me.optBottomLeft.BackColor = System.Drawing.SystemColors.Control
        Me.optBottomLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.optBottomLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBottomLeft.Image = CType(resources.GetObject("optBottomLeft.Image"), System.Drawing.Image)
        Me.optBottomLeft.Location = New System.Drawing.Point(0, 58)
        Me.optBottomLeft.Name = "optBottomLeft"
        Me.optBottomLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optBottomLeft.Size = New System.Drawing.Size(32, 26)
        Me.optBottomLeft.TabIndex = 34
        Me.optBottomLeft.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.optBottomLeft.UseVisualStyleBackColor = True
        '
        'optBottomCentre
        '
        Me.optBottomCentre.Appearance = System.Windows.Forms.Appearance.Button
        Me.optBottomCentre.BackColor = System.Drawing.SystemColors.Control
        Me.optBottomCentre.Cursor = System.Windows.Forms.Cursors.Default
        Me.optBottomCentre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBottomCentre.Image = CType(resources.GetObject("optBottomCentre.Image"), System.Drawing.Image)
        Me.optBottomCentre.Location = New System.Drawing.Point(35, 58)
        Me.optBottomCentre.Name = "optBottomCentre"
        Me.optBottomCentre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optBottomCentre.Size = New System.Drawing.Size(32, 26)
        Me.optBottomCentre.TabIndex = 35
        Me.optBottomCentre.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.optBottomCentre.UseVisualStyleBackColor = True
        '
        'optTopRight
        '
        Me.optTopRight.Appearance = System.Windows.Forms.Appearance.Button
        Me.optTopRight.BackColor = System.Drawing.SystemColors.Control
        Me.optTopRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTopRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTopRight.Image = CType(resources.GetObject("optTopRight.Image"), System.Drawing.Image)
        Me.optTopRight.Location = New System.Drawing.Point(70, 0)
        Me.optTopRight.Name = "optTopRight"
        Me.optTopRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTopRight.Size = New System.Drawing.Size(32, 26)
        Me.optTopRight.TabIndex = 30
        Me.optTopRight.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.optTopRight.UseVisualStyleBackColor = True
        '
        'optCentre
        '
        Me.optCentre.Appearance = System.Windows.Forms.Appearance.Button
        Me.optCentre.BackColor = System.Drawing.SystemColors.Control
        Me.optCentre.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCentre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCentre.Image = CType(resources.GetObject("optCentre.Image"), System.Drawing.Image)
        Me.optCentre.Location = New System.Drawing.Point(35, 29)
        Me.optCentre.Name = "optCentre"
        Me.optCentre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCentre.Size = New System.Drawing.Size(32, 26)
        Me.optCentre.TabIndex = 32
        Me.optCentre.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.optCentre.UseVisualStyleBackColor = True
        '
        'ctlAlignment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.optTopLeft)
        Me.Controls.Add(Me.optBottomRight)
        Me.Controls.Add(Me.optTopCentre)
        Me.Controls.Add(Me.optCentreRight)
        Me.Controls.Add(Me.optCentreLeft)
        Me.Controls.Add(Me.optBottomLeft)
        Me.Controls.Add(Me.optBottomCentre)
        Me.Controls.Add(Me.optTopRight)
        Me.Controls.Add(Me.optCentre)
        Me.Name = "ctlAlignment"
        Me.Size = New System.Drawing.Size(101, 84)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents optTopLeft As System.Windows.Forms.RadioButton
    Public WithEvents optBottomRight As System.Windows.Forms.RadioButton
    Public WithEvents optTopCentre As System.Windows.Forms.RadioButton
    Public WithEvents optCentreRight As System.Windows.Forms.RadioButton
    Public WithEvents optCentreLeft As System.Windows.Forms.RadioButton
    Public WithEvents optBottomLeft As System.Windows.Forms.RadioButton
    Public WithEvents optBottomCentre As System.Windows.Forms.RadioButton
    Public WithEvents optTopRight As System.Windows.Forms.RadioButton
    Public WithEvents optCentre As System.Windows.Forms.RadioButton

End Class
