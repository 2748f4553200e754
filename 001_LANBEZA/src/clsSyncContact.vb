' Moves contacts between the _sync_Contacts tables and the XML received during synchronisation,
' adding a group list to clsContact. ProcessXML fills the inherited fields from the XML text and
' lets SyncData and the group list parse their own parts. It then calls SaveRecord to insert or
' update the row by SyncID, and afterwards rebuilds the contact's rows in _sync_Files. The two
' LoadRecord overloads read a contact back by sync ID or by numeric ID, together with its files
' and groups. ContactID, set by the loads and by SaveRecord, is the key that links the contact row
' to its files and groups.
Imports System.Text.RegularExpressions

Public Class clsSyncContact
  Inherits clsContact

#Region "Class Variables"

  ''' <summary>
  ''' Replaced on each load or parse, so the most recent call decides which groups SaveRecord
  ''' writes.
  ''' </summary>
  Private mcGroups As clsSyncGrouping

#End Region

#Region "Contact Class Properties"

  Public Property Grouping_Sync() As clsSyncGrouping
    Get
      Grouping_Sync = mcGroups
    End Get
    Set(value As clsSyncGrouping)
      mcGroups = value
    End Set
  End Property

#End Region

#Region "Contact Class Methods"

  ''' <summary>
  ''' Loads by sync ID. If several rows match, the last one read wins. Files and groups are then
  ''' fetched by the resulting ContactID, and the files are appended to Files.
  ''' </summary>
  Public Overloads Function LoadRecord(ByVal pstrSyncID As String) As Boolean

    Dim blnData As Boolean = False
    Dim rsData As SQLite.SQLiteDataReader

    rsData = DBDataReader("select * from _sync_Contacts where SyncID = '" & Replace(pstrSyncID, "'", "''") & "'", False)
    While rsData.Read

      mcGroups = New clsSyncGrouping

      ContactID = CInt(rsData("ID"))
      Surname = rsData("Surname").ToString
      FirstName = rsData("FirstName").ToString
      Address1 = rsData("Address1").ToString
      Address2 = rsData("Address2").ToString
      Suburb = rsData("Suburb").ToString
      State = rsData("State").ToString
      Postcode = rsData("Postcode").ToString
      Phone = rsData("Phone").ToString
      Mobile = rsData("Mobile").ToString
      Email = rsData("Email").ToString
      PreferredRole = rsData("PreferredRole").ToString
      ' Active is stored as -1 or 0, and CBool turns any non-zero value into True.
      Active = IIf(CBool(rsData("Active")) = True, True, False)
      Notes = rsData("Info").ToString
      ' Passes the open reader, so the sync columns come from the same row.
      SyncData.LoadSyncData(rsData)

      blnData = True

    End While
    rsData.Close()

    ' Both plain attachments and the contact image are loaded into Files.
    rsData = DBDataReader("select ID, FileName from _sync_Files where SourceIDType in ('CONTACT', 'CONTACT_IMAGE') and SourceID=" & ContactID, False)
    While rsData.Read
      Dim cFile As New clsSyncFile
      cFile.ID = CInt(rsData("ID"))
      cFile.Filename = rsData("Filename").ToString
      Files.Add(cFile)
      cFile = Nothing
    End While
    rsData.Close()
    rsData = Nothing

    mcGroups.LoadRecords("CONTACT", ContactID)

    Return blnData

  End Function


  ''' <summary>
  ''' Loads by numeric ID. ContactID is set before the query, so the file and group lookups use
  ''' plngContactID even when no contact row exists.
  ''' </summary>
  Public Overrides Function LoadRecord(ByVal plngContactID As Integer) As Boolean

    Dim blnData As Boolean = False
    Dim rsData As SQLite.SQLiteDataReader
    Dim strSQL As String

    strSQL = "select * from _sync_Contacts where ID = " & plngContactID.ToString
    ContactID = plngContactID

    rsData = DBDataReader(strSQL, False)
    While rsData.Read

      mcGroups = New clsSyncGrouping

      Surname = rsData("Surname").ToString
      FirstName = rsData("FirstName").ToString
      Address1 = rsData("Address1").ToString
      Address2 = rsData("Address2").ToString
      Suburb = rsData("Suburb").ToString
      State = rsData("State").ToString
      Postcode = rsData("Postcode").ToString
      Phone = rsData("Phone").ToString
      Mobile = rsData("Mobile").ToString
      Email = rsData("Email").ToString
      PreferredRole = rsData("PreferredRole").ToString
      Active = IIf(CBool(rsData("Active")) = True, True, False)
      Notes = rsData("Info").ToString
      SyncData.LoadSyncData(rsData)

      blnData = True

    End While
    rsData.Close()

    rsData = DBDataReader("select ID, FileName from _sync_Files where SourceIDType in ('CONTACT', 'CONTACT_IMAGE') and SourceID=" & ContactID, False)
    While rsData.Read
      Dim cFile As New clsSyncFile
      cFile.ID = CInt(rsData("ID"))
      cFile.Filename = rsData("Filename").ToString
      Files.Add(cFile)
      cFile = Nothing
    End While
    rsData.Close()
    rsData = Nothing

    mcGroups.LoadRecords("CONTACT", plngContactID)

    Return blnData

  End Function

  ''' <summary>
  ''' Inserts or updates by SyncID, not by the current ContactID, so a contact received from another
  ''' database lands on its matching local row. If several rows share the SyncID, the last ID read
  ''' is the one updated.
  ''' </summary>
  Public Function SaveRecord() As Boolean

    SaveRecord = False
    Dim rsData As SQLite.SQLiteDataReader
    Dim strSQL As String

    strSQL = "select ID from _sync_Contacts where SyncID = '" & Replace(SyncData.SyncID, "'", "''") & "'"
    rsData = DBDataReader(strSQL, False)
    Dim intID As Integer
    Dim intRecords As Integer = 0
    While rsData.Read
      intID = CInt(rsData("ID"))
      intRecords += 1
    End While
    rsData.Close()

    If intRecords = 0 Then
      ContactID = 0
    Else
      ContactID = intID
    End If

    If ContactID = 0 Then
      ' The SyncData fragments spliced in here decide how the sync columns are written for a new
      ' row.
      strSQL = "insert into _sync_Contacts (Surname, FirstName, Address1, Address2, " & _
               "Suburb, State, Postcode, Phone, Mobile, Email, PreferredRole, Active, Info" & SyncData.SaveNewRecordHeader & ") values ('" &
                Surname.Replace("'", "''") & "', '" &
                FirstName.Replace("'", "''") & "', '" &
                Address1.Replace("'", "''") & "', '" &
                Address2.Replace("'", "''") & "', '" &
                Suburb.Replace("'", "''") & "', '" &
                State.Replace("'", "''") & "', '" &
                Postcode.Replace("'", "''") & "', '" &
                Phone.Replace("'", "''") & "', '" &
                Mobile.Replace("'", "''") & "', '" &
                Email.Replace("'", "''") & "', '" &
                PreferredRole.Replace("'", "''") & "', " &
                IIf(Active = True, "-1", "0") & ", '" &
                Notes.Replace("'", "''") & "'" & SyncData.SaveNewRecordData(IDTypes.Contact) & ")"
    Else
      ' SaveExistingRecord's fragment ends with a space, so it can sit between the Info assignment
      ' and the where clause.
      strSQL = "update _sync_Contacts set" & _
               " Surname = '" & Surname.Replace("'", "''") & "'," & _
               " FirstName = '" & FirstName.Replace("'", "''") & "'," & _
               " Address1 = '" & Address1.Replace("'", "''") & "'," & _
               " Address2 = '" & Address2.Replace("'", "''") & "'," & _
               " Suburb = '" & Suburb.Replace("'", "''") & "'," & _
               " State = '" & State.Replace("'", "''") & "'," & _
               " Postcode = '" & Postcode.Replace("'", "''") & "'," & _
               " Phone = '" & Phone.Replace("'", "''") & "'," & _
               " Mobile = '" & Mobile.Replace("'", "''") & "'," & _
               " Email = '" & Email.Replace("'", "''") & "'," & _
               " PreferredRole = '" & PreferredRole.Replace("'", "''") & "'," & _
               " Active = " & IIf(Active = True, "-1", "0") & "," & _
               " Info = '" & Notes.Replace("'", "''") & "' " & SyncData.SaveExistingRecord(IDTypes.Contact) & _
               "where ID = " & ContactID.ToString
    End If

    DBExecute(strSQL)

    ' GetIdentity must come right after the insert to return the new row's ID.
    If ContactID = 0 Then
      ContactID = GetIdentity()
    End If

    ' Groups are saved after the contact so they are tied to its final ContactID.
    mcGroups.RecordType = "CONTACT"
    mcGroups.RecordID = ContactID
    mcGroups.SaveRecords()

    SaveRecord = True

  End Function

  ''' <summary>
  ''' Builds the contact from one XML record and saves it. Surname is required: without it the
  ''' function exits before anything is saved and returns False.
  ''' </summary>
  Public Function ProcessXML(ByVal pstrData As String) As Boolean

    Dim cFile As clsSyncFile
    Dim strSplit() As String
    Dim strFiles As String
    Dim strGroups As String
    Dim strTemp As String
    Dim strImage As String
    Dim intLoop1 As Integer

    ' Each text field is cut to its column length, for example State to 4 characters and Postcode
    ' to 5.
    Surname = LeftStr(GetItemData(pstrData, "<name>"), 150)
    FirstName = LeftStr(GetItemData(pstrData, "<firstName>"), 150)
    If Surname = "" Then Exit Function

    mcGroups = New clsSyncGrouping

    strFiles = GetItemData(pstrData, "<files>")
    strGroups = GetItemData(pstrData, "<groups>")
    strImage = GetItemData(pstrData, "<image>")

    Address1 = LeftStr(GetItemData(pstrData, "<address>"), 150)
    Address2 = LeftStr(GetItemData(pstrData, "<address2>"), 150)
    Suburb = LeftStr(GetItemData(pstrData, "<suburb>"), 60)
    State = LeftStr(GetItemData(pstrData, "<state>"), 4)
    Postcode = LeftStr(GetItemData(pstrData, "<postcode>"), 5)
    Phone = LeftStr(GetItemData(pstrData, "<phone>"), 50)
    Mobile = LeftStr(GetItemData(pstrData, "<mobile>"), 50)
    Email = LeftStr(GetItemData(pstrData, "<email>"), 150)
    PreferredRole = LeftStr(GetItemData(pstrData, "<preferredRole>"), 20)
    LookForRoleType(PreferredRole)

    strTemp = GetItemData(pstrData, "<info>")
    ' Line markup in the notes is removed, so <line>a</line><line>b</line> becomes ab before
    ' ExtraTrim.
    If strTemp.Contains("<line>") Then
      strTemp = strTemp.Replace("<line>", "")
      strTemp = strTemp.Replace("</line>", "")
    End If
    Notes = ExtraTrim(strTemp)

    ' The <active> text must be convertible by CBool, such as True, False or a number.
    Active = CBool(GetItemData(pstrData, "<active>"))
    ' SyncData parses before SaveRecord, so the incoming SyncID selects the row to update and,
    ' during a sync run, the received dates are written.
    SyncData.ProcessXML(pstrData)

    If strGroups.Length > 0 Then mcGroups.ProcessXML(strGroups, "CONTACT")

    If Me.SaveRecord = False Then
      ProcessXML = False
    Else
      ProcessXML = True
    End If

    If ProcessXML = True Then

      ' Existing file rows for the contact are deleted first, so the files in the XML replace them
      ' entirely.
      DBExecute("Delete from _sync_Files where SourceIDType in ('CONTACT', 'CONTACT_IMAGE') and SourceID = " & ContactID.ToString)

      If strImage.Length <> 0 Then

        ' Only the text before the first </image> is used as the contact image.
        strSplit = Regex.Split(strImage, "</image>")

        If Not strSplit(0).Trim = "" Then

          cFile = New clsSyncFile
          ProcessXML = cFile.ProcessXML(strSplit(0))

          If cFile.Filename <> "" Then
            cFile.SourceIDType = "CONTACT_IMAGE"
            cFile.SourceID = ContactID
            If cFile.SaveRecord("CURRENT") = False Then ProcessXML = False
          End If

          cFile = Nothing

        End If

      End If

      If strFiles.Length <> 0 Then

        strSplit = Regex.Split(strFiles, "</file>")

        For intLoop1 = 0 To strSplit.Length - 1

          If Not strSplit(intLoop1).Trim = "" Then

            cFile = New clsSyncFile
            ' The return value takes each file's parse result in turn. A failed save sets it to
            ' False and stops the loop.
            ProcessXML = cFile.ProcessXML(strSplit(intLoop1))

            If cFile.Filename <> "" Then
              cFile.SourceIDType = "CONTACT"
              cFile.SourceID = ContactID
              If cFile.SaveRecord("CURRENT") = False Then
                ProcessXML = False
                Exit For
              End If
            End If

            cFile = Nothing

          End If

        Next

      End If

    End If

  End Function

#End Region

End Class
