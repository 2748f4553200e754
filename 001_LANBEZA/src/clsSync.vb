''' <summary>
''' Keeps the synchronisation stamp of one record (a sync ID, the UTC time of its last local change
''' and the time it was last synchronised) and turns it into SQL and XML fragments for the class
''' that owns the record. When INIFile.SyncDBSettings.SyncDB is off, the loader, the XML writers and
''' the header builder do nothing or return an empty string. Owners call LoadSyncData while reading
''' a row. They splice SaveNewRecordHeader and SaveNewRecordData, or SaveExistingRecord, into their
''' own insert or update statement. They call a Delete method before removing a row, so its stamp
''' can be copied into Deletions. During a sync run the stored stamps are written back unchanged
''' instead of fresh ones.
''' </summary>
Public Class clsSync

#Region "Class Variables"

    ''' <summary>
    ''' Sync ID. It stays empty until it is loaded, parsed from XML, or generated by GenerateID on
    ''' the first save.
    ''' </summary>
    Private mstrID As String
    Private mdteChangeDate As Date
    ''' <summary>
    ''' Starts at gdteNull and keeps that value when the loaded SyncDate column is null.
    ''' </summary>
    Private mdteSyncDate As Date = gdteNull
    ''' <summary>
    ''' Cut-off for the Delete methods: only rows whose SyncDate is later than one year past
    ''' gdteNull get a row in Deletions.
    ''' </summary>
    Private mdteNullDate As Date = gdteNull.AddYears(1)

#End Region

#Region "Sychronisation Class Properties"

    Public Property SyncID() As String
        Get
            SyncID = mstrID
        End Get
        Set(ByVal Value As String)
            mstrID = Value
        End Set
    End Property

    Public Property ChangeDate() As Date
        Get
            ChangeDate = mdteChangeDate
        End Get
        Set(ByVal value As Date)
            mdteChangeDate = value
        End Set
    End Property

    Public Property SyncDate() As Date
        Get
            SyncDate = mdteSyncDate
        End Get
        Set(ByVal Value As Date)
            mdteSyncDate = Value
        End Set
    End Property

#End Region

#Region "Sync Class Methods"

    ''' <summary>
    ''' Reads the stamp from the reader's current row, so the caller must already have called Read.
    ''' The row must include SyncID, ChangeDate and SyncDate columns.
    ''' </summary>
    Public Sub LoadSyncData(ByRef rsData As SQLite.SQLiteDataReader)

        If INIFile.SyncDBSettings.SyncDB Then
            mstrID = rsData("SyncID").ToString
            ' A null ChangeDate or SyncDate leaves the field at its previous value instead of
            ' reaching Convert.ToDateTime.
            If Not Convert.IsDBNull(rsData("ChangeDate")) Then mdteChangeDate = Convert.ToDateTime(rsData("ChangeDate"))
            If Not Convert.IsDBNull(rsData("SyncDate")) Then mdteSyncDate = Convert.ToDateTime(rsData("SyncDate"))
        End If

    End Sub

    ''' <summary>
    ''' Column list for an insert. It starts with a comma so it can follow the owner's last column,
    ''' and its order must match the values from SaveNewRecordData.
    ''' </summary>
    Public Function SaveNewRecordHeader() As String

        SaveNewRecordHeader = ""

        If INIFile.SyncDBSettings.SyncDB Then
            SaveNewRecordHeader = ", SyncID, ChangeDate, SyncDate"
        End If

    End Function

    ''' <summary>
    ''' Values fragment for an insert. Outside a sync run it generates an ID if needed, stamps
    ''' ChangeDate with the current UTC time and writes SyncDate as 1900-01-01. Inside a sync run it
    ''' writes the stored ID and both stored dates, so the incoming stamp is kept. Quotes in the ID
    ''' are doubled for the SQL literal.
    ''' </summary>
    Public Function SaveNewRecordData(ByVal pintType As IDTypes) As String

        SaveNewRecordData = ""

        If INIFile.SyncDBSettings.SyncInProgress = False Then

            If INIFile.SyncDBSettings.SyncDB Then

                ' An ID loaded or parsed earlier is kept. GenerateID gets 0 because the new row
                ' has no database ID yet.
                If mstrID = "" Then
                    mstrID = GenerateID(pintType, 0)
                End If

                mdteChangeDate = Now.ToUniversalTime
                ' Example: the ID AB'C gives , 'AB''C', datetime('<UTC now>'),
                ' datetime('1900-01-01'), which are three values in the header's column order.
                SaveNewRecordData = ", '" & Replace(mstrID, "'", "''") & "', datetime('" & mdteChangeDate.ToString("yyyy-MM-dd HH:mm:ss") & "')" & _
                        ", datetime('1900-01-01')"

            End If

        Else
            ' This branch does not check SyncDB, so the fragment is produced whenever
            ' SyncInProgress is set.
            SaveNewRecordData = ", '" & Replace(mstrID, "'", "''") & "', datetime('" & mdteChangeDate.ToString("yyyy-MM-dd HH:mm:ss") & "'), " & _
                    "datetime('" & mdteSyncDate.ToString("yyyy-MM-dd HH:mm:ss") & "')"
        End If

    End Function

    ''' <summary>
    ''' Set-clause fragment for an update. It is appended after the owner's last assignment and
    ''' followed directly by the owner's where clause, which is why each branch ends with a space.
    ''' Outside a sync run SyncDate is left untouched, so an edited row keeps its last sync time
    ''' while its ChangeDate moves forward.
    ''' </summary>
    Public Function SaveExistingRecord(ByVal pintType As IDTypes) As String

        SaveExistingRecord = ""

        If INIFile.SyncDBSettings.SyncInProgress = False Then

            If INIFile.SyncDBSettings.SyncDB Then

                ' SyncID is written only when it had to be generated here. This gives a row
                ' without an ID one on its first edit.
                If mstrID = "" Then
                    mstrID = GenerateID(pintType, 0)
                    SaveExistingRecord = SaveExistingRecord & ", SyncID = '" & Replace(mstrID, "'", "''") & "'"
                End If

                mdteChangeDate = Now.ToUniversalTime
                SaveExistingRecord = SaveExistingRecord & ", ChangeDate = datetime('" & mdteChangeDate.ToString("yyyy-MM-dd HH:mm:ss") & "') "

            End If

        Else

            ' During a sync run the received ChangeDate and SyncDate overwrite the row's values,
            ' and SyncID is left as it is.
            SaveExistingRecord = SaveExistingRecord & ", ChangeDate = datetime('" & mdteChangeDate.ToString("yyyy-MM-dd HH:mm:ss") & "')" & _
                                                      ", SyncDate = datetime('" & mdteSyncDate.ToString("yyyy-MM-dd HH:mm:ss") & "') "
        End If

    End Function

    ''' <summary>
    ''' Records a tombstone for a Contact, Resource, Meeting, Song or Roster row. It must run before
    ''' the row itself is deleted, because the insert copies SyncID and SyncDate from the live row.
    ''' Other IDTypes values fall through the Select and write nothing. Nothing is recorded during a
    ''' sync run or when SyncDB is off.
    ''' </summary>
    Public Sub DeleteRecord(ByVal pintRecordID As Integer, pintType As IDTypes)

        If INIFile.SyncDBSettings.SyncInProgress = False Then

            If INIFile.SyncDBSettings.SyncDB = False Then Exit Sub

            ' The deletion time is also kept in mdteChangeDate, so the object's ChangeDate
            ' reflects it afterwards.
            mdteChangeDate = Now.ToUniversalTime

            Select Case pintType

                Case IDTypes.Contact

                    ' A null SyncDate is replaced by 1900-01-01 before parsing. Only a row whose
                    ' SyncDate is later than mdteNullDate gets a Deletions row.
                    If Date.Parse(ReturnKeyValue("select ifnull(SyncDate,date('1900-01-01')) from Contacts where ID = " & pintRecordID.ToString)) > mdteNullDate Then
                        DBExecute("insert into Deletions (TableName, SyncID, ChangeDate, SyncDate)" &
                                  " select 'Contacts', SyncID, datetime('" & mdteChangeDate.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate from Contacts" &
                                  " where ID = " & pintRecordID.ToString)
                    End If

                Case IDTypes.Resource

                    If Date.Parse(ReturnKeyValue("select ifnull(SyncDate,date('1900-01-01')) from Resources where ID = " & pintRecordID.ToString)) > mdteNullDate Then
                        DBExecute("insert into Deletions (TableName, SyncID, ChangeDate, SyncDate) " &
                                  "select 'Resources', SyncID, datetime('" & mdteChangeDate.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate from Resources" &
                                  " where ID = " & pintRecordID.ToString)
                    End If

                Case IDTypes.Meeting

                    If Date.Parse(ReturnKeyValue("select ifnull(SyncDate,date('1900-01-01')) as SyncDate from Meetings where ID = " & pintRecordID.ToString)) > mdteNullDate Then
                        DBExecute("insert into Deletions (TableName, SyncID, ChangeDate, SyncDate) " &
                                  "select 'Meetings', SyncID, datetime('" & mdteChangeDate.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate from Meetings" &
                                  " where ID = " & pintRecordID.ToString)
                    End If

                Case IDTypes.Song

                    If Date.Parse(ReturnKeyValue("select ifnull(SyncDate,date('1900-01-01')) from Songs where ID = " & pintRecordID.ToString)) > mdteNullDate Then
                        DBExecute("insert into Deletions (TableName, SyncID, ChangeDate, SyncDate) " &
                                  "select 'Songs', SyncID, datetime('" & mdteChangeDate.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate from Songs" &
                                  " where ID = " & pintRecordID.ToString)
                    End If

                Case IDTypes.Roster

                    If Date.Parse(ReturnKeyValue("select ifnull(SyncDate,date('1900-01-01')) from Rosters where ID = " & pintRecordID.ToString)) > mdteNullDate Then
                        DBExecute("insert into Deletions (TableName, SyncID, ChangeDate, SyncDate) " &
                                  "select 'Rosters', SyncID, datetime('" & mdteChangeDate.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate from Rosters" &
                                  " where ID = " & pintRecordID.ToString)
                    End If

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Same three elements as XML, but built as a string with a newline after each. Values are
    ''' inserted as they are, and dates use the yyyy-MM-dd HH:mm:ss text that ProcessXML reads back.
    ''' </summary>
    Public Function SyncXML() As String

        SyncXML = ""

        If INIFile.SyncDBSettings.SyncDB Then
            SyncXML = "<syncID>" & mstrID & "</syncID>" & Environment.NewLine & _
                      "<changeDate>" & mdteChangeDate.ToString("yyyy-MM-dd HH:mm:ss") & "</changeDate>" & Environment.NewLine & _
                      "<syncDate>" & mdteSyncDate.ToString("yyyy-MM-dd HH:mm:ss") & "</syncDate>" & Environment.NewLine
        End If

    End Function

    ''' <summary>
    ''' Writes syncID, changeDate and syncDate through the caller's XmlWriter, which escapes the
    ''' text. The caller owns the writer and the enclosing element.
    ''' </summary>
    Public Sub XML(ByVal xwriter As Xml.XmlWriter)

        If INIFile.SyncDBSettings.SyncDB Then
            xwriter.WriteElementString("syncID", mstrID)
            xwriter.WriteElementString("changeDate", mdteChangeDate.ToString("yyyy-MM-dd HH:mm:ss"))
            xwriter.WriteElementString("syncDate", mdteSyncDate.ToString("yyyy-MM-dd HH:mm:ss"))
        End If

    End Sub

    ''' <summary>
    ''' Parses the three tags out of a record's XML text. A missing tag leaves that field unchanged,
    ''' and a date that Convert.ToDateTime cannot read throws.
    ''' </summary>
    Public Sub ProcessXML(ByVal pstrData As String)

        If INIFile.SyncDBSettings.SyncDB Then

            ' An ID longer than 30 characters is cut to its first 30.
            If pstrData.Contains("<syncID>") Then mstrID = LeftStr(GetItemData(pstrData, "<syncID>"), 30)
            If pstrData.Contains("<changeDate>") Then mdteChangeDate = Convert.ToDateTime(GetItemData(pstrData, "<changeDate>"))
            If pstrData.Contains("<syncDate>") Then mdteSyncDate = Convert.ToDateTime(GetItemData(pstrData, "<syncDate>"))

        End If

    End Sub

    ''' <summary>
    ''' Tombstone for a Themes row found by Description. The scalar subquery inside ifnull makes the
    ''' query return 1900-01-01 even when no theme matches. Unlike DeleteRecord, this method and the
    ''' other lookup-table deletes do not check SyncInProgress. They also stamp the current UTC time
    ''' directly, leaving mdteChangeDate untouched.
    ''' </summary>
    Public Sub DeleteTheme(ByVal pstrTheme As String)
        If INIFile.SyncDBSettings.SyncDB Then
            If Date.Parse(ReturnKeyValue("select ifnull((select SyncDate from Themes where Description = '" & pstrTheme.Replace("'", "''") & "'), date('1900-01-01'))")) > mdteNullDate Then
                DBExecute("insert into Deletions (TableName, SyncID, ChangeDate, SyncDate)" &
                          " select 'Themes', SyncID, datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate from Themes" &
                          " where [Description] = '" & pstrTheme.Replace("'", "''") & "'")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Group titles are keyed by both title and type, so both must match, both for the lookup and
    ''' for the copied row.
    ''' </summary>
    Public Sub DeleteGroupTitle(ByVal pstrGroup As String, ByVal pstrType As String)
        If INIFile.SyncDBSettings.SyncDB Then
            If Date.Parse(ReturnKeyValue("select ifnull(SyncDate,date('1900-01-01')) from GroupTitles where GroupTitle = '" & pstrGroup.Replace("'", "''") & "'" &
                                         " and [Type] = '" & Replace(pstrType, "'", "''") & "'")) > mdteNullDate Then
                DBExecute("insert into Deletions (TableName, SyncID, ChangeDate, SyncDate)" &
                        " select 'GroupTitles', SyncID, datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate from GroupTitles" &
                        " where [GroupTitle] = '" & pstrGroup.Replace("'", "''") & "' and [Type] = '" & Replace(pstrType, "'", "''") & "'")
            End If
        End If
    End Sub

    ''' <summary>
    ''' ItemTypes, MeetingTypes, ResourceTypes and RoleTypes follow the same pattern, each keyed by
    ''' Description.
    ''' </summary>
    Public Sub DeleteItemType(ByVal pstrItemType As String)
        If INIFile.SyncDBSettings.SyncDB Then
            If Date.Parse(ReturnKeyValue("select ifnull(SyncDate,date('1900-01-01')) from ItemTypes where Description = '" & pstrItemType.Replace("'", "''") & "'")) > mdteNullDate Then
                DBExecute("insert into Deletions (TableName, SyncID, ChangeDate, SyncDate)" &
                          " select 'ItemTypes', SyncID, datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate from ItemTypes" &
                          " where [Description] = '" & pstrItemType.Replace("'", "''") & "'")
            End If
        End If
    End Sub

    Public Sub DeleteMeetingType(ByVal pstrMeetingType As String)
        If INIFile.SyncDBSettings.SyncDB Then
            If Date.Parse(ReturnKeyValue("select ifnull(SyncDate,date('1900-01-01')) from MeetingTypes where Description = '" & pstrMeetingType.Replace("'", "''") & "'")) > mdteNullDate Then
                DBExecute("insert into Deletions (TableName, SyncID, ChangeDate, SyncDate)" &
                          " select 'MeetingTypes', SyncID, datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate from MeetingTypes" &
                          " where [Description] = '" & pstrMeetingType.Replace("'", "''") & "'")
            End If
        End If
    End Sub

    Public Sub DeleteResourceType(ByVal pstrResourceType As String)
        If INIFile.SyncDBSettings.SyncDB Then
            If Date.Parse(ReturnKeyValue("select ifnull(SyncDate,date('1900-01-01')) from ResourceTypes where Description = '" & pstrResourceType.Replace("'", "''") & "'")) > mdteNullDate Then
                DBExecute("insert into Deletions (TableName, SyncID, ChangeDate, SyncDate)" &
                          " select 'ResourceTypes', SyncID, datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate from ResourceTypes" &
                          " where [Description] = '" & pstrResourceType.Replace("'", "''") & "'")
            End If
        End If
    End Sub

    Public Sub DeleteRoleType(ByVal pstrRoleType As String)
        If INIFile.SyncDBSettings.SyncDB Then
            If Date.Parse(ReturnKeyValue("select ifnull(SyncDate,date('1900-01-01')) from RoleTypes where Description = '" & pstrRoleType.Replace("'", "''") & "'")) > mdteNullDate Then
                DBExecute("insert into Deletions (TableName, SyncID, ChangeDate, SyncDate)" &
                          " select 'RoleTypes', SyncID, datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate from RoleTypes" &
                          " where [Description] = '" & pstrRoleType.Replace("'", "''") & "'")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Backfills sync stamps for every row of pstrTable whose SyncID is null or empty. Each row
    ''' gets a generated ID, one shared UTC ChangeDate and a SyncDate of 1900-01-01. It runs
    ''' whatever SyncDB and SyncInProgress are set to.
    ''' </summary>
    Public Sub AddIDToRecords(ByVal pstrTable As String)

        Dim intType As IDTypes
        Dim rsData As SQLite.SQLiteDataReader
        Dim intIndex As Integer
        Dim intLoop1 As Integer = 0
        Dim strSQL() As String
        Dim strDate As String

        strDate = Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss")
        ReDim strSQL(intLoop1)

        ' A table name outside this list leaves intType at the enum's default value, and that
        ' value is then passed to GenerateID.
        Select Case pstrTable
            Case "Songs" : intType = IDTypes.Song
            Case "Meetings" : intType = IDTypes.Meeting
            Case "Contacts" : intType = IDTypes.Contact
            Case "Resources" : intType = IDTypes.Resource
            Case "Rosters" : intType = IDTypes.Roster
            Case "ItemTypes" : intType = IDTypes.ItemType
            Case "MeetingTypes" : intType = IDTypes.MeetingType
            Case "ResourceTypes" : intType = IDTypes.ResourceType
            Case "RoleTypes" : intType = IDTypes.RoleType
            Case "GroupTitles" : intType = IDTypes.GroupTitle
            Case "Themes" : intType = IDTypes.Theme
        End Select

        ' pstrTable is placed in brackets as it is, so it must be a plain table name such as those
        ' listed above.
        rsData = DBDataReader("select * from [" & pstrTable & "] where SyncID is null or SyncID = ''", True)
        While rsData.Read
            ' Unlike the single-record methods, GenerateID receives the row's own ID here.
            strSQL(intLoop1) = "update [" & pstrTable & "] set SyncID = '" & GenerateID(intType, CInt(rsData("ID"))) & "', " &
                               "ChangeDate = datetime('" & strDate & "'), " &
                               "SyncDate = datetime('1900-01-01') " &
                               "where ID = " & rsData("ID").ToString & ";"
            intLoop1 += 1
            ' The array grows after each row, so it always ends with one unused slot. With two
            ' matching rows, strSQL has length 3 and index 2 is Nothing.
            ReDim Preserve strSQL(intLoop1)
        End While
        rsData.Close()
        rsData = Nothing

        ' Updates run only after the reader is closed, so the table is not modified while it is
        ' being read. The empty check skips the trailing slot, and also the single slot when no
        ' rows matched.
        For intIndex = 0 To strSQL.Length - 1
            If Not String.IsNullOrEmpty(strSQL(intIndex)) Then
                DBExecute(strSQL(intIndex))
            End If
        Next

    End Sub

#End Region

End Class
