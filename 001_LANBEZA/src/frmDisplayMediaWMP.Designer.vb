<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDisplayMediaWMP
    Inherits frmMedia

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.wmpPlayer = New AxWMPLib.AxWindowsMediaPlayer()
        Me.SuspendLayout()
        '
        'wmpPlayer
        '
        Me.wmpPlayer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wmpPlayer.Enabled = True
        Me.wmpPlayer.Location = New System.Drawing.Point(0, 0)
        Me.wmpPlayer.Name = "wmpPlayer"
        Me.wmpPlayer.Size = New System.Drawing.Size(640, 480)
        Me.wmpPlayer.TabIndex = 0
        '
        'frmDisplayMediaWMP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.wmpPlayer)
        Me.Name = "frmDisplayMediaWMP"
        Me.Text = "Windows Media Player"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wmpPlayer As AxWMPLib.AxWindowsMediaPlayer
End Class
