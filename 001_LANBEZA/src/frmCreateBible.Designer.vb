<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateBible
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCreateBible))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtTextFile = New LANBEZA.ctlTextBoxPlus()
        Me.txtVerseMarker = New LANBEZA.ctlTextBoxPlus()
        Me.txtBibleDescription = New LANBEZA.ctlTextBoxPlus()
        Me.txtBibleAbbreviation = New LANBEZA.ctlTextBoxPlus()
        Me.txtItalicMarker = New LANBEZA.ctlTextBoxPlus()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.CtlCustomPanel1 = New LANBEZA.ctlCustomPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblDestination = New System.Windows.Forms.Label()
        Me.optExistingBible = New System.Windows.Forms.RadioButton()
        Me.optNewBible = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlExistingBible = New System.Windows.Forms.Panel()
        Me.lblExistingBible = New System.Windows.Forms.Label()
        Me.cboBible = New System.Windows.Forms.ComboBox()
        Me.pnlNewBible = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdSelectFile = New System.Windows.Forms.Button()
        Me.lblTextFile = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.cmdProcess = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.CtlCustomPanel1.SuspendLayout()
        Me.pnlExistingBible.SuspendLayout()
        Me.pnlNewBible.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtTextFile
        '
        Me.txtTextFile.BibleReference = False
        Me.txtTextFile.DataFieldName = Nothing
        Me.txtTextFile.DateField = False
        Me.txtTextFile.Key = False
        Me.txtTextFile.Location = New System.Drawing.Point(124, 33)
        Me.txtTextFile.Name = "txtTextFile"
        Me.txtTextFile.NumberField = False
        Me.txtTextFile.Size = New System.Drawing.Size(429, 21)
        Me.txtTextFile.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtTextFile, "Location of the Bible text file that will be imported.")
        Me.txtTextFile.UseKeyboardShortCuts = True
        '
        'txtVerseMarker
        '
        Me.txtVerseMarker.BibleReference = False
        Me.txtVerseMarker.DataFieldName = Nothing
        Me.txtVerseMarker.DateField = False
        Me.txtVerseMarker.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVerseMarker.Key = False
        Me.txtVerseMarker.Location = New System.Drawing.Point(124, 138)
        Me.txtVerseMarker.Name = "txtVerseMarker"
        Me.txtVerseMarker.NumberField = False
        Me.txtVerseMarker.Size = New System.Drawing.Size(60, 20)
        Me.txtVerseMarker.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.txtVerseMarker, "Any text used in the text file to specify the start of a verse (eg ""$$""). Leave" & _
                " this blank if the verses start at the beginning of a line.")
        Me.txtVerseMarker.UseKeyboardShortCuts = True
        '
        'txtBibleDescription
        '
        Me.txtBibleDescription.BibleReference = False
        Me.txtBibleDescription.DataFieldName = Nothing
        Me.txtBibleDescription.DateField = False
        Me.txtBibleDescription.Key = False
        Me.txtBibleDescription.Location = New System.Drawing.Point(114, 1)
        Me.txtBibleDescription.Name = "txtBibleDescription"
        Me.txtBibleDescription.NumberField = False
        Me.txtBibleDescription.Size = New System.Drawing.Size(462, 21)
        Me.txtBibleDescription.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtBibleDescription, "The description of this Bible version (eg. ""King James Version"")")
        Me.txtBibleDescription.UseKeyboardShortCuts = True
        '
        'txtBibleAbbreviation
        '
        Me.txtBibleAbbreviation.BibleReference = False
        Me.txtBibleAbbreviation.DataFieldName = Nothing
        Me.txtBibleAbbreviation.DateField = False
        Me.txtBibleAbbreviation.Key = False
        Me.txtBibleAbbreviation.Location = New System.Drawing.Point(114, 27)
        Me.txtBibleAbbreviation.Name = "txtBibleAbbreviation"
        Me.txtBibleAbbreviation.NumberField = False
        Me.txtBibleAbbreviation.Size = New System.Drawing.Size(60, 21)
        Me.txtBibleAbbreviation.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtBibleAbbreviation, "The abbreviation of this Bible version (eg ""KJV"")")
        Me.txtBibleAbbreviation.UseKeyboardShortCuts = True
        '
        'txtItalicMarker
        '
        Me.txtItalicMarker.BibleReference = False
        Me.txtItalicMarker.DataFieldName = Nothing
        Me.txtItalicMarker.DateField = False
        Me.txtItalicMarker.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItalicMarker.Key = False
        Me.txtItalicMarker.Location = New System.Drawing.Point(124, 164)
        Me.txtItalicMarker.Name = "txtItalicMarker"
        Me.txtItalicMarker.NumberField = False
        Me.txtItalicMarker.Size = New System.Drawing.Size(60, 20)
        Me.txtItalicMarker.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txtItalicMarker, "If italics are marked in the text file in some form, you can enter the markers her" & _
                "e. ")
        Me.txtItalicMarker.UseKeyboardShortCuts = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(536, 300)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 26)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel1.Controls.Add(Me.Label2)
        Me.CtlCustomPanel1.Controls.Add(Me.lblDestination)
        Me.CtlCustomPanel1.Controls.Add(Me.optExistingBible)
        Me.CtlCustomPanel1.Controls.Add(Me.txtTextFile)
        Me.CtlCustomPanel1.Controls.Add(Me.optNewBible)
        Me.CtlCustomPanel1.Controls.Add(Me.Label5)
        Me.CtlCustomPanel1.Controls.Add(Me.pnlExistingBible)
        Me.CtlCustomPanel1.Controls.Add(Me.txtVerseMarker)
        Me.CtlCustomPanel1.Controls.Add(Me.pnlNewBible)
        Me.CtlCustomPanel1.Controls.Add(Me.Label6)
        Me.CtlCustomPanel1.Controls.Add(Me.txtItalicMarker)
        Me.CtlCustomPanel1.Controls.Add(Me.cmdSelectFile)
        Me.CtlCustomPanel1.Controls.Add(Me.lblTextFile)
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(12, 102)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(599, 192)
        Me.CtlCustomPanel1.TabIndex = 17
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
        Me.Label2.Size = New System.Drawing.Size(598, 21)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Settings"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDestination
        '
        Me.lblDestination.AutoSize = True
        Me.lblDestination.Location = New System.Drawing.Point(9, 62)
        Me.lblDestination.Name = "lblDestination"
        Me.lblDestination.Size = New System.Drawing.Size(61, 13)
        Me.lblDestination.TabIndex = 5
        Me.lblDestination.Text = "Destination"
        '
        'optExistingBible
        '
        Me.optExistingBible.AutoSize = True
        Me.optExistingBible.Location = New System.Drawing.Point(232, 60)
        Me.optExistingBible.Name = "optExistingBible"
        Me.optExistingBible.Size = New System.Drawing.Size(104, 17)
        Me.optExistingBible.TabIndex = 7
        Me.optExistingBible.Text = "Existing Bible file"
        Me.optExistingBible.UseVisualStyleBackColor = True
        '
        'optNewBible
        '
        Me.optNewBible.AutoSize = True
        Me.optNewBible.Checked = True
        Me.optNewBible.Location = New System.Drawing.Point(124, 60)
        Me.optNewBible.Name = "optNewBible"
        Me.optNewBible.Size = New System.Drawing.Size(88, 17)
        Me.optNewBible.TabIndex = 6
        Me.optNewBible.TabStop = True
        Me.optNewBible.Text = "New Bible file"
        Me.optNewBible.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 141)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Verse marker"
        '
        'pnlExistingBible
        '
        Me.pnlExistingBible.Controls.Add(Me.lblExistingBible)
        Me.pnlExistingBible.Controls.Add(Me.cboBible)
        Me.pnlExistingBible.Location = New System.Drawing.Point(10, 81)
        Me.pnlExistingBible.Name = "pnlExistingBible"
        Me.pnlExistingBible.Size = New System.Drawing.Size(475, 38)
        Me.pnlExistingBible.TabIndex = 9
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
        Me.cboBible.Location = New System.Drawing.Point(114, 1)
        Me.cboBible.Name = "cboBible"
        Me.cboBible.Size = New System.Drawing.Size(339, 21)
        Me.cboBible.TabIndex = 1
        '
        'pnlNewBible
        '
        Me.pnlNewBible.Controls.Add(Me.Label3)
        Me.pnlNewBible.Controls.Add(Me.txtBibleDescription)
        Me.pnlNewBible.Controls.Add(Me.Label4)
        Me.pnlNewBible.Controls.Add(Me.txtBibleAbbreviation)
        Me.pnlNewBible.Location = New System.Drawing.Point(10, 81)
        Me.pnlNewBible.Name = "pnlNewBible"
        Me.pnlNewBible.Size = New System.Drawing.Size(576, 53)
        Me.pnlNewBible.TabIndex = 8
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
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(-1, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Bible abbreviation"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 167)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Italic markers"
        '
        'cmdSelectFile
        '
        Me.cmdSelectFile.Location = New System.Drawing.Point(559, 31)
        Me.cmdSelectFile.Name = "cmdSelectFile"
        Me.cmdSelectFile.Size = New System.Drawing.Size(27, 23)
        Me.cmdSelectFile.TabIndex = 4
        Me.cmdSelectFile.Text = "..."
        Me.cmdSelectFile.UseVisualStyleBackColor = True
        '
        'lblTextFile
        '
        Me.lblTextFile.AutoSize = True
        Me.lblTextFile.Location = New System.Drawing.Point(9, 36)
        Me.lblTextFile.Name = "lblTextFile"
        Me.lblTextFile.Size = New System.Drawing.Size(109, 13)
        Me.lblTextFile.TabIndex = 2
        Me.lblTextFile.Text = "Bible text file location"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(597, 46)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(12, 9)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(599, 49)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = resources.GetString("lblInfo.Text")
        '
        'cmdProcess
        '
        Me.cmdProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdProcess.Location = New System.Drawing.Point(455, 300)
        Me.cmdProcess.Name = "cmdProcess"
        Me.cmdProcess.Size = New System.Drawing.Size(75, 26)
        Me.cmdProcess.TabIndex = 15
        Me.cmdProcess.Text = "Process"
        Me.cmdProcess.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.Location = New System.Drawing.Point(185, 304)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(264, 22)
        Me.lblStatus.TabIndex = 14
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmCreateBible
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(621, 336)
        Me.Controls.Add(Me.CtlCustomPanel1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.cmdProcess)
        Me.Controls.Add(Me.lblStatus)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreateBible"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create Bible from text file"
        Me.CtlCustomPanel1.ResumeLayout(False)
        Me.CtlCustomPanel1.PerformLayout()
        Me.pnlExistingBible.ResumeLayout(False)
        Me.pnlExistingBible.PerformLayout()
        Me.pnlNewBible.ResumeLayout(False)
        Me.pnlNewBible.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTextFile As System.Windows.Forms.Label
    Friend WithEvents txtTextFile As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtBibleDescription As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtBibleAbbreviation As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtVerseMarker As LANBEZA.ctlTextBoxPlus
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtItalicMarker As LANBEZA.ctlTextBoxPlus
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cmdProcess As System.Windows.Forms.Button
    Friend WithEvents cmdSelectFile As System.Windows.Forms.Button
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlNewBible As System.Windows.Forms.Panel
    Friend WithEvents pnlExistingBible As System.Windows.Forms.Panel
    Friend WithEvents lblExistingBible As System.Windows.Forms.Label
    Friend WithEvents cboBible As System.Windows.Forms.ComboBox
    Friend WithEvents optNewBible As System.Windows.Forms.RadioButton
    Friend WithEvents optExistingBible As System.Windows.Forms.RadioButton
    Friend WithEvents lblDestination As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents CtlCustomPanel1 As LANBEZA.ctlCustomPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
