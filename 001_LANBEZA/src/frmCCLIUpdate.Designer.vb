<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCCLIUpdate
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCCLIUpdate))
        Me.lblCriteria = New System.Windows.Forms.Label()
        Me.grdSongs = New System.Windows.Forms.DataGridView()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCCLI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTitle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAuthorWords = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAuthorMusic = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDigital = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPrint = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRecord = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTranslation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMusic = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSource = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colReported = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblRecords = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblMessages = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pbrProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tbrSelected = New System.Windows.Forms.ToolStrip()
        Me.cmdStart = New System.Windows.Forms.ToolStripButton()
        Me.cmdCancel = New System.Windows.Forms.ToolStripButton()
        Me.WebBrowser1 = New LANBEZA.ExtendedWebBrowser()
        Me.tmrNextProcess = New System.Windows.Forms.Timer(Me.components)
        CType(Me.grdSongs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tbrSelected.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCriteria
        '
        Me.lblCriteria.BackColor = System.Drawing.Color.SteelBlue
        Me.lblCriteria.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCriteria.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCriteria.ForeColor = System.Drawing.Color.White
        Me.lblCriteria.Location = New System.Drawing.Point(0, 0)
        Me.lblCriteria.Name = "lblCriteria"
        Me.lblCriteria.Size = New System.Drawing.Size(871, 21)
        Me.lblCriteria.TabIndex = 0
        Me.lblCriteria.Text = "Song list"
        Me.lblCriteria.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdSongs
        '
        Me.grdSongs.AllowUserToAddRows = False
        Me.grdSongs.AllowUserToDeleteRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdSongs.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdSongs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSongs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colID, Me.colCCLI, Me.colTitle, Me.colAuthorWords, Me.colAuthorMusic, Me.colDigital, Me.colPrint, Me.colRecord, Me.colTranslation, Me.colMusic, Me.colSource, Me.colReported, Me.colStatus})
        Me.grdSongs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSongs.Location = New System.Drawing.Point(0, 21)
        Me.grdSongs.Name = "grdSongs"
        Me.grdSongs.RowHeadersVisible = False
        Me.grdSongs.RowTemplate.Height = 18
        Me.grdSongs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSongs.Size = New System.Drawing.Size(839, 448)
        Me.grdSongs.TabIndex = 2
        '
        'colID
        '
        Me.colID.HeaderText = "ID"
        Me.colID.Name = "colID"
        Me.colID.Visible = False
        '
        'colCCLI
        '
        Me.colCCLI.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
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
        'colAuthorWords
        '
        Me.colAuthorWords.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colAuthorWords.HeaderText = "Author Words"
        Me.colAuthorWords.Name = "colAuthorWords"
        Me.colAuthorWords.ReadOnly = True
        Me.colAuthorWords.Width = 99
        '
        'colAuthorMusic
        '
        Me.colAuthorMusic.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colAuthorMusic.HeaderText = "Author Music"
        Me.colAuthorMusic.Name = "colAuthorMusic"
        Me.colAuthorMusic.ReadOnly = True
        Me.colAuthorMusic.Width = 94
        '
        'colDigital
        '
        Me.colDigital.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colDigital.HeaderText = "Digital"
        Me.colDigital.Name = "colDigital"
        Me.colDigital.ReadOnly = True
        Me.colDigital.Width = 61
        '
        'colPrint
        '
        Me.colPrint.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colPrint.HeaderText = "Print"
        Me.colPrint.Name = "colPrint"
        Me.colPrint.ReadOnly = True
        Me.colPrint.Width = 54
        '
        'colRecord
        '
        Me.colRecord.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colRecord.HeaderText = "Record"
        Me.colRecord.Name = "colRecord"
        Me.colRecord.ReadOnly = True
        Me.colRecord.Width = 66
        '
        'colTranslation
        '
        Me.colTranslation.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colTranslation.HeaderText = "Translation"
        Me.colTranslation.Name = "colTranslation"
        Me.colTranslation.Width = 85
        '
        'colMusic
        '
        Me.colMusic.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colMusic.HeaderText = "Music"
        Me.colMusic.Name = "colMusic"
        Me.colMusic.ReadOnly = True
        Me.colMusic.Visible = False
        '
        'colSource
        '
        Me.colSource.HeaderText = "Source"
        Me.colSource.Name = "colSource"
        Me.colSource.ReadOnly = True
        Me.colSource.Visible = False
        '
        'colReported
        '
        Me.colReported.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colReported.HeaderText = "Reported"
        Me.colReported.Name = "colReported"
        Me.colReported.ReadOnly = True
        Me.colReported.Visible = False
        '
        'colStatus
        '
        Me.colStatus.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colStatus.HeaderText = "Status"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.ReadOnly = True
        Me.colStatus.Width = 63
        '
        'lblRecords
        '
        Me.lblRecords.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecords.BackColor = System.Drawing.Color.SteelBlue
        Me.lblRecords.ForeColor = System.Drawing.Color.White
        Me.lblRecords.Location = New System.Drawing.Point(666, 2)
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(200, 18)
        Me.lblRecords.TabIndex = 1
        Me.lblRecords.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblMessages, Me.pbrProgress})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 469)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(871, 22)
        Me.StatusStrip1.TabIndex = 8
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblMessages
        '
        Me.lblMessages.Name = "lblMessages"
        Me.lblMessages.Size = New System.Drawing.Size(0, 17)
        '
        'pbrProgress
        '
        Me.pbrProgress.Name = "pbrProgress"
        Me.pbrProgress.Size = New System.Drawing.Size(300, 16)
        Me.pbrProgress.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.tbrSelected)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(839, 21)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(32, 448)
        Me.Panel1.TabIndex = 9
        '
        'tbrSelected
        '
        Me.tbrSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbrSelected.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrSelected.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrSelected.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdStart, Me.cmdCancel})
        Me.tbrSelected.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tbrSelected.Location = New System.Drawing.Point(0, 0)
        Me.tbrSelected.Name = "tbrSelected"
        Me.tbrSelected.Padding = New System.Windows.Forms.Padding(0)
        Me.tbrSelected.Size = New System.Drawing.Size(32, 448)
        Me.tbrSelected.TabIndex = 14
        Me.tbrSelected.Text = "ToolStrip2"
        '
        'cmdStart
        '
        Me.cmdStart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdStart.Image = CType(resources.GetObject("cmdStart.Image"), System.Drawing.Image)
        Me.cmdStart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(31, 20)
        Me.cmdStart.Text = "Start"
        Me.cmdStart.ToolTipText = "Start updating song usage statistics at CCLI"
        '
        'cmdCancel
        '
        Me.cmdCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(31, 20)
        Me.cmdCancel.Text = "Cancel update"
        Me.cmdCancel.ToolTipText = "Cancel CCLI usage reporting update"
        Me.cmdCancel.Visible = False
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(29, 170)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.Size = New System.Drawing.Size(793, 283)
        Me.WebBrowser1.TabIndex = 7
        Me.WebBrowser1.Visible = False
        '
        'tmrNextProcess
        '
        Me.tmrNextProcess.Interval = 2000
        '
        'frmCCLIUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(871, 491)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.grdSongs)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.lblRecords)
        Me.Controls.Add(Me.lblCriteria)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmCCLIUpdate"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CCLI Usage Reporting"
        CType(Me.grdSongs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tbrSelected.ResumeLayout(False)
        Me.tbrSelected.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCriteria As System.Windows.Forms.Label
    Friend WithEvents grdSongs As System.Windows.Forms.DataGridView
    Friend WithEvents lblRecords As System.Windows.Forms.Label
    Friend WithEvents WebBrowser1 As LANBEZA.ExtendedWebBrowser
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblMessages As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pbrProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tbrSelected As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdStart As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents tmrNextProcess As System.Windows.Forms.Timer
    Friend WithEvents colID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCCLI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAuthorWords As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAuthorMusic As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDigital As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPrint As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRecord As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTranslation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMusic As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSource As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colReported As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colStatus As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
