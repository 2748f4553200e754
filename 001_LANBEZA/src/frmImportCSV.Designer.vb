<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportCSV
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportCSV))
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboMultiSeparator = New System.Windows.Forms.ComboBox
        Me.chkFirstLineColumns = New System.Windows.Forms.CheckBox
        Me.cboSeparator = New System.Windows.Forms.ComboBox
        Me.cboImportType = New System.Windows.Forms.ComboBox
        Me.lnkRefresh = New System.Windows.Forms.LinkLabel
        Me.grdDefinition = New System.Windows.Forms.DataGridView
        Me.colImportHeader = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDestination = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.CtlCustomPanel3 = New LANBEZA.ctlCustomPanel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.CtlCustomPanel2 = New LANBEZA.ctlCustomPanel
        Me.lblRecordCount = New System.Windows.Forms.Label
        Me.grdSample = New System.Windows.Forms.DataGridView
        Me.Label2 = New System.Windows.Forms.Label
        Me.CtlCustomPanel1 = New LANBEZA.ctlCustomPanel
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.grdDefinition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CtlCustomPanel3.SuspendLayout()
        Me.CtlCustomPanel2.SuspendLayout()
        CType(Me.grdSample, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CtlCustomPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(485, 542)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(61, 26)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(418, 542)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(61, 26)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cboMultiSeparator
        '
        Me.cboMultiSeparator.FormattingEnabled = True
        Me.cboMultiSeparator.Items.AddRange(New Object() {"~", "\n"})
        Me.cboMultiSeparator.Location = New System.Drawing.Point(384, 56)
        Me.cboMultiSeparator.Name = "cboMultiSeparator"
        Me.cboMultiSeparator.Size = New System.Drawing.Size(56, 21)
        Me.cboMultiSeparator.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cboMultiSeparator, "Select or enter the characters used to split multi-line fields.")
        '
        'chkFirstLineColumns
        '
        Me.chkFirstLineColumns.AutoSize = True
        Me.chkFirstLineColumns.Location = New System.Drawing.Point(94, 83)
        Me.chkFirstLineColumns.Name = "chkFirstLineColumns"
        Me.chkFirstLineColumns.Size = New System.Drawing.Size(168, 17)
        Me.chkFirstLineColumns.TabIndex = 5
        Me.chkFirstLineColumns.Text = "First line has column headings"
        Me.ToolTip1.SetToolTip(Me.chkFirstLineColumns, "Indicates that the first line of the file contains headers, rather than data")
        Me.chkFirstLineColumns.UseVisualStyleBackColor = True
        '
        'cboSeparator
        '
        Me.cboSeparator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparator.FormattingEnabled = True
        Me.cboSeparator.Items.AddRange(New Object() {",", "TAB"})
        Me.cboSeparator.Location = New System.Drawing.Point(94, 56)
        Me.cboSeparator.Name = "cboSeparator"
        Me.cboSeparator.Size = New System.Drawing.Size(56, 21)
        Me.cboSeparator.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cboSeparator, "Select the character used to separate fields in the file")
        '
        'cboImportType
        '
        Me.cboImportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboImportType.FormattingEnabled = True
        Me.cboImportType.Items.AddRange(New Object() {"Songs", "Meetings", "Contacts", "Resources"})
        Me.cboImportType.Location = New System.Drawing.Point(94, 29)
        Me.cboImportType.Name = "cboImportType"
        Me.cboImportType.Size = New System.Drawing.Size(114, 21)
        Me.cboImportType.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cboImportType, "Select the type of data in the file")
        '
        'lnkRefresh
        '
        Me.lnkRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkRefresh.AutoSize = True
        Me.lnkRefresh.BackColor = System.Drawing.Color.SteelBlue
        Me.lnkRefresh.ForeColor = System.Drawing.Color.White
        Me.lnkRefresh.LinkColor = System.Drawing.Color.White
        Me.lnkRefresh.Location = New System.Drawing.Point(460, 4)
        Me.lnkRefresh.Name = "lnkRefresh"
        Me.lnkRefresh.Size = New System.Drawing.Size(76, 13)
        Me.lnkRefresh.TabIndex = 2
        Me.lnkRefresh.TabStop = True
        Me.lnkRefresh.Text = "Get more data"
        Me.ToolTip1.SetToolTip(Me.lnkRefresh, "Click to get more sample data displayed")
        '
        'grdDefinition
        '
        Me.grdDefinition.AllowUserToAddRows = False
        Me.grdDefinition.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdDefinition.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdDefinition.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDefinition.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colImportHeader, Me.colDestination})
        Me.grdDefinition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDefinition.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdDefinition.Location = New System.Drawing.Point(0, 21)
        Me.grdDefinition.MultiSelect = False
        Me.grdDefinition.Name = "grdDefinition"
        Me.grdDefinition.RowHeadersVisible = False
        Me.grdDefinition.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDefinition.Size = New System.Drawing.Size(539, 211)
        Me.grdDefinition.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.grdDefinition, "Link up the data column from the file with the destination column for the import " & _
                "type")
        '
        'colImportHeader
        '
        Me.colImportHeader.HeaderText = "Data column"
        Me.colImportHeader.Name = "colImportHeader"
        Me.colImportHeader.ReadOnly = True
        Me.colImportHeader.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colImportHeader.Width = 250
        '
        'colDestination
        '
        Me.colDestination.HeaderText = "Destination"
        Me.colDestination.Name = "colDestination"
        Me.colDestination.Width = 250
        '
        'CtlCustomPanel3
        '
        Me.CtlCustomPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtlCustomPanel3.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel3.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel3.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel3.Controls.Add(Me.cboMultiSeparator)
        Me.CtlCustomPanel3.Controls.Add(Me.Label6)
        Me.CtlCustomPanel3.Controls.Add(Me.chkFirstLineColumns)
        Me.CtlCustomPanel3.Controls.Add(Me.Label5)
        Me.CtlCustomPanel3.Controls.Add(Me.cboSeparator)
        Me.CtlCustomPanel3.Controls.Add(Me.Label4)
        Me.CtlCustomPanel3.Controls.Add(Me.cboImportType)
        Me.CtlCustomPanel3.Controls.Add(Me.Label3)
        Me.CtlCustomPanel3.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel3.Location = New System.Drawing.Point(7, 6)
        Me.CtlCustomPanel3.Name = "CtlCustomPanel3"
        Me.CtlCustomPanel3.Size = New System.Drawing.Size(539, 110)
        Me.CtlCustomPanel3.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(272, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Multiline separator"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Separator"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Import type"
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.SteelBlue
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(538, 21)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Settings"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CtlCustomPanel2
        '
        Me.CtlCustomPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtlCustomPanel2.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel2.Controls.Add(Me.lblRecordCount)
        Me.CtlCustomPanel2.Controls.Add(Me.lnkRefresh)
        Me.CtlCustomPanel2.Controls.Add(Me.grdSample)
        Me.CtlCustomPanel2.Controls.Add(Me.Label2)
        Me.CtlCustomPanel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel2.Location = New System.Drawing.Point(7, 122)
        Me.CtlCustomPanel2.Name = "CtlCustomPanel2"
        Me.CtlCustomPanel2.Size = New System.Drawing.Size(539, 174)
        Me.CtlCustomPanel2.TabIndex = 2
        '
        'lblRecordCount
        '
        Me.lblRecordCount.AutoSize = True
        Me.lblRecordCount.BackColor = System.Drawing.Color.SteelBlue
        Me.lblRecordCount.ForeColor = System.Drawing.Color.White
        Me.lblRecordCount.Location = New System.Drawing.Point(91, 4)
        Me.lblRecordCount.Name = "lblRecordCount"
        Me.lblRecordCount.Size = New System.Drawing.Size(0, 13)
        Me.lblRecordCount.TabIndex = 3
        '
        'grdSample
        '
        Me.grdSample.AllowUserToAddRows = False
        Me.grdSample.AllowUserToDeleteRows = False
        Me.grdSample.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSample.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdSample.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSample.Location = New System.Drawing.Point(0, 21)
        Me.grdSample.Name = "grdSample"
        Me.grdSample.RowHeadersVisible = False
        Me.grdSample.Size = New System.Drawing.Size(539, 153)
        Me.grdSample.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.SteelBlue
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(539, 21)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Sample data"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtlCustomPanel1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel1.Controls.Add(Me.grdDefinition)
        Me.CtlCustomPanel1.Controls.Add(Me.Label1)
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(7, 302)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(539, 232)
        Me.CtlCustomPanel1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.SteelBlue
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(539, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Column definitions"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmImportCSV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(553, 577)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.CtlCustomPanel3)
        Me.Controls.Add(Me.CtlCustomPanel2)
        Me.Controls.Add(Me.CtlCustomPanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(327, 505)
        Me.Name = "frmImportCSV"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Data from CSV"
        CType(Me.grdDefinition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CtlCustomPanel3.ResumeLayout(False)
        Me.CtlCustomPanel3.PerformLayout()
        Me.CtlCustomPanel2.ResumeLayout(False)
        Me.CtlCustomPanel2.PerformLayout()
        CType(Me.grdSample, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CtlCustomPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtlCustomPanel1 As LANBEZA.ctlCustomPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdDefinition As System.Windows.Forms.DataGridView
    Friend WithEvents CtlCustomPanel2 As LANBEZA.ctlCustomPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CtlCustomPanel3 As LANBEZA.ctlCustomPanel
    Friend WithEvents cboImportType As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grdSample As System.Windows.Forms.DataGridView
    Friend WithEvents chkFirstLineColumns As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboSeparator As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lnkRefresh As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblRecordCount As System.Windows.Forms.Label
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboMultiSeparator As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents colImportHeader As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDestination As System.Windows.Forms.DataGridViewComboBoxColumn
End Class
