<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSongUsagePopup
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
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Friend WithEvents lstDatesUsed As ctlListBoxPlus
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.lstDatesUsed = New ctlListBoxPlus
		Me.cmdClose = New System.Windows.Forms.Button
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.SuspendLayout()
		'
		'lstDatesUsed
		'
		Me.lstDatesUsed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lstDatesUsed.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
		Me.lstDatesUsed.ExtraField = ""
		Me.lstDatesUsed.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstDatesUsed.FormattingEnabled = True
		Me.lstDatesUsed.HighlightItem = -1
		Me.lstDatesUsed.IntegralHeight = False
		Me.lstDatesUsed.ItemHeight = 15
		Me.lstDatesUsed.ListDisplayExtra = Nothing
		Me.lstDatesUsed.Location = New System.Drawing.Point(9, 5)
		Me.lstDatesUsed.LyricEdit = False
		Me.lstDatesUsed.Name = "lstDatesUsed"
		Me.lstDatesUsed.PopupType = 5
		Me.lstDatesUsed.RecordList = Nothing
		Me.lstDatesUsed.Size = New System.Drawing.Size(122, 236)
		Me.lstDatesUsed.TabIndex = 95
		Me.ToolTip1.SetToolTip(Me.lstDatesUsed, "Lists all times person was involved in a meeting, and the role they played in the " & _
				"meeting")
		'
		'cmdClose
		'
		Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(71, 247)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(61, 26)
		Me.cmdClose.TabIndex = 94
		Me.cmdClose.Text = "Cl&ose"
		Me.cmdClose.UseVisualStyleBackColor = True
		'
		'frmSongUsagePopup
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.cmdClose
		Me.ClientSize = New System.Drawing.Size(141, 279)
		Me.Controls.Add(Me.lstDatesUsed)
		Me.Controls.Add(Me.cmdClose)
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.KeyPreview = True
		Me.Name = "frmSongUsagePopup"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Song Usage"
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
