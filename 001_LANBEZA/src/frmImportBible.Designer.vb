<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportBible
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportBible))
        Me.pnlNewBible = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtBibleDescription = New LANBEZA.ctlTextBoxPlus()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtBibleAbbreviation = New LANBEZA.ctlTextBoxPlus()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdProcess = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblDestination = New System.Windows.Forms.Label()
        Me.optExistingBible = New System.Windows.Forms.RadioButton()
        Me.optNewBible = New System.Windows.Forms.RadioButton()
        Me.pnlExistingBible = New System.Windows.Forms.Panel()
        Me.lblExistingBible = New System.Windows.Forms.Label()
        Me.cboBible = New System.Windows.Forms.ComboBox()
        Me.CtlCustomPanel1 = New LANBEZA.ctlCustomPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.pnlNewBible.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlExistingBible.SuspendLayout()
        Me.CtlCustomPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlNewBible
        '
        Me.pnlNewBible.Controls.Add(Me.Label3)
        Me.pnlNewBible.Controls.Add(Me.txtBibleDescription)
        Me.pnlNewBible.Controls.Add(Me.Label4)
        Me.pnlNewBible.Controls.Add(Me.txtBibleAbbreviation)
        Me.pnlNewBible.Location = New System.Drawing.Point(12, 49)
        Me.pnlNewBible.Name = "pnlNewBible"
        Me.pnlNewBible.Size = New System.Drawing.Size(551, 53)
        Me.pnlNewBible.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(-1, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Bible description"
        '
        'txtBibleDescription
        '
        Me.txtBibleDescription.BibleReference = False
        Me.txtBibleDescription.DataFieldName = Nothing
        Me.txtBibleDescription.DateField = False
        Me.txtBibleDescription.Key = False
        Me.txtBibleDescription.Location = New System.Drawing.Point(111, 1)
        Me.txtBibleDescription.Name = "txtBibleDescription"
        Me.txtBibleDescription.NumberField = False
        Me.txtBibleDescription.Size = New System.Drawing.Size(437, 21)
        Me.txtBibleDescription.TabIndex = 1
        Me.txtBibleDescription.UseKeyboardShortCuts = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(-1, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Bible abbreviation"
        '
        'txtBibleAbbreviation
        '
        Me.txtBibleAbbreviation.BibleReference = False
        Me.txtBibleAbbreviation.DataFieldName = Nothing
        Me.txtBibleAbbreviation.DateField = False
        Me.txtBibleAbbreviation.Key = False
        Me.txtBibleAbbreviation.Location = New System.Drawing.Point(111, 27)
        Me.txtBibleAbbreviation.Name = "txtBibleAbbreviation"
        Me.txtBibleAbbreviation.NumberField = False
        Me.txtBibleAbbreviation.Size = New System.Drawing.Size(60, 21)
        Me.txtBibleAbbreviation.TabIndex = 3
        Me.txtBibleAbbreviation.UseKeyboardShortCuts = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(527, 154)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(61, 26)
        Me.cmdCancel.TabIndex = 18
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdProcess
        '
        Me.cmdProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdProcess.Location = New System.Drawing.Point(460, 154)
        Me.cmdProcess.Name = "cmdProcess"
        Me.cmdProcess.Size = New System.Drawing.Size(61, 26)
        Me.cmdProcess.TabIndex = 17
        Me.cmdProcess.Text = "Process"
        Me.cmdProcess.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.Location = New System.Drawing.Point(184, 160)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(264, 22)
        Me.lblStatus.TabIndex = 19
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'lblDestination
        '
        Me.lblDestination.AutoSize = True
        Me.lblDestination.Location = New System.Drawing.Point(10, 30)
        Me.lblDestination.Name = "lblDestination"
        Me.lblDestination.Size = New System.Drawing.Size(61, 13)
        Me.lblDestination.TabIndex = 20
        Me.lblDestination.Text = "Destination"
        '
        'optExistingBible
        '
        Me.optExistingBible.AutoSize = True
        Me.optExistingBible.Location = New System.Drawing.Point(233, 28)
        Me.optExistingBible.Name = "optExistingBible"
        Me.optExistingBible.Size = New System.Drawing.Size(104, 17)
        Me.optExistingBible.TabIndex = 22
        Me.optExistingBible.Text = "Existing Bible file"
        Me.optExistingBible.UseVisualStyleBackColor = True
        '
        'optNewBible
        '
        Me.optNewBible.AutoSize = True
        Me.optNewBible.Checked = True
        Me.optNewBible.Location = New System.Drawing.Point(122, 28)
        Me.optNewBible.Name = "optNewBible"
        Me.optNewBible.Size = New System.Drawing.Size(88, 17)
        Me.optNewBible.TabIndex = 21
        Me.optNewBible.TabStop = True
        Me.optNewBible.Text = "New Bible file"
        Me.optNewBible.UseVisualStyleBackColor = True
        '
        'pnlExistingBible
        '
        Me.pnlExistingBible.Controls.Add(Me.lblExistingBible)
        Me.pnlExistingBible.Controls.Add(Me.cboBible)
        Me.pnlExistingBible.Location = New System.Drawing.Point(11, 49)
        Me.pnlExistingBible.Name = "pnlExistingBible"
        Me.pnlExistingBible.Size = New System.Drawing.Size(475, 38)
        Me.pnlExistingBible.TabIndex = 23
        Me.pnlExistingBible.Visible = False
        '
        'lblExistingBible
        '
        Me.lblExistingBible.AutoSize = True
        Me.lblExistingBible.Location = New System.Drawing.Point(-1, 4)
        Me.lblExistingBible.Name = "lblExistingBible"
        Me.lblExistingBible.Size = New System.Drawing.Size(29, 13)
        Me.lblExistingBible.TabIndex = 0
        Me.lblExistingBible.Text = "Bible"
        '
        'cboBible
        '
        Me.cboBible.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBible.FormattingEnabled = True
        Me.cboBible.Location = New System.Drawing.Point(112, 1)
        Me.cboBible.Name = "cboBible"
        Me.cboBible.Size = New System.Drawing.Size(341, 21)
        Me.cboBible.TabIndex = 1
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.SystemColors.Control
        Me.CtlCustomPanel1.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel1.Controls.Add(Me.Label2)
        Me.CtlCustomPanel1.Controls.Add(Me.lblDestination)
        Me.CtlCustomPanel1.Controls.Add(Me.optExistingBible)
        Me.CtlCustomPanel1.Controls.Add(Me.pnlNewBible)
        Me.CtlCustomPanel1.Controls.Add(Me.optNewBible)
        Me.CtlCustomPanel1.Controls.Add(Me.pnlExistingBible)
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(10, 35)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(578, 111)
        Me.CtlCustomPanel1.TabIndex = 24
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.SteelBlue
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(578, 21)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Settings"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(10, 9)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(0, 13)
        Me.lblInfo.TabIndex = 25
        '
        'frmImportBible
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(598, 192)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.CtlCustomPanel1)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdProcess)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportBible"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import OpenSong Bible File"
        Me.pnlNewBible.ResumeLayout(False)
        Me.pnlNewBible.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlExistingBible.ResumeLayout(False)
        Me.pnlExistingBible.PerformLayout()
        Me.CtlCustomPanel1.ResumeLayout(False)
        Me.CtlCustomPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlNewBible As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtBibleDescription As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtBibleAbbreviation As LANBEZA.ctlTextBoxPlus
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdProcess As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblDestination As System.Windows.Forms.Label
    Friend WithEvents optExistingBible As System.Windows.Forms.RadioButton
    Friend WithEvents optNewBible As System.Windows.Forms.RadioButton
    Friend WithEvents pnlExistingBible As System.Windows.Forms.Panel
    Friend WithEvents lblExistingBible As System.Windows.Forms.Label
    Friend WithEvents cboBible As System.Windows.Forms.ComboBox
    Friend WithEvents CtlCustomPanel1 As LANBEZA.ctlCustomPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblInfo As System.Windows.Forms.Label
End Class
