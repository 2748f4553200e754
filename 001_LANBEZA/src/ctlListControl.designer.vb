<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlListControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlListControl))
        Me.tbrSearch = New System.Windows.Forms.ToolStrip()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.cmdSearchBasic = New System.Windows.Forms.ToolStripButton()
        Me.cmdSimpleSearchField = New System.Windows.Forms.ToolStripDropDownButton()
        Me.cmdSearchAdv = New System.Windows.Forms.ToolStripButton()
        Me.tbrListOptions = New System.Windows.Forms.ToolStrip()
        Me.cmdSearch = New System.Windows.Forms.ToolStripButton()
        Me.cmdSort = New System.Windows.Forms.ToolStripButton()
        Me.cmdReset = New System.Windows.Forms.ToolStripButton()
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdListGrouping = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnuListGroupAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuListGroupNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuListGroupSep = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdBookmarks = New System.Windows.Forms.ToolStripButton()
        Me.cmdListOptions = New System.Windows.Forms.ToolStripDropDownButton()
        Me.lstItems = New LANBEZA.ctlListBoxPlus()
        Me.tbrSearch.SuspendLayout()
        Me.tbrListOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbrSearch
        '
        Me.tbrSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrSearch.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtSearch, Me.cmdSearchBasic, Me.cmdSimpleSearchField, Me.cmdSearchAdv})
        Me.tbrSearch.Location = New System.Drawing.Point(0, 25)
        Me.tbrSearch.Name = "tbrSearch"
        Me.tbrSearch.Size = New System.Drawing.Size(280, 25)
        Me.tbrSearch.TabIndex = 1
        Me.tbrSearch.Text = "Song Search"
        Me.tbrSearch.Visible = false
        '
        'txtSearch
        '
        Me.txtSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(150, 25)
        '
        'cmdSearchBasic
        '
        Me.cmdSearchBasic.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSearchBasic.Image = CType(resources.GetObject("cmdSearchBasic.Image"),System.Drawing.Image)
        Me.cmdSearchBasic.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdSearchBasic.Name = "cmdSearchBasic"
        Me.cmdSearchBasic.Size = New System.Drawing.Size(23, 22)
        Me.cmdSearchBasic.Text = "Search"
        '
        'cmdSimpleSearchField
        '
        Me.cmdSimpleSearchField.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSimpleSearchField.Image = CType(resources.GetObject("cmdSimpleSearchField.Image"),System.Drawing.Image)
        Me.cmdSimpleSearchField.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSimpleSearchField.Name = "cmdSimpleSearchField"
        Me.cmdSimpleSearchField.Size = New System.Drawing.Size(29, 22)
        Me.cmdSimpleSearchField.Text = "Search field"
        '
        'cmdSearchAdv
        '
        Me.cmdSearchAdv.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdSearchAdv.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSearchAdv.Image = CType(resources.GetObject("cmdSearchAdv.Image"),System.Drawing.Image)
        Me.cmdSearchAdv.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSearchAdv.Name = "cmdSearchAdv"
        Me.cmdSearchAdv.Size = New System.Drawing.Size(23, 22)
        Me.cmdSearchAdv.Text = "Advanced search options"
        '
        'tbrListOptions
        '
        Me.tbrListOptions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrListOptions.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrListOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdSearch, Me.cmdSort, Me.cmdReset, Me.tsSep1, Me.cmdListGrouping, Me.cmdBookmarks, Me.cmdListOptions})
        Me.tbrListOptions.Location = New System.Drawing.Point(0, 0)
        Me.tbrListOptions.Name = "tbrListOptions"
        Me.tbrListOptions.Size = New System.Drawing.Size(280, 25)
        Me.tbrListOptions.TabIndex = 0
        '
        'cmdSearch
        '
        Me.cmdSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSearch.Image = CType(resources.GetObject("cmdSearch.Image"),System.Drawing.Image)
        Me.cmdSearch.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(23, 22)
        Me.cmdSearch.ToolTipText = "Search (Ctrl+F)"
        '
        'cmdSort
        '
        Me.cmdSort.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSort.Image = CType(resources.GetObject("cmdSort.Image"),System.Drawing.Image)
        Me.cmdSort.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSort.Name = "cmdSort"
        Me.cmdSort.Size = New System.Drawing.Size(23, 22)
        Me.cmdSort.ToolTipText = "Sort (F2)"
        '
        'cmdReset
        '
        Me.cmdReset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdReset.Enabled = false
        Me.cmdReset.Image = CType(resources.GetObject("cmdReset.Image"),System.Drawing.Image)
        Me.cmdReset.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(23, 22)
        Me.cmdReset.ToolTipText = "Reset search/sort criteria (F9)"
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 25)
        '
        'cmdListGrouping
        '
        Me.cmdListGrouping.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdListGrouping.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuListGroupAll, Me.mnuListGroupNone, Me.mnuListGroupSep})
        Me.cmdListGrouping.Image = CType(resources.GetObject("cmdListGrouping.Image"),System.Drawing.Image)
        Me.cmdListGrouping.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdListGrouping.Name = "cmdListGrouping"
        Me.cmdListGrouping.Size = New System.Drawing.Size(29, 22)
        Me.cmdListGrouping.Text = "Grouping"
        '
        'mnuListGroupAll
        '
        Me.mnuListGroupAll.Name = "mnuListGroupAll"
        Me.mnuListGroupAll.Size = New System.Drawing.Size(180, 22)
        Me.mnuListGroupAll.Text = "All"
        '
        'mnuListGroupNone
        '
        Me.mnuListGroupNone.Checked = true
        Me.mnuListGroupNone.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuListGroupNone.Name = "mnuListGroupNone"
        Me.mnuListGroupNone.Size = New System.Drawing.Size(180, 22)
        Me.mnuListGroupNone.Text = "None"
        '
        'mnuListGroupSep
        '
        Me.mnuListGroupSep.Name = "mnuListGroupSep"
        Me.mnuListGroupSep.Size = New System.Drawing.Size(177, 6)
        Me.mnuListGroupSep.Visible = false
        '
        'cmdBookmarks
        '
        Me.cmdBookmarks.CheckOnClick = true
        Me.cmdBookmarks.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdBookmarks.Image = CType(resources.GetObject("cmdBookmarks.Image"),System.Drawing.Image)
        Me.cmdBookmarks.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdBookmarks.Name = "cmdBookmarks"
        Me.cmdBookmarks.Size = New System.Drawing.Size(23, 22)
        Me.cmdBookmarks.ToolTipText = "Show bookmarked items (Ctrl+B)"
        '
        'cmdListOptions
        '
        Me.cmdListOptions.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdListOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdListOptions.Image = CType(resources.GetObject("cmdListOptions.Image"),System.Drawing.Image)
        Me.cmdListOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdListOptions.Name = "cmdListOptions"
        Me.cmdListOptions.Size = New System.Drawing.Size(29, 22)
        Me.cmdListOptions.Text = "List display options"
        '
        'lstItems
        '
        Me.lstItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstItems.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.lstItems.ExtraField = ""
        Me.lstItems.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstItems.FormattingEnabled = true
        Me.lstItems.HighlightItem = -1
        Me.lstItems.IntegralHeight = false
        Me.lstItems.ItemHeight = 15
        Me.lstItems.ListDisplayExtra = Nothing
        Me.lstItems.Location = New System.Drawing.Point(0, 25)
        Me.lstItems.LyricEdit = false
        Me.lstItems.Name = "lstItems"
        Me.lstItems.PopupType = 0
        Me.lstItems.RecordList = Nothing
        Me.lstItems.Size = New System.Drawing.Size(280, 358)
        Me.lstItems.TabIndex = 2
        '
        'ctlListControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lstItems)
        Me.Controls.Add(Me.tbrSearch)
        Me.Controls.Add(Me.tbrListOptions)
        Me.Name = "ctlListControl"
        Me.Size = New System.Drawing.Size(280, 383)
        Me.tbrSearch.ResumeLayout(false)
        Me.tbrSearch.PerformLayout
        Me.tbrListOptions.ResumeLayout(false)
        Me.tbrListOptions.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub

    Friend WithEvents tbrSearch As System.Windows.Forms.ToolStrip
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents cmdSearchBasic As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdSimpleSearchField As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents cmdSearchAdv As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrListOptions As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdSort As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdReset As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdListGrouping As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuListGroupAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuListGroupNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuListGroupSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdBookmarks As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdListOptions As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents lstItems As LANBEZA.ctlListBoxPlus

End Class
