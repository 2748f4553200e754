<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDisplay
    Inherits System.Windows.Forms.Form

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
        Me.CtlDisplay1 = New LANBEZA.ctlDisplay()
        Me.pnlFoldback = New System.Windows.Forms.Panel()
        Me.lblNextLine = New System.Windows.Forms.Label()
        Me.lblNextItem = New System.Windows.Forms.Label()
        Me.lblTimeRemaining = New System.Windows.Forms.Label()
        Me.tmrFoldback = New System.Windows.Forms.Timer(Me.components)
        Me.pnlFoldback.SuspendLayout()
        Me.SuspendLayout()
        '
        'CtlDisplay1
        '
        Me.CtlDisplay1.BackColor = System.Drawing.Color.Black
        Me.CtlDisplay1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlDisplay1.Location = New System.Drawing.Point(0, 0)
        Me.CtlDisplay1.Name = "CtlDisplay1"
        Me.CtlDisplay1.Size = New System.Drawing.Size(640, 400)
        Me.CtlDisplay1.TabIndex = 0
        '
        'pnlFoldback
        '
        Me.pnlFoldback.BackColor = System.Drawing.Color.Black
        Me.pnlFoldback.Controls.Add(Me.lblNextLine)
        Me.pnlFoldback.Controls.Add(Me.lblNextItem)
        Me.pnlFoldback.Controls.Add(Me.lblTimeRemaining)
        Me.pnlFoldback.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFoldback.Location = New System.Drawing.Point(0, 400)
        Me.pnlFoldback.Name = "pnlFoldback"
        Me.pnlFoldback.Size = New System.Drawing.Size(640, 80)
        Me.pnlFoldback.TabIndex = 1
        Me.pnlFoldback.Visible = False
        '
        'lblNextLine
        '
        Me.lblNextLine.AutoEllipsis = True
        Me.lblNextLine.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNextLine.ForeColor = System.Drawing.Color.Yellow
        Me.lblNextLine.Location = New System.Drawing.Point(0, 0)
        Me.lblNextLine.Name = "lblNextLine"
        Me.lblNextLine.Size = New System.Drawing.Size(520, 40)
        Me.lblNextLine.TabIndex = 0
        Me.lblNextLine.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNextItem
        '
        Me.lblNextItem.AutoEllipsis = True
        Me.lblNextItem.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblNextItem.ForeColor = System.Drawing.Color.LightGreen
        Me.lblNextItem.Location = New System.Drawing.Point(0, 40)
        Me.lblNextItem.Name = "lblNextItem"
        Me.lblNextItem.Size = New System.Drawing.Size(520, 40)
        Me.lblNextItem.TabIndex = 1
        Me.lblNextItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTimeRemaining
        '
        Me.lblTimeRemaining.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblTimeRemaining.ForeColor = System.Drawing.Color.White
        Me.lblTimeRemaining.Location = New System.Drawing.Point(520, 0)
        Me.lblTimeRemaining.Name = "lblTimeRemaining"
        Me.lblTimeRemaining.Size = New System.Drawing.Size(120, 80)
        Me.lblTimeRemaining.TabIndex = 2
        Me.lblTimeRemaining.Text = "--:--:--"
        Me.lblTimeRemaining.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tmrFoldback
        '
        Me.tmrFoldback.Interval = 1000
        '
        'frmDisplay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.CtlDisplay1)
        Me.Controls.Add(Me.pnlFoldback)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmDisplay"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Overhead Display"
        Me.pnlFoldback.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents CtlDisplay1 As LANBEZA.ctlDisplay
    Friend WithEvents pnlFoldback As System.Windows.Forms.Panel
    Friend WithEvents lblNextLine As System.Windows.Forms.Label
    Friend WithEvents lblNextItem As System.Windows.Forms.Label
    Friend WithEvents lblTimeRemaining As System.Windows.Forms.Label
    Friend WithEvents tmrFoldback As System.Windows.Forms.Timer
End Class
