''' <summary>
''' Represents one row of the Resources table together with its holders (contacts linked through
''' ResourceUsers), attached files, group memberships and sync fields. LoadRecord fills the fields
''' and appends the related contacts and file stubs. SaveRecord writes them back; for a new record
''' it first runs a duplicate check, which may show a conflict dialog and may switch the record to
''' an existing ID. ResourceXML and XML export the same element layout through a text writer or an
''' XmlWriter. ProcessXML reads that layout back, saving contacts first, then the resource, then its
''' files, because files need the resource's ID. The duplicate check shares the remembered user
''' choice held in gblnRememberChoice and gintRememberedChoice.
''' </summary>
Public Class clsResource

    ''' <summary>
    ''' ID of the matching row found by CheckForExistingRecord. SaveRecord copies it into
    ''' mlngResourceID when the check returns 1 or 2.
    ''' </summary>
    Private mlngCheckID As Integer

    Private mlngResourceID As Integer
    Private mintTypeID As Integer
    Private mstrDescription As String = ""
    Private mdtePurchased As Date
    Private mdblCost As Double
    Private mdteLastMaint As Date
    Private mdteNextMaint As Date
    Private mstrSerial As String = ""
    Private mintCopies As Integer
    Private mstrNotes As String = ""
    ''' <summary>
    ''' Both lists are created in New. LoadRecord appends to them without clearing, so loading twice
    ''' into one instance repeats entries.
    ''' </summary>
    Private maContacts As List(Of clsContact)
    Private maFiles As List(Of clsFile)
    Private mcGroups As New clsGrouping
    Private mcSync As New clsSync
    ''' <summary>
    ''' Filled by LoadRecord through GetResourceType. KeyInformation and the XML writers look the
    ''' type name up again from the ID rather than reading this field.
    ''' </summary>
    Private mstrResourceType As String

    Public Property Grouping() As clsGrouping
        Get
            Grouping = mcGroups
        End Get
        Set(value As clsGrouping)
            mcGroups = value
        End Set
    End Property

    Public Property ResourceID() As Integer
        Get
            Return mlngResourceID
        End Get
        Set(pintNewValue As Integer)
            mlngResourceID = pintNewValue
        End Set
    End Property

    Public Property Description() As String
        Get
            Return mstrDescription
        End Get
        Set(pstrNewValue As String)
            mstrDescription = pstrNewValue
        End Set
    End Property

    Public Property ResourceTypeID() As Integer
        Get
            Return mintTypeID
        End Get
        Set(pintNewValue As Integer)
            mintTypeID = pintNewValue
        End Set
    End Property

    Public Property ResourceType() As String
        Get
            Return mstrResourceType
        End Get
        Set(pintNewValue As String)
            mstrResourceType = pintNewValue
        End Set
    End Property

    Public Property Purchased() As Date
        Get
            Return mdtePurchased
        End Get
        Set(pdteNewValue As Date)
            mdtePurchased = pdteNewValue
        End Set
    End Property

    Public Property Cost() As Double
        Get
            Return mdblCost
        End Get
        Set(pdblNewValue As Double)
            mdblCost = pdblNewValue
        End Set
    End Property

    Public Property LastMaintenance() As Date
        Get
            Return mdteLastMaint
        End Get
        Set(pdteNewValue As Date)
            mdteLastMaint = pdteNewValue
        End Set
    End Property

    Public Property NextMaintenance() As Date
        Get
            Return mdteNextMaint
        End Get
        Set(pdteNewValue As Date)
            mdteNextMaint = pdteNewValue
        End Set
    End Property

    Public Property Copies() As Integer
        Get
            Return mintCopies
        End Get
        Set(pintNewValue As Integer)
            mintCopies = pintNewValue
        End Set
    End Property

    Public Property SerialNumber() As String
        Get
            Return mstrSerial
        End Get
        Set(pstrNewValue As String)
            mstrSerial = pstrNewValue
        End Set
    End Property

    Public Property Notes() As String
        Get
            Return mstrNotes
        End Get
        Set(pstrNewValue As String)
            mstrNotes = pstrNewValue
        End Set
    End Property

    Public Property Contacts() As List(Of clsContact)
        Get
            Return maContacts
        End Get
        Set(pnewValue As List(Of clsContact))
            maContacts = pnewValue
        End Set
    End Property

    ''' <summary>
    ''' Adds each contact ID at most once: if the ID is already in the list, nothing happens.
    ''' Otherwise a new clsContact is loaded from the database by that ID and appended.
    ''' </summary>
    Public Overridable Sub AddContact(pintContactID As Integer)
        Dim blnFound As Boolean
        Dim acontact As clsContact
        If Not Contacts.Count = 0 Then
            For Each acontact In Contacts
                If acontact.ContactID = pintContactID Then
                    blnFound = True
                End If
            Next acontact
        End If
        If Not blnFound Then
            acontact = New clsContact
            acontact.LoadRecord(pintContactID)
            Contacts.Add(acontact)
            acontact = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Walks backwards so that RemoveAt does not shift entries that have not yet been checked.
    ''' Every entry carrying the ID is removed, not just the first.
    ''' </summary>
    Public Sub RemoveContact(pintContactID As Integer)
        Dim intLoop As Integer
        For intLoop = Contacts.Count - 1 To 0 Step -1
            If Contacts(intLoop).ContactID = pintContactID Then
                Contacts.RemoveAt(intLoop)
            End If
        Next intLoop
    End Sub

    Public Sub ClearContacts()
        Dim intLoop As Integer
        For intLoop = Contacts.Count - 1 To 0 Step -1
            Contacts.RemoveAt(intLoop)
        Next intLoop
        ' Replacing the list after emptying it means any caller still holding the old list
        ' reference sees it empty rather than stale.
        maContacts = New List(Of clsContact)
    End Sub

    Public Property SyncData() As LANBEZA.clsSync
        Get
            Return mcSync
        End Get
        Set(value As LANBEZA.clsSync)
            mcSync = value
        End Set
    End Property

    Public Property Files() As List(Of clsFile)
        Get
            Return maFiles
        End Get
        Set(pvalue As List(Of clsFile))
            maFiles = pvalue
        End Set
    End Property

    ''' <summary>
    ''' Saves the file straight away against the current mlngResourceID and does not add it to
    ''' Files. The resource should therefore already have an ID from LoadRecord or SaveRecord.
    ''' </summary>
    Public Sub AddFile(pstrFilename As String)
        Dim acFile As New clsFile

        acFile.SourceIDType = "RESOURCE"
        acFile.SourceID = mlngResourceID
        acFile.SaveRecord(pstrFilename)

    End Sub

    ''' <summary>
    ''' Writes raw text and relies on XMLFix for escaping. The element order matches XML, so
    ''' ProcessXML can read either output.
    ''' </summary>
    Public Sub ResourceXML(outfile As System.IO.StreamWriter, pblnIncludeFiles As Boolean)

        outfile.WriteLine("<resource>")
        outfile.WriteLine("<description>" & XMLFix(Description) & "</description>")
        outfile.WriteLine("<type>" & XMLFix(GetResourceType(ResourceTypeID)) & "</type>")
        outfile.WriteLine("<purchased>" & XMLFix(Purchased.ToString("yyyy/MM/dd")) & "</purchased>")
        outfile.WriteLine("<cost>" & Cost.ToString("0.00") & "</cost>")
        outfile.WriteLine("<lastMaintenance>" & XMLFix(LastMaintenance.ToString("yyyy/MM/dd")) & "</lastMaintenance>")
        outfile.WriteLine("<nextMaintenance>" & XMLFix(NextMaintenance.ToString("yyyy/MM/dd")) & "</nextMaintenance>")
        outfile.WriteLine("<serial>" & XMLFix(SerialNumber) & "</serial>")
        outfile.WriteLine("<copies>" & Copies.ToString & "</copies>")

        ' Each note line becomes its own element. For example, notes "a", newline, "b" produce
        ' <line>a</line>, newline, <line>b</line>, and empty notes produce a single empty
        ' <line></line>.
        Dim strTmp As String = "<line>" & XMLFix(ExtraTrim(Notes)).Replace(Environment.NewLine, "</line>" & Environment.NewLine & "<line>") & "</line>"
        outfile.WriteLine("<notes>" & strTmp & "</notes>")

        outfile.Write(SyncData.SyncXML)

        outfile.Write(mcGroups.GroupXML)

        ' The contacts element is omitted entirely when there are no holders. Each contact is
        ' written with the flag False whatever pblnIncludeFiles is.
        If Contacts.Count > 0 Then
            outfile.WriteLine("<heldBy>")
            For Each acontact In Contacts
                acontact.ContactXML(outfile, False)
            Next
            outfile.WriteLine("</heldBy>")
        End If

        If pblnIncludeFiles Then
            If Files.Count > 0 Then
                outfile.WriteLine("<files>")
                ' The list holds only ID and filename stubs from LoadRecord. Each file's full
                ' record is loaded just before it is written and disposed straight after, so only
                ' one file's content is held at a time.
                For Each Afile In Files
                    Afile.LoadRecord(Afile.ID, True)
                    Afile.FileXML(outfile)
                    Afile.Dispose()
                Next
                outfile.WriteLine("</files>")
            End If
        End If

        outfile.WriteLine("</resource>")

    End Sub

    ''' <summary>
    ''' Produces the same layout as ResourceXML, but the XmlWriter does the escaping, and
    ''' pblnIncludeFiles is passed on to each contact as well.
    ''' </summary>
    Public Sub XML(xwriter As System.Xml.XmlWriter, pblnIncludeFiles As Boolean)

        Dim intLoop As Integer
        Dim astrTmp() As String
        xwriter.WriteStartElement("resource")
        xwriter.WriteElementString("description", Description)
        xwriter.WriteElementString("type", GetResourceType(ResourceTypeID))
        xwriter.WriteElementString("purchased", Purchased.ToString("yyyy/MM/dd"))
        xwriter.WriteElementString("cost", Cost.ToString("0.00"))
        xwriter.WriteElementString("lastMaintenance", LastMaintenance.ToString("yyyy/MM/dd"))
        xwriter.WriteElementString("nextMaintenance", NextMaintenance.ToString("yyyy/MM/dd"))
        xwriter.WriteElementString("serial", SerialNumber)
        xwriter.WriteElementString("copies", Copies.ToString)

        xwriter.WriteStartElement("notes")
        ' Splitting on the newline text gives one element per note line. Empty notes still give
        ' one empty <line> element.
        astrTmp = Text.RegularExpressions.Regex.Split(ExtraTrim(Notes), Environment.NewLine)
        For intLoop = 0 To astrTmp.Length - 1
            xwriter.WriteElementString("line", astrTmp(intLoop))
        Next intLoop
        xwriter.WriteEndElement()

        SyncData.XML(xwriter)

        mcGroups.XML(xwriter)

        If Contacts.Count > 0 Then
            xwriter.WriteStartElement("heldBy")
            For Each acontact In Contacts
                acontact.XML(xwriter, pblnIncludeFiles)
            Next
            xwriter.WriteEndElement()
        End If

        If pblnIncludeFiles Then
            If Files.Count > 0 Then
                xwriter.WriteStartElement("files")
                For Each Afile In Files
                    Afile.LoadRecord(Afile.ID, True)
                    Afile.XML(xwriter)
                    Afile.Dispose()
                Next
                xwriter.WriteEndElement()
            End If
        End If

        xwriter.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Four-line summary (description, type, purchase date and cost formatted like "1,234.50"). The
    ''' conflict dialogs display it to compare the incoming record with the existing one.
    ''' </summary>
    Public ReadOnly Property KeyInformation() As String
        Get
            KeyInformation = "Description: " & mstrDescription & Environment.NewLine & "Type: " & GetResourceType(mintTypeID) &
                            Environment.NewLine & "Purchased: " & mdtePurchased.ToString(gsDateFormat) & Environment.NewLine & "Cost: " & mdblCost.ToString("#,##0.00")
        End Get
    End Property

    ''' <summary>
    ''' Returns True only when the Resources row exists. The contact, file and group queries run
    ''' either way, keyed on the ID passed in.
    ''' </summary>
    Public Function LoadRecord(plngResourceID As Integer) As Boolean

        Dim sanSQL As String
        Dim trsData As SQLite.SQLiteDataReader
        Dim aContact As clsContact
        Dim aFile As clsFile

        LoadRecord = False
        sanSQL = "select * from Resources where ID=" & plngResourceID
        ResourceID = plngResourceID
        trsData = DBDataReader(sanSQL, False)
        While trsData.Read 'should only be 1
            Description = trsData("Description").ToString
            ResourceTypeID = trsData("TypeID")
            Purchased = Convert.ToDateTime(trsData("Purchased"))
            Cost = trsData("Cost")
            ' Null maintenance dates are held as gdteNull. SaveRecord turns gdteNull back into SQL
            ' null, so empty dates survive a round trip.
            If Convert.IsDBNull(trsData("LastMaintenance")) Then
                LastMaintenance = gdteNull
            Else
                LastMaintenance = Convert.ToDateTime(trsData("LastMaintenance"))
            End If
            If Convert.IsDBNull(trsData("NextMaintenance")) Then
                NextMaintenance = gdteNull
            Else
                NextMaintenance = Convert.ToDateTime(trsData("NextMaintenance"))
            End If
            SerialNumber = trsData("SerialNumber").ToString
            Copies = trsData("Copies")
            Notes = trsData("Notes").ToString
            SyncData.LoadSyncData(trsData)
            LoadRecord = True
        End While
        trsData.Close()

        ' Runs after the reader loop, so when no row was found it uses the ResourceTypeID already
        ' held by the instance.
        ResourceType = GetResourceType(ResourceTypeID)

        'Contacts
        trsData = DBDataReader("select ContactID from ResourceUsers where ResourceID=" & ResourceID, False)
        While trsData.Read
            aContact = New clsContact
            aContact.LoadRecord(trsData("ContactID"))
            Contacts.Add(aContact)
            aContact = Nothing
        End While
        trsData.Close()

        'Files
        trsData = DBDataReader("select ID, FileName from Files where SourceIDType='RESOURCE' and SourceID=" & ResourceID, False)
        ' Only the ID and filename are read here. The file contents are loaded later, per file,
        ' during export.
        While trsData.Read
            aFile = New clsFile
            aFile.ID = trsData("ID")
            aFile.Filename = trsData("Filename").ToString
            Files.Add(aFile)
            aFile = Nothing
        End While
        trsData.Close()
        trsData = Nothing

        mcGroups.LoadRecords("RESOURCE", ResourceID)

    End Function

    Public Function SaveRecord() As Boolean
        ' An override of 0 means that for a new record a single duplicate is shown to the user in
        ' a dialog, unless a remembered choice exists.
        Return SaveRecord(0)
    End Function

    ''' <summary>
    ''' The duplicate check runs only for new records (ResourceID 0). Check results: -1 aborts and
    ''' returns False. 1 adopts the existing ID and returns True without writing anything, contacts
    ''' and groups included. 2 adopts the existing ID so the update branch overwrites that row. 0 or
    ''' 3 inserts a new row.
    ''' </summary>
    Public Function SaveRecord(pintOverride As Integer) As Boolean
        Dim sanSQL As String
        Dim aContact As clsContact

        SaveRecord = False

        If ResourceID = 0 Then
            Select Case CheckForExistingRecord(pintOverride)
                Case -1 'database error attempting to check for existing record
                    Exit Function
                Case 1 'a duplicate exist - use this one
                    mlngResourceID = mlngCheckID
                    SaveRecord = True
                    Exit Function
                Case 2 'different record is required so update ID to use
                    mlngResourceID = mlngCheckID
                Case 0, 3 'no record exists so create as normal
            End Select
        End If

        If ResourceID = 0 Then
            ' Single quotes in text fields are doubled so they stay inside the SQL string
            ' literals. Dates are written as yyyy-MM-dd inside date().
            sanSQL = "insert into Resources " &
                "(Description, TypeID, Purchased, Cost, LastMaintenance, NextMaintenance, SerialNumber, Copies, Notes" & SyncData.SaveNewRecordHeader & ") values " &
                "('" & Description.Replace("'", "''") & "', " &
                        ResourceTypeID.ToString & ", " &
                        "date('" & Purchased.ToString("yyyy-MM-dd") & "'), " &
                        Cost.ToString("0.00") & ", " &
                        IIf(LastMaintenance = gdteNull, "null, ", "date('" & LastMaintenance.ToString("yyyy-MM-dd") & "'), ").ToString &
                        IIf(NextMaintenance = gdteNull, "null, ", "date('" & NextMaintenance.ToString("yyyy-MM-dd") & "'), ").ToString &
                        "'" & SerialNumber.Replace("'", "''") & "', " &
                        Copies & ", " &
                        "'" & Notes.Replace("'", "''") & "'" &
                        SyncData.SaveNewRecordData(IDTypes.Resource) & ")"
        Else
            sanSQL = "update Resources set " &
                "Description = '" & Description.Replace("'", "''") & "', " &
                "TypeID = " & ResourceTypeID & ", " &
                "Purchased = date('" & Purchased.ToString("yyyy-MM-dd") & "'), " &
                "Cost = " & Cost.ToString("0.00") & ", " &
                "LastMaintenance = " & IIf(LastMaintenance = gdteNull, "null, ", "date('" & LastMaintenance.ToString("yyyy-MM-dd") & "'), ").ToString &
                "NextMaintenance = " & IIf(NextMaintenance = gdteNull, "null, ", "date('" & NextMaintenance.ToString("yyyy-MM-dd") & "'), ").ToString &
                "SerialNumber = '" & SerialNumber.Replace("'", "''") & "', " &
                "Copies = " & Copies.ToString & ", " &
                "Notes = '" & Notes.Replace("'", "''") & "' " &
                SyncData.SaveExistingRecord(IDTypes.Resource) & "where ID = " & ResourceID.ToString
        End If
        ' After an insert, GetIdentity supplies the new ID. It must be read before the contact
        ' links and groups below are saved, because both are keyed on ResourceID.
        DBExecute(sanSQL)
        If ResourceID = 0 Then
            'get new ID
            ResourceID = GetIdentity()
        End If

        'users (contacts)
        sanSQL = "delete from ResourceUsers where ResourceID = " & ResourceID
        ' Links are rebuilt from scratch, so contacts removed from the list are also unlinked in
        ' the database.
        DBExecute(sanSQL)
        ' "&&" is a placeholder that is replaced with each contact's ID. For example, resource 7
        ' with contact 12 gives values (7, 12).
        sanSQL = "insert into ResourceUsers (ResourceID, ContactID) VALUES (" & ResourceID.ToString & ", &&)"
        If Not Contacts.Count = 0 Then
            For Each aContact In Contacts
                DBExecute(sanSQL.Replace("&&", aContact.ContactID.ToString))
            Next aContact
        End If

        mcGroups.RecordType = "RESOURCE"
        mcGroups.RecordID = ResourceID
        ' Groups are saved last because they need the final ResourceID.
        mcGroups.SaveRecords()

        SaveRecord = True

    End Function

    ''' <summary>
    ''' Deletes by the ID passed in, not by this instance's ID. In silent mode ans starts as Yes, so
    ''' the prompt is skipped and deletion proceeds.
    ''' </summary>
    Public Function DeleteRecord(plngResourceID As Integer, pblnSilent As Boolean) As Boolean
        Dim ans As DialogResult = DialogResult.Yes

        DeleteRecord = False

        If Not pblnSilent Then
            ans = MessageBox.Show("Are you sure you want to delete this resource?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If ans = System.Windows.Forms.DialogResult.No Then
                Exit Function
            End If
        End If

        If ans = System.Windows.Forms.DialogResult.Yes Then
            ' Sync data, contact links, file rows and group entries are removed before the
            ' Resources row itself.
            SyncData.DeleteRecord(plngResourceID, IDTypes.Resource)
            DBExecute("delete from ResourceUsers where ResourceID=" & plngResourceID)
            DBExecute("delete from Files where SourceIDType = 'RESOURCE' and SourceID = " & plngResourceID)
            DBExecute("DELETE FROM GroupItems WHERE [Type]='RESOURCE' and ItemID=" & plngResourceID)
            DBExecute("DELETE FROM Resources WHERE ID=" & plngResourceID)
            DeleteRecord = True
        End If

    End Function

    Private Function CheckForExistingRecord() As Integer
        Return CheckForExistingRecord(0)
    End Function

    ''' <summary>
    ''' Matches on trimmed, lower-cased description plus TypeID. A nonzero override also requires
    ''' the same purchase date. Returns 0 when nothing matches; otherwise it returns a choice code
    ''' that SaveRecord acts on, with the matched ID left in mlngCheckID.
    ''' </summary>
    Private Function CheckForExistingRecord(pintOverride As Integer) As Integer
        Dim sanSQL As String
        Dim trsData As SQLite.SQLiteDataReader
        Dim aResource As clsResource
        Dim intCount As Integer
        CheckForExistingRecord = 0

        If pintOverride = 0 Then
            sanSQL = "select ID, " &
                "(select Description from ResourceTypes where ID = TypeID) as [Type], " &
                "[Description], [Purchased], [Cost] " &
                "from Resources " &
                "where " &
                "trim(lower(Description)) = '" & Description.Trim.ToLower.Replace("'", "''") & "' " &
                "and TypeID = " & ResourceTypeID.ToString
        Else
            sanSQL = "select ID, " &
                "(select Description from ResourceTypes where ID = TypeID) as [Type], " &
                "[Description], [Purchased], [Cost] " &
                "from Resources " &
                "where " &
                "trim(lower(Description)) = '" & Description.Trim.ToLower.Replace("'", "''") & "' " &
                "and TypeID = " & ResourceTypeID.ToString &
                " and [Purchased] = '" & Purchased.ToString("yyyy-MM-dd") & "'"
        End If

        CheckForExistingRecord = 0
        ' The query runs twice: the first pass only counts the matches, and the second reads the
        ' first matching row.
        trsData = DBDataReader(sanSQL, False)
        While trsData.Read
            intCount += 1
        End While
        trsData.Close()

        trsData = DBDataReader(sanSQL, False)
        If trsData.Read Then
            If intCount = 1 Then
                'existing record found but dont know if it requires updating
                If pintOverride = 0 And gblnRememberChoice = False Then
                    aResource = New clsResource
                    mlngCheckID = trsData("ID")
                    aResource.LoadRecord(mlngCheckID)
                    Using frm As New frmDataConflict
                        frm.Section = ListTypes.ResourceList
                        frm.ExistingItem = aResource.KeyInformation
                        frm.NewItem = KeyInformation
                        frm.ShowDialog()
                        CheckForExistingRecord = frm.ReturnValue
                        If frm.RememberChoice Then
                            gblnRememberChoice = True
                            gintRememberedChoice = CheckForExistingRecord
                        End If
                    End Using
                    aResource = Nothing
                End If
                ' A nonzero override answers for the user without any dialog.
                If pintOverride > 0 And gblnRememberChoice = False Then
                    mlngCheckID = trsData("ID")
                    CheckForExistingRecord = pintOverride
                End If
                If gblnRememberChoice = True Then
                    mlngCheckID = trsData("ID")
                    CheckForExistingRecord = gintRememberedChoice
                End If
            ElseIf intCount > 1 Then
                If pintOverride = 0 Then
                    trsData.Close()
                    Using frm As New frmDataConflictMulti
                        frm.Section = ListTypes.ResourceList
                        frm.NewItem = KeyInformation
                        frm.ExistingItemQuery = sanSQL
                        frm.ShowDialog()
                        CheckForExistingRecord = frm.ReturnValue
                        mlngCheckID = frm.ReturnID
                    End Using
                Else
                    CheckForExistingRecord = 1
                End If
            End If
        End If
        trsData.Close()
        trsData = Nothing
    End Function

    Public Sub New()
        ' Contacts and Files must exist before any Add call. The grouping and sync objects are
        ' created by their field initializers.
        maFiles = New List(Of clsFile)
        maContacts = New List(Of clsContact)
    End Sub

    ''' <summary>
    ''' Returns False without saving anything when the description is empty. Dates that fail
    ''' IsDateValid leave the current values untouched. Contacts and groups are applied before the
    ''' save, and files after it.
    ''' </summary>
    Public Function ProcessXML(pstrData As String, pintOverride As Integer) As Boolean
        Dim intLoop As Integer
        Dim strTmp As String

        'description
        Description = LeftStr(GetItemData(pstrData, "<description>"), 500)
        ' A numeric type is taken as an ID; for example, <type>3</type> gives 3. Any other text is
        ' looked up by name through LookForResourceType.
        If ValInt(GetItemData(pstrData, "<type>")) <> 0 Then
            ResourceTypeID = ValInt(GetItemData(pstrData, "<type>"))
        Else
            ResourceTypeID = LookForResourceType(GetItemData(pstrData, "<type>"))
        End If

        ProcessXML = False
        If Not Description = "" Then
            Dim strFiles As String = GetItemData(pstrData, "<files>")
            Dim strContacts As String = GetItemData(pstrData, "<heldBy>")
            Dim strGroups As String = GetItemData(pstrData, "<groups>")

            Dim aContact As clsContact
            Dim aFile As clsFile
            SerialNumber = LeftStr(GetItemData(pstrData, "<serial>"), 50)
            If IsDateValid(GetItemData(pstrData, "<purchased>")) Then
                Purchased = Convert.ToDateTime(GetItemData(pstrData, "<purchased>"))
            End If
            Cost = ValDbl(GetItemData(pstrData, "<cost>"))
            Copies = ValInt(GetItemData(pstrData, "<copies>"))

            If IsDateValid(GetItemData(pstrData, "<lastMaintenance>")) Then
                LastMaintenance = Convert.ToDateTime(GetItemData(pstrData, "<lastMaintenance>"))
            End If

            If IsDateValid(GetItemData(pstrData, "<nextMaintenance>")) Then
                NextMaintenance = Convert.ToDateTime(GetItemData(pstrData, "<nextMaintenance>"))
            End If
            strTmp = GetItemData(pstrData, "<notes>")

            ' Strips the <line> wrappers written by the exporters, including the self-closing
            ' empty forms. The line breaks between the elements remain and separate the note
            ' lines.
            If strTmp.Contains("<line") Then
                strTmp = strTmp.Replace("<line>", "")
                strTmp = strTmp.Replace("</line>", "")
                strTmp = strTmp.Replace("<line/>", "")
                strTmp = strTmp.Replace("<line />", "")
            End If
            Notes = ExtraTrim(strTmp)

            SyncData.ProcessXML(pstrData)

            Dim astrtmp() As String
            If Not strContacts.Length = 0 Then
                ' Splitting removes the closing tag, so it is appended again before each contact
                ' fragment is parsed. Blank pieces, such as the one after the last tag, are
                ' skipped.
                astrtmp = Text.RegularExpressions.Regex.Split(strContacts, "</contact>", Text.RegularExpressions.RegexOptions.IgnoreCase)
                For intLoop = 0 To astrtmp.Length - 1
                    If Not astrtmp(intLoop) = "" Then
                        aContact = New clsContact
                        If Not aContact.ProcessXML(astrtmp(intLoop) & "</contact>", pintOverride) Then
                            ProcessXML = False
                            Exit For
                        End If
                        ' AddContact reloads the contact from the database by its ID and ignores
                        ' IDs already held.
                        AddContact(aContact.ContactID)
                        aContact = Nothing
                    End If
                Next
            End If

            If Not strGroups.Length = 0 Then
                mcGroups.ProcessXML(strGroups, "RESOURCE")
            End If

            ' The result of the save decides the return value, and file import runs only when the
            ' save succeeded.
            If Not SaveRecord(pintOverride) Then
                ProcessXML = False
            Else
                ProcessXML = True
            End If
            If ProcessXML Then
                If Not strFiles.Length = 0 Then
                    astrtmp = Text.RegularExpressions.Regex.Split(strFiles, "</file>", Text.RegularExpressions.RegexOptions.IgnoreCase)
                    For intLoop = 0 To astrtmp.Length - 1
                        If Not astrtmp(intLoop).Trim = "" Then
                            aFile = New clsFile
                            ' Fragments with no filename are skipped. The others are attached to
                            ' this resource's ID and saved, and the loop stops at the first save
                            ' failure.
                            ProcessXML = aFile.ProcessXML(astrtmp(intLoop), pintOverride)
                            If Not aFile.Filename = "" Then
                                aFile.SourceIDType = "RESOURCE"
                                aFile.SourceID = ResourceID
                                If Not aFile.SaveRecord("CURRENT") Then
                                    ProcessXML = False
                                    Exit For
                                End If
                            End If
                            aFile = Nothing
                        End If
                    Next
                End If
            End If
        End If

    End Function

End Class
