Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.RtfRendering
Imports MigraDoc.DocumentObjectModel.Styles
Imports System.Text
Imports System.Net.Mail
Imports System.ComponentModel
''' <summary>
''' Code to generate a blank database
''' </summary>
Module modCreateDB

    ''' <summary>
    ''' Restriction metadata read by GetRestrictions. While it is Nothing, GetRestrictions returns a
    ''' single empty restriction.
    ''' </summary>
    Private mdtR As DataTable

    ''' <summary>
    ''' Code to create the database
    ''' </summary>
    Public Class clsCreateDB
        ''' <summary>
        ''' Progress text for the caller. An empty string is raised at the end to clear it.
        ''' </summary>
        Public Event CreateStatusMessage(ByVal pstrMessage As String)
        ''' <summary>
        ''' Creates the blank database
        ''' </summary>
        ''' <param name="pstrFile">Path and file of the database</param>
        ''' <returns>True if successful</returns>
        Public Function CreateSongDatabase(ByVal pstrFile As String) As Boolean
            Dim blnReturn As Boolean
            'Create a new database
            Dim conn As SQLite.SQLiteConnection
            Dim strSQL() As String
            Dim intLoop As Integer
            Dim cmd As SQLite.SQLiteCommand

            Cursor.Current = Cursors.WaitCursor

            RaiseEvent CreateStatusMessage("Creating database structure...")

            conn = New SQLite.SQLiteConnection
            ' FailIfMissing=false lets SQLite create the file when it does not exist. IIf returns
            ' an Object, hence the ToString.
            conn.ConnectionString = "Data Source=" & pstrFile & ";FailIfMissing=false;UseUTF16Encoding=" & IIf(INIFile.UTF16, "True", "False").ToString & ";"
            Try
                conn.Open()

                'Create the tables
                strSQL = SplitEx(My.Resources.db.ToString, Environment.NewLine)

                cmd = New SQLite.SQLiteCommand
                cmd.CommandType = CommandType.Text
                cmd.Connection = conn

                ' Each line of the db resource runs as a single statement, in file order. DoEvents
                ' keeps the window responsive during the run.
                For intLoop = 0 To strSQL.Length - 1
                    cmd.CommandText = strSQL(intLoop)
                    Dim strItem As String = strSQL(intLoop)
                    cmd.ExecuteNonQuery()
                    Application.DoEvents()
                Next

                'Populate default data
                Dim xmlDB As New Xml.XmlDocument
                ' With no resolver, DTDs and external entities in DefaultData.xml are not fetched.
                xmlDB.XmlResolver = Nothing
                xmlDB.Load(System.IO.Path.Combine(Application.StartupPath, "DefaultData.xml"))
                Dim xmlList As Xml.XmlNodeList = xmlDB.SelectNodes("/defaultData")
                For Each xmlMain As Xml.XmlNode In xmlList
                    If xmlMain.HasChildNodes Then
                        For Each xmlNode As Xml.XmlNode In xmlMain.ChildNodes
                            Select Case xmlNode.Name
                                Case "tableData"
                                    Dim strTable As String
                                    Dim strInfo As String
                                    ' Every tableData node must carry both a table and an info
                                    ' attribute. A missing one throws, and creation fails.
                                    strTable = xmlNode.Attributes("table").InnerText
                                    strInfo = xmlNode.Attributes("info").InnerText
                                    If xmlNode.HasChildNodes Then
                                        RaiseEvent CreateStatusMessage("Adding " & strInfo & "...")
                                        'Process records
                                        'Read each row node
                                        For Each xmlRows As Xml.XmlNode In xmlNode.ChildNodes
                                            Select Case xmlRows.Name
                                                Case "item"
                                                    Dim strRecSQL As String
                                                    Dim strValSQL As String
                                                    strRecSQL = "insert into [" & strTable & "] ("
                                                    strValSQL = ""
                                                    For Each xmlData As Xml.XmlNode In xmlRows.ChildNodes
                                                        Select Case xmlData.Name
                                                            Case "data"
                                                                strRecSQL &= IIf(strValSQL = "", "", ", ").ToString & xmlData.Attributes("field").InnerText
                                                                ' Values are quoted unless the field type is
                                                                ' INTEGER, and single quotes are doubled. Example: a
                                                                ' text value It's is written as 'It''s', and an
                                                                ' INTEGER 5 is written as 5.
                                                                strValSQL &= IIf(strValSQL = "", "", ", ").ToString & IIf(xmlData.Attributes("type").InnerText = "INTEGER", "", "'").ToString & xmlData.InnerText.Replace("'", "''") & IIf(xmlData.Attributes("type").InnerText = "INTEGER", "", "'").ToString
                                                        End Select
                                                    Next
                                                    ' An item with no data nodes is skipped. An insert
                                                    ' for which DBExecute returns 0 aborts creation.
                                                    If strValSQL <> "" Then
                                                        strRecSQL &= ") values (" & strValSQL & ")"
                                                        If DBExecute(strRecSQL) = 0 Then Throw New Exception("Errors occured during the database creation process.")
                                                    End If
                                            End Select
                                        Next
                                    End If
                                    Application.DoEvents()
                            End Select
                        Next
                    End If
                Next


                ' Bible rows are added last. A False from PopulateBibleTable fails the whole
                ' creation.
                RaiseEvent CreateStatusMessage("Adding Bible reference data...")
                'Add the Bible table data
                If PopulateBibleTable() = False Then Throw New Exception("Errors occured during the database creation process.")

                Application.DoEvents()
                cmd.Dispose()
                conn.Close()
                conn.Dispose()
                blnReturn = True

            Catch ex As Exception
                ' On failure, the connection is closed and disposed and the error is shown. The
                ' status message and cursor are reset on both paths.
                blnReturn = False
                If conn IsNot Nothing Then
                    If conn.State <> ConnectionState.Closed Then conn.Close()
                    conn.Dispose()
                    conn = Nothing
                End If
                MessageBox.Show("An error occurred: " & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
            RaiseEvent CreateStatusMessage("")
            Cursor.Current = Cursors.Default

            Return blnReturn
        End Function

    End Class

    ''' <summary>
    ''' Update a database 
    ''' </summary>
    Public Class clsUpdateSyncDB
        Public Event ProcessMessage(ByVal pstrMessage As String)
        Private mstrBackupFile As String

        ''' <summary>
        ''' Code for updating a database so it can be synchronised
        ''' </summary>
        ''' <param name="pblnAllowUpdates">Allow updates?</param>
        ''' <param name="pblnOfflineSync">Offline syncronisation?</param>
        ''' <param name="pstrFolder">Folder for database</param>
        ''' <returns>True if successful</returns>
        Public Function UpgradeDatabase(ByVal pblnAllowUpdates As Boolean, ByVal pblnOfflineSync As Boolean, ByVal pstrFolder As String, ByVal pstrBaselineDB As String) As Boolean
            UpgradeDatabase = False

            ' Order matters. The backup is taken first so that each later failure can be undone by
            ' RestoreDB. The sync columns must exist before UpdateRecords writes SyncIDs. The
            ' baseline is copied last so it carries the upgraded data. If the backup fails,
            ' nothing is changed and False is returned.
            If BackupDB() = True Then 'do this only if we are all ok

                'Add the sync fields and tables
                If AddSyncDBStructure() = False Then
                    RestoreDB()
                    Exit Function
                End If

                'Update the existing records
                If UpdateRecords(pblnAllowUpdates, pblnOfflineSync, pstrFolder) = False Then
                    RestoreDB()
                    Exit Function
                End If

                'Create the baseline database
                If CreateBaselineDB(pstrBaselineDB, pblnAllowUpdates, pstrFolder) = False Then
                    RestoreDB()
                    Exit Function
                End If


                RaiseEvent ProcessMessage("Database updates complete")
                UpgradeDatabase = True
            End If
        End Function

        ''' <summary>
        ''' Backup the core database file
        ''' </summary>
        Private Function BackupDB() As Boolean
            ' If DBExecute returns 0 for the VACUUM, no backup is made and False is returned.
            BackupDB = False
            'First, back up the original database file
            RaiseEvent ProcessMessage("Backing up original database")
            'Do the VACUUM here to try and preserve the database ID before we copy the file
            If DBExecute("VACUUM") <> 0 Then
                ' The database is closed while files are renamed and copied. It is reopened
                ' afterwards whether or not the backup worked.
                DBConnect(False)
                Try
                    'Does the backup file already exist?
                    If System.IO.File.Exists(System.IO.Path.Combine(gstrDBPath, gstrDBName & ".bak")) Then
                        'Loop through increasing numbers until there is none left
                        Dim intLoop As Integer = 1
                        ' Older backups are kept. An existing .bak is moved to the first free
                        ' numbered name. Example: with name.bak and name.1.bak present, name.bak
                        ' becomes name.2.bak, and the fresh copy becomes name.bak.
                        Do While System.IO.File.Exists(System.IO.Path.Combine(gstrDBPath, gstrDBName & "." & intLoop.ToString & ".bak"))
                            intLoop += 1
                        Loop
                        'Backup temp file . bak
                        mstrBackupFile = System.IO.Path.Combine(gstrDBPath, gstrDBName & "." & intLoop.ToString & ".bak")
                        ' mstrBackupFile holds the older backup that was moved aside, not the
                        ' fresh copy that RestoreDB uses.
                        System.IO.File.Move(System.IO.Path.Combine(gstrDBPath, gstrDBName & ".bak"), mstrBackupFile)
                    End If
                    'Backup database
                    System.IO.File.Copy(System.IO.Path.Combine(gstrDBPath, gstrDBName), System.IO.Path.Combine(gstrDBPath, gstrDBName & ".bak"))
                    BackupDB = True
                Catch ex As Exception
                    RaiseEvent ProcessMessage("Error while backing up: " & ex.Message)
                End Try
                DBConnect(True)
            End If
        End Function

        ''' <summary>
        ''' Restore the backup database
        ''' </summary>
        Private Function RestoreDB() As Boolean
            RestoreDB = False
            'Errors have occured, so put everything back as it was
            RaiseEvent ProcessMessage("Restoring original database due to errors")
            ' Any older .bad file is deleted. The failed database is then renamed to .bad, and the
            ' .bak made by BackupDB is moved into its place. If a step throws, the later steps do
            ' not run and only a message is raised.
            DBConnect(False)
            Try
                'Delete any existing 'bad' file
                If System.IO.File.Exists(System.IO.Path.Combine(gstrDBPath, gstrDBName & ".bad")) = True Then System.IO.File.Delete(System.IO.Path.Combine(gstrDBPath, gstrDBName & ".bad"))
                'Move the current database to a .bad file
                System.IO.File.Move(System.IO.Path.Combine(gstrDBPath, gstrDBName), System.IO.Path.Combine(gstrDBPath, gstrDBName & ".bad"))
                'rename the backup file
                System.IO.File.Move(System.IO.Path.Combine(gstrDBPath, gstrDBName & ".bak"), System.IO.Path.Combine(gstrDBPath, gstrDBName))
            Catch ex As Exception
                RaiseEvent ProcessMessage("Error while restoring: " & ex.Message)
            End Try
            'The database is not reopened, as the program will shut down here
        End Function

        ''' <summary>
        ''' Add the new tables and fields
        ''' </summary>
        ''' <returns>True if successful</returns>
        Private Function AddSyncDBStructure() As Boolean
            Dim strSQL() As String
            Dim intLoop As Integer
            Dim Point As String = ""

            RaiseEvent ProcessMessage("Upgrading database")

            AddSyncDBStructure = False

            Try
                'Create the new tables
                strSQL = SplitEx(My.Resources.SyncDB.ToString, Environment.NewLine)
                For intLoop = 0 To strSQL.Length - 1
                    ' Blank lines in the SyncDB resource are skipped. Every other line runs as one
                    ' statement, and Point keeps that statement for the error message.
                    If strSQL(intLoop).Trim <> "" Then
                        Point = "Processing SQL: " & strSQL(intLoop)
                        DBExecute(strSQL(intLoop), True)
                    End If
                Next

                AddSyncDBStructure = True
            Catch ex As Exception
                RaiseEvent ProcessMessage("Error while updating DB structure: " & ex.Message)
                RaiseEvent ProcessMessage("Point: " & Point)
            End Try
        End Function

        ''' <summary>
        ''' Update the database
        ''' </summary>
        ''' <param name="pblnAllowUpdates">Allow updates</param>
        ''' <param name="pblnOfflineSync">Offline sync</param>
        ''' <param name="pstrFolder">Folder to sync with</param>
        ''' <returns>True if successful</returns>
        Private Function UpdateRecords(ByVal pblnAllowUpdates As Boolean, ByVal pblnOfflineSync As Boolean, ByVal pstrFolder As String) As Boolean
            ' A new GUID becomes the DBID on every upgrade, so the upgraded database gets an ID of
            ' its own.
            Dim strDBID As String
            Dim strTables() As String

            'Generate a new DBID
            strDBID = Guid.NewGuid.ToString

            ' The result starts as True and is set to False on either failure. A failure part way
            ' through the table loop leaves the earlier tables already updated, and the caller
            ' then restores the backup.
            UpdateRecords = True
            'First update the Version record
            Try
                RaiseEvent ProcessMessage("Updating record in Version table")
                UpdateVersionTable(pblnAllowUpdates, pblnOfflineSync, pstrFolder, strDBID)
            Catch ex As Exception
                RaiseEvent ProcessMessage("Error while updating records: " & ex.Message)
                UpdateRecords = False
                Exit Function
            End Try

            'Now update all the tables 
            strTables = {"Songs", "Meetings", "Contacts", "Resources", "Rosters", "ItemTypes", "MeetingTypes", "ResourceTypes", "RoleTypes", "Themes", "GroupTitles"}
            ' CustomMessages is not in this list. UpdateSongDatabase adds its SyncIDs separately.
            Try
                Dim intLoop As Integer
                For intLoop = 0 To strTables.Length - 1
                    RaiseEvent ProcessMessage("Updating records in " & strTables(intLoop) & " table")
                    'Add the SyncID to all existing records
                    AddSyncIDToTable(strTables(intLoop))
                Next
            Catch ex As Exception
                RaiseEvent ProcessMessage("Error while updating records: " & ex.Message)
                UpdateRecords = False
            End Try


        End Function

        ''' <summary>
        ''' Update the version table
        ''' </summary>
        ''' <param name="pblnAllowUpdates">Allow updates</param>
        ''' <param name="pblnOfflineSync">Offline sync</param>
        ''' <param name="pstrFolder">Sync Folder</param>
        Private Sub UpdateVersionTable(ByVal pblnAllowUpdates As Boolean, ByVal pblnOfflineSync As Boolean, ByVal pstrFolder As String, ByVal pstrID As String)
            ' Booleans are stored as -1 for true and 0 for false. LastProcessID restarts at 0, and
            ' a ' in the folder path is written as ''.
            DBExecute("UPDATE Version set DBID = '" & pstrID & "', SyncFolderName = '" & pstrFolder.Replace("'", "''") & "', AllowUpdates = " & IIf(pblnAllowUpdates = True, "-1", "0") & ", OfflineSync = " & IIf(pblnOfflineSync = True, "-1", "0") & ", LastProcessID = 0 where [Record] = 'Current'")
        End Sub

        ''' <summary>
        ''' Add SyncIDs to a table
        ''' </summary>
        ''' <param name="pstrTable">Table to process</param>
        Public Sub AddSyncIDToTable(ByVal pstrTable As String)
            Dim dtr As SQLite.SQLiteDataReader
            Dim intLoop As Integer = 0
            Dim strSQL() As String
            Dim strDate As String
            Dim enIDType As IDTypes

            ' UTC text in this layout is accepted by SQLite's datetime(). The same value is
            ' written to ChangeDate and SyncDate.
            strDate = Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss")

            ReDim strSQL(intLoop)

            ' A table name not listed here leaves enIDType at its default value.
            Select Case pstrTable
                Case "Songs" : enIDType = IDTypes.Song
                Case "Meetings" : enIDType = IDTypes.Meeting
                Case "Contacts" : enIDType = IDTypes.Contact
                Case "Resources" : enIDType = IDTypes.Resource
                Case "Rosters" : enIDType = IDTypes.Roster
                Case "ItemTypes" : enIDType = IDTypes.ItemType
                Case "MeetingTypes" : enIDType = IDTypes.MeetingType
                Case "ResourceTypes" : enIDType = IDTypes.ResourceType
                Case "RoleTypes" : enIDType = IDTypes.RoleType
                Case "GroupTitles" : enIDType = IDTypes.GroupTitle
                Case "Themes" : enIDType = IDTypes.Theme
                Case "CustomMessages" : enIDType = IDTypes.CustomMessage
            End Select

            dtr = DBDataReader("select * from [" & pstrTable & "]", True)
            Do Until dtr.Read = False
                ' Each row gets a sequence number from 1 upward, in the order the reader returns
                ' rows. Example: the third row read gets GenerateID(enIDType, 3). Every row shares
                ' the one strDate.
                strSQL(intLoop) = "update [" & pstrTable & "] set SyncID = '" & GenerateID(enIDType, intLoop + 1) & "', ChangeDate = datetime('" & strDate & "'), SyncDate = datetime('" & strDate & "') where ID = " & dtr("ID").ToString & ";"
                intLoop += 1

                ' The array grows after each row, so it always ends with one unused Nothing slot,
                ' which is skipped below. An empty table leaves only that slot.
                ReDim Preserve strSQL(intLoop)
            Loop
            dtr.Close()
            dtr = Nothing
            ' The updates are queued and run only after the reader is closed, so no write happens
            ' while the select is still being read.
            For intLoop = 0 To strSQL.Length - 1
                If strSQL(intLoop) IsNot Nothing Then
                    If strSQL(intLoop).Trim <> "" Then
                        DBExecute(strSQL(intLoop))
                    End If
                End If
            Next

        End Sub

        ''' <summary>
        ''' Create the baseline database file
        ''' </summary>
        ''' <param name="pstrDB">Database name</param>
        ''' <param name="pblnAllowUpdates">Allow updates</param>
        ''' <param name="pstrFolder">Folder for database</param>
        ''' <returns>True if successful</returns>
        Public Function CreateBaselineDB(ByVal pstrDB As String, ByVal pblnAllowUpdates As Boolean, ByVal pstrFolder As String) As Boolean
            'Copy the database to create a baseline and allow clients to sync offline
            Dim strFile As String = System.IO.Path.Combine(pstrFolder, pstrDB)

            CreateBaselineDB = False
            RaiseEvent ProcessMessage("Creating Baseline DB")

            ' An existing baseline file is deleted first. If that delete fails, the method returns
            ' False before the Version row is touched.
            Try
                If System.IO.File.Exists(strFile) = True Then
                    System.IO.File.Delete(strFile)
                End If
            Catch : RaiseEvent ProcessMessage("Error while creating Baseline DB: File already exists and unable to delete") : Exit Function
            End Try

            'We will set the sync folder to be empty, otherwise client installs will try to sync to a non-existent location
            'So, we will set AllowUpdates to be true, so that any updates can still be entered in the database before it is deployed. This
            'table is not synchronised, so this is not a problem, but we will set it back afterwards
            If pblnAllowUpdates = False Then DBExecute("update Version set AllowUpdates = -1 where [Record] = 'Current'")
            ' The cleared folder name, AllowUpdates = -1 and the Setup flag apply only while the
            ' file is copied. They are put back below, even if the copy fails.
            DBExecute("update Version set SyncFolderName = '' where [Record] = 'Current'")
            'Set the SyncDB to be true (temporarily) while we do the baseline DB so that we can record data for the SA database 
            'Once the DB has been made, the sync settings will get set correctly by closing the DB and letting the calling function handle 
            'setting things up properly
            INIFile.SyncDBSettings.Setup = True
            ' The database is closed so the file can be copied. It is reopened before the settings
            ' are put back.
            DBConnect(False)
            Try
                System.IO.File.Copy(System.IO.Path.Combine(gstrDBPath, gstrDBName), strFile)
                CreateBaselineDB = True
            Catch ex As Exception
                RaiseEvent ProcessMessage("Error while creating Baseline DB: " & ex.Message)
            End Try
            DBConnect(True)
            'Set these back to turn off baseline database processing
            INIFile.SyncDBSettings.Setup = False
            ' AllowUpdates goes back to 0 only when it was forced to -1 above. The folder name is
            ' restored from pstrFolder with its quotes doubled.
            If pblnAllowUpdates = False Then DBExecute("update Version set AllowUpdates = 0 where [Record] = 'Current'")
            DBExecute("update Version set SyncFolderName = '" & pstrFolder.Replace("'", "''") & "' where [Record] = 'Current'")

        End Function

    End Class

    ''' <summary>
    ''' Subroutine to upgrade the current database to the latest version
    ''' </summary>
    Public Sub UpdateSongDatabase()
        'Look up the db_changes system resource for a list of 
        'changes to make to bring the db up-to-date
        Dim strSQL() As String
        Dim intLoop As Integer
        Dim blnDoChange As Boolean
        Dim lngDBVersion As Integer
        Dim strPoint As String = ""

        lngDBVersion = GetDBVersion()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            'Update the database structure
            strSQL = SplitEx(My.Resources.db_changes.ToString, Environment.NewLine)
            For intLoop = 0 To strSQL.Length - 1
                ' Lines of db_changes are grouped under '--Version:N' headers. A header sets
                ' blnDoChange to True only when the database is older than N. The flag then holds
                ' for every following line until the next header, so lines before the first header
                ' never run. Example: at version 7, the lines under '--Version:8' and later
                ' headers run, and those under '--Version:7' and earlier do not.
                If strSQL(intLoop).StartsWith("--Version:") = True Then
                    'See if we need to do this update
                    If lngDBVersion < ValInt(strSQL(intLoop).Split(":")(1)) Then
                        frmMDIMain.lblStatus.Text = "Upgrading database...please wait..."
                        blnDoChange = True
                    Else
                        blnDoChange = False
                    End If
                End If
                If blnDoChange = True Then
                    'Do the update
                    If strSQL(intLoop).StartsWith("--") = False Then
                        ' Header lines and other '--' lines are skipped. Every other line in an
                        ' active block is sent as one statement, and strPoint keeps the statement
                        ' being run.
                        strPoint = "Processing SQL: " & strSQL(intLoop)
                        DBExecute(strSQL(intLoop), True)
                    End If
                End If
            Next


            'Update the database data
            'Clear then populate the report table to the latest values
            If lngDBVersion <= 4 Then
                ' For version 4 and older, all reports are deleted and reloaded from the Reports
                ' section of DefaultData.xml.
                strPoint = "Updating reports"
                DBExecute("delete from Reports")
                PopulateReportTable()
            End If

            'Add the Custom Message item codes
            If lngDBVersion <= 10 Then
                If INIFile.SyncDBSettings.SyncDB = False Then
                    'If we are going to perform an upgrade we will need to remove the sync tables fully here, as if we had not dropped these as part of upgrading the version, they would now
                    'want to be updated to include the SyncID, CreateDate and ChangeDate which would be too late in the process
                    DBExecute("DROP TABLE IF EXISTS _sync_Songs;")
                    DBExecute("DROP TABLE IF EXISTS _sync_CustomMessages;")
                End If

                ' The stored Description is compared lower-cased. Every existing match is renamed
                ' before the insert below, so afterwards only the new row is called Custom
                ' Message.
                If ReturnKeyValue("select [Description] from [ItemTypes] where [Description] = 'Custom Message'").ToLower = "custom message" Then
                    'There is already an item called Custom Message, and we will be adding one. So we can take one of two routes:
                    'a) Force a rename, and rename the first person to create a new item type
                    'b) Rename the existing Custom message item, and add the new one
                    'b is preferred, as chances are this will be a programmatically added custom message type
                    DBExecute("update ItemTypes set [Description] = '_CustomMessage' where [Description] = 'Custom Message'")
                    ' In a sync database, the renamed row gets a fresh UTC ChangeDate.
                    If INIFile.SyncDBSettings.SyncDB = True Then DBExecute("update ItemTypes set ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "') where [Description] = '_CustomMessage'")
                    MessageBox.Show("A new item type, called 'Custom Message', is being added to your database. However, there is an existing item already present with the name 'Custom Message'. To avoid confusion, the existing item has been renamed to '_CustomMessage'.", "Existing 'Custom Message' Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                'Add new item type
                DBExecute("INSERT INTO ItemTypes ([Description]) VALUES ('Custom Message')")

            End If

            'If we are sync version 10 or newer and we are sync DB, add the SyncID to the CustomMessages We need to do this manually as it may already exist
            If lngDBVersion >= 10 And INIFile.SyncDBSettings.SyncDB = True Then
                Dim dtr As SQLite.SQLiteDataReader = DBDataReader("select * from CustomMessages", False)
                ' A CustomMessages table with 26 or fewer columns is taken to lack the sync
                ' columns. The three ALTERs below raise the count past 26, so a later start skips
                ' this block and the columns are not added a second time.
                If dtr.FieldCount <= 26 Then
                    dtr.Close()
                    ' Errors from the ALTERs or from the SyncID fill are dropped here, so the rest
                    ' of the upgrade still runs.
                    Try
                        Dim syncdb As New clsUpdateSyncDB
                        DBExecute("ALTER TABLE CustomMessages ADD SyncID VARCHAR(30);")
                        DBExecute("ALTER TABLE CustomMessages ADD ChangeDate DATE;")
                        DBExecute("ALTER TABLE CustomMessages ADD SyncDate DATE;")
                        syncdb.AddSyncIDToTable("CustomMessages")
                    Catch ex As Exception

                    End Try
                Else
                    dtr.Close()
                End If
                dtr = Nothing
            End If

            'Update any data records
            strPoint = "Updating data records"
            UpdateDataRecords(lngDBVersion)


            'Fix any data records that may have been affected
            strPoint = "Fixing data records"
            ' Item types are added before this step, so duplicates of Reading, PowerPoint or Media
            ' are removed in the same pass.
            FixDataRecords()

            'Check that the new roster item table has been created
            strPoint = "Fixing roster table"
            CheckForRosterItemsTable()

        Catch ex As Exception
            MessageBox.Show("An error occurred while upgrading the database: " & Environment.NewLine & ex.Message & Environment.NewLine & strPoint, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        ' This is reached after success and after any failure. The Catch above shows the error,
        ' and a failure skips the remaining steps.
        frmMDIMain.lblStatus.Text = ""
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub CheckForRosterItemsTable()
        'From 1.114 and onwards, a new table called RosterItems is needed
        'If the table exists, it has been done already
        Dim strSQL As String = "select * from RosterItems"
        ' The select is a probe. Any error from it is taken to mean RosterItems is missing, and
        ' the table and its unique index are then created.
        Try
            DBExecute(strSQL, True)
        Catch
            'It does not exist, so create it
            strSQL = "CREATE TABLE RosterItems ( [ID] INTEGER PRIMARY KEY, RosterID INTEGER NOT NULL, MeetingDate DATE NOT NULL, MeetingTypeID INTEGER NOT NULL, ContactID INTEGER, RoleID INTEGER, GroupTitle VARCHAR(255));"
            DBExecute(strSQL, True)
            strSQL = "CREATE UNIQUE INDEX idx_RosterItems_ID ON RosterItems(ID);"
            DBExecute(strSQL, True)
        End Try
    End Sub


    ''' <summary>
    ''' Procedure to populate the Bible table
    ''' </summary>
    ''' <returns>True if successful</returns>
    Private Function PopulateBibleTable() As Boolean
        Dim Bible As New clsBible
        Dim intBook As Integer
        Dim intChapter As Integer
        Dim intVerse As Integer
        Dim intLastVerse As Integer

        PopulateBibleTable = True

        Bible.LoadData()
        ' Existing Bible rows are removed first, so running this again does not duplicate verses.
        DBExecute("delete from Bible")

        ' All verse inserts share one transaction.
        BeginTransaction()
        For intBook = 1 To Bible.TotalBooks
            intChapter = 1
            ' Chapters run from 1 until GetBookChapterVerses returns 0, with a cap of 170.
            ' Example: for a book with 3 chapters, chapters 1 to 3 are inserted, chapter 4 returns
            ' 0, and the next book starts.
            Do
                intLastVerse = Bible.GetBookChapterVerses(intBook, intChapter)
                If intLastVerse = 0 Then Exit Do
                For intVerse = 1 To intLastVerse
                    ' A failed insert marks the result False, but the loop carries on and the
                    ' transaction is still ended.
                    If DBExecute("INSERT INTO Bible ([Book], Chapter, Verse) VALUES(" & intBook & ", " & intChapter & ", " & intVerse & ")") = 0 Then PopulateBibleTable = False
                Next
                intChapter += 1
            Loop While intChapter <= 170
        Next

        EndTransaction()

    End Function

    ''' <summary>
    ''' Update any database records that are affected
    ''' </summary>
    ''' <param name="pintVersion">Database version</param>
    Private Sub UpdateDataRecords(ByVal pintVersion As Integer)
        Dim strSQL() As String
        Dim intLoop As Integer
        Dim strTemp As String

        ' Databases older than version 3 get the Reading, PowerPoint and Media item types.
        If pintVersion < 3 Then
            strTemp = "insert into ItemTypes (Description) VALUES ("
            strSQL = SplitEx(strTemp & "'Reading')" & Environment.NewLine & _
                                    strTemp & "'PowerPoint')" & Environment.NewLine & _
                                    strTemp & "'Media')", Environment.NewLine)
            For intLoop = 0 To strSQL.Length - 1
                DBExecute(strSQL(intLoop))

            Next
        End If

    End Sub

    ''' <summary>
    ''' Fix any records affected by the synchronise process
    ''' </summary>
    Private Sub FixDataRecords()
        'This will fix any database issues with duplicate items
        'created by the upgrade process for Readings, PowerPoint and
        'Media items.
        Dim dtr As SQLite.SQLiteDataReader
        Dim strFix As String = ""
        Dim strSQL As String

        strSQL = "select ID, Description from ItemTypes where Description in ('Reading', 'PowerPoint', 'Media')"
        dtr = DBDataReader(strSQL, True)
        ' For each of the three descriptions, the first row the query returns is kept and every
        ' later one is queued for deletion. Example: Reading rows returned as IDs 4 then 12 cause
        ' 12 to be deleted.
        Dim blnR, blnP, blnM As Boolean
        While dtr.Read
            If dtr("Description").ToString = "Reading" And blnR = True Then
                strFix = strFix & IIf(strFix = "", "", ",").ToString & dtr("ID").ToString
            End If
            If dtr("Description").ToString = "Reading" And blnR = False Then blnR = True

            If dtr("Description").ToString = "PowerPoint" And blnP = True Then
                strFix = strFix & IIf(strFix = "", "", ",").ToString & dtr("ID").ToString
            End If
            If dtr("Description").ToString = "PowerPoint" And blnP = False Then blnP = True

            If dtr("Description").ToString = "Media" And blnM = True Then
                strFix = strFix & IIf(strFix = "", "", ",").ToString & dtr("ID").ToString
            End If
            If dtr("Description").ToString = "Media" And blnM = False Then blnM = True

        End While
        dtr.Close()
        dtr = Nothing

        Dim strID() As String
        ' strFix holds IDs joined by commas. An empty string splits into one empty entry, which is
        ' skipped.
        strID = strFix.Split(",")
        strSQL = "delete from ItemTypes where ID = "
        Dim intLoop As Integer
        For intLoop = 0 To strID.Length - 1
            If strID(intLoop) <> "" Then
                DBExecute(strSQL & strID(intLoop))
            End If
        Next

        'We have changed the SQL statement in the general report 0001-01-01 update to cater for a null value
        If ReturnKeyValue("select count(*) from Reports where ReportName = 'General song popularity listing' and [SQL] like '%0001-01-01%'") = "0" Then
            ' This runs only while the stored report SQL lacks 0001-01-01, so it is applied once.
            ' Quotes inside the SQL text are doubled for the literal.
            DBExecute("UPDATE Reports set [SQL] = 'Select Songs.ID, Songs.Title, Songs.Source, Songs.SongNumber, Songs.AuthorWords, Songs.AuthorMusic, (Select count(*) from MeetingItems Where MeetingItems.ItemTypeID = 1 and MeetingItems.SongID = Songs.ID and MeetingItems.MeetingID in (select Meetings.ID from Meetings where Meetings.MeetingDate <> ''0001-01-01'')) As SongCount From Songs Where Hidden = 0 Group By Songs.ID, Songs.Title, Songs.Source, Songs.SongNumber Order By SongCount Desc, lower(Songs.Title)' where [ReportName] = 'General song popularity listing'")
        End If

    End Sub

    Public Sub DBReport()
        Dim strTemp As New StringBuilder
        Dim intTable As Integer
        Dim intField As Integer

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'Create some initial program information
        strTemp.Append("PROGRAM INFORMATION" & Environment.NewLine)
        strTemp.Append(String.Format("Version {0}", Application.ProductVersion.ToString) & Environment.NewLine)

        'First, figure out how many tables we have
        ReDim mstrTables(0)
        ' mstrTables is reset first, and LoadTablesSchema fills it from index 0.
        LoadTablesSchema()

        'Now load the field details for each table
        strTemp.Append(Environment.NewLine)
        strTemp.Append("DATABASE INFORMATION (Ver: " & GetDBVersion.ToString & ")" & Environment.NewLine)
        For intTable = 0 To mstrTables.Length - 1
            strTemp.Append("Table: " & mstrTables(intTable) & " (" & GetTableCount(mstrTables(intTable)).ToString & " rows)" & Environment.NewLine)
            LoadFieldSchema(mstrTables(intTable), "Tables")
            ' LoadFieldSchema refills the module-level field arrays for this table before they are
            ' read here.
            For intField = 0 To mstrFieldNames.Length - 1
                strTemp.Append(vbTab & mstrFieldNames(intField) & IIf(mblnFieldKey(intField) = True, " - KEY", "").ToString & " (" & mstrFieldTypes(intField) & IIf(mstrFieldLength(intField) = "", "", ", Length=" & mstrFieldLength(intField)).ToString & ")" & Environment.NewLine)
            Next
        Next

        'Capture some OS information to make things easier if we ever need to debug issues in the log
        strTemp.Append(Environment.NewLine)
        strTemp.Append("OS INFORMATION" & Environment.NewLine)
        strTemp.Append(My.Computer.Info.OSFullName & Environment.NewLine)
        strTemp.Append(Environment.GetEnvironmentVariable("PROCESSOR_ARCHITECTURE") & Environment.NewLine)
        strTemp.Append(Environment.OSVersion.ServicePack & Environment.NewLine)
        strTemp.Append("Keyboard layout: " & System.Windows.Forms.InputLanguage.CurrentInputLanguage.LayoutName.ToString & Environment.NewLine)
        strTemp.Append("Culture: " & System.Windows.Forms.InputLanguage.CurrentInputLanguage.Culture.DisplayName.ToString & Environment.NewLine)

        strTemp.Append(Environment.NewLine)
        'Add in the current modules and versions
        strTemp.Append("DLL INFORMATION" & Environment.NewLine)
        For Each dll As System.Diagnostics.ProcessModule In System.Diagnostics.Process.GetCurrentProcess.Modules
            strTemp.Append(dll.FileName & " (version " & dll.FileVersionInfo.ProductVersion & ")" & Environment.NewLine)
        Next

        strTemp.Append(Environment.NewLine)
        strTemp.Append("INI FILE" & Environment.NewLine)

        'Note we dont want to include the password fields in the INI file details
        Dim strINIContents As String

        ' The settings are saved first, so the file exists (before the first close) and is current.
        INIFile.Save()
        strINIContents = System.IO.File.ReadAllText(System.IO.Path.Combine(INIFile.INIFilePath, INIFile.INIFilename))
        ' This keeps the text up to and including 'SMTP Password=' (14 characters) and resumes two
        ' characters before 'SMTP Max Recipients', which drops the value and keeps the CRLF.
        ' Example: 'SMTP Password=abc' CRLF 'SMTP Max Recipients=5' becomes 'SMTP Password=' CRLF
        ' 'SMTP Max Recipients=5'. Both keys must be present, in this order, or Substring throws.
        strINIContents = strINIContents.Substring(0, strINIContents.IndexOf("SMTP Password=") + 14) & strINIContents.Substring(strINIContents.IndexOf("SMTP Max Recipients") - 2)
        ' The same cut is made for the CCLI password. 'CCLI Password=' is also 14 characters, and
        ' 'CCLI Control Delay' must follow it.
        strINIContents = strINIContents.Substring(0, strINIContents.IndexOf("CCLI Password=") + 14) & strINIContents.Substring(strINIContents.IndexOf("CCLI Control Delay") - 2)

        strTemp.Append(strINIContents)

        If BiblesPresent = True Then
            strTemp.Append(Environment.NewLine)
            strTemp.Append("BIBLE FILES PRESENT" & Environment.NewLine)
            For Each Bible As modBible.BibleDefinition In Bibles
                strTemp.Append(Bible.Filename & " - " & Bible.Description & Environment.NewLine)
            Next
        End If

        strTemp.Append(Environment.NewLine)
        strTemp.Append("IMAGES FOLDER INFO" & Environment.NewLine)
        Dim strFile As String = ""
        Dim strImages As String()
        strImages = System.IO.Directory.GetFiles(INIFile.ImagePath, "*.*", System.IO.SearchOption.TopDirectoryOnly)
        If strImages.Length = 0 Then
            strTemp.Append("No files found" & Environment.NewLine)
        Else
            For Each strFile In strImages
                Dim fi As New System.IO.FileInfo(strFile)
                ' Sizes are bytes divided by 1000. Example: 2048 bytes shows as 2.048 k.
                strTemp.Append(System.IO.Path.GetFileName(strFile) & " Size: " & (fi.Length / 1000) & " k" & Environment.NewLine)
            Next
        End If
        strImages = Nothing

        System.Windows.Forms.Cursor.Current = Cursors.Default

        'Create a file based on the information
        Dim SD As New SaveFileDialog
        SD.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        SD.Title = "Save Report"
        SD.FileName = "report.txt"
        ' The report is built before the dialog opens. Cancelling discards it without writing
        ' anything.
        If SD.ShowDialog(Nothing) = Windows.Forms.DialogResult.OK Then
            Dim fi As String = SD.FileName
            Try
                System.IO.File.WriteAllText(fi, strTemp.ToString)
                MessageBox.Show("The system report has been created successfully!", "Report completed", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("An error occurred while saving the report." & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
        SD.Dispose()

    End Sub

    ''' <summary>
    ''' Table information
    ''' </summary>
    Private mstrTables() As String

    ''' <summary>
    ''' Field information
    ''' </summary>
    Private mstrFieldNames() As String
    Private mstrFieldTypes() As String
    Private mstrFieldLength() As String
    Private mblnFieldKey() As Boolean

    ''' <summary>
    ''' Procedure to load the table information for the database
    ''' </summary>
    Private Sub LoadTablesSchema()
        Dim cn As SQLite.SQLiteConnection
        Dim dt As DataTable
        Dim intSchemaName As Integer = -1
        Dim intSchemaType As Integer = -1
        Dim intLoop As Integer
        Dim intRow As Integer
        Dim dr As DataRow
        Dim strColumn As String

        'Connect to the database
        intLoop = 0

        ' This is a separate connection with FailIfMissing=True, so a missing database file throws
        ' instead of creating an empty one.
        cn = New SQLite.SQLiteConnection("Data Source=" & System.IO.Path.Combine(gstrDBPath, gstrDBName) & ";FailIfMissing=True;")
        cn.Open()

        'Read in the schema
        dt = New DataTable
        dt = cn.GetSchema("Tables")

        'Get the columns from the schema
        For intRow = 0 To dt.Columns.Count - 1
            strColumn = dt.Columns(intRow).ColumnName
            Select Case strColumn
                Case "TABLE_NAME" : intSchemaName = intRow
                Case "TABLE_TYPE" : intSchemaType = intRow
            End Select
        Next

        'Read the table schema information into the array
        For Each dr In dt.Select("", dt.Columns(2).ColumnName & " ASC")
            ' Only rows of type TABLE or BASE TABLE are listed, so views are left out.
            If dr(intSchemaType).ToString.ToUpper = "TABLE" Or dr(intSchemaType).ToString.ToUpper = "BASE TABLE" Then
                'Add the table to the array
                ReDim Preserve mstrTables(intLoop)
                mstrTables(intLoop) = dr(intSchemaName).ToString
                intLoop += 1
            End If
        Next

        dt = Nothing

        cn.Close()
        cn = Nothing

    End Sub

    ''' <summary>
    ''' Procedure to get the field information for a table
    ''' </summary>
    ''' <param name="pstrTable">Table name</param>
    ''' <param name="pstrTarget">Target of the restrictions</param>
    Private Sub LoadFieldSchema(ByVal pstrTable As String, ByVal pstrTarget As String)
        Dim strRestrict() As String
        Dim dt As DataTable
        Dim cn As SQLite.SQLiteConnection
        Dim dtI As DataTable

        'Connect to the database
        cn = New SQLite.SQLiteConnection("Data Source=" & System.IO.Path.Combine(gstrDBPath, gstrDBName) & ";FailIfMissing=True;")
        cn.Open()

        'Get the schema information for the tables
        strRestrict = GetRestrictions(pstrTarget, pstrTable, "", "", "")
        dt = New DataTable
        dt = cn.GetSchema("Columns", strRestrict)

        'Get the schema information for the index columns
        dtI = New DataTable
        dtI = cn.GetSchema("IndexColumns", New String() {Nothing, Nothing, pstrTable})

        ExtractFieldData(pstrTarget, pstrTable, dt, dtI)

        dt = Nothing
        dtI = Nothing
        cn.Close()

    End Sub

    ''' <summary>
    ''' Extract the data from the schema and place into the relevant field array
    ''' </summary>
    ''' <param name="pstrTarget">Target of the schema</param>
    ''' <param name="pstrTable">Table being processed</param>
    ''' <param name="dt">Field schema information</param>
    ''' <param name="dtI">Index columns</param>
    Private Sub ExtractFieldData(ByVal pstrTarget As String, ByVal pstrTable As String, ByVal dt As DataTable, ByVal dtI As DataTable)
        Dim intSchemaPrecision As Integer = -1
        Dim intSchemaName As Integer = -1
        Dim intSchemaType As Integer = -1
        Dim intSchemaColl As Integer = -1
        Dim intSchemaData As Integer = -1
        Dim intLoop As Integer
        Dim intField As Integer = 0
        Dim strColumn As String
        Dim dr As DataRow

        'Get the columns from the schema
        For intLoop = 0 To dt.Columns.Count - 1
            strColumn = dt.Columns(intLoop).ColumnName
            Select Case strColumn
                Case "COLUMN_NAME" : intSchemaName = intLoop
                Case "TYPE_NAME" : intSchemaType = intLoop
                Case "ORDINAL_POSITION" : intSchemaColl = intLoop
                ' TYPE_NAME and DATA_TYPE both set intSchemaType, so whichever of the two comes
                ' later in the schema wins.
                Case "DATA_TYPE" : intSchemaType = intLoop
                Case "IS_NULLABLE"
                Case "NUMERIC_PRECISION", "DECIMAL_DIGITS" : intSchemaPrecision = intLoop
                Case "NUMERIC_SCALE"
                Case "NUM_PREC_RADIX"
                Case "CHARACTER_MAXIMUM_LENGTH", "COLUMN_SIZE" : intSchemaData = intLoop
            End Select
        Next

        'Get the table information
        For Each dr In dt.Select("TABLE_NAME = '" & pstrTable & "'", dt.Columns(intSchemaColl).ColumnName)
            ' The arrays grow by one per column, in ORDINAL_POSITION order.
            ReDim Preserve mstrFieldLength(intField)
            ReDim Preserve mstrFieldNames(intField)
            ReDim Preserve mstrFieldTypes(intField)
            ReDim Preserve mblnFieldKey(intField)

            mstrFieldNames(intField) = dr(intSchemaName).ToString
            mblnFieldKey(intField) = IsKeyColumn(dr(intSchemaName).ToString, dtI)
            mstrFieldTypes(intField) = dr(intSchemaType).ToString
            ' A length is shown only when the size is non-empty and non-zero and the precision is
            ' empty or zero. Example: size 255 with precision 0 shows Length=255, and any size
            ' with precision 10 shows no length.
            If dr(intSchemaData).ToString <> "" And dr(intSchemaData).ToString <> "0" And (dr(intSchemaPrecision).ToString = "" Or dr(intSchemaPrecision).ToString = "0") Then
                mstrFieldLength(intField) = dr(intSchemaData).ToString
            Else
                mstrFieldLength(intField) = ""
            End If

            intField += 1
        Next

    End Sub

    ''' <summary>
    ''' Determine if a column is part of the key
    ''' </summary>
    ''' <param name="pstrColumn">Column</param>
    ''' <param name="dtI">Key schema information</param>
    ''' <returns>True if key</returns>
    Private Function IsKeyColumn(ByVal pstrColumn As String, ByVal dtI As DataTable) As Boolean
        Dim intColumnName As Integer = -1
        Dim intLoop As Integer
        Dim dr As DataRow

        IsKeyColumn = False

        'Get the columns from the schema
        For intLoop = 0 To dtI.Columns.Count - 1
            Select Case dtI.Columns(intLoop).ColumnName
                Case "COLUMN_NAME" : intColumnName = intLoop
                Case "NON_UNIQUE"
                Case "PRIMARY_KEY"
                Case "INDEX_NAME"
            End Select
        Next

        'Step through the keys
        For Each dr In dtI.Select("COLUMN_NAME = '" & pstrColumn & "'")
            ' The match is by column name, within the index columns of the table being read.
            If dr(intColumnName).ToString = pstrColumn Then
                IsKeyColumn = True
                Exit For
            End If
        Next

        dr = Nothing

    End Function

    ''' <summary>
    ''' Get any restrictions needed for the database pulls
    ''' </summary>
    ''' <param name="pstrCollection">The collection required</param>
    ''' <param name="pstrTable">Table name</param>
    ''' <param name="pstrColumn">Column name</param>
    ''' <param name="pstrProc">Procedure name</param>
    ''' <param name="pstrProcType">Procedure type</param>
    Private Function GetRestrictions(ByVal pstrCollection As String, ByVal pstrTable As String, ByVal pstrColumn As String, ByVal pstrProc As String, ByVal pstrProcType As String) As String()
        Dim intLoop As Integer
        Dim intSchema As Integer = 0
        Dim intTableSchema As Integer = 0
        Dim intTable As Integer = 0
        Dim intColumn As Integer = 0
        Dim intProc As Integer = 0
        Dim intType As Integer = 0
        Dim intDB As Integer = 0

        'Based on the schema, return an array of the options
        'Get the number of fields
        If mdtR Is Nothing Then
            ' With no restriction table, a one-element array holding Nothing is returned, meaning
            ' no restriction.
            Dim strArray1(0) As String
            GetRestrictions = strArray1
            Exit Function
        End If

        For Each dr As DataRow In mdtR.Rows
            If dr("CollectionName").ToString = pstrCollection Then
                'Increment total count
                If CInt(dr("RestrictionNumber")) > intSchema Then intSchema = CInt(dr("RestrictionNumber"))
                Select Case dr("RestrictionName").ToString
                    Case "TABLE_SCHEM", "TABLE_SCHEMA", "SPECIFIC_SCHEMA", "PROCEDURE_SCHEM" : intTableSchema = CInt(dr("RestrictionNumber"))
                    Case "TABLE_CATALOG", "TABLE_CAT", "Catalog" : intDB = CInt(dr("RestrictionNumber"))
                    Case "TABLE_NAME", "Table" : intTable = CInt(dr("RestrictionNumber"))
                    Case "COLUMN_NAME", "Column" : intColumn = CInt(dr("RestrictionNumber"))
                    Case "Name" : intProc = CInt(dr("RestrictionNumber"))
                    Case "Type" : intType = CInt(dr("RestrictionNumber"))
                End Select
            End If
        Next

        ' The array length is the highest RestrictionNumber for the collection, and the numbers
        ' are 1-based. Example: four restrictions with TABLE_NAME numbered 3 give a 4-slot array
        ' with the table at index 2. If no row matches the collection, intSchema stays 0 and the
        ' array is empty.
        Dim strArray(intSchema - 1) As String

        ' The schema slot is always left as Nothing.
        If intTableSchema <> 0 Then strArray(intTableSchema - 1) = Nothing
        If pstrTable <> "" And intTable <> 0 Then strArray(intTable - 1) = pstrTable
        If pstrColumn <> "" And intColumn <> 0 Then strArray(intColumn - 1) = pstrColumn
        If pstrProc <> "" And intProc <> 0 Then strArray(intProc - 1) = pstrProc
        If pstrProcType <> "" And intType <> 0 Then strArray(intType - 1) = pstrProcType
        GetRestrictions = strArray

    End Function

    Private Sub PopulateReportTable()
        Dim xmlDB As New Xml.XmlDocument

        xmlDB.XmlResolver = Nothing
        xmlDB.Load(System.IO.Path.Combine(Application.StartupPath, "DefaultData.xml"))
        Dim xmlList As Xml.XmlNodeList = xmlDB.SelectNodes("/defaultData")
        For Each xmlMain As Xml.XmlNode In xmlList
            If xmlMain.HasChildNodes Then
                For Each xmlNode As Xml.XmlNode In xmlMain.ChildNodes
                    Select Case xmlNode.Name
                        Case "tableData"
                            Dim strTable As String
                            Dim strInfo As String
                            strTable = xmlNode.Attributes("table").InnerText
                            strInfo = xmlNode.Attributes("info").InnerText
                            ' Only the Reports section of DefaultData.xml is loaded. An insert for
                            ' which DBExecute returns 0 throws, which ends the remaining steps of
                            ' UpdateSongDatabase.
                            If strTable = "Reports" Then
                                If xmlNode.HasChildNodes Then
                                    'Process records
                                    'Read each row node
                                    For Each xmlRows As Xml.XmlNode In xmlNode.ChildNodes
                                        Select Case xmlRows.Name
                                            Case "item"
                                                Dim strRecSQL As String
                                                Dim strValSQL As String
                                                strRecSQL = "insert into [" & strTable & "] ("
                                                strValSQL = ""
                                                For Each xmlData As Xml.XmlNode In xmlRows.ChildNodes
                                                    Select Case xmlData.Name
                                                        Case "data"
                                                            strRecSQL &= IIf(strValSQL = "", "", ", ").ToString & xmlData.Attributes("field").InnerText
                                                            strValSQL &= IIf(strValSQL = "", "", ", ").ToString & IIf(xmlData.Attributes("type").InnerText = "INTEGER", "", "'").ToString & xmlData.InnerText.Replace("'", "''") & IIf(xmlData.Attributes("type").InnerText = "INTEGER", "", "'").ToString
                                                    End Select
                                                Next
                                                If strValSQL <> "" Then
                                                    strRecSQL &= ") values (" & strValSQL & ")"
                                                    If DBExecute(strRecSQL) = 0 Then Throw New Exception("Errors occured during the database update process.")
                                                End If
                                        End Select
                                    Next
                                End If
                            End If
                            Application.DoEvents()

                    End Select
                Next
            End If
        Next
    End Sub

End Module
