<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddRoster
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
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblErrorHold = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.CtlCustomPanel1 = New LANBEZA.ctlCustomPanel()
        Me.txtRosterName = New LANBEZA.ctlTextBoxPlus()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CtlCustomPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.SteelBlue
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(258, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Roster title"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblErrorHold
        '
        Me.lblErrorHold.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblErrorHold.AutoSize = True
        Me.lblErrorHold.Location = New System.Drawing.Point(129, 13)
        Me.lblErrorHold.Name = "lblErrorHold"
        Me.lblErrorHold.Size = New System.Drawing.Size(0, 13)
        Me.lblErrorHold.TabIndex = 14
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel1.Controls.Add(Me.Label1)
        Me.CtlCustomPanel1.Controls.Add(Me.txtRosterName)
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(12, 12)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(259, 61)
        Me.CtlCustomPanel1.TabIndex = 0
        '
        'txtRosterName
        '
        Me.txtRosterName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRosterName.BibleReference = False
        Me.txtRosterName.DataFieldName = Nothing
        Me.txtRosterName.DateField = False
        Me.txtRosterName.Key = False
        Me.txtRosterName.Location = New System.Drawing.Point(9, 29)
        Me.txtRosterName.MaxLength = 255
        Me.txtRosterName.Name = "txtRosterName"
        Me.txtRosterName.NumberField = False
        Me.txtRosterName.Size = New System.Drawing.Size(241, 21)
        Me.txtRosterName.TabIndex = 1
        Me.txtRosterName.UseKeyboardShortCuts = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(197, 79)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 26)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(118, 79)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 26)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'frmAddRoster
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(280, 114)
        Me.Controls.Add(Me.lblErrorHold)
        Me.Controls.Add(Me.CtlCustomPanel1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frmAddRoster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Roster"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CtlCustomPanel1.ResumeLayout(False)
        Me.CtlCustomPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblErrorHold As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents CtlCustomPanel1 As LANBEZA.ctlCustomPanel
    Friend WithEvents txtRosterName As LANBEZA.ctlTextBoxPlus
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
