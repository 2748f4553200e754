<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailHistory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmailHistory))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.imlGlyphs = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.cboContact = New System.Windows.Forms.ComboBox()
        Me.txtSearch = New LANBEZA.ctlTextBoxPlus()
        Me.pnlSearch = New LANBEZA.ctlCustomPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnlEmails = New LANBEZA.ctlCustomPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grdEmails = New System.Windows.Forms.DataGridView()
        Me.pnlSearch.SuspendLayout()
        Me.pnlEmails.SuspendLayout()
        CType(Me.grdEmails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlGlyphs
        '
        Me.imlGlyphs.ImageStream = CType(resources.GetObject("imlGlyphs.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlGlyphs.TransparentColor = System.Drawing.Color.Transparent
        Me.imlGlyphs.Images.SetKeyName(0, "glyphright_trans.png")
        Me.imlGlyphs.Images.SetKeyName(1, "glyphleft_trans.png")
        Me.imlGlyphs.Images.SetKeyName(2, "glyphup.bmp")
        Me.imlGlyphs.Images.SetKeyName(3, "glyphdown.bmp")
        '
        'cmdReset
        '
        Me.cmdReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdReset.Location = New System.Drawing.Point(700, 43)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(75, 26)
        Me.cmdReset.TabIndex = 10
        Me.cmdReset.Text = "&Reset"
        Me.ToolTip1.SetToolTip(Me.cmdReset, "Start the search with the current criteria")
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'lblSearch
        '
        Me.lblSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSearch.BackColor = System.Drawing.Color.DimGray
        Me.lblSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.White
        Me.lblSearch.Image = CType(resources.GetObject("lblSearch.Image"), System.Drawing.Image)
        Me.lblSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSearch.Location = New System.Drawing.Point(0, 0)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(786, 19)
        Me.lblSearch.TabIndex = 4
        Me.lblSearch.Text = "Search criteria"
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSearch, "Expand/collapse the search criteria")
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.Location = New System.Drawing.Point(619, 43)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(75, 26)
        Me.cmdSearch.TabIndex = 9
        Me.cmdSearch.Text = "&Search"
        Me.ToolTip1.SetToolTip(Me.cmdSearch, "Start the search with the current criteria")
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'cboContact
        '
        Me.cboContact.FormattingEnabled = True
        Me.cboContact.Location = New System.Drawing.Point(72, 26)
        Me.cboContact.Name = "cboContact"
        Me.cboContact.Size = New System.Drawing.Size(229, 21)
        Me.cboContact.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cboContact, "Type a name or select a contact from the drop down list")
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BibleReference = False
        Me.txtSearch.DataFieldName = Nothing
        Me.txtSearch.DateField = False
        Me.txtSearch.Key = False
        Me.txtSearch.Location = New System.Drawing.Point(72, 47)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.NumberField = False
        Me.txtSearch.Size = New System.Drawing.Size(537, 21)
        Me.txtSearch.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtSearch, "Enter some text to be searched for in the Subject, Body and File Attachment field" & _
                "s.")
        Me.txtSearch.UseKeyboardShortCuts = True
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearch.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlSearch.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSearch.Controls.Add(Me.cmdReset)
        Me.pnlSearch.Controls.Add(Me.lblSearch)
        Me.pnlSearch.Controls.Add(Me.cmdSearch)
        Me.pnlSearch.Controls.Add(Me.Label2)
        Me.pnlSearch.Controls.Add(Me.Label3)
        Me.pnlSearch.Controls.Add(Me.cboContact)
        Me.pnlSearch.Controls.Add(Me.txtSearch)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSearch.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlSearch.Location = New System.Drawing.Point(0, 478)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(787, 24)
        Me.pnlSearch.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Contact"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Text"
        '
        'pnlEmails
        '
        Me.pnlEmails.BackColor = System.Drawing.Color.Transparent
        Me.pnlEmails.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlEmails.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlEmails.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEmails.Controls.Add(Me.Label1)
        Me.pnlEmails.Controls.Add(Me.grdEmails)
        Me.pnlEmails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlEmails.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlEmails.Location = New System.Drawing.Point(0, 0)
        Me.pnlEmails.Name = "pnlEmails"
        Me.pnlEmails.Size = New System.Drawing.Size(787, 478)
        Me.pnlEmails.TabIndex = 11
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
        Me.Label1.Size = New System.Drawing.Size(787, 21)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Emails"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdEmails
        '
        Me.grdEmails.AllowUserToAddRows = False
        Me.grdEmails.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdEmails.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdEmails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdEmails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdEmails.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdEmails.Location = New System.Drawing.Point(0, 21)
        Me.grdEmails.MultiSelect = False
        Me.grdEmails.Name = "grdEmails"
        Me.grdEmails.ReadOnly = True
        Me.grdEmails.RowHeadersVisible = False
        Me.grdEmails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdEmails.ShowEditingIcon = False
        Me.grdEmails.Size = New System.Drawing.Size(787, 457)
        Me.grdEmails.TabIndex = 0
        '
        'frmEmailHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(787, 502)
        Me.Controls.Add(Me.pnlEmails)
        Me.Controls.Add(Me.pnlSearch)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmEmailHistory"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Email History"
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.pnlEmails.ResumeLayout(False)
        CType(Me.grdEmails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdEmails As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSearch As LANBEZA.ctlTextBoxPlus
    Friend WithEvents cboContact As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents imlGlyphs As System.Windows.Forms.ImageList
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlEmails As LANBEZA.ctlCustomPanel
    Friend WithEvents pnlSearch As LANBEZA.ctlCustomPanel
End Class
