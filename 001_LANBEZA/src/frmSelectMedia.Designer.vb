<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectMedia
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectMedia))
        Me.lblSelectFile = New System.Windows.Forms.Label
        Me.txtFilename = New LANBEZA.ctlTextBoxPlus
        Me.cmdSelectFile = New System.Windows.Forms.Button
        Me.lblStartPoint = New System.Windows.Forms.Label
        Me.lblEndPoint = New System.Windows.Forms.Label
        Me.txtStartPoint = New LANBEZA.ctlTextBoxPlus
        Me.txtEndPoint = New LANBEZA.ctlTextBoxPlus
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblVolume = New System.Windows.Forms.Label
        Me.udVolume = New System.Windows.Forms.NumericUpDown
        CType(Me.udVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSelectFile
        '
        Me.lblSelectFile.AutoSize = True
        Me.lblSelectFile.Location = New System.Drawing.Point(6, 9)
        Me.lblSelectFile.Name = "lblSelectFile"
        Me.lblSelectFile.Size = New System.Drawing.Size(53, 13)
        Me.lblSelectFile.TabIndex = 0
        Me.lblSelectFile.Text = "Select file"
        '
        'txtFilename
        '
        Me.txtFilename.BibleReference = False
        Me.txtFilename.DataFieldName = Nothing
        Me.txtFilename.DateField = False
        Me.txtFilename.Key = False
        Me.txtFilename.Location = New System.Drawing.Point(97, 6)
        Me.txtFilename.Name = "txtFilename"
        Me.txtFilename.NumberField = False
        Me.txtFilename.Size = New System.Drawing.Size(344, 21)
        Me.txtFilename.TabIndex = 1
        Me.txtFilename.UseKeyboardShortCuts = True
        '
        'cmdSelectFile
        '
        Me.cmdSelectFile.Location = New System.Drawing.Point(443, 5)
        Me.cmdSelectFile.Name = "cmdSelectFile"
        Me.cmdSelectFile.Size = New System.Drawing.Size(27, 23)
        Me.cmdSelectFile.TabIndex = 2
        Me.cmdSelectFile.Text = "..."
        Me.cmdSelectFile.UseVisualStyleBackColor = True
        '
        'lblStartPoint
        '
        Me.lblStartPoint.AutoSize = True
        Me.lblStartPoint.Location = New System.Drawing.Point(6, 36)
        Me.lblStartPoint.Name = "lblStartPoint"
        Me.lblStartPoint.Size = New System.Drawing.Size(85, 13)
        Me.lblStartPoint.TabIndex = 3
        Me.lblStartPoint.Text = "Start point (sec)"
        '
        'lblEndPoint
        '
        Me.lblEndPoint.AutoSize = True
        Me.lblEndPoint.Location = New System.Drawing.Point(161, 36)
        Me.lblEndPoint.Name = "lblEndPoint"
        Me.lblEndPoint.Size = New System.Drawing.Size(79, 13)
        Me.lblEndPoint.TabIndex = 4
        Me.lblEndPoint.Text = "End point (sec)"
        '
        'txtStartPoint
        '
        Me.txtStartPoint.BibleReference = False
        Me.txtStartPoint.DataFieldName = Nothing
        Me.txtStartPoint.DateField = False
        Me.txtStartPoint.Key = False
        Me.txtStartPoint.Location = New System.Drawing.Point(97, 33)
        Me.txtStartPoint.Name = "txtStartPoint"
        Me.txtStartPoint.NumberField = False
        Me.txtStartPoint.Size = New System.Drawing.Size(46, 21)
        Me.txtStartPoint.TabIndex = 5
        Me.txtStartPoint.UseKeyboardShortCuts = True
        '
        'txtEndPoint
        '
        Me.txtEndPoint.BibleReference = False
        Me.txtEndPoint.DataFieldName = Nothing
        Me.txtEndPoint.DateField = False
        Me.txtEndPoint.Key = False
        Me.txtEndPoint.Location = New System.Drawing.Point(246, 33)
        Me.txtEndPoint.Name = "txtEndPoint"
        Me.txtEndPoint.NumberField = False
        Me.txtEndPoint.Size = New System.Drawing.Size(46, 21)
        Me.txtEndPoint.TabIndex = 6
        Me.txtEndPoint.UseKeyboardShortCuts = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(409, 32)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(61, 26)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(342, 32)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(61, 26)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'lblVolume
        '
        Me.lblVolume.AutoSize = True
        Me.lblVolume.Location = New System.Drawing.Point(6, 63)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(41, 13)
        Me.lblVolume.TabIndex = 9
        Me.lblVolume.Text = "Volume"
        Me.lblVolume.Visible = False
        '
        'udVolume
        '
        Me.udVolume.Location = New System.Drawing.Point(97, 60)
        Me.udVolume.Name = "udVolume"
        Me.udVolume.Size = New System.Drawing.Size(46, 21)
        Me.udVolume.TabIndex = 10
        Me.udVolume.Visible = False
        '
        'frmSelectMedia
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(478, 63)
        Me.Controls.Add(Me.udVolume)
        Me.Controls.Add(Me.lblVolume)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.txtEndPoint)
        Me.Controls.Add(Me.txtStartPoint)
        Me.Controls.Add(Me.lblEndPoint)
        Me.Controls.Add(Me.lblStartPoint)
        Me.Controls.Add(Me.cmdSelectFile)
        Me.Controls.Add(Me.txtFilename)
        Me.Controls.Add(Me.lblSelectFile)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectMedia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select PowerPoint/Media file"
        CType(Me.udVolume, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSelectFile As System.Windows.Forms.Label
    Friend WithEvents txtFilename As LANBEZA.ctlTextBoxPlus
    Friend WithEvents cmdSelectFile As System.Windows.Forms.Button
    Friend WithEvents lblStartPoint As System.Windows.Forms.Label
    Friend WithEvents lblEndPoint As System.Windows.Forms.Label
    Friend WithEvents txtStartPoint As LANBEZA.ctlTextBoxPlus
    Friend WithEvents txtEndPoint As LANBEZA.ctlTextBoxPlus
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblVolume As System.Windows.Forms.Label
    Friend WithEvents udVolume As System.Windows.Forms.NumericUpDown
End Class
