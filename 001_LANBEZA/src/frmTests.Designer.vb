<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTests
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTests))
        Me.lstProcess = New System.Windows.Forms.ListBox()
        Me.pbrStatus = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSuccessCount = New System.Windows.Forms.Label()
        Me.lblFailCount = New System.Windows.Forms.Label()
        Me.tmrStart = New System.Windows.Forms.Timer(Me.components)
        Me.cmdPause = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstProcess
        '
        Me.lstProcess.FormattingEnabled = True
        Me.lstProcess.IntegralHeight = False
        Me.lstProcess.Location = New System.Drawing.Point(12, 34)
        Me.lstProcess.Name = "lstProcess"
        Me.lstProcess.Size = New System.Drawing.Size(348, 134)
        Me.lstProcess.TabIndex = 6
        '
        'pbrStatus
        '
        Me.pbrStatus.Location = New System.Drawing.Point(49, 174)
        Me.pbrStatus.Name = "pbrStatus"
        Me.pbrStatus.Size = New System.Drawing.Size(312, 23)
        Me.pbrStatus.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbrStatus.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Current process"
        '
        'lblSuccessCount
        '
        Me.lblSuccessCount.Location = New System.Drawing.Point(152, 13)
        Me.lblSuccessCount.Name = "lblSuccessCount"
        Me.lblSuccessCount.Size = New System.Drawing.Size(85, 13)
        Me.lblSuccessCount.TabIndex = 7
        Me.lblSuccessCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFailCount
        '
        Me.lblFailCount.Location = New System.Drawing.Point(286, 13)
        Me.lblFailCount.Name = "lblFailCount"
        Me.lblFailCount.Size = New System.Drawing.Size(75, 13)
        Me.lblFailCount.TabIndex = 8
        Me.lblFailCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tmrStart
        '
        Me.tmrStart.Enabled = True
        '
        'cmdPause
        '
        Me.cmdPause.Image = CType(resources.GetObject("cmdPause.Image"), System.Drawing.Image)
        Me.cmdPause.Location = New System.Drawing.Point(12, 174)
        Me.cmdPause.Name = "cmdPause"
        Me.cmdPause.Size = New System.Drawing.Size(32, 23)
        Me.cmdPause.TabIndex = 9
        Me.cmdPause.UseVisualStyleBackColor = True
        '
        'frmTests
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(373, 210)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdPause)
        Me.Controls.Add(Me.lblFailCount)
        Me.Controls.Add(Me.lblSuccessCount)
        Me.Controls.Add(Me.lstProcess)
        Me.Controls.Add(Me.pbrStatus)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(500, 1)
        Me.Name = "frmTests"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Functional Tests"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstProcess As System.Windows.Forms.ListBox
    Friend WithEvents pbrStatus As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSuccessCount As System.Windows.Forms.Label
    Friend WithEvents lblFailCount As System.Windows.Forms.Label
    Friend WithEvents tmrStart As System.Windows.Forms.Timer
    Friend WithEvents cmdPause As System.Windows.Forms.Button
End Class
