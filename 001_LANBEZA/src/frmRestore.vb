' Restores selected parts of a backup zip whose entries are named as a type folder and a file
' name, such as db, settings, bible or images. On load the archive's entry names are read and
' shown as a check tree. When OK is pressed the archive is walked again and each checked entry is
' extracted into a matching folder under the temp path, then copied to its destination. Settings
' entries are instead merged into the live INIFile. The caller sets BackupFilename before the form
' loads and reads NewDB, BiblesAdded and SettingsChanged after it closes. Both passes filter names
' through IsPlainEntryName, and the tree's node keys are the lookups the OK handler uses, so the
' two must classify entries the same way.
Option Strict On
Option Explicit On

Imports Ionic.Zip
Imports System.IO

Public Class frmRestore

    ''' <summary>
    ''' Path of the backup zip. When it is empty, Load builds no tree.
    ''' </summary>
    Private mstrFilename As String
    ''' <summary>
    ''' Re-entrancy guard for tvwInclude_AfterCheck. Setting Checked from inside the handler raises
    ''' AfterCheck again, and while this is True those nested events are ignored.
    ''' </summary>
    Private mblnUpdating As Boolean
    ''' <summary>
    ''' Full path of the database file written by the most recent db entry that was restored. It
    ''' stays Nothing when no database file is written.
    ''' </summary>
    Private mstrNewDB As String
    Private mblnReinitialise As Boolean
    ''' <summary>
    ''' Set once any Bible file has been copied, so the caller knows the Bible list may have
    ''' changed.
    ''' </summary>
    Private mblnBibles As Boolean
    ''' <summary>
    ''' Set after a settings entry has been merged into INIFile.
    ''' </summary>
    Private mblnSettings As Boolean

    ''' <summary>
    ''' Load reads this value, so it must be assigned before the form is shown.
    ''' </summary>
    Public Property BackupFilename() As String
        Get
            Return mstrFilename
        End Get
        Set(value As String)
            mstrFilename = value
        End Set
    End Property

    ''' <summary>
    ''' The Copy choice can change the file name (for example to name_1 plus the extension), so
    ''' callers should use this path rather than the name inside the zip.
    ''' </summary>
    Public ReadOnly Property NewDB() As String
        Get
            Return mstrNewDB
        End Get
    End Property

    Public ReadOnly Property BiblesAdded() As Boolean
        Get
            Return mblnBibles
        End Get
    End Property

    Public ReadOnly Property Reinitialise() As Boolean
        Get
            Return mblnReinitialise
        End Get
    End Property

    Public ReadOnly Property SettingsChanged() As Boolean
        Get
            Return mblnSettings
        End Get
    End Property

    ''' <summary>
    ''' Keeps parent and child check boxes consistent. Checking a child also checks its parent.
    ''' Unchecking a child clears the parent only once every sibling is unchecked. Checking or
    ''' unchecking a parent applies that state to all its children. For example, if images holds
    ''' a.png and b.png, both checked, unchecking a.png leaves images checked because i ends at 1 of
    ''' 2. Unchecking b.png then gives 2 of 2, so images is cleared.
    ''' </summary>
    Private Sub tvwInclude_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwInclude.AfterCheck
        Dim i As Integer = 0

        If mblnUpdating = False Then
            If Not e.Node.Parent Is Nothing Then
                If e.Node.Parent.Checked <> e.Node.Checked Then
                    ' Without the guard, changing the parent would re-enter this handler and
                    ' cascade the new state down to every sibling, checking or unchecking them
                    ' all.
                    mblnUpdating = True
                    If e.Node.Checked Then
                        e.Node.Parent.Checked = True
                    Else
                        For Each nodLoop As TreeNode In e.Node.Parent.Nodes
                            ' Counts the siblings, including the node itself, that share its new
                            ' unchecked state.
                            If nodLoop.Checked = e.Node.Checked Then i += 1
                        Next
                        If i = e.Node.Parent.Nodes.Count Then e.Node.Parent.Checked = False
                    End If
                    mblnUpdating = False
                End If
            End If
            ' Only group nodes such as bible and images have children. The db and settings nodes
            ' are leaves and skip this step. Because the guard is set, each child's own AfterCheck
            ' does nothing, so the parent is not re-evaluated.
            If Not e.Node.Nodes.Count = 0 Then
                mblnUpdating = True
                For Each nodLoop As TreeNode In e.Node.Nodes
                    nodLoop.Checked = e.Node.Checked
                Next
                mblnUpdating = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only lists entry names here; nothing is extracted until OK is pressed.
    ''' </summary>
    Private Sub frmRestore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If mstrFilename <> "" Then
            Try
                ' The Using block releases the archive before any message box is shown, so the
                ' file is not held open while the user reads it.
                Using zipZip As ZipFile = ZipFile.Read(mstrFilename)
                For Each entry In zipZip
                    Dim strType As String = ""
                    ' Entries that are not exactly type/name with a usable file name are skipped.
                    ' This covers nested paths and directory entries such as db/.
                    If entry.FileName.Contains("/") AndAlso IsPlainEntryName(entry.FileName) Then
                        ' For example, images/logo.png gives the type images and the file name
                        ' logo.png.
                        strType = entry.FileName.Split(CChar("/"))(0)
                        Dim strFilename = entry.FileName.Split(CChar("/"))(1)
                        ' Types other than these four are ignored, so such entries never appear in
                        ' the tree and are never restored.
                        Select Case strType
                            Case "db"
                                ' The node key is always db, and cmdOK_Click reads Nodes("db"). If
                                ' an archive held several db entries, that key lookup would return
                                ' the first node with that key.
                                tvwInclude.Nodes.Add("db", "Main DB (" & strFilename & ")")
                            Case "settings"
                                tvwInclude.Nodes.Add("settings", "Settings")
                            Case "bible"
                                ' Group nodes are created the first time an entry of that type is
                                ' seen. Each child is keyed by its file name so that cmdOK_Click
                                ' can find it again by strFilename.
                                If tvwInclude.Nodes("bible") Is Nothing Then
                                    tvwInclude.Nodes.Add("bible", "Bible data files")
                                End If
                                tvwInclude.Nodes("bible").Nodes.Add(strFilename, strFilename)
                            Case "images"
                                If tvwInclude.Nodes("images") Is Nothing Then
                                    tvwInclude.Nodes.Add("images", "Images")
                                End If
                                tvwInclude.Nodes("images").Nodes.Add(strFilename, strFilename)
                        End Select
                    End If
                Next
                End Using

                ' No nodes means no entry passed the name filter with a known type, so OK is
                ' disabled rather than letting it run over nothing.
                If tvwInclude.Nodes.Count = 0 Then
                    MessageBox.Show("Unable to find backup data in this file.", "No data in file", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    cmdOK.Enabled = False
                End If

            Catch ex As Exception
                ' Clears any nodes added before the failure so the user is not offered a partial
                ' list.
                tvwInclude.Nodes.Clear()
                MessageBox.Show("An error occurred while opening the backup file. " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cmdOK.Enabled = False
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Makes a second pass over the archive using the same name filter as Load. Each entry whose
    ''' tree node is checked is restored, as long as the user has not cancelled. Each type's temp
    ''' subfolder is emptied once, on that type's first entry. Cancelling at a database prompt skips
    ''' every later entry, but entries already restored stay in place. The form always closes with
    ''' DialogResult.OK, so callers learn what changed through the properties.
    ''' </summary>
    Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click
        ' The archive is opened again here and released in the Finally block below.
        Dim zip As ZipFile = ZipFile.Read(mstrFilename)
        Dim entry As ZipEntry
        Dim strType As String
        Dim blnCancelled As Boolean = False
        ' Extract reproduces each entry's relative path under this folder, so db/x.mdb lands in
        ' strTempDir\db\x.mdb. The copy sources below are built to match that layout.
        Dim strTempDir As String = Path.Combine(Path.GetTempPath, "LANBEZA")
        Dim blnSettings As Boolean = False
        Dim blnMainDB As Boolean = False
        Dim blnBibleDBs As Boolean = False
        Dim blnImages As Boolean = False

        CheckTempFolder()

        ' The tree is swapped for the progress list, and DoEvents lets the form repaint before the
        ' loop blocks the UI thread.
        Cursor.Current = Cursors.WaitCursor
        tvwInclude.Visible = False
        lstProgress.Visible = True
        Application.DoEvents()

        Try
            For Each entry In zip
                ' Get Type and FileName
                strType = ""
                If entry.FileName.Contains("/") AndAlso IsPlainEntryName(entry.FileName) Then
                    strType = entry.FileName.Split(CChar("/"))(0)
                    Dim strFilename = entry.FileName.Split(CChar("/"))(1)
                    Select Case strType
                        Case "db"
                            ' Once blnCancelled is True, this test and the matching tests for the
                            ' other types skip every remaining entry.
                            If tvwInclude.Nodes("db").Checked And Not blnCancelled Then
                                ' The flag means the db temp folder is prepared and emptied only
                                ' for the first db entry, so leftovers from an earlier run cannot
                                ' be copied by mistake.
                                If blnMainDB = False Then
                                    AddMessage("Preparing temp restore folder for DB file...")
                                    ' Prepare temp directory
                                    CheckTempFolder("db")
                                    DeleteFilesInFolder(Path.Combine(strTempDir, "db"))
                                    blnMainDB = True
                                End If

                                ' Only an existing file of the same name in gstrDBPath triggers
                                ' the overwrite, copy or cancel prompt.
                                If File.Exists(Path.Combine(gstrDBPath, strFilename)) Then
                                    ' DB already exists so give user the opportunity to overwrite, create a copy or abort this restore
                                    Select Case MessageBox.Show("The database " & strFilename & " already exists. Do you want to overwrite this file?", "Overwrite", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                                        Case DialogResult.Yes ' overwrite
                                            ' The open database is affected only when the restored
                                            ' file has the same name as the one currently in use.
                                            If strFilename = gstrDBName Then
                                                'close the current DB if the same filename has been selected
                                                DBConnect(False)
                                            End If

                                            AddMessage("Extracting DB file...")
                                            entry.Extract(strTempDir, ExtractExistingFileAction.OverwriteSilently)
                                            AddMessage("Moving DB file to correct location...")
                                            ' Copying with overwrite set to True replaces the
                                            ' existing database file.
                                            File.Copy(Path.Combine(strTempDir, "db", strFilename), Path.Combine(gstrDBPath, strFilename), True)
                                            mstrNewDB = Path.Combine(gstrDBPath, strFilename)
                                            'clear the current DB name so the new one can be picked up, if it is the same. 
                                            gstrDBName = ""

                                        ' Keeps the existing file and writes the restored one
                                        ' under the first free numbered name. For example, if
                                        ' lanbeza.mdb and lanbeza_1.mdb exist, the copy becomes lanbeza_2.mdb.
                                        Case DialogResult.No ' Copy
                                            AddMessage("Extracting DB file...")
                                            entry.Extract(strTempDir, ExtractExistingFileAction.OverwriteSilently)
                                            Dim intBlock As Integer = 1
                                            ' Path.GetExtension includes the dot, so replacing
                                            ' .mdb with _1.mdb inserts the counter before the
                                            ' extension. The loop stops at the first index whose
                                            ' file does not exist. The same expression is rebuilt
                                            ' on the next two uses, so all three must stay
                                            ' identical.
                                            Do While File.Exists(Path.Combine(gstrDBPath, strFilename.Replace(Path.GetExtension(strFilename), "_" & intBlock.ToString & Path.GetExtension(strFilename))))
                                                intBlock += 1
                                            Loop
                                            AddMessage("Moving DB file to correct location...")
                                            File.Copy(Path.Combine(strTempDir, "db", strFilename), Path.Combine(gstrDBPath, strFilename.Replace(Path.GetExtension(strFilename), "_" & intBlock.ToString & Path.GetExtension(strFilename))), True)
                                            mstrNewDB = Path.Combine(gstrDBPath, strFilename.Replace(Path.GetExtension(strFilename), "_" & intBlock.ToString & Path.GetExtension(strFilename)))

                                        ' Nothing from this entry is extracted, and mstrNewDB
                                        ' keeps whatever an earlier db entry set.
                                        Case DialogResult.Cancel ' Cancel process
                                            blnCancelled = True
                                    End Select
                                Else
                                    ' Doesn't exist, so extract as normal
                                    AddMessage("Extracting DB file...")
                                    ' The target name is unused, so the file is copied straight
                                    ' across without prompting.
                                    entry.Extract(strTempDir, ExtractExistingFileAction.OverwriteSilently)
                                    AddMessage("Moving DB file to correct location...")
                                    File.Copy(Path.Combine(strTempDir, "db", strFilename), Path.Combine(gstrDBPath, strFilename), True)
                                    mstrNewDB = Path.Combine(gstrDBPath, strFilename)
                                End If

                            End If

                        Case "settings"
                            If tvwInclude.Nodes("settings").Checked And Not blnCancelled Then
                                If blnSettings = False Then
                                    AddMessage("Preparing temp restore folder for settings file...")
                                    ' Prepare temp directory
                                    CheckTempFolder("settings")
                                    ' Empties the settings temp folder on the first settings entry
                                    ' only, so that Load below reads the freshly extracted file.
                                    DeleteFilesInFolder(Path.Combine(strTempDir, "settings"))
                                    blnSettings = True
                                End If
                                AddMessage("Extracting settings file...")
                                entry.Extract(strTempDir, ExtractExistingFileAction.OverwriteSilently)
                                AddMessage("Transferring data from settings file...")
                                ' Transfer settings
                                ' Load settings from new INI
                                Dim objSettings As New clsSettings()
                                ' The file name and path must be set before Load is called, so
                                ' that the backup's INI is read from the temp folder into a
                                ' separate object rather than into the live INIFile.
                                objSettings.INIFilename = strFilename
                                objSettings.INIFilePath = Path.Combine(strTempDir, "settings")
                                objSettings.Load()

                                ' The welcome and ending messages are carried over only when
                                ' PostLoadUpdates is True. They go through
                                ' DeepCloneHelper.DeepClone instead of a direct assignment like
                                ' the fields below.
                                If objSettings.PostLoadUpdates Then
                                    INIFile.TransferWelcomeMessage = DeepCloneHelper.DeepClone(Of clsCustomMessage)(objSettings.TransferWelcomeMessage)
                                    INIFile.TransferEndingMessage = DeepCloneHelper.DeepClone(Of clsCustomMessage)(objSettings.TransferEndingMessage)
                                End If
                                ' Each setting is copied one field at a time. Any INIFile member
                                ' not assigned in this block keeps its current value after the
                                ' restore, so a new setting that should be restored needs its own
                                ' line here.
                                INIFile.AllowAutoCheck = objSettings.AllowAutoCheck
                                INIFile.AskSampleDB = objSettings.AskSampleDB
                                INIFile.BibleRefExpanded = objSettings.BibleRefExpanded
                                INIFile.CCLI.DigitalDefault = objSettings.CCLI.DigitalDefault
                                INIFile.CCLI.IncludeSongNumber = objSettings.CCLI.IncludeSongNumber
                                INIFile.CCLI.MusicDefault = objSettings.CCLI.MusicDefault
                                INIFile.CCLI.Number = objSettings.CCLI.Number
                                INIFile.CCLI.OutputFormat = objSettings.CCLI.OutputFormat
                                INIFile.CCLI.Password = objSettings.CCLI.Password
                                INIFile.CCLI.PhotocopyLicence = objSettings.CCLI.PhotocopyLicence
                                INIFile.CCLI.PrintDefault = objSettings.CCLI.PrintDefault
                                INIFile.CCLI.RecordDefault = objSettings.CCLI.RecordDefault
                                INIFile.CCLI.ReportedDefault = objSettings.CCLI.ReportedDefault
                                INIFile.CCLI.SongOutputFormat = objSettings.CCLI.SongOutputFormat
                                INIFile.CCLI.TranslationDefault = objSettings.CCLI.TranslationDefault
                                INIFile.CCLI.User = objSettings.CCLI.User
                                INIFile.CheckVersion = objSettings.CheckVersion
                                INIFile.ChurchName = objSettings.ChurchName
                                INIFile.ContactDisplayExtra = objSettings.ContactDisplayExtra
                                INIFile.ContactListNameDisplay = objSettings.ContactListNameDisplay
                                INIFile.ContactListSort.Sort1Dir = objSettings.ContactListSort.Sort1Dir
                                INIFile.ContactListSort.Sort1Field = objSettings.ContactListSort.Sort1Field
                                INIFile.ContactListSort.Sort1FieldType = objSettings.ContactListSort.Sort1FieldType
                                INIFile.ContactListSort.Sort2Dir = objSettings.ContactListSort.Sort2Dir
                                INIFile.ContactListSort.Sort2Field = objSettings.ContactListSort.Sort2Field
                                INIFile.ContactListSort.Sort2FieldType = objSettings.ContactListSort.Sort2FieldType
                                INIFile.ContactListSort.Sort3Dir = objSettings.ContactListSort.Sort3Dir
                                INIFile.ContactListSort.Sort3Field = objSettings.ContactListSort.Sort3Field
                                INIFile.ContactListSort.Sort3FieldType = objSettings.ContactListSort.Sort3FieldType
                                INIFile.ContactSimpleSearchField = objSettings.ContactSimpleSearchField
                                INIFile.CurrentBible = objSettings.CurrentBible
                                INIFile.DetailsSplitter = objSettings.DetailsSplitter
                                INIFile.DocumentSettings.DocumentMarginBottom = objSettings.DocumentSettings.DocumentMarginBottom
                                INIFile.DocumentSettings.DocumentMarginLeft = objSettings.DocumentSettings.DocumentMarginLeft
                                INIFile.DocumentSettings.DocumentMarginRight = objSettings.DocumentSettings.DocumentMarginRight
                                INIFile.DocumentSettings.DocumentMarginTop = objSettings.DocumentSettings.DocumentMarginTop
                                INIFile.DocumentSettings.DocumentPaperType = objSettings.DocumentSettings.DocumentPaperType
                                INIFile.DocumentOutputFullSequence = objSettings.DocumentOutputFullSequence
                                INIFile.EmailIndividualFiles = objSettings.EmailIndividualFiles
                                INIFile.EmailTimeout = objSettings.EmailTimeout
                                INIFile.EmailZipAttachments = objSettings.EmailZipAttachments
                                INIFile.EnhancedMeetings = objSettings.EnhancedMeetings
                                INIFile.Height = objSettings.Height
                                INIFile.LastCheckDate = objSettings.LastCheckDate
                                INIFile.Left = objSettings.Left
                                INIFile.MediaExpanded = objSettings.MediaExpanded
                                INIFile.MediaStretchToFit = objSettings.MediaStretchToFit
                                INIFile.MeetingDetailsExpanded = objSettings.MeetingDetailsExpanded
                                INIFile.MeetingDisplayExtra = objSettings.MeetingDisplayExtra
                                INIFile.MeetingNewItemsExpanded = objSettings.MeetingNewItemsExpanded
                                INIFile.MeetingSimpleSearchField = objSettings.MeetingSimpleSearchField
                                INIFile.MeetingSplitter = objSettings.MeetingSplitter
                                ' Dictionary entries are assigned by key. Keys in the backup take
                                ' the backup's value, and keys present only in the current
                                ' settings are left as they are. A value of the wrong type makes
                                ' the conversion throw, which ends the whole restore through the
                                ' outer Catch.
                                For Each objLoopA As DictionaryEntry In objSettings.OHD.Alignment
                                    INIFile.OHD.Alignment.Item(objLoopA.Key.ToString) = CType(objLoopA.Value, clsSettings.clsAlignment)
                                Next
                                For Each objLoopC As DictionaryEntry In objSettings.OHD.Colours
                                    INIFile.OHD.Colours.Item(objLoopC.Key.ToString) = CInt(objLoopC.Value)
                                Next
                                For Each objLoopT As DictionaryEntry In objSettings.OHD.TitleLine
                                    INIFile.OHD.TitleLine.Item(objLoopT.Key.ToString) = CBool(objLoopT.Value)
                                Next
                                For Each objLoopF As DictionaryEntry In objSettings.OHD.FooterLine
                                    INIFile.OHD.FooterLine.Item(objLoopF.Key.ToString) = CBool(objLoopF.Value)
                                Next
                                For Each objLoopB As DictionaryEntry In objSettings.OHD.Backgrounds
                                    INIFile.OHD.Backgrounds.Item(objLoopB.Key.ToString) = (CType(objLoopB.Value, clsSettings.clsBackground))
                                Next
                                For Each objLoopFont As DictionaryEntry In objSettings.OHD.Fonts
                                    INIFile.OHD.Fonts(objLoopFont.Key.ToString) = (CType(objLoopFont.Value, clsSettings.clsFontInfo))
                                Next
                                INIFile.OHDBlackScreen = objSettings.OHDBlackScreen
                                INIFile.OHDKeystrokes = objSettings.OHDKeystrokes
                                INIFile.OHD.BGImage = objSettings.OHD.BGImage
                                INIFile.OHD.BlackScreenDefault = objSettings.OHD.BlackScreenDefault
                                INIFile.OHD.MediaVolume = objSettings.OHD.MediaVolume
                                INIFile.OHD.CopyrightOptions.DisplayType = objSettings.OHD.CopyrightOptions.DisplayType
                                INIFile.OHD.CopyrightOptions.IncludeCCLISongNumber = objSettings.OHD.CopyrightOptions.IncludeCCLISongNumber
                                INIFile.OHD.CopyrightOptions.IncludeSongTitle = objSettings.OHD.CopyrightOptions.IncludeSongTitle
                                INIFile.OHD.CopyrightOptions.MaxFontSize = objSettings.OHD.CopyrightOptions.MaxFontSize
                                INIFile.OHD.CopyrightOptions.MinFontSize = objSettings.OHD.CopyrightOptions.MinFontSize
                                INIFile.OHD.AuthorDisplay = objSettings.OHD.AuthorDisplay
                                INIFile.OHD.TitleDisplay = objSettings.OHD.TitleDisplay
                                INIFile.OHD.DisplayBibleReadings = objSettings.OHD.DisplayBibleReadings
                                INIFile.OHD.DisplayBibleVerseNumbers = objSettings.OHD.DisplayBibleVerseNumbers
                                INIFile.OHD.Interrupt.FontSize = objSettings.OHD.Interrupt.FontSize
                                INIFile.OHD.Interrupt.Message = objSettings.OHD.Interrupt.Message
                                INIFile.OHD.Interrupt.Position = objSettings.OHD.Interrupt.Position
                                INIFile.OHD.Interrupt.Time = objSettings.OHD.Interrupt.Time
                                INIFile.OHD.MaxFontSize = objSettings.OHD.MaxFontSize
                                INIFile.OHD.MinFontSize = objSettings.OHD.MinFontSize
                                INIFile.OHD.MonitorOutput = objSettings.OHD.MonitorOutput
                                INIFile.OHD.SimpleKeyboard = objSettings.OHD.SimpleKeyboard
                                INIFile.OHD.StretchImage = objSettings.OHD.StretchImage
                                INIFile.SelectedOHDProfile = objSettings.SelectedOHDProfile
                                ' The profile name list is merged without duplicates. For example,
                                ' a current list of Default and Evening merged with a backup of
                                ' Default and Youth gives Default, Evening and Youth.
                                For Each strLoopOHDPL As String In objSettings.OHDProfileList
                                    If Not INIFile.OHDProfileList.Contains(strLoopOHDPL) Then INIFile.OHDProfileList.Add(strLoopOHDPL)
                                Next
                                ' Profiles are merged by key in the same way, so a profile in the
                                ' backup replaces the current profile of the same name.
                                For Each objLoopOHDP As DictionaryEntry In objSettings.OHDProfiles
                                    INIFile.OHDProfiles.Item(objLoopOHDP.Key.ToString) = CType(objLoopOHDP.Value, clsSettings.clsOHD)
                                Next
                                INIFile.ResourceDisplayExtra = objSettings.ResourceDisplayExtra
                                INIFile.ResourceListSort.Sort1Dir = objSettings.ResourceListSort.Sort1Dir
                                INIFile.ResourceListSort.Sort1Field = objSettings.ResourceListSort.Sort1Field
                                INIFile.ResourceListSort.Sort1FieldType = objSettings.ResourceListSort.Sort1FieldType
                                INIFile.ResourceListSort.Sort2Dir = objSettings.ResourceListSort.Sort2Dir
                                INIFile.ResourceListSort.Sort2Field = objSettings.ResourceListSort.Sort2Field
                                INIFile.ResourceListSort.Sort2FieldType = objSettings.ResourceListSort.Sort2FieldType
                                INIFile.ResourceListSort.Sort3Dir = objSettings.ResourceListSort.Sort3Dir
                                INIFile.ResourceListSort.Sort3Field = objSettings.ResourceListSort.Sort3Field
                                INIFile.ResourceListSort.Sort3FieldType = objSettings.ResourceListSort.Sort3FieldType
                                INIFile.ResourceSimpleSearchField = objSettings.ResourceSimpleSearchField
                                INIFile.RosterEmailAttach = objSettings.RosterEmailAttach
                                INIFile.RosterEmailSubject = objSettings.RosterEmailSubject
                                INIFile.RosterEmailText = objSettings.RosterEmailText
                                INIFile.SMTP.Email = objSettings.SMTP.Email
                                INIFile.SMTP.MaxRecipients = objSettings.SMTP.MaxRecipients
                                INIFile.SMTP.Password = objSettings.SMTP.Password
                                INIFile.SMTP.Port = objSettings.SMTP.Port
                                INIFile.SMTP.Server = objSettings.SMTP.Server
                                INIFile.SMTP.UseSSL = objSettings.SMTP.UseSSL
                                INIFile.SongAuthorExpanded = objSettings.SongAuthorExpanded
                                INIFile.SongCCLIExpanded = objSettings.SongCCLIExpanded
                                INIFile.SongDisplayExtra = objSettings.SongDisplayExtra
                                INIFile.SongListSort.Sort1Dir = objSettings.SongListSort.Sort1Dir
                                INIFile.SongListSort.Sort1Field = objSettings.SongListSort.Sort1Field
                                INIFile.SongListSort.Sort1FieldType = objSettings.SongListSort.Sort1FieldType
                                INIFile.SongListSort.Sort2Dir = objSettings.SongListSort.Sort2Dir
                                INIFile.SongListSort.Sort2Field = objSettings.SongListSort.Sort2Field
                                INIFile.SongListSort.Sort2FieldType = objSettings.SongListSort.Sort2FieldType
                                INIFile.SongListSort.Sort3Dir = objSettings.SongListSort.Sort3Dir
                                INIFile.SongListSort.Sort3Field = objSettings.SongListSort.Sort3Field
                                INIFile.SongListSort.Sort3FieldType = objSettings.SongListSort.Sort3FieldType
                                INIFile.SongNotesHeight = objSettings.SongNotesHeight
                                INIFile.SongSimpleSearchField = objSettings.SongSimpleSearchField
                                INIFile.SongSourceExpanded = objSettings.SongSourceExpanded
                                INIFile.SongSplitter = objSettings.SongSplitter
                                INIFile.Splitter = objSettings.Splitter
                                INIFile.Top = objSettings.Top
                                INIFile.TextEncoding = objSettings.TextEncoding
                                INIFile.UTF16 = objSettings.UTF16
                                INIFile.Width = objSettings.Width
                                INIFile.WindowState = objSettings.WindowState

                                objSettings = Nothing
                                ' Tells the caller through SettingsChanged that INIFile was
                                ' altered.
                                mblnSettings = True
                            End If

                        Case "bible"
                            ' Finds the child node by file name, the key it was given in Load.
                            ' Bible and image files are restored one by one, so only the checked
                            ' children are processed.
                            If tvwInclude.Nodes("bible").Nodes(strFilename).Checked And Not blnCancelled Then
                                If blnBibleDBs = False Then
                                    AddMessage("Preparing temp restore folder for Bible files...")
                                    ' Prepare temp directory
                                    CheckTempFolder("bible")
                                    DeleteFilesInFolder(Path.Combine(strTempDir, "bible"))
                                    blnBibleDBs = True
                                End If
                                AddMessage("Extracting Bible file " & strFilename & "...")
                                entry.Extract(strTempDir, ExtractExistingFileAction.OverwriteSilently)
                                AddMessage("Moving Bible file " & strFilename & " to correct location...")
                                ' Copying overwrites any Bible file of the same name in
                                ' gstrUserDataPath.
                                File.Copy(Path.Combine(strTempDir, "bible", strFilename), Path.Combine(gstrUserDataPath, strFilename), True)
                                mblnBibles = True
                            End If

                        Case "images"
                            If tvwInclude.Nodes("images").Nodes(strFilename).Checked And Not blnCancelled Then
                                If blnImages = False Then
                                    AddMessage("Preparing temp restore folder for image files...")
                                    ' Prepare temp directory
                                    CheckTempFolder("images")
                                    DeleteFilesInFolder(Path.Combine(strTempDir, "images"))
                                    blnImages = True
                                End If
                                AddMessage("Extracting image file " & strFilename & "...")
                                entry.Extract(strTempDir, ExtractExistingFileAction.OverwriteSilently)
                                AddMessage("Moving image file " & strFilename & " to correct location...")
                                ' Copying overwrites an image of the same name in
                                ' INIFile.ImagePath.
                                File.Copy(Path.Combine(strTempDir, "images", strFilename), Path.Combine(INIFile.ImagePath, strFilename), True)
                            End If

                    End Select
                End If
            Next

            ' This line is added even after a cancel. The message box that follows tells the two
            ' outcomes apart.
            AddMessage("Complete")
            If Not blnCancelled Then
                MessageBox.Show("Files restored successfully.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("The process has been aborted", "Aborted", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            ' An exception stops all remaining entries. Files already copied and settings already
            ' merged are kept, and the cleanup and the OK result below still run.
            MessageBox.Show("An error has occurred while reading and extracting data from the backup file. " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            zip.Dispose()
        End Try

        ' Clean up
        Try
            ' Each type's cleanup has its own Try, so a folder that was never created, or a failed
            ' delete, does not stop the others. Errors here are discarded.
            DeleteFilesInFolder(Path.Combine(strTempDir, "db"))
            Directory.Delete(Path.Combine(strTempDir, "db"))
        Catch
        End Try
        Try
            DeleteFilesInFolder(Path.Combine(strTempDir, "bible"))
            Directory.Delete(Path.Combine(strTempDir, "bible"))
            ' GetBibleList runs only if both preceding calls in this Try succeed.
            GetBibleList()
        Catch
        End Try
        Try
            DeleteFilesInFolder(Path.Combine(strTempDir, "settings"))
            Directory.Delete(Path.Combine(strTempDir, "settings"))
        Catch
        End Try
        Try
            DeleteFilesInFolder(Path.Combine(strTempDir, "images"))
            Directory.Delete(Path.Combine(strTempDir, "images"))
        Catch
        End Try

        Cursor.Current = Cursors.Default
        ' Setting DialogResult on a modal form closes it. The result is OK for success, cancel and
        ' error alike.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Accepts only a name of exactly two parts separated by one slash, where the second part is
    ''' not empty, not . or .., and contains no character that Path.GetInvalidFileNameChars rejects.
    ''' That keeps Path.Combine(folder, name) inside the type folder. For example, db/x.mdb passes,
    ''' while db/sub/x.mdb (three parts), db/ (empty name) and images/.. fail. The type part is not
    ''' checked here; unknown types are dropped by the callers' Select Case.
    ''' </summary>
    Private Function IsPlainEntryName(pstrEntryName As String) As Boolean
        Dim astrParts() As String = pstrEntryName.Split(CChar("/"))
        If astrParts.Length <> 2 Then Return False
        Dim strName As String = astrParts(1)
        Return strName <> "" AndAlso strName <> "." AndAlso strName <> ".." AndAlso strName.IndexOfAny(Path.GetInvalidFileNameChars()) < 0
    End Function

    ''' <summary>
    ''' Adds a progress line and scrolls so the newest line is visible. Refresh and DoEvents repaint
    ''' the list while the restore loop runs on the UI thread. DoEvents also lets other queued UI
    ''' events run partway through a restore.
    ''' </summary>
    Private Sub AddMessage(pstrText As String)
        lstProgress.Items.Add(pstrText)
        lstProgress.TopIndex = lstProgress.Items.Count - 1
        lstProgress.Refresh()
        Application.DoEvents()
    End Sub

End Class
