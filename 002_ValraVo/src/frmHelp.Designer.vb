<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHelp
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHelp))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.cmdBack = New System.Windows.Forms.ToolStripButton()
        Me.cmdForward = New System.Windows.Forms.ToolStripButton()
        Me.cmdPrint = New System.Windows.Forms.ToolStripButton()
        Me.txtURL = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabMenu = New System.Windows.Forms.TabControl()
        Me.tabContents = New System.Windows.Forms.TabPage()
        Me.tvwContents = New System.Windows.Forms.TreeView()
        Me.imlTreeIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.tabHelpIndex = New System.Windows.Forms.TabPage()
        Me.lstIndex = New System.Windows.Forms.ListBox()
        Me.tabSearch = New System.Windows.Forms.TabPage()
        Me.lstSearch = New System.Windows.Forms.ListBox()
        Me.imlTabIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.mnuWebPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrFocus = New System.Windows.Forms.Timer(Me.components)
        Me.WebBrowser1 = New ValraVo.ExtendedWebBrowser()
        Me.CtlCustomPanel1 = New ValraVo.ctlCustomPanel()
        Me.txtIndex = New ValraVo.clsTextBoxPlus()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CtlCustomPanel2 = New ValraVo.ctlCustomPanel()
        Me.txtSearch = New ValraVo.clsTextBoxPlus()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        Me.tabMenu.SuspendLayout()
        Me.tabContents.SuspendLayout()
        Me.tabHelpIndex.SuspendLayout()
        Me.tabSearch.SuspendLayout()
        Me.mnuWebPopup.SuspendLayout()
        Me.CtlCustomPanel1.SuspendLayout()
        Me.CtlCustomPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdBack, Me.cmdForward, Me.cmdPrint, Me.txtURL})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(823, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'cmdBack
        '
        Me.cmdBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdBack.Image = CType(resources.GetObject("cmdBack.Image"), System.Drawing.Image)
        Me.cmdBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(23, 22)
        Me.cmdBack.ToolTipText = "Back"
        '
        'cmdForward
        '
        Me.cmdForward.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdForward.Image = CType(resources.GetObject("cmdForward.Image"), System.Drawing.Image)
        Me.cmdForward.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdForward.Name = "cmdForward"
        Me.cmdForward.Size = New System.Drawing.Size(23, 22)
        Me.cmdForward.Text = "ToolStripButton2"
        Me.cmdForward.ToolTipText = "Forward"
        '
        'cmdPrint
        '
        Me.cmdPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(23, 22)
        Me.cmdPrint.Text = "Print preview (F6)"
        '
        'txtURL
        '
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(500, 25)
        Me.txtURL.Visible = False
        '
        'tabMenu
        '
        Me.tabMenu.Controls.Add(Me.tabContents)
        Me.tabMenu.Controls.Add(Me.tabHelpIndex)
        Me.tabMenu.Controls.Add(Me.tabSearch)
        Me.tabMenu.Dock = System.Windows.Forms.DockStyle.Left
        Me.tabMenu.ImageList = Me.imlTabIcons
        Me.tabMenu.Location = New System.Drawing.Point(0, 25)
        Me.tabMenu.Name = "tabMenu"
        Me.tabMenu.SelectedIndex = 0
        Me.tabMenu.Size = New System.Drawing.Size(300, 581)
        Me.tabMenu.TabIndex = 15
        '
        'tabContents
        '
        Me.tabContents.Controls.Add(Me.tvwContents)
        Me.tabContents.ImageIndex = 0
        Me.tabContents.Location = New System.Drawing.Point(4, 23)
        Me.tabContents.Name = "tabContents"
        Me.tabContents.Padding = New System.Windows.Forms.Padding(3)
        Me.tabContents.Size = New System.Drawing.Size(292, 554)
        Me.tabContents.TabIndex = 0
        Me.tabContents.Text = "Contents"
        Me.tabContents.UseVisualStyleBackColor = True
        '
        'tvwContents
        '
        Me.tvwContents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwContents.HideSelection = False
        Me.tvwContents.ImageIndex = 0
        Me.tvwContents.ImageList = Me.imlTreeIcons
        Me.tvwContents.Location = New System.Drawing.Point(3, 3)
        Me.tvwContents.Name = "tvwContents"
        Me.tvwContents.SelectedImageIndex = 0
        Me.tvwContents.Size = New System.Drawing.Size(286, 548)
        Me.tvwContents.TabIndex = 0
        '
        'imlTreeIcons
        '
        Me.imlTreeIcons.ImageStream = CType(resources.GetObject("imlTreeIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlTreeIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlTreeIcons.Images.SetKeyName(0, "doc")
        Me.imlTreeIcons.Images.SetKeyName(1, "book closed")
        Me.imlTreeIcons.Images.SetKeyName(2, "book open")
        '
        'tabHelpIndex
        '
        Me.tabHelpIndex.Controls.Add(Me.lstIndex)
        Me.tabHelpIndex.Controls.Add(Me.CtlCustomPanel1)
        Me.tabHelpIndex.ImageIndex = 1
        Me.tabHelpIndex.Location = New System.Drawing.Point(4, 23)
        Me.tabHelpIndex.Name = "tabHelpIndex"
        Me.tabHelpIndex.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHelpIndex.Size = New System.Drawing.Size(292, 554)
        Me.tabHelpIndex.TabIndex = 1
        Me.tabHelpIndex.Text = "Index"
        Me.tabHelpIndex.UseVisualStyleBackColor = True
        '
        'lstIndex
        '
        Me.lstIndex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstIndex.FormattingEnabled = True
        Me.lstIndex.Location = New System.Drawing.Point(3, 54)
        Me.lstIndex.Name = "lstIndex"
        Me.lstIndex.Size = New System.Drawing.Size(286, 497)
        Me.lstIndex.Sorted = True
        Me.lstIndex.TabIndex = 1
        '
        'tabSearch
        '
        Me.tabSearch.Controls.Add(Me.lstSearch)
        Me.tabSearch.Controls.Add(Me.CtlCustomPanel2)
        Me.tabSearch.ImageIndex = 2
        Me.tabSearch.Location = New System.Drawing.Point(4, 23)
        Me.tabSearch.Name = "tabSearch"
        Me.tabSearch.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSearch.Size = New System.Drawing.Size(292, 554)
        Me.tabSearch.TabIndex = 2
        Me.tabSearch.Text = "Search"
        Me.tabSearch.UseVisualStyleBackColor = True
        '
        'lstSearch
        '
        Me.lstSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSearch.FormattingEnabled = True
        Me.lstSearch.Location = New System.Drawing.Point(3, 54)
        Me.lstSearch.Name = "lstSearch"
        Me.lstSearch.Size = New System.Drawing.Size(286, 497)
        Me.lstSearch.TabIndex = 2
        '
        'imlTabIcons
        '
        Me.imlTabIcons.ImageStream = CType(resources.GetObject("imlTabIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlTabIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlTabIcons.Images.SetKeyName(0, "help.png")
        Me.imlTabIcons.Images.SetKeyName(1, "helpindex.png")
        Me.imlTabIcons.Images.SetKeyName(2, "helpsearch.png")
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(300, 25)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 581)
        Me.Splitter1.TabIndex = 16
        Me.Splitter1.TabStop = False
        '
        'mnuWebPopup
        '
        Me.mnuWebPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelectAll, Me.mnuCopy})
        Me.mnuWebPopup.Name = "mnuWebPopup"
        Me.mnuWebPopup.Size = New System.Drawing.Size(121, 48)
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(120, 22)
        Me.mnuSelectAll.Text = "Select all"
        '
        'mnuCopy
        '
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.Size = New System.Drawing.Size(120, 22)
        Me.mnuCopy.Text = "Copy"
        '
        'tmrFocus
        '
        '
        'WebBrowser1
        '
        Me.WebBrowser1.AllowWebBrowserDrop = False
        Me.WebBrowser1.ContextMenuStrip = Me.mnuWebPopup
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowser1.Location = New System.Drawing.Point(303, 25)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.Size = New System.Drawing.Size(520, 581)
        Me.WebBrowser1.TabIndex = 14
        '
        'CtlCustomPanel1
        '
        Me.CtlCustomPanel1.Controls.Add(Me.txtIndex)
        Me.CtlCustomPanel1.Controls.Add(Me.Label1)
        Me.CtlCustomPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCustomPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel1.Location = New System.Drawing.Point(3, 3)
        Me.CtlCustomPanel1.Name = "CtlCustomPanel1"
        Me.CtlCustomPanel1.Size = New System.Drawing.Size(286, 51)
        Me.CtlCustomPanel1.TabIndex = 0
        '
        'txtIndex
        '
        Me.txtIndex.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIndex.DataField = Nothing
        Me.txtIndex.Location = New System.Drawing.Point(5, 27)
        Me.txtIndex.Name = "txtIndex"
        Me.txtIndex.Size = New System.Drawing.Size(278, 21)
        Me.txtIndex.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(143, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Type in the keyword to find:"
        '
        'CtlCustomPanel2
        '
        Me.CtlCustomPanel2.Controls.Add(Me.txtSearch)
        Me.CtlCustomPanel2.Controls.Add(Me.Label2)
        Me.CtlCustomPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCustomPanel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.CtlCustomPanel2.Location = New System.Drawing.Point(3, 3)
        Me.CtlCustomPanel2.Name = "CtlCustomPanel2"
        Me.CtlCustomPanel2.Size = New System.Drawing.Size(286, 51)
        Me.CtlCustomPanel2.TabIndex = 0
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.DataField = Nothing
        Me.txtSearch.Location = New System.Drawing.Point(5, 27)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(278, 21)
        Me.txtSearch.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(143, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Type in the keyword to find:"
        '
        'frmHelp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(823, 606)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.tabMenu)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmHelp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Help Viewer"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.tabMenu.ResumeLayout(False)
        Me.tabContents.ResumeLayout(False)
        Me.tabHelpIndex.ResumeLayout(False)
        Me.tabSearch.ResumeLayout(False)
        Me.mnuWebPopup.ResumeLayout(False)
        Me.CtlCustomPanel1.ResumeLayout(False)
        Me.CtlCustomPanel1.PerformLayout()
        Me.CtlCustomPanel2.ResumeLayout(False)
        Me.CtlCustomPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdForward As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtURL As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents WebBrowser1 As ValraVo.ExtendedWebBrowser
    Friend WithEvents tabMenu As System.Windows.Forms.TabControl
    Friend WithEvents tabContents As System.Windows.Forms.TabPage
    Friend WithEvents tabHelpIndex As System.Windows.Forms.TabPage
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents tvwContents As System.Windows.Forms.TreeView
    Friend WithEvents lstIndex As System.Windows.Forms.ListBox
    Friend WithEvents CtlCustomPanel1 As ValraVo.ctlCustomPanel
    Friend WithEvents txtIndex As ValraVo.clsTextBoxPlus
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tabSearch As System.Windows.Forms.TabPage
    Friend WithEvents lstSearch As System.Windows.Forms.ListBox
    Friend WithEvents CtlCustomPanel2 As ValraVo.ctlCustomPanel
    Friend WithEvents txtSearch As ValraVo.clsTextBoxPlus
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents imlTreeIcons As System.Windows.Forms.ImageList
    Friend WithEvents imlTabIcons As System.Windows.Forms.ImageList
    Friend WithEvents cmdPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuWebPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrFocus As System.Windows.Forms.Timer
End Class
