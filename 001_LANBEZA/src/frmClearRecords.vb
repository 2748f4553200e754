' Deletes songs, meetings, contacts or resources from the database, acting on every row, the rows
' of the current list, the bookmarked rows or the members of one group. The caller sets Section,
' which fixes the record type, fills the group drop-down and sets the captions; Load then disables
' options that have nothing to act on. cmdOK_Click turns the chosen option into a where clause and
' passes it to the matching ClearAll function. That function asks for confirmation, logs the
' deletions for sync when sync is on, and runs its delete statements between BeginTransaction and
' EndTransaction, dependent tables first.
Option Strict Off
Option Explicit On
Public Class frmClearRecords
	Inherits frmBaseForm
	
	''' <summary>
	''' Record type chosen through Section; Load, cmdOK_Click and every ClearAll path branch on it.
	''' </summary>
	Private mintSection As ListTypes
	
	''' <summary>
	''' Must be assigned before the form is first shown, because Load reads mintSection to decide
	''' which options to disable.
	''' </summary>
	Friend WriteOnly Property Section() As ListTypes
		Set(ByVal Value As ListTypes)
			mintSection = Value
			Me.optDeleteCurrent.Visible = True
			Me.optDeleteBookmarked.Visible = True
			Select Case mintSection
				Case ListTypes.SongList
					Call PopulateList("SELECT GroupTitle from GroupTitles where [Type] = 'SONG' order by lower(GroupTitle)", cboGroup)
					Me.Text = "Clear songs"
					Me.optDeleteAll.Text = "Clear all songs"
						
				Case ListTypes.MeetingList 
					Call PopulateList("SELECT GroupTitle from GroupTitles where [Type] = 'MEETING' order by lower(GroupTitle)", cboGroup)
					Me.Text = "Clear meetings"
					Me.optDeleteAll.Text = "Clear all meetings"
					
				Case ListTypes.ContactList 
					Call PopulateList("SELECT GroupTitle from GroupTitles where [Type] = 'CONTACT' order by lower(GroupTitle)", cboGroup)
					Me.Text = "Clear contacts"
					Me.optDeleteAll.Text = "Clear all contacts"
					
				Case ListTypes.ResourceList 
					Call PopulateList("SELECT GroupTitle from GroupTitles where [Type] = 'RESOURCE' order by lower(GroupTitle)", cboGroup)
					Me.Text = "Clear resources"
					Me.optDeleteAll.Text = "Clear all resources"
			End Select
		End Set
	End Property
	
	''' <summary>
	''' Each checked option triggers its own ClearAll call with a where clause built for that
	''' option. An empty clause means no filter, so every row of that type is deleted.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		Dim strFilter As String
		
		Select Case mintSection
			Case ListTypes.SongList
				If Me.optDeleteAll.Checked Then Call ClearAllSongs()
				' The current list's WhereClause is passed unchanged and appended after the table
				' name in each delete statement.
				If Me.optDeleteCurrent.Checked Then Call ClearAllSongs(gcSongList.WhereClause)
				If Me.optDeleteBookmarked.Checked Then
					' Bookmarks are held as pipe-separated IDs, so "3|7|12" becomes "3,7,12" and
					' then "where ID in (3,7,12)".
					strFilter = gcBookmarks.MarkedSongs.Replace("|", ",")
					' A blank bookmark string leaves the filter empty, which the clear function
					' treats as no filter. Load disables this option when the bookmark string is
					' blank.
					If strFilter.Length Then strFilter = "where ID in (" & strFilter & ")"
					Call ClearAllSongs(strFilter)
				End If
				If Me.optDeleteGroup.Checked Then
					' Single quotes in the group title are doubled to fit inside the SQL string
					' literal, so O'Neil becomes O''Neil. The subquery selects the song IDs linked
					' to that group.
					strFilter = "where ID in (select ItemID from GroupItems where [Type] = 'SONG' and GroupTitle = '" & Me.cboGroup.Text.Replace("'", "''") & "')"
					Call ClearAllSongs(strFilter)
				End If
				
			Case ListTypes.MeetingList
				If Me.optDeleteAll.Checked Then Call ClearAllMeetings()
				If Me.optDeleteCurrent.Checked Then Call ClearAllMeetings(gcMeetingList.WhereClause)
				If Me.optDeleteBookmarked.Checked Then
					strFilter = gcBookmarks.MarkedMeetings.Replace("|", ",")
					If strFilter.Length Then strFilter = "where ID in (" & strFilter & ")"
					Call ClearAllMeetings(strFilter)
				End If
				If Me.optDeleteGroup.Checked Then
					strFilter = "where ID in (select ItemID from GroupItems where [Type] = 'MEETING' and GroupTitle = '" & Me.cboGroup.Text.Replace("'", "''") & "')"
					Call ClearAllMeetings(strFilter)
				End If
				
			Case ListTypes.ContactList
				If Me.optDeleteAll.Checked Then Call ClearAllContacts()
				If Me.optDeleteCurrent.Checked Then Call ClearAllContacts(gcContactList.WhereClause)
				If Me.optDeleteBookmarked.Checked Then
					strFilter = gcBookmarks.MarkedContacts.Replace("|", ",")
					If strFilter.Length Then strFilter = "where ID in (" & strFilter & ")"
					
					Call ClearAllContacts(strFilter)
				End If
				If Me.optDeleteGroup.Checked Then
					strFilter = "where ID in (select ItemID from GroupItems where [Type] = 'CONTACT' and GroupTitle = '" & Me.cboGroup.Text.Replace("'", "''") & "')"
					Call ClearAllContacts(strFilter)
				End If
				
			Case ListTypes.ResourceList
				If Me.optDeleteAll.Checked Then Call ClearAllResources()
				If Me.optDeleteCurrent.Checked Then Call ClearAllResources(gcResourceList.WhereClause)
				If Me.optDeleteBookmarked.Checked Then
					strFilter = gcBookmarks.MarkedResources.Replace("|", ",")
					If strFilter.Length Then strFilter = "where ID in (" & strFilter & ")"
					Call ClearAllResources(strFilter)
				End If
				If Me.optDeleteGroup.Checked Then
					strFilter = "where ID in (select ItemID from GroupItems where [Type] = 'RESOURCE' and GroupTitle = '" & Me.cboGroup.Text.Replace("'", "''") & "')"
					Call ClearAllResources(strFilter)
				End If
		End Select
		
	End Sub
	
	''' <summary>
	''' Calls the filtered overload with an empty clause, so every statement runs without an ID
	''' restriction.
	''' </summary>
	Private Function ClearAllSongs() As Boolean
		ClearAllSongs = ClearAllSongs("")
	End Function
	
	''' <summary>
	''' Returns True only after every delete step has passed. It returns False (the default) if the
	''' user declines or a step reports failure.
	''' </summary>
	Private Function ClearAllSongs(ByVal pstrWhere As String) As Boolean
        Dim i As Integer
        Dim Title As String = ""
        Dim strSQL As String
        Dim strOption As String = ""

        ' The wording for the prompt follows whichever options are checked; if more than one were
        ' checked, the last matching line would win.
        If Me.optDeleteAll.Checked Then Title = "all"
        If Me.optDeleteCurrent.Checked Then Title = "selected"
        If Me.optDeleteBookmarked.Checked Then Title = "bookmarked"
        If Me.optDeleteGroup.Checked Then Title = "grouped" : strOption = "in group """ & Me.cboGroup.Text & """ "

        ' Declining leaves the database and DialogResult untouched.
        If MessageBox.Show("This will remove " & Title & " song records " & strOption & "from the database. Do you want to continue?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) = DialogResult.No Then Exit Function

        BeginTransaction()

        ' Abort is set before any deletion, and OK is set only at the very end, so any early exit
        ' leaves the form's result as Abort.
        Me.DialogResult = Windows.Forms.DialogResult.Abort
        ' With sync on, each matching song's SyncID is copied into Deletions with the current UTC
        ' time in yyyy-MM-dd HH:mm:ss form. This has to run before the deletes, while the rows
        ' still exist for the select.
        If INIFile.SyncDBSettings.SyncDB Then DBExecute("insert into Deletions (TableName, SyncID, ChangeDate, SyncDate) select 'Songs', SyncID, datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate from Songs " & IIf(pstrWhere = "", "", pstrWhere).ToString)

        ' Steps run in a fixed order. Child rows come first because their subqueries select IDs
        ' from Songs using the same filter, and those IDs are gone once Songs is cleared.
        For i = 0 To 3
            strSQL = ""
            Select Case i
                Case 0
                    ' Only meeting items with ItemTypeID 1 are touched; with no filter, every such
                    ' row goes.
                    strSQL = "delete from MeetingItems where ItemTypeID=1 " & IIf(pstrWhere = "", "", "and SongID in (select ID from Songs " & pstrWhere & ")").ToString
                Case 1
                    strSQL = "delete from Files where SourceIDType = 'SONG' " & IIf(pstrWhere = "", "", "and SourceID in (select ID from Songs " & pstrWhere & ")").ToString
                Case 2
                    strSQL = "delete from Songs " & IIf(pstrWhere = "", "", pstrWhere).ToString
                Case 3
                    ' With the group option, every membership row of that group title is removed.
                    ' With another filter, only group links whose song no longer exists are
                    ' removed, which is why this step follows the Songs delete. With no filter,
                    ' all song group links are removed.
                    strSQL = "delete from GroupItems where [Type] = 'SONG' " & IIf(Not Me.optDeleteGroup.Checked, IIf(pstrWhere = "", "", "and ItemID not in (select ID from Songs)"), "and GroupTitle = '" & Me.cboGroup.Text.Replace("'", "''") & "'").ToString
            End Select

            ' A zero return from DBExecute is treated as failure: the transaction is terminated
            ' and the function exits. An exception from a step is caught and the loop continues
            ' with the next step.
            Try
                If DBExecute(strSQL) = 0 Then
                    MessageBox.Show("An error occurred during the deletion.", "Delete error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    TerminateTransaction()
                    Exit Function
                End If
            Catch
            End Try
        Next i

        ' Reached only when every step returned non-zero.
        EndTransaction()

        ClearAllSongs = True
        MessageBox.Show("Song deletion completed successfully!", "Song Deletion", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Function
	
	Private Function ClearAllMeetings() As Boolean
		ClearAllMeetings = ClearAllMeetings("")
	End Function
	
	''' <summary>
	''' Same flow as ClearAllSongs, with five steps. Meeting items, team rows and files are removed
	''' through subqueries on Meetings before the Meetings rows themselves.
	''' </summary>
	Private Function ClearAllMeetings(ByVal pstrWhere As String) As Boolean
        Dim i As Integer
        Dim Title As String = ""
        Dim strSQL As String
        Dim strOption As String = ""

        If Me.optDeleteAll.Checked Then Title = "all"
        If Me.optDeleteCurrent.Checked Then Title = "selected"
        If Me.optDeleteBookmarked.Checked Then Title = "bookmarked"
        If Me.optDeleteGroup.Checked Then Title = "grouped" : strOption = "in group """ & Me.cboGroup.Text & """ "

        If MessageBox.Show("This will remove " & Title & " meeting records " & strOption & "from the database, including song usage statistics. Do you want to continue?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) = DialogResult.No Then Exit Function

        BeginTransaction()

        Me.DialogResult = Windows.Forms.DialogResult.Abort
        If INIFile.SyncDBSettings.SyncDB Then DBExecute("insert into Deletions (TableName, SyncID, ChangeDate, SyncDate) select 'Meetings', SyncID, datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate from Meetings " & IIf(pstrWhere = "", "", pstrWhere).ToString)

        ' The order matters for the same reason as in ClearAllSongs. Steps 0 to 2 find their rows
        ' through a select on Meetings, so step 3 must come after them.
        For i = 0 To 4
            strSQL = ""
            Select Case i
                Case 0
                    strSQL = "delete from MeetingItems " & IIf(pstrWhere = "", "", "where MeetingID in (select ID from Meetings " & pstrWhere & ")").ToString
                Case 1
                    strSQL = "delete from MeetingTeam " & IIf(pstrWhere = "", "", "where MeetingID in (select ID from Meetings " & pstrWhere & ")").ToString
                Case 2
                    strSQL = "delete from Files where SourceIDType = 'MEETING' " & IIf(pstrWhere = "", "", "and SourceID in (select ID from Meetings " & pstrWhere & ")").ToString
                Case 3
                    strSQL = "delete from Meetings " & IIf(pstrWhere = "", "", pstrWhere).ToString
                Case 4
                    ' Runs after the Meetings delete, so "not in (select ID from Meetings)"
                    ' catches the links to meetings just removed.
                    strSQL = "delete from GroupItems where [Type] = 'MEETING' " & IIf(Not Me.optDeleteGroup.Checked, IIf(pstrWhere = "", "", "and ItemID not in (select ID from Meetings)"), "and GroupTitle = '" & Me.cboGroup.Text.Replace("'", "''") & "'").ToString
            End Select

            Try
                If DBExecute(strSQL) = 0 Then
                    MessageBox.Show("An error occurred during the deletion.", "Delete error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    TerminateTransaction()
                    Exit Function
                End If
            Catch
            End Try
        Next i

        EndTransaction()

        ClearAllMeetings = True
        MessageBox.Show("Meeting deletion completed successfully!", "Meeting Deletion", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Function
	
	Private Function ClearAllContacts() As Boolean
		ClearAllContacts = ClearAllContacts("")
	End Function
	
	''' <summary>
	''' Same flow as ClearAllSongs, with six steps. Meeting team rows, resource user rows, contact
	''' files and images, and roster rows are cleared through subqueries on Contacts before the
	''' Contacts rows.
	''' </summary>
	Private Function ClearAllContacts(ByVal pstrWhere As String) As Boolean
        Dim i As Integer
        Dim Title As String = ""
        Dim strSQL As String
        Dim strOption As String = ""

        If Me.optDeleteAll.Checked Then Title = "all"
        If Me.optDeleteCurrent.Checked Then Title = "selected"
        If Me.optDeleteBookmarked.Checked Then Title = "bookmarked"
        If Me.optDeleteGroup.Checked Then Title = "grouped" : strOption = "in group """ & Me.cboGroup.Text & """ "

        If MessageBox.Show("This will remove " & Title & " contact records " & strOption & "from the database. Do you want to continue?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) = DialogResult.No Then Exit Function

        BeginTransaction()

        Me.DialogResult = Windows.Forms.DialogResult.Abort
        If INIFile.SyncDBSettings.SyncDB Then DBExecute("insert into Deletions (TableName, SyncID, ChangeDate, SyncDate) select 'Contacts', SyncID, datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate from Contacts " & IIf(pstrWhere = "", "", pstrWhere).ToString)

        For i = 0 To 5
            strSQL = ""
            Select Case i
                Case 0
                    strSQL = "delete from MeetingTeam " & IIf(pstrWhere = "", "", "where ContactID in (select ID from Contacts " & pstrWhere & ")").ToString
                Case 1
                    strSQL = "delete from ResourceUsers " & IIf(pstrWhere = "", "", "where ContactID in (select ID from Contacts " & pstrWhere & ")").ToString
                Case 2
                    ' Both file types attached to a contact are removed together.
                    strSQL = "delete from Files where SourceIDType in ('CONTACT', 'CONTACT_IMAGE') " & IIf(pstrWhere = "", "", "and SourceID in (select ID from Contacts " & pstrWhere & ")").ToString
                Case 3
                    ' The statement already contains "where", so an unfiltered run needs a
                    ' condition of its own. "ContactID <> 0" deletes every roster row tied to a
                    ' contact and keeps rows whose ContactID is 0.
                    strSQL = "delete from RosterItems where " & IIf(pstrWhere = "", "ContactID <> 0 ", "ContactID in (select ID from Contacts " & pstrWhere & ")").ToString
                Case 4
                    strSQL = "delete from Contacts " & IIf(pstrWhere = "", "", pstrWhere).ToString
                Case 5
                    ' Comes after the Contacts delete so the "not in" subquery sees the contacts
                    ' already removed.
                    strSQL = "delete from GroupItems where [Type] = 'CONTACT' " & IIf(Not Me.optDeleteGroup.Checked, IIf(pstrWhere = "", "", "and ItemID not in (select ID from Contacts)"), "and GroupTitle = '" & Me.cboGroup.Text.Replace("'", "''") & "'").ToString
            End Select

            Try
                If DBExecute(strSQL) = 0 Then
                    MessageBox.Show("An error occurred during the deletion." & System.Environment.NewLine, "Delete error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    TerminateTransaction()
                    Exit Function
                End If
            Catch
            End Try
        Next i

        EndTransaction()

        ClearAllContacts = True
        MessageBox.Show("Contact deletion completed successfully!", "Contact Deletion", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Function
	
	Private Function ClearAllResources() As Boolean
		ClearAllResources = ClearAllResources("")
	End Function
	
	''' <summary>
	''' Same flow as ClearAllSongs, with four steps. Files and resource user rows are removed
	''' through subqueries on Resources before the Resources rows, and group links last.
	''' </summary>
	Private Function ClearAllResources(ByVal pstrWhere As String) As Boolean
        Dim i As Integer
        Dim Title As String = ""
        Dim strSQL As String
        Dim strOption As String = ""

        If Me.optDeleteAll.Checked Then Title = "all"
        If Me.optDeleteCurrent.Checked Then Title = "selected"
        If Me.optDeleteBookmarked.Checked Then Title = "bookmarked"
        If Me.optDeleteGroup.Checked Then Title = "grouped" : strOption = "in group """ & Me.cboGroup.Text & """ "

        If MessageBox.Show("This will remove " & Title & " resource records " & strOption & "from the database. Do you want to continue?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) = DialogResult.No Then Exit Function

        BeginTransaction()

        Me.DialogResult = Windows.Forms.DialogResult.Abort
        If INIFile.SyncDBSettings.SyncDB Then DBExecute("insert into Deletions (TableName, SyncID, ChangeDate, SyncDate) select 'Resources', SyncID, datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate from Resources " & IIf(pstrWhere = "", "", pstrWhere).ToString)

        For i = 0 To 3
            strSQL = ""
            Select Case i
                Case 0
                    strSQL = "delete from Files where SourceIDType = 'RESOURCE' " & IIf(pstrWhere = "", "", "and SourceID in (select ID from Resources " & pstrWhere & ")").ToString
                Case 1
                    strSQL = "delete from ResourceUsers " & IIf(pstrWhere = "", "", "where ResourceID in (select ID from Resources " & pstrWhere & ")").ToString
                Case 2
                    strSQL = "delete from Resources " & IIf(pstrWhere = "", "", pstrWhere).ToString
                Case 3
                    strSQL = "delete from GroupItems where [Type] = 'RESOURCE' " & IIf(Not Me.optDeleteGroup.Checked, IIf(pstrWhere = "", "", "and ItemID not in (select ID from Resources)"), "and GroupTitle = '" & Me.cboGroup.Text.Replace("'", "''") & "'").ToString
            End Select

            Try
                If DBExecute(strSQL) = 0 Then
                    MessageBox.Show("An error occurred during the deletion.", "Delete error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    TerminateTransaction()
                    Exit Function
                End If
            Catch
            End Try
        Next i

        EndTransaction()

        ClearAllResources = True
        MessageBox.Show("Resource deletion completed successfully!", "Resource Deletion", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Function
	
	''' <summary>
	''' Disables options that would have nothing to act on, then fills the group drop-down for the
	''' current record type.
	''' </summary>
	Private Sub frmClearRecords_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Select Case mintSection
			Case ListTypes.SongList
				' An empty current list leaves nothing for "delete current" to remove.
				If gcSongList.Records.Count = 0 Then Me.optDeleteCurrent.Enabled = False
				' The bookmarked option is disabled when the string is blank or when its digits,
				' joined with the pipes removed, give 0. For example, "3|7" gives 37 and stays
				' enabled, while "0" gives 0 and is disabled.
				If gcBookmarks.MarkedSongs.Trim = "" Or ValInt(gcBookmarks.MarkedSongs.Replace("|", "")) = 0 Then Me.optDeleteBookmarked.Enabled = False
				' Fill "the Select Group" drop-down with groups...
				Call PopulateList("SELECT GroupTitle from GroupTitles where [Type] = 'SONG' order by lower(GroupTitle)", cboGroup)
				
			Case ListTypes.MeetingList 
				If gcMeetingList.Records.Count = 0 Then Me.optDeleteCurrent.Enabled = False
				If gcBookmarks.MarkedMeetings.Trim = "" Or ValInt(gcBookmarks.MarkedMeetings.Replace("|", "")) = 0 Then Me.optDeleteBookmarked.Enabled = False
				' Fill "the Select Group" drop-down with groups...
				Call PopulateList("SELECT GroupTitle from GroupTitles where [Type] = 'MEETING' order by lower(GroupTitle)", cboGroup)
				
			Case ListTypes.ContactList 
				If gcContactList.Records.Count = 0 Then Me.optDeleteCurrent.Enabled = False
				If gcBookmarks.MarkedContacts.Trim = "" Or ValInt(gcBookmarks.MarkedContacts.Replace("|", "")) = 0 Then Me.optDeleteBookmarked.Enabled = False
				' Fill "the Select Group" drop-down with groups...
				Call PopulateList("SELECT GroupTitle from GroupTitles where [Type] = 'CONTACT' order by lower(GroupTitle)", cboGroup)

			Case ListTypes.ResourceList
				If gcResourceList.Records.Count = 0 Then Me.optDeleteCurrent.Enabled = False
				If gcBookmarks.MarkedResources.Trim = "" Or ValInt(gcBookmarks.MarkedResources.Replace("|", "")) = 0 Then Me.optDeleteBookmarked.Enabled = False
				' Fill "the Select Group" drop-down with groups...
				Call PopulateList("SELECT GroupTitle from GroupTitles where [Type] = 'RESOURCE' order by lower(GroupTitle)", cboGroup)
		End Select

	End Sub

	''' <summary>
	''' The group drop-down is shown only while the group option is checked, since only that path
	''' reads cboGroup.Text for a filter.
	''' </summary>
	Private Sub optDeleteGroup_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optDeleteGroup.CheckedChanged
		Me.cboGroup.Visible = Me.optDeleteGroup.Checked
	End Sub
End Class
