<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportSelector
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportSelector))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pbrProgress = New System.Windows.Forms.ProgressBar()
        Me.tmrLoadItemList = New System.Windows.Forms.Timer(Me.components)
        Me.CtlCustomPanel1 = New LANBEZA.ctlCustomPanel()
        Me.lblSelected = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cboGroup = New System.Windows.Forms.ComboBox()
        Me.chkGroup = New System.Windows.Forms.CheckBox()
        Me.lstItems = New System.Windows.Forms.CheckedListBox()
        Me.chkBookmark = New System.Windows.Forms.CheckBox()
        Me.tbrSelections = New System.Windows.Forms.ToolStrip()
        Me.cmdSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.cmdUnselectAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdStop = New System.Windows.Forms.ToolStripButton()
        Me.cmdOK = New System.Windows.Forms.ToolStripButton()
        Me.CtlCustomPanel1.SuspendLayout()
        Me.tbrSelections.SuspendLayout()
        Me.SuspendLayout()
        '
        'pbrProgress
        '
        Me.pbrProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbrProgress.Location = New System.Drawing.Point(7, 394)
        Me.pbrProgress.Name = "pbrProgress"
        Me.pbrProgress.Size = New System.Drawing.Size(594, 21)
        Me.pbrProgress.TabIndex = 12
        Me.pbrProgress.Visible = False
        '
        'tmrLoadItemList
        '
        Me.tmrLoadItemList.Enabled = True
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtlCustomPanel1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BackColor2 = System.Drawing.Color.Transparent
        Me.CtlCustomPanel1.BorderColor = System.Drawing.Color.SteelBlue
        Me.CtlCustomPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlCustomPanel1.Controls.Add(Me.lblSelected)
        Me.CtlCustomPanel1.Controls.Add(Me.lblTitle)
        Me.CtlCustomPanel1.Controls.Add(Me.cboGroup)
        Me.CtlCustomPanel1.Controls.Add(Me.chkGroup)
        Me.CtlCustomPanel1.Controls.Add(Me.lstItems)
        Me.CtlCustomPanel1.Controls.Add(Me.chkBookmark)
        Me.CtlCustomPanel1.Controls.Add(Me.tbrSelections)
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(6, 6)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(595, 410)
        Me.CtlCustomPanel1.TabIndex = 13
        '
        'lblSelected
        '
        Me.lblSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelected.BackColor = System.Drawing.Color.SteelBlue
        Me.lblSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelected.ForeColor = System.Drawing.Color.White
        Me.lblSelected.Location = New System.Drawing.Point(435, 0)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelected.Size = New System.Drawing.Size(159, 21)
        Me.lblSelected.TabIndex = 1
        Me.lblSelected.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.lblTitle.Size = New System.Drawing.Size(595, 21)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Select items to import"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboGroup
        '
        Me.cboGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboGroup.FormattingEnabled = True
        Me.cboGroup.Location = New System.Drawing.Point(215, 383)
        Me.cboGroup.Name = "cboGroup"
        Me.cboGroup.Size = New System.Drawing.Size(373, 21)
        Me.cboGroup.TabIndex = 6
        Me.cboGroup.Visible = False
        '
        'chkGroup
        '
        Me.chkGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkGroup.AutoSize = True
        Me.chkGroup.Location = New System.Drawing.Point(10, 385)
        Me.chkGroup.Name = "chkGroup"
        Me.chkGroup.Size = New System.Drawing.Size(175, 17)
        Me.chkGroup.TabIndex = 5
        Me.chkGroup.Text = "Add &group to all imported items"
        Me.chkGroup.UseVisualStyleBackColor = True
        '
        'lstItems
        '
        Me.lstItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstItems.BackColor = System.Drawing.SystemColors.Window
        Me.lstItems.CheckOnClick = True
        Me.lstItems.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstItems.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstItems.IntegralHeight = False
        Me.lstItems.Location = New System.Drawing.Point(0, 20)
        Me.lstItems.Name = "lstItems"
        Me.lstItems.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstItems.Size = New System.Drawing.Size(559, 336)
        Me.lstItems.TabIndex = 2
        '
        'chkBookmark
        '
        Me.chkBookmark.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkBookmark.AutoSize = True
        Me.chkBookmark.Location = New System.Drawing.Point(10, 362)
        Me.chkBookmark.Name = "chkBookmark"
        Me.chkBookmark.Size = New System.Drawing.Size(158, 17)
        Me.chkBookmark.TabIndex = 4
        Me.chkBookmark.Text = "&Bookmark all imported items"
        Me.chkBookmark.UseVisualStyleBackColor = True
        '
        'tbrSelections
        '
        Me.tbrSelections.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbrSelections.AutoSize = False
        Me.tbrSelections.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrSelections.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrSelections.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrSelections.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdSelectAll, Me.cmdUnselectAll, Me.ToolStripSeparator1, Me.cmdStop, Me.cmdOK})
        Me.tbrSelections.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tbrSelections.Location = New System.Drawing.Point(559, 20)
        Me.tbrSelections.Name = "tbrSelections"
        Me.tbrSelections.Size = New System.Drawing.Size(32, 336)
        Me.tbrSelections.TabIndex = 3
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSelectAll.Image = CType(resources.GetObject("cmdSelectAll.Image"), System.Drawing.Image)
        Me.cmdSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(30, 20)
        Me.cmdSelectAll.Text = "Select All"
        '
        'cmdUnselectAll
        '
        Me.cmdUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdUnselectAll.Image = CType(resources.GetObject("cmdUnselectAll.Image"), System.Drawing.Image)
        Me.cmdUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdUnselectAll.Name = "cmdUnselectAll"
        Me.cmdUnselectAll.Size = New System.Drawing.Size(30, 20)
        Me.cmdUnselectAll.Text = "Unselect All"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(30, 6)
        '
        'cmdStop
        '
        Me.cmdStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdStop.Enabled = False
        Me.cmdStop.Image = CType(resources.GetObject("cmdStop.Image"), System.Drawing.Image)
        Me.cmdStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(30, 20)
        Me.cmdStop.Text = "Stop import"
        Me.cmdStop.ToolTipText = "Stop importing"
        '
        'cmdOK
        '
        Me.cmdOK.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(30, 20)
        Me.cmdOK.Text = "Import"
        '
        'frmImportSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(606, 423)
        Me.Controls.Add(Me.CtlCustomPanel1)
        Me.Controls.Add(Me.pbrProgress)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportSelector"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Songs"
        Me.CtlCustomPanel1.ResumeLayout(False)
        Me.CtlCustomPanel1.PerformLayout()
        Me.tbrSelections.ResumeLayout(False)
        Me.tbrSelections.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pbrProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents tmrLoadItemList As System.Windows.Forms.Timer
    Friend WithEvents CtlCustomPanel1 As LANBEZA.ctlCustomPanel
    Public WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cboGroup As System.Windows.Forms.ComboBox
    Friend WithEvents chkGroup As System.Windows.Forms.CheckBox
    Public WithEvents lstItems As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkBookmark As System.Windows.Forms.CheckBox
    Friend WithEvents tbrSelections As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdStop As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdOK As System.Windows.Forms.ToolStripButton
End Class
