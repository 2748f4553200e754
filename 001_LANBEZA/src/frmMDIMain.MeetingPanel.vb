' Runs the list panels and the meeting details panel of the main window. Selection changes from
' the song, meeting, contact and resource lists go to the matching detail form, which can first
' prompt to save pending edits. Record counts, messages and search state from those lists update
' the status text, the reset menu and the per-list search settings in INIFile. The meeting team
' and meeting item lists support delete, clear and move up or down from buttons and keys, and
' their buttons are enabled only while the list has items. In enhanced mode, time and notes labels
' sit over the selected item and open inline editors; committed edits set the meeting's
' SaveRequired flag and recompute the total time.
Partial Public Class frmMDIMain
    Inherits frmBaseForm

#Region "Events"

    ''' <summary>
    ''' One handler serves all four list controls, and the sender's ListType picks the branch. Each
    ''' branch follows the same pattern: ask about unsaved edits on a stored record (ID not 0), then
    ''' either clear the detail form or show the newly selected record.
    ''' </summary>
    Private Sub ctlListControl_ListItemChanged(ByVal sender As Object, ByVal pintIndex As Integer) Handles ctlSongControl.ListItemChanged, ctlMeetingControl.ListItemChanged, ctlContactControl.ListItemChanged, ctlResourceControl.ListItemChanged
        Select Case DirectCast(sender, ctlListControl).ListType

            Case ListTypes.SongList
                ' The prompt is skipped when the ID is 0, so edits on a record that has no ID are
                ' never offered for saving here.
                If mfrmSong.SongControls.SaveRequired And mfrmSong.SongID <> 0 Then
                    If mfrmSong.SongControls.ConfirmSave = True Then
                        ' After a confirmed save the list selection is set back to the index that
                        ' raised the event, so the user lands on the row they picked.
                        mfrmSong.UpdateSongDetails(True)
                        ctlSongControl.List.SelectedIndex = pintIndex
                    End If
                End If
                ' The song branch tests the index passed with the event, while the other three
                ' branches read the list's current SelectedIndex after any save.
                If pintIndex = -1 Then
                    ' With no selection the form is emptied and locked, its ID reset to 0 and
                    ' SaveRequired cleared, so the next selection change does not prompt for a
                    ' save.
                    mfrmSong.SongControls.ClearControls()
                    mfrmSong.SongControls.DisableControls()
                    mfrmSong.SongID = 0
                    mfrmSong.SetSongToolbar()
                    mfrmSong.SongControls.SaveRequired = False
                Else
                    mfrmSong.DisplaySongDetails()
                End If

            Case ListTypes.MeetingList
                If mfrmMeeting.MeetingControls.SaveRequired And mfrmMeeting.MeetingID <> 0 Then
                    If mfrmMeeting.MeetingControls.ConfirmSave = True Then
                        mfrmMeeting.UpdateMeetingDetails(True)
                        ctlMeetingControl.List.SelectedIndex = pintIndex
                    End If
                End If
                If ctlMeetingControl.List.SelectedIndex = -1 Then
                    mfrmMeeting.MeetingControls.ClearControls()
                    mfrmMeeting.MeetingControls.DisableControls()
                    mfrmMeeting.MeetingControls.SaveRequired = False
                    mfrmMeeting.MeetingID = 0
                    mfrmMeeting.SetMeetingToolbar()
                Else
                    mfrmMeeting.DisplayMeetingDetails()
                End If

            Case ListTypes.ContactList
                If mfrmContact.ContactControls.SaveRequired And mfrmContact.ContactID <> 0 Then
                    If mfrmContact.ContactControls.ConfirmSave = True Then
                        mfrmContact.UpdateContactDetails(True)
                        ctlContactControl.List.SelectedIndex = pintIndex
                    End If
                End If
                If ctlContactControl.List.SelectedIndex = -1 Then
                    mfrmContact.ContactControls.ClearControls()
                    mfrmContact.ContactControls.DisableControls()
                    mfrmContact.ContactControls.SaveRequired = False
                    mfrmContact.ContactID = 0
                    mfrmContact.SetContactToolbar()
                Else
                    mfrmContact.DisplayContactDetails()
                End If

            Case ListTypes.ResourceList
                If mfrmResource.ResourceControls.SaveRequired And mfrmResource.ResourceID <> 0 Then
                    If mfrmResource.ResourceControls.ConfirmSave = True Then
                        mfrmResource.UpdateResourceDetails(True)
                        ctlResourceControl.List.SelectedIndex = pintIndex
                    End If
                End If
                If ctlResourceControl.List.SelectedIndex = -1 Then
                    mfrmResource.ResourceControls.ClearControls()
                    mfrmResource.ResourceControls.DisableControls()
                    mfrmResource.ResourceControls.SaveRequired = False
                    mfrmResource.ResourceID = 0
                    mfrmResource.SetResourceToolbar()
                Else
                    mfrmResource.DisplayResourceDetails()
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Shows the record count only for the list whose section is selected, so a count change in a
    ''' hidden list leaves the status text alone.
    ''' </summary>
    Private Sub ListRecordCountChanged(ByVal sender As Object, ByVal RecCount As Integer) Handles ctlSongControl.ListRecordCountChanged, ctlMeetingControl.ListRecordCountChanged, ctlContactControl.ListRecordCountChanged, ctlResourceControl.ListRecordCountChanged
        Dim UpdateStatus As Boolean = False
        ' Matching is by the control's Name string, so renaming a list control means changing the
        ' Case labels too.
        Select Case DirectCast(sender, ctlListControl).Name
            Case "ctlSongControl"
                If mintSelectedSection = ListTypes.SongList Then
                    UpdateStatus = True
                End If
            Case "ctlMeetingControl"
                If mintSelectedSection = ListTypes.MeetingList Then
                    UpdateStatus = True
                End If
            Case "ctlContactControl"
                If mintSelectedSection = ListTypes.ContactList Then
                    UpdateStatus = True
                End If
            Case "ctlResourceControl"
                If mintSelectedSection = ListTypes.ResourceList Then
                    UpdateStatus = True
                End If
        End Select
        If UpdateStatus Then
            lblStatus.Text = RecCount & " records"
        End If
    End Sub

    ''' <summary>
    ''' Any of the four list controls can write straight into the status label, and it overwrites
    ''' whatever count was shown there.
    ''' </summary>
    Private Sub ctlListControl_Message(ByVal pstrText As String) Handles ctlSongControl.Message, ctlMeetingControl.Message, ctlContactControl.Message, ctlResourceControl.Message
        lblStatus.Text = pstrText
    End Sub

    ''' <summary>
    ''' Although named for the song control, this handler is wired to all four lists, so the Reset
    ''' menu follows whichever list last reported its search state.
    ''' </summary>
    Private Sub ctlSongControl_SearchIsActive(ByVal sender As Object, ByVal pblnValue As Boolean) Handles ctlSongControl.SearchIsActive, ctlMeetingControl.SearchIsActive, ctlContactControl.SearchIsActive, ctlResourceControl.SearchIsActive
        mnuViewReset.Enabled = pblnValue
    End Sub

    ''' <summary>
    ''' Stores the chosen simple-search field separately for each list type, so each list restores
    ''' its own field from INIFile.
    ''' </summary>
    Private Sub ctlListControl_SimpleSearchFieldChanged(ByVal sender As Object, ByVal pstrField As String) Handles ctlSongControl.SimpleSearchFieldChanged, ctlMeetingControl.SimpleSearchFieldChanged, ctlContactControl.SimpleSearchFieldChanged, ctlResourceControl.SimpleSearchFieldChanged
        Select Case DirectCast(sender, ctlListControl).ListType
            Case ListTypes.SongList
                INIFile.SongSimpleSearchField = pstrField
            Case ListTypes.MeetingList
                INIFile.MeetingSimpleSearchField = pstrField
            Case ListTypes.ContactList
                INIFile.ContactSimpleSearchField = pstrField
            Case ListTypes.ResourceList
                INIFile.ResourceSimpleSearchField = pstrField
        End Select
    End Sub

    ''' <summary>
    ''' Each call flips the hidden state, so two calls return the panel and splitter to where they
    ''' started.
    ''' </summary>
    Public Sub ShowHideMeetingDetails()
        mblnMeetingDetailsHidden = Not mblnMeetingDetailsHidden
        Splitter2.Visible = Not mblnMeetingDetailsHidden
        pnlMeetingDetails.Visible = Not mblnMeetingDetailsHidden

        ' The song, contact and resource forms each show a toggle label; all three get glyph 1
        ' while the details are hidden and glyph 0 while they are shown, so they stay in step.
        If mblnMeetingDetailsHidden Then
            mfrmSong.lblHideMeetingDetails.Image = imlGlyphs.Images.Item(1)
            mfrmContact.lblHideMeetingDetails2.Image = imlGlyphs.Images.Item(1)
            mfrmResource.lblHideMeetingDetails3.Image = imlGlyphs.Images.Item(1)
        Else
            mfrmSong.lblHideMeetingDetails.Image = imlGlyphs.Images.Item(0)
            mfrmContact.lblHideMeetingDetails2.Image = imlGlyphs.Images.Item(0)
            mfrmResource.lblHideMeetingDetails3.Image = imlGlyphs.Images.Item(0)
        End If
    End Sub

    ''' <summary>
    ''' Keeps a selection after deletion. Deleting the last of three items (index 2) leaves two, so
    ''' 1 is selected; deleting the only item gives -1, which clears the selection.
    ''' </summary>
    Private Sub cmdDeleteTeamMember_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDeleteTeamMember.Click
        Dim lngDeleteIndex As Integer

        If lstMeetingTeam.SelectedIndex <> -1 Then
            lngDeleteIndex = lstMeetingTeam.SelectedIndex
            lstMeetingTeam.Items.RemoveAt(lngDeleteIndex)
            If lstMeetingTeam.Items.Count - 1 < lngDeleteIndex Then
                lngDeleteIndex -= 1
            End If
            lstMeetingTeam.SelectedIndex = lngDeleteIndex
        End If
    End Sub

    Private Sub cmdClearTeamList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClearTeamList.Click
        If lstMeetingTeam.Items.Count <> 0 Then
            lstMeetingTeam.Items.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Moving an item is done by removing it and inserting it one slot higher, then reselecting it
    ''' so repeated presses keep moving the same item. The top item is left in place.
    ''' </summary>
    Private Sub cmdMoveTeamMemberUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMoveTeamMemberUp.Click
        Dim lobjItem As clsListItem
        Dim lngTempIndex As Integer

        If lstMeetingTeam.SelectedIndex <> -1 Then
            If lstMeetingTeam.SelectedIndex <> 0 Then
                lobjItem = lstMeetingTeam.SelectedItem
                lngTempIndex = lstMeetingTeam.SelectedIndex
                lstMeetingTeam.Items.RemoveAt(lngTempIndex)
                lstMeetingTeam.Items.Insert(lngTempIndex - 1, lobjItem)
                lstMeetingTeam.SelectedIndex = lngTempIndex - 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the move-up handler; the bottom item (index Count - 1) is left in place.
    ''' </summary>
    Private Sub cmdMoveTeamMemberDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMoveTeamMemberDown.Click
        Dim lobjItem As clsListItem
        Dim lngTempIndex As Integer

        If lstMeetingTeam.SelectedIndex <> -1 Then
            If lstMeetingTeam.SelectedIndex <> lstMeetingTeam.Items.Count - 1 Then
                lobjItem = lstMeetingTeam.SelectedItem
                lngTempIndex = lstMeetingTeam.SelectedIndex
                lstMeetingTeam.Items.RemoveAt(lngTempIndex)
                lstMeetingTeam.Items.Insert(lngTempIndex + 1, lobjItem)
                lstMeetingTeam.SelectedIndex = lngTempIndex + 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans the whole team list for an item whose IntegerValue matches the contact ID; an empty
    ''' list returns False.
    ''' </summary>
    Public Function ContactInTeam(ByVal pintContactID As Integer) As Boolean
        Dim lngCount As Integer
        Dim lblnValue As Boolean = False

        For lngCount = 0 To lstMeetingTeam.Items.Count - 1
            If DirectCast(lstMeetingTeam.Items.Item(lngCount), clsListItem).IntegerValue = pintContactID Then
                lblnValue = True
            End If
        Next
        ContactInTeam = lblnValue
    End Function

    ''' <summary>
    ''' Removes every team entry for the contact, including duplicates. SaveRequired is read before
    ''' and written back after, so the removal by itself leaves the meeting's save state unchanged.
    ''' </summary>
    Public Sub ClearContactFromTeam(ByVal pintContactID As Integer)
        Dim lngCount As Integer
        Dim lblnRequired As Boolean

        lblnRequired = mfrmMeeting.MeetingControls.SaveRequired
        ' The loop runs backwards so a RemoveAt only shifts items that have already been checked.
        For lngCount = lstMeetingTeam.Items.Count - 1 To 0 Step -1
            If DirectCast(lstMeetingTeam.Items.Item(lngCount), clsListItem).IntegerValue = pintContactID Then
                lstMeetingTeam.Items.RemoveAt(lngCount)
            End If
        Next
        mfrmMeeting.MeetingControls.SaveRequired = lblnRequired
    End Sub

    ''' <summary>
    ''' Only items whose Value is "1" are checked against the song ID; items of other kinds with the
    ''' same ID are ignored.
    ''' </summary>
    Public Function SongInItems(ByVal pintSongID As Integer) As Boolean
        Dim lngCount As Integer
        Dim lblnValue As Boolean = False

        For lngCount = lstMeetingItems.Items.Count - 1 To 0 Step -1
            If DirectCast(lstMeetingItems.Items.Item(lngCount), clsListItemEnhanced).Value = "1" Then
                If DirectCast(lstMeetingItems.Items.Item(lngCount), clsListItemEnhanced).ID = pintSongID Then
                    lblnValue = True
                End If
            End If
        Next
        SongInItems = lblnValue
    End Function

    ''' <summary>
    ''' Same backward removal and SaveRequired restore as ClearContactFromTeam, applied to song
    ''' items (Value "1") with the given ID.
    ''' </summary>
    Public Sub ClearSongInItems(ByVal pintSongID As Integer)
        Dim lngCount As Integer
        Dim lblnRequired As Boolean

        lblnRequired = mfrmMeeting.MeetingControls.SaveRequired
        For lngCount = lstMeetingItems.Items.Count - 1 To 0 Step -1
            If DirectCast(lstMeetingItems.Items.Item(lngCount), clsListItemEnhanced).Value = "1" Then
                If DirectCast(lstMeetingItems.Items.Item(lngCount), clsListItemEnhanced).ID = pintSongID Then
                    lstMeetingItems.Items.RemoveAt(lngCount)
                End If
            End If
        Next
        mfrmMeeting.MeetingControls.SaveRequired = lblnRequired
    End Sub

    ''' <summary>
    ''' The inline editors are hidden before the item is removed so none stays open over a row that
    ''' no longer holds its item. The reselect rule is the same as for team members.
    ''' </summary>
    Private Sub cmdDeleteItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDeleteItem.Click
        Dim lngDeleteIndex As Integer
        If lstMeetingItems.SelectedIndex <> -1 Then
            lngDeleteIndex = lstMeetingItems.SelectedIndex
            txtItemEdit.Visible = False
            tsMeetingItem.Visible = False
            txtItemNotes.Visible = False
            lstMeetingItems.Items.RemoveAt(lngDeleteIndex)
            If lstMeetingItems.Items.Count - 1 < lngDeleteIndex Then
                lngDeleteIndex -= 1
            End If
            lstMeetingItems.SelectedIndex = lngDeleteIndex
        End If
    End Sub

    Private Sub cmdClearItems_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClearItems.Click
        txtItemEdit.Visible = False
        tsMeetingItem.Visible = False
        txtItemNotes.Visible = False
        lstMeetingItems.Items.Clear()
    End Sub

    ''' <summary>
    ''' Editors are hidden before the move because they are placed at the old row's position and
    ''' would end up over a different item.
    ''' </summary>
    Private Sub cmdMoveItemUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMoveItemUp.Click
        Dim lobjText As clsListItem
        Dim lngTempIndex As Integer

        If lstMeetingItems.SelectedIndex <> -1 Then
            If lstMeetingItems.SelectedIndex <> 0 Then
                txtItemEdit.Visible = False
                tsMeetingItem.Visible = False
                txtItemNotes.Visible = False
                lobjText = lstMeetingItems.SelectedItem
                lngTempIndex = lstMeetingItems.SelectedIndex
                lstMeetingItems.Items.RemoveAt(lngTempIndex)
                lstMeetingItems.Items.Insert(lngTempIndex - 1, lobjText)
                lstMeetingItems.SelectedIndex = lngTempIndex - 1
            End If
        End If
    End Sub

    Private Sub cmdMoveItemDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMoveItemDown.Click
        Dim lobjText As clsListItem
        Dim lngTempIndex As Integer

        If lstMeetingItems.SelectedIndex <> -1 Then
            If lstMeetingItems.SelectedIndex <> lstMeetingItems.Items.Count - 1 Then
                txtItemEdit.Visible = False
                tsMeetingItem.Visible = False
                txtItemNotes.Visible = False
                lobjText = DirectCast(lstMeetingItems.SelectedItem, clsListItemEnhanced)
                lngTempIndex = lstMeetingItems.SelectedIndex
                lstMeetingItems.Items.RemoveAt(lngTempIndex)
                lstMeetingItems.Items.Insert(lngTempIndex + 1, lobjText)
                lstMeetingItems.SelectedIndex = lngTempIndex + 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every team-list command, bookmarking included, needs at least one item, so all of them
    ''' follow whether the list is empty.
    ''' </summary>
    Private Sub lstMeetingTeam_ItemsChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstMeetingTeam.ItemsChanged
        If lstMeetingTeam.Items.Count > 0 Then
            cmdDeleteTeamMember.Enabled = True
            cmdClearTeamList.Enabled = True
            cmdMoveTeamMemberDown.Enabled = True
            cmdMoveTeamMemberUp.Enabled = True
            cmdBookmarkContacts.Enabled = True
        Else
            cmdDeleteTeamMember.Enabled = False
            cmdClearTeamList.Enabled = False
            cmdMoveTeamMemberDown.Enabled = False
            cmdMoveTeamMemberUp.Enabled = False
            cmdBookmarkContacts.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Delete and Backspace go through the delete button. Up or Down with exactly one of Alt, Shift
    ''' or Control moves the item; combined modifiers do not match. The key is suppressed so the
    ''' selection does not also step.
    ''' </summary>
    Private Sub lstMeetingTeam_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lstMeetingTeam.KeyDown
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
            cmdDeleteTeamMember.PerformClick()
        End If

        If e.KeyCode = Keys.Up And (e.Modifiers = Keys.Alt Or e.Modifiers = Keys.Shift Or e.Modifiers = Keys.Control) Then
            cmdMoveTeamMemberUp.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        End If

        If e.KeyCode = Keys.Down And (e.Modifiers = Keys.Alt Or e.Modifiers = Keys.Shift Or e.Modifiers = Keys.Control) Then
            cmdMoveTeamMemberDown.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless enhanced mode is on. Adds up the hour, minute and second fields of every
    ''' item's time, then carries the overflow. For example, 00:45:30 plus 00:20:40 gives 0 h 65 m
    ''' 70 s, then 0 h 66 m 10 s, then 01:06:10.
    ''' </summary>
    Public Sub CalculateTotalTime()
        Dim lngCount As Integer
        Dim lstrTime As String
        Dim lintHours As Integer
        Dim lintMinutes As Integer
        Dim lintSeconds As Integer
        Dim lintTotalHours As Integer = 0
        Dim lintTotalMinutes As Integer = 0
        Dim lintTotalSeconds As Integer = 0

        If cmdEnhanced.Checked Then
            For lngCount = 0 To lstMeetingItems.Items.Count - 1
                lstrTime = DirectCast(lstMeetingItems.Items.Item(lngCount), clsListItemEnhanced).Time
                ' Items with an empty time, or a time without a colon, add nothing to the total.
                If lstrTime.Length <> 0 And lstrTime.Contains(":") Then
                    lintHours = ValInt((lstrTime.Split(CChar(":"))(0)))
                    lintMinutes = ValInt((lstrTime.Split(CChar(":"))(1)))
                    lintSeconds = ValInt((lstrTime.Split(CChar(":"))(2)))
                    lintTotalHours += lintHours
                    lintTotalMinutes += lintMinutes
                    lintTotalSeconds += lintSeconds
                End If
            Next
            ' Carrying seconds before minutes matters, because the seconds carry can push minutes
            ' past 59.
            If lintTotalSeconds >= 60 Then
                lintTotalMinutes += lintTotalSeconds \ 60
                lintTotalSeconds = lintTotalSeconds Mod 60
            End If
            If lintTotalMinutes >= 60 Then
                lintTotalHours += lintTotalMinutes \ 60
                lintTotalMinutes = lintTotalMinutes Mod 60
            End If
            lblTimeTotal.Text = lintTotalHours.ToString("00") & ":" & lintTotalMinutes.ToString("00") & ":" & lintTotalSeconds.ToString("00")
            ' A total of zero is shown as a blank label instead of 00:00:00.
            If lblTimeTotal.Text = "00:00:00" Then
                lblTimeTotal.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Values that match the stored time are ignored, and so is 00:00:00 when the stored time is
    ''' blank, so opening and closing the editor on an untimed item does not mark the meeting as
    ''' changed.
    ''' </summary>
    Private Sub tsMeetingItem_ValueChanged(ByVal pstrValue As String) Handles tsMeetingItem.ValueChanged
        Dim strOldValue As String

        strOldValue = DirectCast(lstMeetingItems.SelectedItem, clsListItemEnhanced).Time
        If strOldValue = pstrValue Then Exit Sub
        If strOldValue = "" And pstrValue = "00:00:00" Then Exit Sub
        ' The new time is written onto the selected item, the list is redrawn to show it, the
        ' meeting is flagged for saving, and the total is recomputed.
        DirectCast(lstMeetingItems.SelectedItem, clsListItemEnhanced).Time = pstrValue
        lstMeetingItems.Refresh()
        mfrmMeeting.MeetingControls.SaveRequired = True
        CalculateTotalTime()
        tsMeetingItem.Refresh()
    End Sub

    ''' <summary>
    ''' Opens the inline text editor over the selected row. Song, PowerPoint, Media and Custom
    ''' Message items cannot be edited this way.
    ''' </summary>
    Private Sub lstMeetingItems_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstMeetingItems.DoubleClick
        Dim lobjText As clsListItemEnhanced
        Dim strTemp As String
        Dim lngX As Integer
        Dim lngY As Integer

        If lstMeetingItems.SelectedIndex <> -1 Then
            lobjText = lstMeetingItems.Items(lstMeetingItems.SelectedIndex)
            Select Case modDB.GetItemType(lobjText.IntegerValue)
                Case "Song", "PowerPoint", "Media", "Custom Message"
                    Exit Sub
            End Select
            Using lobjGraphics As Graphics = Graphics.FromHwndInternal(Me.Handle)
                ' In enhanced mode the editor starts to the right of the time column, 62 pixels
                ' scaled by DPI. At 144 DPI that is 93 pixels, plus the list's left edge plus 2.
                lngX = lstMeetingItems.Left + CInt(IIf(cmdEnhanced.Checked, CInt(62 * (lobjGraphics.DpiX / 96)), 0)) + 2
                lngY = lstMeetingItems.Location.Y + lstMeetingItems.GetItemRectangle(lstMeetingItems.SelectedIndex).Y
                txtItemEdit.Location = New Point(lngX, lngY)
                ' The editor width is the list's client width minus the time column (61 pixels at
                ' 96 DPI), so the editor lines up with the item text.
                txtItemEdit.Width = lstMeetingItems.ClientSize.Width - CInt(IIf(cmdEnhanced.Checked, CInt(61 * (lobjGraphics.DpiX / 96)), 0))
            End Using
            txtItemEdit.Visible = True
            strTemp = lobjText.DisplayText
            ' Items of the unspecified type are edited with their whole display text. Other items
            ' skip the colon and the character after it, so only the text after the type prefix is
            ' edited.
            If lobjText.IntegerValue = GetUnspecifiedItemTypeID() Then
                txtItemEdit.Text = strTemp
            Else
                txtItemEdit.Text = strTemp.Substring(strTemp.IndexOf(":") + 2)
            End If
            txtItemEdit.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Any change to the items hides the time and notes labels, since they are placed for a row
    ''' that may have moved; the next selection change places them again.
    ''' </summary>
    Private Sub lstMeetingItems_ItemsChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstMeetingItems.ItemsChanged
        If lblItemTime.Visible = True Then
            lblItemTime.Visible = False
        End If
        If lblItemNotes.Visible = True Then
            lblItemNotes.Visible = False
        End If
        If lstMeetingItems.Items.Count > 0 Then
            cmdDeleteItem.Enabled = True
            cmdClearItems.Enabled = True
            cmdMoveItemDown.Enabled = True
            cmdMoveItemUp.Enabled = True
            cmdBookmarkSongItems.Enabled = True
        Else
            cmdDeleteItem.Enabled = False
            cmdClearItems.Enabled = False
            cmdMoveItemDown.Enabled = False
            cmdMoveItemUp.Enabled = False
            cmdBookmarkSongItems.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same key mapping as the team list: Delete or Backspace deletes, and Up or Down with a single
    ''' modifier moves the item.
    ''' </summary>
    Private Sub lstMeetingItems_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lstMeetingItems.KeyDown
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
            cmdDeleteItem.PerformClick()
        End If

        If e.KeyCode = Keys.Up And (e.Modifiers = Keys.Alt Or e.Modifiers = Keys.Shift Or e.Modifiers = Keys.Control) Then
            cmdMoveItemUp.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        End If

        If e.KeyCode = Keys.Down And (e.Modifiers = Keys.Alt Or e.Modifiers = Keys.Shift Or e.Modifiers = Keys.Control) Then
            cmdMoveItemDown.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' F2 opens the editor the same way a double-click does, so the same item-type limits apply.
    ''' </summary>
    Private Sub lstMeetingItems_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lstMeetingItems.KeyUp
        If e.KeyCode = Keys.F2 Then
            lstMeetingItems_DoubleClick(sender, New EventArgs())
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Scrolling moves the selected row on screen, so the overlay labels are placed again.
    ''' </summary>
    Private Sub lstMeetingItems_ListScrolled(ByVal sender As Object, ByVal e As EventArgs) Handles lstMeetingItems.ListScrolled
        AdjustItemGlyphs()
    End Sub

    ''' <summary>
    ''' On a right-click the context menu is first cleared so a menu from an earlier item is not
    ''' reused. Items with IntegerValue 1 get the song menu, and Media items with a file get the
    ''' media menu with the clicked row's file, path and start and end points.
    ''' </summary>
    Private Sub lstMeetingItems_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lstMeetingItems.MouseDown
        Dim lngClickIndex As Integer
        Dim lobjText As clsListItemEnhanced

        If e.Button = Windows.Forms.MouseButtons.Right Then
            lngClickIndex = lstMeetingItems.IndexFromPoint(New Point(e.X, e.Y))
            ' IndexFromPoint returns a value outside the item range when the click is below the
            ' last item, so those clicks change nothing.
            If lngClickIndex >= 0 And lngClickIndex <= lstMeetingItems.Items.Count - 1 Then
                lobjText = lstMeetingItems.Items(lngClickIndex)
                lstMeetingItems.ContextMenuStrip = Nothing
                If lobjText.IntegerValue = 1 Then
                    lstMeetingItems.ContextMenuStrip = mnuSongPopup
                    SetSongPopupID(lobjText.ID, False, "")
                End If
                If GetItemType(lobjText.IntegerValue) = "Media" Then
                    If lobjText.File <> "" Then
                        lstMeetingItems.ContextMenuStrip = mnuMediaPopup
                        SetMediaPopup(lngClickIndex, lobjText.File, lobjText.Path, lobjText.StartPoint, lobjText.EndPoint)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub lstMeetingItems_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles lstMeetingItems.Resize
        Call AdjustItemGlyphs()
    End Sub

    Private Sub lstMeetingItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstMeetingItems.SelectedIndexChanged
        Call AdjustItemGlyphs()
    End Sub

    ''' <summary>
    ''' Places the time label at the left and the notes label at the right edge of the selected row.
    ''' This only happens in enhanced mode with an item selected; with no selection both labels are
    ''' hidden.
    ''' </summary>
    Private Sub AdjustItemGlyphs()
        If lstMeetingItems.SelectedIndex = -1 Then
            lblItemTime.Visible = False
            lblItemNotes.Visible = False
        Else
            If cmdEnhanced.Checked Then
                ' glyphOffset is worked out once, with 0 meaning not yet measured. It is the width
                ' of 00:00:00 in the list font plus 5 pixels per point above 8.25, so a
                ' 10.25-point font adds 10.
                If glyphOffset = 0 Then
                    With System.Drawing.Graphics.FromHwnd(lstMeetingItems.Handle)
                        glyphOffset = CSng(.MeasureString("00:00:00", lstMeetingItems.Font).Width + ((INIFile.FontSize - 8.25) * 5))
                        .Dispose()
                    End With
                End If
                ' A label whose row would reach past the bottom of the list is hidden instead of
                ' being drawn outside the list.
                If lstMeetingItems.Location.Y + lstMeetingItems.GetItemRectangle(lstMeetingItems.SelectedIndex).Y + 2 + lblItemTime.Height > lstMeetingItems.Location.Y + lstMeetingItems.Height Then
                    lblItemTime.Visible = False
                Else
                    lblItemTime.Location = New Point(CInt((lstMeetingItems.Location.X + glyphOffset)), CInt((lstMeetingItems.Location.Y + lstMeetingItems.GetItemRectangle(lstMeetingItems.SelectedIndex).Y + 2)))
                    ' The label height grows by 2 pixels per point of font size above 8.25, added
                    ' to the list's ItemHeight.
                    lblItemTime.Height = CInt(lstMeetingItems.ItemHeight + ((INIFile.FontSize - 8.25) * 2))
                    lblItemTime.Visible = True
                End If
                If lstMeetingItems.Location.Y + lstMeetingItems.GetItemRectangle(lstMeetingItems.SelectedIndex).Y + 2 + lblItemNotes.Height > lstMeetingItems.Location.Y + lstMeetingItems.Height Then
                    lblItemNotes.Visible = False
                Else
                    lblItemNotes.Location = New Point(CInt(lstMeetingItems.Location.X + (lstMeetingItems.ClientSize.Width - lblItemNotes.Width)), CInt(lstMeetingItems.Location.Y + lstMeetingItems.GetItemRectangle(lstMeetingItems.SelectedIndex).Y + 2))
                    lblItemNotes.Visible = True
                    lblItemNotes.Height = CInt(lstMeetingItems.ItemHeight + ((INIFile.FontSize - 8.25) * 2))
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Toggles the time editor. When opening, it loads the selected item's time and places the
    ''' editor just above the time label; the offset is adjusted by the rounded font-size difference
    ''' from 8.25, and the left position is never negative.
    ''' </summary>
    Private Sub lblItemTime_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblItemTime.Click
        Dim strInitialValue As String
        Dim lngX As Integer
        Dim lngY As Integer

        If tsMeetingItem.Visible Then
            tsMeetingItem.Visible = False
        Else
            strInitialValue = DirectCast(lstMeetingItems.SelectedItem, clsListItemEnhanced).Time
            tsMeetingItem.Value = strInitialValue

            lngX = lstMeetingItems.Left + 2 + CInt(INIFile.FontSize - 8.25)
            If lngX < 0 Then lngX = 0
            lngY = lblItemTime.Location.Y - 22 + CInt(INIFile.FontSize - 8.25) * 2

            tsMeetingItem.Location = New Point(lngX, lngY)
            tsMeetingItem.Visible = True
            tsMeetingItem.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the editor runs the toggle, and since the editor is visible at that point the toggle
    ''' hides it. Value changes reach the item through ValueChanged, not through this handler.
    ''' </summary>
    Private Sub tsMeetingItem_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles tsMeetingItem.Leave
        lblItemTime_Click(lblItemTime, New EventArgs)
    End Sub

    ''' <summary>
    ''' Toggles the notes editor. Closing it commits the trimmed text, and the item is only redrawn
    ''' and the meeting only flagged for saving when the text differs from the stored notes.
    ''' </summary>
    Private Sub lblItemNotes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblItemNotes.Click
        Dim strInitialValue As String
        Dim lngX As Integer
        Dim lngY As Integer
        Dim lngHeight As Integer
        Dim lobjItem As clsListItemEnhanced

        lobjItem = lstMeetingItems.SelectedItem
        If txtItemNotes.Visible Then
            strInitialValue = lobjItem.Notes
            If strInitialValue <> ExtraTrim(txtItemNotes.Text) Then
                DirectCast(lstMeetingItems.SelectedItem, clsListItemEnhanced).Notes = ExtraTrim(txtItemNotes.Text)
                lstMeetingItems.ForceItemRedraw()
                lstMeetingItems.Refresh()
                mfrmMeeting.MeetingControls.SaveRequired = True
            End If
            txtItemNotes.Visible = False
        Else
            txtItemNotes.Text = lobjItem.Notes
            lngX = lstMeetingItems.Left + 62
            lngY = lblItemTime.Location.Y + lblItemTime.Height
            ' The editor takes the row height less 10 pixels, with a minimum of 20. It opens below
            ' the time label, or above it when it would run past the bottom of the panel.
            lngHeight = lstMeetingItems.ListItemHeight(lstMeetingItems.SelectedIndex) - 10
            If lngHeight < 20 Then lngHeight = 20

            If lngY + lngHeight > SplitContainer3.Panel1.Height Then
                lngY = lblItemTime.Top - lngHeight
            End If
            txtItemNotes.Location = New Point(lngX, lngY)
            txtItemNotes.Height = lngHeight
            txtItemNotes.Width = lstMeetingItems.ClientSize.Width - 61
            txtItemNotes.Visible = True
            txtItemNotes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enhanced mode fits the list between the time header and the total label and shows those
    ''' headers. Otherwise the list fills its panel, and every enhanced-only label and editor is
    ''' hidden. The toolbar's top edge follows the list either way.
    ''' </summary>
    Public Sub AdjustMeetingItemList()
        If cmdEnhanced.Checked = True Then
            lstMeetingItems.Top = lblTimeHeader.Top + lblTimeHeader.Height + 4
            lstMeetingItems.Height = lblTimeTotal.Top - (lblTimeHeader.Top + lblTimeHeader.Height + 5)
            lblTimeHeader.Visible = True
            lblTimeTotal.Visible = True
            lblItemHeader.Visible = True
            If Font.Size > 8.25 Then lblItemHeader.Left = 82
        Else
            lstMeetingItems.Top = 1
            lstMeetingItems.Height = pnlMeetingItemsSub.Height - lstMeetingItems.Top - 1
            lblTimeHeader.Visible = False
            lblTimeTotal.Visible = False
            lblItemHeader.Visible = False
            lblItemTime.Visible = False
            lblItemNotes.Visible = False
            tsMeetingItem.Visible = False
        End If
        tbrMeetingItems.Top = lstMeetingItems.Top
    End Sub

    ''' <summary>
    ''' Escape hides the notes editor without writing its text back.
    ''' </summary>
    Private Sub txtItemNotes_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtItemNotes.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Escape) Then
            txtItemNotes.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Leaving the notes editor goes through the toggle, which saves the text because the editor is
    ''' still visible at that point.
    ''' </summary>
    Private Sub txtItemNotes_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtItemNotes.Leave
        lblItemNotes_Click(lblItemNotes, New EventArgs())
    End Sub

    Private Sub tsMeetingItem_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles tsMeetingItem.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Escape) Then tsMeetingItem.Visible = False
    End Sub

    ''' <summary>
    ''' Switching modes closes every inline editor, copies the new mode onto each item, lays out the
    ''' list again and marks the meeting for saving. The total is recomputed only when enhanced mode
    ''' is turned on, otherwise it stays blank.
    ''' </summary>
    Private Sub cmdEnhanced_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnhanced.CheckedChanged
        txtItemEdit.Visible = False
        tsMeetingItem.Visible = False
        txtItemNotes.Visible = False
        lblTimeTotal.Text = ""
        For Each lobjItem As clsListItemEnhanced In lstMeetingItems.Items
            lobjItem.Enhanced = cmdEnhanced.Checked
        Next
        Call AdjustMeetingItemList()
        lstMeetingItems.Refresh()
        mfrmMeeting.MeetingControls.SaveRequired = True
        If cmdEnhanced.Checked Then CalculateTotalTime()
    End Sub

    ''' <summary>
    ''' Bookmarks every song item (IntegerValue 1) whose ID is not Nothing. The song list is
    ''' reloaded only if at least one song was added.
    ''' </summary>
    Private Sub cmdBookmarkSongItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBookmarkSongItems.Click
        Dim blnAdded As Boolean
        For Each lobjText As clsListItemEnhanced In lstMeetingItems.Items
            If lobjText.IntegerValue = 1 And lobjText.ID <> Nothing Then
                gcBookmarks.AddSong(lobjText.ID)
                blnAdded = True
            End If
        Next
        If blnAdded Then ctlSongControl.List.LoadData()
    End Sub

    ''' <summary>
    ''' Bookmarks each team member whose IntegerValue is not Nothing, then reloads the contact list
    ''' only if something was added.
    ''' </summary>
    Private Sub cmdBookmarkContacts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBookmarkContacts.Click
        Dim lngCount As Integer
        Dim blnAdded As Boolean
        For lngCount = 0 To lstMeetingTeam.Items.Count - 1
            If DirectCast(lstMeetingTeam.Items(lngCount), clsListItem).IntegerValue <> Nothing Then
                gcBookmarks.AddContact(DirectCast(lstMeetingTeam.Items(lngCount), clsListItem).IntegerValue)
                blnAdded = True
            End If
        Next
        If blnAdded Then ctlContactControl.List.LoadData()
    End Sub

#End Region

    ''' <summary>
    ''' Shows the meeting popup menu at the given mouse coordinates, relative to the target control.
    ''' </summary>
    Public Sub MeetingListPopup(ByVal owner As Control, ByVal target As Control, ByVal mouseX As Integer, ByVal mouseY As Integer)
        mnuMeetingPopup.Show(target, mouseX, mouseY)
    End Sub
End Class
