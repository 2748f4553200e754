<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKeySelector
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

    Public WithEvents lblDisplay As System.Windows.Forms.Label
    Public WithEvents optKeyG As System.Windows.Forms.RadioButton
    Public WithEvents optKeyF As System.Windows.Forms.RadioButton
    Public WithEvents optKeyE As System.Windows.Forms.RadioButton
    Public WithEvents optKeyD As System.Windows.Forms.RadioButton
    Public WithEvents optKeyC As System.Windows.Forms.RadioButton
    Public WithEvents optKeyB As System.Windows.Forms.RadioButton
    Public WithEvents fraKey As System.Windows.Forms.Panel
    Public WithEvents optKeyA As System.Windows.Forms.RadioButton
    Public WithEvents optFlat As System.Windows.Forms.RadioButton
    Public WithEvents optSharp As System.Windows.Forms.RadioButton
    Public WithEvents optNatural As System.Windows.Forms.RadioButton
    Public WithEvents fraSharpFlat As System.Windows.Forms.Panel
    Public WithEvents optMinor As System.Windows.Forms.RadioButton
    Public WithEvents optMajor As System.Windows.Forms.RadioButton
    Public WithEvents fraMajorMinor As System.Windows.Forms.Panel
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents fraMain As System.Windows.Forms.GroupBox
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblDisplay = New System.Windows.Forms.Label()
        Me.optKeyG = New System.Windows.Forms.RadioButton()
        Me.optKeyF = New System.Windows.Forms.RadioButton()
        Me.optKeyE = New System.Windows.Forms.RadioButton()
        Me.optKeyD = New System.Windows.Forms.RadioButton()
        Me.optKeyC = New System.Windows.Forms.RadioButton()
        Me.optKeyB = New System.Windows.Forms.RadioButton()
        Me.fraKey = New System.Windows.Forms.Panel()
        Me.optKeyA = New System.Windows.Forms.RadioButton()
        Me.optFlat = New System.Windows.Forms.RadioButton()
        Me.optSharp = New System.Windows.Forms.RadioButton()
        Me.optNatural = New System.Windows.Forms.RadioButton()
        Me.fraSharpFlat = New System.Windows.Forms.Panel()
        Me.optMinor = New System.Windows.Forms.RadioButton()
        Me.optMajor = New System.Windows.Forms.RadioButton()
        Me.fraMajorMinor = New System.Windows.Forms.Panel()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.fraMain = New System.Windows.Forms.GroupBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraKey.SuspendLayout()
        Me.fraSharpFlat.SuspendLayout()
        Me.fraMajorMinor.SuspendLayout()
        Me.fraMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDisplay
        '
        Me.lblDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDisplay.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDisplay.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplay.ForeColor = System.Drawing.Color.Blue
        Me.lblDisplay.Location = New System.Drawing.Point(36, 158)
        Me.lblDisplay.Name = "lblDisplay"
        Me.lblDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDisplay.Size = New System.Drawing.Size(67, 21)
        Me.lblDisplay.TabIndex = 18
        Me.lblDisplay.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'optKeyG
        '
        Me.optKeyG.BackColor = System.Drawing.SystemColors.Control
        Me.optKeyG.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKeyG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKeyG.Location = New System.Drawing.Point(4, 112)
        Me.optKeyG.Name = "optKeyG"
        Me.optKeyG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKeyG.Size = New System.Drawing.Size(29, 15)
        Me.optKeyG.TabIndex = 8
        Me.optKeyG.TabStop = True
        Me.optKeyG.Text = "G"
        Me.optKeyG.UseVisualStyleBackColor = False
        '
        'optKeyF
        '
        Me.optKeyF.BackColor = System.Drawing.SystemColors.Control
        Me.optKeyF.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKeyF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKeyF.Location = New System.Drawing.Point(4, 94)
        Me.optKeyF.Name = "optKeyF"
        Me.optKeyF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKeyF.Size = New System.Drawing.Size(29, 15)
        Me.optKeyF.TabIndex = 7
        Me.optKeyF.TabStop = True
        Me.optKeyF.Text = "F"
        Me.optKeyF.UseVisualStyleBackColor = False
        '
        'optKeyE
        '
        Me.optKeyE.BackColor = System.Drawing.SystemColors.Control
        Me.optKeyE.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKeyE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKeyE.Location = New System.Drawing.Point(4, 76)
        Me.optKeyE.Name = "optKeyE"
        Me.optKeyE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKeyE.Size = New System.Drawing.Size(29, 15)
        Me.optKeyE.TabIndex = 6
        Me.optKeyE.TabStop = True
        Me.optKeyE.Text = "E"
        Me.optKeyE.UseVisualStyleBackColor = False
        '
        'optKeyD
        '
        Me.optKeyD.BackColor = System.Drawing.SystemColors.Control
        Me.optKeyD.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKeyD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKeyD.Location = New System.Drawing.Point(4, 58)
        Me.optKeyD.Name = "optKeyD"
        Me.optKeyD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKeyD.Size = New System.Drawing.Size(29, 15)
        Me.optKeyD.TabIndex = 5
        Me.optKeyD.TabStop = True
        Me.optKeyD.Text = "D"
        Me.optKeyD.UseVisualStyleBackColor = False
        '
        'optKeyC
        '
        Me.optKeyC.BackColor = System.Drawing.SystemColors.Control
        Me.optKeyC.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKeyC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKeyC.Location = New System.Drawing.Point(4, 40)
        Me.optKeyC.Name = "optKeyC"
        Me.optKeyC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKeyC.Size = New System.Drawing.Size(29, 15)
        Me.optKeyC.TabIndex = 4
        Me.optKeyC.TabStop = True
        Me.optKeyC.Text = "C"
        Me.optKeyC.UseVisualStyleBackColor = False
        '
        'optKeyB
        '
        Me.optKeyB.BackColor = System.Drawing.SystemColors.Control
        Me.optKeyB.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKeyB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKeyB.Location = New System.Drawing.Point(4, 22)
        Me.optKeyB.Name = "optKeyB"
        Me.optKeyB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKeyB.Size = New System.Drawing.Size(29, 15)
        Me.optKeyB.TabIndex = 3
        Me.optKeyB.TabStop = True
        Me.optKeyB.Text = "B"
        Me.optKeyB.UseVisualStyleBackColor = False
        '
        'fraKey
        '
        Me.fraKey.BackColor = System.Drawing.SystemColors.Control
        Me.fraKey.Controls.Add(Me.optKeyG)
        Me.fraKey.Controls.Add(Me.optKeyF)
        Me.fraKey.Controls.Add(Me.optKeyE)
        Me.fraKey.Controls.Add(Me.optKeyD)
        Me.fraKey.Controls.Add(Me.optKeyC)
        Me.fraKey.Controls.Add(Me.optKeyB)
        Me.fraKey.Controls.Add(Me.optKeyA)
        Me.fraKey.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraKey.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraKey.Location = New System.Drawing.Point(6, 14)
        Me.fraKey.Name = "fraKey"
        Me.fraKey.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraKey.Size = New System.Drawing.Size(41, 137)
        Me.fraKey.TabIndex = 1
        '
        'optKeyA
        '
        Me.optKeyA.BackColor = System.Drawing.SystemColors.Control
        Me.optKeyA.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKeyA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKeyA.Location = New System.Drawing.Point(4, 4)
        Me.optKeyA.Name = "optKeyA"
        Me.optKeyA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKeyA.Size = New System.Drawing.Size(29, 15)
        Me.optKeyA.TabIndex = 2
        Me.optKeyA.TabStop = True
        Me.optKeyA.Text = "A"
        Me.optKeyA.UseVisualStyleBackColor = False
        '
        'optFlat
        '
        Me.optFlat.BackColor = System.Drawing.SystemColors.Control
        Me.optFlat.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFlat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFlat.Location = New System.Drawing.Point(4, 40)
        Me.optFlat.Name = "optFlat"
        Me.optFlat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFlat.Size = New System.Drawing.Size(63, 17)
        Me.optFlat.TabIndex = 12
        Me.optFlat.TabStop = True
        Me.optFlat.Text = "Flat (b)"
        Me.optFlat.UseVisualStyleBackColor = False
        '
        'optSharp
        '
        Me.optSharp.BackColor = System.Drawing.SystemColors.Control
        Me.optSharp.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSharp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSharp.Location = New System.Drawing.Point(4, 22)
        Me.optSharp.Name = "optSharp"
        Me.optSharp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSharp.Size = New System.Drawing.Size(71, 18)
        Me.optSharp.TabIndex = 11
        Me.optSharp.TabStop = True
        Me.optSharp.Text = "Sharp (#)"
        Me.optSharp.UseVisualStyleBackColor = False
        '
        'optNatural
        '
        Me.optNatural.BackColor = System.Drawing.SystemColors.Control
        Me.optNatural.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNatural.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNatural.Location = New System.Drawing.Point(4, 4)
        Me.optNatural.Name = "optNatural"
        Me.optNatural.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNatural.Size = New System.Drawing.Size(69, 15)
        Me.optNatural.TabIndex = 10
        Me.optNatural.TabStop = True
        Me.optNatural.Text = "Natural"
        Me.optNatural.UseVisualStyleBackColor = False
        '
        'fraSharpFlat
        '
        Me.fraSharpFlat.BackColor = System.Drawing.SystemColors.Control
        Me.fraSharpFlat.Controls.Add(Me.optFlat)
        Me.fraSharpFlat.Controls.Add(Me.optSharp)
        Me.fraSharpFlat.Controls.Add(Me.optNatural)
        Me.fraSharpFlat.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraSharpFlat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSharpFlat.Location = New System.Drawing.Point(54, 14)
        Me.fraSharpFlat.Name = "fraSharpFlat"
        Me.fraSharpFlat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSharpFlat.Size = New System.Drawing.Size(81, 65)
        Me.fraSharpFlat.TabIndex = 9
        '
        'optMinor
        '
        Me.optMinor.BackColor = System.Drawing.SystemColors.Control
        Me.optMinor.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMinor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMinor.Location = New System.Drawing.Point(4, 22)
        Me.optMinor.Name = "optMinor"
        Me.optMinor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMinor.Size = New System.Drawing.Size(51, 17)
        Me.optMinor.TabIndex = 15
        Me.optMinor.TabStop = True
        Me.optMinor.Text = "Minor"
        Me.optMinor.UseVisualStyleBackColor = False
        '
        'optMajor
        '
        Me.optMajor.BackColor = System.Drawing.SystemColors.Control
        Me.optMajor.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMajor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMajor.Location = New System.Drawing.Point(4, 4)
        Me.optMajor.Name = "optMajor"
        Me.optMajor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMajor.Size = New System.Drawing.Size(52, 17)
        Me.optMajor.TabIndex = 14
        Me.optMajor.TabStop = True
        Me.optMajor.Text = "Major"
        Me.optMajor.UseVisualStyleBackColor = False
        '
        'fraMajorMinor
        '
        Me.fraMajorMinor.BackColor = System.Drawing.SystemColors.Control
        Me.fraMajorMinor.Controls.Add(Me.optMinor)
        Me.fraMajorMinor.Controls.Add(Me.optMajor)
        Me.fraMajorMinor.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraMajorMinor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraMajorMinor.Location = New System.Drawing.Point(56, 106)
        Me.fraMajorMinor.Name = "fraMajorMinor"
        Me.fraMajorMinor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMajorMinor.Size = New System.Drawing.Size(58, 43)
        Me.fraMajorMinor.TabIndex = 13
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(14, 202)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(61, 26)
        Me.cmdOK.TabIndex = 20
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(82, 202)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(61, 26)
        Me.cmdCancel.TabIndex = 19
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'fraMain
        '
        Me.fraMain.BackColor = System.Drawing.SystemColors.Control
        Me.fraMain.Controls.Add(Me.fraMajorMinor)
        Me.fraMain.Controls.Add(Me.fraSharpFlat)
        Me.fraMain.Controls.Add(Me.fraKey)
        Me.fraMain.Controls.Add(Me.lblDisplay)
        Me.fraMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraMain.Location = New System.Drawing.Point(4, 4)
        Me.fraMain.Name = "fraMain"
        Me.fraMain.Padding = New System.Windows.Forms.Padding(0)
        Me.fraMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMain.Size = New System.Drawing.Size(139, 193)
        Me.fraMain.TabIndex = 18
        Me.fraMain.TabStop = False
        '
        'frmKeySelector
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(147, 233)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.fraMain)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frmKeySelector"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Key Selector"
        Me.fraKey.ResumeLayout(False)
        Me.fraSharpFlat.ResumeLayout(False)
        Me.fraMajorMinor.ResumeLayout(False)
        Me.fraMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
