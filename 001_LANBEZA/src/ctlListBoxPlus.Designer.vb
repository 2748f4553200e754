Partial Class ctlListBoxPlus
    Inherits System.Windows.Forms.ListBox

    Private components As System.ComponentModel.IContainer
    Friend WithEvents tmrListBoxKeyPress As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuBookmarkPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuBookmarkMark As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBookmarkUnmark As System.Windows.Forms.ToolStripMenuItem

#Region "Class Initialization Code"

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlListBoxPlus))
        Me.tmrListBoxKeyPress = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuBookmarkPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuBookmarkMark = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBookmarkUnmark = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBookmarkPopup.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrListBoxKeyPress
        '
        Me.tmrListBoxKeyPress.Enabled = True
        Me.tmrListBoxKeyPress.Interval = 2000
        '
        'mnuBookmarkPopup
        '
        Me.mnuBookmarkPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBookmarkMark, Me.mnuBookmarkUnmark})
        Me.mnuBookmarkPopup.Name = "mnuBookmarkPopup"
        Me.mnuBookmarkPopup.Size = New System.Drawing.Size(145, 48)
        '
        'mnuBookmarkMark
        '
        Me.mnuBookmarkMark.Image = CType(resources.GetObject("mnuBookmarkMark.Image"), System.Drawing.Image)
        Me.mnuBookmarkMark.Name = "mnuBookmarkMark"
        Me.mnuBookmarkMark.Size = New System.Drawing.Size(144, 22)
        Me.mnuBookmarkMark.Text = "Mark item"
        '
        'mnuBookmarkUnmark
        '
        Me.mnuBookmarkUnmark.Name = "mnuBookmarkUnmark"
        Me.mnuBookmarkUnmark.Size = New System.Drawing.Size(144, 22)
        Me.mnuBookmarkUnmark.Text = "Unmark item"
        '
        'Font
        '
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuBookmarkPopup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
