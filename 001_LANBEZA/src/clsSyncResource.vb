' Loads, saves and imports resource records in the _sync_ staging tables. LoadRecord finds a
' resource by SyncID and fills its fields, contacts, files and groups. ProcessXML parses a
' resource XML fragment, imports its held-by contacts, calls SaveRecord and then replaces the
' resource's file rows. SaveRecord inserts or updates the row found by SyncID and rebuilds the
' contact links and groups. The inherited resource fields and mcGroups are shared state, and
' mcGroups must be created by LoadRecord or ProcessXML before SaveRecord runs. Regex is used to
' split repeated XML elements on their closing tags.
Imports System.Text.RegularExpressions

Public Class clsSyncResource
    Inherits clsResource

    ''' <summary>
    ''' Group memberships for this resource. LoadRecord creates a new instance, and ProcessXML does
    ''' too when a description is present; SaveRecord uses the field without creating it, so one of
    ''' those must run first.
    ''' </summary>
    Private mcGroups As clsSyncGrouping

    Public Property Grouping_Sync() As clsSyncGrouping
        Get
            Return mcGroups
        End Get
        Set(value As clsSyncGrouping)
            mcGroups = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when a row with this SyncID exists, with quotes doubled so the ID fits
    ''' inside the SQL literal. Contacts, files and groups are then looked up by whatever ResourceID
    ''' the object holds after the read.
    ''' </summary>
    Public Function LoadRecord(pstrSyncID As String) As Boolean
        Dim bReturn As Boolean = False

        Dim rs As SQLite.SQLiteDataReader = DBDataReader("select * from _sync_Resources where SyncID= '" & Replace(pstrSyncID, "'", "''") & "'", False)
        ' If several rows share a SyncID, each pass overwrites the fields and the last row wins;
        ' mcGroups is recreated on each pass.
        While rs.Read
            mcGroups = New clsSyncGrouping
            Me.ResourceID = rs("ID")
            Me.Description = rs("Description").ToString
            Me.ResourceTypeID = rs("TypeID")
            Me.Purchased = Convert.ToDateTime(rs("Purchased"))
            Me.Cost = rs("Cost")
            ' A null maintenance date is held in memory as modGeneral.gdteNull, the same sentinel
            ' SaveRecord checks to write SQL null back.
            If Convert.IsDBNull(rs("LastMaintenance")) Then
                Me.LastMaintenance = modGeneral.gdteNull
            Else
                Me.LastMaintenance = Convert.ToDateTime(rs("LastMaintenance"))
            End If
            If Convert.IsDBNull(rs("NextMaintenance")) Then
                Me.NextMaintenance = modGeneral.gdteNull
            Else
                Me.NextMaintenance = Convert.ToDateTime(rs("NextMaintenance"))
            End If
            Me.SerialNumber = rs("SerialNumber").ToString
            Me.Copies = rs("Copies")
            Me.Notes = rs("Notes").ToString

            ' SyncData reads its columns from the same row, so this must run while the reader is
            ' still positioned on it.
            Me.SyncData.LoadSyncData(rs)

            bReturn = True
        End While
        rs.Close()

        ' Runs after the reader is closed and maps the type ID through the sync type lookup.
        Me.ResourceType = GetResourceType_Sync(Me.ResourceTypeID)

        'Get any contacts
        rs = DBDataReader("select ContactID from _sync_ResourceUsers where ResourceID=" & Me.ResourceID, False)
        While rs.Read
            Dim newContact As clsSyncContact = New clsSyncContact
            ' Each linked contact is fully loaded from the sync tables rather than kept as a bare
            ' ID.
            newContact.LoadRecord(CInt(rs("ContactID")))
            Me.Contacts.Add(newContact)
            newContact = Nothing
        End While
        rs.Close()

        'get any files
        rs = DBDataReader("select ID, FileName from _sync_Files where SourceIDType='RESOURCE' and SourceID=" & Me.ResourceID, False)
        ' Only ID and file name are filled for each file row matched by SourceIDType 'RESOURCE'
        ' and this resource's ID.
        While rs.Read
            Dim newFile As clsSyncFile = New clsSyncFile
            newFile.ID = rs("ID")
            newFile.Filename = rs("Filename").ToString
            Me.Files.Add(newFile)
            newFile = Nothing
        End While
        rs.Close()
        rs = Nothing

        'get any groups
        Me.mcGroups.LoadRecords("RESOURCE", Me.ResourceID)

        Return bReturn
    End Function

    ''' <summary>
    ''' Decides between insert and update by looking up the row ID for SyncData.SyncID rather than
    ''' trusting the ResourceID already held, so ResourceID is overwritten either way. Returns True
    ''' once all statements have been issued.
    ''' </summary>
    Public Function SaveRecord() As Boolean
        Dim bReturn As Boolean = False
        Dim sSQL As String
        Dim rs As SQLite.SQLiteDataReader
        Dim iID As Integer
        Dim iCnt As Integer = 0

        sSQL = "select ID from _sync_Resources where SyncID = '" & Replace(Me.SyncData.SyncID, "'", "''") & "'"
        rs = DBDataReader(sSQL, False)
        While rs.Read
            iID = rs("ID")
            iCnt += 1
        End While
        rs.Close()
        ' With no match, ResourceID 0 marks a new record. With several matches, the last ID read
        ' is used.
        If iCnt = 0 Then
            Me.ResourceID = 0
        Else
            Me.ResourceID = iID
        End If

        ' Dates are written as date('yyyy-MM-dd'), and the gdteNull sentinel becomes null. Cost is
        ' fixed to two decimals, so 12.5 is written as 12.50. SyncData supplies the extra column
        ' names and values for an insert, or extra assignments for an update, and these must match
        ' in count and order.
        If Me.ResourceID = 0 Then
            'New record
            sSQL = "insert into _sync_Resources (Description, TypeID, Purchased, Cost, LastMaintenance, " & _
                   "NextMaintenance, SerialNumber, Copies, Notes" & Me.SyncData.SaveNewRecordHeader & ") values ('" & Me.Description.Replace("'", "''") & "', " & _
                   Me.ResourceTypeID.ToString & ", date('" & Me.Purchased.ToString("yyyy-MM-dd") & "'), " & Me.Cost.ToString("0.00") & ", " & _
                   IIf(Me.LastMaintenance = modGeneral.gdteNull, "null, ", "date('" & Me.LastMaintenance.ToString("yyyy-MM-dd") & "'), ").ToString & _
                   IIf(Me.NextMaintenance = modGeneral.gdteNull, "null, ", "date('" & Me.NextMaintenance.ToString("yyyy-MM-dd") & "'), ").ToString & _
                   "'" & Me.SerialNumber.Replace("'", "''") & "', " & Me.Copies & ", '" & Me.Notes.Replace("'", "''") & "'" & Me.SyncData.SaveNewRecordData(IDTypes.Resource) & ")"
        Else
            'Update record
            sSQL = "update _sync_Resources set Description = '" & Me.Description.Replace("'", "''") & "', TypeID = " & Me.ResourceTypeID & ", Purchased = date('" & Me.Purchased.ToString("yyyy-MM-dd") & "'), " & _
                   "Cost = " & Me.Cost.ToString("0.00") & ", LastMaintenance = " & _
                   IIf(Me.LastMaintenance = modGeneral.gdteNull, "null, ", "date('" & Me.LastMaintenance.ToString("yyyy-MM-dd") & "'), ").ToString & _
                   "NextMaintenance = " & _
                   IIf(Me.NextMaintenance = modGeneral.gdteNull, "null, ", "date('" & Me.NextMaintenance.ToString("yyyy-MM-dd") & "'), ").ToString & _
                   "SerialNumber = '" & Me.SerialNumber.Replace("'", "''") & "', " & _
                   "Copies = " & Me.Copies.ToString & ", Notes = '" & Me.Notes.Replace("'", "''") & "' " & Me.SyncData.SaveExistingRecord(IDTypes.Resource) & "where ID = " & Me.ResourceID.ToString
        End If
        ' For a new row, the ID is fetched right after this statement, before the link and group
        ' writes that depend on it.
        Call DBExecute(sSQL)

        'get resource id if new record
        If Me.ResourceID = 0 Then Me.ResourceID = GetIdentity()

        'delete contact to resource links
        sSQL = "delete from _sync_ResourceUsers where ResourceID = " & Me.ResourceID
        ' Contact links are rebuilt rather than compared: every link row for the resource is
        ' removed, then one row is inserted per current contact.
        DBExecute(sSQL)
        'insert contact to resource links
        sSQL = "insert into _sync_ResourceUsers (ResourceID, ContactID) VALUES (" & Me.ResourceID.ToString & ", &&)"
        ' The && placeholder in the template is replaced with each contact's ID, giving one insert
        ' per contact.
        If Me.Contacts.Count <> 0 Then
            For Each cont As clsContact In Me.Contacts
                Call DBExecute(sSQL.Replace("&&", cont.ContactID.ToString))
            Next
        End If

        'groups
        Me.mcGroups.RecordType = "RESOURCE"
        ' Groups are saved under record type RESOURCE with the final ResourceID, so a new
        ' resource's groups get its newly assigned ID.
        Me.mcGroups.RecordID = Me.ResourceID
        Me.mcGroups.SaveRecords()

        bReturn = True
        Return bReturn
    End Function

    ''' <summary>
    ''' Description and type are read first. Nothing else is parsed or saved unless the description
    ''' is non-empty; otherwise the result is False.
    ''' </summary>
    Public Function ProcessXML(ByVal pstrData As String) As Boolean
        Dim bReturn As Boolean

        ' Description is capped at 500 characters, and the type name is mapped to a sync type ID.
        Me.Description = LeftStr(GetItemData(pstrData, "<description>"), 500)
        Me.ResourceTypeID = LookForResourceType_Sync(GetItemData(pstrData, "<type>"))
        If Me.Description <> "" Then
            mcGroups = New clsSyncGrouping

            'files
            Dim sFiles As String = GetItemData(pstrData, "<files>")

            'holding contact
            Dim sHeldBy As String = GetItemData(pstrData, "<heldBy>")

            'groups
            Dim sGroups As String = GetItemData(pstrData, "<groups>")

            Me.SerialNumber = LeftStr(GetItemData(pstrData, "<serial>"), 50)
            ' Each date is assigned only when its text is a valid date, so a missing or bad value
            ' leaves the property unchanged.
            If IsDateValid(GetItemData(pstrData, "<purchased>")) Then
                Me.Purchased = Convert.ToDateTime(GetItemData(pstrData, "<purchased>"))
            End If
            Me.Cost = ValDbl(GetItemData(pstrData, "<cost>"))
            Me.Copies = ValInt(GetItemData(pstrData, "<copies>"))
            If IsDateValid(GetItemData(pstrData, "<lastMaintenance>")) Then
                Me.LastMaintenance = Convert.ToDateTime(GetItemData(pstrData, "<lastMaintenance>"))
            End If
            If IsDateValid(GetItemData(pstrData, "<nextMaintenance>")) Then
                Me.NextMaintenance = Convert.ToDateTime(GetItemData(pstrData, "<nextMaintenance>"))
            End If
            Dim strNotesData As String = GetItemData(pstrData, "<notes>")
            ' Notes wrapped in <line> elements are flattened by dropping the tags, then passed
            ' through ExtraTrim.
            If strNotesData.Contains("<line>") = True Then
                strNotesData = strNotesData.Replace("<line>", "")
                strNotesData = strNotesData.Replace("</line>", "")
            End If
            Me.Notes = ExtraTrim(strNotesData)

            ' SyncData must be filled before the delete that follows, because that delete finds
            ' the resource row through SyncData.SyncID.
            Me.SyncData.ProcessXML(pstrData)

            'Delete con to res links
            DBExecute("delete from _sync_ResourceUsers where ResourceID = (select ID from _sync_Resources where SyncID = '" & Replace(Me.SyncData.SyncID, "'", "''") & "')")

            'Get contact data
            Dim strSplitList() As String
            Dim iIndex As Integer
            ' The list is split on the closing tag, and the tag is appended again so each piece is
            ' a whole <contact> element. Empty pieces are skipped, and a contact that fails to
            ' parse stops the loop. AddContact ignores IDs already in the list.
            If sHeldBy.Length <> 0 Then
                strSplitList = Regex.Split(sHeldBy, "</contact>")
                Dim newContact As clsSyncContact
                For iIndex = 0 To strSplitList.Length - 1
                    If strSplitList(iIndex) <> "" Then
                        newContact = New clsSyncContact
                        If newContact.ProcessXML(strSplitList(iIndex) & "</contact>") = False Then
                            bReturn = False
                            Exit For
                        Else
                            Me.AddContact(newContact.ContactID)
                        End If
                        newContact = Nothing
                    End If
                Next
            End If

            'Get groups
            If sGroups.Length <> 0 Then mcGroups.ProcessXML(sGroups, "RESOURCE")

            ' SaveRecord assigns ResourceID, which the file rows below use as their SourceID.
            If Me.SaveRecord = False Then
                bReturn = False
            Else
                bReturn = True
            End If

            If bReturn Then
                'now get files
                'del any files
                DBExecute("Delete from _sync_Files where SourceIDType = 'RESOURCE' and SourceID = " & Me.ResourceID.ToString)
                If sFiles.Length <> 0 Then
                    strSplitList = Regex.Split(sFiles, "</file>")
                    Dim newFile As clsSyncFile
                    For iIndex = 0 To strSplitList.Length - 1
                        If strSplitList(iIndex).Trim <> "" Then
                            newFile = New clsSyncFile
                            bReturn = newFile.ProcessXML(strSplitList(iIndex))
                            If newFile.Filename <> "" Then
                                newFile.SourceIDType = "RESOURCE"
                                newFile.SourceID = Me.ResourceID
                                If newFile.SaveRecord("CURRENT") = False Then
                                    bReturn = False
                                    Exit For
                                End If
                            End If
                            newFile = Nothing
                        End If
                    Next
                End If
            End If
        End If

        Return bReturn
    End Function

    ''' <summary>
    ''' Ignores an ID already in Contacts; otherwise loads that contact from the sync tables and
    ''' appends it, so repeated calls with one ID add a single entry.
    ''' </summary>
    Public Overrides Sub AddContact(pintContactID As Integer)
        'check if contact already on list
        Dim bFound As Boolean
        Dim loopCont As clsSyncContact
        If Me.Contacts.Count <> 0 Then
            For Each loopCont In Me.Contacts
                If loopCont.ContactID = pintContactID Then bFound = True
            Next
        End If
        If bFound = False Then
            loopCont = New clsSyncContact
            loopCont.LoadRecord(pintContactID)
            Me.Contacts.Add(loopCont)
            loopCont = Nothing
        End If
    End Sub
End Class
