<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlMessageOptions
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
        Me.chkAnimate = New System.Windows.Forms.CheckBox()
        Me.chkLoop = New System.Windows.Forms.CheckBox()
        Me.chkAutoAdvance = New System.Windows.Forms.CheckBox()
        Me.upAutoAdvance = New System.Windows.Forms.NumericUpDown()
        Me.lblAutoAdvance = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        CType(Me.upAutoAdvance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkAnimate
        '
        Me.chkAnimate.AutoSize = True
        Me.chkAnimate.Location = New System.Drawing.Point(8, 23)
        Me.chkAnimate.Name = "chkAnimate"
        Me.chkAnimate.Size = New System.Drawing.Size(65, 17)
        Me.chkAnimate.TabIndex = 1
        Me.chkAnimate.Text = "Animate"
        Me.chkAnimate.UseVisualStyleBackColor = True
        '
        'chkLoop
        '
        Me.chkLoop.AutoSize = True
        Me.chkLoop.Location = New System.Drawing.Point(8, 63)
        Me.chkLoop.Name = "chkLoop"
        Me.chkLoop.Size = New System.Drawing.Size(78, 17)
        Me.chkLoop.TabIndex = 5
        Me.chkLoop.Text = "Loop slides"
        Me.chkLoop.UseVisualStyleBackColor = True
        '
        'chkAutoAdvance
        '
        Me.chkAutoAdvance.AutoSize = True
        Me.chkAutoAdvance.Location = New System.Drawing.Point(8, 43)
        Me.chkAutoAdvance.Name = "chkAutoAdvance"
        Me.chkAutoAdvance.Size = New System.Drawing.Size(94, 17)
        Me.chkAutoAdvance.TabIndex = 2
        Me.chkAutoAdvance.Text = "Auto-advance"
        Me.chkAutoAdvance.UseVisualStyleBackColor = True
        '
        'upAutoAdvance
        '
        Me.upAutoAdvance.Location = New System.Drawing.Point(107, 42)
        Me.upAutoAdvance.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.upAutoAdvance.Name = "upAutoAdvance"
        Me.upAutoAdvance.Size = New System.Drawing.Size(39, 21)
        Me.upAutoAdvance.TabIndex = 3
        Me.upAutoAdvance.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.upAutoAdvance.Visible = False
        '
        'lblAutoAdvance
        '
        Me.lblAutoAdvance.AutoSize = True
        Me.lblAutoAdvance.Location = New System.Drawing.Point(149, 44)
        Me.lblAutoAdvance.Name = "lblAutoAdvance"
        Me.lblAutoAdvance.Size = New System.Drawing.Size(23, 13)
        Me.lblAutoAdvance.TabIndex = 4
        Me.lblAutoAdvance.Text = "sec"
        Me.lblAutoAdvance.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.SteelBlue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(173, 17)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Message options"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlMessageOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblAutoAdvance)
        Me.Controls.Add(Me.upAutoAdvance)
        Me.Controls.Add(Me.chkAutoAdvance)
        Me.Controls.Add(Me.chkLoop)
        Me.Controls.Add(Me.chkAnimate)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctlMessageOptions"
        Me.Size = New System.Drawing.Size(173, 83)
        CType(Me.upAutoAdvance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkAnimate As System.Windows.Forms.CheckBox
    Friend WithEvents chkLoop As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoAdvance As System.Windows.Forms.CheckBox
    Friend WithEvents upAutoAdvance As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAutoAdvance As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label

End Class
