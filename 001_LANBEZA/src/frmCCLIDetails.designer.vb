<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCCLIDetails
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCCLIDetails))
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.txtDetails = New LANBEZA.ctlTextBoxPlus
        Me.grdResults = New System.Windows.Forms.DataGridView
        Me.colSelect = New System.Windows.Forms.DataGridViewLinkColumn
        Me.colDetails = New System.Windows.Forms.DataGridViewLinkColumn
        Me.colCCLI = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTitle = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colAuthors = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCatalog = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmdClose = New System.Windows.Forms.Button
        Me.lblCriteria = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CtlCustomPanel1 = New LANBEZA.ctlCustomPanel
        Me.CtlCustomPanel2 = New LANBEZA.ctlCustomPanel
        Me.CtlCustomPanel3 = New LANBEZA.ctlCustomPanel
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CtlCustomPanel1.SuspendLayout()
        Me.CtlCustomPanel2.SuspendLayout()
        Me.CtlCustomPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(1, 21)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.Size = New System.Drawing.Size(711, 285)
        Me.WebBrowser1.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.WebBrowser1, "A view of the Song Search web page for the song selected in the list above")
        '
        'txtDetails
        '
        Me.txtDetails.AcceptsReturn = True
        Me.txtDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDetails.BackColor = System.Drawing.Color.White
        Me.txtDetails.BibleReference = False
        Me.txtDetails.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDetails.DataFieldName = Nothing
        Me.txtDetails.DateField = False
        Me.txtDetails.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDetails.Key = False
        Me.txtDetails.Location = New System.Drawing.Point(0, 20)
        Me.txtDetails.MaxLength = 0
        Me.txtDetails.Multiline = True
        Me.txtDetails.Name = "txtDetails"
        Me.txtDetails.NumberField = False
        Me.txtDetails.ReadOnly = True
        Me.txtDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDetails.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDetails.ShortcutsEnabled = False
        Me.txtDetails.Size = New System.Drawing.Size(310, 288)
        Me.txtDetails.TabIndex = 3
        Me.txtDetails.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtDetails, "Details of the song currently stored in the database")
        Me.txtDetails.UseKeyboardShortCuts = True
        '
        'grdResults
        '
        Me.grdResults.AllowUserToAddRows = False
        Me.grdResults.AllowUserToDeleteRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdResults.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdResults.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSelect, Me.colDetails, Me.colCCLI, Me.colTitle, Me.colAuthors, Me.colCatalog})
        Me.grdResults.Location = New System.Drawing.Point(0, 21)
        Me.grdResults.Name = "grdResults"
        Me.grdResults.RowHeadersVisible = False
        Me.grdResults.RowTemplate.Height = 18
        Me.grdResults.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdResults.Size = New System.Drawing.Size(1031, 216)
        Me.grdResults.TabIndex = 1
        '
        'colSelect
        '
        Me.colSelect.ActiveLinkColor = System.Drawing.Color.Black
        Me.colSelect.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colSelect.HeaderText = "Select"
        Me.colSelect.LinkColor = System.Drawing.Color.Black
        Me.colSelect.Name = "colSelect"
        Me.colSelect.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colSelect.Text = "Select"
        Me.colSelect.UseColumnTextForLinkValue = True
        Me.colSelect.VisitedLinkColor = System.Drawing.Color.Black
        Me.colSelect.Width = 42
        '
        'colDetails
        '
        Me.colDetails.ActiveLinkColor = System.Drawing.Color.Black
        Me.colDetails.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDetails.HeaderText = "Details"
        Me.colDetails.LinkColor = System.Drawing.Color.Black
        Me.colDetails.Name = "colDetails"
        Me.colDetails.ReadOnly = True
        Me.colDetails.Text = "Display"
        Me.colDetails.UseColumnTextForLinkValue = True
        Me.colDetails.VisitedLinkColor = System.Drawing.Color.Black
        Me.colDetails.Width = 45
        '
        'colCCLI
        '
        Me.colCCLI.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colCCLI.HeaderText = "CCLI #"
        Me.colCCLI.Name = "colCCLI"
        Me.colCCLI.ReadOnly = True
        Me.colCCLI.Width = 66
        '
        'colTitle
        '
        Me.colTitle.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colTitle.HeaderText = "Title"
        Me.colTitle.Name = "colTitle"
        Me.colTitle.ReadOnly = True
        Me.colTitle.Width = 52
        '
        'colAuthors
        '
        Me.colAuthors.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colAuthors.HeaderText = "Authors"
        Me.colAuthors.Name = "colAuthors"
        Me.colAuthors.ReadOnly = True
        Me.colAuthors.Width = 70
        '
        'colCatalog
        '
        Me.colCatalog.HeaderText = "Catalogue"
        Me.colCatalog.Name = "colCatalog"
        Me.colCatalog.ReadOnly = True
        Me.colCatalog.Width = 200
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(968, 569)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 26)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "Cl&ose"
        Me.ToolTip1.SetToolTip(Me.cmdClose, "Closes this window")
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'lblCriteria
        '
        Me.lblCriteria.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCriteria.BackColor = System.Drawing.Color.SteelBlue
        Me.lblCriteria.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCriteria.ForeColor = System.Drawing.Color.White
        Me.lblCriteria.Location = New System.Drawing.Point(0, 0)
        Me.lblCriteria.Name = "lblCriteria"
        Me.lblCriteria.Size = New System.Drawing.Size(1031, 21)
        Me.lblCriteria.TabIndex = 0
        Me.lblCriteria.Text = "CCLI Search results"
        Me.lblCriteria.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.SteelBlue
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(310, 21)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Current song details"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.Label2.Size = New System.Drawing.Size(736, 21)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "CCLI song details"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtlCustomPanel1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel1.Controls.Add(Me.lblCriteria)
        Me.CtlCustomPanel1.Controls.Add(Me.grdResults)
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(12, 12)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(1031, 237)
        Me.CtlCustomPanel1.TabIndex = 10
        '
        'CtlCustomPanel2
        '
        Me.CtlCustomPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CtlCustomPanel2.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel2.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel2.Controls.Add(Me.Label1)
        Me.CtlCustomPanel2.Controls.Add(Me.txtDetails)
        Me.CtlCustomPanel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel2.Location = New System.Drawing.Point(12, 255)
        Me.CtlCustomPanel2.Name = "CtlCustomPanel2"
        Me.CtlCustomPanel2.Size = New System.Drawing.Size(311, 308)
        Me.CtlCustomPanel2.TabIndex = 11
        '
        'CtlCustomPanel3
        '
        Me.CtlCustomPanel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtlCustomPanel3.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel3.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel3.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel3.Controls.Add(Me.Label2)
        Me.CtlCustomPanel3.Controls.Add(Me.WebBrowser1)
        Me.CtlCustomPanel3.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel3.Location = New System.Drawing.Point(329, 255)
        Me.CtlCustomPanel3.Name = "CtlCustomPanel3"
        Me.CtlCustomPanel3.Size = New System.Drawing.Size(714, 308)
        Me.CtlCustomPanel3.TabIndex = 12
        '
        'frmCCLIDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(1053, 603)
        Me.Controls.Add(Me.CtlCustomPanel3)
        Me.Controls.Add(Me.CtlCustomPanel2)
        Me.Controls.Add(Me.CtlCustomPanel1)
        Me.Controls.Add(Me.cmdClose)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmCCLIDetails"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CCLI Song Details"
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CtlCustomPanel1.ResumeLayout(False)
        Me.CtlCustomPanel2.ResumeLayout(False)
        Me.CtlCustomPanel2.PerformLayout()
        Me.CtlCustomPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Public WithEvents txtDetails As LANBEZA.ctlTextBoxPlus
    Friend WithEvents grdResults As System.Windows.Forms.DataGridView
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lblCriteria As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CtlCustomPanel1 As LANBEZA.ctlCustomPanel
    Friend WithEvents CtlCustomPanel2 As LANBEZA.ctlCustomPanel
    Friend WithEvents CtlCustomPanel3 As LANBEZA.ctlCustomPanel
    Friend WithEvents colSelect As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents colDetails As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents colCCLI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAuthors As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCatalog As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
