<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDisplayMediaVLC
    Inherits frmMedia

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.vlcPlayer = New AxVLC.AxVLCPlugin2()
        Me.SuspendLayout()
        '
        'vlcPlayer
        '
        Me.vlcPlayer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.vlcPlayer.Enabled = True
        Me.vlcPlayer.Location = New System.Drawing.Point(0, 0)
        Me.vlcPlayer.Name = "vlcPlayer"
        Me.vlcPlayer.Size = New System.Drawing.Size(640, 480)
        Me.vlcPlayer.TabIndex = 0
        '
        'frmDisplayMediaVLC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.vlcPlayer)
        Me.Name = "frmDisplayMediaVLC"
        Me.Text = "VLC Media Player"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents vlcPlayer As AxVLC.AxVLCPlugin2
End Class
