Imports System.Data.SQLite
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.RtfRendering
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.DocumentObjectModel.Shapes
Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' This class holds one meeting together with its items, team, files, groups and sync data.
''' LoadRecord and SaveRecord move the whole set to and from the database as a unit.
''' </summary>
Public Class clsMeeting
  Private mintCheckID As Integer
  Private mblnSaveRequired As Boolean
  Private mstrMeetingType As String = ""
  Private mstrDescription As String = ""
  Private mintMeetingID As Integer
  Private mdteMeetingDate As Date
  Private mintMeetingTypeID As Integer
  Private mstrTheme As String = ""
  Private mstrBibleReference As String = ""
  Private mstrNotes As String = ""
  Private mblnEnhancedMeeting As Boolean
  Private maFiles As List(Of clsFile)
  Private maItems As List(Of clsMeetingItem)
  Private maTeam As List(Of clsTeamMember)
  Private mcGroups As clsGrouping
  Private mcSync As clsSync
  '************************************************************************
  '* Property: Grouping
  '*
  '* Purpose: Returns a reference to the groups this meeting belongs to
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 02/08/08  Written
  '************************************************************************
  Public Property Grouping() As clsGrouping
    Get
      Return mcGroups
    End Get
    Set(ByVal value As clsGrouping)
      mcGroups = value
    End Set
  End Property

  '************************************************************************
  '* Property: SaveRequired
  '*
  '* Purpose: Indicates if the active meeting needs saving
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 06/05/08  Written
  '************************************************************************
  Public Property SaveRequired() As Boolean
    Get
      Return mblnSaveRequired
    End Get
    Set(ByVal Value As Boolean)
      mblnSaveRequired = Value
    End Set
  End Property

  '************************************************************************
  '* Property: DisplayName
  '*
  '* Purpose: Specifies, in readable form, the details of the meeting
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 02/10/10  Get only (creates the name from other elements)
  '* 26/01/06  Written
  '************************************************************************
  Public ReadOnly Property DisplayName() As String
    Get
      ' The description is added after a comma only when it is not empty. For example, "Morning"
      ' with description "Communion" gives "Morning, Communion" after the date.
      Return MeetingDate.ToString(gsDateFormat) & "  " & _
          mstrMeetingType & _
          IIf(Me.Description = "", "", ", " & Me.Description).ToString
    End Get
  End Property

  '************************************************************************
  '* Property: Description
  '*
  '* Purpose: Specifies the description of the meeting
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 26/01/06  Written
  '************************************************************************
  Public Property Description() As String
    Get
      Return mstrDescription
    End Get
    Set(ByVal Value As String)
      mstrDescription = Value
    End Set
  End Property

  '************************************************************************
  '* Property: MeetingID
  '*
  '* Purpose: Holds the database unique identifier for the meeting
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 26/01/06  Written
  '************************************************************************
  Public Property MeetingID() As Integer
    Get
      Return mintMeetingID
    End Get
    Set(ByVal Value As Integer)
      mintMeetingID = Value
    End Set
  End Property

  '************************************************************************
  '* Property: MeetingDate
  '*
  '* Purpose: This method holds the date on which the meeting is to take
  '*          place
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 26/01/06  Written
  '************************************************************************
  Public Property MeetingDate() As Date
    Get
      Return mdteMeetingDate
    End Get
    Set(ByVal Value As Date)
      mdteMeetingDate = Value
    End Set
  End Property

  '************************************************************************
  '* Property: MeetingTypeID
  '*
  '* Purpose: Returns the ID of the meeting type (used for saving details to
  '*          the database)
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 26/01/06  Written
  '************************************************************************
  Public Property MeetingTypeID() As Integer
    Get
      Return mintMeetingTypeID
    End Get
    Set(ByVal Value As Integer)
      mintMeetingTypeID = Value
    End Set
  End Property

  '************************************************************************
  '* Property: MeetingType
  '*
  '* Purpose: Holds the type of the meeting
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 26/01/06  Written
  '************************************************************************
  Public Property MeetingType() As String
    Get
      Return mstrMeetingType
    End Get
    Set(ByVal Value As String)
      mstrMeetingType = Value
    End Set
  End Property

  '************************************************************************
  '* Property: Theme
  '*
  '* Purpose: This method holds the meeting theme
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 26/01/06  Written
  '************************************************************************
  Public Property Theme() As String
    Get
      Return mstrTheme
    End Get
    Set(ByVal Value As String)
      mstrTheme = Value
    End Set
  End Property

  '************************************************************************
  '* Property: BibleReference
  '*
  '* Purpose: This method holds the Bible reference for the meeting
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 26/01/06  Written
  '************************************************************************
  Public Property BibleReference() As String
    Get
      Return mstrBibleReference
    End Get
    Set(ByVal Value As String)
      mstrBibleReference = Value
    End Set
  End Property

  '************************************************************************
  '* Property: Notes
  '*
  '* Purpose: Holds notes relating to the meeting
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 26/01/06  Written
  '************************************************************************
  Public Property Notes() As String
    Get
      Return mstrNotes
    End Get
    Set(ByVal Value As String)
      mstrNotes = Value
    End Set
  End Property

  '************************************************************************
  '* Property: MeetingItems
  '*
  '* Purpose: Holds the items required for the meeting
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 26/01/06  Written
  '************************************************************************
  Public Property MeetingItems() As List(Of clsMeetingItem)
    Get
      Return Me.maItems
    End Get
    Set(ByVal Value As List(Of clsMeetingItem))
      maItems = Value
    End Set
  End Property

  '************************************************************************
  '* Property: MeetingTeam
  '*
  '* Purpose: Holds the team required for the meeting
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 26/01/06  Written
  '************************************************************************
  Public Property MeetingTeam() As List(Of clsTeamMember)
    Get
      Return Me.maTeam
    End Get
    Set(ByVal value As List(Of clsTeamMember))
      maTeam = value
    End Set
  End Property

  '************************************************************************
  '* Property: EnhancedMeeting
  '*
  '* Purpose: Indicates if this is an enhanced meeting for which
  '*          timings may need to be recorded
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 26/01/06  Written
  '************************************************************************
  Public Property EnhancedMeeting() As Boolean
    Get
      Return mblnEnhancedMeeting
    End Get
    Set(ByVal Value As Boolean)
      mblnEnhancedMeeting = Value
    End Set
  End Property

  '************************************************************************
  '* Property: Files
  '*
  '* Purpose: Holds the media files
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 04/01/14  Written
  '************************************************************************
  Public Property Files() As List(Of clsFile)
    Get
      Return maFiles
    End Get
    Set(value As List(Of clsFile))
      maFiles = value
    End Set
  End Property

  Public Property SyncData() As clsSync
    Get
      Return Me.mcSync
    End Get
    Set(value As clsSync)
      mcSync = value
    End Set
  End Property

  ''' <summary>
  ''' The file is saved to the database straight away under the current MeetingID. A meeting not yet
  ''' saved has ID 0, so the file would be stored with SourceID 0. The file is not added to the
  ''' Files list, which LoadRecord fills.
  ''' </summary>
  Public Function AddFile(ByVal pstrFilename As String) As Boolean
    Dim lcFile As New clsFile
    lcFile.SourceIDType = "MEETING"
    lcFile.SourceID = mintMeetingID

    AddFile = lcFile.SaveRecord(pstrFilename)
  End Function

  ''' <summary>
  ''' MeetingXML writes the XML as hand-built text, escaping values through XMLFix. XML below writes
  ''' the same elements through an XmlWriter, which does its own escaping. The element names must
  ''' stay in step with ProcessXML.
  ''' </summary>
  Public Sub MeetingXML(ByVal outfile As StreamWriter, ByVal pblnIncludeFiles As Boolean)
    Dim lstrNotes As String

    outfile.WriteLine("<meeting>")
    outfile.WriteLine("<date>" & XMLFix(MeetingDate.ToString("yyyy/MM/dd")) & "</date>")
    outfile.WriteLine("<meetingType>" & XMLFix(mstrMeetingType) & "</meetingType>")
    outfile.WriteLine("<description>" & XMLFix(Description) & "</description>")
    outfile.WriteLine("<theme>" & XMLFix(Theme) & "</theme>")
    outfile.WriteLine("<bibleReference>" & XMLFix(BibleReference) & "</bibleReference>")
    outfile.WriteLine("<enhanced>" & CStr(IIf(EnhancedMeeting, "-1", "0")) & "</enhanced>")
    ' Each notes line is wrapped in its own <line> element. For example, two lines A and B become
    ' "<line>A</line>", a line break, then "<line>B</line>". ProcessXML strips these tags again on
    ' import.
    lstrNotes = "<line>" & XMLFix(ExtraTrim(Notes)).Replace(NewLine, "</line>" & NewLine & "<line>") & "</line>"
    outfile.WriteLine("<generalInfo>" & lstrNotes & "</generalInfo>")
    outfile.Write(Me.SyncData.SyncXML)

    outfile.Write(mcGroups.GroupXML)

    If MeetingItems.Count <> 0 Then
      outfile.WriteLine("<items>")
      For Each lpItem As clsMeetingItem In MeetingItems
        lpItem.MeetingItemXML(outfile, pblnIncludeFiles)
      Next
      outfile.WriteLine("</items>")
    End If

    If MeetingTeam.Count <> 0 Then
      outfile.WriteLine("<team>")
      For Each lpMember As clsTeamMember In MeetingTeam
        lpMember.TeamMemberXML(outfile, pblnIncludeFiles)
      Next
      outfile.WriteLine("</team>")
    End If

    If pblnIncludeFiles Then
      If Me.Files.Count > 0 Then
        outfile.WriteLine("<files>")
        For Each lpFileItem As clsFile In Files
          With lpFileItem
            ' A file's binary data is loaded only at export time, one file at a time, just before
            ' it is written out.
            .LoadRecord(.ID, True) 'Get the file binary data

            .FileXML(outfile)

            .Dispose()
          End With
        Next
        outfile.WriteLine("</files>")
      End If
    End If
    outfile.WriteLine("</meeting>")
  End Sub

  Public Sub XML(ByVal xwriter As System.Xml.XmlWriter, _
                 ByVal pblnIncludeFiles As Boolean)
    Dim aNotes() As String
    Dim lngLoop As Integer

    xwriter.WriteStartElement("meeting")
    xwriter.WriteElementString("date", MeetingDate.ToString("yyyy/MM/dd"))
    xwriter.WriteElementString("meetingType", mstrMeetingType)
    xwriter.WriteElementString("description", Description)
    xwriter.WriteElementString("theme", Theme)
    xwriter.WriteElementString("bibleReference", BibleReference)
    xwriter.WriteElementString("enhanced", CStr(IIf(EnhancedMeeting, "-1", "0")))
    xwriter.WriteStartElement("generalInfo")
    aNotes = Regex.Split(ExtraTrim(Notes), NewLine)
    For lngLoop = 0 To aNotes.Length - 1
      xwriter.WriteElementString("line", aNotes(lngLoop))
    Next
    xwriter.WriteEndElement() 'generalInfo

    Me.SyncData.XML(xwriter)

    mcGroups.XML(xwriter)


    If MeetingItems.Count <> 0 Then
      xwriter.WriteStartElement("items")
      For Each lpItem As clsMeetingItem In MeetingItems
        lpItem.XML(xwriter, pblnIncludeFiles)
      Next
      xwriter.WriteEndElement() 'items
    End If

    If MeetingTeam.Count <> 0 Then
      xwriter.WriteStartElement("team")
      For Each lpMember As clsTeamMember In MeetingTeam
        lpMember.XML(xwriter, pblnIncludeFiles)
      Next
      xwriter.WriteEndElement() 'team
    End If

    If pblnIncludeFiles Then
      If Me.Files.Count > 0 Then
        xwriter.WriteStartElement("files")
        For Each lpFileItem As clsFile In Files
          With lpFileItem
            .LoadRecord(.ID, True) 'Get the file binary data

            .XML(xwriter)

            .Dispose()
          End With
        Next
        xwriter.WriteEndElement() 'files
      End If
    End If

    xwriter.WriteEndElement() 'meeting
  End Sub

  '************************************************************************
  '* Property: KeyInformation
  '*
  '* Purpose: Returns the key fields of the meeting for comparison and
  '*          display purposes
  '*
  '* Return value:
  '*  the key information
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 17/11/10  Autoformat & slight optimisation
  '* 26/01/06  Written
  '************************************************************************
  Public ReadOnly Property KeyInformation() As String
    Get
      ' This block of text is shown to the user next to the matching record in the conflict forms,
      ' so it holds the fields the match is based on.
      Return "Date: " & MeetingDate.ToString(gsDateFormat) & NewLine & _
             "Meeting type: " & mstrMeetingType & NewLine & _
             "Description: " & Me.Description & NewLine & _
             "Theme: " & Me.Theme & NewLine & _
             "Bible Reference: " & Me.BibleReference
    End Get
  End Property

  ''' <summary>
  ''' Templates are stored as ordinary meetings dated 0001-01-01, one per meeting type. If no
  ''' template exists, ifnull yields ID 0. The load then finds no row and returns False.
  ''' </summary>
  Public Function LoadTemplate(ByVal pintType As Integer) As Boolean
    Dim lngID As Integer

    lngID = CInt(ReturnKeyValue("select ifnull((select ID from Meetings where " &
                                "MeetingDate = '0001-01-01' and MeetingTypeID = " & _
                                pintType.ToString & "),0)"))

    LoadTemplate = Me.LoadRecord(lngID)
  End Function

  '************************************************************************
  '* Function: LoadRecord
  '*
  '* Purpose: This method loads the details of the specified meeting into
  '*          memory from the database
  '*
  '* Parameters:
  '*  plngMeetingID   the unique record id of the required meeting
  '*
  '* Return value:
  '*  the function returns TRUE if successful FALSE otherwise
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 29/01/10  Get team order information as well
  '* 26/01/06  Written
  '************************************************************************
  Public Function LoadRecord(ByVal plngMeetingID As Integer) As Boolean
    Dim lobjData As SQLiteDataReader
    Dim lstrSQL As String
    Dim lblnOK As Boolean

    'Reset the class
    ResetClass()

    lstrSQL = "SELECT DISTINCT Meetings.*, MeetingTypes.Description as TypeDescription FROM Meetings" & _
              " LEFT JOIN MeetingTypes ON Meetings.MeetingTypeID = MeetingTypes.ID" & _
              " WHERE Meetings.ID=" & CStr(plngMeetingID)
    lblnOK = False

    lobjData = DBDataReader(lstrSQL, False) 'Get details of the meeting
    ' When no row is found, the function returns False with the class already reset.
    If Not lobjData.Read() Then
      lobjData.Close()
      lobjData = Nothing
      Exit Function
    Else
      Me.Description = lobjData("Description").ToString
      If Not Convert.IsDBNull(lobjData("MeetingDate")) Then
        Me.MeetingDate = Convert.ToDateTime(lobjData("MeetingDate"))
      End If
      Me.Notes = lobjData("Other").ToString
      Me.Theme = lobjData("Theme").ToString
      Me.BibleReference = lobjData("BibleReference").ToString

      Me.MeetingTypeID = ValInt(lobjData("MeetingTypeID").ToString)
      ' MeetingID is set from the row here because the item, team and file queries below are keyed
      ' by mintMeetingID.
      Me.MeetingID = CInt(lobjData("ID"))
      If Not Convert.IsDBNull(lobjData("Enhanced")) Then
        ' Enhanced is stored as -1 or 0, and any non-zero value reads as True.
        Me.EnhancedMeeting = CBool(IIf(CBool(lobjData("Enhanced")),
                                       True, False))
      End If
      mstrMeetingType = lobjData("TypeDescription").ToString

      'Retrieve sync details
      Me.SyncData.LoadSyncData(lobjData)
    End If
    lobjData.Close()

    'get the meeting items history
    lobjData = DBDataReader("select MeetingItems.*, ItemTypes.Description as ItemDescription" & _
                            " from MeetingItems left join ItemTypes on MeetingItems.ItemTypeID = ItemTypes.ID" & _
                            " where MeetingID=" & mintMeetingID.ToString & " order by Sequence", False)

    While lobjData.Read
      Dim lpItem As New clsMeetingItem

      lpItem.TypeID = CInt(lobjData("ItemTypeID"))
      lpItem.TypeDescription = lobjData("ItemDescription").ToString
      lpItem.Description = lobjData("Description").ToString
      lpItem.SongID = ValInt(IIf(Convert.IsDBNull(lobjData("SongID")),
                                 0, lobjData("SongID")).ToString)
      lpItem.Time = lobjData("ItemTime").ToString
      lpItem.Notes = lobjData("Notes").ToString
      lpItem.Sequence = CInt(lobjData("Sequence"))
      If Not Convert.IsDBNull(lobjData("StartPoint")) Then lpItem.MediaStart = CInt(lobjData("StartPoint"))
      If Not Convert.IsDBNull(lobjData("EndPoint")) Then lpItem.MediaEnd = CInt(lobjData("EndPoint"))
      If Not Convert.IsDBNull(lobjData("FileName").ToString) Then lpItem.MediaFile = lobjData("FileName").ToString

      MeetingItems.Add(lpItem) ' add the item to the list...
      lpItem = Nothing
    End While

    lobjData.Close()

    lobjData = DBDataReader("select *, " & INIFile.ContactListNameDisplay & " as ContactName" & _
                            " from (MeetingTeam" & _
                            " left join Contacts on MeetingTeam.ContactID = Contacts.ID)" & _
                            " left join RoleTypes on MeetingTeam.RoleID=RoleTypes.ID" & _
                            " where MeetingID=" & mintMeetingID.ToString & " order by Sequence", False)
    While lobjData.Read()
      Dim lpMember As New clsTeamMember

      lpMember.ContactName = lobjData("ContactName").ToString
      lpMember.ContactID = CInt(lobjData("ContactID"))
      lpMember.Role = lobjData("Description").ToString
      lpMember.RoleID = CInt(lobjData("RoleID"))
      lpMember.Sequence = CInt(lobjData("Sequence"))

      MeetingTeam.Add(lpMember) ' add the member to the list...
      lpMember = Nothing
    End While

    lobjData.Close()

    lobjData = DBDataReader("select ID, FileName from Files where SourceIDType='MEETING'" &
                            " and SourceID=" & mintMeetingID, False)
    While lobjData.Read
      Dim lpFile As New clsFile

      lpFile.ID = CInt(lobjData("ID"))
      lpFile.Filename = lobjData("Filename").ToString

      Me.Files.Add(lpFile) ' add the file name to the list...
      lpFile = Nothing
    End While

    lobjData.Close()

    'Load any group records
    mcGroups.LoadRecords("MEETING", MeetingID)

    lblnOK = True

    lobjData = Nothing
    Return lblnOK
  End Function

  '************************************************************************
  '* Function: SaveRecord
  '*
  '* Purpose: This method saves the meeting to the database
  '*
  '* Return value:
  '*  the function returns TRUE if successful FALSE otherwise
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 29/01/10  Save order information as well
  '* 03/08/06  Check for existing record on insert & report
  '* 09/03/06  Add recording of team members
  '* 26/01/06  Written
  '************************************************************************
  Public Function SaveRecord() As Boolean
    Dim lblnOK As Boolean
    Dim lobjItem As clsMeetingItem
    Dim lobjMember As clsTeamMember

    lblnOK = False

    ' The duplicate check runs only for a meeting not yet saved. Results: -1 ends without saving
    ' and returns False. 1 reuses the existing record as it stands and returns True without
    ' writing anything. 2 takes over the existing record's ID, so the update below overwrites it.
    ' 0 (no match) and 3 leave the ID at 0, so a new row is inserted.
    If mintMeetingID = 0 Then
      'This call checks a record with the same data doesn't already exist
      Select Case CheckForExistingRecord()
        Case -1
          Exit Function

        Case 1
          Me.MeetingID = mintCheckID

          lblnOK = True
          Return lblnOK

        Case 3

        Case 2
          Me.MeetingID = mintCheckID
      End Select
    End If

    If Me.MeetingID = 0 Then 'data doesn't already exist
      DBExecute("insert into Meetings (MeetingDate, MeetingTypeID, Description," & _
                " Theme, BibleReference, Enhanced, Other" & _
                SyncData.SaveNewRecordHeader() & ") VALUES (" & _
                "date('" & Me.MeetingDate.ToString("yyyy-MM-dd") & "'), " & _
                Me.MeetingTypeID.ToString & "," & _
                " '" & Me.Description.Replace("'", "''") & "'," & _
                " '" & Me.Theme.Replace("'", "''") & "'," & _
                " '" & Me.BibleReference.Replace("'", "''") & "', " & _
                CStr(IIf(Me.EnhancedMeeting, "-1", "0")) & "," & _
                " '" & Me.Notes.Replace("'", "''") & "'" & _
                SyncData.SaveNewRecordData(IDTypes.Meeting) & ")")

      ' mintMeetingID must be set here, before the child rows below are rewritten, since they are
      ' saved under it.
      Me.mintMeetingID = GetIdentity()
    Else
      'Update the details of the meeting
      DBExecute("update Meetings set MeetingDate = date('" & Me.MeetingDate.ToString("yyyy-MM-dd") & "')," & _
                " MeetingTypeID = " & Me.MeetingTypeID.ToString & "," & _
                " Description = '" & Me.Description.Replace("'", "''") & "'," & _
                " Theme = '" & Me.Theme.Replace("'", "''") & "'," & _
                " BibleReference = '" & Me.BibleReference.Replace("'", "''") & "'," & _
                " Enhanced = " & CStr(IIf(Me.EnhancedMeeting, "-1", "0")) & "," & _
                " Other = '" & Me.Notes.Replace("'", "''") & "' " & _
                SyncData.SaveExistingRecord(IDTypes.Meeting) & _
                "where ID = " & Me.MeetingID.ToString)

    End If

    'Clear item history
    DBExecute("DELETE FROM MeetingItems WHERE MeetingID=" & mintMeetingID)

    If MeetingItems.Count <> 0 Then
      For Each lobjItem In MeetingItems
        With lobjItem
          .MeetingID = Me.mintMeetingID

          .SaveRecord()
        End With
      Next
    End If

    'Clear team history
    DBExecute("DELETE FROM MeetingTeam WHERE MeetingID=" & mintMeetingID)

    If MeetingTeam.Count <> 0 Then
      For Each lobjMember In MeetingTeam
        With lobjMember
          .MeetingID = Me.mintMeetingID

          .SaveRecord()
        End With
      Next
    End If

    mcGroups.RecordType = "MEETING"
    mcGroups.RecordID = Me.MeetingID
    mcGroups.SaveRecords()

    ' Only a completed save clears the flag. Nothing else in this class sets it.
    mblnSaveRequired = False

    lblnOK = True

    SaveRecord = lblnOK

  End Function

  Public Overridable Sub AddItem(ByVal pstrDescription As String,
                                ByVal plngSongRef As Integer,
                                ByVal plngTypeRef As Integer, ByVal pstrTime As String, ByVal pstrNotes As String,
                                ByVal pstrMediaFile As String, ByVal pintMediaStart As Integer, ByVal pintMediaEnd As Integer)
    ' The next sequence is one above the highest in use, so an empty list starts at 1. Gaps left
    ' by removed items are not filled.
    Dim lngSequence As Integer
    Dim lobjItem As clsMeetingItem

    'calculate the next item sequence number
    lngSequence = 0
    For Each loItem As clsMeetingItem In MeetingItems()
      If lngSequence < loItem.Sequence Then
        lngSequence = loItem.Sequence
      End If
    Next

    lobjItem = New clsMeetingItem
    lobjItem.Description = pstrDescription
    lobjItem.TypeID = plngTypeRef
    lobjItem.SongID = plngSongRef
    lobjItem.Time = pstrTime
    lobjItem.Notes = pstrNotes
    lobjItem.MediaFile = pstrMediaFile
    lobjItem.MediaStart = pintMediaStart
    lobjItem.MediaEnd = pintMediaEnd
    lobjItem.Sequence = lngSequence + 1
    MeetingItems.Add(lobjItem)

  End Sub

  '************************************************************************
  '* Sub: AddTeamMember
  '*
  '* Purpose: Adds a meeting team member to the sequence
  '*
  '* Parameters:
  '*  pstrContact   the name of the person
  '*  plngContactID   the unique record id of the contact
  '*  pstrRole   the contact's role
  '*  plngRoleID   the unique record id of the role
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 09/03/06  assign record ID to object
  '* 26/01/06  Written
  '************************************************************************
  Public Overridable Sub AddTeamMember(ByVal pstrContact As String,
                                      ByVal plngContactID As Integer,
                                      ByVal pstrRole As String, ByVal plngRoleID As Integer)
    ' This scans for the highest team sequence in use, in the same way as AddItem.
    Dim lngSequence As Integer
    Dim lobjMember As clsTeamMember

    'calculate the next item sequence number
    lngSequence = 0
    For Each loMember As clsTeamMember In Me.maTeam
      If lngSequence < loMember.Sequence Then
        lngSequence = loMember.Sequence
      End If
    Next

    lobjMember = New clsTeamMember
    lobjMember.ContactName = pstrContact
    lobjMember.ContactID = plngContactID
    lobjMember.Role = pstrRole
    lobjMember.RoleID = plngRoleID
    lobjMember.Sequence = lngSequence + 1
    MeetingTeam.Add(lobjMember)

  End Sub

  '************************************************************************
  '* Function: DeleteRecord
  '*
  '* Purpose: This method deletes a specified meeting from the database
  '*
  '* Parameters:
  '*  plngMeetingID   the ID number of the meeting to delete
  '*  pblnSilent   an indicator as to whether the function is to be
  '*               completed without displaying any messageboxes
  '*
  '* Return value:
  '*  the function returns FALSE if unsuccessful TRUE otherwise
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 15/09/12  Delete group membership
  '* 20/08/10  Delete associated file information
  '* 16/06/09  Added pblnSilent parameter
  '* 26/01/06  Written
  '************************************************************************
  Public Function DeleteRecord(ByVal plngMeetingID As Integer, ByVal pblnSilent As Boolean) As Boolean
    Dim lblnOK As Boolean

    lblnOK = False

    ' Any answer other than No goes ahead. Silent mode skips the question. The function returns
    ' False only when the user declines.
    If pblnSilent OrElse _
      MessageBox.Show("Are you sure you want to delete this meeting?", _
                      "Confirm Delete", _
                      MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.No Then

      Me.SyncData.DeleteRecord(plngMeetingID, IDTypes.Meeting)

      'Firstly delete the meeting's items
      DBExecute("DELETE FROM MeetingItems WHERE MeetingID=" & CStr(plngMeetingID))

      DBExecute("DELETE FROM MeetingTeam WHERE MeetingID=" & CStr(plngMeetingID))

      DBExecute("delete from Files where SourceIDType = 'MEETING' and SourceID = " & _
                plngMeetingID)

      'delete group membership
      DBExecute("DELETE FROM GroupItems WHERE [Type]='MEETING'" &
                " and ItemID=" & CStr(plngMeetingID))

      DBExecute("DELETE FROM Meetings WHERE ID=" & CStr(plngMeetingID))

      lblnOK = True
    End If

    DeleteRecord = lblnOK
  End Function

  Public Sub DrawMeeting(ByVal doc As Document, ByVal pSect As Section)
    Dim st As Section
    Dim lpItem As clsMeetingItem
    Dim lpTM As clsTeamMember
    Dim lpSong As clsSong
    Dim lblnHaveTime As Boolean
    Dim lstrLine As String
    Dim lngUnspecifiedItemType As Integer
    Dim lblnOmit As Boolean

    lngUnspecifiedItemType = GetUnspecifiedItemTypeID()

    ' With no section given, a new section with page numbering is started. Otherwise the meeting
    ' is appended to the caller's section, so several meetings can share one document.
    If pSect Is Nothing Then
      st = doc.AddSection()
      AddPageNumbering(st, False)
    Else
      st = pSect
    End If

    st.AddParagraph(INIFile.ChurchName, "MainHead")
    st.AddParagraph(Me.MeetingDate.ToString(gsDateFormat) & "  " & _
                            Me.mstrMeetingType & _
                            IIf(Me.mstrDescription <> "", " : " & Me.Description, "").ToString, _
                  "Heading1")

    If mstrTheme <> "" Then
      st.AddParagraph("Theme: " & mstrTheme, "SectionHeader")
    End If

    If mstrBibleReference <> "" Then
      st.AddParagraph("Bible Reference: " & mstrBibleReference, "SectionHeader")
    End If

    st.AddParagraph("", "Normal")

    If maTeam.Count <> 0 Then
      st.AddParagraph("Team Members:", "SectionHeader")
      For Each lpTM In maTeam
        st.AddParagraph(lpTM.ContactName & " (" & lpTM.Role & ")", "Indent")
      Next
      st.AddParagraph("", "Indent")
    End If

    If maItems.Count > 0 Then
      st.AddParagraph("Order of Service:", "SectionHeader")
      lblnHaveTime = False
      If mblnEnhancedMeeting Then
        'only evaluate times if we are interested in outputting them
        For Each lpItem In maItems
          With lpItem
            If .Time <> "" Then lblnHaveTime = True
          End With
        Next
      End If
      For Each lpItem In maItems
        With lpItem
          lstrLine = ""
          lblnOmit = False
          ' When timings are shown and at least one item has a time, items without a time are set
          ' in the Indent2 style. This is the style also used for notes. Items with a time start
          ' with the time and a tab.
          If mblnEnhancedMeeting And lblnHaveTime Then
            If .Time = "" Then
              lblnOmit = True
            Else
              lstrLine &= .Time & vbTab
            End If
          End If
          ' TypeID 1 is a song. Its details are loaded from the database for every item printed.
          Select Case .TypeID
            Case 1 'song
              lpSong = New clsSong
              lpSong.LoadRecord(.SongID)
              Dim lstrMessage As String = _
                  IIf(lpSong.KeySignature <> "", "Key: " & lpSong.KeySignature & "  ", "").ToString & _
                  IIf(lpSong.Tempo <> "", "Tempo: " & lpSong.Tempo & "  ", "").ToString & _
                  IIf(lpSong.Beat <> "", "Beat: " & lpSong.Beat, "").ToString.Trim
              lstrLine &= "Song: " & lpSong.Title & _
                          IIf(lpSong.OverheadNumber <> 0,
                             "  (OHD: " & lpSong.OverheadNumber.ToString & ")", "").ToString & _
                          IIf(lpSong.Source <> "",
                              "  (Source: " & lpSong.Source &
                                  IIf(lpSong.SourceNumber <> 0,
                                      " " & lpSong.SourceNumber.ToString, "").ToString & ")",
                              "").ToString & _
                          IIf(lstrMessage <> "",
                             "  (" & lstrMessage.Trim & ")", "").ToString
              lpSong = Nothing
            ' The unspecified item type prints the bare description, with no type prefix.
            Case lngUnspecifiedItemType
              lstrLine &= .Description
            Case Else
              ' The type name is added as a prefix unless the description already starts with it.
              ' For example, type "Reading" with description "Reading: Psalm 23" is printed once,
              ' not as "Reading: Reading: Psalm 23".
              If Not .Description.StartsWith(.TypeDescription & ":") Then
                lstrLine &= .TypeDescription & ": " & .Description
              Else
                lstrLine &= .Description
              End If
          End Select
          If lblnOmit Then
            st.AddParagraph(lstrLine, "Indent2")
          Else
            st.AddParagraph(lstrLine, "Indent")
          End If
          If mblnEnhancedMeeting And (.Notes <> "") Then
            st.AddParagraph(.Notes, "Indent2")
          End If
        End With
      Next
      If mblnEnhancedMeeting And (CalculateTotalTime() <> "") Then
        st.AddParagraph("Total time: " & CalculateTotalTime(), "Indent")
      End If
    End If

    If mstrNotes.Length <> 0 Then
      st.AddParagraph("", "Normal")
      st.AddParagraph(mstrNotes, "Normal")
    End If

  End Sub

  '************************************************************************
  '* Sub: ResetClass
  '*
  '* Purpose: Resets the class to a freshly instantiated state
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 18/11/10  Added groups
  '* 26/01/06  Written
  '************************************************************************
  Friend Sub ResetClass()
    ' New collections are created so that a later LoadRecord fills empty lists instead of
    ' appending to the ones from an earlier meeting.
    mcGroups = New clsGrouping

    mcSync = New clsSync

    maItems = New List(Of clsMeetingItem)
    maTeam = New List(Of clsTeamMember)
    maFiles = New List(Of clsFile)
  End Sub

  ''' <summary>
  ''' The constructor relies on ResetClass so that the lists, groups and sync data are never
  ''' Nothing. Export, drawing and save all use them without checks.
  ''' </summary>
  Public Sub New()
    ResetClass()
  End Sub


  '************************************************************************
  '* Function: MeetingText
  '*
  '* Purpose: Collects together details of the meeting for output in
  '*          structure format (i.e. to e.g. a message box)
  '*
  '* Return value:
  '*  the function returns a string in which the text is formatted
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 26/01/06  Written
  '************************************************************************
  Public Function MeetingText() As String
    Dim lstrText, lstrMessage As String
    Dim lpSong As clsSong
    Dim lpItem As clsMeetingItem
    Dim lpMember As clsTeamMember
    Dim lobjData As SQLiteDataReader
    Dim lngUnspecifiedItemType As Integer

    lngUnspecifiedItemType = GetUnspecifiedItemTypeID()

    'Get the item types
    lobjData = DBDataReader("select * from ItemTypes", False)

    'Close the resultset
    lobjData.Close()

    lobjData = Nothing

    lstrText = INIFile.ChurchName & NewLine
    lstrText &= Me.MeetingDate.ToString(gsDateFormat) & "  " & Me.mstrMeetingType
    If Me.Description <> "" Then
      lstrText &= " : " & Me.Description
    End If

    If Me.Theme <> "" Then
      lstrText &= NewLine & vbTab & "Theme: " & Me.Theme
    End If

    If Me.BibleReference <> "" Then
      lstrText &= NewLine & vbTab & "Bible Reference: " & Me.BibleReference
    End If
    lstrText &= NewLine

    If MeetingTeam.Count <> 0 Then
      'add in the team
      lstrText &= vbTab & "Team Members:" & NewLine
      For Each lpMember In MeetingTeam
        lstrText &= vbTab & vbTab & lpMember.ContactName & " (" & lpMember.Role & ")" & NewLine
      Next
    End If

    If MeetingItems.Count <> 0 Then
      'add in the items
      lstrText &= vbTab & "Order of Service:" & NewLine
      Dim lblnHaveTime As Boolean = False
      If EnhancedMeeting Then
        'only evaluate times if we are interested in outputting them
        For Each lpItem In MeetingItems
          With lpItem
            If .Time <> "" Then lblnHaveTime = True
          End With
        Next
      End If
      For Each lpItem In MeetingItems
        With lpItem
          If .TypeID = 1 Then
            lpSong = New clsSong
            With lpSong
              .LoadRecord(lpItem.SongID)
              ' Unlike DrawMeeting, this text shows the transposed key. It is shown only when a
              ' key signature is set.
              lstrMessage = IIf(.KeySignature <> "",
                                "Key: " & .TransposedKeySignature & "  ", "").ToString &
                            IIf(.Tempo <> "",
                                "Tempo: " & .Tempo & "  ", "").ToString &
                            IIf(.Beat <> "",
                                "Beat: " & .Beat, "").ToString.Trim
              ' Every item line starts with a tab, then the time (or nothing), then another tab,
              ' so descriptions line up whether or not times are shown. When the song has a web
              ' link, the title is wrapped in an HTML anchor.
              lstrText &= vbTab & _
                          IIf(EnhancedMeeting And lblnHaveTime, lpItem.Time, "").ToString & vbTab &
                          "Song: " & IIf(.WebLink <> "",
                                         "<a href='" & .WebLink & "' target='_blank'>", "").ToString &
                          .Title & IIf(.WebLink <> "", "</a>", "").ToString &
                          IIf(.OverheadNumber <> 0,
                              "  (OHD: " & .OverheadNumber & ")", "").ToString &
                          IIf(.Source <> "",
                              "  (Source: " & .Source &
                                IIf(.SourceNumber <> 0,
                                    " #" & .SourceNumber.ToString, "").ToString & ")",
                            "").ToString &
                          IIf(lstrMessage <> "",
                              " (" & lstrMessage.Trim & ")", "").ToString &
                          IIf(EnhancedMeeting And (lpItem.Notes <> ""),
                              NewLine & vbTab & vbTab & lpItem.Notes.Replace(NewLine, NewLine & vbTab & vbTab), "").ToString
            End With
            lpSong = Nothing
          ElseIf .TypeID = lngUnspecifiedItemType Then
            lstrText &= vbTab & _
                        IIf(EnhancedMeeting And lblnHaveTime, .Time, "").ToString & vbTab & _
                        .Description &
                        IIf(EnhancedMeeting And (.Notes <> ""),
                              NewLine & vbTab & vbTab & .Notes.Replace(NewLine, NewLine & vbTab & vbTab), "").ToString
          Else
            lstrText &= vbTab & _
                        IIf(EnhancedMeeting And lblnHaveTime, .Time, "").ToString & vbTab
            ' The type prefix is handled as in DrawMeeting, so a description already starting with
            ' its type name is not doubled.
            If Not .Description.StartsWith(.TypeDescription & ":") Then
              lstrText &= .TypeDescription & ": " & .Description
            Else
              lstrText &= .Description
            End If
            If .Notes IsNot Nothing Then
              lstrText &= IIf(EnhancedMeeting And (.Notes.Length <> 0),
                              NewLine & vbTab & vbTab & .Notes.Replace(NewLine, NewLine & vbTab & vbTab), "").ToString
            End If
          End If
          lstrText &= NewLine
        End With
      Next
      If EnhancedMeeting And (CalculateTotalTime() <> "") Then
        lstrText &= vbTab & "Total time: " & CalculateTotalTime() & NewLine
      End If
    End If

    If Me.Notes.Length <> 0 Then
      lstrText &= NewLine & Me.Notes
    End If

    MeetingText = lstrText
  End Function

  '************************************************************************
  '* Function: CheckForExistingRecord
  '*
  '* Purpose: This method checks for the existence of a record on the
  '*          basis of foreign keys and key data (when inserting a new
  '*          record in an import only!)
  '*          It checks if there are more than one
  '*
  '* Return value: the action chosen for the matching record
  '*               0 if no match was found
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 09/06/09  Convert strings to ones with no leading or trailing spaces
  '* 03/08/06  Written
  '************************************************************************
  Private Function CheckForExistingRecord() As Integer
    Dim lstrQuery As String
    Dim lobjData As SQLiteDataReader

    ' A duplicate is a meeting with the same date, the same type ID, and a description that is
    ' equal after trimming and lower-casing. For example, " Morning " matches "morning".
    lstrQuery = "select ID, MeetingDate as [Meeting Date]," & _
                " (select Description from MeetingTypes where ID = Meetings.MeetingTypeID) as [Meeting Type]," & _
                " Description, Theme, BibleReference as [Reference] from Meetings where" & _
                " MeetingDate = date('" & mdteMeetingDate.ToString("yyyy-MM-dd") & "')" & _
                " and MeetingTypeID = " & CStr(mintMeetingTypeID) & _
                " and trim(lower(Description)) = '" & mstrDescription.Trim.ToLower.Replace("'", "''") & "' "

    Dim lngStage As Integer = 0

    ' The query is run twice. The first pass only counts matching rows, and the second reads the
    ' first match.
    lobjData = DBDataReader(lstrQuery, False)
    While lobjData.Read
      'count the matching records
      lngStage += 1
    End While
    lobjData.Close()

    lobjData = DBDataReader(lstrQuery, False)
    If lobjData.Read Then
      If lngStage = 1 Then
        ' Once the user has ticked "remember choice", a single match takes the remembered action
        ' without showing the form. Several matches always show the multi-match form.
        If gblnRememberChoice = False Then
          'there is one potential match, so ask the user what to do
          'First load the record to compare with, then show the resolution form
          Dim lobjMeeting As New clsMeeting
          mintCheckID = CInt(lobjData("ID"))
          lobjMeeting.LoadRecord(mintCheckID)

          Using lfrmData As New frmDataConflict
            lfrmData.Section = ListTypes.MeetingList
            lfrmData.ExistingItem = lobjMeeting.KeyInformation
            lfrmData.NewItem = Me.KeyInformation
            lfrmData.ShowDialog()

            ' mintCheckID keeps the existing record's ID so that SaveRecord can adopt it for
            ' actions 1 and 2.
            CheckForExistingRecord = lfrmData.ReturnValue
            If lfrmData.RememberChoice Then
              gblnRememberChoice = True
              gintRememberedChoice = CheckForExistingRecord
            End If
          End Using

          lobjMeeting = Nothing
        Else
          mintCheckID = CInt(lobjData("ID"))
          CheckForExistingRecord = gintRememberedChoice
        End If
      ElseIf lngStage > 1 Then
        ' The multi-match form is handed the same query and lists the matches itself. It returns
        ' both the chosen action and the chosen record ID.
        lobjData.Close()
        Using lfrmDataConflict As New frmDataConflictMulti
          lfrmDataConflict.Section = ListTypes.MeetingList
          lfrmDataConflict.NewItem = Me.KeyInformation
          lfrmDataConflict.ExistingItemQuery = lstrQuery
          lfrmDataConflict.ShowDialog()

          CheckForExistingRecord = lfrmDataConflict.ReturnValue
          mintCheckID = lfrmDataConflict.ReturnID
        End Using
      End If
    End If
    lobjData.Close()

    lobjData = Nothing
  End Function

  '************************************************************************
  '* Function: CalculateTotalTime
  '*
  '* Purpose: Determines the total time of all items in the meeting
  '*          and returns the value in a formatted string
  '*          Ensures that if the resulting total exceeds 59 minutes worth then 
  '*          the value is carried over (important for adding accurate times)
  '*          such that the return value may look like this...
  '*             00:04:53
  '*             01:04:11
  '*             15:57:57
  '*             etc
  '*
  '* Return value:
  '*  the function returns a string in which the total time is nicely formatted
  '*  or "" if not a enhanced meeting
  '*
  '* Modification history:
  '*
  '* Date      Reason
  '* 07/09/07  Written
  '************************************************************************
  Public Function CalculateTotalTime() As String
    Dim lintHours, lintMinutes, lintSeconds As Integer
    Dim lintTotalHours, lintTotalMinutes, lintTotalSeconds As Integer
    Dim lstrTotalTime As String

    ' Only enhanced meetings record timings, so a non-enhanced meeting always returns "".
    If Not mblnEnhancedMeeting Then
      CalculateTotalTime = ""
      Exit Function
    End If

    For Each lpMeetingItem As clsMeetingItem In maItems
      With lpMeetingItem
        If .Time <> "" Then
          ' Every non-empty Time must hold three colon-separated parts (hh:mm:ss). A value with
          ' fewer parts raises an index error here.
          lintHours = ValInt(.Time.Split(CChar(":"))(0))
          lintMinutes = ValInt(.Time.Split(CChar(":"))(1))
          lintSeconds = ValInt(.Time.Split(CChar(":"))(2))
          lintTotalHours += lintHours
          lintTotalMinutes += lintMinutes
          lintTotalSeconds += lintSeconds
        End If
      End With
    Next

    ' Seconds and minutes are each summed first and carried afterwards. For example, 00:04:30 plus
    ' 00:03:45 gives 7 minutes and 75 seconds, which carries to 00:08:15. Hours are never carried,
    ' so a total can run past 24 hours.
    If lintTotalSeconds >= 60 Then
      lintTotalMinutes += CInt(lintTotalSeconds \ 60)
      lintTotalSeconds = lintTotalSeconds Mod 60
    End If
    If lintTotalMinutes >= 60 Then
      lintTotalHours += CInt(lintTotalMinutes \ 60)
      lintTotalMinutes = lintTotalMinutes Mod 60
    End If

    lstrTotalTime = _
      lintTotalHours.ToString("00") & ":" & _
      lintTotalMinutes.ToString("00") & ":" & _
      lintTotalSeconds.ToString("00")

    ' An all-zero total is returned as "". Callers test for "" to decide whether to print a total
    ' line at all.
    If lstrTotalTime = "00:00:00" Then lstrTotalTime = ""

    CalculateTotalTime = lstrTotalTime
  End Function

  Public Function ProcessXML(ByVal pstrData As String, ByVal pintOverride As Integer) As Boolean
    Dim lngLoop As Integer
    Dim lstrItems, lstrTeam, lstrDescription, lstrNotes As String
    Dim laTeam() As String
    Dim laItems() As String
    Dim lstrContact As String
    Dim lstrRole, lstrTime, lstrMessage As String
    Dim lintRoleID As Integer
    Dim lobjContact As clsContact
    Dim lstrSong, lstrCustomMessage, lstrFiles As String
    Dim lobjSong As clsSong
    Dim lobjCustomMessage As clsCustomMessage
    Dim lstrGroups As String
    Dim lintItemType As Integer
    Dim lstrMediaFileName As String
    Dim lintMediaStart, lintMediaEnd As Integer
    Dim lobjFile As clsFile

    lstrSong = ""
    lstrCustomMessage = ""
    ProcessXML = True

    If Not IsDateValid(GetItemData(pstrData, "<date>")) Then
      ProcessXML = False
      Exit Function
    End If

    ' The date is expected as yyyy/MM/dd, the format both export methods write.
    MeetingDate = Convert.ToDateTime(GetItemData(pstrData, "<date>")) 'MUST be imported as YYYY/MM/DD for SQL date handling
    ' Description, Theme and BibleReference are cut to 150 characters on import.
    Description = LeftStr(GetItemData(pstrData, "<description>"), 150)
    lstrNotes = GetItemData(pstrData, "<generalInfo>")
    ' This undoes the <line> wrapping from export. The tags are removed, leaving the line breaks
    ' between them. "<line/>" and "<line />" cover empty lines as written by an XmlWriter or by
    ' hand-edited XML.
    If lstrNotes.Contains("<line") Then
      lstrNotes = lstrNotes.Replace("<line>", Nothing)
      lstrNotes = lstrNotes.Replace("</line>", Nothing)
      lstrNotes = lstrNotes.Replace("<line/>", Nothing)
      lstrNotes = lstrNotes.Replace("<line />", Nothing)
    End If
    Notes = ExtraTrim(lstrNotes)
    Theme = LeftStr(GetItemData(pstrData, "<theme>"), 150)
    BibleReference = LeftStr(GetItemData(pstrData, "<bibleReference>"), 150)
    MeetingType = GetItemData(pstrData, "<meetingType>")
    MeetingTypeID = LookForMeetingType(GetItemData(pstrData, "<meetingType>"))
    If GetItemData(pstrData, "<enhanced>") <> "" Then
      ' The exported value is "-1" or "0". CBool turns "-1" into True and "0" into False.
      EnhancedMeeting = CBool(GetItemData(pstrData, "<enhanced>"))
    End If
    SyncData.ProcessXML(pstrData)

    ' This first save settles any duplicate conflict and fixes MeetingID before items, team and
    ' groups are added. A False result, including the user cancelling the conflict form, ends the
    ' import for this meeting.
    If Not SaveRecord() Then
      ProcessXML = False
      Exit Function
    End If

    lstrItems = GetItemData(pstrData, "<items>")
    If lstrItems <> "" Then
      'Strip the items out of the data for the next section where items are processed
      pstrData = pstrData.Substring(0, pstrData.IndexOf("<items>", StringComparison.OrdinalIgnoreCase)) &
          pstrData.Substring(pstrData.IndexOf("</items>", StringComparison.OrdinalIgnoreCase) + 8)
    End If

    lstrTeam = GetItemData(pstrData, "<team>")
    If lstrTeam <> "" Then
      'Strip the team out of the data for the next section where members are processed
      pstrData = pstrData.Substring(0, pstrData.IndexOf("<team>", StringComparison.OrdinalIgnoreCase)) &
          pstrData.Substring(pstrData.IndexOf("</team>", StringComparison.OrdinalIgnoreCase) + 7)
    End If

    lstrFiles = GetItemData(pstrData, "<files>")

    lstrGroups = GetItemData(pstrData, "<groups>")

    If lstrItems.Length <> 0 Then
      laItems = Regex.Split(lstrItems, "</item>", RegexOptions.IgnoreCase)
      For lngLoop = 0 To laItems.Length - 1
        If laItems(lngLoop).Trim <> "" Then 'is an item
          lstrDescription = GetItemData(laItems(lngLoop), "<type>")
          If lstrDescription = "Song" Then 'this is an older backup
            lstrSong = GetItemData(laItems(lngLoop), "<song>")
            ' In an older backup the whole song is nested inside the item. It is removed from the
            ' item text first, so that the song's own time, notes or description tags are not read
            ' as the item's.
            laItems(lngLoop) = laItems(lngLoop).Replace(lstrSong, Nothing)
          End If
          If lstrDescription = "Custom Message" Then 'this is an older backup
            lstrCustomMessage = GetItemData(laItems(lngLoop), "<customMessage>")
            ' The same removal is done for a nested custom message in an older backup.
            laItems(lngLoop) = laItems(lngLoop).Replace(lstrCustomMessage, Nothing)
          End If

          ' Time is cut to 8 characters, the length of hh:mm:ss.
          lstrTime = LeftStr(GetItemData(laItems(lngLoop), "<time>"), 8)
          lstrNotes = GetItemData(laItems(lngLoop), "<notes>")
          lstrMediaFileName = GetItemData(laItems(lngLoop), "<mediaFileName>")
          lintMediaStart = ValInt(GetItemData(laItems(lngLoop), "<mediaStartPoint>"))
          lintMediaEnd = ValInt(GetItemData(laItems(lngLoop), "<mediaEndPoint>"))
          If lstrNotes.Contains("<line") Then
            lstrNotes = lstrNotes.Replace("<line>", Nothing)
            lstrNotes = lstrNotes.Replace("</line>", Nothing)
            lstrNotes = lstrNotes.Replace("<line/>", Nothing)
            lstrNotes = lstrNotes.Replace("<line />", Nothing) 'in case of massaged XML
          End If
          Dim lstrMessageNotes As String = lstrNotes
          ' An item with no <type> element is skipped.
          If lstrDescription <> "" Then
            lintItemType = LookForItemType(lstrDescription)
            If lstrDescription = "Song" Then 'this is an older backup
              lobjSong = New clsSong
              If Not lobjSong.ProcessXML(lstrSong, pintOverride) Then
                ProcessXML = False
                lobjSong = Nothing
                Exit For
              End If
              AddItem("", lobjSong.SongID, lintItemType, lstrTime, lstrMessageNotes, lstrMediaFileName, lintMediaStart, lintMediaEnd)
              lobjSong = Nothing
            ElseIf lstrDescription = "Custom Message" Then 'this is an older backup
              lobjCustomMessage = New clsCustomMessage
              If Not lobjCustomMessage.ProcessXML(lstrCustomMessage, pintOverride) Then
                ProcessXML = False
                lobjCustomMessage = Nothing
                Exit For
              End If
              AddItem("", lobjCustomMessage.MessageID, lintItemType, lstrTime, lstrMessageNotes, lstrMediaFileName, lintMediaStart, lintMediaEnd)
            Else
              ' Other item types keep their description, cut to 100 characters. They have no song
              ' or message ID.
              lstrMessage = LeftStr(GetItemData(laItems(lngLoop), "<description>"), 100)
              AddItem(lstrMessage, 0, lintItemType, lstrTime, lstrMessageNotes, lstrMediaFileName, lintMediaStart, lintMediaEnd)
            End If
          End If
        End If
      Next
    End If


    If ProcessXML And lstrTeam.Length <> 0 Then
      laTeam = Regex.Split(lstrTeam, "</member>", RegexOptions.IgnoreCase)
      For lngLoop = 0 To laTeam.Length - 1
        If laTeam(lngLoop).Trim <> "" Then 'is a member
          lstrRole = GetItemData(laTeam(lngLoop), "<role>")
          ' A team member with no role is skipped. Members are added under the contact's Surname,
          ' as returned by clsContact.ProcessXML.
          If lstrRole <> "" Then
            lintRoleID = LookForRoleType(lstrRole)
            lstrContact = GetItemData(laTeam(lngLoop), "<contact>")
            lobjContact = New clsContact
            If Not lobjContact.ProcessXML(lstrContact, pintOverride) Then
              ProcessXML = False
              lobjContact = Nothing
              Exit For
            End If
            AddTeamMember(lobjContact.Surname, lobjContact.ContactID, lstrRole, lintRoleID)
            lobjContact = Nothing
          End If
        End If
      Next
    End If

    If ProcessXML Then
      If lstrGroups <> "" Then
        mcGroups.ProcessXML(lstrGroups, "MEETING")
      End If

      ' The second save writes the imported items, team and groups. Those rows are keyed by the
      ' MeetingID chosen in the first save.
      ProcessXML = SaveRecord()
    End If

    ' Files are saved only after both saves succeed, so SourceID holds the final MeetingID.
    If ProcessXML Then
      If lstrFiles.Length <> 0 Then
        laItems = Regex.Split(lstrFiles, "</file>", RegexOptions.IgnoreCase)
        For lngLoop = 0 To laItems.Length - 1
          If laItems(lngLoop).Trim <> "" Then 'is an item
            lobjFile = New clsFile
            ' Each file's result replaces ProcessXML, so the value returned reflects the files
            ' loop.
            ProcessXML = lobjFile.ProcessXML(laItems(lngLoop), pintOverride)
            If lobjFile.Filename <> "" Then
              'Save the file:
              lobjFile.SourceIDType = "MEETING"
              lobjFile.SourceID = MeetingID

              If Not lobjFile.SaveRecord("CURRENT") Then ProcessXML = False : Exit For
            End If
            lobjFile = Nothing
          End If
        Next
      End If
    End If
  End Function
End Class
