<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectBibleReference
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
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cboBibleList = New System.Windows.Forms.ComboBox
        Me.pnlDisplay = New LANBEZA.ctlCustomPanel
        Me.rtfBible = New System.Windows.Forms.RichTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlReferences = New LANBEZA.ctlCustomPanel
        Me.chkNT = New System.Windows.Forms.CheckBox
        Me.chkOT = New System.Windows.Forms.CheckBox
        Me.chkAll = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lstChapters = New System.Windows.Forms.ListBox
        Me.lstBooks = New System.Windows.Forms.ListBox
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.lblVerseHeader = New System.Windows.Forms.Label
        Me.lblChapterHeader = New System.Windows.Forms.Label
        Me.lblBookHeader = New System.Windows.Forms.Label
        Me.lblCurrent = New System.Windows.Forms.Label
        Me.txtReference = New LANBEZA.ctlTextBoxPlus
        Me.lstVerses = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlDisplay.SuspendLayout()
        Me.pnlReferences.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(601, 382)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(61, 26)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(534, 382)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(61, 26)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cboBibleList
        '
        Me.cboBibleList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBibleList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBibleList.FormattingEnabled = True
        Me.cboBibleList.Location = New System.Drawing.Point(375, 353)
        Me.cboBibleList.Name = "cboBibleList"
        Me.cboBibleList.Size = New System.Drawing.Size(287, 21)
        Me.cboBibleList.TabIndex = 3
        '
        'pnlDisplay
        '
        Me.pnlDisplay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlDisplay.BackColor = System.Drawing.Color.Transparent
        Me.pnlDisplay.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlDisplay.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDisplay.Controls.Add(Me.rtfBible)
        Me.pnlDisplay.Controls.Add(Me.Label2)
        Me.pnlDisplay.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlDisplay.Location = New System.Drawing.Point(375, 12)
        Me.pnlDisplay.Name = "pnlDisplay"
        Me.pnlDisplay.Size = New System.Drawing.Size(287, 337)
        Me.pnlDisplay.TabIndex = 2
        '
        'rtfBible
        '
        Me.rtfBible.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfBible.BackColor = System.Drawing.Color.White
        Me.rtfBible.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfBible.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfBible.Location = New System.Drawing.Point(3, 24)
        Me.rtfBible.Name = "rtfBible"
        Me.rtfBible.ReadOnly = True
        Me.rtfBible.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfBible.Size = New System.Drawing.Size(281, 310)
        Me.rtfBible.TabIndex = 1
        Me.rtfBible.Text = ""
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
        Me.Label2.Size = New System.Drawing.Size(286, 21)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Selected Passage"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlReferences
        '
        Me.pnlReferences.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlReferences.BackColor = System.Drawing.Color.Transparent
        Me.pnlReferences.BackColor2 = System.Drawing.Color.Transparent
        Me.pnlReferences.BorderColor = System.Drawing.Color.SteelBlue
        Me.pnlReferences.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlReferences.Controls.Add(Me.chkNT)
        Me.pnlReferences.Controls.Add(Me.chkOT)
        Me.pnlReferences.Controls.Add(Me.chkAll)
        Me.pnlReferences.Controls.Add(Me.Label7)
        Me.pnlReferences.Controls.Add(Me.Label6)
        Me.pnlReferences.Controls.Add(Me.lstChapters)
        Me.pnlReferences.Controls.Add(Me.lstBooks)
        Me.pnlReferences.Controls.Add(Me.cmdClear)
        Me.pnlReferences.Controls.Add(Me.cmdAdd)
        Me.pnlReferences.Controls.Add(Me.lblVerseHeader)
        Me.pnlReferences.Controls.Add(Me.lblChapterHeader)
        Me.pnlReferences.Controls.Add(Me.lblBookHeader)
        Me.pnlReferences.Controls.Add(Me.lblCurrent)
        Me.pnlReferences.Controls.Add(Me.txtReference)
        Me.pnlReferences.Controls.Add(Me.lstVerses)
        Me.pnlReferences.Controls.Add(Me.Label1)
        Me.pnlReferences.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlReferences.Location = New System.Drawing.Point(12, 12)
        Me.pnlReferences.Name = "pnlReferences"
        Me.pnlReferences.Size = New System.Drawing.Size(357, 362)
        Me.pnlReferences.TabIndex = 1
        '
        'chkNT
        '
        Me.chkNT.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkNT.Location = New System.Drawing.Point(184, 30)
        Me.chkNT.Name = "chkNT"
        Me.chkNT.Size = New System.Drawing.Size(61, 26)
        Me.chkNT.TabIndex = 4
        Me.chkNT.Text = "NT only"
        Me.chkNT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkNT.UseVisualStyleBackColor = True
        '
        'chkOT
        '
        Me.chkOT.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkOT.Location = New System.Drawing.Point(122, 30)
        Me.chkOT.Name = "chkOT"
        Me.chkOT.Size = New System.Drawing.Size(61, 26)
        Me.chkOT.TabIndex = 3
        Me.chkOT.Text = "OT only"
        Me.chkOT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkOT.UseVisualStyleBackColor = True
        '
        'chkAll
        '
        Me.chkAll.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAll.Checked = True
        Me.chkAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAll.Location = New System.Drawing.Point(61, 30)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(61, 26)
        Me.chkAll.TabIndex = 2
        Me.chkAll.Text = "All"
        Me.chkAll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 37)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Showing"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 281)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(0, 13)
        Me.Label6.TabIndex = 11
        '
        'lstChapters
        '
        Me.lstChapters.ColumnWidth = 25
        Me.lstChapters.FormattingEnabled = True
        Me.lstChapters.Location = New System.Drawing.Point(116, 81)
        Me.lstChapters.MultiColumn = True
        Me.lstChapters.Name = "lstChapters"
        Me.lstChapters.Size = New System.Drawing.Size(81, 186)
        Me.lstChapters.TabIndex = 8
        '
        'lstBooks
        '
        Me.lstBooks.FormattingEnabled = True
        Me.lstBooks.Location = New System.Drawing.Point(8, 81)
        Me.lstBooks.Name = "lstBooks"
        Me.lstBooks.Size = New System.Drawing.Size(105, 186)
        Me.lstBooks.TabIndex = 6
        '
        'cmdClear
        '
        Me.cmdClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClear.Location = New System.Drawing.Point(288, 274)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(61, 26)
        Me.cmdClear.TabIndex = 13
        Me.cmdClear.Text = "Clear"
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Location = New System.Drawing.Point(221, 274)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(61, 26)
        Me.cmdAdd.TabIndex = 12
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'lblVerseHeader
        '
        Me.lblVerseHeader.AutoSize = True
        Me.lblVerseHeader.Location = New System.Drawing.Point(197, 63)
        Me.lblVerseHeader.Name = "lblVerseHeader"
        Me.lblVerseHeader.Size = New System.Drawing.Size(39, 13)
        Me.lblVerseHeader.TabIndex = 9
        Me.lblVerseHeader.Text = "Verses"
        '
        'lblChapterHeader
        '
        Me.lblChapterHeader.AutoSize = True
        Me.lblChapterHeader.Location = New System.Drawing.Point(113, 63)
        Me.lblChapterHeader.Name = "lblChapterHeader"
        Me.lblChapterHeader.Size = New System.Drawing.Size(46, 13)
        Me.lblChapterHeader.TabIndex = 7
        Me.lblChapterHeader.Text = "Chapter"
        '
        'lblBookHeader
        '
        Me.lblBookHeader.AutoSize = True
        Me.lblBookHeader.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBookHeader.Location = New System.Drawing.Point(5, 63)
        Me.lblBookHeader.Name = "lblBookHeader"
        Me.lblBookHeader.Size = New System.Drawing.Size(30, 13)
        Me.lblBookHeader.TabIndex = 5
        Me.lblBookHeader.Tag = "Normal"
        Me.lblBookHeader.Text = "Book"
        '
        'lblCurrent
        '
        Me.lblCurrent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurrent.BackColor = System.Drawing.Color.DimGray
        Me.lblCurrent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrent.ForeColor = System.Drawing.Color.White
        Me.lblCurrent.Location = New System.Drawing.Point(0, 304)
        Me.lblCurrent.Name = "lblCurrent"
        Me.lblCurrent.Size = New System.Drawing.Size(356, 21)
        Me.lblCurrent.TabIndex = 14
        Me.lblCurrent.Text = "Current references"
        Me.lblCurrent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtReference
        '
        Me.txtReference.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReference.BibleReference = False
        Me.txtReference.DataFieldName = Nothing
        Me.txtReference.DateField = False
        Me.txtReference.Key = False
        Me.txtReference.Location = New System.Drawing.Point(8, 333)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.NumberField = False
        Me.txtReference.Size = New System.Drawing.Size(341, 21)
        Me.txtReference.TabIndex = 15
        Me.txtReference.UseKeyboardShortCuts = True
        '
        'lstVerses
        '
        Me.lstVerses.ColumnWidth = 25
        Me.lstVerses.FormattingEnabled = True
        Me.lstVerses.Location = New System.Drawing.Point(200, 81)
        Me.lstVerses.MultiColumn = True
        Me.lstVerses.Name = "lstVerses"
        Me.lstVerses.ScrollAlwaysVisible = True
        Me.lstVerses.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstVerses.Size = New System.Drawing.Size(149, 186)
        Me.lstVerses.TabIndex = 10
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
        Me.Label1.Size = New System.Drawing.Size(356, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Choose References"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmSelectBibleReference
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(671, 417)
        Me.Controls.Add(Me.cboBibleList)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.pnlDisplay)
        Me.Controls.Add(Me.pnlReferences)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectBibleReference"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Bible Reference"
        Me.pnlDisplay.ResumeLayout(False)
        Me.pnlReferences.ResumeLayout(False)
        Me.pnlReferences.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlReferences As LANBEZA.ctlCustomPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlDisplay As LANBEZA.ctlCustomPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblVerseHeader As System.Windows.Forms.Label
    Friend WithEvents lblChapterHeader As System.Windows.Forms.Label
    Friend WithEvents lblBookHeader As System.Windows.Forms.Label
    Friend WithEvents lblCurrent As System.Windows.Forms.Label
    Friend WithEvents txtReference As LANBEZA.ctlTextBoxPlus
    Friend WithEvents lstVerses As System.Windows.Forms.ListBox
    Public WithEvents rtfBible As System.Windows.Forms.RichTextBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkNT As System.Windows.Forms.CheckBox
    Friend WithEvents chkOT As System.Windows.Forms.CheckBox
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lstChapters As System.Windows.Forms.ListBox
    Friend WithEvents lstBooks As System.Windows.Forms.ListBox
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cboBibleList As System.Windows.Forms.ComboBox
End Class
