<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackup
    Inherits frmBaseForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBackup))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlInclude = New ctlCustomPanel()
        Me.lstProgress = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tvwInclude = New System.Windows.Forms.TreeView()
        Me.lblIncludeHeader = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlInclude.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(277, 312)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 26)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(196, 312)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 26)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(340, 37)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "This function will backup all user-created data components of Church Music Organis" & _
            "er."
        '
        'pnlInclude
        '
        Me.pnlInclude.BackColor = System.Drawing.Color.Transparent
        Me.pnlInclude.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlInclude.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlInclude.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlInclude.Controls.Add(Me.lstProgress)
        Me.pnlInclude.Controls.Add(Me.Label1)
        Me.pnlInclude.Controls.Add(Me.tvwInclude)
        Me.pnlInclude.Controls.Add(Me.lblIncludeHeader)
        Me.pnlInclude.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlInclude.Location = New System.Drawing.Point(12, 46)
        Me.pnlInclude.Name = "pnlInclude"
        Me.pnlInclude.Size = New System.Drawing.Size(339, 257)
        Me.pnlInclude.TabIndex = 1
        '
        'lstProgress
        '
        Me.lstProgress.FormattingEnabled = True
        Me.lstProgress.Location = New System.Drawing.Point(12, 58)
        Me.lstProgress.Name = "lstProgress"
        Me.lstProgress.Size = New System.Drawing.Size(314, 186)
        Me.lstProgress.TabIndex = 3
        Me.lstProgress.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Select the items to include in this backup"
        '
        'tvwInclude
        '
        Me.tvwInclude.CheckBoxes = True
        Me.tvwInclude.Location = New System.Drawing.Point(12, 58)
        Me.tvwInclude.Name = "tvwInclude"
        Me.tvwInclude.Size = New System.Drawing.Size(314, 186)
        Me.tvwInclude.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.tvwInclude, "Put a check mark next to the items you want to include in the backup")
        '
        'lblIncludeHeader
        '
        Me.lblIncludeHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblIncludeHeader.BackColor = System.Drawing.Color.SteelBlue
        Me.lblIncludeHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIncludeHeader.ForeColor = System.Drawing.Color.White
        Me.lblIncludeHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblIncludeHeader.Name = "lblIncludeHeader"
        Me.lblIncludeHeader.Size = New System.Drawing.Size(338, 21)
        Me.lblIncludeHeader.TabIndex = 0
        Me.lblIncludeHeader.Text = "Include"
        Me.lblIncludeHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmBackup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(364, 350)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.pnlInclude)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBackup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Backup Church Music Organiser"
        Me.pnlInclude.ResumeLayout(False)
        Me.pnlInclude.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlInclude As ctlCustomPanel
    Friend WithEvents tvwInclude As System.Windows.Forms.TreeView
    Friend WithEvents lblIncludeHeader As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstProgress As System.Windows.Forms.ListBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
