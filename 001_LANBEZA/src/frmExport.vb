' Lets the user build an ordered list of songs, meetings, contacts or resources and write those
' records to disk. The caller sets Section first, which fixes the list type, the captions and
' whether the song output format button stays visible; Load then fills ctlList with every record
' of that section. The user copies records from ctlList into lstSelected, reorders them, and
' presses Export, which asks for a file or folder and hands lstSelected to the exporter for the
' section and format. Each exporter reloads records by the IDs stored in the list items and shows
' progress in the window caption. Status turns True, and the form closes, only after an exporter
' returns True.
Imports System.IO
Imports System.Xml
Imports System.Text

Public Class frmExport
    ''' <summary>
    ''' Starts False and becomes True only in cmdExport_Click after an exporter succeeds, so a
    ''' caller reading Status after the form closes can tell a finished export from a cancel.
    ''' </summary>
    Private mblnStatus As Boolean = False
    ''' <summary>
    ''' Set only through Section. Load, the list source buttons, AddItem, AddAllItems, bookmarking
    ''' and both export paths all branch on it, so Section must be assigned before the form is
    ''' shown.
    ''' </summary>
    Private mintSection As ListTypes

    ''' <summary>
    ''' When a caller fills this through ExportFile, cmdExport_Click skips its save dialog and
    ''' passes this path straight to the exporter.
    ''' </summary>
    Private mstrExportFile As String = ""
    ''' <summary>
    ''' Must always be one of the three format Tags. Non-song sections reset it to "LANBEZA".
    ''' </summary>
    Private mstrOutputFormat As String = "LANBEZA"

    Public Property ExportFile() As String
        Get
            ExportFile = mstrExportFile
        End Get
        Set(ByVal value As String)
            mstrExportFile = value
        End Set
    End Property

    ''' <summary>
    ''' Only songs keep the output format button. Every other section hides it and forces "LANBEZA",
    ''' because the OpenLyrics and Presenter exporters handle songs only.
    ''' </summary>
    Friend WriteOnly Property Section() As ListTypes
        Set(ByVal value As ListTypes)
            ' A value outside the four cases changes no captions or buttons but is still stored
            ' below.
            Select Case value
                Case ListTypes.SongList
                    Me.Text = "Export songs"
                    lstSelected.ListType = ListTypes.SongList
                    lstSelected.PopupType = General.ListPopupTypes.Songs
                    cmdAllItems.Text = "&All songs"
                    cmdCurrentlListing.Text = "Current song &listing"

                    ' With no current listing there is nothing to restrict the list to, so that
                    ' source button is disabled. This setter never turns it back on.
                    If gcSongList.Records.Count = 0 Then cmdCurrentlListing.Enabled = False

                Case ListTypes.MeetingList
                    Me.Text = "Export meetings"
                    lstSelected.ListType = ListTypes.MeetingList
                    lstSelected.PopupType = General.ListPopupTypes.Meetings
                    cmdAllItems.Text = "&All meetings"
                    cmdCurrentlListing.Text = "Current meeting &listing"

                    If gcMeetingList.Records.Count = 0 Then cmdCurrentlListing.Enabled = False

                    ' The output format button is hidden here, and mstrOutputFormat is reset so
                    ' cmdExport_Click takes the single XML file branch.
                    cmdOutputFormat.Visible = False
                    mstrOutputFormat = "LANBEZA"

                Case ListTypes.ContactList
                    Me.Text = "Export contacts"
                    lstSelected.ListType = ListTypes.ContactList
                    lstSelected.PopupType = General.ListPopupTypes.Contacts
                    cmdAllItems.Text = "&All contacts"
                    cmdCurrentlListing.Text = "Current contact &listing"

                    If gcContactList.Records.Count = 0 Then cmdCurrentlListing.Enabled = False

                    cmdOutputFormat.Visible = False
                    mstrOutputFormat = "LANBEZA"

                Case ListTypes.ResourceList
                    Me.Text = "Export resources"
                    ' Unlike the other three sections, no PopupType is set on lstSelected for
                    ' resources.
                    lstSelected.ListType = ListTypes.ResourceList
                    cmdAllItems.Text = "&All resources"
                    cmdCurrentlListing.Text = "Current resources &listing"

                    If gcResourceList.Records.Count = 0 Then cmdCurrentlListing.Enabled = False

                    cmdOutputFormat.Visible = False
                    mstrOutputFormat = "LANBEZA"

            End Select

            ' Stored after the captions are set. frmExport_Load reads it through
            ' cmdAllItems.PerformClick to decide which record list to load.
            mintSection = value

            ' Keeps the browse list's type in step with lstSelected so both show the same kind of
            ' record.
            ctlList.ListType = mintSection

        End Set
    End Property

    ''' <summary>
    ''' Read by the caller after the dialog closes; True only when an export finished without being
    ''' cancelled or refused.
    ''' </summary>
    Public ReadOnly Property Status() As Boolean
        Get
            Status = mblnStatus
        End Get
    End Property

    ''' <summary>
    ''' Validates the selection, works out where output goes, runs the exporter for the section and
    ''' format, and closes the form on success. A cancelled dialog leaves the form open with Status
    ''' unchanged.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExport.Click
        ' Purpose : To export items selected on the export screen

        Dim blnSuccess As Boolean
        Dim strFile As String = ""
        Dim strPath As String = ""

        ' Check whether there is anything to export
        If lstSelected.Items.Count = 0 Then
            MessageBox.Show("No items have been selected for export. Add some items to the selected list and try again.", "No items selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The dialogs only appear when no path was preset. The folder branch fills strPath, which
        ' the OpenLyrics and Presenter song exporters need; the file branch fills strFile, which
        ' every other exporter uses.
        If mstrExportFile = "" Then
            Select Case mstrOutputFormat
                Case "LANBEZA"

                    Dim dlgExportFile As SaveFileDialog = New SaveFileDialog
                    dlgExportFile.Title = "Export File"
                    dlgExportFile.AutoUpgradeEnabled = True
                    dlgExportFile.OverwritePrompt = True
                    dlgExportFile.CheckPathExists = True
                    dlgExportFile.DefaultExt = ".xml"
                    dlgExportFile.Filter = "All Files (*.*)|*.*|" & "XML Files (*.xml)|*.xml"
                    ' FilterIndex is 1-based, so 2 preselects the XML Files entry rather than All
                    ' Files.
                    dlgExportFile.FilterIndex = 2
                    dlgExportFile.FileName = "exportfile"

                    If dlgExportFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' With OK but an empty name, strFile stays empty, the message is shown,
                        ' and the check after disposal ends the handler.
                        If dlgExportFile.FileName <> "" Then
                            strFile = dlgExportFile.FileName
                        Else
                            MessageBox.Show("No file specified. You must specify the export file.", "Export " & ChooseItem(mintSection, "songs", "meetings", "contacts", "resources"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    Else
                        ' Cancel leaves the click without exporting; the form stays open for
                        ' another try.
                        Exit Sub
                    End If
                    dlgExportFile.Dispose()
                    dlgExportFile = Nothing

                    If strFile = "" Then Exit Sub

                Case "OpenLyrics", "Presenter"

                    Dim dlgFolder As New FolderBrowserDialog
                    dlgFolder.RootFolder = Environment.SpecialFolder.MyComputer
                    dlgFolder.ShowNewFolderButton = True
                    ' Files are written one per song into this folder, so the note warns that
                    ' files with matching names get replaced.
                    dlgFolder.Description = "Select the folder where the " & mstrOutputFormat & " files will be saved." & Environment.NewLine & Environment.NewLine & "Note: Any existing files may be overwritten."
                    If dlgFolder.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        strPath = dlgFolder.SelectedPath
                        ' A placeholder so the non-empty check on strFile below lets the folder
                        ' formats through. The folder exporters take strPath and never read this
                        ' value.
                        strFile = "skip"
                    Else
                        Exit Sub
                    End If

                    dlgFolder.Dispose()
                    dlgFolder = Nothing

                    ' An OK with no folder chosen ends the click here.
                    If strPath = "" Then Exit Sub

            End Select
        Else
            ' A preset path is used as it is, with no overwrite prompt.
            strFile = mstrExportFile
        End If

        ' Processes pending window messages so the closed dialog is repainted away before the long
        ' export starts.
        Application.DoEvents()

        Cursor.Current = Cursors.WaitCursor

        ' Only reached with strFile empty when a preset ExportFile is itself empty; then no
        ' exporter runs and blnSuccess keeps its default of False.
        If strFile <> "" Then
            Select Case mintSection
                Case ListTypes.SongList
                    Select Case mstrOutputFormat
                        ' The format key must match one of these three strings exactly. Any other
                        ' value runs no exporter and leaves the form open.
                        Case "LANBEZA" : blnSuccess = ExportSongs_LANBEZA(strFile)
                        Case "OpenLyrics" : blnSuccess = ExportSongs_OpenLyrics(strPath)
                        Case "Presenter" : blnSuccess = ExportSongs_Presenter(strPath)
                    End Select
                ' Non-song sections ignore mstrOutputFormat, which Section has forced to the
                ' single-file XML format anyway.
                Case ListTypes.MeetingList
                    blnSuccess = ExportMeetings(strFile)
                Case ListTypes.ContactList
                    blnSuccess = ExportContacts(strFile)
                Case ListTypes.ResourceList
                    blnSuccess = ExportResources(strFile)
            End Select
        End If

        Cursor.Current = Cursors.Default
        ' Every exporter returns False on an empty selection; any path that skips them also leaves
        ' this False, so the form stays open.
        If blnSuccess = True Then
            mblnStatus = True
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Writes one XML file holding a songs root, a dbVersion element and each selected song in list
    ''' order. Every song writes its own markup into the shared writer. Returns True once the file
    ''' is closed, even if some records could not be loaded.
    ''' </summary>
    Private Function ExportSongs_LANBEZA(ByVal pstrFile As String) As Boolean
        ' Purpose : This function exports the songs in the list

        Dim lngLoop As Integer
        Dim objSong As clsSong

        ' Check whether there is anything to export
        If lstSelected.Items.Count = 0 Then
            MessageBox.Show("Nothing has been selected to export.", "Export songs", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ExportSongs_LANBEZA = False
            Exit Function
        End If

        ' StreamWriter on a path creates the file or replaces an existing one; the Using block
        ' disposes it even if a song throws part way through.
        Using objOut As New StreamWriter(pstrFile)
            ' The header and root are written as plain text, so each song's SongXML output must be
            ' well formed on its own for the file to parse.
            objOut.WriteLine("<?xml version=""1.0""?>")
            objOut.WriteLine("<songs>")
            ' The database version is recorded first, before any record.
            objOut.WriteLine("<dbVersion>" & GetDBVersion().ToString & "</dbVersion>")

            For lngLoop = 0 To lstSelected.Items.Count - 1
                UpdateProgress(lngLoop + 1, lstSelected.Items.Count)
                ' Items whose IntegerValue is 0 hold no record and are skipped. They still count
                ' toward the progress total, so the caption can reach 100% without writing that
                ' many songs.
                If CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue <> 0 Then
                    objSong = New clsSong
                    ' When LoadRecord returns False the song is skipped silently.
                    ' cmdIncludeAttachments.Checked is passed on unchanged, and its state persists
                    ' even while the button is disabled.
                    If objSong.LoadRecord(CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue) Then objSong.SongXML(objOut, cmdIncludeAttachments.Checked)
                    objSong = Nothing
                End If
            Next lngLoop

            ' Closes the root after the last song. Flush and Close run before the Using block
            ' disposes the writer.
            objOut.WriteLine("</songs>")
            objOut.Flush()
            objOut.Close()
        End Using

        ' Restores the caption that UpdateProgress overwrote with a percentage.
        Me.Text = "Export"

        ExportSongs_LANBEZA = True
        If gblnSuppressMessages = False Then
            MessageBox.Show("File exported successfully!", "Export songs", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Function

    ''' <summary>
    ''' Writes one OpenLyrics XML file per selected song into pstrPath, each named from the file
    ''' name the song's XML call produces, with .xml appended. The file name is passed through
    ''' CleanFileName before it is combined with the folder.
    ''' </summary>
    Private Function ExportSongs_OpenLyrics(ByVal pstrPath As String) As Boolean
        ' Purpose : This function exports the songs in the list    

        Dim lngLoop As Integer
        ' One builder is reused for every song and cleared after each write, so each file holds
        ' only its own song's text.
        Dim strSongText As New StringBuilder

        ' Check whether there is anything to export
        If lstSelected.Items.Count = 0 Then
            MessageBox.Show("Nothing has been selected to export.", "Export songs", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ExportSongs_OpenLyrics = False
            Exit Function
        End If

        For lngLoop = 0 To lstSelected.Items.Count - 1
            UpdateProgress(lngLoop + 1, lstSelected.Items.Count)
            If CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue <> 0 Then
                Dim objImportExport As New clsOpenLyricsImportExport
                Dim strFile As String = ""
                ' strFile starts empty for each song. The name used for the file is whatever
                ' strFile holds after this call.
                strSongText.Append(objImportExport.XML(CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue, strFile))
                objImportExport = Nothing
                ' WriteAllText creates or replaces the file, using the shared TextEncoding.
                System.IO.File.WriteAllText(Path.Combine(pstrPath, CleanFileName(strFile & ".xml")), strSongText.ToString(), TextEncoding)
                strSongText.Clear()
            End If
        Next lngLoop

        strSongText = Nothing

        Me.Text = "Export"

        ExportSongs_OpenLyrics = True
        If gblnSuppressMessages = False Then
            ' The plural depends on how many items are in the list, not how many files were
            ' written. For example, 3 items gives "Files exported successfully!".
            MessageBox.Show("File" & IIf(lstSelected.Items.Count > 1, "s", "").ToString & " exported successfully!", "Export songs", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Exit Function

    End Function

    ''' <summary>
    ''' Writes one plain text file per selected song into pstrPath, named from the song title with
    ''' .txt appended and cleaned by CleanFileName. The text is the song's SongTXT plus a trailing
    ''' line break.
    ''' </summary>
    Private Function ExportSongs_Presenter(ByVal pstrPath As String) As Boolean
        ' Purpose : This function exports the songs in the list         

        Dim lngLoop As Integer
        Dim objSong As clsSong
        Dim strSongText As New StringBuilder

        ' Check whether there is anything to export
        If lstSelected.Items.Count = 0 Then
            MessageBox.Show("Nothing has been selected to export.", "Export songs", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ExportSongs_Presenter = False
            Exit Function
        End If

        For lngLoop = 0 To lstSelected.Items.Count - 1
            UpdateProgress(lngLoop + 1, lstSelected.Items.Count)
            If CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue <> 0 Then
                objSong = New clsSong
                If objSong.LoadRecord(CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue) Then
                    strSongText.Append(objSong.SongTXT & Environment.NewLine)
                    ' Songs whose cleaned titles are identical produce the same path, so the later
                    ' song replaces the earlier one's file.
                    System.IO.File.WriteAllText(Path.Combine(pstrPath, CleanFileName(objSong.Title & ".txt")), strSongText.ToString(), TextEncoding)
                End If
                objSong = Nothing
                ' Cleared even when LoadRecord failed, so text never carries over into the next
                ' song's file.
                strSongText.Clear()
            End If
        Next lngLoop

        strSongText = Nothing

        Me.Text = "Export"

        ExportSongs_Presenter = True
        If gblnSuppressMessages = False Then
            MessageBox.Show("File" & IIf(lstSelected.Items.Count > 1, "s", "").ToString & " exported successfully!", "Export songs", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Function

    ''' <summary>
    ''' Same shape as ExportSongs_LANBEZA with a contacts root. Each loaded contact writes itself
    ''' through ContactXML, items with ID 0 or a failed load are skipped, and the result is True
    ''' once the file is closed.
    ''' </summary>
    Private Function ExportContacts(ByVal pstrFile As String) As Boolean
        ' Purpose : This function exports the contacts in the list

        Dim lngLoop As Integer
        Dim objContact As clsContact

        ' Check whether there is anything to export
        If lstSelected.Items.Count = 0 Then
            MessageBox.Show("Nothing has been selected to export.", "Export contacts", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ExportContacts = False
            Exit Function
        End If


        ' Creates or replaces pstrFile; the Using block closes it if ContactXML throws.
        Using objOut As New StreamWriter(pstrFile)
            objOut.WriteLine("<?xml version=""1.0""?>")
            objOut.WriteLine("<contacts>")
            objOut.WriteLine("<dbVersion>" & GetDBVersion().ToString & "</dbVersion>")

            For lngLoop = 0 To lstSelected.Items.Count - 1
                UpdateProgress(lngLoop + 1, lstSelected.Items.Count)
                If CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue <> 0 Then
                    objContact = New clsContact
                    If objContact.LoadRecord(CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue) Then objContact.ContactXML(objOut, cmdIncludeAttachments.Checked)
                    objContact = Nothing
                End If
            Next lngLoop

            objOut.WriteLine("</contacts>")
            objOut.Flush()
            objOut.Close()
        End Using

        Me.Text = "Export"
        ExportContacts = True
        If gblnSuppressMessages = False Then
            MessageBox.Show("File exported successfully!", "Export contacts", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Function

    ''' <summary>
    ''' Same shape as ExportSongs_LANBEZA with a resources root. Each loaded resource writes itself
    ''' through ResourceXML, and the attachments toggle is passed on.
    ''' </summary>
    Private Function ExportResources(ByVal pstrFile As String) As Boolean
        ' Purpose : This function exports the resources in the list

        Dim lngLoop As Integer
        Dim objResource As clsResource

        ' Check whether there is anything to export
        If lstSelected.Items.Count = 0 Then
            MessageBox.Show("Nothing has been selected to export.", "Export resources", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ExportResources = False
            Exit Function
        End If

        Using objOut As New StreamWriter(pstrFile)
            objOut.WriteLine("<?xml version=""1.0""?>")
            objOut.WriteLine("<resources>")
            objOut.WriteLine("<dbVersion>" & GetDBVersion().ToString & "</dbVersion>")

            For lngLoop = 0 To lstSelected.Items.Count - 1
                UpdateProgress(lngLoop + 1, lstSelected.Items.Count)
                If CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue <> 0 Then
                    objResource = New clsResource
                    If objResource.LoadRecord(CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue) Then objResource.ResourceXML(objOut, cmdIncludeAttachments.Checked)
                    objResource = Nothing
                End If
            Next lngLoop

            objOut.WriteLine("</resources>")
            objOut.Flush()
            objOut.Close()
        End Using

        Me.Text = "Export"
        ExportResources = True
        If gblnSuppressMessages = False Then
            MessageBox.Show("File exported successfully!", "Export resources", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Function

    ''' <summary>
    ''' Same shape as ExportSongs_LANBEZA with a meetings root. Each loaded meeting writes itself
    ''' through MeetingXML, and items that fail to load are skipped without a message.
    ''' </summary>
    Private Function ExportMeetings(ByVal pstrFile As String) As Boolean
        ' Purpose : This function exports the meetings in the list

        Dim lngLoop As Integer
        Dim objMeeting As clsMeeting

        ' Check whether there is anything to export
        If lstSelected.Items.Count = 0 Then
            MessageBox.Show("Nothing has been selected to export.", "Export meetings", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ExportMeetings = False
            Exit Function
        End If

        Using objOut As New StreamWriter(pstrFile)
            objOut.WriteLine("<?xml version=""1.0""?>")
            objOut.WriteLine("<meetings>")
            objOut.WriteLine("<dbVersion>" & GetDBVersion().ToString & "</dbVersion>")

            For lngLoop = 0 To lstSelected.Items.Count - 1
                UpdateProgress(lngLoop + 1, lstSelected.Items.Count)
                If CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue <> 0 Then
                    objMeeting = New clsMeeting
                    If objMeeting.LoadRecord(CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue) Then objMeeting.MeetingXML(objOut, cmdIncludeAttachments.Checked)
                    objMeeting = Nothing
                End If
            Next lngLoop

            objOut.WriteLine("</meetings>")
            objOut.Flush()
            objOut.Close()
        End Using

        Me.Text = "Export"
        ExportMeetings = True
        If gblnSuppressMessages = False Then
            MessageBox.Show("File exported successfully!", "Export meetings", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Function

    Private Sub UpdateProgress(ByVal plngCurrent As Integer, ByVal plngTotal As Integer)
        ' Shows the share of items reached, rounded to a whole percent. For example, 1 of 3 gives
        ' 33.33, shown as "Export - 33%", and 4 of 4 gives "Export - 100%". Callers always pass
        ' current from 1, so the total is never 0 here.
        Me.Text = "Export - " & ((plngCurrent / plngTotal) * 100).ToString("#\%")
    End Sub

    ''' <summary>
    ''' Adds a separator and an add-to-selection split button to the list toolbar, then loads all
    ''' records for the section. The split button must end up at index 7, because the toolbar
    ''' tooltip line and ctlList_ListKeyUp both reach it by that index.
    ''' </summary>
    Private Sub frmExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim cmdAddItems As ToolStripSplitButton
        ' Add separator to left icons in toolbar
        ctlList.Toolbar.Items.Insert(6, New ToolStripSeparator)

        ' Create Add to selection list menu
        cmdAddItems = New ToolStripSplitButton("", imlIcons.Images(0), AddressOf AddItem, "cmdAddItem")

        ' The first drop-down entry adds the highlighted record and the second adds every record
        ' in the list. The split button's own face also adds the highlighted record.
        cmdAddItems.DropDownItems.Add("Add item to selected list", imlIcons.Images(1), AddressOf AddItem)
        cmdAddItems.DropDownItems.Add("Add all items to selected list", imlIcons.Images(2), AddressOf AddAllItems)
        ctlList.Toolbar.Items.Insert(7, cmdAddItems)
        SetToolbarPadding(INIFile.ToolStripPadding)
        ctlList.Toolbar.Items(7).ToolTipText = "Add items to list"
        ' Fills ctlList with all records of the section; this relies on Section having been set
        ' before the form loads.
        cmdAllItems.PerformClick()

        ' The test export button exists on the form but is only shown in admin mode.
        If INIFile.AdminMode = True Then cmdTestExport.Visible = True
    End Sub

    ''' <summary>
    ''' Copies the highlighted ctlList record into lstSelected as a new item. Display text and ID
    ''' come from the freshly loaded record, not from the browse list item. Duplicates are not
    ''' filtered, so a record added twice is exported twice.
    ''' </summary>
    Private Sub AddItem(ByVal sender As Object, ByVal e As System.EventArgs)
        If ctlList.List.SelectedIndex <> -1 Then
            ' Nothing as sender comes from a double-click, and any sender that is not a split
            ' button is a menu entry or the keyboard shortcut. For the split button itself, only
            ' ButtonPressed counts, so a press on its drop-down arrow adds nothing.
            If sender Is Nothing OrElse sender.GetType.ToString.Contains("ToolStripSplitButton") = False OrElse CType(sender, ToolStripSplitButton).ButtonPressed = True Then
                Select Case mintSection
                    Case ListTypes.SongList
                        Dim lanbezaSong As New clsSong
                        lanbezaSong.LoadRecord(CType(ctlList.List.SelectedItem, clsListItem).IntegerValue)
                        ' The ID is stored as text and read back later through IntegerValue by the
                        ' exporters, move buttons and bookmarking.
                        lstSelected.Items.Add(New clsListItem(lanbezaSong.Title, lanbezaSong.SongID.ToString))
                        lanbezaSong = Nothing
                    Case ListTypes.MeetingList
                        Dim lanbezaMeeting As New clsMeeting
                        lanbezaMeeting.LoadRecord(CType(ctlList.List.SelectedItem, clsListItem).IntegerValue)
                        lstSelected.Items.Add(New clsListItem(lanbezaMeeting.DisplayName, lanbezaMeeting.MeetingID.ToString))
                        lanbezaMeeting = Nothing
                    Case ListTypes.ContactList
                        Dim lanbezaContact As New clsContact
                        lanbezaContact.LoadRecord(CType(ctlList.List.SelectedItem, clsListItem).IntegerValue)
                        lstSelected.Items.Add(New clsListItem(lanbezaContact.DisplayName, lanbezaContact.ContactID.ToString))
                        lanbezaContact = Nothing
                    Case ListTypes.ResourceList
                        Dim lanbezaResource As New clsResource
                        lanbezaResource.LoadRecord(CType(ctlList.List.SelectedItem, clsListItem).IntegerValue)
                        lstSelected.Items.Add(New clsListItem(lanbezaResource.Description, lanbezaResource.ResourceID.ToString))
                        lanbezaResource = Nothing
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends every record currently shown in ctlList to lstSelected, in list order, after
    ''' whatever is already selected. Each record is loaded to get its display name and ID, so large
    ''' lists trigger one load per item.
    ''' </summary>
    Friend Sub AddAllItems(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lngLoop As Integer

        ' An empty browse list leaves the selection unchanged.
        If ctlList.List.Items.Count = 0 Then Exit Sub

        Select Case mintSection
            Case ListTypes.SongList
                Dim lanbezaSong As clsSong
                For lngLoop = 0 To ctlList.List.Items.Count - 1
                    lanbezaSong = New clsSong
                    lanbezaSong.LoadRecord(CType(ctlList.List.Items(lngLoop), clsListItem).IntegerValue)
                    lstSelected.Items.Add(New clsListItem(lanbezaSong.Title, lanbezaSong.SongID.ToString))
                    lanbezaSong = Nothing
                Next lngLoop
            Case ListTypes.MeetingList
                Dim lanbezaMeeting As clsMeeting
                For lngLoop = 0 To ctlList.List.Items.Count - 1
                    lanbezaMeeting = New clsMeeting
                    lanbezaMeeting.LoadRecord(CType(ctlList.List.Items(lngLoop), clsListItem).IntegerValue)
                    lstSelected.Items.Add(New clsListItem(lanbezaMeeting.DisplayName, lanbezaMeeting.MeetingID.ToString))
                    lanbezaMeeting = Nothing
                Next lngLoop

            Case ListTypes.ContactList
                Dim lanbezaContact As clsContact
                For lngLoop = 0 To ctlList.List.Items.Count - 1
                    lanbezaContact = New clsContact
                    lanbezaContact.LoadRecord(CType(ctlList.List.Items(lngLoop), clsListItem).IntegerValue)
                    lstSelected.Items.Add(New clsListItem(lanbezaContact.DisplayName, lanbezaContact.ContactID.ToString))
                    lanbezaContact = Nothing
                Next lngLoop

            Case ListTypes.ResourceList
                For lngLoop = 0 To ctlList.List.Items.Count - 1
                    Dim lanbezaResource As New clsResource
                    lanbezaResource.LoadRecord(CType(ctlList.List.Items(lngLoop), clsListItem).IntegerValue)
                    lstSelected.Items.Add(New clsListItem(lanbezaResource.Description, lanbezaResource.ResourceID.ToString))
                    lanbezaResource = Nothing
                Next lngLoop
        End Select
    End Sub

    ''' <summary>
    ''' Removes the highlighted selected item and moves the highlight to the item now at that
    ''' position, or to the new last item.
    ''' </summary>
    Private Sub cmdDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteItem.Click
        Dim intIndex As Integer

        If lstSelected.SelectedIndex <> -1 Then
            intIndex = lstSelected.SelectedIndex
            lstSelected.Items.RemoveAt(intIndex)
            ' The buttons are disabled first; setting SelectedIndex below raises
            ' SelectedIndexChanged, which re-enables them to suit the new position. If the list is
            ' now empty they stay disabled.
            cmdDeleteItem.Enabled = False
            cmdMoveUp.Enabled = False
            cmdMoveDown.Enabled = False
            ' Example: with 3 items, removing index 2 leaves 2 items, so the index is clamped from
            ' 2 to 1.
            If intIndex > lstSelected.Items.Count - 1 Then intIndex = lstSelected.Items.Count - 1
            If lstSelected.Items.Count > 0 Then lstSelected.SelectedIndex = intIndex
        End If
    End Sub

    ''' <summary>
    ''' Empties the selection. Clearing leaves no selected index, so the selection handler does not
    ''' run and the buttons are disabled here.
    ''' </summary>
    Private Sub cmdClearList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearList.Click
        lstSelected.Items.Clear()
        cmdDeleteItem.Enabled = False
        cmdMoveUp.Enabled = False
        cmdMoveDown.Enabled = False
    End Sub

    ''' <summary>
    ''' Swaps the highlighted item with the one above it and keeps it highlighted.
    ''' </summary>
    Private Sub cmdMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveUp.Click
        ' Purpose : this sub will move the item up in the list

        Dim strText As String
        Dim intID As Integer
        Dim intIndex As Integer

        ' Index 0 has nothing above it, and -1 means no selection, so both are excluded by the
        ' same test.
        If lstSelected.SelectedIndex > 0 Then
            strText = lstSelected.SelectedItem.ToString
            intID = CType(lstSelected.SelectedItem, clsListItem).IntegerValue
            intIndex = lstSelected.SelectedIndex

            lstSelected.Items.RemoveAt(intIndex)
            ' A new item is rebuilt from the old item's ToString and ID, so this relies on
            ' ToString returning the display text. Example: an item at index 2 is removed and
            ' reinserted at index 1.
            lstSelected.Items.Insert(intIndex - 1, New clsListItem(strText, intID.ToString))
            ' Reselecting raises SelectedIndexChanged, which updates the move buttons for the new
            ' position.
            lstSelected.SelectedIndex = intIndex - 1
            lstSelected.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Swaps the highlighted item with the one below it and keeps it highlighted.
    ''' </summary>
    Private Sub cmdMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveDown.Click
        ' Purpose : this sub will move the item down in the list

        Dim strText As String
        Dim intID As Integer
        Dim intIndex As Integer

        ' No selection and the last item are both excluded, since there is nothing below to swap
        ' with.
        If lstSelected.SelectedIndex <> -1 AndAlso lstSelected.SelectedIndex <> lstSelected.Items.Count - 1 Then
            strText = lstSelected.SelectedItem.ToString
            intID = CType(lstSelected.SelectedItem, clsListItem).IntegerValue
            intIndex = lstSelected.SelectedIndex

            lstSelected.Items.RemoveAt(intIndex)
            ' Example: in a list of 4, an item at index 1 is removed and reinserted at index 2,
            ' pushing the old index 2 item back to 1.
            lstSelected.Items.Insert(intIndex + 1, New clsListItem(strText, intID.ToString))
            lstSelected.SelectedIndex = intIndex + 1
            lstSelected.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Enables the buttons to suit the highlighted position. When the selection clears to -1
    ''' nothing changes, so callers that empty or shrink the list disable the buttons themselves.
    ''' </summary>
    Private Sub lstSelected_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelected.SelectedIndexChanged
        ' Purpose : This sub will handle enabling or disabling the move and delete commands

        If lstSelected.SelectedIndex >= 0 Then
            cmdDeleteItem.Enabled = True
            ' Example: in a 3-item list, index 0 disables Move up, index 2 disables Move down, and
            ' index 1 enables both.
            cmdMoveUp.Enabled = CBool(IIf(lstSelected.SelectedIndex = 0, False, True))
            cmdMoveDown.Enabled = CBool(IIf(lstSelected.SelectedIndex = lstSelected.Items.Count - 1, False, True))
        End If

    End Sub

    ''' <summary>
    ''' Points the browse list at a fresh, unfiltered record list for the section and loads it.
    ''' Unchecking the current listing button keeps the two list sources exclusive.
    ''' </summary>
    Private Sub cmdAllItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAllItems.Click
        cmdCurrentlListing.Checked = False
        Select Case mintSection
            Case ListTypes.SongList
                Dim objSongs As New clsSongList
                ctlList.List.RecordList = objSongs
                ' Each section uses its own popup type value for the browse list, and
                ' cmdCurrentlListing_Click repeats the same values for the same sections.
                ctlList.List.PopupType = 2
                ctlList.List.LoadData()

            Case ListTypes.MeetingList
                Dim objMeetings As New clsMeetingList
                ctlList.List.RecordList = objMeetings
                ctlList.List.PopupType = 0
                ctlList.List.LoadData()


            Case ListTypes.ContactList
                Dim objContacts As New clsContactList
                ctlList.List.RecordList = objContacts
                ctlList.List.PopupType = 3
                ctlList.List.LoadData()

            Case ListTypes.ResourceList
                Dim objResources As New clsResourceList
                ctlList.List.RecordList = objResources
                ctlList.List.PopupType = 0
                ctlList.List.LoadData()

        End Select

    End Sub

    ''' <summary>
    ''' Loads the browse list restricted to the records in the section's current global listing.
    ''' </summary>
    Private Sub cmdCurrentlListing_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCurrentlListing.Click
        cmdAllItems.Checked = False

        Select Case mintSection
            Case ListTypes.SongList
                Dim objSongs As New clsSongList

                ' Without any clause the list would load every record, as cmdAllItems_Click does,
                ' so an empty listing still gets a clause that cannot match a real ID.
                If gcSongList.Records.Count <> 0 Then
                    ' Restricts the query to the IDs already in the current listing.
                    objSongs.AddSearchClause("ID", "in", gcSongList.RecordIDList)
                Else
                    'No results
                    objSongs.AddSearchClause("ID", "=", "-1")
                End If

                ctlList.List.RecordList = objSongs
                ctlList.List.PopupType = 2
                ctlList.List.LoadData()
            Case ListTypes.MeetingList
                Dim objMeetings As New clsMeetingList

                If gcMeetingList.Records.Count <> 0 Then
                    objMeetings.AddSearchClause("ID", "in", gcMeetingList.RecordIDList)
                Else
                    'No results
                    objMeetings.AddSearchClause("ID", "=", "-1")
                End If

                ctlList.List.RecordList = objMeetings
                ctlList.List.PopupType = 0
                ctlList.List.LoadData()
            Case ListTypes.ContactList
                Dim objContacts As New clsContactList

                If gcContactList.Records.Count <> 0 Then
                    objContacts.AddSearchClause("ID", "in", gcContactList.RecordIDList)
                Else
                    'No results
                    objContacts.AddSearchClause("ID", "=", "-1")
                End If

                ctlList.List.RecordList = objContacts
                ctlList.List.PopupType = 3
                ctlList.List.LoadData()

            Case ListTypes.ResourceList
                Dim objResources As New clsResourceList

                If gcResourceList.Records.Count <> 0 Then
                    objResources.AddSearchClause("ID", "in", gcResourceList.RecordIDList)
                Else
                    'No results
                    objResources.AddSearchClause("ID", "=", "-1")
                End If

                ctlList.List.RecordList = objResources
                ctlList.List.PopupType = 0
                ctlList.List.LoadData()

        End Select

    End Sub

    ''' <summary>
    ''' Double-clicking a browse row adds it through the same path as the toolbar. A Nothing sender
    ''' passes AddItem's sender test.
    ''' </summary>
    Private Sub ctlList_ListDoubleClick(ByVal sender As Object, ByVal pintIndex As Integer) Handles ctlList.ListDoubleClick
        ' Purpose : To add the current item to the selected list
        AddItem(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Ctrl+A without Shift adds the highlighted record. The first drop-down entry of the toolbar
    ''' item at index 7 is passed as sender, so AddItem's split button test lets it through.
    ''' </summary>
    Private Sub ctlList_ListKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ctlList.ListKeyUp
        ' Purpose : Check for quick keys

        If e.KeyCode = Keys.A And e.Shift = False And e.Control = True Then
            ' Add
            AddItem(CType(ctlList.Toolbar.Items(7), ToolStripSplitButton).DropDownItems(0), Nothing)
            ' Marks the key as handled so the list does not also treat Ctrl+A as its own shortcut.
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Adds every selected record to the global bookmarks under the section's kind and then reloads
    ''' the browse list. Items with ID 0 are skipped.
    ''' </summary>
    Private Sub cmdBookmarkSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBookmarkSelected.Click
        Dim lngLoop As Integer
        Dim blnChanged As Boolean

        For lngLoop = 0 To lstSelected.Items.Count - 1
            If CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue <> 0 Then
                Select Case mintSection
                    Case ListTypes.ContactList : gcBookmarks.AddContact(CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue)
                    Case ListTypes.MeetingList : gcBookmarks.AddMeeting(CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue)
                    Case ListTypes.SongList : gcBookmarks.AddSong(CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue)
                    Case ListTypes.ResourceList : gcBookmarks.AddResource(CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue)
                End Select
                blnChanged = True
            End If
        Next lngLoop

        ' The reload only happens when at least one item was bookmarked, so an empty selection or
        ' a list of only ID 0 items causes no reload.
        If blnChanged = True Then
            ctlList.List.LoadData()
        End If
    End Sub

    ''' <summary>
    ''' Shows image 4 when attachments are included and image 3 when they are not. The exporters
    ''' read Checked directly, so the image is display only.
    ''' </summary>
    Private Sub cmdIncludeAttachments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdIncludeAttachments.Click
        If cmdIncludeAttachments.Checked = True Then
            cmdIncludeAttachments.Image = imlIcons.Images(4)
        Else
            cmdIncludeAttachments.Image = imlIcons.Images(3)
        End If
    End Sub

    ''' <summary>
    ''' Shared by the three format menu items. The button takes the chosen item's image so the
    ''' current format stays visible.
    ''' </summary>
    Private Sub ChangeFormat(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOutputFormatLANBEZA.Click, mnuOutputFormatOpenLyrics.Click, mnuOutputFormatPresenter.Click
        cmdOutputFormat.Image = DirectCast(sender, ToolStripMenuItem).Image
        ' The menu item's Tag holds the format key. It must match the "LANBEZA", "OpenLyrics" and
        ' "Presenter" cases used in cmdExport_Click.
        mstrOutputFormat = DirectCast(sender, ToolStripMenuItem).Tag.ToString
        ' Attachments apply only to the LANBEZA format. The button keeps its checked state while
        ' disabled.
        cmdIncludeAttachments.Enabled = False

        If mstrOutputFormat = "LANBEZA" Then
            cmdIncludeAttachments.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Admin-only export that writes the selected records through an XmlWriter and each record's
    ''' own XML method, instead of the text writers used by the Export button. It writes no
    ''' dbVersion element and does not skip items with ID 0.
    ''' </summary>
    Private Sub cmdTestExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestExport.Click
        ' An empty selection leaves without any message.
        If lstSelected.Items.Count = 0 Then Exit Sub

        Dim dlgExportFile As SaveFileDialog = New SaveFileDialog
        Dim strFile As String = ""
        dlgExportFile.Title = "Export File"
        dlgExportFile.AutoUpgradeEnabled = True
        dlgExportFile.OverwritePrompt = True
        dlgExportFile.CheckPathExists = True
        dlgExportFile.DefaultExt = ".xml"
        dlgExportFile.Filter = "All Files (*.*)|*.*|" & "XML Files (*.xml)|*.xml"
        dlgExportFile.FilterIndex = 2
        dlgExportFile.FileName = "exportfile"

        ' Cancelling skips the whole export. Only this branch disposes the dialog.
        If dlgExportFile.ShowDialog() = DialogResult.OK Then
            If dlgExportFile.FileName <> "" Then
                strFile = dlgExportFile.FileName
            Else
                MessageBox.Show("No file specified. You must specify the export file.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            dlgExportFile.Dispose()
            dlgExportFile = Nothing

            'Set up file output
            Dim xmlSettings As XmlWriterSettings = New XmlWriterSettings()
            ' Indent with empty IndentChars puts each element on its own line without leading
            ' spaces.
            xmlSettings.Indent = True
            xmlSettings.IndentChars = ("")
            ' CloseOutput makes objXmlWriter.Close also close the file it created.
            xmlSettings.CloseOutput = True
            xmlSettings.Encoding = Encoding.UTF8
            ' XmlWriter.Create on a path creates or replaces the file.
            Dim objXmlWriter As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(strFile, xmlSettings)

            ' Writes the XML declaration, whose encoding follows xmlSettings.Encoding.
            objXmlWriter.WriteStartDocument()

            ' The root element name matches the one the section's text exporter writes.
            Select Case mintSection
                Case ListTypes.SongList
                    objXmlWriter.WriteStartElement("songs")
                Case ListTypes.ContactList
                    objXmlWriter.WriteStartElement("contacts")
                Case ListTypes.ResourceList
                    objXmlWriter.WriteStartElement("resources")
                Case ListTypes.MeetingList
                    objXmlWriter.WriteStartElement("meetings")
            End Select

            For lngLoop As Integer = 0 To lstSelected.Items.Count - 1
                UpdateProgress(lngLoop + 1, lstSelected.Items.Count)

                Select Case mintSection
                    Case ListTypes.SongList
                        Dim objSong As New clsSong
                        ' The LoadRecord result is not checked here, so XML is called on the
                        ' object whatever the load returned.
                        objSong.LoadRecord(CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue)
                        objSong.XML(objXmlWriter, cmdIncludeAttachments.Checked)
                    Case ListTypes.ContactList
                        Dim objContacts As New clsContact
                        objContacts.LoadRecord(CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue)
                        objContacts.XML(objXmlWriter, cmdIncludeAttachments.Checked)
                    Case ListTypes.ResourceList
                        Dim objResource As New clsResource
                        objResource.LoadRecord(CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue)
                        objResource.XML(objXmlWriter, cmdIncludeAttachments.Checked)
                    Case ListTypes.MeetingList
                        Dim objMeeting As New clsMeeting
                        objMeeting.LoadRecord(CType(lstSelected.Items(lngLoop), clsListItem).IntegerValue)
                        objMeeting.XML(objXmlWriter, cmdIncludeAttachments.Checked)
                End Select
            Next

            ' Closes the root element opened by the section switch above.
            objXmlWriter.WriteEndElement()
            objXmlWriter.Flush()
            ' Closing flushes the writer and, through CloseOutput, releases the file before the
            ' message appears.
            objXmlWriter.Close()

            MessageBox.Show("Export completed successfully", "Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

End Class
