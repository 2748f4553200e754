<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlDisplay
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
        Me.rtfVerse = New System.Windows.Forms.RichTextBox
        Me.tmrCursor = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAnimate = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAutoAdvance = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'rtfVerse
        '
        Me.rtfVerse.Location = New System.Drawing.Point(108, 316)
        Me.rtfVerse.Name = "rtfVerse"
        Me.rtfVerse.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtfVerse.Size = New System.Drawing.Size(103, 83)
        Me.rtfVerse.TabIndex = 7
        Me.rtfVerse.Text = ""
        Me.rtfVerse.Visible = False
        '
        'tmrCursor
        '
        Me.tmrCursor.Interval = 3000
        '
        'tmrRefresh
        '
        Me.tmrRefresh.Interval = 200
        '
        'tmrAutoAdvance
        '
        Me.tmrAutoAdvance.Interval = 1000
        '
        'ctlDisplay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.Controls.Add(Me.rtfVerse)
        Me.DoubleBuffered = True
        Me.Name = "ctlDisplay"
        Me.Size = New System.Drawing.Size(626, 438)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents rtfVerse As System.Windows.Forms.RichTextBox
    Public WithEvents tmrCursor As System.Windows.Forms.Timer
    Friend WithEvents tmrAnimate As System.Windows.Forms.Timer
    Friend WithEvents tmrRefresh As System.Windows.Forms.Timer
    Friend WithEvents tmrAutoAdvance As System.Windows.Forms.Timer
End Class
