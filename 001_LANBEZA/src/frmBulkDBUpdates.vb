' Bulk-update window for one of four record sections: songs, meetings, contacts and resources. The
' user fills a listing (all records, the current global listing, or meetings), then moves records
' into lstSelected by ID. Next they pick a data element (CCLI values, groups, bookmarks or themes)
' and an update type, and cmdProcess applies that change to every selected ID. Section, the IDs
' held in lstSelected and toolbar slot 7 are shared by most handlers. Section has to be set before
' the form loads, because Load builds the toolbar and only then calls PopulateFields, which fills
' the controls and triggers the first listing load.
#Region " Option Statements "
Option Explicit On
Option Strict On
#End Region


Public Class frmBulkDBUpdates
    Inherits LANBEZA.frmBaseForm
#Region " Class Varaiables "

    ''' <summary>
    ''' Backing field for Section. The tab click handler writes it directly so that the setter does
    ''' not move the tab back.
    ''' </summary>
    Private mintSection As ListTypes
    ''' <summary>
    ''' Stays True until Load has inserted the toolbar split button. While it is True,
    ''' PopulateFields only clears and hides controls and does not load a listing, because the
    ''' listing handlers expect toolbar item 7 to exist.
    ''' </summary>
    Private mblnLoading As Boolean = True

#End Region

#Region " Properties "

    ''' <summary>
    ''' Determines what section are we dealing with. 
    ''' </summary>
    Public Property Section() As ListTypes
        Get
            Section = mintSection
        End Get
        Set(ByVal value As ListTypes)
            mintSection = value
            ' Maps the section to a tab index: songs 0, meetings 1, contacts 2, resources 3.
            ' tabSections_Click uses the same order in reverse. Changing SelectedIndex from code
            ' does not raise the tab's Click event, so setting this property does not clear the
            ' selection or rebuild the fields.
            Select Case mintSection
                Case ListTypes.SongList
                    tabSections.SelectedIndex = 0
                Case ListTypes.MeetingList
                    tabSections.SelectedIndex = 1
                Case ListTypes.ContactList
                    tabSections.SelectedIndex = 2
                Case ListTypes.ResourceList
                    tabSections.SelectedIndex = 3
            End Select

        End Set
    End Property

#End Region

