<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlTimeSelector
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlTimeSelector))
        Me.cmdSecondUp = New System.Windows.Forms.Button
        Me.cmdMinuteUp = New System.Windows.Forms.Button
        Me.cmdHourUp = New System.Windows.Forms.Button
        Me.cmdSecondDown = New System.Windows.Forms.Button
        Me.cmdMinuteDown = New System.Windows.Forms.Button
        Me.cmdHourDown = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdSecondUp
        '
        Me.cmdSecondUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSecondUp.Image = CType(resources.GetObject("cmdSecondUp.Image"), System.Drawing.Image)
        Me.cmdSecondUp.Location = New System.Drawing.Point(32, 1)
        Me.cmdSecondUp.Name = "cmdSecondUp"
        Me.cmdSecondUp.Size = New System.Drawing.Size(17, 20)
        Me.cmdSecondUp.TabIndex = 2
        Me.cmdSecondUp.UseVisualStyleBackColor = True
        '
        'cmdMinuteUp
        '
        Me.cmdMinuteUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMinuteUp.Image = CType(resources.GetObject("cmdMinuteUp.Image"), System.Drawing.Image)
        Me.cmdMinuteUp.Location = New System.Drawing.Point(16, 1)
        Me.cmdMinuteUp.Name = "cmdMinuteUp"
        Me.cmdMinuteUp.Size = New System.Drawing.Size(17, 20)
        Me.cmdMinuteUp.TabIndex = 1
        Me.cmdMinuteUp.UseVisualStyleBackColor = True
        '
        'cmdHourUp
        '
        Me.cmdHourUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHourUp.Image = CType(resources.GetObject("cmdHourUp.Image"), System.Drawing.Image)
        Me.cmdHourUp.Location = New System.Drawing.Point(0, 1)
        Me.cmdHourUp.Name = "cmdHourUp"
        Me.cmdHourUp.Size = New System.Drawing.Size(17, 20)
        Me.cmdHourUp.TabIndex = 0
        Me.cmdHourUp.UseVisualStyleBackColor = True
        '
        'cmdSecondDown
        '
        Me.cmdSecondDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSecondDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSecondDown.Image = CType(resources.GetObject("cmdSecondDown.Image"), System.Drawing.Image)
        Me.cmdSecondDown.Location = New System.Drawing.Point(32, 39)
        Me.cmdSecondDown.Name = "cmdSecondDown"
        Me.cmdSecondDown.Size = New System.Drawing.Size(17, 20)
        Me.cmdSecondDown.TabIndex = 5
        Me.cmdSecondDown.UseVisualStyleBackColor = True
        '
        'cmdMinuteDown
        '
        Me.cmdMinuteDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdMinuteDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMinuteDown.Image = CType(resources.GetObject("cmdMinuteDown.Image"), System.Drawing.Image)
        Me.cmdMinuteDown.Location = New System.Drawing.Point(16, 39)
        Me.cmdMinuteDown.Name = "cmdMinuteDown"
        Me.cmdMinuteDown.Size = New System.Drawing.Size(17, 20)
        Me.cmdMinuteDown.TabIndex = 4
        Me.cmdMinuteDown.UseVisualStyleBackColor = True
        '
        'cmdHourDown
        '
        Me.cmdHourDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHourDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHourDown.Image = CType(resources.GetObject("cmdHourDown.Image"), System.Drawing.Image)
        Me.cmdHourDown.Location = New System.Drawing.Point(0, 39)
        Me.cmdHourDown.Name = "cmdHourDown"
        Me.cmdHourDown.Size = New System.Drawing.Size(17, 20)
        Me.cmdHourDown.TabIndex = 3
        Me.cmdHourDown.UseVisualStyleBackColor = True
        '
        'ctlTimeSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmdSecondUp)
        Me.Controls.Add(Me.cmdMinuteUp)
        Me.Controls.Add(Me.cmdHourUp)
        Me.Controls.Add(Me.cmdSecondDown)
        Me.Controls.Add(Me.cmdMinuteDown)
        Me.Controls.Add(Me.cmdHourDown)
        Me.Name = "ctlTimeSelector"
        Me.Size = New System.Drawing.Size(49, 61)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdSecondUp As System.Windows.Forms.Button
    Friend WithEvents cmdMinuteUp As System.Windows.Forms.Button
    Friend WithEvents cmdHourUp As System.Windows.Forms.Button
    Friend WithEvents cmdSecondDown As System.Windows.Forms.Button
    Friend WithEvents cmdMinuteDown As System.Windows.Forms.Button
    Friend WithEvents cmdHourDown As System.Windows.Forms.Button

End Class
