<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmReports
    Inherits frmBaseForm
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReports))
        Me.grdResults = New System.Windows.Forms.DataGridView
        Me.CtlCustomPanel2 = New ctlCustomPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdReset = New System.Windows.Forms.Button
        Me.chkInclude = New System.Windows.Forms.CheckBox
        Me.lblMeetingType = New System.Windows.Forms.Label
        Me.cboMeetingType = New System.Windows.Forms.ComboBox
        Me.CtlCustomPanel1 = New ctlCustomPanel
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblYear = New System.Windows.Forms.Label
        Me.fraCCLIReport = New System.Windows.Forms.Panel
        Me.chkAlpha = New System.Windows.Forms.CheckBox
        Me.cboYear = New System.Windows.Forms.ComboBox
        Me.chkSource = New System.Windows.Forms.CheckBox
        Me.chkIncludeAuthor = New System.Windows.Forms.CheckBox
        Me.lblDetails = New System.Windows.Forms.ToolStripLabel
        Me.cmdPrint = New System.Windows.Forms.ToolStripButton
        Me.cmdCopy = New System.Windows.Forms.ToolStripButton
        Me.cboReportSelect = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CtlCustomPanel2.SuspendLayout()
        Me.CtlCustomPanel1.SuspendLayout()
        Me.fraCCLIReport.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdResults
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdResults.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdResults.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdResults.Location = New System.Drawing.Point(0, 21)
        Me.grdResults.Name = "grdResults"
        Me.grdResults.RowTemplate.Height = 24
        Me.grdResults.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdResults.Size = New System.Drawing.Size(641, 418)
        Me.grdResults.TabIndex = 13
        '
        'CtlCustomPanel2
        '
        Me.CtlCustomPanel2.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel2.Controls.Add(Me.Label1)
        Me.CtlCustomPanel2.Controls.Add(Me.grdResults)
        Me.CtlCustomPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlCustomPanel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel2.Location = New System.Drawing.Point(0, 0)
        Me.CtlCustomPanel2.Name = "CtlCustomPanel2"
        Me.CtlCustomPanel2.Size = New System.Drawing.Size(641, 439)
        Me.CtlCustomPanel2.TabIndex = 11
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
        Me.Label1.Size = New System.Drawing.Size(641, 21)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Results"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdReset
        '
        Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReset.Location = New System.Drawing.Point(0, 42)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReset.Size = New System.Drawing.Size(183, 24)
        Me.cmdReset.TabIndex = 10
        Me.cmdReset.Text = "Reset CC&LI Counters"
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'chkInclude
        '
        Me.chkInclude.BackColor = System.Drawing.SystemColors.Control
        Me.chkInclude.Checked = True
        Me.chkInclude.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInclude.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkInclude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInclude.Location = New System.Drawing.Point(3, 3)
        Me.chkInclude.Name = "chkInclude"
        Me.chkInclude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkInclude.Size = New System.Drawing.Size(209, 36)
        Me.chkInclude.TabIndex = 9
        Me.chkInclude.Text = "Only include songs that have a CCLI reference &number"
        Me.chkInclude.UseVisualStyleBackColor = False
        '
        'lblMeetingType
        '
        Me.lblMeetingType.BackColor = System.Drawing.SystemColors.Control
        Me.lblMeetingType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMeetingType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMeetingType.Location = New System.Drawing.Point(9, 106)
        Me.lblMeetingType.Name = "lblMeetingType"
        Me.lblMeetingType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMeetingType.Size = New System.Drawing.Size(73, 18)
        Me.lblMeetingType.TabIndex = 22
        Me.lblMeetingType.Text = "Meeting Type"
        Me.lblMeetingType.Visible = False
        '
        'cboMeetingType
        '
        Me.cboMeetingType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMeetingType.BackColor = System.Drawing.SystemColors.Window
        Me.cboMeetingType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMeetingType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMeetingType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMeetingType.Location = New System.Drawing.Point(88, 103)
        Me.cboMeetingType.Name = "cboMeetingType"
        Me.cboMeetingType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMeetingType.Size = New System.Drawing.Size(136, 21)
        Me.cboMeetingType.TabIndex = 23
        Me.cboMeetingType.Visible = False
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel1.Controls.Add(Me.lblMeetingType)
        Me.CtlCustomPanel1.Controls.Add(Me.cboMeetingType)
        Me.CtlCustomPanel1.Controls.Add(Me.lblTitle)
        Me.CtlCustomPanel1.Controls.Add(Me.lblYear)
        Me.CtlCustomPanel1.Controls.Add(Me.fraCCLIReport)
        Me.CtlCustomPanel1.Controls.Add(Me.chkAlpha)
        Me.CtlCustomPanel1.Controls.Add(Me.cboYear)
        Me.CtlCustomPanel1.Controls.Add(Me.chkSource)
        Me.CtlCustomPanel1.Controls.Add(Me.chkIncludeAuthor)
        Me.CtlCustomPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(0, 0)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(229, 439)
        Me.CtlCustomPanel1.TabIndex = 1
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.BackColor = System.Drawing.Color.SteelBlue
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(228, 21)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Criteria"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblYear
        '
        Me.lblYear.BackColor = System.Drawing.SystemColors.Control
        Me.lblYear.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblYear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblYear.Location = New System.Drawing.Point(9, 83)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblYear.Size = New System.Drawing.Size(44, 17)
        Me.lblYear.TabIndex = 6
        Me.lblYear.Visible = False
        '
        'fraCCLIReport
        '
        Me.fraCCLIReport.BackColor = System.Drawing.SystemColors.Control
        Me.fraCCLIReport.Controls.Add(Me.cmdReset)
        Me.fraCCLIReport.Controls.Add(Me.chkInclude)
        Me.fraCCLIReport.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraCCLIReport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCCLIReport.Location = New System.Drawing.Point(12, 127)
        Me.fraCCLIReport.Name = "fraCCLIReport"
        Me.fraCCLIReport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCCLIReport.Size = New System.Drawing.Size(214, 71)
        Me.fraCCLIReport.TabIndex = 8
        Me.fraCCLIReport.Visible = False
        '
        'chkAlpha
        '
        Me.chkAlpha.BackColor = System.Drawing.SystemColors.Control
        Me.chkAlpha.Checked = True
        Me.chkAlpha.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAlpha.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlpha.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAlpha.Location = New System.Drawing.Point(12, 58)
        Me.chkAlpha.Name = "chkAlpha"
        Me.chkAlpha.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAlpha.Size = New System.Drawing.Size(143, 18)
        Me.chkAlpha.TabIndex = 5
        Me.chkAlpha.Text = "Include &alpha marks"
        Me.chkAlpha.UseVisualStyleBackColor = False
        Me.chkAlpha.Visible = False
        '
        'cboYear
        '
        Me.cboYear.BackColor = System.Drawing.SystemColors.Window
        Me.cboYear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYear.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboYear.Location = New System.Drawing.Point(88, 80)
        Me.cboYear.Name = "cboYear"
        Me.cboYear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboYear.Size = New System.Drawing.Size(59, 21)
        Me.cboYear.TabIndex = 21
        Me.cboYear.Visible = False
        '
        'chkSource
        '
        Me.chkSource.BackColor = System.Drawing.SystemColors.Control
        Me.chkSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSource.Location = New System.Drawing.Point(12, 24)
        Me.chkSource.Name = "chkSource"
        Me.chkSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSource.Size = New System.Drawing.Size(127, 18)
        Me.chkSource.TabIndex = 3
        Me.chkSource.Text = "Include &source"
        Me.chkSource.UseVisualStyleBackColor = False
        '
        'chkIncludeAuthor
        '
        Me.chkIncludeAuthor.Location = New System.Drawing.Point(12, 41)
        Me.chkIncludeAuthor.Name = "chkIncludeAuthor"
        Me.chkIncludeAuthor.Size = New System.Drawing.Size(127, 18)
        Me.chkIncludeAuthor.TabIndex = 4
        Me.chkIncludeAuthor.Text = "Include a&uthor"
        Me.chkIncludeAuthor.UseVisualStyleBackColor = True
        '
        'lblDetails
        '
        Me.lblDetails.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lblDetails.Name = "lblDetails"
        Me.lblDetails.Size = New System.Drawing.Size(0, 22)
        '
        'cmdPrint
        '
        Me.cmdPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(23, 22)
        Me.cmdPrint.Text = "Print results"
        '
        'cmdCopy
        '
        Me.cmdCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdCopy.Image = CType(resources.GetObject("cmdCopy.Image"), System.Drawing.Image)
        Me.cmdCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(23, 22)
        Me.cmdCopy.Text = "Copy results to clipboard"
        '
        'cboReportSelect
        '
        Me.cboReportSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReportSelect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReportSelect.Name = "cboReportSelect"
        Me.cboReportSelect.Size = New System.Drawing.Size(200, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(69, 22)
        Me.ToolStripLabel1.Text = "Select report"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.CtlCustomPanel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.CtlCustomPanel2)
        Me.SplitContainer1.Size = New System.Drawing.Size(874, 439)
        Me.SplitContainer1.SplitterDistance = 229
        Me.SplitContainer1.TabIndex = 30
        Me.SplitContainer1.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.cboReportSelect, Me.cmdCopy, Me.cmdPrint, Me.lblDetails})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(874, 25)
        Me.ToolStrip1.TabIndex = 29
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'frmReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(874, 464)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmReports"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Reports"
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CtlCustomPanel2.ResumeLayout(False)
        Me.CtlCustomPanel1.ResumeLayout(False)
        Me.fraCCLIReport.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdResults As System.Windows.Forms.DataGridView
    Friend WithEvents CtlCustomPanel2 As ctlCustomPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cmdReset As System.Windows.Forms.Button
    Public WithEvents chkInclude As System.Windows.Forms.CheckBox
    Public WithEvents lblMeetingType As System.Windows.Forms.Label
    Public WithEvents cboMeetingType As System.Windows.Forms.ComboBox
    Friend WithEvents CtlCustomPanel1 As ctlCustomPanel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents lblYear As System.Windows.Forms.Label
    Public WithEvents fraCCLIReport As System.Windows.Forms.Panel
    Public WithEvents chkAlpha As System.Windows.Forms.CheckBox
    Public WithEvents cboYear As System.Windows.Forms.ComboBox
    Public WithEvents chkSource As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeAuthor As System.Windows.Forms.CheckBox
    Friend WithEvents lblDetails As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cmdPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents cboReportSelect As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
#End Region
End Class