#Region " Form Events "

    ''' <summary>
    ''' Adds the add-items split button to the listing toolbar, then enables and runs
    ''' PopulateFields. The split button must be inserted before mblnLoading is cleared, because
    ''' PopulateFields ends by clicking the All button, which reaches into toolbar item 7.
    ''' </summary>
    Private Sub frmCCLIDBUpdates_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tlbSplit As ToolStripSplitButton

        ' A separator goes in at index 6 and the split button at index 7. Every other reference to
        ' Items(7) and its DropDownItems(0) (add one) and DropDownItems(1) (add all) depends on
        ' these two positions and this insertion order.
        ctlList.Toolbar.Items.Insert(6, New ToolStripSeparator)
        ' Clicking the button face runs AddItem with the split button as sender. The drop-down
        ' arrow also raises a click, and AddItem filters that case out through ButtonPressed.
        tlbSplit = New ToolStripSplitButton("", imlIcons.Images(0), AddressOf AddItem, "cmdAddItem")
        With tlbSplit
            .DropDownItems.Add("Add item to selected list", imlIcons.Images(1), AddressOf AddItem)
            .DropDownItems.Add("Add all items to selected list", imlIcons.Images(2), AddressOf AddAllItems)
        End With
        ctlList.Toolbar.Items.Insert(7, tlbSplit)

        SetToolbarPadding(INIFile.ToolStripPadding)

        ctlList.Toolbar.Items(7).ToolTipText = "Add items to list"
        ' Must come before PopulateFields, which does nothing beyond clearing and hiding while
        ' loading is flagged.
        mblnLoading = False
        PopulateFields()

    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Add currently selected item on the listing to the selected list
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AddItem(ByVal sender As Object, ByVal e As EventArgs)
        ' Nothing happens without a current selection in the listing. A double click or Ctrl+A on
        ' an empty listing is therefore harmless.
        If ctlList.List.SelectedIndex = -1 Then Exit Sub
        'When you are using the arrow button in VS Toolstrip control, the sender object
        'indicates false for ButtonPressed. So I added the following function to work
        'around this problem
        If sender IsNot Nothing AndAlso sender.GetType.ToString.Contains("ToolStripSplitButton") _
       AndAlso Not DirectCast(sender, ToolStripSplitButton).ButtonPressed Then
            ' The check is made on the type name, so only the split button itself can stop here,
            ' when its arrow rather than its face was pressed. A Nothing sender (double click) and
            ' a drop-down menu item sender (menu or Ctrl+A) both pass through.
            Exit Sub
        End If

        ' What is added depends on two things: the kind of record in the listing and the section
        ' being updated. A meeting listing can be expanded into the songs or contacts it refers
        ' to. Every other listing adds the selected record itself.
        Select Case ctlList.List.ListType
            Case ListTypes.SongList
                ' Duplicates are rejected by ID before the record is loaded. The song is loaded
                ' from the database so that the list entry shows its stored title and carries
                ' SongID as its value.
                If IsItemInList(DirectCast(ctlList.List.SelectedItem, clsListItem).IntegerValue) Then Exit Sub

                'Build Song
                Dim objSong As New clsSong
                objSong.LoadRecord((DirectCast(ctlList.List.SelectedItem, clsListItem).IntegerValue))
                lstSelected.Items.Add(New clsListItem(objSong.Title, objSong.SongID.ToString))
                objSong = Nothing

            Case ListTypes.MeetingList
                ' A meeting listing reached from the Meetings button is expanded according to the
                ' section being updated. There is no branch for the resources section, so a
                ' meeting selected there adds nothing.
                Select Case Section
                    Case ListTypes.SongList
                        Dim sqlMeeting As SQLite.SQLiteDataReader
                        ' Collects the distinct songs in the selected meeting, counting only
                        ' meeting items whose ItemTypeID is 1, sorted by title. The meeting ID
                        ' comes from the list item's integer value, so only digits enter the SQL.
                        ' The final False argument is passed on to modDB.DBDataReader unchanged.
                        sqlMeeting = modDB.DBDataReader("SELECT distinct Songs.ID as ID, Songs.Title as Title " & _
                                                 "FROM (Meetings INNER JOIN MeetingItems ON Meetings.ID = MeetingItems.MeetingID) " & _
                                                 "INNER JOIN Songs ON MeetingItems.SongID = Songs.ID " & _
                                                 "WHERE Meetings.ID=" & DirectCast(ctlList.List.SelectedItem, clsListItem).IntegerValue.ToString & _
                                                 " and MeetingItems.ItemTypeID = 1 " & _
                                                 "ORDER by Songs.Title", False)
                        Dim strTitle As String
                        While sqlMeeting.Read
                            strTitle = sqlMeeting("Title").ToString
                            ' Duplicates are checked for each returned row, so a song already
                            ' selected from another meeting is skipped while the rest are still
                            ' added.
                            If Not IsItemInList(CInt(sqlMeeting("ID"))) Then _
                               lstSelected.Items.Add(New clsListItem(strTitle, sqlMeeting("ID").ToString))
                        End While
                        sqlMeeting.Close()
                        sqlMeeting = Nothing
                    Case ListTypes.MeetingList
                        If IsItemInList(DirectCast(ctlList.List.SelectedItem, clsListItem).IntegerValue) Then Exit Sub
                        ' In the meetings section the listing's own list item object is added, not
                        ' a new one, so it keeps the listing's text and value.
                        lstSelected.Items.Add(ctlList.List.SelectedItem)

                    Case ListTypes.ContactList
                        'Add meeting team to selected list
                        Dim sqlMeeting As SQLite.SQLiteDataReader
                        ' Collects the meeting's team members. The contact name expression comes
                        ' from INIFile.ContactListNameDisplay and is aliased as Title, so rows are
                        ' sorted and shown by that configured display form.
                        sqlMeeting = modDB.DBDataReader("SELECT distinct Contacts.ID as ID, " & INIFile.ContactListNameDisplay & " as Title " & _
                                                 "FROM (Meetings INNER JOIN MeetingTeam ON Meetings.ID = MeetingTeam.MeetingID) " & _
                                                 "INNER JOIN Contacts ON MeetingTeam.ContactID = Contacts.ID " & _
                                                 "WHERE Meetings.ID=" & DirectCast(ctlList.List.SelectedItem, clsListItem).IntegerValue.ToString & _
                                                 " ORDER by Title", False)
                        Dim strTitle As String
                        While sqlMeeting.Read
                            strTitle = sqlMeeting("Title").ToString
                            If Not IsItemInList(CInt(sqlMeeting("ID"))) Then _
                               lstSelected.Items.Add(New clsListItem(strTitle, sqlMeeting("ID").ToString))
                        End While
                        ' The reader is closed once every row has been read, whether or not any
                        ' were added.
                        sqlMeeting.Close()
                        sqlMeeting = Nothing
                End Select

            Case ListTypes.ContactList
                ' Contacts show DisplayName and keep ContactID as the value. Resources below
                ' follow the same pattern with Description and ResourceID.
                If IsItemInList(DirectCast(ctlList.List.SelectedItem, clsListItem).IntegerValue) Then Exit Sub

                'Add contact to selected list
                Dim objContact As New clsContact
                objContact.LoadRecord(DirectCast(ctlList.List.SelectedItem, clsListItem).IntegerValue)
                lstSelected.Items.Add(New clsListItem(objContact.DisplayName, objContact.ContactID.ToString))
                objContact = Nothing

            Case ListTypes.ResourceList
                'Add resources to selected list
                If Not IsItemInList(DirectCast(ctlList.List.SelectedItem, clsListItem).IntegerValue) Then
                    Dim objResource As New clsResource
                    objResource.LoadRecord(DirectCast(ctlList.List.SelectedItem, clsListItem).IntegerValue)
                    lstSelected.Items.Add(New clsListItem(objResource.Description, objResource.ResourceID.ToString))
                    objResource = Nothing
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Add all items to be processed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AddAllItems(ByVal sender As Object, ByVal e As EventArgs)
        ' The early exit on an empty listing also ensures that the meeting ID strings built below
        ' are never empty, so the IN () clauses always contain at least one ID.
        If ctlList.List.Items.Count = 0 Then Exit Sub
        Dim Index As Integer

        'Add all records to selected list
        Select Case ctlList.List.ListType
            ' Every row of the listing is loaded and added unless its ID is already selected. Each
            ' IsItemInList call scans all of lstSelected, so the cost grows with both list sizes.
            Case ListTypes.SongList
                For Index = 0 To ctlList.List.Items.Count - 1
                    If Not IsItemInList(DirectCast(ctlList.List.Items(Index), clsListItem).IntegerValue) Then
                        'Build Song
                        Dim objSong As New clsSong
                        objSong.LoadRecord(DirectCast(ctlList.List.Items(Index), clsListItem).IntegerValue)
                        lstSelected.Items.Add(New clsListItem(objSong.Title, objSong.SongID.ToString))
                        objSong = Nothing
                    End If
                Next
            Case ListTypes.MeetingList
                ' Comma-separated IDs of every meeting in the listing; meetings 3, 7 and 12 give
                ' "3,7,12". IIf returns Object, so ToString is required under Option Strict. The
                ' value is shared by the songs and contacts branches, and only one of them runs
                ' per call.
                Dim MeetingIDs As String
                MeetingIDs = ""
                Select Case Section
                    Case ListTypes.SongList
                        'Add all Songs that appear in the current listing
                        'of meetings
                        For Index = 0 To ctlList.List.Items.Count - 1
                            MeetingIDs &= IIf(MeetingIDs = "", "", ",").ToString & DirectCast(ctlList.List.Items(Index), clsListItem).IntegerValue.ToString
                        Next
                        Dim sqlMeeting As SQLite.SQLiteDataReader
                        ' One IN query covers every listed meeting, and DISTINCT removes songs
                        ' that appear in several meetings. IsItemInList still removes songs that
                        ' were selected earlier.
                        sqlMeeting = modDB.DBDataReader("SELECT distinct Songs.ID as ID, Songs.Title as Title " & _
                                                 "FROM (Meetings INNER JOIN MeetingItems ON Meetings.ID = MeetingItems.MeetingID) " & _
                                                 "INNER JOIN Songs ON MeetingItems.SongID = Songs.ID " & _
                                                 "WHERE Meetings.ID in (" & MeetingIDs & ") and MeetingItems.ItemTypeID = 1 " & _
                                                 "ORDER by Songs.Title", False)
                        Dim strTitle As String
                        While sqlMeeting.Read
                            strTitle = sqlMeeting("Title").ToString
                            If Not IsItemInList(CInt(sqlMeeting("ID"))) Then _
                               lstSelected.Items.Add(New clsListItem(strTitle, sqlMeeting("ID").ToString))
                        End While
                        sqlMeeting.Close()
                        sqlMeeting = Nothing


                    Case ListTypes.MeetingList
                        'Add meeting to selected list
                        For Index = 0 To ctlList.List.Items.Count - 1
                            ' The meetings section adds the listing's own items, as AddItem does
                            ' for a single meeting.
                            If Not IsItemInList(DirectCast(ctlList.List.Items(Index), clsListItem).IntegerValue) Then _
                               lstSelected.Items.Add((ctlList.List.Items(Index)))
                        Next
                    Case ListTypes.ContactList
                        'Add all contacts that appear in the current listing
                        'of meetings
                        For Index = 0 To ctlList.List.Items.Count - 1
                            MeetingIDs &= IIf(MeetingIDs = "", "", ",").ToString & DirectCast(ctlList.List.Items(Index), clsListItem).IntegerValue.ToString
                        Next
                        Dim sqlMeeting As SQLite.SQLiteDataReader
                        ' Same expansion as the songs branch, but over MeetingTeam, giving each
                        ' distinct contact that served in any listed meeting.
                        sqlMeeting = modDB.DBDataReader("SELECT distinct Contacts.ID as ID, " & INIFile.ContactListNameDisplay & " as Title " & _
                                                 "FROM (Meetings INNER JOIN MeetingTeam ON Meetings.ID = MeetingTeam.MeetingID) " & _
                                                 "INNER JOIN Contacts ON MeetingTeam.ContactID = Contacts.ID " & _
                                                 "WHERE Meetings.ID in (" & MeetingIDs & ") ORDER by Title", False)
                        Dim strTitle As String
                        While sqlMeeting.Read
                            strTitle = sqlMeeting("Title").ToString
                            If Not IsItemInList(CInt(sqlMeeting("ID"))) Then _
                               lstSelected.Items.Add(New clsListItem(strTitle, sqlMeeting("ID").ToString))
                        End While
                        sqlMeeting.Close()
                        sqlMeeting = Nothing
                End Select
            ' Contacts and resources are loaded one record at a time so that the list text comes
            ' from the stored record, not from the listing row.
            Case ListTypes.ContactList
                'Add contact to selected list
                For Index = 0 To ctlList.List.Items.Count - 1
                    If Not IsItemInList(DirectCast(ctlList.List.Items(Index), clsListItem).IntegerValue) Then
                        Dim objContact As New clsContact
                        objContact.LoadRecord(DirectCast(ctlList.List.Items(Index), clsListItem).IntegerValue)
                        lstSelected.Items.Add(New clsListItem(objContact.DisplayName, objContact.ContactID.ToString))
                        objContact = Nothing
                    End If
                Next
            Case ListTypes.ResourceList
                'Add resources to selected list
                For Index = 0 To ctlList.List.Items.Count - 1
                    If Not IsItemInList(DirectCast(ctlList.List.Items(Index), clsListItem).IntegerValue) Then
                        Dim objResource As New clsResource
                        objResource.LoadRecord(DirectCast(ctlList.List.Items(Index), clsListItem).IntegerValue)
                        lstSelected.Items.Add(New clsListItem(objResource.Description, objResource.ResourceID.ToString))
                        objResource = Nothing
                    End If
                Next
        End Select
    End Sub
    ''' <summary>
    ''' Delete item from selected list
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteItem.Click
        ' Removes the highlighted entry and moves the highlight to the entry that takes its place,
        ' or to the new last entry.
        If lstSelected.SelectedIndex = -1 Then Exit Sub

        Dim Index As Integer = lstSelected.SelectedIndex
        lstSelected.Items.RemoveAt(Index)
        ' Disabled here and then re-enabled by the SelectedIndexChanged handler when the
        ' reselection below happens. The button therefore stays disabled only when the list is now
        ' empty.
        cmdDeleteItem.Enabled = False
        ' Clamps to the new end. With three entries and the last (index 2) removed, the count
        ' drops to 2, so Index becomes 1 and the new last entry is selected.
        If Index > lstSelected.Items.Count - 1 Then Index = lstSelected.Items.Count - 1
        If lstSelected.Items.Count > 0 Then lstSelected.SelectedIndex = Index
    End Sub
    ''' <summary>
    ''' Clear RSL items
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdClearList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearList.Click
        ' Clearing leaves no selection, and the SelectedIndexChanged handler never disables the
        ' button, so it is disabled here explicitly.
        lstSelected.Items.Clear()
        cmdDeleteItem.Enabled = False
    End Sub
    ''' <summary>
    ''' Item in selected list has been selected
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstSelected_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelected.SelectedIndexChanged
        'Enable/disable delete option
        If lstSelected.SelectedIndex >= 0 Then
            ' Only ever enables. Every path that can leave no selection (delete, clear) disables
            ' the button itself.
            cmdDeleteItem.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Click on all items button in the listing. Populate listing with all records
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllItems.Click
        ' Loads every record of the current section's kind into the listing by giving it a fresh
        ' record list with no search clause. ListType, RecordList and PopupType are set before
        ' LoadData so the listing knows what it is loading.
        Select Case Section
            Case ListTypes.SongList
                Dim recSongs As New clsSongList
                ctlList.ListType = ListTypes.SongList
                ctlList.List.RecordList = recSongs
                ctlList.List.PopupType = PopupTypes.SongFolders
                ctlList.List.LoadData()
            Case ListTypes.MeetingList
                Dim recMeeting As New clsMeetingList
                ctlList.ListType = ListTypes.MeetingList
                ctlList.List.RecordList = recMeeting
                ctlList.List.PopupType = PopupTypes.Meetings
                ctlList.List.LoadData()
            Case ListTypes.ContactList
                Dim recContacts As New clsContactList
                ctlList.ListType = ListTypes.ContactList
                ctlList.List.RecordList = recContacts
                ctlList.List.PopupType = PopupTypes.Contacts
                ctlList.List.LoadData()
            Case ListTypes.ResourceList
                Dim recResources As New modRecordListings.clsResourceList
                ctlList.ListType = ListTypes.ResourceList
                ctlList.List.RecordList = recResources
                ctlList.List.PopupType = PopupTypes.None
                ctlList.List.LoadData()
        End Select

        ' Re-enables "Add all items", which the Meetings button turns off. Any failure while
        ' reaching toolbar item 7 is ignored, so the listing update still completes.
        Try
            DirectCast(ctlList.Toolbar.Items(7), ToolStripSplitButton).DropDownItems(1).Enabled = True
        Catch
        End Try
        ' The three listing buttons act as a group: whichever one ran unchecks the other two.
        cmdCurrentlListing.Checked = False
        cmdMeetings.Checked = False
    End Sub
    ''' <summary>
    ''' Click on currently listing button from the window 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdCurrentlListing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCurrentlListing.Click
        Select Case Section
            Case ListTypes.SongList
                Dim recSongs As New clsSongList
                ' Restricts the listing to the IDs held in the matching global list (gcSongList
                ' and so on). When that list is empty, an ID = -1 clause is used so the listing is
                ' filtered rather than showing every record.
                If gcSongList.Records.Count <> 0 Then
                    recSongs.AddSearchClause("ID", "in", gcSongList.RecordIDList)
                Else
                    recSongs.AddSearchClause("ID", "=", "-1")
                End If

                ctlList.ListType = ListTypes.SongList
                ctlList.List.RecordList = recSongs
                ctlList.List.PopupType = PopupTypes.SongFolders
                ctlList.List.LoadData()
            Case ListTypes.MeetingList
                Dim recMeeting As New clsMeetingList
                If gcMeetingList.Records.Count <> 0 Then
                    recMeeting.AddSearchClause("ID", "in", gcMeetingList.RecordIDList)
                Else
                    recMeeting.AddSearchClause("ID", "=", "-1")
                End If

                ctlList.ListType = ListTypes.MeetingList
                ctlList.List.RecordList = recMeeting
                ctlList.List.PopupType = PopupTypes.Meetings
                ctlList.List.LoadData()

            Case ListTypes.ContactList
                Dim recContacts As New clsContactList
                If gcContactList.Records.Count <> 0 Then
                    recContacts.AddSearchClause("ID", "in", gcContactList.RecordIDList)
                Else
                    recContacts.AddSearchClause("ID", "=", "-1")
                End If

                ctlList.ListType = ListTypes.ContactList
                ctlList.List.RecordList = recContacts
                ctlList.List.PopupType = PopupTypes.Contacts
                ctlList.List.LoadData()
            Case ListTypes.ResourceList
                Dim recResources As New modRecordListings.clsResourceList
                If gcResourceList.Records.Count <> 0 Then
                    recResources.AddSearchClause("ID", "in", gcResourceList.RecordIDList)
                Else
                    recResources.AddSearchClause("ID", "=", "-1")
                End If

                ctlList.ListType = ListTypes.ResourceList
                ctlList.List.RecordList = recResources
                ctlList.List.PopupType = PopupTypes.None
                ctlList.List.LoadData()
        End Select

        Try
            ' As with the All button, the add-all entry is turned back on and any failure reaching
            ' the split button is ignored.
            DirectCast(ctlList.Toolbar.Items(7), ToolStripSplitButton).DropDownItems(1).Enabled = True
        Catch
        End Try
        cmdAllItems.Checked = False
        cmdMeetings.Checked = False
    End Sub
    ''' <summary>
    ''' Click on Meeting button from the toolbar
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdMeetings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMeetings.Click
        ' Shows all meetings whatever the section, so AddItem can expand the picked meeting into
        ' songs or team contacts. PopulateFields shows this button only for the songs and contacts
        ' sections.
        Dim recMeeting As New clsMeetingList
        ctlList.ListType = ListTypes.MeetingList
        ctlList.List.RecordList = recMeeting
        ctlList.List.PopupType = PopupTypes.Meetings
        ctlList.List.LoadData()

        Try
            ' "Add all items" is disabled while meetings are listed, so only the selected meeting
            ' can be expanded, one at a time.
            DirectCast(ctlList.Toolbar.Items(7), ToolStripSplitButton).DropDownItems(1).Enabled = False
        Catch
        End Try
        cmdAllItems.Checked = False
        cmdCurrentlListing.Checked = False
    End Sub
    ''' <summary>
    ''' Item had been double clicked in the listing
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="pintIndex"></param>
    ''' <remarks></remarks>
    Private Sub ctlList_ListDoubleClick(ByVal sender As Object, ByVal pintIndex As Integer) Handles ctlList.ListDoubleClick
        'Button click doesn't provide a ByVal argument, so use Nothing by default
        AddItem(Nothing, Nothing)

    End Sub
    ''' <summary>
    ''' A key was pressed in the listing
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlList_ListKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ctlList.ListKeyUp
        ' Ctrl+A without Shift adds the selected item. The first drop-down entry is passed as
        ' sender, so it gets past the split-button arrow check in AddItem. The key is then marked
        ' handled and suppressed so the list does not act on it as well.
        If e.KeyCode = Keys.A And e.Shift = False And e.Control = True Then
            'Add selected item
            AddItem(DirectCast(ctlList.Toolbar.Items(7), ToolStripSplitButton).DropDownItems(0), Nothing)
            e.Handled = True
            e.SuppressKeyPress = True

        End If
    End Sub
    ''' <summary>
    ''' Process item
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        ' Checks the inputs first, then applies the chosen element and update type to every ID in
        ' lstSelected. Each check that fails shows a message, focuses the control to correct where
        ' there is one, and exits before any data changes.
        Dim strSQL As String = ""

        'Check for errors
        If cboUpdateType.SelectedIndex = -1 Then
            MessageBox.Show("The type of update has not been specified.", "Data update error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            cboUpdateType.Focus()
            Exit Sub
        End If

        ' An empty selection is refused here. The CCLI branch depends on this, because its IN list
        ' would otherwise be empty.
        If lstSelected.Items.Count = 0 Then
            MessageBox.Show("No records have been selected to update. Add some items to the selected list and try again.", "Data update error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim Index, ID As Integer

        ' Dispatches on the element's text, so these strings must match the entries added in
        ' cboElement_SelectedIndexChanged exactly.
        Select Case cboElement.Text
            Case "CCLI values"
                If chkFields.CheckedItems.Count = 0 Then
                    MessageBox.Show("No CCLI fields have been included to update.", "Data update error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    chkFields.Focus()
                    Exit Sub
                End If

                ' Mono's up-down box does not take a number typed into it into Value, so the
                ' amount is read from its text, kept within the box's range.
                udValue.Value = Math.Max(udValue.Minimum, Math.Min(udValue.Maximum, CDec(ValDbl(udValue.Text))))
                ' Zero is refused for increase (index 0) and decrease (index 1), where it would
                ' change nothing. It is allowed for set (index 2), so values can be reset to zero.
                If udValue.Value = 0 And cboUpdateType.SelectedIndex < 2 Then
                    MessageBox.Show("The value to update must be greater than zero.", "Data update error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    udValue.Focus()
                    Exit Sub
                End If
                ' A negative amount is refused for every update type. The decrease formula below
                ' relies on this to keep counts from rising or going negative.
                If udValue.Value < 0 Then
                    MessageBox.Show("The value to update must be greater than zero.", "Data update error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    udValue.Focus()
                    Exit Sub
                End If

                'Build update SQL
                Cursor.Current = Cursors.WaitCursor

                ' Builds one UPDATE for all selected songs. Each checked field adds ", CCLI<field>
                ' = expression", so the first field leaves a stray comma after "set", which is
                ' removed afterwards.
                strSQL = "update Songs set "

                Dim strField As String
                For Each strField In chkFields.CheckedItems
                    strSQL &= ", CCLI" & strField & " = "
                    Select Case cboUpdateType.SelectedIndex
                        Case 0 'Increase values
                            strSQL &= "CCLI" & strField & " + " & udValue.Value.ToString
                        Case 1 'Decrease values
                            ' Subtracts the amount, or the field's own value when that is smaller,
                            ' so the result stops at zero. With an amount of 5, CCLIPrint 10
                            ' becomes 5 and CCLIPrint 3 becomes 3 - 3 = 0.
                            strSQL &= "CCLI" & strField & " - (case when CCLI" & strField & " < " & udValue.Value.ToString & " then CCLI" & strField & " else " & udValue.Value.ToString & " end)"
                        Case 2 'Set value
                            strSQL &= udValue.Value.ToString
                    End Select
                Next

                ' Turns "set , CCLIDigital = ..." into "set CCLIDigital = ...". At least one field
                ' is guaranteed by the CheckedItems check above.
                strSQL = strSQL.Replace("set ,", "set ")
                ' Every ID is written followed by a comma, so songs 4 and 9 produce "in (4,9,)".
                ' The Replace below then turns that into "in (4,9)".
                strSQL &= " where Songs.ID in ("
                For Index = 0 To lstSelected.Items.Count - 1
                    strSQL &= DirectCast(lstSelected.Items(Index), clsListItem).IntegerValue.ToString & ","
                Next Index
                strSQL &= ")"
                strSQL = strSQL.Replace(",)", ")")

                ' The success message appears only when DBExecute returns a nonzero value. The
                ' wait cursor is restored in either case.
                If modDB.DBExecute(strSQL) <> 0 Then
                    MessageBox.Show("CCLI Update completed successfully", "Successful", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                Cursor.Current = Cursors.Default
            Case "Groups"
                If chkFields.CheckedItems.Count = 0 Then
                    MessageBox.Show("No groups have been included to apply.", "Data update error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    chkFields.Focus()
                    Exit Sub
                End If

                Cursor.Current = Cursors.WaitCursor

                ' Groups are applied by loading each selected record, adding or removing every
                ' checked group through its Grouping object, and saving the record once. All four
                ' sections follow the same load, change, save sequence.
                Select Case Section
                    Case ListTypes.SongList
                        'Groups
                        For Index = 0 To lstSelected.Items.Count - 1
                            ID = DirectCast(lstSelected.Items(Index), clsListItem).IntegerValue
                            Dim objSong As New clsSong
                            objSong.LoadRecord(ID)
                            Dim strGroup As String
                            For Each strGroup In chkFields.CheckedItems
                                ' Compares the update type's text, so it must match the strings
                                ' added for "Groups" in cboElement_SelectedIndexChanged.
                                Select Case cboUpdateType.SelectedItem.ToString
                                    Case "Add group to items"
                                        objSong.Grouping.AddGroup(strGroup)
                                    Case "Remove group from items"
                                        objSong.Grouping.DeleteGroup(strGroup)
                                End Select
                            Next
                            objSong.SaveRecord()
                        Next
                    Case ListTypes.MeetingList
                        'Groups
                        For Index = 0 To lstSelected.Items.Count - 1
                            ID = DirectCast(lstSelected.Items(Index), clsListItem).IntegerValue
                            Dim objEvent As New clsMeeting
                            objEvent.LoadRecord(ID)
                            Dim strGroup As String
                            For Each strGroup In chkFields.CheckedItems
                                Select Case cboUpdateType.SelectedItem.ToString
                                    Case "Add group to items"
                                        objEvent.Grouping.AddGroup(strGroup)
                                    Case "Remove group from items"
                                        objEvent.Grouping.DeleteGroup(strGroup)
                                End Select
                            Next
                            objEvent.SaveRecord()
                        Next
                    Case ListTypes.ContactList
                        'Groups
                        For Index = 0 To lstSelected.Items.Count - 1
                            ID = DirectCast(lstSelected.Items(Index), clsListItem).IntegerValue
                            Dim objContact As New clsContact
                            objContact.LoadRecord(ID)
                            Dim strGroup As String
                            For Each strGroup In chkFields.CheckedItems
                                Select Case cboUpdateType.SelectedItem.ToString
                                    Case "Add group to items"
                                        objContact.Grouping.AddGroup(strGroup)
                                    Case "Remove group from items"
                                        objContact.Grouping.DeleteGroup(strGroup)
                                End Select
                            Next
                            objContact.SaveRecord()
                        Next
                    Case ListTypes.ResourceList
                        For Index = 0 To lstSelected.Items.Count - 1
                            ID = DirectCast(lstSelected.Items(Index), clsListItem).IntegerValue
                            Dim objResource As New clsResource
                            objResource.LoadRecord(ID)
                            Dim strGroup As String
                            For Each strGroup In chkFields.CheckedItems
                                Select Case cboUpdateType.SelectedItem.ToString
                                    Case "Add group to items"
                                        objResource.Grouping.AddGroup(strGroup)
                                    Case "Remove group from items"
                                        objResource.Grouping.DeleteGroup(strGroup)
                                End Select
                            Next
                            objResource.SaveRecord()
                        Next
                End Select

                ' This message is shown after the loop in every case. It does not depend on any
                ' result from SaveRecord.
                MessageBox.Show("Grouping update completed successfully", "Successful", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Cursor.Current = Cursors.Default

            ' Bookmarks need no checked fields. Each selected ID is passed to the gcBookmarks add
            ' or remove method for the current section. Unlike cmdBookmarkSelected, the listing is
            ' not reloaded afterwards.
            Case "Bookmarks"

                Cursor.Current = Cursors.WaitCursor

                'Loop through all the items
                For Index = 0 To lstSelected.Items.Count - 1
                    ID = DirectCast(lstSelected.Items(Index), clsListItem).IntegerValue

                    ' The update type is read again for every item. Its text must match the two
                    ' bookmark strings added in cboElement_SelectedIndexChanged.
                    Select Case cboUpdateType.SelectedItem.ToString
                        Case "Add bookmark to items"
                            'Bookmark ID
                            Select Case Section
                                Case ListTypes.SongList
                                    gcBookmarks.AddSong(ID)
                                Case ListTypes.MeetingList
                                    gcBookmarks.AddMeeting(ID)
                                Case ListTypes.ContactList
                                    gcBookmarks.AddContact(ID)
                                Case ListTypes.ResourceList
                                    gcBookmarks.AddResource(ID)
                            End Select
                        Case "Remove bookmark from items"
                            'Unbookmark ID
                            Select Case Section
                                Case ListTypes.SongList
                                    gcBookmarks.RemoveSong(ID)
                                Case ListTypes.MeetingList
                                    gcBookmarks.RemoveMeeting(ID)
                                Case ListTypes.ContactList
                                    gcBookmarks.RemoveContact(ID)
                                Case ListTypes.ResourceList
                                    gcBookmarks.RemoveResource(ID)
                            End Select
                    End Select
                Next

                MessageBox.Show("Bookmarking update completed successfully", "Successful", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Cursor.Current = Cursors.Default
            ' Themes are offered only in the songs section, so every selected ID is loaded as a
            ' song.
            Case "Themes"
                If chkFields.CheckedItems.Count = 0 Then
                    MessageBox.Show("No themes have been included to apply.", "Data update error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    chkFields.Focus()
                    Exit Sub
                End If

                Cursor.Current = Cursors.WaitCursor

                'Themes

                Dim strThemes As String = ""
                For Index = 0 To lstSelected.Items.Count - 1
                    ID = DirectCast(lstSelected.Items(Index), clsListItem).IntegerValue
                    Dim objSong As New clsSong
                    objSong.LoadRecord(ID)
                    strThemes = objSong.Themes 'themes is stored on its own line separated by a carriage return
                    ' Themes are kept one per line. A trailing newline ensures that an appended
                    ' theme starts on its own line and that every line ends in the separator the
                    ' matching below looks for.
                    If strThemes.Length > 0 And Not strThemes.EndsWith(Environment.NewLine) Then
                        strThemes &= Environment.NewLine 'make sure its on a newline
                    End If
                    Dim strTheme As String
                    For Each strTheme In chkFields.CheckedItems
                        Select Case cboUpdateType.SelectedItem.ToString
                            Case "Add theme to items"
                                ' In the examples here, NL stands for Environment.NewLine. Adding
                                ' a newline in front lets a theme match only as a whole line. For
                                ' themes "Grace NL Praise NL", the check looks for "NL Praise NL"
                                ' in "NL Grace NL Praise NL", so "Praise" is found but "High
                                ' Praise" would not be confused with it.
                                If (Environment.NewLine & strThemes).Contains(Environment.NewLine & strTheme & Environment.NewLine) = False Then
                                    strThemes &= strTheme & Environment.NewLine
                                End If
                            Case "Remove theme from items"
                                If (Environment.NewLine & strThemes).Contains(Environment.NewLine & strTheme & Environment.NewLine) Then
                                    ' Removal works on the same newline-prefixed copy. "NL Grace
                                    ' NL Praise NL" with "Praise" removed becomes "NL Grace NL",
                                    ' and Substring then drops the added leading newline, leaving
                                    ' "Grace NL".
                                    strThemes = (Environment.NewLine & strThemes).Replace(Environment.NewLine & strTheme & Environment.NewLine, Environment.NewLine).Substring(Environment.NewLine.Length)
                                End If
                        End Select
                    Next
                    ' The edited text is written back and saved once per song, after all checked
                    ' themes have been applied.
                    objSong.Themes = strThemes
                    objSong.SaveRecord()
                Next

                MessageBox.Show("Theme update completed successfully", "Successful", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Cursor.Current = Cursors.Default
        End Select

    End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' We have selected a different update type
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cboUpdateType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUpdateType.SelectedIndexChanged
        ' Index 0 and 1 are increase and decrease and take an amount, while index 2 sets an
        ' absolute value, in the CCLI order. For other elements the label is hidden, so the text
        ' has no effect there.
        Select Case cboUpdateType.SelectedIndex
            Case 0, 1
                lblValue.Text = "Amount of change"
            Case 2
                lblValue.Text = "Value to set"
        End Select
    End Sub
    ''' <summary>
    ''' Bookmark all selected items
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdBookmarkSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBookmarkSelected.Click
        ' Bookmarks every selected ID in the current section and skips entries whose value is 0.
        ' blnBookmark records whether anything was added, so the listing is reloaded only in that
        ' case.
        Dim Index As Integer
        Dim blnBookmark As Boolean
        For Index = 0 To lstSelected.Items.Count - 1
            If DirectCast(lstSelected.Items(Index), clsListItem).IntegerValue <> 0 Then
                'Bookmark ID
                Select Case Section
                    Case ListTypes.SongList
                        gcBookmarks.AddSong(DirectCast(lstSelected.Items(Index), clsListItem).IntegerValue)
                    Case ListTypes.MeetingList
                        gcBookmarks.AddMeeting(DirectCast(lstSelected.Items(Index), clsListItem).IntegerValue)
                    Case ListTypes.ContactList
                        gcBookmarks.AddContact(DirectCast(lstSelected.Items(Index), clsListItem).IntegerValue)
                    Case ListTypes.ResourceList
                        gcBookmarks.AddResource(DirectCast(lstSelected.Items(Index), clsListItem).IntegerValue)
                End Select
                blnBookmark = True
            End If
        Next Index

        If blnBookmark = True Then
            ctlList.List.LoadData()
        End If
    End Sub
    ''' <summary>
    ''' Reset fields based on the update type selected
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateFields()
        ' Resets both combo boxes and hides all detail controls. A new element then has to be
        ' picked, which rebuilds the update types and field list.
        cboElement.Items.Clear()

        cboUpdateType.Items.Clear()
        cboUpdateType.Visible = False
        lblUpdateType.Visible = False
        lblValue.Visible = False
        udValue.Visible = False
        lblField.Visible = False
        chkFields.Visible = False

        ' Skipped while loading, so Load controls when the section-specific setup and the first
        ' listing load happen.
        If Not mblnLoading Then
            Select Case Section
                Case ListTypes.SongList
                    'Type of list
                    cmdAllItems.Text = "&All songs"
                    cmdCurrentlListing.Text = "Current song &listing"
                    ' The Meetings button is shown only for songs and contacts, the two sections
                    ' for which AddItem can expand a meeting into records.
                    cmdMeetings.Visible = True
                    ' "Current listing" is usable only when the matching global list holds
                    ' records.
                    If gcSongList.Records.Count = 0 Then cmdCurrentlListing.Enabled = False _
                    Else cmdCurrentlListing.Enabled = True

                    'Data fields
                    cboElement.Items.Add("CCLI values")
                    cboElement.Items.Add("Groups")
                    cboElement.Items.Add("Bookmarks")
                    cboElement.Items.Add("Themes")
                Case ListTypes.MeetingList
                    'Type of list
                    cmdAllItems.Text = "&All meetings"
                    cmdCurrentlListing.Text = "Current meeting &listing"
                    cmdMeetings.Visible = False
                    If gcMeetingList.Records.Count = 0 Then cmdCurrentlListing.Enabled = False _
                    Else cmdCurrentlListing.Enabled = True

                    'Data fields
                    cboElement.Items.Add("Groups")
                    cboElement.Items.Add("Bookmarks")
                Case ListTypes.ContactList
                    'Type of list
                    cmdAllItems.Text = "&All contacts"
                    cmdCurrentlListing.Text = "Current contact &listing"
                    cmdMeetings.Visible = True
                    If gcContactList.Records.Count = 0 Then cmdCurrentlListing.Enabled = False _
                    Else cmdCurrentlListing.Enabled = True

                    'Data fields
                    cboElement.Items.Add("Groups")
                    cboElement.Items.Add("Bookmarks")
                Case ListTypes.ResourceList
                    'Type of list
                    cmdAllItems.Text = "&All resources"
                    cmdCurrentlListing.Text = "Current resource &listing"
                    cmdMeetings.Visible = False
                    If gcResourceList.Records.Count = 0 Then cmdCurrentlListing.Enabled = False _
                    Else cmdCurrentlListing.Enabled = True

                    'Data fields
                    cboElement.Items.Add("Groups")
                    cboElement.Items.Add("Bookmarks")
            End Select

            ' The listing takes the section's type, and clicking All then loads every record of
            ' that type. The selected-item list is therefore never based on a listing of another
            ' kind when the form opens.
            ctlList.ListType = Section
            cmdAllItems.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Selected a different data element to update
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cboElement_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboElement.SelectedIndexChanged
        ' Clearing the update types leaves SelectedIndex at -1, so cmdProcess refuses to run until
        ' a type is picked for the new element.
        cboUpdateType.Items.Clear()
        chkFields.Items.Clear()

        lblValue.Visible = False
        udValue.Visible = False
        lblField.Visible = False
        chkFields.Visible = False


        ' Clearing cboElement in PopulateFields also raises this event. The exit here stops after
        ' the controls have been hidden.
        If cboElement.SelectedIndex = -1 Then Exit Sub

        Select Case cboElement.SelectedItem.ToString
            Case "CCLI values"
                cboUpdateType.Items.Add("Increase values")
                cboUpdateType.Items.Add("Decrease values")
                cboUpdateType.Items.Add("Set to value")

                ' These names are appended to "CCLI" to form column names in the UPDATE, so each
                ' name must match a Songs column suffix.
                chkFields.Items.Add("Digital")
                chkFields.Items.Add("Print")
                chkFields.Items.Add("Record")
                chkFields.Items.Add("Music")
                chkFields.Items.Add("Translation")
                chkFields.Visible = True
                lblField.Visible = True
                lblField.Text = "CCLI fields to update"
                lblValue.Visible = True
                udValue.Visible = True
            Case "Groups"
                cboUpdateType.Items.Add("Add group to items")
                cboUpdateType.Items.Add("Remove group from items")

                Dim strGroupTitles() As String = Nothing
                Select Case Section
                    Case ListTypes.SongList
                        ' GroupTitles is called with the record kind of the current section, and
                        ' the result fills the check list.
                        strGroupTitles = GroupTitles("SONG")
                    Case ListTypes.MeetingList
                        strGroupTitles = GroupTitles("MEETING")
                    Case ListTypes.ContactList
                        strGroupTitles = GroupTitles("CONTACT")
                    Case ListTypes.ResourceList
                        strGroupTitles = GroupTitles("RESOURCE")
                End Select

                For Each strGroup In strGroupTitles
                    ' Empty or missing titles are skipped, so blank rows never appear as groups
                    ' that could be applied.
                    If Not String.IsNullOrEmpty(strGroup) Then
                        chkFields.Items.Add(strGroup)
                    End If
                Next
                chkFields.Visible = True
                lblField.Visible = True
                lblField.Text = "Groups to apply"
            Case "Bookmarks"
                ' Bookmarks use only the update type, so no field list or value box is shown.
                cboUpdateType.Items.Add("Add bookmark to items")
                cboUpdateType.Items.Add("Remove bookmark from items")
            Case "Themes"
                cboUpdateType.Items.Add("Add theme to items")
                cboUpdateType.Items.Add("Remove theme from items")

                'Add items to theme checked checklistbox
                PopulateList("select Description from Themes order by lower(Description)", chkFields)

                chkFields.Visible = True
                lblField.Visible = True
                lblField.Text = "Themes to apply"
        End Select

        ' Every element that gets this far has update types, so the type selector is shown at the
        ' end for all of them.
        cboUpdateType.Visible = True
        lblUpdateType.Visible = True
    End Sub
    
    ''' <summary>
    ''' Moving between sections
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tabSections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabSections.Click
        ' Keeps the tab order songs, meetings, contacts, resources that the Section setter also
        ' uses. mintSection is written directly so the setter does not move the tab again.
        Select Case tabSections.SelectedIndex
            Case 0
                mintSection = ListTypes.SongList
            Case 1
                mintSection = ListTypes.MeetingList
            Case 2
                mintSection = ListTypes.ContactList
            Case 3
                mintSection = ListTypes.ResourceList
        End Select
        ' Selected IDs belong to one table, so they are cleared before switching. Otherwise a song
        ' ID could be processed as a contact ID.
        lstSelected.Items.Clear()
        PopulateFields()
    End Sub
    ''' <summary>
    ''' Check if the record is already on the list
    ''' </summary>
    ''' <param name="pintRecID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsItemInList(ByVal pintRecID As Integer) As Boolean
        ' Compares the ID with every entry in lstSelected and returns True on any match. The loop
        ' does not stop early, and every entry must be a clsListItem.
        Dim blnRecInList As Boolean = False
        For Each lstRec As clsListItem In lstSelected.Items
            If lstRec.IntegerValue = pintRecID Then blnRecInList = True
        Next
        Return blnRecInList
    End Function
#End Region

End Class
