' Lets the user tick which entries of an import file to bring in, then runs the import through the
' clsImportDefinition given in ImportDefinition. The caller sets that property before the form
' loads. Load then sets up the group and bookmark controls, and tmrLoadItemList fills lstItems.
' cmdOK hands the checked list to ImportData. Events from mcImport update the progress bar and
' status label, and end the dialog. mblnRunning is shared by these paths: while it is true, Stop
' and closing set mcImport.Abort instead of closing.
Option Compare Text
Option Strict Off
Option Explicit On

Public Class frmImportSelector
	Inherits LANBEZA.frmBaseForm
	''' <summary>
	''' True while ListEntries or ImportData runs; FormClosing and cmdStop check it to decide
	''' between requesting an abort and closing.
	''' </summary>
	Private mblnRunning As Boolean
	Private mblnAbort As Boolean

	''' <summary>
	''' WithEvents lets the handlers at the end of the class receive the progress, completion and
	''' abort events raised by the definition.
	''' </summary>
	Private WithEvents mcImport As clsImportDefinition

	''' <summary>
	''' Must be assigned before Load, which reads mcImport at once; a Section matching none of these
	''' cases leaves the caption unchanged.
	''' </summary>
	Public WriteOnly Property ImportDefinition() As clsImportDefinition
		Set(ByVal value As clsImportDefinition)
			mcImport = value
			Select Case mcImport.Section
				Case ListTypes.SongList
					Me.Text = "Import Songs"
				Case ListTypes.ContactList
					Me.Text = "Import Contacts"
				Case ListTypes.MeetingList
					Me.Text = "Import Meetings"
				Case ListTypes.ResourceList
					Me.Text = "Import Resources"
				Case ListTypes.RosterList
					Me.Text = "Import Rosters"
				Case ListTypes.CustomMessagesList
					Me.Text = "Import Custom Messages"
			End Select
		End Set
	End Property

	Friend Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		If lstItems.Items.Count = 0 Then
			MessageBox.Show("No items were found in the file to import.", "No items to import", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If
		If lstItems.CheckedItems.Count = 0 Then
			MessageBox.Show("No items have been selected to import. Please select some items by ticking the box beside the items.", "No items selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If
		' The group type comes from ChooseItem on the same list that Load uses, so a new title is
		' filed under the type the combo was filled from.
		If chkGroup.Checked And cboGroup.Text <> "" Then
			AddNewGroup(ChooseItem(mcImport.Section, New String() {"SONG", "MEETING", "CONTACT", "RESOURCE", "ROSTER"}), cboGroup.Text)
			mcImport.GroupsUpdated = True
		End If
		With CtlCustomPanel1
			.Height -= 28
		End With
		' The maximum is the checked count, so ImportProgress values track imported items; a Value
		' above Maximum would make the ProgressBar throw.
		pbrProgress.Maximum = lstItems.CheckedItems.Count
		pbrProgress.Visible = True
		cmdOK.Enabled = False
		cmdStop.Enabled = True
		mblnRunning = True
		mcImport.AddBookmark = chkBookmark.Checked
		If chkGroup.Checked Then
			mcImport.AddToGroup = cboGroup.Text
		End If
		' ImportData runs on this thread; the progress handlers call DoEvents, which is how Stop
		' and close clicks get handled during it.
		mcImport.ImportData(lstItems)
		mblnRunning = False
		pbrProgress.Visible = False
		' Abort is set by cmdStop or by an attempted close while the import was running.
		If mcImport.Abort Then
			Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Else
			Me.DialogResult = System.Windows.Forms.DialogResult.OK
		End If
	End Sub

	Friend Sub tmrLoadItemList_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLoadItemList.Tick
		' Disabled first so the list loads only once, even though the timer would tick again.
		tmrLoadItemList.Enabled = False
		mblnRunning = True
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		Me.lblTitle.Text = "Loading data file..."
		Me.lblTitle.Refresh()
		mcImport.ListEntries(lstItems)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		mblnRunning = False
		lblTitle.Text = "Select items to import"
		cmdOK.Enabled = True
	End Sub

	Private Sub UpdateLabel()
		lblSelected.Text = "Items: " & lstItems.Items.Count & "  Selected: " & lstItems.CheckedItems.Count.ToString
	End Sub

	Private Sub frmImportSelector_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' A close during a run is refused and turned into an abort request;
		' mcImport_ImportComplete clears mblnRunning before calling Close, so that later close
		' goes ahead.
		If mblnRunning Then
			mblnAbort = True
			mcImport.Abort = True
			e.Cancel = True
			Exit Sub
		End If
		' Runs on every close that goes ahead, whether the import finished, was stopped or never started.
		mcImport.Cleanup()
	End Sub

	Private Sub frmImportSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Without grouping the group and bookmark controls are hidden, and the lists grow from 336
		' to 389, taking up the 53 they would have used.
		If Not mcImport.CanBeGroupedMarked Then
			chkGroup.Visible = False
			cboGroup.Visible = False
			chkBookmark.Visible = False
			lstItems.Height = 389
			tbrSelections.Height = 389
			Exit Sub
		End If
		chkGroup.Visible = True
		cboGroup.Visible = True
		' Fills the combo with existing group titles of this section's type, sorted
		' case-insensitively.
		PopulateList("select GroupTitle from GroupTitles where [Type] = '" & ChooseItem(mcImport.Section, New String() {"SONG", "MEETING", "CONTACT", "RESOURCE", "ROSTER"}) & "' order by lower(GroupTitle)", cboGroup)
		chkBookmark.Visible = True
		lstItems.Height = 336
		tbrSelections.Height = 336
	End Sub

	Private Sub cmdSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectAll.Click
		If lstItems.Items.Count = 0 Then Exit Sub
		DisableDrawing(lstItems)
		For N As Integer = 0 To lstItems.Items.Count - 1
			lstItems.SetItemChecked(N, True)
		Next
		' Selecting the first row also raises SelectedIndexChanged, which refreshes the label;
		' UpdateLabel runs again once drawing is back on.
		lstItems.SelectedIndex = 0
		EnableDrawing(lstItems)
		UpdateLabel()
	End Sub

	Private Sub cmdUnselectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUnselectAll.Click
		If lstItems.Items.Count = 0 Then Exit Sub
		DisableDrawing(lstItems)
		For N As Integer = 0 To lstItems.Items.Count - 1
			lstItems.SetItemChecked(N, False)
		Next
		lstItems.SelectedIndex = 0
		EnableDrawing(lstItems)
		UpdateLabel()
	End Sub


	Private Sub chkGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGroup.CheckedChanged
		cboGroup.Visible = chkGroup.Checked
	End Sub

	Private Sub UpdateProgress(ByVal pintValue As Integer)
		pbrProgress.Value = pintValue
		pbrProgress.Refresh()
		' Lets queued clicks and repaints run between records of the import.
		Application.DoEvents()
	End Sub

	Private Sub UpdatePreloadProgress(ByVal pintRecord As Integer)
		lblSelected.Text = "Loading record " & pintRecord
		lblSelected.Refresh()
		Application.DoEvents()
	End Sub

	Private Sub UpdateSlowPreloadProgress(ByVal pintRecord As Integer)
		lblSelected.Text = "Reading record " & pintRecord
		lblSelected.Refresh()
		Application.DoEvents()
	End Sub


	''' <summary>
	''' Setting DialogResult starts a close; if mblnRunning is still true, FormClosing cancels it.
	''' </summary>
	Private Sub AbortProcess() Handles mcImport.AbortProcess
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
	End Sub

	Private Sub cmdStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.Click
		' While nothing is running, Stop acts as Cancel and ends the dialog.
		If mblnRunning Then
			mblnAbort = True
			mcImport.Abort = True
			MessageBox.Show("Process aborted by user", "Abort import", MessageBoxButtons.OK, MessageBoxIcon.Information)
		Else
			Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		End If
	End Sub

	''' <summary>
	''' Clicks can tick or untick items, so the counts are recomputed after each one.
	''' </summary>
	Private Sub lstItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstItems.Click
		UpdateLabel()
	End Sub

	Private Sub lstItems_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstItems.DoubleClick
		UpdateLabel()
	End Sub

	Private Sub lstItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstItems.SelectedIndexChanged
		UpdateLabel()
	End Sub

	Private Sub mcImport_ImportComplete() Handles mcImport.ImportComplete
		' The import has ended, so this close goes ahead rather than aborting it.
		mblnRunning = False
		Me.Close()
	End Sub

	Private Sub mcImport_ImportProgress(ByVal iCount As Integer) Handles mcImport.ImportProgress
		UpdateProgress(iCount)
	End Sub

	''' <summary>
	''' Shows the final item count once the list has been filled.
	''' </summary>
	Private Sub mcImport_PreloadComplete() Handles mcImport.PreloadComplete
		UpdateLabel()
	End Sub

	Private Sub mcImport_PreloadProgress(ByVal iCount As Integer) Handles mcImport.PreloadProgress
		UpdatePreloadProgress(iCount)
	End Sub

	''' <summary>
	''' Uses a "Reading" status instead of "Loading" so the two preload phases can be told apart in
	''' the label.
	''' </summary>
	Private Sub mcImport_SlowPreloadProgress(ByVal iCount As Integer) Handles mcImport.SlowPreloadProgress
		UpdateSlowPreloadProgress(iCount)
	End Sub
End Class
