Imports System.Data.SQLite
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.IO.Path
Imports Ionic.Zip


''' <summary>
''' Coordinates one synchronisation run between the local SQLite database and a shared folder of XML
''' sync files. Incoming files are staged into the _sync_ work tables and merged into the main
''' tables, with a prompt to the user for each conflict. Local changes are then written out as a new
''' file, and the run is recorded in the Version table. The private fields carry state between the
''' steps: mblnAbort is checked after most steps, mblnReadFile and mblnCreateFile steer which
''' transaction and cleanup paths DoProcess takes, and ProcessDate stamps everything written during
''' the run.
''' </summary>
Public Class clsSyncProcess
    ''' <summary>
    ''' Raised by LogMessage only when its caller passes True, so listeners see the progress lines
    ''' while detail lines go only to the log file.
    ''' </summary>
    Public Event ProcessMessage(ByVal pstrMessage As String)

    ''' <summary>
    ''' Result codes read from frmSyncConflict.Result after its dialog closes. Abort sets mblnAbort
    ''' and ends the current step at once. KeepLocal queues nothing, so the local row stays as it
    ''' is. KeepSync queues the incoming change, which is an update, a record merge or a deletion
    ''' depending on which step raised the conflict.
    ''' </summary>
    Public Enum ResResult
        Abort = -1
        KeepLocal = 0
        KeepSync = 1
    End Enum

    ''' <summary>
    ''' Kinds of conflict a SyncResolution can describe. SyncDeletions raises DeletedRecordChanged
    ''' when a row deleted elsewhere was also edited here. It raises the three Deleted...Referenced
    ''' kinds when a deleted song, contact or custom message is still used by a locally edited
    ''' meeting, resource or roster. The update steps raise ChangedRecord when both sides edited the
    ''' same row.
    ''' </summary>
    Public Enum ResType
        DeletedRecordChanged
        DeletedSongReferenced
        DeletedContactReferenced
        ChangedRecord
        DeletedCustomMsgReferenced
    End Enum

    ''' <summary>
    ''' Conflict description handed to frmSyncConflict through ResolutionInfo and held in a list
    ''' until the reading loop has closed its data reader. The four Field values carry per-table
    ''' payloads that the caller reads back after a KeepSync answer. For entity tables Field1 is the
    ''' local ID as text, turned back into a number with CInt. For GroupTitles renames they hold old
    ''' title, old type, new title and new type. For RoleTypes and Themes renames Field1 is the new
    ''' description and Field2 the old one.
    ''' </summary>
    Public Class SyncResolution
        Public ResolutionType As ResType
        Public Table As String
        Public RecordID As Integer
        Public SyncID As String
        Public Field1 As String
        Public Field2 As String
        Public Field3 As String
        Public Field4 As String

        ''' <summary>
        ''' Single-line summary written to the log before each conflict prompt; it shows the type,
        ''' table, sync identifier and local record ID, but none of the Field values.
        ''' </summary>
        Public ReadOnly Property DisplayText As String
            Get
                Return "Type:" & ResolutionType.ToString & _
                  "  Table:" & Table & _
                  "  SyncID:" & SyncID & _
                  "  RecordID:" & RecordID.ToString
            End Get
        End Property

        ''' <summary>
        ''' Stores every argument unchanged with no checks, so callers pass empty strings for the
        ''' Field slots a table does not use.
        ''' </summary>
        Public Sub New(ByVal pintType As ResType, ByVal pstrTable As String, ByVal pintRecordID As Integer, ByVal pstrSyncID As String, ByVal pstrField1 As String, ByVal pstrField2 As String, ByVal pstrField3 As String, ByVal pstrField4 As String)
            Me.ResolutionType = pintType
            Me.Table = pstrTable
            Me.RecordID = pintRecordID
            Me.SyncID = pstrSyncID
            Me.Field1 = pstrField1
            Me.Field2 = pstrField2
            Me.Field3 = pstrField3
            Me.Field4 = pstrField4
        End Sub
    End Class

    ''' <summary>
    ''' Work item for the entity merge steps: the staged record's SyncID plus the matching local ID.
    ''' An ID of 0 means no local row exists, so the merge fills a fresh entity object instead of a
    ''' loaded one.
    ''' </summary>
    Private Class IDList
        Public SyncID As String
        Public ID As Integer

        Public Sub New(ByVal psSyncID As String, ByVal piID As Integer)
            Me.SyncID = psSyncID
            Me.ID = piID
        End Sub
    End Class

    ''' <summary>
    ''' Cancellation flag shared by every step. It is set by a failed log write, by a sync file from
    ''' a newer database version, by a temp-file problem, or by an Abort answer in a conflict
    ''' dialog, and DoProcess checks it between phases to unwind. Code inside the class writes the
    ''' field directly, which skips the log line the property setter adds.
    ''' </summary>
    Private mblnAbort As Boolean
    ''' <summary>
    ''' Public switch for a caller to request cancellation. The flag is only read at the checkpoints
    ''' inside the running steps, so work already under way in a step continues until the next
    ''' check.
    ''' </summary>
    Public Property Abort As Boolean
        Get
            Return mblnAbort
        End Get

        Set(ByVal value As Boolean)
            mblnAbort = value
            ' Every assignment logs and raises the aborting line, including an assignment of
            ' False.
            LogMessage(">> Aborting ...", True)
        End Set
    End Property

    ''' <summary>
    ''' Captured once, in UTC, when the object is created. The same value goes into the outgoing
    ''' file's processDate, into SyncDate of every merged record and into the Version row, so all
    ''' three agree for one run.
    ''' </summary>
    Private mdteProcessDate As Date = Now.ToUniversalTime
    Public Property ProcessDate As Date
        Get
            Return mdteProcessDate
        End Get

        Set(ByVal value As Date)
            mdteProcessDate = value
        End Set
    End Property

    ''' <summary>
    ''' Date of the previous run as stored in the Version table; it stays gdteNull when that column
    ''' is null. LoadSyncFiles compares it with each file's processDate to tell apart two files that
    ''' carry the same process ID.
    ''' </summary>
    Private mdteLastProcessDate As Date = gdteNull
    Public Property LastProcessDate As Date
        Get
            Return mdteLastProcessDate
        End Get

        Set(ByVal value As Date)
            mdteLastProcessDate = value
        End Set
    End Property

    ''' <summary>
    ''' Process ID recorded by the previous committed run, loaded by the constructor through
    ''' GetLastProcessInfo. It is used both to skip files already seen and as the lower bound in
    ''' FindLastProcessID.
    ''' </summary>
    Private mintLastProcessID As Integer
    Public Property LastProcessID As Integer
        Get
            Return mintLastProcessID
        End Get

        Set(ByVal value As Integer)
            mintLastProcessID = value
        End Set
    End Property

    ''' <summary>
    ''' ID for this run: one more than the highest process ID found among the folder's files or in
    ''' the Version table. It goes into the outgoing file header and then into the Version table
    ''' through ResetProcessDate.
    ''' </summary>
    Private mintNewProcessID As Integer
    Public Property NewProcessID As Integer
        Get
            Return mintNewProcessID
        End Get

        Set(ByVal value As Integer)
            mintNewProcessID = value
        End Set
    End Property

    ''' <summary>
    ''' Full paths of temp files holding attachment data decoded by AlternateFileRead. The list
    ''' stays Nothing unless that fallback reader ran, and DoProcess deletes the listed files after
    ''' a committed run.
    ''' </summary>
    Private maTempImportFiles As List(Of String)

    ''' <summary>
    ''' Sync files in the folder that carry this database's DBID. GetSyncFileList appends to the
    ''' list, LoadSyncFiles sorts and reads it, and FindLastProcessID scans it. DoProcess clears and
    ''' releases it once the outgoing file has been compiled.
    ''' </summary>
    Private maFiles As List(Of SyncFile)
    Public Property Files As List(Of SyncFile)
        Get
            Return maFiles
        End Get

        Set(ByVal value As List(Of SyncFile))
            maFiles = value
        End Set
    End Property

    ''' <summary>
    ''' True only after an outgoing file has been copied into the sync folder. mstrCreateFile then
    ''' holds that file's base name without extension, which the abort paths in DoProcess use to
    ''' delete the file again.
    ''' </summary>
    Private mblnCreateFile As Boolean
    Private mstrCreateFile As String

    ''' <summary>
    ''' True once LoadSyncFiles has started on at least one new file. DoProcess uses it to decide
    ''' whether the merge steps run and whether a transaction is already open before the sync-date
    ''' reset.
    ''' </summary>
    Private mblnReadFile As Boolean

    ''' <summary>
    ''' Per-category switches, all starting True. Each one gates its category's merge step in
    ''' DoProcess and its section in CompileSyncFileXML. ResetSyncDate consults all of them except
    ''' the custom-message switch.
    ''' </summary>
    Private mblnSyncSongs As Boolean = True
    Private mblnSyncContacts As Boolean = True
    Private mblnSyncMeetings As Boolean = True
    Private mblnSyncResources As Boolean = True
    Private mblnSyncRosters As Boolean = True
    Private mblnSyncCustomMessages As Boolean = True

    ''' <summary>
    ''' Holds the file name only; each write combines it with gstrUserDataPath.
    ''' </summary>
    Private mstrLogFile As String
    Public ReadOnly Property LogFile As String
        Get
            Return mstrLogFile
        End Get
    End Property


    ''' <summary>
    ''' Reads the last process ID and date through GetLastProcessInfo, so the database must be
    ''' reachable through DBDataReader when the object is created. It also picks a log file name
    ''' that no earlier run on the same day has used.
    ''' </summary>
    Public Sub New()
        Dim intFileIndex As Integer = 0
        Dim strLogFile As String

        ' The base name has the form synclog_<user>_<yyyy-MM-dd>.log, where the user part is the
        ' Windows account name passed through GetSafeUserID. This gives one log per user and day
        ' unless a numeric suffix is needed.
        strLogFile = "synclog_" & GetSafeUserID(System.Security.Principal.WindowsIdentity.GetCurrent.Name.ToString) & "_" & Now.ToString("yyyy-MM-dd") & ".log"

        maFiles = New List(Of SyncFile)
        Call GetLastProcessInfo()

        mstrLogFile = strLogFile
        ' Finds the first free name: if the base name exists, _1 is tried, then _2, and so on.
        ' Each attempt is built from the untouched base name, so the result is ..._2.log and never
        ' ..._1_2.log.
        Do While File.Exists(Combine(gstrUserDataPath, mstrLogFile))
            intFileIndex += 1
            mstrLogFile = strLogFile.Replace(".log", "_" & intFileIndex.ToString & ".log")
        Loop
    End Sub

    ''' <summary>
    ''' Central logging point for every step. pblnSendMessage decides whether the ProcessMessage
    ''' event fires. The file write happens on every call unless gblnSuppressMessages is set.
    ''' </summary>
    Public Sub LogMessage(pstrMessage As String, pblnSendMessage As Boolean)
        ' The event is raised before the file write, so listeners still get the line when writing
        ' is suppressed or fails.
        If pblnSendMessage Then RaiseEvent ProcessMessage(pstrMessage)
        Try
            If Not gblnSuppressMessages Then
                File.AppendAllText(Combine(gstrUserDataPath, mstrLogFile), Now.ToString(gsDateFormat) & "  " & pstrMessage & Environment.NewLine)
            End If
        Catch
            ' A failed write is reported once in a message box and the run is flagged to stop. The
            ' field is set rather than the Abort property, because the property's setter would
            ' call LogMessage again.
            MessageBox.Show("There was an error while trying to write to the sync log file (" & Combine(gstrUserDataPath, mstrLogFile) & ")" & Environment.NewLine & "Process aborting", "Error saving log file", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            mblnAbort = True
        End Try
    End Sub

    ''' <summary>
    ''' Runs one complete synchronisation and returns True only when the run was committed. The
    ''' phases are: check the folder and connection, clear the work tables, list and stage incoming
    ''' files, merge the staged data inside a transaction, write an outgoing file of local changes,
    ''' stamp local records and the Version row, commit, then tidy temp files and copy images. It
    ''' returns False on any abort, and also when there was nothing to read and nothing to send.
    ''' </summary>
    Public Function DoProcess() As Boolean
        Dim blnSuccess As Boolean = False

        ' Checked before any state changes, so SyncInProgress is never set when the folder cannot
        ' be found.
        If Not Directory.Exists(INIFile.SyncDBSettings.SyncDBFolder) Then
            MessageBox.Show("Unable to find the sync folder for this database." & Environment.NewLine & Environment.NewLine & _
                            "If the folder depends on establishing a network connection, make sure it is connected before attempting to sync." & Environment.NewLine & Environment.NewLine & _
                            "If the path has changed, select a new path in the Sync Options dialog (Go to the ""File"" menu, select ""Synchronisation"", then ""Sync Options""", "Sync folder not found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LogMessage("Sync folder not found - aborting sync process", True)
            Return False
        End If

        ' The connectivity test is skipped entirely when AllowOfflineSync is set; otherwise an
        ' offline machine stops here before anything is touched.
        If Not INIFile.SyncDBSettings.AllowOfflineSync Then
            If Not IsInternetConnected() Then
                MessageBox.Show("Your computer is not online. Synchronisation can only take place when your computer is connected to the internet." & Environment.NewLine & Environment.NewLine & _
                                "Before continuing, you must connect to the internet and ensure your file hosting service has fully replicated your sync folder." & Environment.NewLine & Environment.NewLine & _
                                "Click OK to close this window.", "Unable to connect to the Internet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                LogMessage("Unable to connect to the Internet - aborting sync process", True)
                Return False
            End If
        End If
        ' From this point on, every exit path sets SyncInProgress back to False before returning.
        INIFile.SyncDBSettings.SyncInProgress = True

        ' Clearing the staging tables first means rows left over from an interrupted run cannot be
        ' merged as if they came from this run's files.
        Call TruncateSyncTables()
        If mblnAbort Then
            INIFile.SyncDBSettings.SyncInProgress = False
            Return False
        End If

        Call GetSyncFileList()
        If mblnAbort Then
            INIFile.SyncDBSettings.SyncInProgress = False
            Return False
        End If

        ' With no files there is nothing to stage, but the run continues so that local changes can
        ' still be written out.
        If maFiles.Count = 0 Then
            LogMessage("** No sync files found in folder **", True)
        Else
            Call LoadSyncFiles()
            If mblnAbort Then
                INIFile.SyncDBSettings.SyncInProgress = False
                Return False
            End If
        End If

        ' Merging runs only when at least one new file was staged. BeginTransaction opens the
        ' transaction that later also covers the sync-date and process-date updates. Deletions are
        ' applied first, and the entity steps then leave out any SyncID still listed in
        ' _sync_Deletions. Contacts merge before resources, which look up local contact IDs
        ' through the contacts' SyncIDs.
        If mblnReadFile Then
            ' Normal update of regular (non-sync) tables
            ' But only if we are reading a sync file from outside
            Call BeginTransaction()
            LogMessage("Data synchronisation starting", False)
            Call SyncDeletions()
            Call SyncCoreTables()
            If mblnSyncContacts Then Call SyncContacts()
            If mblnSyncSongs Then Call SyncSongs()
            If mblnSyncResources Then Call SyncResources()
            If mblnSyncMeetings Then Call SyncMeetings()
            If mblnSyncRosters Then Call SyncRosters()
            If mblnSyncCustomMessages Then Call SyncCustomMessages()
            LogMessage("Data synchronisation complete", False)
        End If

        ' An abort during merging ends the transaction through TerminateTransaction instead of
        ' EndTransaction. A transaction exists here only when files were read, hence the
        ' mblnReadFile test.
        If mblnAbort Then
            If mblnReadFile Then Call TerminateTransaction()
            INIFile.SyncDBSettings.SyncInProgress = False
            Return False
        End If

        ' Must be computed while maFiles is still populated, because the list is cleared further
        ' down. Example: files with IDs 4 and 6 and a stored LastProcessID of 5 give 6, so this
        ' run becomes 7.
        NewProcessID = FindLastProcessID() + 1
        ' Compile the XML data for a sync file and save it locally
        If INIFile.SyncDBSettings.AllowUpdates Then
            ' Writes the outgoing file only when this machine may send updates. On success it sets
            ' mblnCreateFile and mstrCreateFile; otherwise both keep their defaults.
            Call CompileSyncFileXML()

            ' Check whether any problems arose
            If mblnAbort Then
                ' A file already copied into the sync folder is deleted again on abort. Because
                ' ResetSyncDate will not run, the records it came from stay marked as changed and
                ' would be exported again by the next run.
                If mblnCreateFile Then
                    Try
                        File.Delete(Combine(INIFile.SyncDBSettings.SyncDBFolder, mstrCreateFile & ".xml"))
                    Catch
                    End Try
                End If
                If mblnReadFile Then Call TerminateTransaction()
                INIFile.SyncDBSettings.SyncInProgress = False
                Return False
            End If
        End If

        ' If mblnReadFile still False then no data to sync again
        ' Wait for other machines to sync new data before resyncing this machine
        If Not mblnReadFile And Not mblnCreateFile Then
            ' Nothing was read and nothing was written, so the method returns False without
            ' touching the Version table; the next run starts from the same ID and date.
            LogMessage("** No synchronisation required at this time **", True)
            INIFile.SyncDBSettings.SyncInProgress = False
            Return blnSuccess
        End If

        ' The file list is no longer needed once NewProcessID has been taken from it. Releasing it
        ' lets a long list be collected before the remaining work.
        maFiles.Clear()
        maFiles = Nothing

        ' When no files were read, no transaction is open yet. It is opened here so that the
        ' sync-date reset and the Version update below commit or fail together.
        If Not mblnReadFile Then BeginTransaction()

        ' If mblnCreateFile is true, then we have created a new 
        ' Sync file itself. Update sync date on all records changed
        ' since last sync
        If mblnCreateFile Then Call ResetSyncDate()
        ' ResetSyncDate, called just above only when a file was written, marks the exported rows
        ' as sent. Without an outgoing file the local changes stay pending for a later run. This
        ' test reads the flag through the Abort getter, which has no side effects.
        If Abort Then
            If mblnCreateFile Then
                Try
                    File.Delete(Combine(INIFile.SyncDBSettings.SyncDBFolder, mstrCreateFile & ".xml"))
                Catch
                End Try
            End If
            TerminateTransaction()
            INIFile.SyncDBSettings.SyncInProgress = False
            Return blnSuccess
        End If

        ' Records this run's ID and ProcessDate in the Version table and empties the local
        ' Deletions log. The next run therefore skips files below this ID and does not export the
        ' same deletions again.
        Call ResetProcessDate()
        If mblnAbort Then
            If mblnCreateFile Then
                Try
                    File.Delete(Combine(INIFile.SyncDBSettings.SyncDBFolder, mstrCreateFile & ".xml"))
                Catch
                End Try
            End If
            Call TerminateTransaction()
            INIFile.SyncDBSettings.SyncInProgress = False
            Return blnSuccess
        End If

        ' Commit point: the merges, the sync-date resets and the Version update become permanent
        ' together. The staging tables are emptied afterwards because everything in them has now
        ' been merged.
        Call EndTransaction()
        Call TruncateSyncTables()

        ' Temp attachment files exist only if AlternateFileRead was used. A file that cannot be
        ' deleted is ignored, and the loop moves on.
        If maTempImportFiles IsNot Nothing AndAlso maTempImportFiles.Count > 0 Then
            LogMessage("Cleaning up temp files...", True)
            For Each strFile As String In maTempImportFiles
                Try
                    File.Delete(strFile)
                Catch ex As Exception
                End Try
            Next
        End If

        ' Images are copied in both directions, sync folder to local folder first and then local
        ' folder to sync folder. Each pass copies a file only when it is missing or older at the
        ' destination.
        If INIFile.SyncDBSettings.IncludeImages Then
            Call CopyImagesFrom(INIFile.SyncDBSettings.SyncDBFolder, INIFile.ImagePath)
            Call CopyImagesFrom(INIFile.ImagePath, INIFile.SyncDBSettings.SyncDBFolder)
        End If

        INIFile.SyncDBSettings.SyncInProgress = False
        ' Forces a collection after the run's large strings and lists have been released.
        GC.Collect()
        LogMessage("Complete!", True)
        blnSuccess = True

        Return blnSuccess
    End Function

    ''' <summary>
    ''' Moves every sync file carrying this database's DBID into one new zip archive in the sync
    ''' folder, then deletes the originals. Returns False when the archive cannot be built or saved,
    ''' and in that case no file is deleted. A failure to delete an individual original is ignored,
    ''' and the result is still True.
    ''' </summary>
    Public Function ArchiveSyncFiles() As Boolean
        ' The archive name comes from GenerateID with a .zip extension, so it never matches the
        ' *.xml pattern that GetSyncFileList scans for.
        Dim strZip As String = GenerateID(IDTypes.File, 0) & ".zip"
        Dim objFiles As ZipFile = Nothing
        Dim blnSuccess As Boolean = False

        objFiles = New ZipFile
        GetSyncFileList()
        Try
            For Each objFile As SyncFile In Files
                ' The empty directory argument places each file at the root of the archive instead
                ' of under its original folder path.
                objFiles.AddFile(objFile.FileName, "")
            Next
            ' The archive is saved directly into the sync folder, next to the files it contains.
            objFiles.Save(Combine(INIFile.SyncDBSettings.SyncDBFolder, strZip))
            objFiles = Nothing
        Catch ex As Exception
            LogMessage("Error while creating a zip file: " & ex.Message, True)
            objFiles = Nothing
            ' Exit Function leaves the implicit return value at its default of False.
            Exit Function
        End Try
        ' Deletion starts only after Save has succeeded, so a failed archive never removes the
        ' source files.
        For Each objFile As SyncFile In Files
            Try
                File.Delete(objFile.FileName)
            Catch
            End Try
        Next
        blnSuccess = True

        Return blnSuccess
    End Function

    ''' <summary>
    ''' Empties all nineteen staging tables, including _sync_Files and the child tables for meeting
    ''' items, teams, resource users and roster items. DoProcess calls it at the start of a run and
    ''' again after the commit.
    ''' </summary>
    Private Sub TruncateSyncTables()
        Dim asTables() As String = {"_sync_Contacts", _
                                    "_sync_CustomMessages", _
                                    "_sync_Files", _
                                    "_sync_GroupTitles", _
                                    "_sync_GroupItems", _
                                    "_sync_ItemTypes", _
                                    "_sync_Meetings", _
                                    "_sync_MeetingItems", _
                                    "_sync_MeetingTeam", _
                                    "_sync_MeetingTypes", _
                                    "_sync_Resources", _
                                    "_sync_ResourceUsers", _
                                    "_sync_ResourceTypes", _
                                    "_sync_RoleTypes", _
                                    "_sync_RosterItems", _
                                    "_sync_Rosters", _
                                    "_sync_Songs", _
                                    "_sync_Themes", _
                                    "_sync_Deletions"}
        Dim iPos As Integer

        LogMessage("Clearing sync work tables...", True)
        For iPos = 0 To asTables.Length - 1
            ' The empty-name guard follows the same convention ResetSyncDate uses to switch
            ' entries off; no entry in this list is blank.
            If asTables(iPos) <> "" Then DBExecute("delete from " & asTables(iPos))
        Next
    End Sub

    ''' <summary>
    ''' Reads each qualifying sync file in sorted order and stages its content. Deletions and core
    ''' rows are written to the _sync_ tables by ProcessDeletionsXML and ProcessCoreXML. Each entity
    ''' fragment is handed to its staging class's ProcessXML. Reading stops at the first file that
    ''' cannot be read, or as soon as mblnAbort is set.
    ''' </summary>
    Private Sub LoadSyncFiles()
        Dim strData As String
        Dim iPos As Integer

        ' Sorting uses SyncFile's own comparison. Files later in that order are staged after
        ' earlier ones, and for deletions and core rows they replace earlier rows with the same
        ' SyncID.
        maFiles.Sort()
        For Each objFile As SyncFile In maFiles
            ' A file counts as new when its process ID is above the stored one, or equal to it
            ' with a different process date. Example: with LastProcessID 7, files numbered 5 and 6
            ' are skipped and 8 is read. A file numbered 7 is read only if its processDate differs
            ' from LastProcessDate, as happens when two runs wrote the same number.
            If (objFile.ProcessID > LastProcessID) Or _
                (objFile.ProcessID = LastProcessID And objFile.ProcessDate <> LastProcessDate) Then
                ' Process new data file
                If Not mblnReadFile Then LogMessage("Importing data from new sync files...", True)
                ' Once this flag is set, DoProcess runs the merge phase and its transaction, even
                ' if the file turns out to contain no sections.
                mblnReadFile = True

                LogMessage(".loading " & GetFileName(objFile.FileName) & "...", True)
                ' Collecting before each read frees the previous file's text, since a single sync
                ' file string can be very large.
                GC.Collect()
                GC.WaitForPendingFinalizers()
                Try
                    ' The whole file is read into one string using the system default code page.
                    strData = File.ReadAllText(objFile.FileName, Encoding.Default)
                Catch ex As OutOfMemoryException
                    ' An out-of-memory failure on the whole-file read switches to the streaming
                    ' reader, which moves attachment data out into temp files.
                    strData = AlternateFileRead(objFile.FileName)
                Catch ex As Exception
                    LogMessage(ex.Message, False)
                    MessageBox.Show("An error occurred while trying to read data from the file." & Environment.NewLine & _
                                    ex.Message & Environment.NewLine & _
                                    "Unable to import data.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Any other read error shows a message and stops loading; files later in the
                    ' order are not read in this run.
                    Exit Sub
                End Try

                ' Deletions
                If strData.Contains("<deletions>") Then
                    LogMessage("..Items to delete", False)
                    ' Deletions are staged before any other section so the merge steps can exclude
                    ' every SyncID listed there.
                    Call ProcessDeletionsXML(strData)
                End If

                If mblnAbort Then Exit Sub

                ' Core updates
                If strData.Contains("<core>") Then
                    LogMessage("..Core table updates", False)
                    ' Core rows are staged next; the merge applies them before the entity tables
                    ' that refer to their descriptions.
                    Call ProcessCoreXML(strData)
                End If

                If mblnAbort Then Exit Sub

                ' Custom Messages
                If strData.Contains("<syncCustomMessages>") Then
                    LogMessage("..CustomMessage updates", False)
                    ' Each entity section is cut into fragments at its closing tag. Example: two
                    ' custom messages, A and B, each in their own element, split into
                    ' "<customMessage>A", "<customMessage>B" and a trailing remainder. The Trim
                    ' test below skips the remainder when it holds only whitespace.
                    Dim asCustomMessages() As String = Regex.Split(GetItemData(strData, "<syncCustomMessages>"), "</customMessage>")
                    Dim objMsg As clsSyncCustomMessage

                    For iPos = 0 To asCustomMessages.Length - 1
                        If asCustomMessages(iPos).Trim <> "" Then
                            objMsg = New clsSyncCustomMessage
                            objMsg.ProcessXML(asCustomMessages(iPos))
                            ' A non-zero MessageID after ProcessXML is the only outcome looked at
                            ' here, and it only decides whether a log line is written.
                            If objMsg.MessageID <> 0 Then
                                LogMessage("...CustomMessage:" & objMsg.Name & _
                                           "  SyncID:" & objMsg.SyncData.SyncID, False)
                            End If
                            objMsg = Nothing
                        End If
                    Next
                End If

                ' Contacts
                If strData.Contains("<syncContacts>") Then
                    LogMessage("..Contact updates", False)
                    ' Contacts use the same split on their own closing tag; the ID check after
                    ' ProcessXML again only controls logging.
                    Dim asContacts() As String = Regex.Split(GetItemData(strData, "<syncContacts>"), "</contact>")
                    Dim objContact As clsSyncContact

                    For iPos = 0 To asContacts.Length - 1
                        If asContacts(iPos).Trim <> "" Then
                            objContact = New clsSyncContact
                            objContact.ProcessXML(asContacts(iPos))
                            If objContact.ContactID <> 0 Then
                                LogMessage("...Contact:" & objContact.DisplayName & _
                                           "  SyncID:" & objContact.SyncData.SyncID, False)
                            End If
                            objContact = Nothing
                        End If
                    Next
                End If

                ' Checked between sections, so a failed log write during one section stops further
                ' staging of this file and of all later files.
                If mblnAbort Then Exit Sub

                ' Songs
                If strData.Contains("<syncSongs>") Then
                    LogMessage("..Song updates", False)
                    ' Songs follow the same fragment pattern; each fragment gets its own
                    ' clsSyncSong instance.
                    Dim asSongs() As String = Regex.Split(GetItemData(strData, "<syncSongs>"), "</song>")
                    Dim objSong As clsSyncSong

                    For iPos = 0 To asSongs.Length - 1
                        If asSongs(iPos).Trim <> "" Then
                            objSong = New clsSyncSong
                            objSong.ProcessXML(asSongs(iPos))
                            If objSong.SongID <> 0 Then
                                LogMessage("...Song:" & objSong.Title & _
                                           "  SyncID:" & objSong.SyncData.SyncID, False)
                            End If
                            objSong = Nothing
                        End If
                    Next
                End If

                ' Abort checkpoint before the resource section.
                If mblnAbort Then Exit Sub

                ' Resources
                If strData.Contains("<syncResources>") Then
                    LogMessage("..Resource updates", False)
                    ' Resource fragments are cut at the closing resource tag.
                    Dim asResources() As String = Regex.Split(GetItemData(strData, "<syncResources>"), "</resource>")
                    Dim objResource As clsSyncResource

                    For iPos = 0 To asResources.Length - 1
                        If asResources(iPos).Trim <> "" Then
                            objResource = New clsSyncResource
                            objResource.ProcessXML(asResources(iPos))
                            If objResource.ResourceID <> 0 Then
                                LogMessage("...Resource:" & objResource.Description & _
                                           "  SyncID:" & objResource.SyncData.SyncID, False)
                            End If
                            objResource = Nothing
                        End If
                    Next
                End If

                If mblnAbort Then Exit Sub

                ' Meetings
                If strData.Contains("<syncMeetings>") Then
                    LogMessage("..Meeting updates", False)
                    ' Meeting fragments are cut at the closing meeting tag.
                    Dim asMeetings() As String = Regex.Split(GetItemData(strData, "<syncMeetings>"), "</meeting>")
                    Dim objMeeting As clsSyncMeeting

                    For iPos = 0 To asMeetings.Length - 1
                        If asMeetings(iPos).Trim <> "" Then
                            objMeeting = New clsSyncMeeting
                            objMeeting.ProcessXML(asMeetings(iPos))
                            If objMeeting.MeetingID <> 0 Then
                                LogMessage("...Meeting:" & objMeeting.DisplayName & _
                                           "  SyncID:" & objMeeting.SyncData.SyncID, False)
                            End If
                            objMeeting = Nothing
                        End If
                    Next
                End If

                If mblnAbort Then Exit Sub

                ' Rosters
                If strData.Contains("<syncRosters>") Then
                    LogMessage("..Roster updates", False)
                    ' Roster fragments are cut at the closing roster tag.
                    Dim asRosters() As String = Regex.Split(GetItemData(strData, "<syncRosters>"), "</roster>")
                    Dim objRoster As clsSyncRoster

                    For iPos = 0 To asRosters.Length - 1
                        If asRosters(iPos).Trim <> "" Then
                            objRoster = New clsSyncRoster
                            objRoster.ProcessXML(asRosters(iPos))
                            If objRoster.RosterID <> 0 Then
                                LogMessage("...Roster:" & objRoster.RosterName & _
                                           "  SyncID:" & objRoster.SyncData.SyncID, False)
                            End If
                            objRoster = Nothing
                        End If
                    Next
                End If

                If mblnAbort Then Exit Sub

                ' The file text is dropped before the next iteration, so only one large string is
                ' held at a time.
                strData = ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' Streaming fallback reader. It copies the file line by line into a StringBuilder, except that
    ''' the base64 content of each embedded attachment is decoded straight into a temp file. That
    ''' content is replaced by a single data element holding a tempfile marker and the temp file's
    ''' name, so the returned text omits the bulky data.
    ''' </summary>
    Private Function AlternateFileRead(ByVal pstrFile As String) As String
        ' This is to overcome issues with files that generate an Out Of Memory
        ' error when using ReadAllText. This due to odd conversions that require
        ' the strData String to take up twice as much space as the sync file itself
        Dim strLine As String = ""
        Dim sbData As New StringBuilder
        ' True between a line containing the opening file tag and one containing the closing file
        ' tag. Only inside that span is a filename line taken as an attachment name.
        Dim blnInFile As Boolean = False
        Dim abBuffer() As Byte
        ' A non-empty value means the next pass must read the attachment's data element in chunks
        ' instead of reading a normal line.
        Dim strExtractFile As String = ""

        ' Create temp file list
        maTempImportFiles = New List(Of String)

        ' Open the file
        Dim srBase64 As New StreamReader(pstrFile, Encoding.Default)

        ' Each pass either reads one ordinary line or, right after a filename line, consumes a
        ' whole data element. Either way the resulting strLine is appended to the output.
        Do Until srBase64.EndOfStream()
            If strExtractFile <> "" Then
                ' If we are in the middle of reading a file to extract from the 
                ' sync file, then extract it in chunks
                Dim acChars(102399) As Char
                ' acChars, declared just above with 102400 slots, is the base64 staging buffer.
                ' acElement has seven slots, but reads fill only the first six: enough for the
                ' opening data tag, and later it is reused one character at a time.
                Dim acElement(6) As Char

                Dim strChar As String
                Dim intPosChar As Integer = 0
                Dim intFileCount As Integer = 1

                ' This is in case there is already a file with the same name as the one we wrote the encoded data to
                If File.Exists(Path.Combine(Path.GetTempPath, strExtractFile)) Then
                    ' A clashing name gets a numeric prefix. If a.jpg already exists in the temp
                    ' folder, 1_a.jpg is tried, then 2_a.jpg, and the first free name is used.
                    Do While File.Exists(Path.Combine(Path.GetTempPath, intFileCount.ToString & "_" & strExtractFile))
                        intFileCount += 1
                    Loop
                    strExtractFile = intFileCount.ToString & "_" & strExtractFile
                End If

                ' Add this temp file name to the list
                maTempImportFiles.Add(Path.Combine(Path.GetTempPath, strExtractFile))

                ' Check what sort of data they contain (binary or not)
                srBase64.ReadBlock(acElement, 0, 6)
                ' The six characters read just before must spell the opening data tag, so the
                ' element has to begin right at the start of the line after the filename line.
                strChar = New String(acElement)
                If strChar.Contains("<data>") Then
                    ' This is indeed a binary file
                    Dim fsBinary As New FileStream(Path.Combine(Path.GetTempPath, strExtractFile), FileMode.Create, FileAccess.Write)
                    ' The BinaryWriter over the new temp file receives the decoded bytes chunk by
                    ' chunk.
                    Dim bwBinary As New BinaryWriter(fsBinary)

                    ' Buffer size is a multiple of 4
                    Do
                        ' Characters are read one at a time, so the first less-than sign ends the
                        ' base64 text without reading past it.
                        srBase64.ReadBlock(acElement, 0, 1)
                        If acElement(0) = "<" Then
                            ' Have probably reached the closing </data> tag
                            Exit Do
                        End If
                        ' A full buffer is decoded before the next character is stored. Because
                        ' 102400 is a multiple of four, each full buffer decodes on its own into
                        ' 76800 bytes without splitting a base64 group.
                        If intPosChar >= acChars.Length Then
                            ' Save chars array to file after converting it to binary
                            abBuffer = Convert.FromBase64CharArray(acChars, 0, acChars.Length)
                            bwBinary.Write(abBuffer, 0, abBuffer.Length)

                            ' Reset variables
                            intPosChar = 0
                        End If
                        ' intPosChar counts the characters buffered since the last flush and goes
                        ' back to 0 after each one.
                        acChars(intPosChar) = acElement(0)
                        intPosChar += 1
                    Loop

                    ' Write last amount of data, then close everything off
                    abBuffer = Convert.FromBase64CharArray(acChars, 0, intPosChar)
                    ' The remaining partial buffer is decoded last, then the writer and stream are
                    ' flushed and closed. After that, the next eight characters following the
                    ' consumed less-than sign are read and discarded, and the placeholder line is
                    ' built.
                    bwBinary.Write(abBuffer, 0, abBuffer.Length)
                    bwBinary.Flush()
                    bwBinary.Close()
                    bwBinary = Nothing
                    fsBinary.Close()
                    fsBinary.Dispose()
                    fsBinary = Nothing

                    ' Have probably reached the closing </data> tag
                    srBase64.ReadBlock(acChars, 0, 8)

                    ' Add a note that the data was moved to a temp file
                    strLine = "<data>**tempfile:" & strExtractFile & "</data>"
                Else
                    ' Had problems extracting the proper filename, due to the size of the acData string
                    ' Ignore the file to leave data intact in case the problem lies in the int data size issue
                    blnInFile = False
                End If

                ' Reset file name
                strExtractFile = ""

            Else
                ' Normal data line, so just read it in
                strLine = srBase64.ReadLine()
            End If

            ' The file-block flags are updated from whichever line was just produced, placeholder
            ' lines included.
            If strLine.Contains("<file>") Then blnInFile = True
            If strLine.Contains("</file>") Then blnInFile = False

            ' Name extraction example: for the line "<filename>pics\a.jpg</filename>" (31
            ' characters), Substring(10, 10) gives pics\a.jpg, and GetFileName reduces it to
            ' a.jpg. This works only when the line holds nothing but that element.
            If blnInFile And strLine.Contains("<filename>") Then
                ' This is a sync-stored file
                strExtractFile = Path.GetFileName(strLine.Substring(10, strLine.Length - 21))
            End If

            ' Each produced line is appended with a line break, which keeps one element per line
            ' for the line-based parsers that read this text.
            sbData.AppendLine(strLine)
        Loop
        srBase64.Close()
        srBase64.Dispose()
        srBase64 = Nothing

        AlternateFileRead = sbData.ToString
    End Function

    ' Import Methods -------
    Private Sub ProcessDeletionsXML(pstrData As String)
        ' Stages the deletions section into _sync_Deletions. The section is split into lines and
        ' each line is tested for one field. Values accumulate until a line with the closing
        ' delete tag writes the record, so each field must sit on its own line ahead of that tag.
        Dim asItems() As String
        Dim iPos As Integer
        Dim strTable As String = ""
        Dim strSyncID As String = ""
        Dim dteChanged As Date
        Dim dteSync As Date

        asItems = SplitEx(GetItemData(pstrData, "<deletions>"), Environment.NewLine)
        For iPos = 0 To asItems.Length - 1
            If asItems(iPos).Contains("<tableName>") Then strTable = GetItemData(asItems(iPos), "<tableName>")
            If asItems(iPos).Contains("<syncID>") Then strSyncID = GetItemData(asItems(iPos), "<syncID>")
            ' Date.Parse is used on the text between the tags; a malformed date throws out of this
            ' method.
            If asItems(iPos).Contains("<changeDate>") Then dteChanged = Date.Parse(GetItemData(asItems(iPos), "<changeDate>"))
            If asItems(iPos).Contains("<syncDate>") Then dteSync = Date.Parse(GetItemData(asItems(iPos), "<syncDate>"))
            If asItems(iPos).Contains("</delete>") Then
                LogMessage("...Table:" & strTable & "  SyncID:" & strSyncID, False)
                ' Deleting before inserting keeps one staged row per table and SyncID. When
                ' several files delete the same record, the one staged last remains.
                DBExecute("delete from _sync_Deletions where TableName = '" & strTable.Replace("'", "''") & "' and SyncID = '" & strSyncID.Replace("'", "''") & "'")
                ' Single quotes are doubled for the SQL literals. Both dates pass through SQLite's
                ' date() function, which returns the calendar-date part of the value.
                DBExecute("insert into _sync_Deletions (TableName, SyncID, ChangeDate, SyncDate) values ('" & _
                          strTable.Replace("'", "''") & "', '" & _
                          strSyncID.Replace("'", "''") & "', " & _
                          "date('" & dteChanged.ToString("yyyy-MM-dd HH:mm:ss") & "'), " & _
                          "date('" & dteSync.ToString("yyyy-MM-dd HH:mm:ss") & "'))")
                ' Reset after each record, so a following record that omits a field does not
                ' inherit this one's value.
                strTable = ""
                strSyncID = ""
                dteChanged = gdteNull
                dteSync = gdteNull
            End If
        Next

    End Sub

    ''' <summary>
    ''' Stages the core section into the six core work tables with a small state machine. An opening
    ''' element sets iType, field lines fill the two field slots plus the sync ID and the dates, and
    ''' the matching closing element writes one row and resets the state.
    ''' </summary>
    Private Sub ProcessCoreXML(pstrData As String)
        Dim asItems() As String
        Dim iPos As Integer
        ' While iType is -1 no element is open, and closing tags are not acted on.
        Dim iType As Integer = -1 ' 0=Item Type 1=Meeting Type 2=Role Type 3=Resource Type 4=Theme 5=Group Title
        Dim strSQL As String
        Dim strField1 As String = ""
        Dim strField2 As String = ""
        Dim strSyncID As String = ""
        Dim dteChanged As Date
        Dim dteSync As Date
        ' Indexes line up with iType and with asEndTag; index 5, for example, pairs
        ' _sync_GroupTitles with the closing groupTitle tag.
        Dim asTables() As String = {"_sync_ItemTypes", _
                                    "_sync_MeetingTypes", _
                                    "_sync_RoleTypes", _
                                    "_sync_ResourceTypes", _
                                    "_sync_Themes", _
                                    "_sync_GroupTitles"}
        Dim asEndTag() As String = {"</itemType>", _
                                       "</meetingType>", _
                                       "</roleType>", _
                                       "</resourceType>", _
                                       "</theme>", _
                                       "</groupTitle>"}
        Dim strSync As String = ""

        asItems = SplitEx(GetItemData(pstrData, "<core>"), Environment.NewLine)
        For iPos = 0 To asItems.Length - 1
            ' The tag tests are case-sensitive, so a groupTitle line does not also match the title
            ' test, and an itemType line does not match the type test.
            If asItems(iPos).Contains("<itemType>") Then iType = 0
            If asItems(iPos).Contains("<meetingType>") Then iType = 1
            If asItems(iPos).Contains("<roleType>") Then iType = 2
            If asItems(iPos).Contains("<resourceType>") Then iType = 3
            If asItems(iPos).Contains("<theme>") Then iType = 4
            If asItems(iPos).Contains("<groupTitle>") Then iType = 5

            ' Field1 receives the description or the title, and Field2 receives the timing or the
            ' type, whichever the element carries. AddCoreTablesXML writes the fields under
            ' exactly these element names.
            If asItems(iPos).Contains("<description>") Then strField1 = GetItemData(asItems(iPos), "<description>")
            If asItems(iPos).Contains("<title>") Then strField1 = GetItemData(asItems(iPos), "<title>")
            If asItems(iPos).Contains("<timing>") Then strField2 = GetItemData(asItems(iPos), "<timing>")
            If asItems(iPos).Contains("<type>") Then strField2 = GetItemData(asItems(iPos), "<type>")
            If asItems(iPos).Contains("<syncID>") Then strSyncID = GetItemData(asItems(iPos), "<syncID>")
            If asItems(iPos).Contains("<changeDate>") Then dteChanged = Date.Parse(GetItemData(asItems(iPos), "<changeDate>"))
            If asItems(iPos).Contains("<syncDate>") Then dteSync = Date.Parse(GetItemData(asItems(iPos), "<syncDate>"))

            ' Only the closing tag of the element that is currently open triggers a write; a
            ' closing tag for another type is ignored.
            If iType >= 0 Then
                If asItems(iPos).Contains(asEndTag(iType)) Then
                    LogMessage("...Type:" & asTables(iType).Replace("_sync_", "") & _
                               "  SyncID:" & strSyncID, False)
                    ' Tidy up previous value
                    strSQL = "delete from " & asTables(iType) & " where SyncID = '" & strSyncID.Replace("'", "''") & "'"
                    ' Any staged row with this SyncID is removed first, which keeps one row per
                    ' item when several files carry it.
                    DBExecute(strSQL)

                    ' Set record with new information, where we can
                    strSync = _
                    "'" & strSyncID.Replace("'", "''") & "', " & _
                    "date('" & dteChanged.ToString("yyyy-MM-dd HH:mm:ss") & "'), " & _
                    "date('" & dteSync.ToString("yyyy-MM-dd HH:mm:ss") & "'))"
                    ' strSync supplies the last three values together with the closing parentheses
                    ' of the second date() call and of the values list, so each branch below only
                    ' adds its leading columns.
                    strSQL = ""
                    ' Example: a theme element with description Grace produces an insert into
                    ' _sync_Themes with Description 'Grace' followed by the strSync values. Field2
                    ' is ignored for types 1 to 4.
                    Select Case iType
                        Case 0 ' ItemTypes
                            strSQL = "insert into " & asTables(iType) & " (Description, Timing, SyncID, ChangeDate, SyncDate) values ('" & strField1.Replace("'", "''") & "', '" & strField2.Replace("'", "''") & "', " & strSync
                        Case 1, 2, 3, 4 ' Meeting types, RoleTypes, ResourceTypes, Theme
                            strSQL = "insert into " & asTables(iType) & " (Description, SyncID, ChangeDate, SyncDate) values ('" & strField1.Replace("'", "''") & "', " & strSync
                        Case 5 ' GroupTitles
                            strSQL = "insert into " & asTables(iType) & " (GroupTitle, [Type], SyncID, ChangeDate, SyncDate) values ('" & strField1.Replace("'", "''") & "', '" & strField2.Replace("'", "''") & "', " & strSync
                    End Select

                    If strSQL <> "" Then
                        DBExecute(strSQL)
                    End If

                    ' Clear current field variables
                    strSyncID = ""
                    ' iType returns to -1, so field lines that follow are not taken as part of the
                    ' finished element.
                    iType = -1
                    strField1 = ""
                    strField2 = ""
                    dteChanged = gdteNull
                    dteSync = gdteNull
                End If
            End If
        Next
    End Sub

#Region "Sync file creation"

    ''' <summary>
    ''' Scans the top level of the sync folder for .xml files and adds to Files each one whose first
    ''' five lines contain the syncFile header and this database's dbid element. A failed directory
    ''' listing is swallowed and leaves the list unchanged. A file from a newer database version is
    ''' still added, but it sets mblnAbort and shows a warning.
    ''' </summary>
    Private Sub GetSyncFileList()
        Dim psFiles() As String = Nothing
        Dim iPos As Integer
        Dim strLine As String
        Dim blnHasHeader As Boolean = False
        Dim blnHasData As Boolean = False
        Dim blnVersionCheck As Boolean = True
        Dim dteProcessDate As Date
        Dim iProcessID As Integer

        LogMessage("Getting list of sync files...", True)
        Try
            ' Any exception from the listing leaves psFiles as Nothing, which DoProcess then
            ' reports as a folder without sync files.
            psFiles = Directory.GetFiles(INIFile.SyncDBSettings.SyncDBFolder, "*.xml", SearchOption.TopDirectoryOnly)
        Catch
        End Try

        If psFiles IsNot Nothing Then
            For Each strFileName As String In psFiles
                If Not String.IsNullOrEmpty(strFileName) Then
                    blnHasHeader = False
                    blnHasData = False
                    ' The header flags are reset for each file, so one file's header lines cannot
                    ' qualify another file.
                    blnVersionCheck = True
                    Dim sFile As New StreamReader(strFileName)
                    ' Only the first five lines are examined; elements placed further down are not
                    ' seen by this scan.
                    For iPos = 1 To 5
                        strLine = sFile.ReadLine
                        If strLine Is Nothing Then Exit For
                        If strLine.Contains("<syncFile>") Then blnHasHeader = True

                        ' CheckXMLDBVersion decides whether the file's database version is
                        ' acceptable. A False result matters only if the file also qualifies by
                        ' header and DBID.
                        If strLine.Contains("<dbVersion>") Then blnVersionCheck = CheckXMLDBVersion(strLine)

                        ' The DBID test matches the whole element as one exact string, so files
                        ' from other databases that share the folder are skipped.
                        If strLine.Contains("<dbid>" & INIFile.SyncDBSettings.DBID & "</dbid>") Then blnHasData = True
                        If strLine.Contains("<processDate>") Then dteProcessDate = Date.Parse(GetItemData(strLine, "<processDate>"))
                        If strLine.Contains("<processID>") Then iProcessID = CInt(GetItemData(strLine, "<processID>"))
                    Next
                    sFile.Close()
                    sFile.Dispose()
                    sFile = Nothing

                    If blnHasHeader And blnHasData Then
                        Dim objSync As New SyncFile
                        objSync.ProcessDate = dteProcessDate
                        objSync.ProcessID = iProcessID
                        objSync.FileName = strFileName
                        Files.Add(objSync)
                        LogMessage(".found file " & strFileName, False)

                        ' The warning and abort come after the file has been added, so the list
                        ' still shows what was found.
                        If Not blnVersionCheck Then
                            mblnAbort = True
                            LogMessage(".newer DB version found in file " & strFileName, True)
                            MessageBox.Show("The database version used to create one of the sync files is greater than your current database. " & _
                                            "A newer version of Church Music Organiser is probably available. You should upgrade to this version of LANBEZA " & _
                                            "before syncing these files to prevent data loss.", "DB Version Check", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If
                End If
                ' Scanning stops at the first incompatible file, since the run aborts anyway.
                If mblnAbort Then Exit For
            Next
        End If
    End Sub


#End Region


#Region "Sync file data syncing"
    ''' <summary>
    ''' Applies staged deletions to the main tables. For each table, the staged deletions are
    ''' left-joined to the local table by SyncID. A local row is deleted without asking when updates
    ''' are not allowed, or when it has not changed since its last sync; otherwise the user chooses.
    ''' Deletions and answers are collected first and executed only after the reader has closed.
    ''' Core tables are handled before entity tables, each in array order.
    ''' </summary>
    Private Sub SyncDeletions()
        Dim asCoreTables() As String = {"GroupTitles", _
                                        "ItemTypes", _
                                        "MeetingTypes", _
                                        "ResourceTypes", _
                                        "RoleTypes", _
                                        "Themes"}
        Dim asNormalTables() As String = {"Meetings", _
                                          "Resources", _
                                          "Rosters", _
                                          "Contacts", _
                                          "Songs", _
                                          "CustomMessages"}
        Dim rdr As SQLiteDataReader
        Dim iPos As Integer
        Dim strSQL As String

        ' alSQL mixes two kinds of entry. Full statements beginning with "delete" run as they are.
        ' Bare keys (an ID, a description, or a GroupTitle where-clause) are turned into
        ' table-specific statements by the code below.
        Dim alSQL As New ArrayList
        Dim alConflicts As New ArrayList

        ' Deal with core tables
        For iPos = 0 To asCoreTables.Length - 1
            ' Both lists are cleared for each table, because their entries make sense only for the
            ' table being processed.
            alSQL.Clear()
            alConflicts.Clear()
            ' The staged row's columns are aliased SID, CD and SD, so they do not collide with the
            ' local table's SyncID, ChangeDate and SyncDate brought in by .*. A null ID means no
            ' local row matched.
            rdr = DBDataReader("select A.SyncID as SID, A.ChangeDate as CD, A.SyncDate as SD, " & asCoreTables(iPos) & ".* " & _
                               "from _sync_Deletions as A left join " & asCoreTables(iPos) & " on A.SyncID = " & asCoreTables(iPos) & ".SyncID " & _
                               "where A.TableName = '" & asCoreTables(iPos) & "' " & _
                               "order by A.ChangeDate", True)
            If rdr IsNot Nothing Then
                LogMessage(".Sync core table deleted items", False)
                Do While rdr.Read
                    ' Without a local row the record was never here or is already gone, so only a
                    ' statement against the local Deletions log is queued.
                    If Not Convert.IsDBNull(rdr("ID")) Then
                        ' VB's And and Or evaluate both sides, so both dates are parsed even when
                        ' updates are not allowed. A row whose ChangeDate is not after its
                        ' SyncDate has not been edited since it was last synced and is queued for
                        ' deletion. A row edited since then becomes a conflict.
                        If (INIFile.SyncDBSettings.AllowUpdates And Date.Parse(rdr("ChangeDate").ToString) <= Date.Parse(rdr("SyncDate").ToString)) Or _
                            Not INIFile.SyncDBSettings.AllowUpdates Then
                            ' Data hasn't been changed since last sync so safe to delete record
                            ' Different selection for each core table otherwise we can't do a DBExecute statement
                            Select Case asCoreTables(iPos)
                                Case "GroupTitles"
                                    ' GroupTitles are keyed by title and type together, stored as
                                    ' a ready-made where-clause fragment.
                                    alSQL.Add("GroupTitle = '" & rdr("GroupTitle").ToString.Replace("'", "''") & "' and [Type] = '" & rdr("Type").ToString & "'")
                                Case "ItemTypes"
                                    ' The ID is added as a boxed number; the For Each further down
                                    ' turns each entry into its decimal text.
                                    alSQL.Add(rdr("ID"))
                                Case "MeetingTypes"
                                    alSQL.Add(rdr("ID"))
                                Case "ResourceTypes"
                                    alSQL.Add(rdr("ID"))
                                Case "RoleTypes"
                                    alSQL.Add(rdr("ID"))
                                Case "Themes"
                                    ' Themes are removed by their description text, not by ID.
                                    alSQL.Add(rdr("Description"))
                            End Select
                            LogMessage("..Deleting from " & asCoreTables(iPos) & "  SyncID:" & rdr("SID").ToString, False)
                        Else
                            ' Data has been modified so ask user what to do
                            Select Case asCoreTables(iPos)
                                ' Field1 and Field2 carry exactly what the KeepSync branch needs
                                ' to rebuild the same key the unconflicted path would have queued.
                                Case "GroupTitles"
                                    ' Use Field1 to pass GroupTitle name from local table
                                    ' Use Field2 to pass group Type
                                    alConflicts.Add(New SyncResolution(ResType.DeletedRecordChanged, asCoreTables(iPos), rdr("ID"), rdr("SID").ToString, rdr("GroupTitle").ToString, rdr("Type").ToString, "", ""))
                                Case "ItemTypes"
                                    alConflicts.Add(New SyncResolution(ResType.DeletedRecordChanged, asCoreTables(iPos), rdr("ID"), rdr("SID").ToString, rdr("ID").ToString, "", "", ""))
                                Case "MeetingTypes"
                                    alConflicts.Add(New SyncResolution(ResType.DeletedRecordChanged, asCoreTables(iPos), rdr("ID"), rdr("SID").ToString, rdr("ID").ToString, "", "", ""))
                                Case "ResourceTypes"
                                    alConflicts.Add(New SyncResolution(ResType.DeletedRecordChanged, asCoreTables(iPos), rdr("ID"), rdr("SID").ToString, rdr("ID").ToString, "", "", ""))
                                Case "RoleTypes"
                                    alConflicts.Add(New SyncResolution(ResType.DeletedRecordChanged, asCoreTables(iPos), rdr("ID"), rdr("SID").ToString, rdr("ID").ToString, "", "", ""))
                                Case "Themes"
                                    alConflicts.Add(New SyncResolution(ResType.DeletedRecordChanged, asCoreTables(iPos), rdr("ID"), rdr("SID").ToString, rdr("Description").ToString, "", "", ""))
                            End Select
                        End If
                    Else
                        ' Safe to delete from _Sync table, as no similar deletion has occured in main table
                        alSQL.Add("delete from Deletions where TableName = '" & asCoreTables(iPos) & "' and SyncID = '" & rdr("SID").ToString & "'")
                    End If
                Loop
                rdr.Close()
                rdr = Nothing
            End If

            ' Extract data to test for conflicts
            If alConflicts.Count <> 0 Then
                ' Prompts run one at a time after the reader has closed. An Abort answer ends the
                ' whole method before anything queued for this table is executed.
                For Each objResolve As SyncResolution In alConflicts
                    LogMessage("..Conflict resolution -- " & objResolve.DisplayText, False)
                    Using win As New frmSyncConflict
                        win.ResolutionInfo = objResolve
                        win.ShowDialog()
                        LogMessage("..Result:" & win.Result.ToString, False)
                        If win.Result = ResResult.Abort Then mblnAbort = True
                        ' KeepSync rebuilds the key from the Field values, in the same form as the
                        ' unconflicted path.
                        If win.Result = ResResult.KeepSync Then
                            Select Case asCoreTables(iPos)
                                Case "GroupTitles"
                                    alSQL.Add("GroupTitle = '" & objResolve.Field1.Replace("'", "''") & "' and [Type] = '" & objResolve.Field2 & "'")
                                Case "ItemTypes"
                                    alSQL.Add(objResolve.Field1)
                                Case "MeetingTypes"
                                    alSQL.Add(objResolve.Field1)
                                Case "ResourceTypes"
                                    alSQL.Add(objResolve.Field1)
                                Case "RoleTypes"
                                    alSQL.Add(objResolve.Field1)
                                Case "Themes"
                                    alSQL.Add(objResolve.Field1)
                            End Select
                        End If
                    End Using
                    If mblnAbort Then Exit Sub
                Next
            End If

            ' Queued work runs in insertion order: automatic deletions first, then those chosen in
            ' prompts.
            For Each strSQL In alSQL
                ' The prefix test separates full statements from bare keys; everything else goes
                ' through the table-specific branch.
                If strSQL.StartsWith("delete") Then
                    DBExecute(strSQL)
                Else
                    Select Case asCoreTables(iPos)
                        Case "GroupTitles"
                            ' Group memberships are removed before the title row itself.
                            DBExecute("delete from GroupItems where " & strSQL)
                            If strSQL.Contains("Type] = 'CONTACT'") Then
                                ' Example: "GroupTitle = 'Band' and [Type] = 'CONTACT'" becomes
                                ' "GroupTitle = 'Band'", so roster entries are matched by title
                                ' alone.
                                strSQL = strSQL.Substring(0, strSQL.IndexOf(" and"))
                                DBExecute("delete from RosterItems where " & strSQL)
                            End If
                            DBExecute("delete from GroupTitles where " & strSQL)
                        Case "ItemTypes"
                            ' Meeting items of the deleted type are removed before the type row.
                            DBExecute("delete from MeetingItems where ItemTypeID=" & strSQL)
                            DBExecute("delete from ItemTypes where ID = " & strSQL)
                        Case "MeetingTypes"
                            ' Meetings are kept, with their type reset to 0.
                            DBExecute("update Meetings set MeetingTypeID=0 where MeetingTypeID=" & strSQL)
                            DBExecute("delete from MeetingTypes where ID = " & strSQL)
                        Case "ResourceTypes"
                            ' If the change has been forced because the resource type is no longer being used, then reset any resources that still point to it.
                            ' else the SaveSyncRecord process will set the type to 1 (most common default resource type) as the new default value
                            DBExecute("Update Resources set TypeID = 1 where TypeID=" & strSQL)
                            DBExecute("delete from ResourceTypes where ID = " & strSQL)
                        Case "RoleTypes"
                            ' Team entries using the role are removed. The PreferredRole update
                            ' finds the role's description in RoleTypes through a subquery, so it
                            ' must run before the role row is deleted.
                            DBExecute("delete from MeetingTeam where RoleID=" & strSQL)
                            DBExecute("update Contacts set PreferredRole = '' where PreferredRole = (select [Description] from RoleTypes where ID = " & strSQL & ")")
                            DBExecute("delete from RoleTypes where ID = " & strSQL)
                        Case "Themes"
                            ' A blank (not null) theme may be passed by the sync file. This is a request to delete all instances of that theme
                            DBExecute("Update Songs set Themes = replace(Themes, '" & strSQL.Replace("'", "''") & "', '') where Themes like '%" & strSQL.Replace("'", "''") & "%'")
                            ' The Themes text of songs has already been cleaned of this
                            ' description by substring replacement; only then is the theme row
                            ' removed.
                            DBExecute("delete from Themes where [Description] = '" & strSQL.Replace("'", "''") & "'")
                    End Select
                End If
            Next
        Next

        ' Deal with normal tables
        For iPos = 0 To asNormalTables.Length - 1
            ' Entity tables follow the same collect-then-execute pattern, with extra checks for
            ' records that other locally edited data still points at.
            alSQL.Clear()
            alConflicts.Clear()
            ' The same join and aliases as for core tables; a null ID again means the record is
            ' not present locally.
            rdr = DBDataReader("select A.SyncID as SID, A.ChangeDate as CD, A.SyncDate as SD, " & asNormalTables(iPos) & ".* " & _
                               "from _sync_Deletions as A left join " & asNormalTables(iPos) & " on A.SyncID = " & asNormalTables(iPos) & ".SyncID " & _
                               "where A.TableName = '" & asNormalTables(iPos) & "' " & _
                               "order by A.ChangeDate", True)
            If rdr IsNot Nothing Then
                LogMessage(".Sync normal table deleted items", False)
                Do While rdr.Read
                    If Not Convert.IsDBNull(rdr("ID")) Then
                        ' When the local row is unchanged, or updates are not allowed, the
                        ' table-specific reference checks below still decide between an automatic
                        ' deletion and a prompt.
                        If (INIFile.SyncDBSettings.AllowUpdates And Date.Parse(rdr("ChangeDate").ToString) <= Date.Parse(rdr("SyncDate").ToString)) Or _
                            Not INIFile.SyncDBSettings.AllowUpdates Then
                            ' Data hasn't been changed since last sync so safe to merge update record
                            Select Case asNormalTables(iPos)
                                ' Meetings, resources and rosters are deleted without any
                                ' reference check.
                                Case "Meetings", "Resources", "Rosters"
                                    ' No issues - safe to delete
                                    alSQL.Add(rdr("ID"))
                                    LogMessage("..Deleting from " & asNormalTables(iPos) & "  SyncID:" & rdr("SID").ToString, False)
                                Case "Songs"
                                    ' Counts locally edited meetings (ChangeDate > SyncDate) that
                                    ' have an item of type 1 pointing at this song. ReturnKeyValue
                                    ' returns text, so the result is compared with "0". Any such
                                    ' meeting turns the deletion into a DeletedSongReferenced
                                    ' prompt.
                                    If ReturnKeyValue("select count(*) from Meetings where ChangeDate > SyncDate and " & _
                                                      "(select count(*) from MeetingItems where MeetingID = Meetings.ID and ItemTypeID = 1 and SongID = " & rdr("ID").ToString & ") <> 0") = "0" Then
                                        ' No meetings with this song which have been modified recently
                                        alSQL.Add(rdr("ID"))
                                        LogMessage("..Deleting from " & asNormalTables(iPos) & "  SyncID:" & rdr("SID").ToString, False)
                                    Else
                                        ' Inform user a decision must be made on whether/how to update this deleted song ID reference
                                        alConflicts.Add(New SyncResolution(ResType.DeletedSongReferenced, "Songs", rdr("ID"), rdr("SID").ToString, rdr("ID").ToString, "", "", ""))
                                    End If
                                Case "Contacts"
                                    ' A contact is deleted automatically only when none of the
                                    ' three counts finds it in the team of a locally edited
                                    ' meeting, in the user list of a locally edited resource, or
                                    ' in a locally edited roster.
                                    If ReturnKeyValue("select count(*) from Meetings where ChangeDate > SyncDate and " & _
                                                      "(select count(*) from MeetingTeam where MeetingID = Meetings.ID and ContactID = " & rdr("ID").ToString & ") <> 0") = "0" And _
                                       ReturnKeyValue("select count(*) from Resources where ChangeDate > SyncDate and " & _
                                                      "(select count(*) from ResourceUsers where ResourceID = Resources.ID and ContactID = " & rdr("ID").ToString & ") <> 0") = "0" And _
                                       ReturnKeyValue("select count(*) from Rosters where ChangeDate > SyncDate and " & _
                                                      "(select count(*) from RosterItems where RosterID = Rosters.ID and ContactID = " & rdr("ID").ToString & ") <> 0") = "0" Then
                                        ' Not referenced in any meetings, rosters, or resources that were modified since last sync
                                        alSQL.Add(rdr("ID"))
                                        LogMessage("..Deleting from " & asNormalTables(iPos) & "  SyncID:" & rdr("SID").ToString, False)
                                    Else
                                        ' Inform user a decision must be made on whether/how to update this deleted contact ID reference
                                        alConflicts.Add(New SyncResolution(ResType.DeletedContactReferenced, "Contacts", rdr("ID"), rdr("SID").ToString, rdr("ID").ToString, "", "", ""))
                                    End If
                                Case "CustomMessages"
                                    ' Custom messages are referenced through the SongID column of
                                    ' meeting items whose item type has the description Custom
                                    ' Message.
                                    If ReturnKeyValue("select count(*) from Meetings where ChangeDate > SyncDate and " & _
                                                      "(select count(*) from MeetingItems where MeetingID = Meetings.ID and ItemTypeID = " & _
                                                      "(select ID from ItemTypes where [Description] = 'Custom Message') and SongID = " & rdr("ID").ToString & ") <> 0") = "0" Then
                                        ' No meetings with this custommessage which have been modified recently
                                        alSQL.Add(rdr("ID"))
                                        LogMessage("..Deleting from " & asNormalTables(iPos) & "  SyncID:" & rdr("SID").ToString, False)
                                    Else
                                        ' Inform user a decision must be made on whether/how to update this deleted custom message ID reference
                                        alConflicts.Add(New SyncResolution(ResType.DeletedCustomMsgReferenced, "CustomMessages", rdr("ID"), rdr("SID").ToString, rdr("ID").ToString, "", "", ""))
                                    End If
                            End Select
                        Else
                            ' Data has been modified so ask user what to do
                            alConflicts.Add(New SyncResolution(ResType.DeletedRecordChanged, asNormalTables(iPos), rdr("ID"), rdr("SID").ToString, rdr("ID").ToString, "", "", ""))
                        End If
                    Else
                        ' Safe to delete from _Sync table, as no similar deletion has occured in main table
                        alSQL.Add("delete from Deletions where TableName = '" & asNormalTables(iPos) & "' and SyncID = '" & rdr("SID").ToString & "'")
                    End If
                Loop
                rdr.Close()
                rdr = Nothing
            End If

            ' Extract data to test for conflicts
            If alConflicts.Count <> 0 Then
                ' Every entity-table prompt carries the local ID in Field1, so KeepSync simply
                ' queues that ID.
                For Each objResolve As SyncResolution In alConflicts
                    LogMessage("..Conflict resolution -- " & objResolve.DisplayText, False)
                    Using win As New frmSyncConflict
                        win.ResolutionInfo = objResolve
                        win.ShowDialog()
                        LogMessage("..Result:" & win.Result.ToString, False)
                        If win.Result = ResResult.Abort Then mblnAbort = True
                        If win.Result = ResResult.KeepSync Then alSQL.Add(objResolve.Field1)
                    End Using
                    If mblnAbort Then Exit Sub
                Next
            End If

            ' Bare IDs are deleted through each entity class's DeleteRecord, with True as the
            ' second argument, instead of through raw SQL.
            For Each strSQL In alSQL
                If strSQL.StartsWith("delete") Then
                    DBExecute(strSQL)
                Else
                    Select Case asNormalTables(iPos)
                        Case "Meetings"
                            Dim objMeeting As New clsMeeting
                            ' CInt turns the queued ID text back into the local record ID.
                            objMeeting.DeleteRecord(CInt(strSQL), True)
                        Case "Songs"
                            Dim objSong As New clsSong
                            objSong.DeleteRecord(CInt(strSQL), True)
                        Case "Contacts"
                            Dim objContact As New clsContact
                            objContact.DeleteRecord(CInt(strSQL), True)
                        Case "Resources"
                            Dim objResource As New clsResource
                            objResource.DeleteRecord(CInt(strSQL), True)
                        Case "Rosters"
                            Dim objRoster As New clsRoster
                            objRoster.DeleteRecord(CInt(strSQL), True)
                        Case "CustomMessages"
                            Dim objMessage As New clsCustomMessage
                            objMessage.DeleteRecord(CInt(strSQL), True)
                    End Select
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Merges staged core rows into the six core tables. Each staged row is matched to a local row
    ''' by SyncID. A matched row is updated, together with other data that stores its old value as
    ''' text. An unmatched row is inserted. A matched row edited locally since its last sync becomes
    ''' a ChangedRecord prompt, unless updates are not allowed.
    ''' </summary>
    Private Sub SyncCoreTables()
        Dim asCoreTables() As String = {"GroupTitles", _
                                        "ItemTypes", _
                                        "MeetingTypes", _
                                        "ResourceTypes", _
                                        "RoleTypes", _
                                        "Themes"}
        ' Staged values are aliased with a New prefix, so the local columns from .* keep their own
        ' names and the old and new values sit side by side in one row.
        Dim asSelect() As String = {"A.GroupTitle as NewGroupTitle, A.Type as NewType, A.SyncID as SID, A.ChangeDate as CD, A.SyncDate as SD, GroupTitles.*", _
                                    "A.Description as NewDescription, A.Timing as NewTiming, A.SyncID as SID, A.ChangeDate as CD, A.SyncDate as SD, ItemTypes.*", _
                                    "A.Description as NewDescription, A.SyncID as SID, A.ChangeDate as CD, A.SyncDate as SD, MeetingTypes.*", _
                                    "A.Description as NewDescription, A.SyncID as SID, A.ChangeDate as CD, A.SyncDate as SD, ResourceTypes.*", _
                                    "A.Description as NewDescription, A.SyncID as SID, A.ChangeDate as CD, A.SyncDate as SD, RoleTypes.*", _
                                    "A.Description as NewDescription, A.SyncID as SID, A.ChangeDate as CD, A.SyncDate as SD, Themes.*"}
        Dim rdr As SQLiteDataReader
        Dim iPos As Integer
        Dim strSQL As String
        Dim alData As New ArrayList
        Dim alConflicts As New ArrayList
        ' The header flag spans all six tables, so the section line is logged at most once per
        ' call.
        Dim blnHeader As Boolean = False

        For iPos = 0 To asCoreTables.Length - 1
            alData.Clear()
            alConflicts.Clear()
            ' No change-date or deletion filter is applied here; every staged core row is
            ' considered.
            rdr = DBDataReader("select " & asSelect(iPos) & " " & _
                               "from _sync_" & asCoreTables(iPos) & " as A left join " & asCoreTables(iPos) & " on A.SyncID = " & asCoreTables(iPos) & ".SyncID " & _
                               "order by A.ChangeDate", True)
            If rdr IsNot Nothing Then
                Do While rdr.Read
                    ' rdr("SID").ToString is already text, so the test amounts to checking that
                    ' the staged SyncID is not empty.
                    If (IfDBNull(rdr("SID").ToString, "") <> "") And Not blnHeader Then
                        LogMessage(".Sync core tables", False)
                        blnHeader = True
                    End If
                    ' The local SyncID column from .* is DBNull when no local row matched.
                    If Not Convert.IsDBNull(rdr("SyncID")) Then
                        ' Record still present in main table
                        If (INIFile.SyncDBSettings.AllowUpdates And Date.Parse(rdr("ChangeDate").ToString) <= Date.Parse(rdr("SyncDate").ToString)) Or _
                            Not INIFile.SyncDBSettings.AllowUpdates Then
                            ' Data hasn't been changed since last sync so safe to merge update record
                            Select Case asCoreTables(iPos)
                                Case "GroupTitles"
                                    ' This where-clause entry is never executed: the final loop
                                    ' runs only entries starting with insert or update.
                                    alData.Add("GroupTitle = '" & rdr("GroupTitle").ToString.Replace("'", "''") & "' and [Type] = '" & rdr("Type").ToString & "'")
                                    ' The title row itself is updated by SyncID.
                                    alData.Add("update GroupTitles set GroupTitle = '" & rdr("NewGroupTitle").ToString.Replace("'", "''") & "', [Type] = '" & rdr("NewType").ToString & "' where SyncID = '" & rdr("SID").ToString & "'")
                                    ' Group memberships store title and type as text, so they are
                                    ' renamed by matching the old pair.
                                    alData.Add("update GroupItems set GroupTitle = '" & rdr("NewGroupTitle").ToString.Replace("'", "''") & "', [Type] = '" & rdr("NewType").ToString & "' where GroupTitle = '" & rdr("GroupTitle").ToString.Replace("'", "''") & "' and [Type] = '" & rdr("Type").ToString & "'")
                                    ' Contact groups are also referenced by title in RosterItems,
                                    ' which are renamed by title alone.
                                    If rdr("Type").ToString = "CONTACT" Then
                                        alData.Add("update RosterItems set GroupTitle = '" & rdr("NewGroupTitle").ToString.Replace("'", "''") & "' where GroupTitle = '" & rdr("GroupTitle").ToString.Replace("'", "''") & "'")
                                    End If
                                Case "ItemTypes"
                                    ' Item types update both description and timing by SyncID.
                                    alData.Add("update ItemTypes set Description = '" & rdr("NewDescription").ToString.Replace("'", "''") & "', Timing = '" & rdr("NewTiming").ToString & "' where SyncID = '" & rdr("SID").ToString & "'")
                                Case "MeetingTypes"
                                    alData.Add("update MeetingTypes set Description = '" & rdr("NewDescription").ToString.Replace("'", "''") & "' where SyncID = '" & rdr("SID").ToString & "'")
                                Case "ResourceTypes"
                                    ' Uses the local SyncID column, which holds the same value as
                                    ' SID because the join matched on it.
                                    alData.Add("update ResourceTypes set Description = '" & rdr("NewDescription").ToString.Replace("'", "''") & "' where SyncID = '" & rdr("SyncID").ToString & "'")
                                Case "RoleTypes"
                                    ' Contacts hold the role as description text, so their
                                    ' PreferredRole is renamed from the old description to the new
                                    ' one along with the role row.
                                    alData.Add("update Contacts set PreferredRole = '" & rdr("NewDescription").ToString.Replace("'", "''") & "' where PreferredRole = '" & rdr("Description").ToString.Replace("'", "''") & "'")
                                    alData.Add("update RoleTypes set Description = '" & rdr("NewDescription").ToString.Replace("'", "''") & "' where SyncID = '" & rdr("SID").ToString & "'")
                                Case "Themes"
                                    ' Songs hold themes as text, and every occurrence of the old
                                    ' description is replaced. Example: old Grace and new Mercy
                                    ' turn a Themes value of "Easter Grace" into "Easter Mercy".
                                    alData.Add("update Songs set Themes = replace(Themes, '" & rdr("Description").ToString.Replace("'", "''") & "', '" & rdr("NewDescription").ToString.Replace("'", "''") & "') where Themes like '%" & rdr("Description").ToString.Replace("'", "''") & "%'")
                                    alData.Add("update Themes set Description = '" & rdr("NewDescription").ToString.Replace("'", "''") & "' where SyncID = '" & rdr("SID").ToString & "'")
                            End Select
                            LogMessage("..Updating " & asCoreTables(iPos) & "  SyncID:" & rdr("SID").ToString, False)
                        Else
                            ' Data has been modified so ask user what to do
                            Select Case asCoreTables(iPos)
                                Case "GroupTitles"
                                    ' GroupTitles conflicts carry the old title and type in Field1
                                    ' and Field2 and the new ones in Field3 and Field4: everything
                                    ' needed to redo the renames after KeepSync.
                                    alConflicts.Add(New SyncResolution(ResType.ChangedRecord, asCoreTables(iPos), rdr("ID"), rdr("SID").ToString, rdr("GroupTitle").ToString, rdr("Type").ToString, rdr("NewGroupTitle").ToString, rdr("NewType").ToString))
                                Case "ItemTypes"
                                    ' ItemTypes pass the new description and timing. RoleTypes and
                                    ' Themes below pass the new description and then the old one,
                                    ' which is used to rename references.
                                    alConflicts.Add(New SyncResolution(ResType.ChangedRecord, asCoreTables(iPos), rdr("ID"), rdr("SID").ToString, rdr("NewDescription").ToString, rdr("NewTiming").ToString, "", ""))
                                Case "MeetingTypes"
                                    alConflicts.Add(New SyncResolution(ResType.ChangedRecord, asCoreTables(iPos), rdr("ID"), rdr("SID").ToString, rdr("NewDescription").ToString, "", "", ""))
                                Case "ResourceTypes"
                                    alConflicts.Add(New SyncResolution(ResType.ChangedRecord, asCoreTables(iPos), rdr("ID"), rdr("SID").ToString, rdr("NewDescription").ToString, "", "", ""))
                                Case "RoleTypes"
                                    alConflicts.Add(New SyncResolution(ResType.ChangedRecord, asCoreTables(iPos), rdr("ID"), rdr("SID").ToString, rdr("NewDescription").ToString, rdr("Description").ToString, "", ""))
                                Case "Themes"
                                    alConflicts.Add(New SyncResolution(ResType.ChangedRecord, asCoreTables(iPos), rdr("ID"), rdr("SID").ToString, rdr("NewDescription").ToString, rdr("Description").ToString, "", ""))
                            End Select
                        End If
                    ElseIf IfDBNull(rdr("SID").ToString, "") <> "" Then
                        ' New record
                        Select Case asCoreTables(iPos)
                            Case "GroupTitles"
                                ' New rows are copied from the staging table with SyncDate set to
                                ' ChangeDate, so they do not count as local changes and are not
                                ' sent back in this machine's next file.
                                alData.Add("insert into " & asCoreTables(iPos) & " ([Type], [GroupTitle], SyncID, ChangeDate, SyncDate) " & _
                                           "select [Type], [GroupTitle], SyncID, ChangeDate, ChangeDate as SyncDate from _sync_" & asCoreTables(iPos) & " where SyncID = '" & rdr("SID").ToString & "'")
                            Case "ItemTypes"
                                alData.Add("insert into " & asCoreTables(iPos) & " ([Description], Timing, SyncID, ChangeDate, SyncDate) " & _
                                           "select [Description], Timing, SyncID, ChangeDate, ChangeDate as SyncDate from _sync_" & asCoreTables(iPos) & " where SyncID = '" & rdr("SID").ToString & "'")
                            Case "MeetingTypes", "ResourceTypes", "RoleTypes", "Themes"
                                alData.Add("insert into " & asCoreTables(iPos) & " ([Description], SyncID, ChangeDate, SyncDate) " & _
                                           "select [Description], SyncID, ChangeDate, ChangeDate as SyncDate from _sync_" & asCoreTables(iPos) & " where SyncID = '" & rdr("SID").ToString & "'")
                        End Select
                        LogMessage("..Adding to " & asCoreTables(iPos) & "  SyncID:" & rdr("SID").ToString, False)
                    End If
                Loop
                rdr.Close()
                rdr = Nothing
            End If

            ' Extract data from changed, non-synchronisable records
            If alConflicts.Count <> 0 Then
                ' Prompts appear only after the reader has closed, and an Abort answer stops the
                ' method before this table's queued statements run.
                For Each objResolve As SyncResolution In alConflicts
                    LogMessage("..Conflict resolution -- " & objResolve.DisplayText, False)
                    Using win As New frmSyncConflict
                        win.ResolutionInfo = objResolve
                        win.ShowDialog()
                        LogMessage("..Result:" & win.Result.ToString, False)
                        If win.Result = ResResult.Abort Then mblnAbort = True
                        If win.Result = ResResult.KeepSync Then
                            Select Case asCoreTables(iPos)
                                Case "GroupTitles"
                                    ' The KeepSync branches rebuild from the Field values the same
                                    ' statements the unconflicted path produces.
                                    alData.Add("GroupTitle = '" & objResolve.Field1.Replace("'", "''") & "' and [Type] = '" & objResolve.Field2.ToString & "'")
                                    alData.Add("update GroupTitles set GroupTitle = '" & objResolve.Field3.Replace("'", "''") & "', [Type] = '" & objResolve.Field4 & "' where SyncID = '" & objResolve.SyncID & "'")
                                    alData.Add("update GroupItems set GroupTitle = '" & objResolve.Field3.Replace("'", "''") & "', [Type] = '" & objResolve.Field4 & "' where GroupTitle = '" & objResolve.Field1.Replace("'", "''") & "' and [Type] = '" & objResolve.Field2 & "'")
                                    If objResolve.Field2 = "CONTACT" Then
                                        alData.Add("update RosterItems set GroupTitle = '" & objResolve.Field3.Replace("'", "''") & "' where GroupTitle = '" & objResolve.Field1.Replace("'", "''") & "'")
                                    End If
                                Case "ItemTypes"
                                    alData.Add("update ItemTypes set Description = '" & objResolve.Field1.Replace("'", "''") & "', Timing = '" & objResolve.Field2 & "' where SyncID = '" & objResolve.SyncID & "'")
                                Case "MeetingTypes"
                                    alData.Add("update MeetingTypes set Description = '" & objResolve.Field1.Replace("'", "''") & "' where SyncID = '" & objResolve.SyncID & "'")
                                Case "ResourceTypes"
                                    alData.Add("update ResourceTypes set Description = '" & objResolve.Field1.Replace("'", "''") & "' where SyncID = '" & objResolve.SyncID & "'")
                                Case "RoleTypes"
                                    alData.Add("update Contacts set PreferredRole = '" & objResolve.Field1.Replace("'", "''") & "' where PreferredRole = '" & objResolve.Field2.Replace("'", "''") & "'")
                                    alData.Add("update RoleTypes set Description = '" & objResolve.Field1.Replace("'", "''") & "' where SyncID = '" & objResolve.SyncID & "'")
                                Case "Themes"
                                    alData.Add("update Songs set Themes = replace(Themes, '" & objResolve.Field2.Replace("'", "''") & "', '" & objResolve.Field1.Replace("'", "''") & "') where Themes like '%" & objResolve.Field2.Replace("'", "''") & "%'")
                                    alData.Add("update Themes set Description = '" & objResolve.Field1.Replace("'", "''") & "' where SyncID = '" & objResolve.SyncID & "'")
                            End Select
                        End If
                    End Using
                    If mblnAbort Then Exit Sub
                Next
            End If

            For Each strSQL In alData
                ' Only statements are executed, in the order they were queued; for GroupTitles the
                ' title row is updated before its memberships and roster entries.
                If strSQL.StartsWith("insert") Or strSQL.StartsWith("update") Then DBExecute(strSQL)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Merges staged contacts into the Contacts table through clsContact, then replaces each merged
    ''' contact's attachments with the staged ones. Rows listed in _sync_Deletions are left out. So
    ''' are staged rows whose ChangeDate is not after their SyncDate and that already have a local
    ''' match.
    ''' </summary>
    Private Sub SyncContacts()
        Dim objContact As clsContact
        Dim objSyncContact As clsSyncContact
        Dim rdr As SQLiteDataReader
        Dim alData As New ArrayList       ' Will be an array of IDList objects, holding new/changed IDS
        Dim alConflicts As New ArrayList  ' Will be an arrray of SyncResolution objects, holding conflicting data

        ' Get data from _Sync tables
        rdr = DBDataReader("select A.SyncID as SID, A.ChangeDate as CD, A.SyncDate as SD, Contacts.ID, Contacts.ChangeDate, Contacts.SyncDate " & _
                           "from _sync_Contacts as A left join Contacts on A.SyncID = Contacts.SyncID " & _
                           "where A.SyncID not in (select SyncID from _sync_Deletions) and (A.ChangeDate > A.SyncDate or Contacts.ID is null)", False)
        ' The query has already limited rows to contacts that are new here or changed at their
        ' source, so every row read leads to an add, an update or a prompt.
        If rdr IsNot Nothing Then
            LogMessage(".Sync contacts", False)
            Do While rdr.Read
                If Convert.IsDBNull(rdr("ID")) Then
                    ' Record not present in main table yet
                    alData.Add(New IDList(rdr("SID").ToString, 0))
                    LogMessage("..Adding to Contacts  SyncID:" & rdr("SID").ToString, False)
                Else
                    ' Record already present in main table
                    If (INIFile.SyncDBSettings.AllowUpdates And Date.Parse(rdr("ChangeDate").ToString) <= Date.Parse(rdr("SyncDate").ToString)) Or _
                        Not INIFile.SyncDBSettings.AllowUpdates Then
                        ' Data hasn't been changed since last sync so merge update record
                        alData.Add(New IDList(rdr("SID").ToString, CInt(rdr("ID"))))
                        LogMessage("..Updating Contacts  SyncID:" & rdr("SID").ToString, False)
                    Else
                        ' Data has been modified so ask user what to do
                        alConflicts.Add(New SyncResolution(ResType.ChangedRecord, "Contacts", rdr("ID"), rdr("SID").ToString, rdr("ID").ToString, "", "", ""))
                    End If
                End If
            Loop
            rdr.Close()
            rdr = Nothing
        End If

        ' If an earlier step set the abort flag, nothing is prompted or written here.
        If Not mblnAbort Then
            ' Extract data from changed, non-synchronisable records
            If alConflicts.Count <> 0 Then
                For Each objResolve As SyncResolution In alConflicts
                    LogMessage("..Conflict resolution -- " & objResolve.DisplayText, False)
                    Using win As New frmSyncConflict
                        win.ResolutionInfo = objResolve
                        win.ShowDialog()
                        LogMessage("..Result:" & win.Result.ToString, False)
                        If win.Result = ResResult.Abort Then mblnAbort = True
                        ' KeepSync queues the conflict's SyncID with the local ID recovered from
                        ' Field1, so it merges exactly like an unconflicted update.
                        If win.Result = ResResult.KeepSync Then alData.Add(New IDList(objResolve.SyncID, CInt(objResolve.Field1)))
                    End Using
                    If mblnAbort Then Exit Sub
                Next
            End If

            ' Each item gets fresh objects: a loaded local contact when the ID is non-zero,
            ' otherwise a new, empty clsContact.
            For Each objItem As IDList In alData
                objContact = New clsContact
                objSyncContact = New clsSyncContact

                ' The staged record is loaded by its SyncID.
                objSyncContact.LoadRecord(objItem.SyncID)
                If objItem.ID <> 0 Then objContact.LoadRecord(objItem.ID)

                ' Sync data from _Sync table
                objContact.Active = objSyncContact.Active
                ' Field-by-field copy: every listed property is overwritten, so the local values
                ' of these fields are discarded.
                objContact.Address1 = objSyncContact.Address1
                objContact.Address2 = objSyncContact.Address2
                objContact.Email = objSyncContact.Email
                objContact.FirstName = objSyncContact.FirstName
                objContact.Notes = objSyncContact.Notes
                objContact.Mobile = objSyncContact.Mobile
                objContact.Phone = objSyncContact.Phone
                objContact.Postcode = objSyncContact.Postcode
                objContact.PreferredRole = objSyncContact.PreferredRole
                objContact.State = objSyncContact.State
                objContact.Suburb = objSyncContact.Suburb
                objContact.Surname = objSyncContact.Surname
                ' Group memberships are replaced, not merged.
                objContact.Grouping.ClearGroups()
                For c = 0 To objSyncContact.Grouping_Sync.TotalGroups - 1
                    objContact.Grouping.AddGroup(objSyncContact.Grouping_Sync.GetGroup(c))
                Next
                ' SyncID and ChangeDate come from the source, and SyncDate becomes this run's
                ' ProcessDate.
                objContact.SyncData.SyncID = objSyncContact.SyncData.SyncID
                objContact.SyncData.ChangeDate = objSyncContact.SyncData.ChangeDate
                objContact.SyncData.SyncDate = ProcessDate
                ' ContactID is read only after SaveRecord, so the attachment statements below use
                ' the ID this save leaves on the object.
                objContact.SaveRecord(0)

                ' Resync image attachments (just always delete and resync all into *new* main table record
                DBExecute("delete from Files where SourceIDType in ('CONTACT', 'CONTACT_IMAGE') and SourceID = " & CStr(objContact.ContactID))
                ' Staged attachments are linked to the staged contact's own ID. The subquery maps
                ' the SyncID back to that _sync_Contacts ID, and the copy rewrites SourceID to the
                ' local ContactID.
                DBExecute("insert into Files (SourceIDType, SourceID, Filename, FileData, Added) " & _
                          "select SourceIDType, " & objContact.ContactID.ToString & ", Filename, FileData, Added from _sync_Files where SourceIDType in ('CONTACT', 'CONTACT_IMAGE') and " & _
                          "SourceID = (select ID from _sync_Contacts where SyncID = '" & objSyncContact.SyncData.SyncID & "')")

                objContact = Nothing
                objSyncContact = Nothing
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same merge pattern as SyncContacts, applied to songs; the attachment copy is limited to
    ''' SourceIDType SONG.
    ''' </summary>
    Private Sub SyncSongs()
        Dim objSong As clsSong
        Dim objSyncSong As clsSyncSong
        Dim rdr As SQLiteDataReader
        Dim alData As New ArrayList       ' Will be an array of IDList objects, holding new/changed IDS
        Dim alConflicts As New ArrayList  ' Will be an array of SyncResolution objects, holding conflicting data

        ' Get data from _Sync tables
        rdr = DBDataReader("select A.SyncID as SID, A.ChangeDate as CD, A.SyncDate as SD, Songs.ID, Songs.ChangeDate, Songs.SyncDate " & _
                           "from _sync_Songs as A left join Songs on A.SyncID = Songs.SyncID " & _
                           "where A.SyncID not in (select SyncID from _sync_Deletions) and (A.ChangeDate > A.SyncDate or Songs.ID is null)", False)
        ' Rows read here satisfy the same new-or-changed filter as in SyncContacts.
        If rdr IsNot Nothing Then
            LogMessage(".Sync songs", False)
            Do While rdr.Read
                If Convert.IsDBNull(rdr("ID")) Then
                    ' Record not present in main table yet
                    alData.Add(New IDList(rdr("SID").ToString, 0))
                    LogMessage("..Adding to Songs  SyncID:" & rdr("SID").ToString, False)
                Else
                    ' Record already present in main table
                    If (INIFile.SyncDBSettings.AllowUpdates And Date.Parse(rdr("ChangeDate").ToString) <= Date.Parse(rdr("SyncDate").ToString)) Or _
                        Not INIFile.SyncDBSettings.AllowUpdates Then
                        ' Data hasn't been changed since last sync so merge update record
                        alData.Add(New IDList(rdr("SID").ToString, CInt(rdr("ID"))))
                        LogMessage("..Updating Songs  SyncID:" & rdr("SID").ToString, False)
                    Else
                        ' Data has been modified so ask user what to do
                        alConflicts.Add(New SyncResolution(ResType.ChangedRecord, "Songs", rdr("ID"), rdr("SID").ToString, rdr("ID").ToString, "", "", ""))
                    End If
                End If
            Loop
            rdr.Close()
            rdr = Nothing
        End If

        If Not mblnAbort Then
            ' Extract data from changed, non-synchronisable records
            If alConflicts.Count <> 0 Then
                For Each objResolve As SyncResolution In alConflicts
                    LogMessage("..Conflict resolution -- " & objResolve.DisplayText, False)
                    Using win As New frmSyncConflict
                        win.ResolutionInfo = objResolve
                        win.ShowDialog()
                        LogMessage("..Result:" & win.Result.ToString, False)
                        If win.Result = ResResult.Abort Then mblnAbort = True
                        If win.Result = ResResult.KeepSync Then alData.Add(New IDList(objResolve.SyncID, CInt(objResolve.Field1)))
                    End Using
                    If mblnAbort Then Exit Sub
                Next
            End If

            For Each objItem As IDList In alData
                objSong = New clsSong
                objSyncSong = New clsSyncSong

                ' The staged song is loaded by SyncID, and the local song only when one exists.
                objSyncSong.LoadRecord(objItem.SyncID)
                If objItem.ID <> 0 Then objSong.LoadRecord(objItem.ID)

                ' Sync data from _Sync table
                objSong.AuthorMusic = objSyncSong.AuthorMusic
                ' Every listed song property, words, chords and CCLI fields included, is taken
                ' from the staged song.
                objSong.AuthorWords = objSyncSong.AuthorWords
                objSong.Arranged = objSyncSong.Arranged
                objSong.BackgroundImages = objSyncSong.BackgroundImages
                objSong.Beat = objSyncSong.Beat
                objSong.BibleReference = objSyncSong.BibleReference
                objSong.CCLIMusic = objSyncSong.CCLIMusic
                objSong.CCLINumber = objSyncSong.CCLINumber
                objSong.CCLIPrint = objSyncSong.CCLIPrint
                objSong.CCLIDigital = objSyncSong.CCLIDigital
                objSong.CCLIRecord = objSyncSong.CCLIRecord
                objSong.CCLITranslation = objSyncSong.CCLITranslation
                objSong.CCLIReported = objSyncSong.CCLIReported
                objSong.Chords = objSyncSong.Chords
                objSong.Copyright = objSyncSong.Copyright
                objSong.Hidden = objSyncSong.Hidden
                objSong.KeySignature = objSyncSong.KeySignature
                objSong.Notes = objSyncSong.Notes
                objSong.OHDOrder = objSyncSong.OHDOrder
                objSong.OverheadNumber = objSyncSong.OverheadNumber
                objSong.Source = objSyncSong.Source
                objSong.SourceNumber = objSyncSong.SourceNumber
                objSong.Tempo = objSyncSong.Tempo
                objSong.Themes = objSyncSong.Themes
                objSong.Timing = objSyncSong.Timing
                objSong.Title = objSyncSong.Title
                objSong.Transpose = objSyncSong.Transpose
                objSong.Words = objSyncSong.Words
                ' Song groups are rebuilt from the staged song's groups.
                objSong.Grouping.ClearGroups()
                For c = 0 To objSyncSong.Grouping_Sync.TotalGroups - 1
                    objSong.Grouping.AddGroup(objSyncSong.Grouping_Sync.GetGroup(c))
                Next
                objSong.SyncData.SyncID = objSyncSong.SyncData.SyncID
                objSong.SyncData.ChangeDate = objSyncSong.SyncData.ChangeDate
                ' Setting SyncDate to ProcessDate marks the merged song as up to date for this
                ' run.
                objSong.SyncData.SyncDate = ProcessDate
                objSong.SaveRecord(0)

                ' Resync image attachments (just always delete and resync all into *new* main table record
                DBExecute("delete from Files where SourceIDType = 'SONG' and SourceID = " & objSong.SongID.ToString)
                ' Attachments are copied from the staged song's rows to the local SongID read
                ' after the save.
                DBExecute("insert into Files (SourceIDType, SourceID, Filename, FileData, Added) " & _
                          "select SourceIDType, " & objSong.SongID.ToString & ", Filename, FileData, Added from _sync_Files where SourceIDType = 'SONG' and " & _
                          "SourceID = (select ID from _sync_Songs where SyncID = '" & objSyncSong.SyncData.SyncID & "')")

                objSong = Nothing
                objSyncSong = Nothing
            Next
        End If
    End Sub

    ''' <summary>
    ''' Merges staged resources, resolving each resource's type by name and its users by contact
    ''' SyncID.
    ''' </summary>
    Private Sub SyncResources()
        Dim objResource As clsResource
        Dim objSyncResource As clsSyncResource
        Dim rdr As SQLiteDataReader
        Dim alData As New ArrayList       ' Will be an array of IDList objects, holding new/changed IDS
        Dim alConflicts As New ArrayList  ' Will be an array of SyncResolution objects, holding conflicting data
        Dim c As Integer

        ' Get data from _Sync tables
        rdr = DBDataReader("select A.SyncID as SID, A.ChangeDate as CD, A.SyncDate as SD, Resources.ID, Resources.ChangeDate, Resources.SyncDate " & _
                           "from _sync_Resources as A left join Resources on A.SyncID = Resources.SyncID " & _
                           "where A.SyncID not in (select SyncID from _sync_Deletions)", False)
        ' Unlike contacts and songs, this query has no new-or-changed filter, so every staged
        ' resource not marked for deletion is merged.
        If rdr IsNot Nothing Then
            LogMessage(".Sync resources", False)
            Do While rdr.Read
                If Convert.IsDBNull(rdr("ID")) Then
                    ' Record not present in main table yet
                    alData.Add(New IDList(rdr("SID").ToString, 0))
                    LogMessage("..Adding to Resources  SyncID:" & rdr("SID").ToString, False)
                Else
                    ' Record already present in main table
                    If (INIFile.SyncDBSettings.AllowUpdates And Date.Parse(rdr("ChangeDate").ToString) <= Date.Parse(rdr("SyncDate").ToString)) Or _
                        Not INIFile.SyncDBSettings.AllowUpdates Then
                        ' Data hasn't been changed since last sync so merge update record
                        alData.Add(New IDList(rdr("SID").ToString, CInt(rdr("ID"))))
                        LogMessage("..Updating Resources  SyncID:" & rdr("SID").ToString, False)
                    Else
                        ' Data has been modified so ask user what to do
                        alConflicts.Add(New SyncResolution(ResType.ChangedRecord, "Resources", rdr("ID"), rdr("SID").ToString, rdr("ID").ToString, "", "", ""))
                    End If
                End If
            Loop
            rdr.Close()
            rdr = Nothing
        End If

        If Not mblnAbort Then
            ' Extract data from changed, non-synchronisable records
            If alConflicts.Count <> 0 Then
                For Each objResolve As SyncResolution In alConflicts
                    LogMessage("..Conflict resolution -- " & objResolve.DisplayText, False)
                    Using win As New frmSyncConflict
                        win.ResolutionInfo = objResolve
                        win.ShowDialog()
                        LogMessage("..Result:" & win.Result.ToString, False)
                        If win.Result = ResResult.Abort Then mblnAbort = True
                        If win.Result = ResResult.KeepSync Then alData.Add(New IDList(objResolve.SyncID, CInt(objResolve.Field1)))
                    End Using
                    If mblnAbort Then Exit Sub
                Next
            End If

            For Each objItem As IDList In alData
                objResource = New clsResource
                objSyncResource = New clsSyncResource

                ' The staged resource is loaded by SyncID; its ResourceID is the staging table's
                ' ID, used in the user lookup below.
                objSyncResource.LoadRecord(objItem.SyncID)
                If objItem.ID <> 0 Then objResource.LoadRecord(objItem.ID)

                ' Sync data from _Sync table
                objResource.Copies = objSyncResource.Copies
                objResource.Cost = objSyncResource.Cost
                objResource.Description = objSyncResource.Description
                objResource.LastMaintenance = objSyncResource.LastMaintenance
                objResource.NextMaintenance = objSyncResource.NextMaintenance
                objResource.Notes = objSyncResource.Notes
                objResource.Purchased = objSyncResource.Purchased
                ' LookForResourceType maps the staged type text to a local type ID.
                objResource.ResourceTypeID = LookForResourceType(objSyncResource.ResourceType)
                objResource.SerialNumber = objSyncResource.SerialNumber
                objResource.Grouping.ClearGroups()
                For c = 0 To objSyncResource.Grouping_Sync.TotalGroups - 1
                    objResource.Grouping.AddGroup(objSyncResource.Grouping_Sync.GetGroup(c))
                Next
                objResource.SyncData.SyncID = objSyncResource.SyncData.SyncID
                objResource.SyncData.ChangeDate = objSyncResource.SyncData.ChangeDate
                objResource.SyncData.SyncDate = ProcessDate

                ' Add contacts to resource
                objResource.ClearContacts()
                ' Staged user links refer to staged contact IDs, and the nested query maps them to
                ' local ones: staged ResourceID, then its _sync_ResourceUsers ContactIDs, then
                ' those contacts' SyncIDs in _sync_Contacts, then the matching local Contacts IDs.
                ' A user whose contact has no local row is dropped.
                rdr = DBDataReader("select ID from Contacts where SyncID in (" & _
                                   "select A.SyncID from _sync_Contacts as A where A.ID in (" & _
                                   "select B.ContactID from _sync_ResourceUsers as B where B.ResourceID = " & objSyncResource.ResourceID.ToString & "))", True)
                ' The rdr variable is reused for this lookup and closed after the loop.
                Do While rdr.Read
                    objResource.AddContact(CInt(rdr("ID")))
                Loop
                rdr.Close()

                ' Saved after the contact list is rebuilt, so the saved resource carries its new
                ' users.
                objResource.SaveRecord(0)

                ' Resync image attachments (just always delete and resync all into *new* main table record
                DBExecute("delete from Files where SourceIDType = 'RESOURCE' and SourceID = " & CStr(objResource.ResourceID))
                ' Attachments are copied from the staged resource's rows to the local ResourceID
                ' read after the save.
                DBExecute("insert into Files (SourceIDType, SourceID, Filename, FileData, Added) " & _
                          "select SourceIDType, " & objResource.ResourceID.ToString & ", Filename, FileData, Added from _sync_Files where SourceIDType = 'RESOURCE' and " & _
                          "SourceID = (select ID from _sync_Resources where SyncID = '" & objSyncResource.SyncData.SyncID & "')")

                objResource = Nothing
                objSyncResource = Nothing
            Next
        End If
    End Sub

    ''' <summary>
    ''' Merges staged meetings, rebuilding each meeting's items and team from the staged lists.
    ''' </summary>
    Private Sub SyncMeetings()
        Dim objMeeting As clsMeeting
        Dim objSyncMeeting As clsSyncMeeting
        Dim rdr As SQLiteDataReader
        Dim alData As New ArrayList       ' Will be an array of IDList objects, holding new/changed IDS
        Dim alConflicts As New ArrayList  ' Will be an array of SyncResolution objects, holding conflicting data
        Dim c As Integer

        ' Get data from _Sync tables
        rdr = DBDataReader("select A.SyncID as SID, A.ChangeDate as CD, A.SyncDate as SD, Meetings.ID, Meetings.ChangeDate, Meetings.SyncDate " & _
                           "from _sync_Meetings as A left join Meetings on A.SyncID = Meetings.SyncID " & _
                           "where A.SyncID not in (select SyncID from _sync_Deletions)", False)
        ' As with resources, no new-or-changed filter is applied, so every staged meeting not
        ' marked for deletion is merged.
        If rdr IsNot Nothing Then
            LogMessage(".Sync meetings", False)
            Do While rdr.Read
                If Convert.IsDBNull(rdr("ID")) Then
                    ' Record not present in main table yet
                    alData.Add(New IDList(rdr("SID").ToString, 0))
                    LogMessage("..Adding to Meetings  SyncID:" & rdr("SID").ToString, False)
                Else
                    ' Record already present in main table
                    If (INIFile.SyncDBSettings.AllowUpdates And Date.Parse(rdr("ChangeDate").ToString) <= Date.Parse(rdr("SyncDate").ToString)) Or _
                        Not INIFile.SyncDBSettings.AllowUpdates Then
                        ' Data hasn't been changed since last sync so safe to merge update record
                        alData.Add(New IDList(rdr("SID").ToString, CInt(rdr("ID"))))
                        LogMessage("..Updating Meetings  SyncID:" & rdr("SID").ToString, False)
                    Else
                        ' Data has been modified so ask user what to do
                        alConflicts.Add(New SyncResolution(ResType.ChangedRecord, "Meetings", rdr("ID"), rdr("SID").ToString, rdr("ID").ToString, "", "", ""))
                    End If
                End If
            Loop
            rdr.Close()
            rdr = Nothing
        End If

        If Not mblnAbort Then
            ' Extract data from changed, non-synchronisable records
            If alConflicts.Count <> 0 Then
                For Each objResolve As SyncResolution In alConflicts
                    LogMessage("..Conflict resolution -- " & objResolve.DisplayText, False)
                    Using win As New frmSyncConflict
                        win.ResolutionInfo = objResolve
                        win.ShowDialog()
                        LogMessage("..Result:" & win.Result.ToString, False)
                        If win.Result = ResResult.Abort Then mblnAbort = True
                        If win.Result = ResResult.KeepSync Then alData.Add(New IDList(objResolve.SyncID, CInt(objResolve.Field1)))
                    End Using
                    If mblnAbort Then Exit Sub
                Next
            End If

            For Each objItem As IDList In alData
                objMeeting = New clsMeeting
                objSyncMeeting = New clsSyncMeeting

                objSyncMeeting.LoadRecord(objItem.SyncID)
                ' The local meeting is loaded only when it already exists; otherwise the new
                ' clsMeeting is filled from scratch.
                If objItem.ID <> 0 Then objMeeting.LoadRecord(objItem.ID)

                ' Sync data from _Sync table
                objMeeting.BibleReference = objSyncMeeting.BibleReference
                objMeeting.Description = objSyncMeeting.Description
                objMeeting.EnhancedMeeting = objSyncMeeting.EnhancedMeeting
                objMeeting.Notes = objSyncMeeting.Notes
                objMeeting.MeetingDate = objSyncMeeting.MeetingDate
                objMeeting.Theme = objSyncMeeting.Theme
                ' LookForMeetingType maps the staged type text to a local type ID.
                objMeeting.MeetingTypeID = LookForMeetingType(objSyncMeeting.MeetingType)
                objMeeting.Grouping.ClearGroups()
                For c = 0 To objSyncMeeting.Grouping_Sync.TotalGroups - 1
                    objMeeting.Grouping.AddGroup(objSyncMeeting.Grouping_Sync.GetGroup(c))
                Next

                ' Add items and team members to meeting
                objMeeting.MeetingItems.Clear()
                ' Items are rebuilt in the staged order after the local list has been cleared.
                ' LoadLocalValues is called on each staged item before its values are read.
                For Each objItem2 As clsSyncMeetingItem In objSyncMeeting.MeetingItems
                    objItem2.LoadLocalValues()
                    objMeeting.AddItem(objItem2.Description, objItem2.SongID, objItem2.TypeID, objItem2.Time, objItem2.Notes, objItem2.MediaFile, objItem2.MediaStart, objItem2.MediaEnd)
                Next
                objMeeting.MeetingTeam.Clear()
                ' The team is rebuilt the same way, with LoadLocalValues called before each
                ' member's contact and role are read.
                For Each objItem3 As clsSyncTeamMember In objSyncMeeting.MeetingTeam
                    objItem3.LoadLocalValues()
                    objMeeting.AddTeamMember(objItem3.ContactName, objItem3.ContactID, objItem3.Role, objItem3.RoleID)
                Next

                objMeeting.SyncData.SyncID = objSyncMeeting.SyncData.SyncID
                objMeeting.SyncData.ChangeDate = objSyncMeeting.SyncData.ChangeDate
                objMeeting.SyncData.SyncDate = ProcessDate
                ' MeetingID is read after this save for the attachment statements below.
                objMeeting.SaveRecord()

                ' Resync attachment data (just always delete and resync all into *new* main table record
                DBExecute("delete from Files where SourceIDType = 'MEETING' and SourceID = " & CStr(objMeeting.MeetingID))
                DBExecute("insert into Files (SourceIDType, SourceID, Filename, FileData, Added) " & _
                          "select SourceIDType, " & objMeeting.MeetingID.ToString & ", Filename, FileData, Added from _sync_Files where SourceIDType = 'MEETING' and " & _
                          "SourceID = (select ID from _sync_Meetings where SyncID = '" & objSyncMeeting.SyncData.SyncID & "')")

                objMeeting = Nothing
                objSyncMeeting = Nothing
            Next
        End If
    End Sub

    ''' <summary>
    ''' Merges staged rosters; each roster's items are rebuilt as either group or contact entries.
    ''' No attachment copy follows the save.
    ''' </summary>
    Private Sub SyncRosters()
        Dim objRoster As clsRoster
        Dim objSyncRoster As clsSyncRoster
        Dim rdr As SQLiteDataReader
        Dim alData As New ArrayList       ' Will be an array of IDList objects, holding new/changed IDS
        Dim alConflicts As New ArrayList  ' Will be an array of SyncResolution objects, holding conflicting data

        ' Get data from _Sync tables
        rdr = DBDataReader("select A.SyncID as SID, A.ChangeDate as CD, A.SyncDate as SD, Rosters.ID, Rosters.ChangeDate, Rosters.SyncDate " & _
                           "from _sync_Rosters as A left join Rosters on A.SyncID = Rosters.SyncID " & _
                           "where A.SyncID not in (select SyncID from _sync_Deletions)", False)
        ' As with meetings, no new-or-changed filter is applied.
        If rdr IsNot Nothing Then
            LogMessage(".Sync rosters", False)
            Do While rdr.Read
                If Convert.IsDBNull(rdr("ID")) Then
                    ' Record not present in main table yet
                    alData.Add(New IDList(rdr("SID").ToString, 0))
                    LogMessage("..Adding to Rosters  SyncID:" & rdr("SID").ToString, False)
                Else
                    ' Record already present in main table
                    If (INIFile.SyncDBSettings.AllowUpdates And Date.Parse(rdr("ChangeDate").ToString) <= Date.Parse(rdr("SyncDate").ToString)) Or _
                        Not INIFile.SyncDBSettings.AllowUpdates Then
                        ' Data hasn't been changed since last sync so merge update record
                        alData.Add(New IDList(rdr("SID").ToString, CInt(rdr("ID"))))
                        LogMessage("..Updating Rosters  SyncID:" & rdr("SID").ToString, False)
                    Else
                        ' Data has been modified so ask user what to do
                        alConflicts.Add(New SyncResolution(ResType.ChangedRecord, "Rosters", rdr("ID"), rdr("SID").ToString, rdr("ID").ToString, "", "", ""))
                    End If
                End If
            Loop
            rdr.Close()
            rdr = Nothing
        End If

        If Not mblnAbort Then
            ' Extract data from changed, non-synchronisable records
            If alConflicts.Count <> 0 Then
                For Each objResolve As SyncResolution In alConflicts
                    LogMessage("..Conflict resolution -- " & objResolve.DisplayText, False)
                    Using win As New frmSyncConflict
                        win.ResolutionInfo = objResolve
                        win.ShowDialog()
                        LogMessage("..Result:" & win.Result.ToString, False)
                        If win.Result = ResResult.Abort Then mblnAbort = True
                        If win.Result = ResResult.KeepSync Then alData.Add(New IDList(objResolve.SyncID, CInt(objResolve.Field1)))
                    End Using
                    If mblnAbort Then Exit Sub
                Next
            End If

            For Each objItem As IDList In alData
                objRoster = New clsRoster
                objSyncRoster = New clsSyncRoster

                ' Rosters load through LoadRecords, by SyncID for the staged roster and by ID for
                ' the local one.
                objSyncRoster.LoadRecords(objItem.SyncID)
                If objItem.ID <> 0 Then objRoster.LoadRecords(objItem.ID)

                ' Sync data from _Sync table
                objRoster.RosterName = objSyncRoster.RosterName
                objRoster.Selected = objSyncRoster.Selected

                ' Add roster items to roster

                objRoster.RosterItems.Clear()
                For Each objRI As clsSyncRoster.SyncRosterItem In objSyncRoster.RosterItems
                    objRI.LoadLocalValues()
                    ' An item with a group title becomes a group entry; otherwise it is a contact
                    ' entry with a role.
                    If objRI.GroupTitle <> "" Then
                        ' We have a group reference
                        objRoster.AddItem(objRI.MeetingDate, objRI.MeetingTypeID, objRI.GroupTitle)
                    Else ' Have a contact ID
                        objRoster.AddItem(objRI.MeetingDate, objRI.MeetingTypeID, objRI.ContactID, objRI.RoleID)
                    End If
                Next

                objRoster.SyncData.SyncID = objSyncRoster.SyncData.SyncID
                objRoster.SyncData.ChangeDate = objSyncRoster.SyncData.ChangeDate
                objRoster.SyncData.SyncDate = ProcessDate
                ' The roster and its rebuilt items are saved through SaveRecords.
                objRoster.SaveRecords()

                objRoster = Nothing
                objSyncRoster = Nothing
            Next
        End If
    End Sub

    ''' <summary>
    ''' Merges staged custom messages, copying text, colours, fonts and background settings. Like
    ''' rosters, no attachments are copied.
    ''' </summary>
    Private Sub SyncCustomMessages()
        Dim objCustomMsg As clsCustomMessage
        Dim objSyncCustomMsg As clsSyncCustomMessage
        Dim rdr As SQLiteDataReader
        Dim alData As New ArrayList       ' Will be an array of IDList objects, holding new/changed IDS
        Dim alConflicts As New ArrayList  ' Will be an array of SyncResolution objects, holding conflicting data

        ' Get data from _Sync tables
        rdr = DBDataReader("select A.SyncID as SID, A.ChangeDate as CD, A.SyncDate as SD, CustomMessages.ID, CustomMessages.ChangeDate, CustomMessages.SyncDate " & _
                           "from _sync_CustomMessages as A left join CustomMessages on A.SyncID = CustomMessages.SyncID " & _
                           "where A.SyncID not in (select SyncID from _sync_Deletions)", False)
        ' As with rosters, no new-or-changed filter is applied.
        If rdr IsNot Nothing Then
            LogMessage(".Sync CustomMessages", False)
            Do While rdr.Read
                If Convert.IsDBNull(rdr("ID")) Then
                    ' Record not present in main table yet
                    alData.Add(New IDList(rdr("SID").ToString, 0))
                    LogMessage("..Adding to CustomMessages  SyncID:" & rdr("SID").ToString, False)
                Else
                    ' Record already present in main table
                    If (INIFile.SyncDBSettings.AllowUpdates And Date.Parse(rdr("ChangeDate").ToString) <= Date.Parse(rdr("SyncDate").ToString)) Or _
                        Not INIFile.SyncDBSettings.AllowUpdates Then
                        ' Data hasn't been changed since last sync so merge update record
                        alData.Add(New IDList(rdr("SID").ToString, CInt(rdr("ID"))))
                        LogMessage("..Updating CustomMessages  SyncID:" & rdr("SID").ToString, False)
                    Else
                        ' Data has been modified so ask user what to do
                        alConflicts.Add(New SyncResolution(ResType.ChangedRecord, "CustomMessages", rdr("ID"), rdr("SID").ToString, rdr("ID").ToString, "", "", ""))
                    End If
                End If
            Loop
            rdr.Close()
            rdr = Nothing
        End If

        If Not mblnAbort Then
            ' Extract data from changed, non-synchronisable records
            If alConflicts.Count <> 0 Then
                For Each objResolve As SyncResolution In alConflicts
                    LogMessage("..Conflict resolution -- " & objResolve.DisplayText, False)
                    Using win As New frmSyncConflict
                        win.ResolutionInfo = objResolve
                        win.ShowDialog()
                        LogMessage("..Result:" & win.Result.ToString, False)
                        If win.Result = ResResult.Abort Then mblnAbort = True
                        If win.Result = ResResult.KeepSync Then alData.Add(New IDList(objResolve.SyncID, CInt(objResolve.Field1)))
                    End Using
                    If mblnAbort Then Exit Sub
                Next
            End If

            For Each objItem As IDList In alData
                objCustomMsg = New clsCustomMessage
                objSyncCustomMsg = New clsSyncCustomMessage

                objSyncCustomMsg.LoadRecord(objItem.SyncID)
                If objItem.ID <> 0 Then objCustomMsg.LoadRecord(objItem.ID)

                ' Text, animation and colour properties are copied one by one from the staged
                ' message.
                objCustomMsg.Name = objSyncCustomMsg.Name
                objCustomMsg.Title = objSyncCustomMsg.Title
                objCustomMsg.SubTitle = objSyncCustomMsg.SubTitle
                objCustomMsg.Animate = objSyncCustomMsg.Animate
                objCustomMsg.AutoAdvance = objSyncCustomMsg.AutoAdvance
                objCustomMsg.AutoAdvanceTime = objSyncCustomMsg.AutoAdvanceTime
                objCustomMsg.BackgroundImages = objSyncCustomMsg.BackgroundImages
                objCustomMsg.ColorContent = objSyncCustomMsg.ColorContent
                objCustomMsg.ColorSubtitle = objSyncCustomMsg.ColorSubtitle
                objCustomMsg.ColorTitle = objSyncCustomMsg.ColorTitle
                objCustomMsg.Content = objSyncCustomMsg.Content
                ' Fonts are passed as serialised text: the staged font's SaveData is assigned to
                ' the local font's ExtractData, after AllDefaults has been set.
                objCustomMsg.FontContent.AllDefaults = objSyncCustomMsg.FontContent.AllDefaults
                objCustomMsg.FontContent.ExtractData = objSyncCustomMsg.FontContent.SaveData
                objCustomMsg.FontSubtitle.AllDefaults = objSyncCustomMsg.FontSubtitle.AllDefaults
                objCustomMsg.FontSubtitle.ExtractData = objSyncCustomMsg.FontSubtitle.SaveData
                objCustomMsg.FontTitle.AllDefaults = objSyncCustomMsg.FontTitle.AllDefaults
                objCustomMsg.FontTitle.ExtractData = objSyncCustomMsg.FontTitle.SaveData
                ' The background settings are copied member by member rather than as one object.
                objCustomMsg.Background.UseDefault = objSyncCustomMsg.Background.UseDefault
                objCustomMsg.Background.BackColor = objSyncCustomMsg.Background.BackColor
                objCustomMsg.Background.GradientColor = objSyncCustomMsg.Background.GradientColor
                objCustomMsg.Background.GradientDirection = objSyncCustomMsg.Background.GradientDirection
                objCustomMsg.Background.ImageFile = objSyncCustomMsg.Background.ImageFile

                objCustomMsg.SyncData.SyncID = objSyncCustomMsg.SyncData.SyncID
                objCustomMsg.SyncData.ChangeDate = objSyncCustomMsg.SyncData.ChangeDate
                objCustomMsg.SyncData.SyncDate = ProcessDate
                ' Saved with SyncDate already set to ProcessDate.
                objCustomMsg.SaveRecord()

                objCustomMsg = Nothing
                objSyncCustomMsg = Nothing
            Next
        End If
    End Sub

#End Region


#Region "Sync file creation"
    ''' <summary>
    ''' Writes every local change not yet sent into a new XML sync file. The file is built in the
    ''' temp folder and, only when at least one section has content, copied into the sync folder,
    ''' after which the temp copy is deleted. Sections appear in the order deletions, core, custom
    ''' messages, contacts, songs, resources, meetings, rosters, and each one selects rows with
    ''' ChangeDate &gt; SyncDate.
    ''' </summary>
    Private Sub CompileSyncFileXML()
        Dim sbXML As New StringBuilder
        Dim blnCore As Boolean = False
        Dim blnDeleted As Boolean = False
        Dim alIDs As New List(Of Integer)
        Dim iPos As Integer
        Dim strSyncFile As String

        ' GenerateID supplies a base name without extension.
        strSyncFile = GenerateID(IDTypes.File, 0)
        Dim blnContent As Boolean = False
        ' New names are drawn until no .xml file with that name exists in the sync folder.
        Do Until Not File.Exists(Combine(INIFile.SyncDBSettings.SyncDBFolder, strSyncFile & ".xml"))
            ' File name already exists
            strSyncFile = GenerateID(IDTypes.File, 0)
        Loop

        ' If a file with the same name as the sync file exists in the temp folder, 
        ' then somehow it wasn't deleted. This may happen on networks that are
        ' extremely slow. Therefore let's use a new number for both the sync file and the temp file
        If File.Exists(Combine(GetTempPath, strSyncFile & ".xml")) Then
            ' A stale temp file with the same name is removed; if that fails, the run aborts
            ' before anything is written.
            Try
                File.Delete(Combine(GetTempPath, strSyncFile & ".xml"))
            Catch ex As Exception
                LogMessage("Unable to delete temp file '" & Combine(GetTempPath, strSyncFile & ".xml") & "'. Aborting process.", True)
                mblnAbort = True
            End Try
        End If

        If Not mblnAbort Then
            LogMessage("Checking for changed data to include in new sync file...", True)

            ' Written line by line, header first; GetSyncFileList reads only the first five lines
            ' when it qualifies a file.
            Using sWriter As New StreamWriter(Combine(GetTempPath, strSyncFile & ".xml"))
                With sWriter
                    .WriteLine("<?xml version=""1.0""?>")
                    .WriteLine("<syncFile>")
                    ' dbVersion lets readers refuse files from a newer database, dbid ties the
                    ' file to this database, and processID with processDate identify the run for
                    ' LoadSyncFiles' skip test.
                    .WriteLine("<dbVersion>" & GetDBVersion.ToString & "</dbVersion>")
                    .WriteLine("<dbid>" & INIFile.SyncDBSettings.DBID & "</dbid>")
                    .WriteLine("<processID>" & NewProcessID.ToString & "</processID>")
                    .WriteLine("<processDate>" & ProcessDate.ToString("yyyy-MM-dd HH:mm:ss") & "</processDate>")

                    ' Add one element for each table. Start with Deleted items
                    .Write(AddDeletedTableXML(blnDeleted))
                    ' pblnDeleted is set only when the Deletions log had changed rows.
                    If blnDeleted Then blnContent = True
                    ' Exiting here disposes the writer through Using but leaves mblnCreateFile
                    ' False, so DoProcess has no sync-folder file to delete.
                    If mblnAbort Then Exit Sub

                    ' blnCore is shared by all six calls. The first call that finds a changed row
                    ' writes the opening core line, and the closing line is written once after the
                    ' last call.
                    .Write(AddCoreTablesXML("ItemTypes", "itemType", "Description", "description", "Timing", "timing", blnCore))
                    .Write(AddCoreTablesXML("MeetingTypes", "meetingType", "Description", "description", "", "", blnCore))
                    .Write(AddCoreTablesXML("RoleTypes", "roleType", "Description", "description", "", "", blnCore))
                    .Write(AddCoreTablesXML("ResourceTypes", "resourceType", "Description", "description", "", "", blnCore))
                    .Write(AddCoreTablesXML("Themes", "theme", "Description", "description", "", "", blnCore))
                    .Write(AddCoreTablesXML("GroupTitles", "groupTitle", "GroupTitle", "title", "Type", "type", blnCore))
                    If blnCore Then
                        .WriteLine("</core>")
                        blnContent = True
                    End If
                    If mblnAbort Then Exit Sub

                    ' Custom Messages
                    If mblnSyncCustomMessages Then
                        ' ProcessIDList refills alIDs with the IDs of changed rows; the same list
                        ' is reused for every section.
                        ProcessIDList("select ID from CustomMessages where ChangeDate > SyncDate", alIDs)
                        If alIDs.Count <> 0 Then
                            LogMessage(".Adding custommessages...", True)
                            blnContent = True
                            .WriteLine("<syncCustomMessages>")
                            Dim objMsg As clsCustomMessage
                            For Each iPos In alIDs
                                objMsg = New clsCustomMessage
                                objMsg.LoadRecord(iPos)
                                ' Each record writes its own element straight to the stream
                                ' writer.
                                objMsg.CustomMessageXML(sWriter)
                                LogMessage(".CustomMessage:" & objMsg.Name & _
                                           "  SyncID:" & objMsg.SyncData.SyncID, False)
                                objMsg = Nothing
                            Next
                            .WriteLine("</syncCustomMessages>")
                        End If

                        If mblnAbort Then Exit Sub
                    End If

                    ' Contacts
                    If mblnSyncContacts Then
                        ProcessIDList("select ID from Contacts where ChangeDate > SyncDate", alIDs)
                        If alIDs.Count <> 0 Then
                            LogMessage(".Adding contacts...", True)
                            blnContent = True
                            .WriteLine("<syncContacts>")
                            Dim objContact As clsContact
                            For Each iPos In alIDs
                                objContact = New clsContact
                                objContact.LoadRecord(iPos)
                                ' Contacts, songs, resources and meetings are written by their
                                ' entity classes' own XML methods, each given True as the second
                                ' argument.
                                objContact.ContactXML(sWriter, True)
                                LogMessage(".Contact:" & objContact.DisplayName & _
                                           "  SyncID:" & objContact.SyncData.SyncID, False)
                                objContact = Nothing
                            Next
                            .WriteLine("</syncContacts>")
                        End If

                        If mblnAbort Then Exit Sub
                    End If

                    ' Songs
                    If mblnSyncSongs Then
                        ProcessIDList("select ID from Songs where ChangeDate > SyncDate", alIDs)
                        If alIDs.Count <> 0 Then
                            LogMessage(".Adding songs...", True)
                            blnContent = True
                            .WriteLine("<syncSongs>")
                            Dim objSong As clsSong
                            For Each iPos In alIDs
                                objSong = New clsSong
                                objSong.LoadRecord(iPos)
                                objSong.SongXML(sWriter, True)
                                LogMessage(".Song:" & objSong.Title & _
                                           "  SyncID:" & objSong.SyncData.SyncID, False)
                                objSong = Nothing
                            Next
                            .WriteLine("</syncSongs>")
                        End If

                        If mblnAbort Then Exit Sub
                    End If

                    ' Resources
                    If mblnSyncResources Then
                        ProcessIDList("select ID from Resources where ChangeDate > SyncDate", alIDs)
                        If alIDs.Count <> 0 Then
                            LogMessage(".Adding resources...", True)
                            blnContent = True
                            .WriteLine("<syncResources>")
                            Dim objResource As clsResource
                            For Each iPos In alIDs
                                objResource = New clsResource
                                objResource.LoadRecord(iPos)
                                objResource.ResourceXML(sWriter, True)
                                LogMessage(".Resource:" & objResource.Description & _
                                           "  SyncID:" & objResource.SyncData.SyncID, False)
                                objResource = Nothing
                            Next
                            .WriteLine("</syncResources>")
                        End If

                        If mblnAbort Then Exit Sub
                    End If

                    ' Meetings
                    If mblnSyncMeetings Then
                        ProcessIDList("select ID from Meetings where ChangeDate > SyncDate", alIDs)
                        If alIDs.Count <> 0 Then
                            LogMessage(".Adding meetings...", True)
                            blnContent = True
                            .WriteLine("<syncMeetings>")
                            Dim objMeeting As clsMeeting
                            For Each iPos In alIDs
                                objMeeting = New clsMeeting
                                objMeeting.LoadRecord(iPos)
                                objMeeting.MeetingXML(sWriter, True)
                                LogMessage(".Meeting:" & objMeeting.DisplayName & _
                                           "  SyncID:" & objMeeting.SyncData.SyncID, False)
                                objMeeting = Nothing
                            Next
                            .WriteLine("</syncMeetings>")
                        End If

                        If mblnAbort Then Exit Sub
                    End If

                    ' Rosters
                    If mblnSyncRosters Then
                        ProcessIDList("select ID from Rosters where ChangeDate > SyncDate", alIDs)
                        If alIDs.Count <> 0 Then
                            LogMessage(".Adding rosters...", True)
                            blnContent = True
                            .WriteLine("<syncRosters>")
                            Dim objRoster As clsRoster
                            For Each iPos In alIDs
                                objRoster = New clsRoster
                                objRoster.LoadRecords(iPos)
                                ' Rosters load through LoadRecords and are written by RosterXML.
                                objRoster.RosterXML(sWriter)
                                LogMessage(".Roster:" & objRoster.RosterName & _
                                           "  SyncID:" & objRoster.SyncData.SyncID, False)
                                objRoster = Nothing
                            Next
                            .WriteLine("</syncRosters>")
                        End If
                    End If

                    ' Closes the root element opened in the header.
                    .WriteLine("</syncFile>")

                    .Close()
                End With
            End Using

            If Not mblnAbort Then
                If blnContent Then
                    ' We have some data to send
                    mblnCreateFile = True
                    ' mblnCreateFile and mstrCreateFile are set before the copy, so the abort
                    ' paths in DoProcess know which file to delete.
                    mstrCreateFile = strSyncFile
                    ' Copying a finished file means the sync folder never receives a partly
                    ' written one.
                    File.Copy(Combine(GetTempPath, strSyncFile & ".xml"), Combine(INIFile.SyncDBSettings.SyncDBFolder, strSyncFile & ".xml"))
                    File.Delete(Combine(GetTempPath, strSyncFile & ".xml"))
                Else
                    ' Without content nothing is copied, and the temp file stays where it is.
                    LogMessage("** No data required to be sent at this time **", True)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the same file layout through an XmlWriter, which escapes text itself and closes
    ''' elements with WriteEndElement. Records are written by each entity's XML method instead of
    ''' the stream-based writers.
    ''' </summary>
    Private Sub CompileSyncFileXML_New()
        Dim sbXML As New StringBuilder
        Dim blnCore As Boolean = False
        Dim blnDeleted As Boolean = False
        Dim alIDs As New List(Of Integer)
        Dim iPos As Integer
        Dim strSyncFile As String

        strSyncFile = GenerateID(IDTypes.File, 0)
        Dim blnContent As Boolean = False
        Do Until Not File.Exists(Combine(INIFile.SyncDBSettings.SyncDBFolder, strSyncFile & ".xml"))
            ' File name already exists
            strSyncFile = GenerateID(IDTypes.File, 0)
        Loop

        ' If a file with the same name as the sync file exists in the temp folder, 
        ' then somehow it wasn't deleted. This may happen on networks that are
        ' extremely slow. Therefore let's use a new number for both the sync file and the temp file
        If File.Exists(Combine(GetTempPath, strSyncFile & ".xml")) Then
            Try
                File.Delete(Combine(GetTempPath, strSyncFile & ".xml"))
            Catch ex As Exception
                LogMessage("Unable to delete temp file '" & Combine(GetTempPath, strSyncFile & ".xml") & "'. Aborting process.", True)
                mblnAbort = True
            End Try
        End If

        If Not mblnAbort Then
            LogMessage("Checking for changed data to include in new sync file...", True)

            ' Writer settings chosen for the line-based import parsing.
            Dim xsettings As New XmlWriterSettings
            xsettings.Indent = True
            ' Indenting with an empty indent string puts each element on its own line with no
            ' leading spaces: one element per line, as the import parsing expects.
            xsettings.IndentChars = ""
            xsettings.CloseOutput = True
            ' UTF-8 is set explicitly for this writer.
            xsettings.Encoding = Encoding.UTF8

            Using xwriter As XmlWriter = XmlWriter.Create(Combine(GetTempPath, strSyncFile & ".xml"), xsettings)
                With xwriter
                    ' WriteStartDocument emits the XML declaration line.
                    .WriteStartDocument()
                    .WriteStartElement("syncFile")
                    .WriteElementString("dbVersion", GetDBVersion.ToString)
                    .WriteElementString("dbid", INIFile.SyncDBSettings.DBID)
                    .WriteElementString("processID", NewProcessID.ToString)
                    .WriteElementString("processDate", ProcessDate.ToString("yyyy-MM-dd HH:mm:ss"))

                    ' Add one element for each table. Start with Deleted items
                    AddDeletedTableXML_New(xwriter, blnDeleted)
                    ' Deletion content marks the file as worth sending, exactly as in
                    ' CompileSyncFileXML.
                    If blnDeleted Then blnContent = True
                    If mblnAbort Then Exit Sub

                    AddCoreTablesXML_New(xwriter, "ItemTypes", "itemType", "Description", "description", "Timing", "timing", blnCore)
                    AddCoreTablesXML_New(xwriter, "MeetingTypes", "meetingType", "Description", "description", "", "", blnCore)
                    AddCoreTablesXML_New(xwriter, "RoleTypes", "roleType", "Description", "description", "", "", blnCore)
                    AddCoreTablesXML_New(xwriter, "ResourceTypes", "resourceType", "Description", "description", "", "", blnCore)
                    AddCoreTablesXML_New(xwriter, "Themes", "theme", "Description", "description", "", "", blnCore)
                    AddCoreTablesXML_New(xwriter, "GroupTitles", "groupTitle", "GroupTitle", "title", "Type", "type", blnCore)
                    If blnCore Then
                        ' Closes the core element that AddCoreTablesXML_New opened on its first
                        ' changed row. blnCore must reflect exactly that, or the nesting of every
                        ' later element would shift.
                        .WriteEndElement()
                        blnContent = True
                    End If
                    If mblnAbort Then Exit Sub

                    ' Custom Messages
                    If mblnSyncCustomMessages Then
                        ProcessIDList("select ID from CustomMessages where ChangeDate > SyncDate", alIDs)
                        If alIDs.Count <> 0 Then
                            LogMessage(".Adding custommessages...", True)
                            blnContent = True
                            .WriteStartElement("syncCustomMessages")
                            Dim objMsg As clsCustomMessage
                            For Each iPos In alIDs
                                objMsg = New clsCustomMessage
                                objMsg.LoadRecord(iPos)
                                ' Each record writes its own element into the shared writer.
                                objMsg.XML(xwriter)
                                LogMessage(".CustomMessage:" & objMsg.Name & _
                                           "  SyncID:" & objMsg.SyncData.SyncID, False)
                                objMsg = Nothing
                            Next
                            .WriteEndElement()
                        End If

                        If mblnAbort Then Exit Sub
                    End If

                    ' Contacts
                    If mblnSyncContacts Then
                        ProcessIDList("select ID from Contacts where ChangeDate > SyncDate", alIDs)
                        If alIDs.Count <> 0 Then
                            LogMessage(".Adding contacts...", True)
                            blnContent = True
                            .WriteStartElement("syncContacts")
                            Dim objContact As clsContact
                            For Each iPos In alIDs
                                objContact = New clsContact
                                objContact.LoadRecord(iPos)
                                objContact.XML(xwriter, True)
                                LogMessage(".Contact:" & objContact.DisplayName & _
                                           "  SyncID:" & objContact.SyncData.SyncID, False)
                                objContact = Nothing
                            Next
                            .WriteEndElement()
                        End If

                        If mblnAbort Then Exit Sub
                    End If

                    ' Songs
                    If mblnSyncSongs Then
                        ProcessIDList("select ID from Songs where ChangeDate > SyncDate", alIDs)
                        If alIDs.Count <> 0 Then
                            LogMessage(".Adding songs...", True)
                            blnContent = True
                            .WriteStartElement("syncSongs")
                            Dim objSong As clsSong
                            For Each iPos In alIDs
                                objSong = New clsSong
                                objSong.LoadRecord(iPos)
                                objSong.XML(xwriter, True)
                                LogMessage(".Song:" & objSong.Title & _
                                           "  SyncID:" & objSong.SyncData.SyncID, False)
                                objSong = Nothing
                            Next
                            .WriteEndElement()
                        End If

                        If mblnAbort Then Exit Sub
                    End If

                    ' Resources
                    If mblnSyncResources Then
                        ProcessIDList("select ID from Resources where ChangeDate > SyncDate", alIDs)
                        If alIDs.Count <> 0 Then
                            LogMessage(".Adding resources...", True)
                            blnContent = True
                            .WriteStartElement("syncResources")
                            Dim objResource As clsResource
                            For Each iPos In alIDs
                                objResource = New clsResource
                                objResource.LoadRecord(iPos)
                                objResource.XML(xwriter, True)
                                LogMessage(".Resource:" & objResource.Description & _
                                           "  SyncID:" & objResource.SyncData.SyncID, False)
                                objResource = Nothing
                            Next
                            .WriteEndElement()
                        End If

                        If mblnAbort Then Exit Sub
                    End If

                    ' Meetings
                    If mblnSyncMeetings Then
                        ProcessIDList("select ID from Meetings where ChangeDate > SyncDate", alIDs)
                        If alIDs.Count <> 0 Then
                            LogMessage(".Adding meetings...", True)
                            blnContent = True
                            .WriteStartElement("syncMeetings")
                            Dim objMeeting As clsMeeting
                            For Each iPos In alIDs
                                objMeeting = New clsMeeting
                                objMeeting.LoadRecord(iPos)
                                objMeeting.XML(xwriter, True)
                                LogMessage(".Meeting:" & objMeeting.DisplayName & _
                                           "  SyncID:" & objMeeting.SyncData.SyncID, False)
                                objMeeting = Nothing
                            Next
                            .WriteEndElement()
                        End If

                        If mblnAbort Then Exit Sub
                    End If

                    ' Rosters
                    If mblnSyncRosters Then
                        ProcessIDList("select ID from Rosters where ChangeDate > SyncDate", alIDs)
                        If alIDs.Count <> 0 Then
                            LogMessage(".Adding rosters...", True)
                            blnContent = True
                            .WriteStartElement("syncRosters")
                            Dim objRoster As clsRoster
                            For Each iPos In alIDs
                                objRoster = New clsRoster
                                objRoster.LoadRecords(iPos)
                                objRoster.XML(xwriter)
                                LogMessage(".Roster:" & objRoster.RosterName & _
                                           "  SyncID:" & objRoster.SyncData.SyncID, False)
                                objRoster = Nothing
                            Next
                            .WriteEndElement()
                        End If
                    End If

                    ' Closes syncFile, the only element still open at this point.
                    .WriteEndElement() ' End main document

                    ' Flushes before closing so the file on disk is complete before it is copied.
                    .Flush()
                    .Close()
                End With
            End Using

            If Not mblnAbort Then
                If blnContent Then
                    ' We have some data to send
                    mblnCreateFile = True
                    mstrCreateFile = strSyncFile
                    File.Copy(Combine(GetTempPath, strSyncFile & ".xml"), Combine(INIFile.SyncDBSettings.SyncDBFolder, strSyncFile & ".xml"))
                    File.Delete(Combine(GetTempPath, strSyncFile & ".xml"))
                Else
                    LogMessage("** No data required to be sent at this time **", True)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears paList, then fills it with the first column of every row the query returns, converted
    ''' to Integer; an empty result leaves the list empty.
    ''' </summary>
    Private Sub ProcessIDList(ByVal psSQL As String, ByRef paList As List(Of Integer))
        Dim rdr As SQLiteDataReader

        rdr = DBDataReader(psSQL, False)

        ' Clearing here is what lets callers reuse one list across several queries.
        paList.Clear()
        Do While rdr.Read
            paList.Add(CInt(rdr(0)))
        Loop

        rdr.Close()
    End Sub

    ''' <summary>
    ''' Builds the deletions section from local Deletions rows changed since their last sync,
    ''' ordered by table name. When there are none it returns an empty string and leaves pblnDeleted
    ''' untouched.
    ''' </summary>
    Private Function AddDeletedTableXML(ByRef pblnDeleted As Boolean) As String
        Dim rdr As SQLiteDataReader
        Dim blnHeader As Boolean = False
        Dim sb2 As New StringBuilder

        ' Only deletion rows whose ChangeDate is after their SyncDate are selected.
        rdr = DBDataReader("select * from Deletions where ChangeDate > SyncDate order by TableName", True)
        Do While rdr.Read
            If Not blnHeader Then
                LogMessage(".Adding deleted items...", True)
                sb2.AppendLine("<deletions>")
                ' The flag is raised on the first row only, together with the opening tag.
                pblnDeleted = True
                blnHeader = True
            End If
            sb2.AppendLine("<delete>")
            ' Table names pass through XMLFix; the sync fields are written by AddSyncInfoXML.
            sb2.AppendLine("<tableName>" & XMLFix(rdr("TableName").ToString) & "</tableName>")
            Call AddSyncInfoXML(sb2, rdr)
            sb2.AppendLine("</delete>")
            LogMessage(".Table:" & rdr("TableName").ToString & _
                       "  SyncID:" & rdr("SyncID").ToString, False)
        Loop
        ' The closing tag is written only when the opening one was.
        If blnHeader Then sb2.AppendLine("</deletions>")

        rdr.Close()
        rdr = Nothing
        Return sb2.ToString
    End Function

    ''' <summary>
    ''' XmlWriter counterpart of AddDeletedTableXML. The deletions element is opened on the first
    ''' row and closed only if it was opened.
    ''' </summary>
    Private Sub AddDeletedTableXML_New(xwriter As XmlWriter, ByRef pblnDeleted As Boolean)
        Dim rdr As SQLiteDataReader
        Dim blnHeader As Boolean = False

        rdr = DBDataReader("select * from Deletions where ChangeDate > SyncDate order by TableName", True)
        Do While rdr.Read
            If Not blnHeader Then
                LogMessage(".Adding deleted items...", True)
                xwriter.WriteStartElement("deletions")
                pblnDeleted = True
                blnHeader = True
            End If
            xwriter.WriteStartElement("delete")
            ' WriteElementString escapes the text itself, so no XMLFix call is needed.
            xwriter.WriteElementString("tableName", rdr("TableName").ToString)
            AddSyncInfoXML_New(xwriter, rdr)
            xwriter.WriteEndElement()
            LogMessage(".Table:" & rdr("TableName").ToString & _
                       "  SyncID:" & rdr("SyncID").ToString, False)
        Loop
        If blnHeader Then
            xwriter.WriteEndElement()
        End If

        rdr.Close()
        rdr = Nothing
    End Sub

    ''' <summary>
    ''' Returns the elements for one core table's changed rows. pstrField1 and pstrField2 name the
    ''' columns, and pstrFldElement1 and pstrFldElement2 name the elements; an empty pstrField2
    ''' writes one field only. Example for ItemTypes: an itemType element with description, timing,
    ''' syncID, changeDate and syncDate, one per line.
    ''' </summary>
    Private Function AddCoreTablesXML(pstrTable As String, _
                                      pstrTblElement As String, _
                                      pstrField1 As String, _
                                      pstrFldElement1 As String, _
                                      pstrField2 As String, _
                                      pstrFldElement2 As String, _
                                      ByRef pblnAddCore As Boolean) As String
        Dim rdr As SQLiteDataReader
        Dim sb As New StringBuilder

        ' The table name is inserted into the SQL as given; callers pass fixed names.
        rdr = DBDataReader("select * from " & pstrTable & " where ChangeDate > SyncDate", False)
        Do While rdr.Read
            ' pblnAddCore is ByRef and shared across the caller's six calls, so the core element
            ' is opened only once, by whichever table first has a changed row.
            If Not pblnAddCore Then
                LogMessage(".Adding core table items...", True)
                sb.AppendLine("<core>")
                pblnAddCore = True
            End If
            sb.AppendLine("<" & pstrTblElement & ">")
            sb.AppendLine("<" & pstrFldElement1 & ">" & XMLFix(rdr(pstrField1).ToString) & "</" & pstrFldElement1 & ">")
            ' The second field is written only when a column name was supplied.
            If pstrField2 <> "" Then sb.AppendLine("<" & pstrFldElement2 & ">" & XMLFix(rdr(pstrField2).ToString) & "</" & pstrFldElement2 & ">")
            Call AddSyncInfoXML(sb, rdr)
            sb.AppendLine("</" & pstrTblElement & ">")
            LogMessage(".Table:" & pstrTable & _
                       "  SyncID:" & rdr("SyncID").ToString, False)
        Loop

        rdr.Close()
        rdr = Nothing
        Return sb.ToString
    End Function

    ''' <summary>
    ''' XmlWriter counterpart of AddCoreTablesXML, with the same shared pblnAddCore rule for opening
    ''' the core element.
    ''' </summary>
    Private Sub AddCoreTablesXML_New(xwriter As XmlWriter, _
                                      pstrTable As String, _
                                      pstrTblElement As String, _
                                      pstrField1 As String, _
                                      pstrFldElement1 As String, _
                                      pstrField2 As String, _
                                      pstrFldElement2 As String, _
                                      ByRef pblnAddCore As Boolean)
        Dim rdr As SQLiteDataReader

        rdr = DBDataReader("select * from " & pstrTable & " where ChangeDate > SyncDate", False)
        Do While rdr.Read
            If Not pblnAddCore Then
                LogMessage(".Adding core table items...", True)
                xwriter.WriteStartElement("core")
                pblnAddCore = True
            End If
            xwriter.WriteStartElement(pstrTblElement)
            ' Values are written as the reader's text, escaped by the writer.
            xwriter.WriteElementString(pstrFldElement1, rdr(pstrField1).ToString)
            If pstrField2 <> "" Then
                xwriter.WriteElementString(pstrFldElement2, rdr(pstrField2).ToString)
            End If
            Call AddSyncInfoXML_New(xwriter, rdr)
            xwriter.WriteEndElement()
            LogMessage(".Table:" & pstrTable & _
                       "  SyncID:" & rdr("SyncID").ToString, False)
        Loop

        rdr.Close()
        rdr = Nothing
    End Sub

    ''' <summary>
    ''' Appends the three sync fields shared by deletions and core rows. Both dates are parsed from
    ''' the reader's text and rewritten as yyyy-MM-dd HH:mm:ss, the form that ProcessDeletionsXML
    ''' and ProcessCoreXML parse back.
    ''' </summary>
    Private Sub AddSyncInfoXML(ByRef psb As StringBuilder, ByVal pdr As SQLiteDataReader)
        psb.AppendLine("<syncID>" & pdr("SyncID").ToString & "</syncID>")
        ' Date.Parse reads the stored value as text, so it must be in a form the current culture
        ' can parse.
        psb.AppendLine("<changeDate>" & Date.Parse(pdr("ChangeDate").ToString).ToString("yyyy-MM-dd HH:mm:ss") & "</changeDate>")
        psb.AppendLine("<syncDate>" & Date.Parse(pdr("SyncDate").ToString).ToString("yyyy-MM-dd HH:mm:ss") & "</syncDate>")
    End Sub

    ''' <summary>
    ''' XmlWriter counterpart of AddSyncInfoXML, using the same date format.
    ''' </summary>
    Private Sub AddSyncInfoXML_New(xwriter As XmlWriter, ByVal pdr As SQLiteDataReader)
        xwriter.WriteElementString("syncID", pdr("SyncID").ToString)
        xwriter.WriteElementString("changeDate", Date.Parse(pdr("ChangeDate").ToString).ToString("yyyy-MM-dd HH:mm:ss"))
        xwriter.WriteElementString("syncDate", Date.Parse(pdr("SyncDate").ToString).ToString("yyyy-MM-dd HH:mm:ss"))
    End Sub

    ''' <summary>
    ''' Marks every row changed since its last sync as synced by copying ChangeDate into SyncDate.
    ''' The ChangeDate &gt; SyncDate queries of the next CompileSyncFileXML then no longer select
    ''' those rows.
    ''' </summary>
    Private Sub ResetSyncDate()
        Dim asTables() As String = {"Songs", _
                                    "Meetings", _
                                    "Contacts", _
                                    "CustomMessages", _
                                    "Resources", _
                                    "Rosters", _
                                    "ItemTypes", _
                                    "MeetingTypes", _
                                    "ResourceTypes", _
                                    "RoleTypes", _
                                    "Themes", _
                                    "GroupTitles", _
                                    "Deletions"}
        Dim iPos As Integer

        LogMessage("Resetting sync date on records...", True)
        ' A blanked table name switches that table off, so the changes of categories not being
        ' synced stay pending. Indexes follow the array above; index 3, CustomMessages, has no
        ' switch here.
        If Not mblnSyncSongs Then asTables(0) = ""
        If Not mblnSyncMeetings Then asTables(1) = ""
        If Not mblnSyncContacts Then asTables(2) = ""
        If Not mblnSyncResources Then asTables(4) = ""
        If Not mblnSyncRosters Then asTables(5) = ""
        For iPos = 0 To asTables.Length - 1
            If asTables(iPos) <> "" Then
                ' The update touches only rows with pending changes, leaving every other SyncDate
                ' as it is.
                Call DBExecute("update " & asTables(iPos) & " set SyncDate = ChangeDate where ChangeDate > SyncDate")
            End If
            If mblnAbort Then Exit For
        Next
    End Sub

    ''' <summary>
    ''' Stores this run's ProcessDate and NewProcessID in the Version row and clears the local
    ''' Deletions log. DoProcess runs it inside the transaction, after ResetSyncDate.
    ''' </summary>
    Private Sub ResetProcessDate()
        LogMessage("Resetting process date on database...", True)
        ' datetime() keeps both date and time; GetLastProcessInfo reads the value back as
        ' LastProcessDate for the next run's file comparison.
        DBExecute("UPDATE Version set LastProcessDate = datetime('" & ProcessDate.ToString("yyyy-MM-dd HH:mm:ss") & "'), " & _
                  "LastProcessID = " & NewProcessID.ToString & " where [Record] = 'Current'")
        ' Every logged deletion is removed, not only those just written to the outgoing file.
        DBExecute("DELETE from Deletions")
    End Sub

    ''' <summary>
    ''' Loads LastProcessID and LastProcessDate from the Version row whose Record is Current; the
    ''' constructor calls it.
    ''' </summary>
    Private Sub GetLastProcessInfo()
        Dim rdr As SQLiteDataReader

        rdr = DBDataReader("select LastProcessDate, LastProcessID from Version where [Record] = 'Current'", False)

        ' If several rows matched, the values from the last row read are kept.
        Do While rdr.Read
            LastProcessID = CInt(rdr("LastProcessID"))
            ' A null date leaves LastProcessDate at gdteNull.
            If Not Convert.IsDBNull(rdr("LastProcessDate")) Then LastProcessDate = Date.Parse(rdr("LastProcessDate").ToString)
        Loop

        rdr.Close()
        rdr = Nothing
    End Sub


    ''' <summary>
    ''' Returns the highest process ID among the listed files, but never less than LastProcessID.
    ''' </summary>
    Private Function FindLastProcessID() As Integer
        Dim iProcessID As Integer = 0

        ' maFiles must still be populated when this runs; DoProcess calls it before clearing the
        ' list.
        For Each objFile As SyncFile In maFiles
            If objFile.ProcessID > iProcessID Then iProcessID = objFile.ProcessID
        Next

        ' In case the file was deleted
        If iProcessID = 0 Or iProcessID < LastProcessID Then iProcessID = LastProcessID

        ' Example: files with IDs 3 and 5 and a LastProcessID of 6 return 6; with no files at all
        ' the stored ID is returned.
        Return iProcessID
    End Function

#End Region


#Region "Image copying"
    ''' <summary>
    ''' Copies image files from the top level of one folder to another when they are missing at the
    ''' destination or have a newer last-write time at the source. Any error ends the whole copy
    ''' silently, leaving the remaining files uncopied.
    ''' </summary>
    Private Sub CopyImagesFrom(pstrSourcePath As String, pstrDestPath As String)
        Dim asFiles() As String = Nothing
        Dim strFile As String
        ' Extensions are compared with the lower-cased file name, so a.JPG and a.jpg both qualify.
        Dim astrImageTypes() As String = {".bmp", ".jpg", ".jpeg", ".gif", ".png"}

        ' The log label depends only on whether the source is the local image folder.
        LogMessage("Getting list of images files in " & IIf(pstrSourcePath = INIFile.ImagePath, "local image folder", "sync folder").ToString & "...", True)
        Try
            asFiles = Directory.GetFiles(pstrSourcePath, "*.*", SearchOption.TopDirectoryOnly)
            If asFiles IsNot Nothing Then
                For Each strImageFile As String In asFiles
                    For Each strType As String In astrImageTypes
                        ' The extensions differ from one another, so each file matches at most one
                        ' of them.
                        If strImageFile.ToLower.EndsWith(strType) Then
                            strFile = GetFileName(strImageFile)
                            ' An existing destination file is replaced only when the source was
                            ' written more recently.
                            If File.Exists(Combine(pstrDestPath, strFile)) Then
                                ' Does file have a newer version
                                If File.GetLastWriteTime(strImageFile) > File.GetLastWriteTime(Combine(pstrDestPath, strFile)) Then
                                    LogMessage("..New version of file '" & strFile & "' found. Copying...", True)
                                    ' The overwrite flag lets the newer version replace the
                                    ' destination file.
                                    File.Copy(strImageFile, Combine(pstrDestPath, strFile), True)
                                End If
                            Else
                                ' New file
                                LogMessage("..New file '" & strFile & "' found. Copying...", True)
                                ' No overwrite flag: the destination was missing a moment ago, and
                                ' any error is caught by the outer handler.
                                File.Copy(strImageFile, Combine(pstrDestPath, strFile))
                            End If
                        End If
                    Next
                Next
            End If
        Catch
        End Try
    End Sub
#End Region


End Class
