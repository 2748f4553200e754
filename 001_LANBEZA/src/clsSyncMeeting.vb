' Loads, saves and imports meeting records held in the _sync_ tables, together with their ordered
' items, team members, linked files and groups. LoadRecord finds a meeting by its sync identifier
' and fills the inherited fields and collections. SaveRecord writes the meeting row, then replaces
' every item and team row from the in-memory collections. ProcessXML parses a tagged-text payload
' and saves the header first so the meeting has an ID. It then rebuilds items and team through
' AddItem and AddTeamMember, saves again, and replaces the linked file rows last. SaveRecord needs
' mcGroups to be set before it runs.
Imports System.Data.SQLite

Public Class clsSyncMeeting
    Inherits clsMeeting

    ''' <summary>
    ''' Groups linked to this meeting. LoadRecord and ProcessXML create it, and SaveRecord uses it
    ''' without checking, so it must be set before saving, either by those methods or through
    ''' Grouping_Sync.
    ''' </summary>
    Private mcGroups As clsSyncGrouping

    Property Grouping_Sync() As clsSyncGrouping
        Get
            Return mcGroups
        End Get
        Set(ByVal value As clsSyncGrouping)
            mcGroups = value
        End Set
    End Property

    ''' <summary>
    ''' Returns False without loading any children when no _sync_Meetings row has the given SyncID.
    ''' Otherwise it fills the header, items, team, files and groups in that order and returns True.
    ''' Single quotes in the ID are doubled so it fits inside the SQL literal.
    ''' </summary>
    Public Function LoadRecord(ByVal pstrSyncID As String) As Boolean
        Dim lstrSQL As String
        Dim lrsData As SQLiteDataReader
        Dim lcItem As clsSyncMeetingItem
        Dim lcMember As clsSyncTeamMember
        Dim lblnOK As Boolean

        ResetClass()
        'get meeting info
        lstrSQL = "SELECT DISTINCT _sync_Meetings.*, _sync_MeetingTypes.Description as TypeDescription " &
                "FROM _sync_Meetings LEFT JOIN _sync_MeetingTypes ON _sync_Meetings.MeetingTypeID = _sync_MeetingTypes.ID " &
                "WHERE _sync_Meetings.SyncID='" & Replace(pstrSyncID, "'", "''") & "'"
        lblnOK = False
        lrsData = DBDataReader(lstrSQL, False)
        If lrsData.Read Then
            ' A new grouping object is created only when the meeting exists; its groups are loaded
            ' into it at the end of the method.
            mcGroups = New clsSyncGrouping
            MeetingID = CInt(lrsData("ID"))
            Description = lrsData("Description").ToString
            MeetingDate = CDate(lrsData("MeetingDate"))
            Notes = lrsData("Other").ToString
            Theme = lrsData("Theme").ToString
            BibleReference = lrsData("BibleReference").ToString
            MeetingTypeID = ValInt(lrsData("MeetingTypeID").ToString)
            MeetingID = CInt(lrsData("ID"))
            ' Enhanced may be NULL, and then EnhancedMeeting keeps whatever value it already had.
            If Not Convert.IsDBNull(lrsData("Enhanced")) Then EnhancedMeeting = IIf(CBool(lrsData("Enhanced")) = True, True, False)
            MeetingType = lrsData("TypeDescription").ToString
            ' The same open row is passed on, so the meeting's sync columns are read before the
            ' reader is closed.
            SyncData.LoadSyncData(lrsData)
        Else
            lrsData.Close()
            lrsData = Nothing
            GoTo la_Exit
        End If
        lrsData.Close()

        ' Items are read in Sequence order, so the collection keeps the order they had when saved.
        lrsData = DBDataReader("select * from _sync_MeetingItems where MeetingID=" & _
                MeetingID.ToString() & " order by Sequence", False)
        While lrsData.Read
            lcItem = New clsSyncMeetingItem
            lcItem.TypeID = CInt(lrsData("ItemTypeID"))
            lcItem.Description = lrsData("Description").ToString
            lcItem.SongID = ValInt(IIf(Convert.IsDBNull(lrsData("SongID")), 0, lrsData("SongID")).ToString)
            lcItem.Time = lrsData("ItemTime").ToString
            lcItem.Notes = lrsData("Notes").ToString
            lcItem.Sequence = CInt(lrsData("Sequence"))
            If Not Convert.IsDBNull(lrsData("StartPoint")) Then lcItem.MediaStart = CInt(lrsData("StartPoint"))
            If Not Convert.IsDBNull(lrsData("EndPoint")) Then lcItem.MediaEnd = CInt(lrsData("EndPoint"))
            If Not Convert.IsDBNull(lrsData("FileName").ToString) Then lcItem.MediaFile = lrsData("FileName").ToString
            Me.MeetingItems.Add(lcItem)
            lcItem = Nothing
        End While
        lrsData.Close()
        'get team info
        lrsData = DBDataReader("select *, " & INIFile.ContactListNameDisplay & " as ContactName " &
                "from (_sync_MeetingTeam left join _sync_Contacts on _sync_MeetingTeam.ContactID = _sync_Contacts.ID) " &
                "left join _sync_RoleTypes on _sync_MeetingTeam.RoleID = _sync_RoleTypes.ID where MeetingID = " & MeetingID.ToString & " order by Sequence", False)
        ' ContactName is computed by the SQL expression taken from INIFile.ContactListNameDisplay,
        ' and members are read in Sequence order.
        While lrsData.Read
            lcMember = New clsSyncTeamMember
            lcMember.ContactName = lrsData("ContactName").ToString
            lcMember.ContactID = CInt(lrsData("ContactID"))
            lcMember.Role = lrsData("Description").ToString
            lcMember.RoleID = CInt(lrsData("RoleID"))
            lcMember.Sequence = CInt(lrsData("Sequence"))
            Me.MeetingTeam.Add(lcMember)
            lcMember = Nothing
        End While
        lrsData.Close()

        'get linked files
        lrsData = DBDataReader("select ID, FileName from _sync_Files where SourceIDType='MEETING' and SourceID=" & MeetingID, False)
        ' Only files recorded against this meeting with SourceIDType 'MEETING' are read, and only
        ' their ID and file name are loaded.
        While lrsData.Read
            Dim fsyncfile As New clsSyncFile
            fsyncfile.ID = CInt(lrsData("ID"))
            fsyncfile.Filename = lrsData("Filename").ToString
            Files.Add(fsyncfile)
            fsyncfile = Nothing
        End While
        lrsData.Close()

        'get groups
        mcGroups.LoadRecords("MEETING", MeetingID)

        ' Reached only after all children and the groups have loaded; a missing meeting jumps past
        ' this to la_Exit and returns False.
        lblnOK = True
        lrsData = Nothing

