<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSyncConflict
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
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdChangeMerge = New System.Windows.Forms.Button
        Me.cmdChangeAbort = New System.Windows.Forms.Button
        Me.cmdChangeKeepLocal = New System.Windows.Forms.Button
        Me.cmdChangeKeepSync = New System.Windows.Forms.Button
        Me.cmdDeleteKeepExisting = New System.Windows.Forms.Button
        Me.cmdContinueDelete = New System.Windows.Forms.Button
        Me.cmdDeleteAbort = New System.Windows.Forms.Button
        Me.chkCombineFiles = New System.Windows.Forms.CheckBox
        Me.pnlChange = New LANBEZA.ctlCustomPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlChangeSub = New LANBEZA.ctlCustomPanel
        Me.lblChangeTable = New System.Windows.Forms.Label
        Me.grdData = New System.Windows.Forms.DataGridView
        Me.Field = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LocalData = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SyncData = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblChangeQuestion = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlDelete = New LANBEZA.ctlCustomPanel
        Me.pnlDeleteSub = New LANBEZA.ctlCustomPanel
        Me.txtDeleteExisting = New LANBEZA.ctlTextBoxPlus
        Me.lblDeleteExisting = New System.Windows.Forms.Label
        Me.lblDeleteQuestion = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblQuestion = New System.Windows.Forms.Label
        Me.pnlChange.SuspendLayout()
        Me.pnlChangeSub.SuspendLayout()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDelete.SuspendLayout()
        Me.pnlDeleteSub.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdChangeMerge
        '
        Me.cmdChangeMerge.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChangeMerge.BackColor = System.Drawing.SystemColors.Control
        Me.cmdChangeMerge.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangeMerge.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChangeMerge.Location = New System.Drawing.Point(325, 426)
        Me.cmdChangeMerge.Name = "cmdChangeMerge"
        Me.cmdChangeMerge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangeMerge.Size = New System.Drawing.Size(240, 26)
        Me.cmdChangeMerge.TabIndex = 30
        Me.cmdChangeMerge.Text = "Select fields to keep, and merge data"
        Me.ToolTip1.SetToolTip(Me.cmdChangeMerge, "Click on the data you want to keep in each of the changed fields in the grid abov" & _
                "e, and merge them into the database.")
        Me.cmdChangeMerge.UseVisualStyleBackColor = True
        '
        'cmdChangeAbort
        '
        Me.cmdChangeAbort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChangeAbort.BackColor = System.Drawing.SystemColors.Control
        Me.cmdChangeAbort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangeAbort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChangeAbort.Location = New System.Drawing.Point(325, 458)
        Me.cmdChangeAbort.Name = "cmdChangeAbort"
        Me.cmdChangeAbort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangeAbort.Size = New System.Drawing.Size(240, 26)
        Me.cmdChangeAbort.TabIndex = 29
        Me.cmdChangeAbort.Text = "! Abort synchronisation process !"
        Me.ToolTip1.SetToolTip(Me.cmdChangeAbort, "Cancels the sync process without making changes")
        Me.cmdChangeAbort.UseVisualStyleBackColor = True
        '
        'cmdChangeKeepLocal
        '
        Me.cmdChangeKeepLocal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChangeKeepLocal.BackColor = System.Drawing.SystemColors.Control
        Me.cmdChangeKeepLocal.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangeKeepLocal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChangeKeepLocal.Location = New System.Drawing.Point(325, 394)
        Me.cmdChangeKeepLocal.Name = "cmdChangeKeepLocal"
        Me.cmdChangeKeepLocal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangeKeepLocal.Size = New System.Drawing.Size(241, 26)
        Me.cmdChangeKeepLocal.TabIndex = 28
        Me.cmdChangeKeepLocal.Text = "Keep local record, overwrite sync changes"
        Me.ToolTip1.SetToolTip(Me.cmdChangeKeepLocal, "Keeps the record you changed, and discards the update from the sync file. Your ch" & _
                "ange will be sent out in a new sync file.")
        Me.cmdChangeKeepLocal.UseVisualStyleBackColor = True
        '
        'cmdChangeKeepSync
        '
        Me.cmdChangeKeepSync.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChangeKeepSync.BackColor = System.Drawing.SystemColors.Control
        Me.cmdChangeKeepSync.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangeKeepSync.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChangeKeepSync.Location = New System.Drawing.Point(324, 361)
        Me.cmdChangeKeepSync.Name = "cmdChangeKeepSync"
        Me.cmdChangeKeepSync.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangeKeepSync.Size = New System.Drawing.Size(241, 26)
        Me.cmdChangeKeepSync.TabIndex = 27
        Me.cmdChangeKeepSync.Text = "Keep sync record, discard local changes"
        Me.ToolTip1.SetToolTip(Me.cmdChangeKeepSync, "Overrides the changes you made, and accepts the change from the sync data.")
        Me.cmdChangeKeepSync.UseVisualStyleBackColor = True
        '
        'cmdDeleteKeepExisting
        '
        Me.cmdDeleteKeepExisting.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDeleteKeepExisting.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDeleteKeepExisting.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDeleteKeepExisting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDeleteKeepExisting.Location = New System.Drawing.Point(150, 394)
        Me.cmdDeleteKeepExisting.Name = "cmdDeleteKeepExisting"
        Me.cmdDeleteKeepExisting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDeleteKeepExisting.Size = New System.Drawing.Size(201, 26)
        Me.cmdDeleteKeepExisting.TabIndex = 24
        Me.cmdDeleteKeepExisting.Text = "Keep existing record"
        Me.ToolTip1.SetToolTip(Me.cmdDeleteKeepExisting, "Keeps the record in your database, and recreates the record in other databases")
        Me.cmdDeleteKeepExisting.UseVisualStyleBackColor = True
        '
        'cmdContinueDelete
        '
        Me.cmdContinueDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdContinueDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdContinueDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdContinueDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdContinueDelete.Location = New System.Drawing.Point(150, 361)
        Me.cmdContinueDelete.Name = "cmdContinueDelete"
        Me.cmdContinueDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdContinueDelete.Size = New System.Drawing.Size(201, 26)
        Me.cmdContinueDelete.TabIndex = 23
        Me.cmdContinueDelete.Text = "Continue to delete record"
        Me.ToolTip1.SetToolTip(Me.cmdContinueDelete, "Allows the record to be deleted from your database")
        Me.cmdContinueDelete.UseVisualStyleBackColor = True
        '
        'cmdDeleteAbort
        '
        Me.cmdDeleteAbort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDeleteAbort.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDeleteAbort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDeleteAbort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDeleteAbort.Location = New System.Drawing.Point(150, 426)
        Me.cmdDeleteAbort.Name = "cmdDeleteAbort"
        Me.cmdDeleteAbort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDeleteAbort.Size = New System.Drawing.Size(201, 26)
        Me.cmdDeleteAbort.TabIndex = 22
        Me.cmdDeleteAbort.Text = "! Abort synchronisation process !"
        Me.ToolTip1.SetToolTip(Me.cmdDeleteAbort, "Cancels the sync process without making changes")
        Me.cmdDeleteAbort.UseVisualStyleBackColor = True
        '
        'chkCombineFiles
        '
        Me.chkCombineFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkCombineFiles.AutoSize = True
        Me.chkCombineFiles.Location = New System.Drawing.Point(19, 464)
        Me.chkCombineFiles.Name = "chkCombineFiles"
        Me.chkCombineFiles.Size = New System.Drawing.Size(172, 17)
        Me.chkCombineFiles.TabIndex = 31
        Me.chkCombineFiles.Text = "Combine all files when merging"
        Me.ToolTip1.SetToolTip(Me.chkCombineFiles, "When merging data, keep all files from both local and sync records.")
        Me.chkCombineFiles.UseVisualStyleBackColor = True
        Me.chkCombineFiles.Visible = False
        '
        'pnlChange
        '
        Me.pnlChange.BackColor = System.Drawing.Color.Transparent
        Me.pnlChange.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlChange.Controls.Add(Me.chkCombineFiles)
        Me.pnlChange.Controls.Add(Me.cmdChangeMerge)
        Me.pnlChange.Controls.Add(Me.cmdChangeAbort)
        Me.pnlChange.Controls.Add(Me.cmdChangeKeepLocal)
        Me.pnlChange.Controls.Add(Me.cmdChangeKeepSync)
        Me.pnlChange.Controls.Add(Me.Label1)
        Me.pnlChange.Controls.Add(Me.pnlChangeSub)
        Me.pnlChange.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlChange.Location = New System.Drawing.Point(374, 0)
        Me.pnlChange.Name = "pnlChange"
        Me.pnlChange.Size = New System.Drawing.Size(582, 497)
        Me.pnlChange.TabIndex = 2
        Me.pnlChange.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 368)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(295, 84)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "What do you want to do?"
        '
        'pnlChangeSub
        '
        Me.pnlChangeSub.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlChangeSub.BackColor = System.Drawing.Color.Transparent
        Me.pnlChangeSub.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlChangeSub.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlChangeSub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlChangeSub.Controls.Add(Me.lblChangeTable)
        Me.pnlChangeSub.Controls.Add(Me.grdData)
        Me.pnlChangeSub.Controls.Add(Me.lblChangeQuestion)
        Me.pnlChangeSub.Controls.Add(Me.Label3)
        Me.pnlChangeSub.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlChangeSub.Location = New System.Drawing.Point(16, 16)
        Me.pnlChangeSub.Name = "pnlChangeSub"
        Me.pnlChangeSub.Size = New System.Drawing.Size(549, 332)
        Me.pnlChangeSub.TabIndex = 1
        '
        'lblChangeTable
        '
        Me.lblChangeTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblChangeTable.BackColor = System.Drawing.Color.DimGray
        Me.lblChangeTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChangeTable.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChangeTable.ForeColor = System.Drawing.Color.White
        Me.lblChangeTable.Location = New System.Drawing.Point(0, 70)
        Me.lblChangeTable.Name = "lblChangeTable"
        Me.lblChangeTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChangeTable.Size = New System.Drawing.Size(549, 17)
        Me.lblChangeTable.TabIndex = 22
        Me.lblChangeTable.Text = "Existing Record"
        Me.lblChangeTable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdData
        '
        Me.grdData.AllowUserToAddRows = False
        Me.grdData.AllowUserToDeleteRows = False
        Me.grdData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Field, Me.LocalData, Me.SyncData})
        Me.grdData.Location = New System.Drawing.Point(0, 87)
        Me.grdData.Name = "grdData"
        Me.grdData.ReadOnly = True
        Me.grdData.RowHeadersVisible = False
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdData.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.grdData.Size = New System.Drawing.Size(548, 244)
        Me.grdData.TabIndex = 20
        '
        'Field
        '
        Me.Field.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Field.DefaultCellStyle = DataGridViewCellStyle12
        Me.Field.HeaderText = "Field"
        Me.Field.Name = "Field"
        Me.Field.ReadOnly = True
        Me.Field.Width = 54
        '
        'LocalData
        '
        Me.LocalData.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.LocalData.FillWeight = 50.0!
        Me.LocalData.HeaderText = "Local Data"
        Me.LocalData.Name = "LocalData"
        Me.LocalData.ReadOnly = True
        '
        'SyncData
        '
        Me.SyncData.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.SyncData.FillWeight = 50.0!
        Me.SyncData.HeaderText = "Sync Data"
        Me.SyncData.Name = "SyncData"
        Me.SyncData.ReadOnly = True
        '
        'lblChangeQuestion
        '
        Me.lblChangeQuestion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblChangeQuestion.Location = New System.Drawing.Point(15, 31)
        Me.lblChangeQuestion.Name = "lblChangeQuestion"
        Me.lblChangeQuestion.Size = New System.Drawing.Size(516, 35)
        Me.lblChangeQuestion.TabIndex = 19
        Me.lblChangeQuestion.Text = "Label1"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.SteelBlue
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(549, 21)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Changed record conflict"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlDelete
        '
        Me.pnlDelete.BackColor = System.Drawing.Color.Transparent
        Me.pnlDelete.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlDelete.Controls.Add(Me.cmdDeleteKeepExisting)
        Me.pnlDelete.Controls.Add(Me.pnlDeleteSub)
        Me.pnlDelete.Controls.Add(Me.cmdContinueDelete)
        Me.pnlDelete.Controls.Add(Me.cmdDeleteAbort)
        Me.pnlDelete.Controls.Add(Me.lblQuestion)
        Me.pnlDelete.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlDelete.Location = New System.Drawing.Point(0, 0)
        Me.pnlDelete.MinimumSize = New System.Drawing.Size(302, 287)
        Me.pnlDelete.Name = "pnlDelete"
        Me.pnlDelete.Size = New System.Drawing.Size(368, 464)
        Me.pnlDelete.TabIndex = 1
        Me.pnlDelete.Visible = False
        '
        'pnlDeleteSub
        '
        Me.pnlDeleteSub.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDeleteSub.BackColor = System.Drawing.Color.Transparent
        Me.pnlDeleteSub.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlDeleteSub.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlDeleteSub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDeleteSub.Controls.Add(Me.txtDeleteExisting)
        Me.pnlDeleteSub.Controls.Add(Me.lblDeleteExisting)
        Me.pnlDeleteSub.Controls.Add(Me.lblDeleteQuestion)
        Me.pnlDeleteSub.Controls.Add(Me.lblTitle)
        Me.pnlDeleteSub.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlDeleteSub.Location = New System.Drawing.Point(16, 16)
        Me.pnlDeleteSub.Name = "pnlDeleteSub"
        Me.pnlDeleteSub.Size = New System.Drawing.Size(335, 332)
        Me.pnlDeleteSub.TabIndex = 0
        '
        'txtDeleteExisting
        '
        Me.txtDeleteExisting.AcceptsReturn = True
        Me.txtDeleteExisting.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDeleteExisting.BackColor = System.Drawing.SystemColors.Control
        Me.txtDeleteExisting.BibleReference = False
        Me.txtDeleteExisting.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDeleteExisting.DataFieldName = Nothing
        Me.txtDeleteExisting.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDeleteExisting.Key = False
        Me.txtDeleteExisting.Location = New System.Drawing.Point(1, 87)
        Me.txtDeleteExisting.MaxLength = 0
        Me.txtDeleteExisting.Multiline = True
        Me.txtDeleteExisting.Name = "txtDeleteExisting"
        Me.txtDeleteExisting.ReadOnly = True
        Me.txtDeleteExisting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDeleteExisting.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDeleteExisting.Size = New System.Drawing.Size(333, 243)
        Me.txtDeleteExisting.TabIndex = 20
        Me.txtDeleteExisting.TabStop = False
        Me.txtDeleteExisting.UseKeyboardShortCuts = True
        '
        'lblDeleteExisting
        '
        Me.lblDeleteExisting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDeleteExisting.BackColor = System.Drawing.Color.DimGray
        Me.lblDeleteExisting.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDeleteExisting.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeleteExisting.ForeColor = System.Drawing.Color.White
        Me.lblDeleteExisting.Location = New System.Drawing.Point(1, 70)
        Me.lblDeleteExisting.Name = "lblDeleteExisting"
        Me.lblDeleteExisting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDeleteExisting.Size = New System.Drawing.Size(334, 17)
        Me.lblDeleteExisting.TabIndex = 21
        Me.lblDeleteExisting.Text = "Existing Record"
        Me.lblDeleteExisting.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDeleteQuestion
        '
        Me.lblDeleteQuestion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDeleteQuestion.Location = New System.Drawing.Point(15, 31)
        Me.lblDeleteQuestion.Name = "lblDeleteQuestion"
        Me.lblDeleteQuestion.Size = New System.Drawing.Size(302, 35)
        Me.lblDeleteQuestion.TabIndex = 19
        Me.lblDeleteQuestion.Text = "Label1"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.SteelBlue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(335, 21)
        Me.lblTitle.TabIndex = 18
        Me.lblTitle.Text = "Deleted record conflict"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblQuestion
        '
        Me.lblQuestion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQuestion.BackColor = System.Drawing.SystemColors.Control
        Me.lblQuestion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQuestion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQuestion.Location = New System.Drawing.Point(14, 368)
        Me.lblQuestion.Name = "lblQuestion"
        Me.lblQuestion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQuestion.Size = New System.Drawing.Size(117, 84)
        Me.lblQuestion.TabIndex = 25
        Me.lblQuestion.Text = "What do you want to do?"
        '
        'frmSyncConflict
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1034, 500)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlChange)
        Me.Controls.Add(Me.pnlDelete)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.Name = "frmSyncConflict"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Synchronisation Conflict Resolution"
        Me.pnlChange.ResumeLayout(False)
        Me.pnlChange.PerformLayout()
        Me.pnlChangeSub.ResumeLayout(False)
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDelete.ResumeLayout(False)
        Me.pnlDeleteSub.ResumeLayout(False)
        Me.pnlDeleteSub.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlDeleteSub As LANBEZA.ctlCustomPanel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblDeleteQuestion As System.Windows.Forms.Label
    Public WithEvents txtDeleteExisting As LANBEZA.ctlTextBoxPlus
    Public WithEvents lblDeleteExisting As System.Windows.Forms.Label
    Public WithEvents cmdDeleteKeepExisting As System.Windows.Forms.Button
    Public WithEvents cmdContinueDelete As System.Windows.Forms.Button
    Public WithEvents cmdDeleteAbort As System.Windows.Forms.Button
    Public WithEvents lblQuestion As System.Windows.Forms.Label
    Friend WithEvents pnlDelete As LANBEZA.ctlCustomPanel
    Friend WithEvents pnlChange As LANBEZA.ctlCustomPanel
    Friend WithEvents pnlChangeSub As LANBEZA.ctlCustomPanel
    Friend WithEvents lblChangeQuestion As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grdData As System.Windows.Forms.DataGridView
    Public WithEvents lblChangeTable As System.Windows.Forms.Label
    Public WithEvents cmdChangeAbort As System.Windows.Forms.Button
    Public WithEvents cmdChangeKeepLocal As System.Windows.Forms.Button
    Public WithEvents cmdChangeKeepSync As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Field As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LocalData As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SyncData As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents cmdChangeMerge As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkCombineFiles As System.Windows.Forms.CheckBox
End Class
