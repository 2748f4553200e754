<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSongChordsHelp
    Inherits LANBEZA.frmBaseForm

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
        Me.Label8 = New System.Windows.Forms.Label
        Me.CtlCustomPanel1 = New LANBEZA.ctlCustomPanel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblBaseResult = New System.Windows.Forms.Label
        Me.lblBaseKey = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.CtlCustomPanel5 = New LANBEZA.ctlCustomPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblResult = New System.Windows.Forms.Label
        Me.lblShortcut = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.CtlCustomPanel1.SuspendLayout()
        Me.CtlCustomPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(260, 30)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Remember: Hold Ctrl down while pressing all the other keys, and release at the en" & _
            "d."
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel1.Controls.Add(Me.Label3)
        Me.CtlCustomPanel1.Controls.Add(Me.Label4)
        Me.CtlCustomPanel1.Controls.Add(Me.lblBaseResult)
        Me.CtlCustomPanel1.Controls.Add(Me.lblBaseKey)
        Me.CtlCustomPanel1.Controls.Add(Me.Label7)
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(12, 442)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(260, 126)
        Me.CtlCustomPanel1.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(130, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Result"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(57, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Key combo"
        '
        'lblBaseResult
        '
        Me.lblBaseResult.AutoSize = True
        Me.lblBaseResult.Location = New System.Drawing.Point(130, 48)
        Me.lblBaseResult.Name = "lblBaseResult"
        Me.lblBaseResult.Size = New System.Drawing.Size(38, 13)
        Me.lblBaseResult.TabIndex = 2
        Me.lblBaseResult.Text = "Label2"
        '
        'lblBaseKey
        '
        Me.lblBaseKey.AutoSize = True
        Me.lblBaseKey.Location = New System.Drawing.Point(14, 48)
        Me.lblBaseKey.Name = "lblBaseKey"
        Me.lblBaseKey.Size = New System.Drawing.Size(38, 13)
        Me.lblBaseKey.TabIndex = 1
        Me.lblBaseKey.Text = "Label1"
        Me.lblBaseKey.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.SteelBlue
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(260, 21)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Base chords"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CtlCustomPanel5
        '
        Me.CtlCustomPanel5.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel5.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel5.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel5.Controls.Add(Me.Label1)
        Me.CtlCustomPanel5.Controls.Add(Me.Label2)
        Me.CtlCustomPanel5.Controls.Add(Me.lblResult)
        Me.CtlCustomPanel5.Controls.Add(Me.lblShortcut)
        Me.CtlCustomPanel5.Controls.Add(Me.Label9)
        Me.CtlCustomPanel5.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel5.Location = New System.Drawing.Point(12, 53)
        Me.CtlCustomPanel5.Name = "CtlCustomPanel5"
        Me.CtlCustomPanel5.Size = New System.Drawing.Size(260, 383)
        Me.CtlCustomPanel5.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(130, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Result"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(57, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Key combo"
        '
        'lblResult
        '
        Me.lblResult.AutoSize = True
        Me.lblResult.Location = New System.Drawing.Point(130, 48)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(38, 13)
        Me.lblResult.TabIndex = 2
        Me.lblResult.Text = "Label2"
        '
        'lblShortcut
        '
        Me.lblShortcut.AutoSize = True
        Me.lblShortcut.Location = New System.Drawing.Point(22, 48)
        Me.lblShortcut.Name = "lblShortcut"
        Me.lblShortcut.Size = New System.Drawing.Size(38, 13)
        Me.lblShortcut.TabIndex = 1
        Me.lblShortcut.Text = "Label1"
        Me.lblShortcut.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.SteelBlue
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(260, 21)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Main chords"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmSongChordsHelp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 577)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.CtlCustomPanel1)
        Me.Controls.Add(Me.CtlCustomPanel5)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSongChordsHelp"
        Me.Text = "Chords Keyboard Quick Help"
        Me.CtlCustomPanel1.ResumeLayout(False)
        Me.CtlCustomPanel1.PerformLayout()
        Me.CtlCustomPanel5.ResumeLayout(False)
        Me.CtlCustomPanel5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtlCustomPanel5 As LANBEZA.ctlCustomPanel
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents lblShortcut As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CtlCustomPanel1 As LANBEZA.ctlCustomPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblBaseResult As System.Windows.Forms.Label
    Friend WithEvents lblBaseKey As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