la_Exit:
        Return lblnOK
    End Function

    ''' <summary>
    ''' Writes the meeting header, inserting when no row has this SyncID and updating otherwise. It
    ''' then deletes and reinserts all item and team rows for the meeting ID from the collections
    ''' and saves the groups. Returns True whenever it finishes.
    ''' </summary>
    Public Function SaveRecord() As Boolean
        Dim lblnOK As Boolean
        Dim lintNextNo As Integer
        Dim lcItem As clsSyncMeetingItem
        Dim lcMember As clsSyncTeamMember
        Dim lrsTemp As SQLiteDataReader
        Dim lintReturned As Integer

        lblnOK = False

        lintReturned = 0

        ' The row ID is looked up by SyncID rather than taken from the current MeetingID; if
        ' several rows match, the last one read is used.
        lrsTemp = DBDataReader("select ID from _sync_Meetings where SyncID = '" & Replace(SyncData.SyncID, "'", "''") & "'", False)
        While lrsTemp.Read
            lintNextNo = CInt(lrsTemp("ID"))
            lintReturned += 1
        End While
        lrsTemp.Close()


        If lintReturned = 0 Then
            'need to create a default record
            Me.MeetingID = 0
        Else
            Me.MeetingID = lintNextNo
        End If

        ' Enhanced is written as -1 for true and 0 for false, and the date goes through SQLite's
        ' date() as yyyy-MM-dd. SyncData adds extra columns and values to both the insert and the
        ' update.
        If Me.MeetingID = 0 Then
            'meeting record not exist yet - DO INSERT STATEMENT
            Call DBExecute("insert into _sync_Meetings (MeetingDate, MeetingTypeID, Description, Theme, BibleReference, Enhanced, Other" & _
                    SyncData.SaveNewRecordHeader & ") " & _
                    "VALUES (" & _
                    "date('" & MeetingDate.ToString("yyyy-MM-dd") & "'), " & _
                    MeetingTypeID.ToString() & ", " & _
                    "'" & Description.Replace("'", "''") & "', " & _
                    "'" & Theme.Replace("'", "''") & "', " & _
                    "'" & BibleReference.Replace("'", "''") & "', " & _
                    IIf(EnhancedMeeting = True, "-1", "0").ToString & ", " & _
                    "'" & Notes.Replace("'", "''") & "'" & _
                    SyncData.SaveNewRecordData(IDTypes.Meeting) & ")")
            ' The new row's ID must be known before the children below are written against it.
            MeetingID = GetIdentity()
        Else
            Call DBExecute("update _sync_Meetings set " & _
                    "MeetingDate = date('" & MeetingDate.ToString("yyyy-MM-dd") & "'), " & _
                    "MeetingTypeID = " & MeetingTypeID.ToString() & ", " & _
                    "Description = '" & Description.Replace("'", "''") & "', " & _
                    "Theme = '" & Theme.Replace("'", "''") & "', " & _
                    "BibleReference = '" & BibleReference.Replace("'", "''") & "', " & _
                    "Enhanced = " & IIf(EnhancedMeeting = True, "-1", "0").ToString & ", " & _
                    "Other = '" & Notes.Replace("'", "''") & "' " & _
                    SyncData.SaveExistingRecord(IDTypes.Meeting) & _
                    "where ID = " & MeetingID.ToString)
        End If
        ' Children are replaced wholesale: every existing item row is deleted and each item is
        ' inserted again with the current MeetingID, because clsSyncMeetingItem.SaveRecord only
        ' inserts.
        Call DBExecute("DELETE FROM _sync_MeetingItems WHERE MeetingID=" & MeetingID)
        If MeetingItems.Count <> 0 Then
            For Each lcItem In MeetingItems
                lcItem.MeetingID = MeetingID
                lcItem.SaveRecord()
            Next lcItem
        End If

        ' Team rows follow the same delete-then-insert pattern as the items.
        Call DBExecute("DELETE FROM _sync_MeetingTeam WHERE MeetingID=" & MeetingID)
        If MeetingTeam.Count <> 0 Then
            For Each lcMember In MeetingTeam
                lcMember.MeetingID = MeetingID
                lcMember.SaveRecord()
            Next lcMember
        End If

        ' The groups are given their owner just before saving, so a meeting ID obtained from a
        ' fresh insert is used.
        mcGroups.RecordType = "MEETING"
        mcGroups.RecordID = Me.MeetingID
        mcGroups.SaveRecords()

        lblnOK = True
        Return lblnOK

    End Function

    ''' <summary>
    ''' Imports a meeting from a tagged-text payload; an invalid &lt;date&gt; rejects it with
    ''' nothing written. A failed song, contact or file stops that stage and skips the later ones,
    ''' but rows already written stay.
    ''' </summary>
    Public Function ProcessXML(ByVal pstrData As String) As Boolean
        Dim lblnOK As Boolean
        Dim lintLoop As Integer
        Dim lstrItemData, lstrMemberData, lstrFileData, lstrTemp, lstrHTMLNotes, lstrGroupData As String
        Dim lstrItemType As String
        Dim lstrItemDesc, lstrMemberRole, lstrItemTime, lstrNotes, lstrMediaFileName As String
        Dim lstrSong As String = ""
        Dim lintMediaStart, lintMediaEnd As Integer
        Dim lcItem As clsSyncSong
        Dim lcContact As clsSyncContact
        Dim lstrContactData As String
        Dim lintMemberType As Integer
        Dim ltmpItems(), ltmpMembers(), ltmpFiles() As String
        Dim lintItemTypeID As Integer
        Dim lcFile As clsSyncFile

        lblnOK = True

        If IsDateValid(GetItemData(pstrData, "<date>")) = True Then

            mcGroups = New clsSyncGrouping

            ' 0001/01/01 passes validation but is treated as no date, leaving MeetingDate
            ' unchanged.
            If GetItemData(pstrData, "<date>") <> "0001/01/01" Then
                MeetingDate = CDate(GetItemData(pstrData, "<date>"))
            End If

            ' Description, theme and Bible reference are cut to 150 characters; <line> wrappers
            ' are stripped from the notes before trimming.
            Description = LeftStr(GetItemData(pstrData, "<description>"), 150)
            lstrHTMLNotes = GetItemData(pstrData, "<generalInfo>")
            If lstrHTMLNotes.Contains("<line>") Then
                lstrHTMLNotes = lstrHTMLNotes.Replace("<line>", "")
                lstrHTMLNotes = lstrHTMLNotes.Replace("</line>", "")
            End If
            Notes = ExtraTrim(lstrHTMLNotes)
            Theme = LeftStr(GetItemData(pstrData, "<theme>"), 150)
            BibleReference = LeftStr(GetItemData(pstrData, "<bibleReference>"), 150)


            MeetingType = GetItemData(pstrData, "<meetingType>")
            ' MeetingType keeps the text as received, while MeetingTypeID is resolved from it by
            ' LookForMeetingType_Sync.
            MeetingTypeID = LookForMeetingType_Sync(GetItemData(pstrData, "<meetingType>"))
            If GetItemData(pstrData, "<enhanced>") <> "" Then
                ' An empty <enhanced> leaves EnhancedMeeting as it was; otherwise the text is
                ' converted to Boolean implicitly.
                EnhancedMeeting = GetItemData(pstrData, "<enhanced>")
            End If
            SyncData.ProcessXML(pstrData)
            ' This first save creates or updates the header row, so later steps can find it by
            ' SyncID and MeetingID.
            If Not SaveRecord() Then
                lblnOK = False
            Else

                lstrItemData = GetItemData(pstrData, "<items>")
                If lstrItemData <> "" Then
                    ' The items block is cut out of pstrData so later lookups for <team>, <files>
                    ' and <groups> search only the rest; 8 is the length of </items>. For example,
                    ' 'a<items>x</items>b' becomes 'ab'.
                    pstrData = pstrData.Substring(0, pstrData.IndexOf("<items>", StringComparison.OrdinalIgnoreCase)) + _
                        pstrData.Substring(pstrData.IndexOf("</items>", StringComparison.OrdinalIgnoreCase) + 8)
                End If
                lstrMemberData = GetItemData(pstrData, "<team>")
                If lstrMemberData <> "" Then
                    ' The team block is cut out the same way; 7 is the length of </team>.
                    pstrData = pstrData.Substring(0, pstrData.IndexOf("<team>", StringComparison.OrdinalIgnoreCase)) + _
                        pstrData.Substring(pstrData.IndexOf("</team>", StringComparison.OrdinalIgnoreCase) + 7)
                End If
                lstrFileData = GetItemData(pstrData, "<files>")
                lstrGroupData = GetItemData(pstrData, "<groups>")

                'delete existing items
                DBExecute("delete from _sync_MeetingItems where MeetingID = (select ID from _sync_Meetings where SyncID = '" & Replace(SyncData.SyncID, "'", "''") & "')")

                'get items
                If lstrItemData.Length <> 0 Then
                    ' Splitting on </item> leaves a fragment after the last item, and blank
                    ' fragments are skipped. The item rows themselves were deleted just above by
                    ' SyncID.
                    ltmpItems = System.Text.RegularExpressions.Regex.Split(lstrItemData, "</item>")
                    For lintLoop = 0 To ltmpItems.Length - 1
                        If ltmpItems(lintLoop).Trim <> "" Then
                            lstrItemType = GetItemData(ltmpItems(lintLoop), "<type>")
                            If lstrItemType = "Song" Then
                                'look for song separately
                                lstrSong = GetItemData(ltmpItems(lintLoop), "<song>")
                                ' The song block is removed from the item text so the item-level
                                ' lookups below read only the item's own tags, not those inside
                                ' the song.
                                ltmpItems(lintLoop) = ltmpItems(lintLoop).Replace(lstrSong, "")
                            End If
                            ' Time is limited to 8 characters, and <line> wrappers are stripped
                            ' from the notes, as for the meeting notes.
                            lstrItemTime = LeftStr(GetItemData(ltmpItems(lintLoop), "<time>"), 8)
                            lstrNotes = GetItemData(ltmpItems(lintLoop), "<notes>")
                            lstrMediaFileName = GetItemData(ltmpItems(lintLoop), "<mediaFileName>")
                            lintMediaStart = ValInt(GetItemData(ltmpItems(lintLoop), "<mediaStartPoint>"))
                            lintMediaEnd = ValInt(GetItemData(ltmpItems(lintLoop), "<mediaEndPoint>"))
                            If lstrNotes.Contains("<line>") Then
                                lstrNotes = lstrNotes.Replace("<line>", "")
                                lstrNotes = lstrNotes.Replace("</line>", "")
                            End If
                            lstrHTMLNotes = lstrNotes
                            ' Items with an empty <type> are dropped.
                            If lstrItemType <> "" Then
                                lintItemTypeID = LookForItemType_Sync(lstrItemType)
                                If lstrItemType = "Song" Then
                                    'lstrSong contains both the particular song and the number
                                    'need to strip these out and either load the data or create a new song
                                    lcItem = New clsSyncSong
                                    ' A song that fails to import stops the loop. Items added
                                    ' before it stay in the collection, and the later stages are
                                    ' skipped because lblnOK is False.
                                    If Not lcItem.ProcessXML(lstrSong) Then
                                        lblnOK = False
                                        lcItem = Nothing
                                        Exit For
                                    End If
                                    'do not need to add lstrItemType
                                    AddItem("", lcItem.SongID, lintItemTypeID, lstrItemTime, lstrHTMLNotes, lstrMediaFileName, lintMediaStart, lintMediaEnd)
                                    lcItem = Nothing
                                Else
                                    lstrItemDesc = LeftStr(GetItemData(ltmpItems(lintLoop), "<description>"), 100)
                                    AddItem(lstrItemDesc, 0, lintItemTypeID, lstrItemTime, lstrHTMLNotes, lstrMediaFileName, lintMediaStart, lintMediaEnd)
                                End If
                            End If
                        End If
                    Next
                End If

                'get team data
                If lblnOK = True Then
                    ' Existing team rows are deleted by SyncID before the members are parsed.
                    DBExecute("delete from _sync_MeetingTeam where MeetingID = (select ID from _sync_Meetings where SyncID = '" & Replace(SyncData.SyncID, "'", "''") & "')")
                    If lstrMemberData.Length <> 0 Then
                        ltmpMembers = System.Text.RegularExpressions.Regex.Split(lstrMemberData, "</member>")
                        For lintLoop = 0 To ltmpMembers.Length - 1
                            If ltmpMembers(lintLoop).Trim <> "" Then
                                'get info about contact
                                lstrMemberRole = GetItemData(ltmpMembers(lintLoop), "<role>")
                                ' Members without a <role> are ignored. The <contact> block goes
                                ' to clsSyncContact.ProcessXML, and its ContactID and Surname fill
                                ' the team entry.
                                If lstrMemberRole <> "" Then
                                    lintMemberType = LookForRoleType_Sync(lstrMemberRole)
                                    lstrContactData = GetItemData(ltmpMembers(lintLoop), "<contact>")
                                    lcContact = New clsSyncContact
                                    If Not lcContact.ProcessXML(lstrContactData) Then
                                        lblnOK = False
                                        lcContact = Nothing
                                        Exit For
                                    End If
                                    'add to team collection
                                    AddTeamMember(lcContact.Surname, lcContact.ContactID, lstrMemberRole, lintMemberType)
                                    lcContact = Nothing
                                End If
                            End If
                        Next
                    End If
                End If

                'now deal with groups (after saving record)
                If lblnOK = True Then
                    ' The second save writes the items and team now in the collections, plus any
                    ' groups just parsed, and its result becomes the overall result so far.
                    If lstrGroupData <> "" Then mcGroups.ProcessXML(lstrGroupData, "MEETING")
                    lblnOK = SaveRecord()
                End If

                'now deal with linked files (after saving record)
                If lblnOK = True Then
                    ' All file rows for this meeting are deleted before <files> is parsed, so
                    ' files absent from the payload are removed.
                    DBExecute("Delete from _sync_Files where SourceIDType = 'MEETING' and SourceID = " & Me.MeetingID.ToString)
                    If lstrFileData.Length <> 0 Then
                        ltmpFiles = System.Text.RegularExpressions.Regex.Split(lstrFileData, "</file>")
                        For lintLoop = 0 To ltmpFiles.Length - 1
                            If ltmpFiles(lintLoop).Trim <> "" Then
                                lcFile = New clsSyncFile
                                lblnOK = lcFile.ProcessXML(ltmpFiles(lintLoop))
                                ' A file whose name comes back empty is skipped, and a failed save
                                ' stops the loop.
                                If lcFile.Filename <> "" Then
                                    lcFile.SourceIDType = "MEETING"
                                    lcFile.SourceID = Me.MeetingID
                                    If Not lcFile.SaveRecord("CURRENT") Then
                                        lblnOK = False
                                        Exit For
                                    End If
                                End If
                                lcFile = Nothing
                            End If
                        Next
                    End If
                End If
            End If
        Else
            lblnOK = False
        End If

        Return lblnOK

    End Function
    ''' <summary>
    ''' Appends an item whose Sequence is one more than the highest in MeetingItems, or 1 when the
    ''' collection is empty; for sequences 1, 2 and 5 the new item gets 6. Nothing is written to the
    ''' database here.
    ''' </summary>
    Public Overrides Sub AddItem(ByVal pstrDescription As String, ByVal plngSongRef As Integer, ByVal plngTypeRef As Integer, ByVal pstrTime As String,
                                 ByVal pstrNotes As String, ByVal pstrMediaFile As String, ByVal pintMediaStart As Integer, ByVal pintMediaEnd As Integer)
        Dim lintMaxSeq As Integer
        Dim lcItem As clsSyncMeetingItem
    
        'work out next sequence number
        lintMaxSeq = 0
        For Each lcItem In MeetingItems
            If lintMaxSeq < lcItem.Sequence Then lintMaxSeq = lcItem.Sequence
        Next
        'add to collection
        lcItem = New clsSyncMeetingItem
        lcItem.Description = pstrDescription
        lcItem.TypeID = plngTypeRef
        lcItem.SongID = plngSongRef
        lcItem.Time = pstrTime
        lcItem.Notes = pstrNotes
        lcItem.MediaFile = pstrMediaFile
        lcItem.MediaStart = pintMediaStart
        lcItem.MediaEnd = pintMediaEnd
        lcItem.Sequence = lintMaxSeq + 1
        MeetingItems.Add(lcItem)

    End Sub

    ''' <summary>
    ''' Appends a team member numbered like AddItem: the highest Sequence in MeetingTeam plus one,
    ''' starting at 1, in memory only.
    ''' </summary>
    Public Overrides Sub AddTeamMember(ByVal pstrContact As String, ByVal plngContactID As Integer, ByVal pstrRole As String, ByVal plngRoleID As Integer)
        Dim lintMaxSeq As Integer
        Dim lcMember As clsSyncTeamMember
        'work out next sequence number
        lintMaxSeq = 0
        For Each lcMember In MeetingTeam
            If lintMaxSeq < lcMember.Sequence Then lintMaxSeq = lcMember.Sequence
        Next
        'add to collection
        lcMember = New clsSyncTeamMember
        lcMember.ContactName = pstrContact
        lcMember.ContactID = plngContactID
        lcMember.Role = pstrRole
        lcMember.RoleID = plngRoleID
        lcMember.Sequence = lintMaxSeq + 1
        MeetingTeam.Add(lcMember)

    End Sub

End Class
