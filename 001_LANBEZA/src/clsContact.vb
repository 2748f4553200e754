' Holds one row of the Contacts table and moves it between the SQLite database, XML files and the
' conflict dialogs. LoadRecord fills the fields, then appends meeting activity, the contact image,
' attached file stubs and groupings. SaveRecord runs CheckForExistingRecord when ContactID is 0,
' then inserts or updates, and rewrites the image and groupings under the final ContactID.
' ContactXML and XML write the same element names, by hand and through an XmlWriter, and
' ProcessXML reads those names back and saves through SaveRecord. The constructor creates the
' lists, grouping and sync objects that every load, save and export path uses without null checks.
Imports System.Xml

Public Class clsContact
    ''' <summary>
    ''' ID of the same-named contact found by CheckForExistingRecord; SaveRecord adopts it as
    ''' ContactID for the replace (1) and update (2) outcomes.
    ''' </summary>
    Private mlngCheckID As Integer
    Private mlngContactID As Integer
    Private mstrSurname As String = ""
    Private mstrFirstName As String = ""
    Private mstrAddress1 As String = ""
    Private mstrAddress2 As String = ""
    Private mstrSuburb As String = ""
    Private mstrState As String = ""
    Private mstrPostcode As String = ""
    Private mstrPhone As String = ""
    Private mstrMobile As String = ""
    Private mstrEmail As String = ""
    Private mstrPreferredRole As String = ""
    Private mblnActive As Boolean
    Private mstrNotes As String = ""
    ''' <summary>
    ''' Created in New and never cleared by LoadRecord, which appends to the files and activity
    ''' lists, so a second LoadRecord on the same instance adds its rows after the first ones.
    ''' </summary>
    Private maFiles As List(Of clsFile)
    Private maPerformed As List(Of clsPerformed)
    Private maResources As List(Of clsResource)
    Private maActivity As List(Of clsActivity)
    Private mcGroups As clsGrouping
    Private mcSync As clsSync
    ''' <summary>
    ''' An ID other than 0 makes the exporters write an image block; on save, a FileData of Nothing
    ''' means the stored image rows are deleted and none is written.
    ''' </summary>
    Private mcImage As New clsFile

    Public Property Grouping() As clsGrouping
        Get
            Return mcGroups
        End Get
        Set(ByVal value As clsGrouping)
            mcGroups = value
        End Set
    End Property
    Public Property ContactID As Integer
        Get
            ContactID = mlngContactID
        End Get
        Set(ByVal value As Integer)
            mlngContactID = value
        End Set
    End Property
    Public Property Surname As String
        Get
            Surname = mstrSurname
        End Get
        Set(ByVal value As String)
            mstrSurname = value
        End Set
    End Property
    Public Property FirstName As String
        Get
            FirstName = mstrFirstName
        End Get
        Set(ByVal value As String)
            mstrFirstName = value
        End Set
    End Property
    Public Property Address1 As String
        Get
            Address1 = mstrAddress1
        End Get
        Set(ByVal value As String)
            mstrAddress1 = value
        End Set
    End Property
    Public Property Address2 As String
        Get
            Address2 = mstrAddress2
        End Get
        Set(ByVal value As String)
            mstrAddress2 = value
        End Set
    End Property
    Public Property Suburb As String
        Get
            Suburb = mstrSuburb
        End Get
        Set(ByVal value As String)
            mstrSuburb = value
        End Set
    End Property
    Public Property State As String
        Get
            State = mstrState
        End Get
        Set(ByVal value As String)
            mstrState = value
        End Set
    End Property
    Public Property Postcode As String
        Get
            Postcode = mstrPostcode
        End Get
        Set(ByVal value As String)
            mstrPostcode = value
        End Set
    End Property
    Public Property Phone As String
        Get
            Phone = mstrPhone
        End Get
        Set(ByVal value As String)
            mstrPhone = value
        End Set
    End Property
    Public Property Mobile As String
        Get
            Mobile = mstrMobile
        End Get
        Set(ByVal value As String)
            mstrMobile = value
        End Set
    End Property
    Public Property Email As String
        Get
            Email = mstrEmail
        End Get
        Set(ByVal value As String)
            mstrEmail = value
        End Set
    End Property
    Public Property PreferredRole As String
        Get
            PreferredRole = mstrPreferredRole
        End Get
        Set(ByVal value As String)
            mstrPreferredRole = value
        End Set
    End Property
    Public Property Active As Boolean
        Get
            Active = mblnActive
        End Get
        Set(ByVal value As Boolean)
            mblnActive = value
        End Set
    End Property
    Public Property Notes As String
        Get
            Notes = mstrNotes
        End Get
        Set(ByVal value As String)
            mstrNotes = value
        End Set
    End Property
    Public ReadOnly Property DisplayName As String
        Get
            ' The INI setting is read on every get: with a setting starting "Surname", Surname
            ' "Smith" and FirstName "Ann" give "Smith, Ann"; any other setting gives "Ann Smith".
            If INIFile.ContactListNameDisplay.StartsWith("Surname") Then
                DisplayName = Surname & ", " & FirstName
            Else
                DisplayName = FirstName & " " & Surname
            End If
        End Get
    End Property
    Public Property Activity() As List(Of clsActivity)
        Get
            Return maActivity
        End Get
        Set(ByVal value As List(Of clsActivity))
            maActivity = value
        End Set
    End Property
    Public Property Resources() As List(Of clsResource)
        Get
            Return maResources
        End Get
        Set(ByVal value As List(Of clsResource))
            maResources = value
        End Set
    End Property
    Public Property PerformedList() As List(Of clsPerformed)
        Get
            Return maPerformed
        End Get
        Set(ByVal value As List(Of clsPerformed))
            maPerformed = value
        End Set
    End Property
    Public Property Files() As List(Of clsFile)
        Get
            Return maFiles
        End Get
        Set(ByVal value As List(Of clsFile))
            maFiles = value
        End Set
    End Property
    Public Property ContactImage() As clsFile
        Get
            Return mcImage
        End Get
        Set(ByVal value As clsFile)
            mcImage = value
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
    ''' The new file row takes the current ContactID as its SourceID, so the contact must already be
    ''' saved or the file is tied to ID 0; the result is the file's own SaveRecord result.
    ''' </summary>
    Public Function AddFile(ByVal pstrFilename As String) As Boolean
        With New clsFile
            .SourceIDType = "CONTACT"
            .SourceID = ContactID
            AddFile = .SaveRecord(pstrFilename)
        End With
    End Function

    ''' <summary>
    ''' Hand-written counterpart of XML, using the same element names so ProcessXML can read either
    ''' output back; every value goes through XMLFix before it is placed between tags.
    ''' </summary>
    Public Sub ContactXML(ByVal outfile As System.IO.StreamWriter, ByVal pblnIncludeFiles As Boolean)
        outfile.WriteLine("<contact>")
        outfile.WriteLine("<name>" & XMLFix(Surname) & "</name>")
        outfile.WriteLine("<firstName>" & XMLFix(FirstName) & "</firstName>")
        outfile.WriteLine("<address>" & XMLFix(Address1) & "</address>")
        outfile.WriteLine("<address2>" & XMLFix(Address2) & "</address2>")
        outfile.WriteLine("<suburb>" & XMLFix(Suburb) & "</suburb>")
        outfile.WriteLine("<state>" & XMLFix(State) & "</state>")
        outfile.WriteLine("<postcode>" & XMLFix(Postcode) & "</postcode>")
        outfile.WriteLine("<phone>" & XMLFix(Phone) & "</phone>")
        outfile.WriteLine("<mobile>" & XMLFix(Mobile) & "</mobile>")
        outfile.WriteLine("<email>" & XMLFix(Email) & "</email>")
        outfile.WriteLine("<preferredRole>" & XMLFix(PreferredRole) & "</preferredRole>")
        ' Each newline in the notes becomes a close/open pair, so "a" newline "b" is written as
        ' <line>a</line>, a newline, then <line>b</line>; ProcessXML strips these tags again.
        Dim s As String = "<line>" & XMLFix(ExtraTrim(Notes)).Replace(Environment.NewLine, "</line>" & Environment.NewLine & "<line>") & "</line>"
        outfile.WriteLine("<info>" & s & "</info>")
        ' Active is written as -1 or 0, the same values SaveRecord stores and ProcessXML turns
        ' back into a Boolean with CBool.
        outfile.WriteLine("<active>" & CStr(IIf(Active, "-1", "0")) & "</active>")
        ' Only an image that was loaded from the Files table has a nonzero ID, so a contact
        ' without a stored image gets no image element.
        If mcImage.ID <> 0 Then
            outfile.WriteLine("<image>")
            mcImage.FileXML(outfile)
            outfile.WriteLine("</image>")
        End If
        ' Sync and grouping fragments come from their own objects, which New creates, so these
        ' calls need no null checks.
        outfile.Write(SyncData.SyncXML)
        outfile.Write(mcGroups.GroupXML)
        If pblnIncludeFiles Then
            If Files.Count > 0 Then
                outfile.WriteLine("<files>")
                For Each pfileitem As clsFile In Files
                    ' LoadRecord fills only ID and Filename for attached files, so each file is
                    ' reloaded by ID with the flag True just before it is written and disposed
                    ' straight after, keeping one file's data in hand at a time.
                    pfileitem.LoadRecord(pfileitem.ID, True)
                    pfileitem.FileXML(outfile)
                    pfileitem.Dispose()
                Next
                outfile.WriteLine("</files>")
            End If
        End If
        outfile.WriteLine("</contact>")
    End Sub
    ''' <summary>
    ''' Same element layout as ContactXML, but the XmlWriter escapes the text itself, so no XMLFix
    ''' call is needed.
    ''' </summary>
    Public Sub XML(ByVal xwriter As XmlWriter, ByVal pblnIncludeFiles As Boolean)
        Dim lintCount As Integer
        Dim sArray() As String

        xwriter.WriteStartElement("contact")
        xwriter.WriteElementString("name", Surname)
        xwriter.WriteElementString("firstName", FirstName)
        xwriter.WriteElementString("address", Address1)
        xwriter.WriteElementString("address2", Address2)
        xwriter.WriteElementString("suburb", Suburb)
        xwriter.WriteElementString("state", State)
        xwriter.WriteElementString("postcode", Postcode)
        xwriter.WriteElementString("phone", Phone)
        xwriter.WriteElementString("mobile", Mobile)
        xwriter.WriteElementString("email", Email)
        xwriter.WriteElementString("preferredRole", PreferredRole)
        xwriter.WriteStartElement("info")
        ' Environment.NewLine contains no regex metacharacters, so the split is literal: notes "a"
        ' newline "b" yield two line elements inside info.
        sArray = Text.RegularExpressions.Regex.Split(ExtraTrim(Notes), Environment.NewLine)
        For lintCount = 0 To sArray.Length - 1
            xwriter.WriteElementString("line", sArray(lintCount))
        Next
        xwriter.WriteEndElement()
        ' IIf returns an Object, so ToString gives the text "-1" or "0".
        xwriter.WriteElementString("active", IIf(Active, "-1", "0").ToString)
        If mcImage.ID <> 0 Then
            xwriter.WriteStartElement("image")
            mcImage.XML(xwriter)
            xwriter.WriteEndElement()
        End If
        SyncData.XML(xwriter)
        mcGroups.XML(xwriter)
        If pblnIncludeFiles Then
            If Files.Count > 0 Then
                xwriter.WriteStartElement("files")
                For Each pfileitem As clsFile In Files
                    pfileitem.LoadRecord(pfileitem.ID, True)
                    pfileitem.XML(xwriter)
                    pfileitem.Dispose()
                Next
                xwriter.WriteEndElement()
            End If
        End If
        xwriter.WriteEndElement()
    End Sub
    Public ReadOnly Property KeyInformation() As String
        Get
            KeyInformation = "Name: " & FirstName & " " & Surname & Environment.NewLine _
                & "Address: " & Address1 & " " & Address2 & " " & Suburb & " " & State & " " & Postcode & Environment.NewLine _
                & "Phone: " & Phone & Environment.NewLine _
                & "Mobile: " & Mobile & Environment.NewLine _
                & "Email: " & Email & Environment.NewLine _
                & "Preferred Role: " & PreferredRole
        End Get
    End Property
    ''' <summary>
    ''' Returns True only when a Contacts row with this ID exists; ContactID is set and the
    ''' activity, image, file and group queries run even when no row is found.
    ''' </summary>
    Public Overridable Function LoadRecord(ByVal plngContactID As Integer) As Boolean
        Dim rsData As SQLite.SQLiteDataReader
        Dim strSQL As String

        LoadRecord = False

        strSQL = "select * from Contacts where ID = " & plngContactID.ToString
        ContactID = plngContactID

        rsData = DBDataReader(strSQL, False)
        While rsData.Read
            Surname = rsData("Surname").ToString
            FirstName = rsData!FirstName.ToString
            Address1 = rsData!Address1.ToString
            Address2 = rsData!Address2.ToString
            Suburb = rsData!Suburb.ToString
            State = rsData!State.ToString
            Postcode = rsData!Postcode.ToString
            Phone = rsData!Phone.ToString
            Mobile = rsData!Mobile.ToString
            Email = rsData!Email.ToString
            PreferredRole = rsData!PreferredRole.ToString
            ' The stored -1/0 flag goes through CBool, so any nonzero value loads as active.
            Active = IIf(CBool(rsData!Active), True, False)
            Notes = rsData!Info.ToString
            ' The sync object reads its own columns from the same row while the reader is still
            ' positioned on it.
            SyncData.LoadSyncData(rsData)
            LoadRecord = True
        End While
        rsData.Close()

        ' Activity is listed newest meeting first; the left join to RoleTypes gives an empty role
        ' text when the role has no description row.
        rsData = DBDataReader("select MeetingTeam.MeetingID, Meetings.MeetingDate, RoleTypes.Description from MeetingTeam left join Meetings on MeetingTeam.[MeetingID] = Meetings.ID left join RoleTypes on MeetingTeam.RoleID = RoleTypes.ID where ContactID = " & ContactID & " order by MeetingDate desc", False)
        While rsData.Read
            Dim pitem As New clsActivity
            pitem.MeetingID = rsData("MeetingID")
            pitem.ActivityDate = Convert.ToDateTime(rsData("MeetingDate"))
            pitem.Role = rsData("Description").ToString
            maActivity.Add(pitem)
            pitem = Nothing
        End While
        rsData.Close()
        ' A fresh clsFile replaces any earlier image; if several CONTACT_IMAGE rows exist, each is
        ' loaded into the same object in turn, so the last row read is what remains.
        strSQL = "select ID from Files where SourceIDType='CONTACT_IMAGE' and SourceID=" & ContactID
        mcImage = New clsFile
        rsData = DBDataReader(strSQL, False)
        While rsData.Read
            mcImage.LoadRecord(rsData!ID, True)
        End While
        rsData.Close()
        ' Only ID and Filename are kept here; the exporters load each file's full record when they
        ' write it.
        rsData = DBDataReader("select ID, FileName from Files where SourceIDType='CONTACT' and SourceID=" & ContactID, False)
        While rsData.Read
            Dim pfile As New clsFile
            pfile.ID = rsData!ID
            pfile.Filename = rsData!Filename.ToString
            Files.Add(pfile)
            pfile = Nothing
        End While
        rsData.Close()
        rsData = Nothing

        ' Groupings are keyed by the record type "CONTACT" and the requested ID, matching what
        ' SaveRecord writes.
        mcGroups.LoadRecords("CONTACT", plngContactID)
    End Function
    Public Function SaveRecord() As Boolean
        ' An override of 0 lets CheckForExistingRecord show the conflict dialog, or apply a
        ' remembered choice, when a same-named contact exists.
        SaveRecord = SaveRecord(0)
    End Function
    ''' <summary>
    ''' pintOverride uses the same codes CheckForExistingRecord returns: -1 aborts and returns
    ''' False, 1 adopts the existing ID and returns True without writing anything, 2 adopts the
    ''' existing ID and falls through to the update, and 0 or 3 leave ContactID at 0 so a new row is
    ''' inserted.
    ''' </summary>
    Public Function SaveRecord(ByVal pintOverride As Integer) As Boolean
        Dim strSQL As String

        SaveRecord = False

        ' The duplicate check runs only for unsaved contacts; a contact that already has an ID is
        ' always updated in place.
        If ContactID = 0 Then
            Select Case CheckForExistingRecord(pintOverride)
                Case -1
                    Exit Function
                Case 1
                    ContactID = mlngCheckID
                    SaveRecord = True
                    Exit Function
                Case 2
                    ContactID = mlngCheckID
                Case 3
            End Select
        End If

        ' Each text value has its single quotes doubled inside the SQL literal, so O'Brien is
        ' stored from 'O''Brien'; the sync object adds its own column names and values to both
        ' statements.
        If ContactID = 0 Then
            ' New Record
            strSQL = "insert into Contacts (Surname, FirstName, Address1, Address2, Suburb, State, Postcode, Phone, Mobile, Email, PreferredRole, Active, Info" & SyncData.SaveNewRecordHeader _
                & ") values ('" & Surname.Replace("'", "''") & "', '" & FirstName.Replace("'", "''") & "', '" & Address1.Replace("'", "''") & "', '" & Address2.Replace("'", "''") & "', '" & Suburb.Replace("'", "''") & "', '" & State.Replace("'", "''") & "', '" & Postcode.Replace("'", "''") & "', '" & Phone.Replace("'", "''") & "', '" & Mobile.Replace("'", "''") & "', '" & Email.Replace("'", "''") & "', '" & PreferredRole.Replace("'", "''") & "', " & CStr(IIf(Active, "-1", "0")) & ", '" & Notes.Replace("'", "''") & "'" _
                & SyncData.SaveNewRecordData(IDTypes.Contact) & ")"
        Else
            ' Update existing record
            strSQL = "update Contacts set Surname = '" & Surname.Replace("'", "''") & "', FirstName = '" & FirstName.Replace("'", "''") & "', Address1 = '" & Address1.Replace("'", "''") & "', Address2 = '" & Address2.Replace("'", "''") & "', Suburb = '" & Suburb.Replace("'", "''") & "', State = '" & State.Replace("'", "''") & "', Postcode = '" & Postcode.Replace("'", "''") & "', Phone = '" & Phone.Replace("'", "''") & "', Mobile = '" & Mobile.Replace("'", "''") & "', Email = '" & Email.Replace("'", "''") & "', PreferredRole = '" & PreferredRole.Replace("'", "''") & "', Active = " & CStr(IIf(Active, "-1", "0")) & ", Info = '" & Notes.Replace("'", "''") & "' " _
                & SyncData.SaveExistingRecord(IDTypes.Contact) _
                & "where ID = " & ContactID.ToString
        End If
        DBExecute(strSQL)
        ' GetIdentity runs straight after the insert, so the image and groupings below are keyed
        ' to the new row rather than to 0.
        If ContactID = 0 Then ContactID = GetIdentity()
        ' Existing image rows are deleted in both branches; only an image whose FileData is set is
        ' written back, so an image without FileData in memory is removed from the database by a
        ' save.
        If mcImage.FileData IsNot Nothing Then
            strSQL = "delete from Files where SourceID = " & ContactID & " and SourceIDType = 'CONTACT_IMAGE'"
            DBExecute(strSQL)
            mcImage.SourceID = ContactID
            mcImage.SourceIDType = "CONTACT_IMAGE"
            mcImage.SaveRecord("CURRENT")
        Else
            strSQL = "delete from Files where SourceID = " & ContactID & " and SourceIDType = 'CONTACT_IMAGE'"
            DBExecute(strSQL)
        End If

        ' Groupings are saved last, once ContactID holds its final value.
        mcGroups.RecordType = "CONTACT"
        mcGroups.RecordID = ContactID
        mcGroups.SaveRecords()

        SaveRecord = True
    End Function
    ''' <summary>
    ''' strResponse starts as Yes, so with pblnSilent both prompts are skipped and the delete goes
    ''' ahead even when references exist; answering No to either prompt returns False with nothing
    ''' deleted.
    ''' </summary>
    Public Function DeleteRecord(ByVal plngContactID As Integer, ByVal pblnSilent As Boolean) As Boolean
        Dim strResponse As DialogResult = DialogResult.Yes
        Dim rsTemp As SQLite.SQLiteDataReader, strSQL As String
        Dim lblnOpen As Boolean, lblnResources As Boolean, lblnRoster As Boolean

        DeleteRecord = False
        Dim msg As String = ""

        If pblnSilent = False Then
            strResponse = MessageBox.Show("Are you sure you want to delete this contact?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            If strResponse = DialogResult.No Then Exit Function
        End If

        ' Each reference check only needs to know whether any row exists, so a single Read decides
        ' the flag.
        rsTemp = DBDataReader("select * from MeetingTeam where ContactID = " & plngContactID, False)
        If rsTemp.Read Then
            lblnOpen = True
            rsTemp.Close()
        End If
        rsTemp = DBDataReader("select * from ResourceUsers where ContactID = " & plngContactID, False)
        If rsTemp.Read Then
            lblnResources = True
            rsTemp.Close()
        End If
        ' Only roster entries dated today or later count towards the warning, while the delete
        ' below removes every roster entry for the contact whatever its date.
        rsTemp = DBDataReader("select * from RosterItems where MeetingDate >= date('" & Now.ToString("yyyy-MM-dd") & "') and ContactID = " & plngContactID, False)
        If rsTemp.Read Then
            lblnRoster = True
            rsTemp.Close()
        End If

        msg = "The contact you are deleing is being referenced in other parts of the system:" & Environment.NewLine
        If lblnOpen Then msg = msg & "- as a member of meeting teams." & Environment.NewLine
        If lblnResources Then msg = msg & "- as having some resources." & Environment.NewLine
        If lblnRoster Then msg = msg & "- included on a roster." & Environment.NewLine
        msg &= "Deleting this contact will also remove all these references."

        ' The second prompt appears only when at least one reference was found, so a contact with
        ' no references is deleted after the first confirmation alone.
        If lblnOpen Or lblnResources Or lblnRoster Then
            If pblnSilent = False Then
                strResponse = MessageBox.Show(msg & Environment.NewLine & Environment.NewLine & "Do you want to continue?", "Delete References", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            End If
        End If
        If strResponse = DialogResult.Yes Then
            ' Sync data is cleared first, then the meeting team, resource, roster, file (both
            ' CONTACT and CONTACT_IMAGE) and group rows, and the Contacts row itself last.
            SyncData.DeleteRecord(plngContactID, IDTypes.Contact)
            strSQL = "delete from MeetingTeam where ContactID=" & plngContactID
            DBExecute(strSQL)
            strSQL = "delete from ResourceUsers where ContactID=" & plngContactID
            DBExecute(strSQL)
            strSQL = "delete from RosterItems where ContactID=" & plngContactID
            DBExecute(strSQL)
            strSQL = "delete from Files where SourceIDType in ('CONTACT', 'CONTACT_IMAGE') and SourceID = " & plngContactID
            DBExecute(strSQL)
            strSQL = "DELETE FROM GroupItems WHERE [Type]='CONTACT' and ItemID=" & plngContactID
            DBExecute(strSQL)
            strSQL = "DELETE FROM Contacts WHERE ID=" & plngContactID
            DBExecute(strSQL)

            DeleteRecord = True
        End If
        rsTemp = Nothing
    End Function
    Private Function CheckForExistingRecord() As Integer
        ' An override of 0 lets the user choose through a dialog.
        CheckForExistingRecord = CheckForExistingRecord(0)
    End Function
    ''' <summary>
    ''' Matches on surname and first name, trimmed and lower-cased on both sides, so " smith " finds
    ''' "Smith"; a return of -1 from a dialog is treated by SaveRecord as a cancel.
    ''' </summary>
    Private Function CheckForExistingRecord(ByVal pintOverride As Integer) As Integer
        ' 0 = No Record
        ' 1 = User says Replace
        ' 2 = User says Update
        ' 3 = User says Allow Duplication

        Dim strSQL As String, rsTemp As SQLite.SQLiteDataReader, lintCount As Integer
        Dim pobjExisting As clsContact
        CheckForExistingRecord = 0
        strSQL = "select ID, FirstName as [First Name], Surname, Phone, Mobile, Email, PreferredRole as [Preferred Role] from Contacts where trim(lower(Surname)) = '" _
            & Surname.Trim.ToLower.Replace("'", "''") & "' and trim(lower(FirstName)) = '" & FirstName.Trim.ToLower.Replace("'", "''") & "'"

        ' The matches are counted in one pass, then the same query is run again so the first match
        ' can be read for the single-conflict case.
        rsTemp = DBDataReader(strSQL, False)
        While rsTemp.Read
            lintCount += 1
        End While
        rsTemp.Close()

        rsTemp = DBDataReader(strSQL, False)
        If rsTemp.Read Then
            ' For one match, a remembered choice wins over both the dialog and pintOverride
            ' because it is checked last; ticking remember in the dialog stores the choice
            ' globally so later single conflicts skip the dialog.
            If lintCount = 1 Then
                ' Single Conflict
                If pintOverride = 0 And gblnRememberChoice = False Then
                    ' Show Dialog and get choice
                    pobjExisting = New clsContact
                    mlngCheckID = rsTemp!ID
                    ' The existing contact is loaded in full so its KeyInformation can be shown
                    ' beside this contact's details.
                    pobjExisting.LoadRecord(mlngCheckID)

                    Using pfrm As New frmDataConflict
                        pfrm.Section = ListTypes.ContactList
                        pfrm.ExistingItem = pobjExisting.KeyInformation
                        pfrm.NewItem = Me.KeyInformation
                        pfrm.ShowDialog()
                        CheckForExistingRecord = pfrm.ReturnValue
                        If pfrm.RememberChoice Then
                            gblnRememberChoice = True
                            gintRememberedChoice = CheckForExistingRecord
                        End If
                    End Using
                    pobjExisting = Nothing
                End If
                If pintOverride > 0 And gblnRememberChoice = False Then
                    mlngCheckID = rsTemp!ID
                    CheckForExistingRecord = pintOverride
                End If
                If gblnRememberChoice Then
                    mlngCheckID = rsTemp!ID
                    CheckForExistingRecord = gintRememberedChoice
                End If
            ElseIf lintCount > 1 Then
                ' Multiple Conflict!
                If pintOverride = 0 Then
                    rsTemp.Close()

                    Using pfrm As New frmDataConflictMulti
                        pfrm.Section = ListTypes.ContactList
                        pfrm.NewItem = Me.KeyInformation
                        pfrm.ExistingItemQuery = strSQL
                        pfrm.ShowDialog()
                        CheckForExistingRecord = pfrm.ReturnValue
                        mlngCheckID = pfrm.ReturnID
                    End Using
                Else
                    ' With an override and several matches, the override code is returned as given
                    ' and no match ID is picked.
                    CheckForExistingRecord = pintOverride
                End If
            End If
        End If
        rsTemp.Close()
        rsTemp = Nothing
    End Function
    ''' <summary>
    ''' Creates every collaborator that the load, save and XML methods use directly; mcImage is
    ''' already created where it is declared.
    ''' </summary>
    Public Sub New()
        maFiles = New List(Of clsFile)
        maPerformed = New List(Of clsPerformed)
        maResources = New List(Of clsResource)
        maActivity = New List(Of clsActivity)
        mcGroups = New clsGrouping
        mcSync = New clsSync
    End Sub
    ''' <summary>
    ''' Rebuilds the performed list from scratch; when ContactID is 0 nothing runs and any earlier
    ''' list is kept.
    ''' </summary>
    Public Sub GetPerformedData()
        Dim strSQL As String, rsTemp As SQLite.SQLiteDataReader

        If ContactID <> 0 Then
            ' Selects meeting items of type 1 with a nonzero SongID from meetings where the
            ' contact is on the team, grouped by song and by the contact's role description,
            ' keeping the latest meeting date; the same song can therefore appear once per role
            ' the contact held.
            strSQL = "select SongID, RoleTypes.[Description] as RoleDescription, max(Meetings.MeetingDate) as LastPerformed from MeetingItems left join Meetings on MeetingItems.MeetingID = Meetings.ID left join MeetingTeam on MeetingItems.MeetingID = MeetingTeam.MeetingID and MeetingTeam.ContactID = " & ContactID & " left join RoleTypes on MeetingTeam.RoleID = RoleTypes.ID where MeetingItems.ItemTypeID = 1 and not SongID is NULL and SongID<>0 and MeetingItems.MeetingID in (select distinct MeetingID from MeetingTeam where ContactID=" & ContactID & ") group by SongID, RoleTypes.[Description] "

            maPerformed = Nothing
            maPerformed = New List(Of clsPerformed)

            rsTemp = DBDataReader(strSQL, False)
            While rsTemp.Read
                Dim pobjItem As New clsPerformed
                pobjItem.SongID = rsTemp("SongID")
                pobjItem.RoleType = rsTemp("RoleDescription").ToString
                pobjItem.LastPerformed = Convert.ToDateTime(rsTemp("LastPerformed"))
                maPerformed.Add(pobjItem)
            End While
            rsTemp.Close()
            rsTemp = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the resource list from the distinct resource IDs linked to this contact, loading
    ''' each resource with its own LoadRecord call, so a list of N IDs costs N further queries.
    ''' </summary>
    Public Sub GetResourcesData()
        Dim strSQL As String, rsTemp As SQLite.SQLiteDataReader

        If ContactID <> 0 Then
            strSQL = "select distinct ResourceID from ResourceUsers where ContactID=" & ContactID

            maResources = Nothing
            maResources = New List(Of clsResource)

            rsTemp = DBDataReader(strSQL, False)
            While rsTemp.Read
                Dim pobjResource As New clsResource
                pobjResource.LoadRecord(rsTemp("ResourceID"))
                maResources.Add(pobjResource)
                pobjResource = Nothing
            End While
            rsTemp.Close()
            rsTemp = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Returns False and saves nothing when the name element is empty; otherwise every field is
    ''' passed through LeftStr with a per-field limit, such as 150 for names and 5 for postcode,
    ''' before SaveRecord runs with the given override.
    ''' </summary>
    Public Function ProcessXML(ByVal pstrData As String, ByVal pintOverride As Integer) As Boolean
        Dim pobjFile As clsFile
        Dim sArray() As String
        Dim strFiles As String
        Dim strGroups As String
        Dim strImage As String
        Dim lintCount As Integer
        Dim strInfo As String

        Surname = LeftStr(GetItemData(pstrData, "<name>"), 150)
        FirstName = LeftStr(GetItemData(pstrData, "<firstName>"), 150)

        If Surname <> "" Then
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
            strInfo = GetItemData(pstrData, "<info>")
            ' Removes the line wrappers ContactXML and XML produce, including both empty forms, so
            ' the newlines between them survive and the notes come back as multi-line text.
            If strInfo.Contains("<line") Then
                strInfo = strInfo.Replace("<line>", "")
                strInfo = strInfo.Replace("</line>", "")
                strInfo = strInfo.Replace("<line/>", "")
                strInfo = strInfo.Replace("<line />", "")
            End If
            Notes = ExtraTrim(strInfo)
            ' CBool turns the exported "-1" or "0" into True or False.
            Active = CBool(GetItemData(pstrData, "<active>"))
            SyncData.ProcessXML(pstrData)
            ' Groups are parsed into the grouping object before the save, and SaveRecord then
            ' stores them under the final ContactID.
            If strGroups.Length > 0 Then Grouping.ProcessXML(strGroups, "CONTACT")

            If SaveRecord(pintOverride) = False Then
                ProcessXML = False
            Else
                ProcessXML = True
            End If

            ' Image and attached files are processed only after the contact has been saved,
            ' because each file row needs the final ContactID.
            If ProcessXML Then
                If strImage.Length <> 0 Then
                    ' Splitting on the closing image tag, case-insensitively, leaves the file XML
                    ' in the first piece; a blank first piece means no image is added.
                    sArray = Text.RegularExpressions.Regex.Split(strImage, "</image>", Text.RegularExpressions.RegexOptions.IgnoreCase)

                    If sArray(0).Trim <> "" Then
                        pobjFile = New clsFile

                        ProcessXML = pobjFile.ProcessXML(sArray(0), pintOverride)

                        ' A file whose parsed Filename is empty is skipped without being saved.
                        If pobjFile.Filename <> "" Then
                            pobjFile.SourceIDType = "CONTACT_IMAGE"
                            pobjFile.SourceID = ContactID
                            If pobjFile.SaveRecord("CURRENT") = False Then
                                ProcessXML = False
                            End If
                        End If

                        pobjFile = Nothing
                    End If
                End If

                If strFiles.Length <> 0 Then
                    ' Each piece before a closing file tag is one file; the return value is
                    ' overwritten by every file parsed, so it ends as the last file's result
                    ' unless a save fails, which stops the loop and returns False.
                    sArray = Text.RegularExpressions.Regex.Split(strFiles, "</file>", Text.RegularExpressions.RegexOptions.IgnoreCase)

                    For lintCount = 0 To sArray.Length - 1
                        If sArray(lintCount).Trim <> "" Then

                            pobjFile = New clsFile

                            ProcessXML = pobjFile.ProcessXML(sArray(lintCount), pintOverride)

                            If pobjFile.Filename <> "" Then
                                pobjFile.SourceIDType = "CONTACT"
                                pobjFile.SourceID = ContactID
                                If pobjFile.SaveRecord("CURRENT") = False Then
                                    ProcessXML = False
                                    Exit For
                                End If
                            End If

                            pobjFile = Nothing
                        End If
                    Next
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Passes 0 as the roster ID.
    ''' </summary>
    Public Function CompileIndividualRoster(ByVal pdteStartDate As Date, ByVal pdteEndDate As Date) As String
        CompileIndividualRoster = CompileIndividualRoster(pdteStartDate, pdteEndDate, 0)
    End Function
    ''' <summary>
    ''' Returns one line per matching roster item, with three spaces, the date in gsDateFormat, the
    ''' meeting type, three spaces, then the role, or an empty string when nothing matches.
    ''' </summary>
    Public Function CompileIndividualRoster(ByVal pdteStartDate As Date, ByVal pdteEndDate As Date, ByVal pintRosterID As Integer) As String
        Dim strOutput As String = ""

        ' Includes items assigned to the contact directly or to any group title the contact
        ' belongs to; SQL between makes both the start and end dates inclusive, and rows are
        ' sorted by date, then by meeting type.
        Dim rsData As SQLite.SQLiteDataReader = DBDataReader("select RosterItems.ID, MeetingDate, MeetingTypeID, MeetingTypes.[Description] as MeetingTypeName, RoleID, RoleTypes.[Description] as RoleName, GroupTitle from RosterItems left join MeetingTypes on RosterItems.MeetingTypeID = MeetingTypes.ID left join RoleTypes on RosterItems.RoleID = RoleTypes.ID where (ContactID = " & ContactID & " or GroupTitle in (select GroupTitle from GroupItems where [Type] = 'CONTACT' and ItemID = " & ContactID & ")) and MeetingDate between date('" & pdteStartDate.ToString("yyyy-MM-dd") & "') and date('" & pdteEndDate.ToString("yyyy-MM-dd") & "') order by MeetingDate, MeetingTypeID", False)
        While rsData.Read
            strOutput &= "   " & Convert.ToDateTime(rsData!MeetingDate).ToString(gsDateFormat) & " " & rsData!MeetingTypeName.ToString & "   " & rsData!RoleName.ToString & Environment.NewLine
        End While
        rsData.Close()
        rsData = Nothing

        CompileIndividualRoster = strOutput
    End Function
End Class
