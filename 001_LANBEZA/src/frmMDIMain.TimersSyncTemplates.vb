Imports System.Threading
Imports System.IO

Partial Public Class frmMDIMain
	Inherits LANBEZA.frmBaseForm

	' Receive notification that the item group structure has changed
	Private Sub mnuItemGroup_Click(ByVal sender As Object, ByVal e As EventArgs)

		' Toggle the checked state
		CType(sender, ToolStripMenuItem).Checked = Not CType(sender, ToolStripMenuItem).Checked

		' Which group structure has changed?
		Select Case mintSelectedSection

			Case ListTypes.SongList

				' Save changes
				Dim tcSong As New clsSong
				' The record is reloaded by ID and only its grouping is replaced from the menu, so
				' other fields are saved as they stand in the database.
				tcSong.LoadRecord(mfrmSong.SongID)
				SaveItemGrouping(tcSong.Grouping, mfrmSong.cmdSongGrouping)
				tcSong.SaveRecord()
				' Reopens the dropdown after the click so several groups can be ticked one after
				' another.
				mfrmSong.cmdSongGrouping.ShowDropDown()
				tcSong = Nothing

			Case ListTypes.MeetingList

				' Save changes
				Dim tcMeeting As New clsMeeting
				tcMeeting.LoadRecord(mfrmMeeting.MeetingID)
				SaveItemGrouping(tcMeeting.Grouping, mfrmMeeting.cmdMeetingGrouping)
				tcMeeting.SaveRecord()
				mfrmMeeting.cmdMeetingGrouping.ShowDropDown()
				tcMeeting = Nothing

			Case ListTypes.ContactList

				' Save changes
				Dim tcContact As New clsContact
				tcContact.LoadRecord(mfrmContact.ContactID)
				SaveItemGrouping(tcContact.Grouping, mfrmContact.cmdContactGrouping)
				tcContact.SaveRecord()
				mfrmContact.cmdContactGrouping.ShowDropDown()
				tcContact = Nothing

			Case ListTypes.ResourceList

				' Save changes
				Dim tcResource As New clsResource
				tcResource.LoadRecord(mfrmResource.ResourceID)
				SaveItemGrouping(tcResource.Grouping, mfrmResource.cmdResourceGrouping)
				tcResource.SaveRecord()
				mfrmResource.cmdResourceGrouping.ShowDropDown()
				tcResource = Nothing

		End Select

	End Sub

	' Add a group to the supplied item via the list grouping menu
	Public Sub AddNewGroupToItem(ByVal psGroupTitle As String, ByVal mnuList As ToolStripDropDownButton)
		Dim tcItem As Object

		' Check all menu items in the dropdown button structure
		For Each tcItem In mnuList.DropDownItems
			If TypeOf tcItem Is ToolStripMenuItem Then
				If CType(tcItem, ToolStripMenuItem).Text = psGroupTitle Then
					' Raises the item's Click event as a user click would. Every item with this
					' exact title is clicked, and no item is added when none match.
					CType(tcItem, ToolStripMenuItem).PerformClick()
				End If
			End If
		Next
	End Sub

	' Tick the menu items that match the groups of the item
	Public Sub PopulateItemGroupingMenu(ByVal pcGrouping As clsGrouping, ByVal mnuList As ToolStripDropDownButton)
		Dim tcItem As Object
		Dim lngLoop As Integer

		' Check all menu items in the dropdown button structure
		For Each tcItem In mnuList.DropDownItems
			If TypeOf tcItem Is ToolStripMenuItem Then
				' Each item is reset first so ticks left from the previously shown item do not
				' carry over.
				CType(tcItem, ToolStripMenuItem).Checked = False
				For lngLoop = 0 To pcGrouping.TotalGroups - 1
					If CType(tcItem, ToolStripMenuItem).Text = pcGrouping.GetGroup(lngLoop) Then
						CType(tcItem, ToolStripMenuItem).Checked = True
					End If
				Next
			End If
		Next
	End Sub

	Public Sub SaveItemGrouping(ByVal pcGrouping As clsGrouping, ByVal mnuList As ToolStripDropDownButton)
		Dim tcItem As Object

		' Store the groupings selected for the song in the database
		pcGrouping.ClearGroups()
		For Each tcItem In mnuList.DropDownItems
			If TypeOf tcItem Is ToolStripMenuItem Then
				If CType(tcItem, ToolStripMenuItem).Checked Then
					pcGrouping.AddGroup(CType(tcItem, ToolStripMenuItem).Text)
				End If
			End If
		Next
	End Sub

	' Use the Timer to process all KeyPress events - this allows the application
	' to process other events first - for example allowing the KeyPress description to change
	Private Sub tmrProcessKeyPress_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrProcessKeyPress.Tick

		' Disabled first so each tick acts once. Codes 1 to 15 map to the buttons below, and 0 or
		' any other value does nothing.
		tmrProcessKeyPress.Enabled = False

		Select Case mintProcessKeyPressType
			Case 1
				mfrmSong.cmdSongPerformed.PerformClick()
			Case 2
				mfrmSong.cmdSongNew.PerformClick()
			Case 3
				mfrmSong.cmdSongAdd.PerformClick()
			Case 4
				mfrmSong.cmdSongDelete.PerformClick()
			Case 5
				mfrmSong.cmdSongSave.PerformClick()
			Case 6
				mfrmMeeting.cmdMeetingDelete.PerformClick()
			Case 7
				mfrmMeeting.cmdMeetingSave.PerformClick()
			Case 8
				mfrmMeeting.cmdMeetingNew.PerformClick()
			Case 9
				mfrmContact.cmdContactAdd.PerformClick()
			Case 10
				mfrmContact.cmdContactDelete.PerformClick()
			Case 11
				mfrmContact.cmdContactSave.PerformClick()
			Case 12
				mfrmContact.cmdContactNew.PerformClick()
			Case 13
				mfrmResource.cmdResourceDelete.PerformClick()
			Case 14
				mfrmResource.cmdResourceSave.PerformClick()
			Case 15
				mfrmResource.cmdResourceNew.PerformClick()
		End Select
		mintProcessKeyPressType = 0
	End Sub

	Private Sub InitiateKeyPressTimer(ByVal pintType As Integer)
		' Calls made before the timer fires overwrite one another, so only the last requested
		' action runs.
		mintProcessKeyPressType = pintType
		tmrProcessKeyPress.Enabled = True
	End Sub

	Private Sub lblMeetingTitle1_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles lblMeetingTitle1.Resize
		' Skipped while the title is empty, which includes the time after ClearAllFormData.
		If lblMeetingTitle1.Text <> "" Then AdjustMeetingLabels()
	End Sub

	' User double-clicked on the CCLI string - this is a shortcut to the options screen
	Private Sub lblCCLI_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lblCCLI.DoubleClick
		mnuFileOptions.PerformClick()
	End Sub

	Private Sub StackView1_ItemSelected(ByVal Index As Integer) Handles StackView1.ItemSelected

		' Stack item 0 to 3 maps to ListTypes value 1 to 4, so the enum must keep SongList as 1,
		' then MeetingList, ContactList and ResourceList in this order, or the wrong panel is
		' aligned.
		AlignListPanels(CType(Index + 1, ListTypes))
		Select Case Index
			Case 0
				ctlSongControl.List.Focus()
			Case 1
				ctlMeetingControl.List.Focus()
			Case 2
				ctlContactControl.List.Focus()
			Case 3
				ctlResourceControl.List.Focus()
		End Select

	End Sub

	' Post-start tasks
	Private Sub tmrPostStart_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrPostStart.Tick

		tmrPostStart.Enabled = False

		' The following commands not only solve a visual issue but also ensure that if
		' the user hits an entry key while in the form, the appropriate command is actioned rather
		' than the change group command
		Me.Focus()

		' Now set the meeting team size
		lstMeetingTeam.Height = SplitContainer3.Panel2.Height - (lblTeamTitle.Height + lblMeetingTitle2.Height + 8)

		' Check on any new downloaded versions of the software
		If (INIFile.DownloadedVersion <> "") Then

			' Is there a version in the temp folder where there was previously a downloaded version?
			If Not File.Exists(Path.Combine(Path.GetTempPath(), "lanbeza.exe")) Then
				' A recorded download whose file has gone from the temp folder is forgotten, so
				' the install menu is not offered.
				INIFile.DownloadedVersion = ""
			End If

			' Is the version downloaded different from the current version?
			If INIFile.DownloadedVersion <> Application.ProductVersion.ToString And _
					File.Exists(Path.Combine(Path.GetTempPath(), "lanbeza.exe")) Then
				mnuHelpInstallNewVersion.Visible = True
			End If

		End If

		' Check to see when the latest upgrade check was - if it was more than a month ago, check again
		If (INIFile.AllowAutoCheck) Then
			' Math.Abs makes a last-check date in the future also trigger a check. Exactly 30 days
			' does not.
			If Math.Abs(DateDiff(DateInterval.Day, INIFile.LastCheckDate, Date.Now)) > 30 Then

				' Check if there's a download available
				mblnCheckVersionType = True
				With New Thread(AddressOf CheckVersion)
					' Background threads do not keep the process alive when the main window
					' closes. The same applies to the thumbnail thread.
					.IsBackground = True
					.Start()
				End With
			End If
		End If

		' Start a thumbnail generation thread
		gthrThumbnails = New Thread(AddressOf PreloadBackgroundThumbnails)
		gthrThumbnails.IsBackground = True
		gthrThumbnails.Start()


		' Finally, set focus to the song list
		ctlSongControl.Focus()

	End Sub

	Private Sub PopulateBibleList()
		Dim lngLoop As Integer
		Dim tmnuItem As ToolStripMenuItem

		If BiblesPresent Then

			' Remove all items in the Bible list
			For lngLoop = cboBibleList.DropDownItems.Count - 1 To 0 Step -1
				tmnuItem = CType(cboBibleList.DropDownItems(lngLoop), ToolStripMenuItem)
				' The handler is detached before removal because the list is rebuilt each time
				' this runs.
				RemoveHandler tmnuItem.Click, AddressOf mnuBibleListItem_Click
				cboBibleList.DropDownItems.Remove(tmnuItem)
			Next

			' Add items for each available Bible object
			For lngLoop = 0 To Bibles.Count - 1
				tmnuItem = New ToolStripMenuItem(BibleDescription(lngLoop))
				tmnuItem.Visible = True
				tmnuItem.Margin = New Padding(0, INIFile.ToolStripPadding, 0, INIFile.ToolStripPadding)
				' Tag holds the abbreviation stored in CurrentBible, while the menu text shows the
				' description.
				tmnuItem.Tag = BibleAbbreviation(lngLoop)
				If BibleAbbreviation(lngLoop) = CurrentBible Then
					tmnuItem.Checked = True
				End If
				AddHandler tmnuItem.Click, AddressOf mnuBibleListItem_Click
				cboBibleList.DropDownItems.Add(tmnuItem)
			Next

			' Select a default Bible if none is set
			If CurrentBible = "" Then
				' With no Bible chosen, the last one in Bibles becomes the default.
				SetCurrentBibleIndex(Bibles.Count - 1)
			End If
			cboBibleList.Text = CurrentBible

		End If

	End Sub

	Private Sub mnuBibleListItem_Click(ByVal sender As Object, ByVal e As EventArgs)
		Dim tmnuItem As ToolStripMenuItem

		' Clear all preceding menu items
		For Each tmnuItem In cboBibleList.DropDownItems
			' The loop variable is typed ToolStripMenuItem, so the dropdown may hold only menu
			' items. Unticking all of them keeps a single Bible ticked.
			tmnuItem.Checked = False
		Next

		' Select the new item and action
		CType(sender, ToolStripMenuItem).Checked = True
		CurrentBible = CType(sender, ToolStripMenuItem).Tag.ToString
		cboBibleList.Text = CurrentBible

	End Sub

	' Produce a static report of the database, save to text file and display
	Private Sub mnuAdminDBReport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAdminDBReport.Click
		Dim tblnState As String
		tblnState = lblStatus.Text
		lblStatus.Text = "Building report. Please wait..."
		' Lets the status text repaint before DBReport holds the UI thread. The previous status is
		' restored afterwards.
		Application.DoEvents()
		DBReport()
		lblStatus.Text = tblnState
	End Sub

	Private Sub mnuAdminTests_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAdminTests.Click
		Dim tfrmTests As New frmTests
		AddHandler tfrmTests.TestCompleted, AddressOf TestsCompleted
		tfrmTests.Show()
	End Sub

	Private Sub TestsCompleted(ByVal sender As Object)

		' Once all scripts are completed, reset the DB connection
		RemoveHandler CType(sender, frmTests).TestCompleted, AddressOf TestsCompleted
		InitialiseDatabaseConnection()
		System.GC.Collect()
	End Sub

	Private Sub mnuAdminQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAdminQuery.Click
		frmQuery.Show()
	End Sub

	Private Sub mnuViewRostersMaintenance_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewRostersMaintenance.Click
		frmRosters.Show()
	End Sub

	' Set the menu status once the form has completed
	Public Sub RosterMaintenanceCompleted()
		PopulateRosterMenu()
	End Sub

	Private Sub cmdMeetingSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMeetingItemsSave.Click, cmdMeetingTeamSave.Click
		mfrmMeeting.cmdMeetingSave.PerformClick()
	End Sub

	Private Sub InitialiseBibleSystem()
		Dim tctlTextBoxPlus As ctlTextBoxPlus

		If BiblesPresent Then
			PopulateBibleList()

			' The Bible Reference drop down buttons
			cboBibleList.Visible = True
			mfrmSong.cmdSongReference.Visible = True
			mfrmMeeting.cmdMeetingReference.Visible = True

			' Adjust the song title to fit in the bible button next to it
			tctlTextBoxPlus = mfrmSong.txtReference
			' Each run narrows the box again, so this must run only once per form. Example: a
			' 24-pixel button makes the box 27 pixels narrower.
			tctlTextBoxPlus.Width -= mfrmSong.cmdSongReference.Width + 3

			' Adjust the meeting title to fit in the button next to it
			tctlTextBoxPlus = mfrmMeeting.txtBibleReference
			tctlTextBoxPlus.Width -= mfrmMeeting.cmdMeetingReference.Width + 3

		End If
	End Sub

	Friend Sub InitialiseDatabaseConnection()

		' Clear all form data (to avoid saving it between DB change)
		ClearAllFormData()

		' Connect to the database
		DBConnect(True)

		' Should the DB set on the form change if the sync DB is open
		SetSyncDB()

		' Reset the DB lists
		ResetLists()

		' Store the unspecified list type
		mlngUnspecifiedType = GetUnspecifiedItemTypeID()

		' Set the start values for defaults
		InitDefaults()
		PopulateRecentFiles()

		' Store the group values for each item
		UpdateItemGroupMenus(ListTypes.SongList)
		UpdateItemGroupMenus(ListTypes.MeetingList)
		UpdateItemGroupMenus(ListTypes.ContactList)
		UpdateItemGroupMenus(ListTypes.ResourceList)

		' Set the roster section of the view menu
		PopulateRosterMenu()

		' Populate the lists
		ctlMeetingControl.ListType = ListTypes.MeetingList
		ctlMeetingControl.List.RecordList = gcMeetingList
		ctlMeetingControl.List.LoadData()
		ctlMeetingControl.List.PopupType = 1

		ctlContactControl.ListType = ListTypes.ContactList
		ctlContactControl.List.RecordList = gcContactList
		ctlContactControl.List.LoadData()
		ctlContactControl.List.PopupType = 1

		ctlResourceControl.ListType = ListTypes.ResourceList
		ctlResourceControl.List.RecordList = gcResourceList
		ctlResourceControl.List.LoadData()
		ctlResourceControl.List.PopupType = 1

		ctlSongControl.ListType = ListTypes.SongList
		ctlSongControl.List.RecordList = gcSongList
		ctlSongControl.List.LoadData()
		ctlSongControl.List.PopupType = 1

	End Sub

	' Open and close the meetings item panel
	Private Sub lblMeetingTitle1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblMeetingTitle1.Click
		' The collapsed height, label height plus 1, is the only state test. Any other height
		' counts as expanded, and Tag records True for expanded.
		If pnlMeetingNewItems.Height = lblMeetingTitle1.Height + 1 Then
			pnlMeetingNewItems.Height = txtItem.Top + txtItem.Height + 3
			CType(sender, Label).Image = imlGlyphs.Images(2)
			CType(sender, Label).Tag = True
		Else
			pnlMeetingNewItems.Height = lblMeetingTitle1.Height + 1
			CType(sender, Label).Image = imlGlyphs.Images(3)
			CType(sender, Label).Tag = False
		End If
	End Sub

	' Add a new item to the meeting item control
	Private Sub cmdAddItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAddItem.Click
		ErrorProvider1.Clear()
		' A MeetingID of 0 means the meeting has no record yet. The error icon appears instead of
		' adding, and with no item type selected nothing happens at all.
		If mfrmMeeting.MeetingID = 0 Then

			' The meeting has not been saved, so ask user to save it
			ErrorProvider1.SetError(cmdAddItem, "The meeting has not been saved. Please saved the meeting before adding items to the order of service.")
			ErrorProvider1.SetIconAlignment(cmdAddItem, ErrorIconAlignment.MiddleLeft)
		ElseIf cboItemType.SelectedIndex <> -1 Then
			Dim tstrHeading As String
			Dim tstrTime As String
			Dim tstrDescription As String
			Dim tcItem As clsListItemEnhanced

			' Get the item timing (if present)
			tstrTime = GetItemTiming(CType(cboItemType.SelectedItem, clsListItem).IntegerValue)
			tstrDescription = txtItem.Text

			' Format the item description
			tcItem = New clsListItemEnhanced
			tstrHeading = cboItemType.SelectedItem.ToString & ": "
			' The heading includes the trailing ": ", so this matches only the item type named
			' exactly "Reading".
			If tstrHeading = "Reading: " Then
				ExtractReferences(tstrDescription)

				' Validate references
				If ReferenceErrors Then
					MessageBox.Show("Errors were found in the Bible reference. " & _
						"Either the book name is unclear, or the chapter and verses specified do not match " & _
						"any chapters or verses in the Bible." & System.Environment.NewLine & System.Environment.NewLine & _
						"Please check the Bible reference before attempting to add it.", _
						"Reference Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
			End If

			tcItem.Enhanced = cmdEnhanced.Checked
			If tstrTime <> "" Then
				tcItem.Time = tstrTime
			End If
			tcItem.Value = CType(cboItemType.SelectedItem, clsListItem).Value

			' Blank out the description text if set
			If tstrHeading.StartsWith("(") Then
				tstrHeading = ""
			End If

			If cboItemType.Text = "PowerPoint" Or cboItemType.Text = "Media" Then

				' Now add the media positions if available
				Dim tstrPoints() As String = txtItem.Tag.ToString().Split("|"c)
				' Example: "C:\Media\intro.mp4" gives File "intro.mp4" and Path "C:\Media".
				tcItem.File = Path.GetFileName(tstrDescription)
				tcItem.Path = Path.GetDirectoryName(tstrDescription)
				If tstrPoints(0).Trim <> "" Then
					tcItem.StartPoint = ValInt(tstrPoints(0))
				End If
				If tstrPoints.Length > 1 Then
					If tstrPoints(1).Trim <> "" Then tcItem.EndPoint = ValInt(tstrPoints(1))
				End If
				If tstrPoints.Length > 2 Then
					If tstrPoints(2).Trim <> "" Then tcItem.Volume = ValInt(tstrPoints(2))
				End If
			End If

			If cboItemType.Text = "Custom Message" Then
				' Needs an entry selected in cboCustomMessages. Its text, not txtItem, becomes the
				' description.
				If cboCustomMessages.SelectedItem Is Nothing Then Exit Sub
				tcItem.ID = CType(cboCustomMessages.SelectedItem, clsListItem).IntegerValue
				tstrDescription = cboCustomMessages.Text
			End If

			' Add the new value into the list
			tcItem.DisplayText = tstrHeading & tstrDescription
			lstMeetingItems.Items.Add(tcItem)
			lstMeetingItems.SelectedIndex = lstMeetingItems.Items.Count - 1

			' Clear the text items
			txtItem.Text = ""
			If cboItemType.Text = "PowerPoint" Or cboItemType.Text = "Media" Then cboItemType.SelectedIndex = -1

		End If
	End Sub

	Private Sub cboItemType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboItemType.SelectedIndexChanged

		' Don't respond if updating due to file select
		If mblnUpdating Then Exit Sub

		Select Case cboItemType.Text
			Case "Custom Message"

				' Show the custom messages drop down and hide the other field (uncheck the Bible check)
				txtItem.Visible = False
				txtItem.BibleReference = False
				cboCustomMessages.Visible = True

			Case "PowerPoint", "Media"

				' Hide custom messages, show file select
				txtItem.Visible = True
				txtItem.BibleReference = False
				cboCustomMessages.Visible = False
				Using tfrmSelectMedia As New frmSelectMedia
					If cboItemType.Text = "Media" Then
						tfrmSelectMedia.FilterIndex = 4
					End If
					If cboItemType.Text = "PowerPoint" Then
						tfrmSelectMedia.FilterIndex = 3
					End If
					If tfrmSelectMedia.ShowDialog() = Windows.Forms.DialogResult.OK Then
						mblnUpdating = True
						txtItem.Enabled = False
						txtItem.Text = tfrmSelectMedia.Filename

						' Adjust the type if necessary to media or powerpoint
						If txtItem.Text.ToLowerInvariant().Contains(".ppt") And cboItemType.Text <> "PowerPoint" Then
							cboItemType.Text = "PowerPoint"
						End If
						If Not txtItem.Text.ToLowerInvariant().Contains(".ppt") And cboItemType.Text = "PowerPoint" Then
							cboItemType.Text = "Media"
						End If

						' Store the points in the tag - format should be startpoint|endpoint|volume
						txtItem.Tag = tfrmSelectMedia.StartPoint.ToString & "|" & tfrmSelectMedia.EndPoint.ToString

						' Complete the function by adding the item
						cmdAddItem_Click(sender, e)
						mblnUpdating = False
					Else

						' Clean up and reset combo as no value was selected
						tfrmSelectMedia.Dispose()
						' mblnUpdating is set before the reset so the SelectedIndexChanged raised
						' here returns at the guard.
						cboItemType.SelectedIndex = -1
						mblnUpdating = False
						Exit Sub
					End If
				End Using

			Case "Reading"

				txtItem.BibleReference = True

			Case Else

				' Hide custom messages, disable file panel
				txtItem.Visible = True
				cboCustomMessages.Visible = False
				txtItem.Enabled = True
				mblnUpdating = False
				txtItem.BibleReference = False

		End Select
		txtItem.Focus()

	End Sub

	' Release any data held within the form
	Private Sub ClearAllFormData()
		' Clears the system clipboard so items copied from the previous database cannot be pasted
		' into the next.
		Clipboard.Clear()

		' Clear selections from each list
		ctlSongControl.List.SelectedIndex = -1
		ctlMeetingControl.List.SelectedIndex = -1
		ctlContactControl.List.SelectedIndex = -1
		ctlResourceControl.List.SelectedIndex = -1

		' Clear the meeting, resource and group structures
		mfrmMeeting?.ClearCopy()
		mfrmResource?.ClearCopy()
		mfrmContact?.ClearCopy()

		' Clear the details on the screen
		lblMeetingTitle1.Text = ""
		lblMeetingTitle2.Text = ""
	End Sub

	Public Sub SetSyncDB()
		' Setup and the sync menu are mutually exclusive: once sync is configured only the sync
		' menu and indicator show.
		If INIFile.SyncDBSettings.SyncDB Then

			' Don't show the open button and show the indicator
			lblSyncDB.Visible = True
			mnuFileSyncSetup.Visible = False
			mnuFileSync.Visible = True
		Else

			' Show the open button and don't show the indicator
			lblSyncDB.Visible = False
			mnuFileSyncSetup.Visible = True
			mnuFileSync.Visible = False
		End If
	End Sub

	' Configure the sync DB
	Private Sub mnuFileSyncOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileSyncOptions.Click
		Using tfrm As New frmSyncOptions
			tfrm.ShowDialog()
		End Using
	End Sub

	' Sync DB again (if we're running a second sync DB configuration)
	Private Sub mnuFileSyncProcess_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileSyncProcess.Click
		Dim tblnResult As Boolean = False

		' Make sure the sync DB folder is set - request if not
		If INIFile.SyncDBSettings.SyncDBFolder = "" Then
			MessageBox.Show("The synchronisation folder is not set for this database. " & _
				"Click OK to set the sync folder.", "Sync folder not set", _
				MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Using tfrmSyncOptions As New frmSyncOptions
				tfrmSyncOptions.SyncFolderOnly = True
				If tfrmSyncOptions.ShowDialog <> Windows.Forms.DialogResult.OK Then
					MessageBox.Show("The sync folder is not set. " & _
						"Synchronisation processing cannot continue.", "Sync folder not set", _
						MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
			End Using
		End If

		' Request save of song documents
		If mfrmSong.SongControls.SaveRequired Then
			' A False result while a save is still required is taken as a cancel, and the whole
			' sync stops. A False result once nothing needs saving lets the sync go on. The same
			' rule repeats for each of the four forms.
			tblnResult = mfrmSong.SongControls.ConfirmSave(True)
			If Not tblnResult And mfrmSong.SongControls.SaveRequired Then Exit Sub
			If tblnResult Then mfrmSong.UpdateSongDetails(False)
		End If

		' Request save of meetings document
		If mfrmMeeting.MeetingControls.SaveRequired Then
			tblnResult = mfrmMeeting.MeetingControls.ConfirmSave(True)
			If Not tblnResult And mfrmMeeting.MeetingControls.SaveRequired Then Exit Sub
			If tblnResult Then mfrmMeeting.UpdateMeetingDetails(False)
		End If

		' Request save of contacts document
		If mfrmContact.ContactControls.SaveRequired Then
			tblnResult = mfrmContact.ContactControls.ConfirmSave(True)
			If Not tblnResult And mfrmContact.ContactControls.SaveRequired Then Exit Sub
			If tblnResult Then mfrmContact.UpdateContactDetails(False)
		End If

		' Request save of resources document
		If mfrmResource.ResourceControls.SaveRequired Then
			tblnResult = mfrmResource.ResourceControls.ConfirmSave(True)
			If Not tblnResult And mfrmResource.ResourceControls.SaveRequired Then Exit Sub
			If tblnResult Then mfrmResource.UpdateResourceDetails(False)
		End If

		' Call up the form
		Using tfrmSyncProcess As New frmSyncProcess
			If tfrmSyncProcess.ShowDialog = Windows.Forms.DialogResult.OK Then

				' Database options have changed
				InitialiseDatabaseConnection()

			End If
		End Using

	End Sub

	' Configure the sync DB
	Private Sub mnuFileSyncSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileSyncSetup.Click
		Using tfrmSyncSetup As New frmSyncSetup
			If tfrmSyncSetup.ShowDialog = Windows.Forms.DialogResult.OK Then

				' Disconnect the database (to release file locks)
				DBConnect(False)

				' Reconnect to the database
				DBConnect(True)

				' Database options have changed
				' Once completed reset the database configuration
				InitialiseDatabaseConnection()

			End If
		End Using

	End Sub

	' User double-clicked on the sync indicator - this is a shortcut to the process option
	Private Sub lblSyncDB_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lblSyncDB.DoubleClick
		mnuFileSyncProcess.PerformClick()
	End Sub

	Private Sub cmdTemplate_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTemplate.ButtonClick, mnuTemplateSave.Click
		Dim tcMeeting As New clsMeeting
		Dim tintLoop As Integer
		Dim tcItem As clsListItemEnhanced

		' Requires a meeting type to be selected. A Nothing SelectedItem fails on the IntegerValue
		' read.
		tcMeeting.LoadTemplate(CType(mfrmMeeting.cboMeetingType.SelectedItem, clsListItem).IntegerValue)

		' Set the properties
		tcMeeting.MeetingTypeID = CType(mfrmMeeting.cboMeetingType.SelectedItem, clsListItem).IntegerValue
		tcMeeting.Description = "Meeting Template"
		tcMeeting.EnhancedMeeting = cmdEnhanced.Checked

		' Clear any items already in the meeting
		tcMeeting.MeetingItems.Clear()

		' Now loop round each item, and add to the record
		For tintLoop = 0 To lstMeetingItems.Items.Count - 1
			tcItem = CType(lstMeetingItems.Items(tintLoop), clsListItemEnhanced)
			' Only songs and custom messages keep a record ID, as in the meeting's own save. Every
			' other item is stored with ID 0.
			tcMeeting.AddItem(tcItem.DisplayText, IIf(tcItem.IntegerValue = 1 OrElse GetItemType(tcItem.IntegerValue) = "Custom Message", tcItem.ID, 0), _
				tcItem.IntegerValue, tcItem.Time, tcItem.Notes, Path.Combine(tcItem.Path, tcItem.File), _
				tcItem.StartPoint, tcItem.EndPoint)
		Next

		' Save the meeting
		tcMeeting.SaveRecord()
		If Not gblnSuppressMessages Then
			MessageBox.Show("Meeting template saved.", "Template saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub

	' Clear the template
	Private Sub mnuTemplateClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTemplateClear.Click
		Dim tcMeeting As New clsMeeting
		If tcMeeting.LoadTemplate(CType(mfrmMeeting.cboMeetingType.SelectedItem, clsListItem).IntegerValue) Then
			tcMeeting.DeleteRecord(tcMeeting.MeetingID, True)
		End If
		' This message appears even when no template existed for the type.
		MessageBox.Show("The template has been cleared", "Template cleared", MessageBoxButtons.OK, MessageBoxIcon.Information)
	End Sub

	Private Sub cmdTemplate_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTemplate.DropDownOpening
		' Re-evaluated each time the menu opens, so Clear is enabled only while the selected type
		' has a template.
		mnuTemplateClear.Enabled = DoesTemplateExist(CType(mfrmMeeting.cboMeetingType.SelectedItem, clsListItem).IntegerValue)
	End Sub

End Class
