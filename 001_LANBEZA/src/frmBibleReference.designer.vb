<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBibleReference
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
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboBibleList = New System.Windows.Forms.ComboBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.rtfBible = New System.Windows.Forms.RichTextBox()
        Me.txtRTFOutline = New LANBEZA.ctlTextBoxPlus()
        Me.SuspendLayout()
        '
        'cboBibleList
        '
        Me.cboBibleList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBibleList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBibleList.FormattingEnabled = True
        Me.cboBibleList.Location = New System.Drawing.Point(12, 270)
        Me.cboBibleList.Name = "cboBibleList"
        Me.cboBibleList.Size = New System.Drawing.Size(341, 21)
        Me.cboBibleList.TabIndex = 51
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(359, 268)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(75, 26)
        Me.cmdOK.TabIndex = 50
        Me.cmdOK.Text = "Cl&ose"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'rtfBible
        '
        Me.rtfBible.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfBible.BackColor = System.Drawing.Color.White
        Me.rtfBible.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfBible.Location = New System.Drawing.Point(16, 16)
        Me.rtfBible.Name = "rtfBible"
        Me.rtfBible.ReadOnly = True
        Me.rtfBible.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfBible.Size = New System.Drawing.Size(414, 244)
        Me.rtfBible.TabIndex = 49
        Me.rtfBible.Text = ""
        '
        'txtRTFOutline
        '
        Me.txtRTFOutline.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRTFOutline.BibleReference = False
        Me.txtRTFOutline.DataFieldName = Nothing
        Me.txtRTFOutline.DateField = False
        Me.txtRTFOutline.Key = False
        Me.txtRTFOutline.Location = New System.Drawing.Point(12, 12)
        Me.txtRTFOutline.Multiline = True
        Me.txtRTFOutline.Name = "txtRTFOutline"
        Me.txtRTFOutline.NumberField = False
        Me.txtRTFOutline.Size = New System.Drawing.Size(422, 252)
        Me.txtRTFOutline.TabIndex = 52
        Me.txtRTFOutline.TabStop = False
        Me.txtRTFOutline.UseKeyboardShortCuts = True
        '
        'frmBibleReference
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(444, 299)
        Me.Controls.Add(Me.cboBibleList)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.rtfBible)
        Me.Controls.Add(Me.txtRTFOutline)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.Name = "frmBibleReference"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bible Reference"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboBibleList As System.Windows.Forms.ComboBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents rtfBible As System.Windows.Forms.RichTextBox
    Friend WithEvents txtRTFOutline As ctlTextBoxPlus
End Class
