<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentSetup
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
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.txtLeft = New LANBEZA.ctlTextBoxPlus()
        Me.txtTop = New LANBEZA.ctlTextBoxPlus()
        Me.txtRight = New LANBEZA.ctlTextBoxPlus()
        Me.txtBottom = New LANBEZA.ctlTextBoxPlus()
        Me.pbPage = New System.Windows.Forms.PictureBox()
        Me.CtlCustomPanel2 = New LANBEZA.ctlCustomPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CtlCustomPanel1 = New LANBEZA.ctlCustomPanel()
        Me.cboPaper = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdDefault = New System.Windows.Forms.Button()
        CType(Me.pbPage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CtlCustomPanel2.SuspendLayout()
        Me.CtlCustomPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(208, 182)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 26)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(289, 182)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 26)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'txtLeft
        '
        Me.txtLeft.BibleReference = False
        Me.txtLeft.DataFieldName = Nothing
        Me.txtLeft.DateField = False
        Me.txtLeft.Key = False
        Me.txtLeft.Location = New System.Drawing.Point(39, 27)
        Me.txtLeft.Name = "txtLeft"
        Me.txtLeft.NumberField = False
        Me.txtLeft.Size = New System.Drawing.Size(47, 21)
        Me.txtLeft.TabIndex = 2
        Me.txtLeft.UseKeyboardShortCuts = True
        '
        'txtTop
        '
        Me.txtTop.BibleReference = False
        Me.txtTop.DataFieldName = Nothing
        Me.txtTop.DateField = False
        Me.txtTop.Key = False
        Me.txtTop.Location = New System.Drawing.Point(39, 54)
        Me.txtTop.Name = "txtTop"
        Me.txtTop.NumberField = False
        Me.txtTop.Size = New System.Drawing.Size(47, 21)
        Me.txtTop.TabIndex = 3
        Me.txtTop.UseKeyboardShortCuts = True
        '
        'txtRight
        '
        Me.txtRight.BibleReference = False
        Me.txtRight.DataFieldName = Nothing
        Me.txtRight.DateField = False
        Me.txtRight.Key = False
        Me.txtRight.Location = New System.Drawing.Point(148, 27)
        Me.txtRight.Name = "txtRight"
        Me.txtRight.NumberField = False
        Me.txtRight.Size = New System.Drawing.Size(47, 21)
        Me.txtRight.TabIndex = 4
        Me.txtRight.UseKeyboardShortCuts = True
        '
        'txtBottom
        '
        Me.txtBottom.BibleReference = False
        Me.txtBottom.DataFieldName = Nothing
        Me.txtBottom.DateField = False
        Me.txtBottom.Key = False
        Me.txtBottom.Location = New System.Drawing.Point(148, 54)
        Me.txtBottom.Name = "txtBottom"
        Me.txtBottom.NumberField = False
        Me.txtBottom.Size = New System.Drawing.Size(47, 21)
        Me.txtBottom.TabIndex = 5
        Me.txtBottom.UseKeyboardShortCuts = True
        '
        'pbPage
        '
        Me.pbPage.BackColor = System.Drawing.Color.White
        Me.pbPage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPage.Location = New System.Drawing.Point(12, 12)
        Me.pbPage.Name = "pbPage"
        Me.pbPage.Size = New System.Drawing.Size(133, 164)
        Me.pbPage.TabIndex = 6
        Me.pbPage.TabStop = False
        '
        'CtlCustomPanel2
        '
        Me.CtlCustomPanel2.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel2.Controls.Add(Me.Label6)
        Me.CtlCustomPanel2.Controls.Add(Me.Label5)
        Me.CtlCustomPanel2.Controls.Add(Me.Label4)
        Me.CtlCustomPanel2.Controls.Add(Me.Label3)
        Me.CtlCustomPanel2.Controls.Add(Me.Label2)
        Me.CtlCustomPanel2.Controls.Add(Me.txtLeft)
        Me.CtlCustomPanel2.Controls.Add(Me.txtTop)
        Me.CtlCustomPanel2.Controls.Add(Me.txtRight)
        Me.CtlCustomPanel2.Controls.Add(Me.txtBottom)
        Me.CtlCustomPanel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel2.Location = New System.Drawing.Point(151, 88)
        Me.CtlCustomPanel2.Name = "CtlCustomPanel2"
        Me.CtlCustomPanel2.Size = New System.Drawing.Size(213, 88)
        Me.CtlCustomPanel2.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(101, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Bottom"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(25, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Top"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(101, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Right"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Left"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.SteelBlue
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(212, 21)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Margins (Millimeters)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel1.Controls.Add(Me.cboPaper)
        Me.CtlCustomPanel1.Controls.Add(Me.Label1)
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(151, 12)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(213, 70)
        Me.CtlCustomPanel1.TabIndex = 13
        '
        'cboPaper
        '
        Me.cboPaper.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaper.FormattingEnabled = True
        Me.cboPaper.Items.AddRange(New Object() {"A4", "Letter"})
        Me.cboPaper.Location = New System.Drawing.Point(15, 34)
        Me.cboPaper.Name = "cboPaper"
        Me.cboPaper.Size = New System.Drawing.Size(180, 21)
        Me.cboPaper.TabIndex = 6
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
        Me.Label1.Size = New System.Drawing.Size(212, 21)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Paper"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDefault
        '
        Me.cmdDefault.Location = New System.Drawing.Point(12, 182)
        Me.cmdDefault.Name = "cmdDefault"
        Me.cmdDefault.Size = New System.Drawing.Size(81, 26)
        Me.cmdDefault.TabIndex = 14
        Me.cmdDefault.Text = "Set defaults"
        Me.cmdDefault.UseVisualStyleBackColor = True
        '
        'frmDocumentSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(376, 221)
        Me.Controls.Add(Me.cmdDefault)
        Me.Controls.Add(Me.CtlCustomPanel1)
        Me.Controls.Add(Me.CtlCustomPanel2)
        Me.Controls.Add(Me.pbPage)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frmDocumentSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Page Setup"
        CType(Me.pbPage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CtlCustomPanel2.ResumeLayout(False)
        Me.CtlCustomPanel2.PerformLayout()
        Me.CtlCustomPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents txtLeft As LANBEZA.ctlTextBoxPlus
    Friend WithEvents txtTop As LANBEZA.ctlTextBoxPlus
    Friend WithEvents txtRight As LANBEZA.ctlTextBoxPlus
    Friend WithEvents txtBottom As LANBEZA.ctlTextBoxPlus
    Friend WithEvents pbPage As System.Windows.Forms.PictureBox
    Friend WithEvents CtlCustomPanel2 As LANBEZA.ctlCustomPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CtlCustomPanel1 As LANBEZA.ctlCustomPanel
    Friend WithEvents cboPaper As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdDefault As System.Windows.Forms.Button
End Class
