' Holds one named roster of meeting assignments and moves it between the SQLite Rosters and
' RosterItems tables, XML export and XML import. Each RosterItem in the shared list assigns either
' a contact with a role or a group title to a meeting date and type. Loading, importing and
' AddItem admit an item only when one of those two forms is present. Export runs RosterXML or XML,
' which write the roster fields, the sync block and then each item's element. Import runs
' ProcessXML, which rebuilds the items from that markup and then calls SaveRecords. SaveRecords
' first resolves name clashes through CheckForExistingRecord, which sets mlngCheckID, and then
' rewrites every item row for the roster.
Imports System.Xml
Imports System.Text.RegularExpressions

Public Class clsRoster
    ''' <summary>
    ''' ID of the clashing Rosters row picked by CheckForExistingRecord; SaveRecords reads it right
    ''' after that call to reuse or overwrite that row.
    ''' </summary>
    Private mlngCheckID As Integer
    ''' <summary>
    ''' Assignments held in memory. The RosterItems property hands out this same list, so callers
    ''' that add to or sort it change what is later saved and exported.
    ''' </summary>
    Private maRosterItems As New List(Of RosterItem)
    ''' <summary>
    ''' Zero means the roster is not yet stored: SaveRecords then checks for a name clash and
    ''' inserts. Any other value makes it update the row with this ID.
    ''' </summary>
    Private mintRosterID As Integer
    Private mstrRosterName As String
    Private mblnSelected As Boolean
    ''' <summary>
    ''' Sync fields that are loaded, saved, exported, imported and deleted alongside the roster row.
    ''' </summary>
    Private mcSync As New clsSync

    ''' <summary>
    ''' Returns True at the first item whose date and meeting type both match. The date comparison
    ''' is exact, so a time part on either side prevents a match.
    ''' </summary>
    Public Function HasItemsForMeeting(ByVal pdteMeetingDate As Date, ByVal pintMeetingType As Integer) As Boolean

        Dim blnResult As Boolean = False

        For Each ri As RosterItem In maRosterItems
            If ri.MeetingDate = pdteMeetingDate And ri.MeetingTypeID = pintMeetingType Then
                blnResult = True
                Exit For
            End If
        Next

        Return blnResult

    End Function

    Public Property RosterName() As String
        Get
            Return mstrRosterName
        End Get
        Set(ByVal value As String)
            mstrRosterName = value
        End Set
    End Property

    Public ReadOnly Property RosterItems() As List(Of RosterItem)
        Get
            Return maRosterItems
        End Get
    End Property

    Public ReadOnly Property TotalItems() As Integer
        Get
            Return maRosterItems.Count
        End Get
    End Property

    Public Property RosterID() As Integer
        Get
            Return mintRosterID
        End Get
        Set(ByVal value As Integer)
            mintRosterID = value
        End Set
    End Property

    Public Property Selected() As Boolean
        Get
            Return mblnSelected
        End Get
        Set(ByVal value As Boolean)
            mblnSelected = value
        End Set
    End Property

    Public Property SyncData() As clsSync
        Get
            Return mcSync
        End Get
        Set(ByVal value As clsSync)
            mcSync = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the roster markup by hand, line by line, escaping text through XMLFix; XML below
    ''' produces the same element layout through an XmlWriter, which escapes text itself. Selected
    ''' is written as -1 or 0, the form that ProcessXML converts back to a Boolean.
    ''' </summary>
    Public Sub RosterXML(ByVal outfile As IO.StreamWriter)

        outfile.WriteLine("<roster>")

        outfile.WriteLine("<dbVersion>" & GetDBVersion.ToString & "</dbVersion>")
        outfile.WriteLine("<rosterName>" & XMLFix(RosterName) & "</rosterName>")
        outfile.WriteLine("<selected>" & IIf(Selected, "-1", "0").ToString & "</selected>")

        'write custom properties
        outfile.Write(SyncData.SyncXML)

        ' The items wrapper is left out entirely for an empty roster, and ProcessXML then finds no
        ' item text to process.
        If RosterItems.Count > 0 Then

            outfile.WriteLine("<items>")

            For Each rosterItem In RosterItems
                rosterItem.RosterItemXML(outfile)
            Next

            outfile.WriteLine("</items>")

        End If

        outfile.WriteLine("</roster>")

    End Sub
    ''' <summary>
    ''' Writer-based export: elements must be opened and closed in pairs, so the items end element
    ''' is written only inside the same branch that started it.
    ''' </summary>
    Public Sub XML(ByVal xwriter As XmlWriter)

        xwriter.WriteStartElement("roster")

        xwriter.WriteElementString("dbVersion", GetDBVersion.ToString)
        xwriter.WriteElementString("rosterName", RosterName)
        xwriter.WriteElementString("selected", IIf(Selected, "-1", "0").ToString)

        'write custom properties
        SyncData.XML(xwriter)

        If RosterItems.Count > 0 Then

            xwriter.WriteStartElement("items")

            For Each rosterItem In RosterItems
                rosterItem.XML(xwriter)
            Next

            xwriter.WriteEndElement()

        End If

        xwriter.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Finds the ID by exact name, with quotes doubled for the SQL literal, and loads through the
    ''' ID overload. Returns False and leaves the object unchanged when no row matches or the value
    ''' is not numeric.
    ''' </summary>
    Public Function LoadRecords(ByVal pstrRosterName As String) As Boolean

        'retrieves a record for the set roster name

        Dim blnResult As Boolean = False

        Dim strID As String
        Dim intID As Integer

        strID = ReturnKeyValue("select ID from Rosters where RosterName = '" & pstrRosterName.Replace("'", "''") & "'")

        If strID <> "" AndAlso IsNumeric(strID) Then

            intID = CType(strID, Integer)

            blnResult = LoadRecords(intID)

        End If

        Return blnResult

    End Function

    ''' <summary>
    ''' Returns True only when the Rosters row was found. The item query runs either way and
    ''' replaces the item list, so an unknown ID leaves RosterID set to it and the list empty.
    ''' </summary>
    Public Function LoadRecords(ByVal pintRosterID As Integer) As Boolean

        'retrieves the roster data for the specified roster ID

        Dim blnResult As Boolean = False

        Dim rsData As SQLite.SQLiteDataReader

        rsData = DBDataReader("select * from Rosters where ID = " & pintRosterID.ToString, False)
        If rsData IsNot Nothing Then

            If rsData.Read() Then

            RosterName = rsData.Item("RosterName").ToString
            ' Selected is stored as -1 or 0. Any nonzero value becomes True, and a NULL leaves the
            ' current value in place.
            If Not Convert.IsDBNull(rsData.Item("Selected")) Then Selected = IIf(rsData.Item("Selected"), True, False)
            SyncData.LoadSyncData(rsData)

            blnResult = True

            End If

        End If

        If rsData IsNot Nothing Then rsData.Close()
        rsData = Nothing

        'get the roster items
        'NOTE: this query gets the item for the specifed roster
        'ordered by meeting date and meeting type

        RosterID = pintRosterID

        ' Items are rebuilt from scratch so that a reload does not append to earlier contents.
        RosterItems.Clear()

        ' Rows come back sorted by date, then meeting type ID; DistinctRowCount relies on that
        ' grouping. Meeting type and role names are joined in from their type tables for display.
        rsData = DBDataReader("select RosterItems.ID, MeetingDate, MeetingTypeID, " & _
                              "MeetingTypes.[Description] as MeetingTypeName, " & _
                              "ContactID, " & _
                              "RoleID, " & _
                              "RoleTypes.[Description] as RoleName, " & _
                              "GroupTitle " & _
                              "from RosterItems " & _
                              "left join MeetingTypes on RosterItems.MeetingTypeID = MeetingTypes.ID " & _
                              "left join RoleTypes on RosterItems.RoleID = RoleTypes.ID " & _
                              "where RosterID = " & RosterID & " " & _
                              "order by MeetingDate, MeetingTypeID", False)

        If rsData IsNot Nothing Then
            Dim rosterData As RosterItem
            Do While rsData.Read
                rosterData = New RosterItem
                rosterData.RecordID = CType(rsData.Item("ID"), Integer)
                rosterData.MeetingDate = Convert.ToDateTime(rsData.Item("MeetingDate"))
                rosterData.MeetingTypeID = CType(rsData.Item("MeetingTypeID"), Integer)
                rosterData.MeetingTypeName = CType(rsData.Item("MeetingTypeName"), String)
                ' ContactID and RoleID stay 0 when the column is NULL, and the filter below treats
                ' 0 as no individual assignment.
                If Not Convert.IsDBNull(rsData.Item("ContactID")) Then
                    rosterData.ContactID = CType(rsData.Item("ContactID"), Integer)
                End If
                If Not Convert.IsDBNull(rsData.Item("RoleID")) Then
                    rosterData.RoleID = CType(rsData.Item("RoleID"), Integer)
                    rosterData.RoleName = rsData.Item("RoleName").ToString
                End If
                If Not Convert.IsDBNull(rsData.Item("GroupTitle")) Then rosterData.GroupTitle = rsData.Item("GroupTitle").ToString

                ' And binds tighter than Or, so this reads GroupTitle <> "" Or (ContactID <> 0 And
                ' RoleID <> 0). A contact without a role, or a role without a contact, is dropped
                ' unless a group title is also present.
                If rosterData.GroupTitle <> "" Or rosterData.ContactID <> 0 And rosterData.RoleID <> 0 Then
                    'only add it if a group or a group/role has been specified
                    RosterItems.Add(rosterData)
                End If

            Loop
        End If

        rsData.Close()
        rsData = Nothing

        Return blnResult

    End Function

    ''' <summary>
    ''' Saves with no override, so a name clash may show a conflict dialog to the user.
    ''' </summary>
    Public Function SaveRecords() As Boolean
        Return SaveRecords(0)
    End Function

    ''' <summary>
    ''' When the clash check returns -1, this returns False without writing. When it returns 1, it
    ''' points RosterID at the existing row and returns True without writing. Result 2 turns the
    ''' insert into an update of the matched row. Results 3 and 0 (no match) fall through to an
    ''' insert.
    ''' </summary>
    Public Function SaveRecords(ByVal pintOverride As Integer) As Boolean

        'saves the roster and roster items

        Dim blnResult As Boolean
        Dim resultOK As Integer

        'check for existing record
        If RosterID = 0 Then
            resultOK = CheckForExistingRecord(pintOverride)
            Select Case resultOK
                ' Exit Function here returns the default False.
                Case Is = -1
                    Exit Function
                Case Is = 3
                    'continue (so it passes through to insert new)
                Case Is = 1
                    RosterID = mlngCheckID
                    blnResult = True
                    Return blnResult
                Case Is = 2
                    'overwrite - so set current ID to existing record
                    RosterID = mlngCheckID
            End Select
        End If

        'start a transaction
        Dim blnOwnTransaction As Boolean = Not InTransaction() 'inside a sync or import run the caller commits
        ' BeginTransaction is called every time, but EndTransaction is called only when no
        ' transaction was open beforehand. A caller that already started one therefore decides
        ' when the work commits.
        BeginTransaction()

        'roster data

        If RosterID = 0 Then

            ' SyncData supplies extra column names and their matching values for the insert, so
            ' the header and data calls must stay paired in this order.
            DBExecute("insert into Rosters (RosterName, Selected" & SyncData.SaveNewRecordHeader & _
                      ") values ('" & _
                      RosterName.Replace("'", "''") & "', " & _
                      IIf(Selected, "-1", "0").ToString & _
                      SyncData.SaveNewRecordData(IDTypes.Roster) & _
                      ")")

            'get the new ID
            RosterID = GetIdentity()

        Else

            DBExecute("update Rosters set " & _
                      "RosterName = '" & RosterName.Replace("'", "''") & "', " & _
                      "Selected = " & IIf(Selected, "-1", "0").ToString & _
                      SyncData.SaveExistingRecord(IDTypes.Roster) & _
                      " where ID = " & RosterID)

        End If

        'item data
        Dim itemData As New RosterItem

        'delete any existing roster items
        DBExecute("delete from RosterItems where RosterID = " & RosterID)

        'save each item
        For Each itemData In RosterItems
            ' Saving deletes every stored item for this roster and inserts each in-memory item
            ' again, so an item removed from the list disappears from the database on the next
            ' save.
            itemData.SaveRecord(RosterID)
        Next

        'end the transaction
        If blnOwnTransaction Then EndTransaction()

        blnResult = True

        Return blnResult

    End Function

    ''' <summary>
    ''' With pblnSilent False the user must confirm, and any answer other than Yes returns False
    ''' with nothing deleted. On Yes, the sync record is removed first, then the items, then the
    ''' roster row.
    ''' </summary>
    Public Function DeleteRecord(ByVal pintRosterID As Integer, ByVal pblnSilent As Boolean) As Boolean

        'deletes the roster with the specified record id

        Dim blnResult As Boolean = False

        Dim ctlResponse As DialogResult = DialogResult.Yes

        If Not pblnSilent Then
            ctlResponse = MessageBox.Show("Are you sure you want to delete this roster?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            If ctlResponse <> Windows.Forms.DialogResult.Yes Then Exit Function
        End If

        If ctlResponse = Windows.Forms.DialogResult.Yes Then

            SyncData.DeleteRecord(pintRosterID, IDTypes.Roster)

            'delete any associated roster items
            DBExecute("delete from RosterItems where RosterID =" & pintRosterID)

            'delete the roster
            DBExecute("DELETE FROM Rosters WHERE ID=" & pintRosterID)

            blnResult = True

        End If

        Return blnResult

    End Function

    ''' <summary>
    ''' Adds an individual assignment only when both contact and role are nonzero, the same rule
    ''' used when loading and importing; otherwise the call does nothing.
    ''' </summary>
    Public Sub AddItem(ByVal pdteMeetingDate As Date, ByVal pintMeetingTypeID As Integer, ByVal pintContactID As Integer, ByVal pintRoleID As Integer)

        If pintContactID <> 0 And pintRoleID <> 0 Then

            Dim rosterData As RosterItem

            rosterData = New RosterItem
            rosterData.MeetingDate = pdteMeetingDate
            rosterData.MeetingTypeID = pintMeetingTypeID
            rosterData.ContactID = pintContactID
            rosterData.RoleID = pintRoleID

            RosterItems.Add(rosterData)

        End If

    End Sub

    ''' <summary>
    ''' Adds a group assignment only for a non-empty title.
    ''' </summary>
    Public Sub AddItem(ByVal pdteMeetingDate As Date, ByVal pintMeetingTypeID As Integer, ByVal pstrGroupTitle As String)

        If pstrGroupTitle <> "" Then

            Dim rosterData As RosterItem

            rosterData = New RosterItem
            rosterData.MeetingDate = pdteMeetingDate
            rosterData.MeetingTypeID = pintMeetingTypeID
            rosterData.GroupTitle = pstrGroupTitle

            RosterItems.Add(rosterData)

        End If

    End Sub


    ''' <summary>
    ''' Three-line summary of the name and the first and last dates in gsDateFormat. The conflict
    ''' dialogs show it for both the stored and the incoming roster.
    ''' </summary>
    Public ReadOnly Property KeyInformation() As String
        Get

            Dim strResult As String

            strResult = "Name: " & RosterName & Environment.NewLine & _
                        "First date: " & FirstDate.ToString(gsDateFormat) & Environment.NewLine & _
                        "Last date: " & LastDate.ToString(gsDateFormat)

            Return strResult

        End Get
    End Property

    ''' <summary>
    ''' Linear scan for the earliest date. The search starts one year after the current time, so an
    ''' empty roster returns that future date, and only earlier item dates can replace it.
    ''' </summary>
    Public Function FirstDate() As Date

        'return the first date that is used in the roster
        Dim dteResult As Date

        Dim dteSearchTarget As Date
        Dim dteSearchResult As Date

        dteSearchTarget = Now.AddYears(1)
        dteSearchResult = dteSearchTarget

        For Each rosterData In RosterItems

            If rosterData.MeetingDate < dteSearchResult Then
                dteSearchResult = rosterData.MeetingDate
            End If

        Next

        dteResult = dteSearchResult

        Return dteResult

    End Function

    ''' <summary>
    ''' Starts from gdteNull, which is returned unchanged for an empty roster; any later item date
    ''' replaces it.
    ''' </summary>
    Public Function LastDate() As Date

        'return the last date that is used in the roster
        Dim dteResult As Date

        Dim dteSearchTarget As Date
        Dim dteSearchResult As Date

        dteSearchTarget = gdteNull
        dteSearchResult = dteSearchTarget

        For Each rosterData In RosterItems
            If rosterData.MeetingDate > dteSearchResult Then
                dteSearchResult = rosterData.MeetingDate
            End If
        Next

        dteResult = dteSearchResult

        Return dteResult

    End Function

    Private Function CheckForExistingRecord() As Integer
        Return CheckForExistingRecord(0)
    End Function

    ''' <summary>
    ''' Returns the action for a clash on RosterName: 0 when no row has this name, otherwise a code
    ''' chosen by dialog, by pintOverride or by the remembered choice. SaveRecords treats -1 as
    ''' cancel, 1 as keep existing, 2 as overwrite and 3 as insert new. Every branch that picks a
    ''' row also stores its ID in mlngCheckID.
    ''' </summary>
    Private Function CheckForExistingRecord(ByVal pintOverride As Integer) As Integer

        'returns what action to take with regards to the record

        Dim strSQL As String
        Dim rsData As SQLite.SQLiteDataReader

        Dim intMatches As Integer

        strSQL = "select ID, RosterName" & _
                 " from Rosters " & _
                 " where RosterName = '" & RosterName.Replace("'", "''") & "'"

        CheckForExistingRecord = 0

        rsData = DBDataReader(strSQL, False)

        ' A data reader moves forward only, so matches are counted on one reader and the query is
        ' run again to read the first matching row.
        Do While rsData.Read
            intMatches += 1
        Loop
        rsData.Close()
        rsData = DBDataReader(strSQL, False)

        If rsData.Read Then

            If intMatches = 1 Then

                ' With a single match, no override and no remembered choice, the stored roster is
                ' loaded into a separate object so the dialog can show both summaries.
                If pintOverride = 0 And gblnRememberChoice = False Then

                    Dim roster As clsRoster

                    'get the match information
                    roster = New clsRoster
                    mlngCheckID = CType(rsData.Item("ID"), Integer)
                    roster.LoadRecords(mlngCheckID)

                    Using frmD As New frmDataConflict
                        frmD.Section = ListTypes.RosterList
                        frmD.ExistingItem = roster.KeyInformation
                        frmD.NewItem = KeyInformation
                        frmD.ShowDialog()

                        CheckForExistingRecord = frmD.ReturnValue

                        ' Ticking remember in the dialog sets the shared flag, so later clash
                        ' checks in the same run reuse this answer without asking.
                        If frmD.RememberChoice = True Then
                            gblnRememberChoice = True
                            gintRememberedChoice = CheckForExistingRecord
                        End If
                    End Using

                    roster = Nothing

                End If

                ' A positive override from the caller replaces the dialog.
                If pintOverride > 0 And gblnRememberChoice = False Then

                    'use the override
                    mlngCheckID = CType(rsData.Item("ID"), Integer)
                    CheckForExistingRecord = pintOverride

                End If

                ' Checked last, so a remembered choice wins over both the dialog result and the
                ' override, including a choice remembered just above.
                If gblnRememberChoice = True Then
                    'user has previously elected to use this option
                    mlngCheckID = CType(rsData.Item("ID"), Integer)
                    CheckForExistingRecord = gintRememberedChoice
                End If

            ElseIf intMatches > 1 Then

                'more than one clash - handled through the multiple matches form

                'make sure the pintOverride option has not been set
                If pintOverride = 0 Then

                    rsData.Close()

                    ' The multi-match dialog runs its own query from strSQL and returns both the
                    ' action and the ID of the row the user chose.
                    Using frmD As New frmDataConflictMulti

                        frmD.Section = ListTypes.RosterList
                        frmD.NewItem = KeyInformation
                        frmD.ExistingItemQuery = strSQL
                        frmD.ShowDialog()

                        CheckForExistingRecord = frmD.ReturnValue
                        mlngCheckID = frmD.ReturnID

                    End Using

                Else

                    ' With an override and several matches, the first row returned by the query is
                    ' the one used.
                    mlngCheckID = CType(rsData.Item("ID"), Integer)
                    CheckForExistingRecord = pintOverride

                End If

            End If

        End If

        rsData.Close()
        rsData = Nothing

        Return CheckForExistingRecord

    End Function

    Public Function ProcessXML(ByVal pstrData As String) As Boolean
        Return ProcessXML(pstrData, 0)
    End Function

    ''' <summary>
    ''' Reads the roster name and selected flag, then each rosterItem. Meeting and role types are
    ''' resolved by name through LookForMeetingType and LookForRoleType, and each member's contact
    ''' is imported through clsContact.ProcessXML to obtain its ContactID. An empty rosterName skips
    ''' all item processing and returns False without saving. A failed contact import stops the loop
    ''' and also skips the save. Otherwise SaveRecords runs with no override, so a roster name clash
    ''' may still prompt.
    ''' </summary>
    Public Function ProcessXML(ByVal pstrData As String, ByVal pintOverride As Integer) As Boolean

        'takes the XML string and breaks it down to individual records for processing

        Dim blnResult As Boolean = False

        RosterName = GetItemData(pstrData, "<rosterName>")
        ' Export writes -1 or 0, which CType turns into True or False.
        Selected = CType(GetItemData(pstrData, "<selected>"), Boolean)

        If RosterName <> "" Then

            SyncData.ProcessXML(pstrData)

            Dim strItem As String
            Dim astrItems() As String
            Dim intCount As Integer

            Dim strService As String
            Dim intServiceID As Integer

            Dim strContact As String
            Dim oContact As clsContact

            Dim strMemberData As String

            strItem = GetItemData(pstrData, "<items>")

            blnResult = True

            ' A nonzero length counts as True here, so an empty or missing items element skips the
            ' loop and leads straight to the save.
            If strItem.Length Then

                'understand; strItem will contain X number of [<rosterItem>...</rosterItem>] records
                'so break them out one by one
                astrItems = Regex.Split(strItem, "</rosterItem>")

                'now cycle thorugh each rosterItem record to get the specifics
                For intCount = 0 To astrItems.Length - 1

                    Dim rosterData As RosterItem

                    'if all is good and well then would have a string in the
                    'array item (all except the last one as this will be blank
                    'through the way the data is broken up).  Here only pick
                    'up those that have information
                    If astrItems(intCount).Trim <> "" Then

                        'process the item data

                        rosterData = New RosterItem

                        ' The date text is the yyyy/MM/dd form written by RosterXML and XML.
                        rosterData.MeetingDate = Convert.ToDateTime(GetItemData(astrItems(intCount), "<meetingDate>"))
                        rosterData.MeetingTypeID = LookForMeetingType(GetItemData(astrItems(intCount), "<meetingType>"))

                        'get member data
                        If astrItems(intCount).Contains("<member>") Then
                            strMemberData = GetItemData(astrItems(intCount), "<member>")
                            If strMemberData <> "" Then

                                'if the member role exists then there is member data
                                strService = GetItemData(strMemberData, "<role>")

                                If strService <> "" Then

                                    'get the role id
                                    intServiceID = LookForRoleType(strService)

                                    rosterData.RoleID = intServiceID

                                    'get the contact
                                    strContact = GetItemData(strMemberData, "<contact>")

                                    oContact = New clsContact
                                    ' The same override given to this roster is passed on, so
                                    ' contact clashes are resolved the same way as roster clashes.
                                    If oContact.ProcessXML(strContact, pintOverride) = False Then
                                        blnResult = False
                                        oContact = Nothing
                                        Exit For
                                    Else
                                        'get the contactID
                                        rosterData.ContactID = oContact.ContactID
                                        oContact = Nothing
                                    End If

                                End If
                                'remove this bit from the string (so as not to interfere with the
                                'following section
                                astrItems(intCount) = astrItems(intCount).Replace(strMemberData, "")

                            End If
                        End If

                        'get group title data
                        If astrItems(intCount).Contains("groupTitle") Then
                            rosterData.GroupTitle = GetItemData(astrItems(intCount), "<groupTitle>")
                        End If

                        ' Same admission rule as in LoadRecords: a group title, or both a contact
                        ' and a role.
                        If rosterData.GroupTitle <> "" Or rosterData.ContactID <> 0 And rosterData.RoleID <> 0 Then
                            'only add it if a group or a group/role has been specified
                            RosterItems.Add(rosterData)
                        End If

                    End If

                Next

            End If

        End If

        If blnResult = True Then blnResult = SaveRecords()

        Return blnResult

    End Function

    ''' <summary>
    ''' Collects distinct contact IDs: members of each assigned group, found by listing contacts
    ''' filtered on that group title, plus each individually assigned contact. Each candidate is
    ''' checked against the array by a linear scan, and new ones are appended by growing the array
    ''' one slot at a time with ReDim Preserve. The array starts as one element holding 0; the first
    ''' ID found overwrites that slot, and an empty roster returns it unchanged.
    ''' </summary>
    Public Function ContactIDList() As Integer()

        'returns an array of all the contacts who have been specified on a
        'particular roster (individual assignements with a role) OR
        'specified in a group assignment (which could have multple people)

        Dim intResult() As Integer
        Dim intPos As Integer
        Dim blnFound As Boolean

        'note: array to the initial size
        intPos = 0
        ReDim intResult(0)

        For Each ri As RosterItem In RosterItems

            If ri.GroupTitle <> "" Then

                Dim cList As New clsContactList
                Dim intMemberCount As Integer
                Dim intCount As Integer

                'need to get a list of all contacts who have this group title
                cList.Grouping.AddGroup(ri.GroupTitle)
                cList.GetList()

                For intMemberCount = 0 To cList.Records.Count - 1
                    blnFound = False
                    For intCount = 0 To intResult.Length - 1
                        If cList.Records.Item(intMemberCount).RecordID = intResult(intCount) Then
                            blnFound = True
                            Exit For
                        End If
                    Next
                    If Not blnFound Then
                        ReDim Preserve intResult(intPos)
                        intResult(intPos) = cList.Records.Item(intMemberCount).RecordID
                        intPos += 1
                    End If
                Next

            End If

            'now add the individual contact
            If ri.ContactID <> 0 Then
                blnFound = False
                For i As Integer = 0 To intResult.Length - 1
                    If ri.ContactID = intResult(i) Then
                        blnFound = True
                        Exit For
                    End If
                Next

                If Not blnFound Then
                    ReDim Preserve intResult(intPos)
                    intResult(intPos) = ri.ContactID
                    intPos += 1
                End If
            End If

        Next

        Return intResult

    End Function

    ''' <summary>
    ''' Builds one text line for each matching assignment within the inclusive date range, in list
    ''' order. An item naming this contact gives its role name. An item whose group the contact
    ''' belongs to gives the contact's PreferredRole instead, so one item can produce both lines.
    ''' Returns an empty string when nothing matches.
    ''' </summary>
    Public Function CompileIndividualRoster(ByVal pintContactID As Integer, ByVal pdteStartDate As Date, ByVal pdteEndDate As Date) As String

        'For the specified contact, create a roster for the the specified date range

        Dim strResult As String

        Dim oContact As New clsContact

        'Notes:
        'While there is some double up between this approach and the one where someone
        'has assignments by both contact and group, separating them will allow handling
        'adjustments that may be required to return accurate information.
        '1. Looping through the roster items - if the contact specified has an assignment
        '   by actual contact then the the contact name and role is added to the list
        '2. If the contact is also a member of an assigned group then the title of
        '   the group and the preferred role is added to the list

        oContact.LoadRecord(pintContactID)

        strResult = ""

        For Each ri As RosterItem In RosterItems

            If ri.MeetingDate >= pdteStartDate And ri.MeetingDate <= pdteEndDate Then

                If ri.ContactID = pintContactID Then
                    strResult &= "   " & ri.MeetingDate.ToString(gsDateFormat) & " " & ri.MeetingTypeName & "   " & ri.RoleName & Environment.NewLine
                End If

                If ri.GroupTitle <> "" And oContact.Grouping.HasGroup(ri.GroupTitle) Then
                    strResult &= "   " & ri.MeetingDate.ToString(gsDateFormat) & " " & ri.MeetingTypeName & "   " & oContact.PreferredRole & Environment.NewLine
                End If

            End If

        Next

        Return strResult

    End Function

    ''' <summary>
    ''' Counts date and meeting type combinations within the range by comparing each item with the
    ''' last one counted, so it expects the list grouped by date and type as LoadRecords orders it.
    ''' For example, items (day A, type 1), (day A, type 1), (day A, type 2), (day B, type 1) give
    ''' 3.
    ''' </summary>
    Private Function DistinctRowCount(ByVal pdteStartDate As Date, ByVal pdteEndDate As Date) As Integer

        'returns the number of rows that distinct meeting dates
        'this is used to determine the number of rows to print to the matrix

        Dim intResult As Integer
        Dim intPos As Integer
        Dim dteLastDate As Date
        Dim intLastMeetingTypeID As Integer

        dteLastDate = gdteNull
        intPos = 0

        For Each ri As RosterItem In RosterItems

            'only deal with date and meeting type distinct combinations
            'this will return the number of distinct dates
            'tested by date and meeting type

            If ri.MeetingDate >= pdteStartDate And ri.MeetingDate <= pdteEndDate Then

                If dteLastDate = gdteNull Or dteLastDate <> ri.MeetingDate Or intLastMeetingTypeID <> ri.MeetingTypeID Then
                    intPos += 1
                    dteLastDate = ri.MeetingDate
                    intLastMeetingTypeID = ri.MeetingTypeID
                End If

            End If

        Next

        intResult = intPos

        Return intResult

    End Function

    ''' <summary>
    ''' One assignment: a contact with a role, or a group title, for a meeting date and type.
    ''' MeetingTypeName and RoleName are display text filled from the type tables on load, while
    ''' SaveRecord stores only the IDs and the title.
    ''' </summary>
    Public Class RosterItem
        Implements IComparable

        Public RecordID As Integer
        Public MeetingDate As Date
        Public MeetingTypeID As Integer
        Public MeetingTypeName As String = ""
        Public ContactID As Integer = 0
        Public RoleID As Integer = 0
        Public RoleName As String
        Public GroupTitle As String = ""

        ''' <summary>
        ''' The date goes through SQLite's date() as yyyy-MM-dd, so the stored value carries no
        ''' time. ContactID and RoleID are written as 0 when unset.
        ''' </summary>
        Public Overridable Sub SaveRecord(ByVal pintRosterID As Integer)

            'saves the roster items related to the roster

            'insert the roster record
            DBExecute("INSERT INTO RosterItems (RosterID, MeetingDate, MeetingTypeID, ContactID, RoleID, GroupTitle) " & _
                      "VALUES (" & pintRosterID.ToString & ", date('" & MeetingDate.ToString("yyyy-MM-dd") & "'), " & MeetingTypeID.ToString & ", " & ContactID.ToString & ", " & RoleID.ToString & ", '" & GroupTitle.Replace("'", "''") & "')")

        End Sub

        ''' <summary>
        ''' Loads the contact from the database on every read to get its display name.
        ''' </summary>
        Public Overridable ReadOnly Property DisplayText() As String
            Get
                Dim strResult As String
                If ContactID <> 0 Then
                    Dim oContact As New clsContact
                    oContact.LoadRecord(Me.ContactID)
                    strResult = oContact.DisplayName & " (" & RoleName & ")"
                Else
                    strResult = "Group: " & GroupTitle
                End If
                Return strResult
            End Get
        End Property

        ''' <summary>
        ''' A member element holding the role name and the full contact markup is written only when
        ''' ContactID is nonzero, and groupTitle only when non-empty. ProcessXML reads the contact
        ''' back from inside member.
        ''' </summary>
        Public Overridable Sub RosterItemXML(ByVal outfile As IO.StreamWriter)

            outfile.WriteLine("<rosterItem>")

            outfile.WriteLine("<meetingDate>" & XMLFix(MeetingDate.ToString("yyyy/MM/dd")) & "</meetingDate>")
            outfile.WriteLine("<meetingType>" & XMLFix(MeetingTypeName) & "</meetingType>")

            If ContactID <> 0 Then
                outfile.WriteLine("<member>")
                outfile.WriteLine("<role>" & XMLFix(RoleName) & "</role>")

                Dim oContact As New clsContact
                oContact.LoadRecord(Me.ContactID)
                oContact.ContactXML(outfile, False)

                outfile.WriteLine("</member>")
            End If

            If GroupTitle <> "" Then
                outfile.WriteLine("<groupTitle>" & XMLFix(GroupTitle) & "</groupTitle>")
            End If

            outfile.WriteLine("</rosterItem>")

        End Sub

        ''' <summary>
        ''' Writer-based form of RosterItemXML with the same element layout; the member element is
        ''' closed before groupTitle is written.
        ''' </summary>
        Public Overridable Sub XML(ByVal xwriter As XmlWriter)

            xwriter.WriteStartElement("rosterItem")

            xwriter.WriteElementString("meetingDate", MeetingDate.ToString("yyyy/MM/dd"))
            xwriter.WriteElementString("meetingType", MeetingTypeName)

            If ContactID <> 0 Then
                xwriter.WriteStartElement("member")
                xwriter.WriteElementString("role", RoleName)

                Dim oContact As New clsContact
                oContact.LoadRecord(Me.ContactID)
                oContact.XML(xwriter, False)

                xwriter.WriteEndElement()
            End If

            If GroupTitle <> "" Then
                xwriter.WriteElementString("groupTitle", GroupTitle)
            End If

            xwriter.WriteEndElement()

        End Sub

        ''' <summary>
        ''' Orders by meeting date, then meeting type name, then role name, and throws for any
        ''' object that is not a RosterItem. String.Compare treats a Nothing RoleName as less than
        ''' any text.
        ''' </summary>
        Public Overridable Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo

            If Not (TypeOf obj Is RosterItem) Then
                Throw New Exception("Object is not RosterItem")
            End If

            Dim otherRosterItem As RosterItem

            otherRosterItem = CType(obj, RosterItem)

            Dim intResult As Integer

            intResult = MeetingDate.CompareTo(otherRosterItem.MeetingDate)
            If intResult = 0 Then
                intResult = MeetingTypeName.CompareTo(otherRosterItem.MeetingTypeName)
            End If
            If intResult = 0 Then
                intResult = String.Compare(RoleName, otherRosterItem.RoleName)
            End If

            Return intResult

        End Function

    End Class

End Class

''' <summary>
''' Plain holder of a titled text entry for one meeting date and meeting type name, filled entirely
''' through the constructor.
''' </summary>
Public Class RosterItemCompare

    Public Title As String
    Public Content As String
    Public MeetingDate As Date
    Public MeetingType As String

    Public Sub New(ByVal pstrTitle As String, ByVal pstrContent As String, ByVal pdteMeetingDate As Date, ByVal pstrMeetingType As String)
        Title = pstrTitle
        Content = pstrContent
        MeetingDate = pdteMeetingDate
        MeetingType = pstrMeetingType
    End Sub

End Class
