' Stores rosters and their items in the _sync_ tables. LoadRecords reads a roster by SyncID and
' its items joined to meeting and role type names. ProcessXML parses a roster XML fragment,
' imports member contacts, builds SyncRosterItem objects and calls SaveRecords. SaveRecords
' upserts the roster row by SyncID and rewrites all its items inside a transaction. SyncRosterItem
' provides the item-level insert, XML export, display text, sort order and the mapping of staging
' IDs to local ones. Loading and parsing keep an item only when it has a group title, or both a
' contact and a role.
Imports System.Text.RegularExpressions

Public Class clsSyncRoster
    Inherits clsRoster

    ''' <summary>
    ''' A roster item backed by the _sync_ tables; it holds either a contact in a role or a named
    ''' group.
    ''' </summary>
    Public Class SyncRosterItem
        Inherits clsRoster.RosterItem

        ''' <summary>
        ''' Inserts only and never updates, so SaveRecords deletes the roster's items before calling
        ''' this for each one. The date is stored through date() as yyyy-MM-dd, and a zero contact
        ''' or role ID is written as 0.
        ''' </summary>
        Public Overrides Sub SaveRecord(ByVal pintRosterID As Integer)

            DBExecute("INSERT INTO _sync_RosterItems (RosterID, " & _
                      "MeetingDate, " & _
                      "MeetingTypeID, " & _
                      "ContactID, " & _
                      "RoleID, " & _
                      "GroupTitle) " & _
                        "VALUES (" & pintRosterID.ToString & ", " & _
                        "date('" & Me.MeetingDate.ToString("yyyy-MM-dd") & "'), " & _
                        Me.MeetingTypeID.ToString & ", " & _
                        Me.ContactID.ToString & ", " & _
                        Me.RoleID.ToString & ", " & _
                        "'" & Me.GroupTitle.Replace("'", "''") & "')")
        End Sub

        ''' <summary>
        ''' Writes the element names that ProcessXML reads: meetingDate as yyyy/MM/dd, meetingType
        ''' by name, a &lt;member&gt; block with role name and contact XML when ContactID is
        ''' non-zero, and groupTitle when it is non-empty. Text values pass through XMLFix.
        ''' </summary>
        Public Overrides Sub RosterItemXML(ByVal outfile As System.IO.StreamWriter)

            'write the XML data for a roster item
            outfile.WriteLine("<rosterItem>")
            outfile.WriteLine("<meetingDate>" & XMLFix(Me.MeetingDate.ToString("yyyy/MM/dd")) & "</meetingDate>")
            outfile.WriteLine("<meetingType>" & XMLFix(Me.MeetingTypeName) & "</meetingType>")
            'write the existing record data
            If Me.ContactID <> 0 Then
                outfile.WriteLine("<member>")
                outfile.WriteLine("<role>" & XMLFix(Me.RoleName) & "</role>")
                'write the contact data
                Dim cont As New clsSyncContact
                cont.LoadRecord(Me.ContactID)
                cont.ContactXML(outfile, False)
                outfile.WriteLine("</member>")
            End If
            If Me.GroupTitle <> "" Then outfile.WriteLine("<groupTitle>" & XMLFix(Me.GroupTitle) & "</groupTitle>")
            outfile.WriteLine("</rosterItem>")
        End Sub

        ''' <summary>
        ''' Loads the contact from the sync tables on every read to build "name (role)". An item
        ''' with no contact shows its title, for example "Group: Cleaning".
        ''' </summary>
        Public Overrides ReadOnly Property DisplayText() As String
            Get
                Dim sPred As String
                If Me.ContactID <> 0 Then
                    Dim cont As New clsSyncContact
                    cont.LoadRecord(Me.ContactID)
                    sPred = cont.DisplayName & " (" & Me.RoleName & ")"
                Else
                    sPred = "Group: " & Me.GroupTitle
                End If
                Return sPred
            End Get
        End Property

        ''' <summary>
        ''' Maps staging IDs to local ones: the contact is matched by SyncID, the role and meeting
        ''' type by Description. The role is mapped only for contact items. An ID with no local match
        ''' becomes 0, so AddItem leaves out a contact item whose contact or role is not found.
        ''' </summary>
        Public Sub LoadLocalValues()
            Dim strSQL As String

            If Me.ContactID <> 0 Then 'get local contact ID
                ' Each lookup uses a subquery: the staging row supplies the SyncID or Description,
                ' and the outer query finds the local row with the same value.
                strSQL = "select Contacts.ID from Contacts where SyncID = (select A.SyncID from _sync_Contacts as A where A.ID = " & Me.ContactID & ")"
                Me.ContactID = ValInt(ReturnKeyValue(strSQL))
                'get local role id
                strSQL = "select RoleTypes.ID from RoleTypes where Description = (select A.Description from _sync_RoleTypes as A where A.ID = " & Me.RoleID & ")"
                Me.RoleID = ValInt(ReturnKeyValue(strSQL))
            End If
            'get local meeting type
            strSQL = "select MeetingTypes.ID from MeetingTypes where Description = (select A.Description from _sync_MeetingTypes as A where A.ID = " & Me.MeetingTypeID & ")"
            Me.MeetingTypeID = ValInt(ReturnKeyValue(strSQL))
        End Sub

        ''' <summary>
        ''' Throws for anything that is not a SyncRosterItem. Names are compared with
        ''' String.CompareTo, so their order follows the current culture.
        ''' </summary>
        Public Overrides Function CompareTo(obj As Object) As Integer
            If Not TypeOf obj Is SyncRosterItem Then
                Throw New Exception("Object is not SyncRosterItem")
            Else
                Dim other As SyncRosterItem = DirectCast(obj, SyncRosterItem)
                ' Sort order is: meeting date > meeting type > role
                Dim ret As Integer = Me.MeetingDate.CompareTo(other.MeetingDate)
                If ret = 0 Then
                    ret = Me.MeetingTypeName.CompareTo(other.MeetingTypeName)
                End If
                If ret = 0 Then
                    ret = Me.RoleName.CompareTo(other.RoleName)
                End If
                Return ret
            End If
        End Function

    End Class

    ''' <summary>
    ''' Reads the first header row for the SyncID, then the items ordered by date and meeting type
    ''' ID. Returns True when at least one item row was read, even if the keep rule drops it; a
    ''' roster with no items returns False.
    ''' </summary>
    Public Function LoadRecords(pstrSyncID As String) As Boolean
        Dim bReturn As Boolean = False
        Dim rs As SQLite.SQLiteDataReader

        rs = DBDataReader("select * from _sync_Rosters where SyncID = '" & Replace(pstrSyncID, "'", "''") & "'", False)
        If rs IsNot Nothing Then
            rs.Read()
            Me.RosterName = rs("RosterName").ToString
            Me.RosterID = rs("ID")
            ' A null Selected keeps the value already on the object.
            If Not Convert.IsDBNull(rs("Selected")) Then
                Me.Selected = IIf(CBool(rs("Selected")) = True, True, False)
            End If
            'get sync data
            Me.SyncData.LoadSyncData(rs)
        End If
        rs.Close()
        rs = Nothing

        'clear current rosters
        Me.RosterItems.Clear()

        'get roster items
        rs = DBDataReader("select _sync_RosterItems.ID, MeetingDate, MeetingTypeID, _sync_MeetingTypes.[Description] as MeetingTypeName, " & _
                          "ContactID, RoleID, _sync_RoleTypes.[Description] as RoleName, GroupTitle from _sync_RosterItems " & _
                          "left join _sync_MeetingTypes on _sync_RosterItems.MeetingTypeID = _sync_MeetingTypes.ID " & _
                          "left join _sync_RoleTypes on _sync_RosterItems.RoleID = _sync_RoleTypes.ID " & _
                          "where RosterID = " & Me.RosterID & " order by MeetingDate, MeetingTypeID", False)
        If rs IsNot Nothing Then
            While rs.Read
                Dim rec As New SyncRosterItem
                rec.RecordID = rs("ID")
                rec.MeetingDate = Convert.ToDateTime(rs("MeetingDate"))
                rec.MeetingTypeID = rs("MeetingTypeID")
                rec.MeetingTypeName = rs("MeetingTypeName")
                ' ContactID, RoleID and GroupTitle may be null; a null leaves the item's default,
                ' so a group item keeps ContactID and RoleID at 0.
                If Not Convert.IsDBNull(rs("ContactID")) Then
                    rec.ContactID = rs("ContactID")
                End If
                If Not Convert.IsDBNull(rs("RoleID")) Then
                    rec.RoleID = rs("RoleID")
                    rec.RoleName = rs("RoleName").ToString
                End If
                If Not Convert.IsDBNull(rs("GroupTitle")) Then
                    rec.GroupTitle = rs("GroupTitle").ToString
                End If
                ' For example, ContactID 7 with RoleID 0 and no title is dropped, while a title
                ' alone is enough to keep the item.
                If rec.GroupTitle <> "" Or (rec.ContactID <> 0 And rec.RoleID <> 0) Then Me.RosterItems.Add(rec)
                bReturn = True
            End While
        End If
        rs.Close()
        rs = Nothing

        Return bReturn
    End Function

    ''' <summary>
    ''' Upserts the roster row by SyncID, then deletes all its items and re-inserts those in
    ''' RosterItems, so the table ends up matching the list. Returns True when done.
    ''' </summary>
    Public Function SaveRecords() As Boolean
        Dim bReturn As Boolean = False
        Dim clsMeet As SyncRosterItem
        Dim rs As SQLite.SQLiteDataReader
        Dim iID As Integer

        'get roster record ID
        Dim iCnt As Integer = 0
        ' With no match, RosterID 0 marks an insert; with several matches, the last ID read is
        ' used.
        rs = DBDataReader("select ID from _sync_Rosters where SyncID = '" & Replace(Me.SyncData.SyncID, "'", "''") & "'", False)
        While rs.Read
            iID = rs("ID")
            iCnt = iCnt + 1
        End While
        rs.Close()
        If iCnt = 0 Then
            Me.RosterID = 0
        Else
            Me.RosterID = iID
        End If

        'begin the transaction
        Dim blnOwnTransaction As Boolean = Not InTransaction() 'inside a sync or import run the caller commits
        ' BeginTransaction is called in both cases; only the commit at the end depends on
        ' blnOwnTransaction.
        BeginTransaction()

        'save roster
        If Me.RosterID = 0 Then
            'insert new record
            DBExecute("insert into _sync_Rosters (RosterName, Selected" & Me.SyncData.SaveNewRecordHeader & ") values ('" & Me.RosterName.Replace("'", "''") & "', " & _
                      IIf(Me.Selected = True, "-1", "0").ToString & _
                      Me.SyncData.SaveNewRecordData(IDTypes.Roster) & ")")
            ' The new ID is needed straight away for the item rows. Selected is stored as -1 or 0,
            ' which CBool reads back as True or False in LoadRecords.
            Me.RosterID = GetIdentity()
        Else
            'replace existing record
            DBExecute("update _sync_Rosters set RosterName = '" & Me.RosterName.Replace("'", "''") & "', " & _
                      "Selected = " & IIf(Me.Selected = True, "-1", "0").ToString & Me.SyncData.SaveExistingRecord(IDTypes.Roster) & "where ID = " & Me.RosterID.ToString)
        End If

        'save roster items
        clsMeet = New SyncRosterItem
        ' Items are replaced as a whole; because each item SaveRecord only inserts, this delete
        ' keeps a re-import from duplicating rows.
        DBExecute("delete from _sync_RosterItems where RosterID = " & Me.RosterID)
        For Each rstr As SyncRosterItem In Me.RosterItems
            rstr.SaveRecord(Me.RosterID)
        Next

        'commit the changes
        If blnOwnTransaction Then EndTransaction()

        bReturn = True

        Return bReturn
    End Function

    ''' <summary>
    ''' Returns False without saving when rosterName is empty. Otherwise the items are built and
    ''' SaveRecords' result is returned, unless a contact fails to import, which stops parsing and
    ''' skips the save.
    ''' </summary>
    Public Function ProcessXML(ByVal pstrData As String) As Boolean
        Dim bReturn As Boolean = False

        'get top level data
        Me.RosterName = GetItemData(pstrData, "<rosterName>")
        ' The text goes through VB's implicit string-to-Boolean conversion, which accepts
        ' True/False or a number.
        Me.Selected = GetItemData(pstrData, "<selected>")

        If RosterName <> "" Then
            Me.SyncData.ProcessXML(pstrData)

            'parse items
            Dim arrItems As String = GetItemData(pstrData, "<items>")

            bReturn = True

            If arrItems.Length <> 0 Then
                ' Items are split on the closing tag; the blank piece after the last tag is
                ' skipped by the Trim check.
                Dim strSplitList As String() = Regex.Split(arrItems, "</rosterItem>")
                Dim strMember As String
                Dim strRole As String
                Dim strContact As String
                Dim iRole As Integer
                Dim newContact As clsSyncContact
                Dim newRI As clsSyncRoster.SyncRosterItem
                For X As Integer = 0 To strSplitList.Length - 1
                    If strSplitList(X).Trim <> "" Then
                        newRI = New clsSyncRoster.SyncRosterItem
                        'get item level data
                        newRI.MeetingDate = Convert.ToDateTime(GetItemData(strSplitList(X), "<meetingDate>"))
                        ' The meeting type name is mapped to a sync type ID.
                        newRI.MeetingTypeID = LookForMeetingType_Sync(GetItemData(strSplitList(X), "<meetingType>"))
                        'get members
                        If strSplitList(X).Contains("<member>") Then
                            strMember = GetItemData(strSplitList(X), "<member>")
                            If strMember <> "" Then
                                'entry for a contact on this roster
                                strRole = GetItemData(strMember, "<role>")
                                ' A member with no role is ignored, leaving the item's ContactID
                                ' and RoleID at 0.
                                If strRole <> "" Then
                                    'found an entry for a contact
                                    iRole = LookForRoleType_Sync(strRole)
                                    newRI.RoleID = iRole
                                    strContact = GetItemData(strMember, "<contact>")
                                    newContact = New clsSyncContact
                                    ' The contact's own ProcessXML imports it into the sync tables
                                    ' and supplies the ContactID stored on the item.
                                    If newContact.ProcessXML(strContact) = False Then
                                        bReturn = False
                                        newContact = Nothing
                                        Exit For
                                    Else
                                        newRI.ContactID = newContact.ContactID
                                    End If
                                    newContact = Nothing
                                End If
                                ' The member fragment is cut from the item text so the groupTitle
                                ' search below only sees the item's own elements.
                                strSplitList(X) = strSplitList(X).Replace(strMember, "")
                            End If
                        End If

                        'group title
                        If strSplitList(X).Contains("groupTitle") Then
                            newRI.GroupTitle = GetItemData(strSplitList(X), "<groupTitle>")
                        End If
                        ' This is the same keep rule as LoadRecords: an item with a contact but no
                        ' matched role, and no title, is dropped.
                        If (newRI.GroupTitle <> "") Or (newRI.ContactID <> 0 And newRI.RoleID <> 0) Then Me.RosterItems.Add(newRI)
                    End If
                Next
            End If
        End If

        ' Nothing is written unless every item parsed, so a contact failure leaves the roster
        ' unsaved.
        If bReturn Then bReturn = Me.SaveRecords()

        Return bReturn
    End Function

End Class
