Imports System.IO
Imports System.Drawing.Drawing2D

Partial Public Class frmMDIMain
    Inherits frmBaseForm

    'handles the closing of the MDI form
    Private Sub frmMDIMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim blnResponse As Boolean

        'if the database connection is open, and the current record has been changed, prompt the user to update or reset the record
        If Not mfrmSong.SongControls Is Nothing Then
            If mfrmSong.SongControls.SaveRequired = True Then
                blnResponse = mfrmSong.SongControls.ConfirmSave(True)
                ' ConfirmSave returns False both when the user declines and when the user cancels,
                ' so False alone does not cancel. Closing stops only if the record is still
                ' flagged as changed afterwards; otherwise it goes on without saving.
                If blnResponse = False And mfrmSong.SongControls.SaveRequired = True Then
                    'user chose 'cancel' option - cancel the form closure
                    e.Cancel = True
                    ' Leaving here skips every later step, so window layout and preferences are
                    ' not written when the user cancels. Sections checked earlier may already have
                    ' been saved by then.
                    Exit Sub
                ElseIf blnResponse = True Then
                    'user chose 'yes' option - update the current record
                    mfrmSong.UpdateSongDetails(False)
                End If
            End If
        End If

        If Not mfrmMeeting.MeetingControls Is Nothing Then
            If mfrmMeeting.MeetingControls.SaveRequired = True Then
                blnResponse = mfrmMeeting.MeetingControls.ConfirmSave(True)
                If blnResponse = False And mfrmMeeting.MeetingControls.SaveRequired = True Then
                    'user chose 'cancel' option - cancel the form closure
                    e.Cancel = True
                    Exit Sub
                ElseIf blnResponse = True Then
                    'user chose 'yes' option - update the current record
                    mfrmMeeting.UpdateMeetingDetails(False)
                End If
            End If
        End If

        If Not mfrmContact.ContactControls Is Nothing Then
            If mfrmContact.ContactControls.SaveRequired = True Then
                blnResponse = mfrmContact.ContactControls.ConfirmSave(True)
                If blnResponse = False And mfrmContact.ContactControls.SaveRequired = True Then
                    'user chose 'cancel' option - cancel the form closure
                    e.Cancel = True
                    Exit Sub
                ElseIf blnResponse = True Then
                    'user chose 'yes' option - update the current record
                    mfrmContact.UpdateContactDetails(False)
                End If
            End If
        End If

        If Not mfrmResource.ResourceControls Is Nothing Then
            If mfrmResource.ResourceControls.SaveRequired = True Then
                blnResponse = mfrmResource.ResourceControls.ConfirmSave(True)
                If blnResponse = False And mfrmResource.ResourceControls.SaveRequired = True Then
                    'user chose 'cancel' option - cancel the form closure
                    e.Cancel = True
                    Exit Sub
                ElseIf blnResponse = True Then
                    'user chose 'yes' option - update the current record
                    mfrmResource.UpdateResourceDetails(False)
                End If
            End If
        End If

        'save the current bookmarks if needed
        If Not modDB.ConnectionObject Is Nothing Then
            gcBookmarks.SaveBookmarks()
        End If

        'shutdown the thumbnail thread before quitting
        StopThumbnailThread()

        'clear out the resized images created for thumbnails
        Dim colKeysToRemove As New ArrayList
        Dim myDictionaryEntry As DictionaryEntry
        ' Any failure while emptying the thumbnail cache is ignored so that the rest of the
        ' shutdown still runs.
        Try
            ' The keys are copied out first because removing entries from a collection while it is
            ' being enumerated invalidates the enumerator.
            For Each myDictionaryEntry In gdictThumnails
                colKeysToRemove.Add(myDictionaryEntry.Key.ToString)
            Next
            For Each strKey As String In colKeysToRemove
                gdictThumnails.Remove(strKey)
            Next
        Catch ex As Exception
            'nop
        End Try

        'close and tidy up the OHD form
        If Not mfrmOHD Is Nothing Then
            mfrmOHD.Close()
            mfrmOHD.Dispose()
            mfrmOHD = Nothing
        End If

        ' The check is made by name against the open forms because referring to the default
        ' frmRosters instance when it is not open would create a new instance just to close it.
        If Application.OpenForms.Item("frmRosters") IsNot Nothing Then
            frmRosters.Close()
            frmRosters.Dispose()
            frmRosters = Nothing
        End If

        'if admin mode was switched on from the command line, do not save it to the ini file
        If Environment.CommandLine.Contains("adminmode") Then
            ' Contains is case-sensitive and searches the whole command line, including the
            ' program path.
            INIFile.AdminMode = False
        End If

        'set up the final values to save to the ini file
        If Me.WindowState = FormWindowState.Normal Then
            ' Position and size are stored only in the normal state, because while maximised or
            ' minimised these properties do not hold the restore bounds. The last saved normal
            ' bounds are kept instead.
            INIFile.Top = Me.Top
            INIFile.Left = Me.Left
            INIFile.Width = Me.Width
            INIFile.Height = Me.Height
        End If
        INIFile.WindowState = Me.WindowState
        INIFile.SongNotesHeight = mfrmSong.txtNotes.Height
        INIFile.Splitter = pnlLists.Width
        INIFile.MeetingSplitter = pnlMeetingDetails.Width
        INIFile.DetailsSplitter = SplitContainer3.SplitterDistance
        INIFile.SongSplitter = mfrmSong.SplitContainer4.SplitterDistance
        INIFile.SongAuthorExpanded = mfrmSong.IsAuthorExpanded
        INIFile.SongCCLIExpanded = mfrmSong.IsCCLIExpanded
        INIFile.SongSourceExpanded = mfrmSong.IsSourceExpanded
        INIFile.SongThemesExpanded = mfrmSong.IsThemesExpanded
        ' The new items panel counts as collapsed when its height is exactly the title label
        ' height plus one. For example, a 20 pixel label gives a collapsed height of 21; any other
        ' height is saved as expanded.
        If pnlMeetingNewItems.Height = lblMeetingTitle1.Height + 1 Then
            INIFile.MeetingNewItemsExpanded = False
        Else
            INIFile.MeetingNewItemsExpanded = True
        End If
        INIFile.MeetingDetailsExpanded = Not mblnMeetingDetailsHidden

        INIFile.CurrentBible = CurrentBible
        ' Every setting must be assigned before Save; values changed after this point are not
        ' written.
        INIFile.Save()
        ' INIFile is disposed here, so nothing later in shutdown may read or write it.
        INIFile.Dispose()

        'clean up the help object
        gcHelp.Unload()
        gcHelp = Nothing

        'clean up the music library object
        'the following is required to prevent cross-threaded exceptions (invalid cross-thread operation)
        gcLyric.Sections.Clear()
        gcLyric = Nothing

        'clean up the resource list object
        gcResourceList = Nothing

        'clean up the meetings list object
        gcMeetingList = Nothing

        'clean up the songs list object
        gcSongList = Nothing

        'clean up the contact list object
        gcContactList = Nothing

        ' Failures while removing temp files are ignored so that a locked file cannot stop the
        ' application closing.
        Try
            'tidy up temp files
            DeleteFilesInFolder(Path.Combine((Path.GetTempPath), "LANBEZA"))
            DeleteFilesInFolder(Path.Combine((Path.GetTempPath), "LANBEZA", "Email"))

            'delete the LANBEZA email directory from the temp directory
            If System.IO.Directory.Exists(Path.Combine((Path.GetTempPath), "LANBEZA", "Email")) Then
                ' The Email folder sits inside the LANBEZA folder, so it is removed first. The
                ' recursive delete of LANBEZA below would also remove it.
                System.IO.Directory.Delete(Path.Combine((Path.GetTempPath), "LANBEZA", "Email"), True)
            End If

            'delete the LANBEZA sub-directory from the temp directory
            If System.IO.Directory.Exists(Path.Combine((Path.GetTempPath), "LANBEZA")) Then
                System.IO.Directory.Delete(Path.Combine((Path.GetTempPath), "LANBEZA"), True)
            End If
        Catch
            'nop
        End Try

        'just in case the splash screen is hanging about then kill it
        frmSplash.Close()

        'garbage collection
        GC.Collect()
    End Sub

    Private Sub frmMDIMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'handles the keydown event of the mdi form

        If e.Control = True And e.KeyCode = Keys.D1 Then
            ' The Ctrl+1 to Ctrl+4 indexes follow the StackView1 order: song, meeting, contact,
            ' resource.
            StackView1.SelectItem(0) 'song
            ' Setting SuppressKeyPress as well stops the key from reaching the focused control as
            ' a character.
            e.Handled = True
            e.SuppressKeyPress = True
            Exit Sub
        End If
        If e.Control = True And e.KeyCode = Keys.D2 Then
            StackView1.SelectItem(1) 'meeting
            e.Handled = True
            e.SuppressKeyPress = True
            Exit Sub
        End If
        If e.Control = True And e.KeyCode = Keys.D3 Then
            StackView1.SelectItem(2) 'contact
            e.Handled = True
            e.SuppressKeyPress = True
            Exit Sub
        End If
        If e.Control = True And e.KeyCode = Keys.D4 Then
            StackView1.SelectItem(3) 'resource
            e.Handled = True
            e.SuppressKeyPress = True
            Exit Sub
        End If

        ' ProcessKeyUp is called from KeyDown. The key is swallowed only when it returns True, so
        ' keys it does not handle pass through to the focused control.
        If ProcessKeyUp(e.KeyCode, e.Shift, e.Control) Then
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub frmMDIMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'handle the main form load event

        'remove the 3D client edge from the MDI client area.
        'This is not achievable either through the form or the visual studio IDE - it
        'has to be done programatically
        For Each thisControl As Control In Me.Controls
            If TypeOf thisControl Is MdiClient Then
                ' &H200 is the WS_EX_CLIENTEDGE extended style bit. Only that bit is cleared, so
                ' the other extended styles are kept.
                Dim lngWindowLong As Integer = GetWindowLong(thisControl.Handle, GWL_EXSTYLE)
                lngWindowLong = lngWindowLong And Not &H200
                Try
                    SetWindowLong(thisControl.Handle, GWL_EXSTYLE, lngWindowLong)
                Catch ex As EntryPointNotFoundException
                    ' not there outside Windows (Mono): the client edge stays
                End Try
                ' A form has only one MDI client, so the search stops at the first match.
                Exit For
            End If
        Next

        'do we switch in admin mode?
        If INIFile.AdminMode = True Then
            mnuAdminQuery.Visible = True
            mnuAdminTests.Visible = True
            mnuAdminConvertSync.Visible = True
        End If

        'stop unwanted screen flicker on load
        DisableDrawing(Me)
        ' The loading flag stays set until after the saved layout has been applied, and it is
        ' cleared before drawing resumes.
        mblnLoading = True

        'create instances of the song, meeting, contact and resource forms
        mfrmSong = New frmSong()
        ' The song form is the only child left visible and is maximised. The other three are
        ' hidden until their section is chosen.
        mfrmSong.MdiParent = Me
        mfrmMeeting = New frmMeeting()
        mfrmMeeting.MdiParent = Me
        mfrmContact = New frmContact()
        mfrmContact.MdiParent = Me
        mfrmResource = New frmResource()
        mfrmResource.MdiParent = Me

        mfrmMeeting.Hide()
        mfrmContact.Hide()
        mfrmResource.Hide()

        mfrmSong.WindowState = FormWindowState.Maximized

        'set the tab stops for the meeting team list
        lstMeetingTeam.AddTab(CInt(CInt(IIf(Me.Font.Size <= 8.25, 90, 110)) * (Graphics.FromHwndInternal(Me.Handle).DpiX / 96)))

        'set the tab stops for the meeting items list
        lstMeetingItems.AddTab(CInt(CInt(IIf(Me.Font.Size <= 8.25, 60, 80)) * (Graphics.FromHwndInternal(Me.Handle).DpiX / 96)))

        'set the now date in the status bar
        lblStatusDate.Text = Now.ToString("d MMMM yyyy")

        'initialise the bible object
        InitialiseBibleSystem()

        Try
            'initialise the connection to the database
            InitialiseDatabaseConnection()
        Catch ex As Exception
            ' A connection failure is reported and loading carries on, so the lists and layout
            ' steps below run without an open database.
            MessageBox.Show("An error occurred while trying to connect to the database. The error is:" & Environment.NewLine & _
                            Environment.NewLine & ex.Message & Environment.NewLine & Environment.NewLine & _
                            "This error may mean that there is a problem with the installation of Church Music Organiser, and other functions may also fail to work. If the error persists, please contact the author at support@songplanner.example", "Database connection error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        'populate schedule import definitions
        PopulateImportDefinitions()

        'populate the song list
        pnlSongList.Visible = True
        ' All four list panels are made visible here. StackView1 then decides which section is
        ' shown before the saved layout is applied.
        pnlMeetingList.Visible = True
        pnlContactList.Visible = True
        pnlResourceList.Visible = True

        'switch to the required list
        StackView1.SelectItem(0)

        'process the ini layout
        ApplyINILayout()

        lstMeetingTeam.PopupType = 3
        lstMeetingItems.PopupType = 2

        mblnLoading = False

        'start drawing again
        EnableDrawing(Me)

        'start the threads if needed
        tmrPostStart.Enabled = True
    End Sub

    Private Sub SectionGradient(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles lblSongListHeader.Paint, lblMeetingListHeader.Paint, lblResourceListHeader.Paint, lblContactListHeader.Paint
        'create a spiffy gradiant for the sub section headers
        Dim lblLabel As ctlGradientLabel = CType(sender, ctlGradientLabel)
        Dim myLinearGradientBrush As LinearGradientBrush = Nothing

        'create the gradient brush
        myLinearGradientBrush = New LinearGradientBrush(New Point(0, 0), New Point(0, lblLabel.Height), lblLabel.BackColor, lblLabel.GradientColor)
        ' The brush runs vertically from BackColor at the top to GradientColor at the label
        ' height. Filling the main form's client rectangle is clipped to the label being painted.
        e.Graphics.FillRectangle(myLinearGradientBrush, Me.ClientRectangle)

        'create the text format
        Dim myStringFormat As StringFormat = New StringFormat()
        ' The text is drawn left-aligned and vertically centred within the full label bounds.
        myStringFormat.Alignment = StringAlignment.Near
        myStringFormat.LineAlignment = StringAlignment.Center

        Using myTextBrush As New SolidBrush(lblLabel.ForeColor)
            e.Graphics.DrawString(lblLabel.Text, lblLabel.Font, myTextBrush, New RectangleF(0, 0, lblLabel.Width, lblLabel.Height), myStringFormat)
        End Using
        myStringFormat.Dispose()
        myLinearGradientBrush.Dispose()
    End Sub

    Private Sub RecentFileClick(ByVal sender As Object, ByVal e As System.EventArgs)
        'handle clicking in a file from the recent files list
        If ChangeDB(CType(sender, ToolStripMenuItem).Tag.ToString()) = True Then
            ' The menu item's Tag holds the full database path.
            InitialiseDatabaseConnection()
        Else
            'if the file being selected cannot be opened and is not the same as the currently open file (!)
            'remove from the recently used files (otherwise we can't get rid of it)
            If CType(sender, ToolStripMenuItem).Tag.ToString() <> Path.Combine(gstrDBPath, gstrDBName) Then
                INIFile.RecentFiles.Remove(CType(sender, ToolStripMenuItem).Tag.ToString())
                ' The menu is rebuilt from INIFile.RecentFiles, so the entry removed above
                ' disappears straight away.
                PopulateRecentFiles()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The check state is toggled here rather than by the menu, and the new state is saved at once
    ''' through UpdateRosterSelections using the item's text as the roster name.
    ''' </summary>
    Private Sub SelectRoster(ByVal sender As Object, ByVal e As System.EventArgs)
        'handle the select/de-select roster
        CType(sender, ToolStripMenuItem).Checked = Not CType(sender, ToolStripMenuItem).Checked

        'switch on or off the roster
        UpdateRosterSelections(CType(sender, ToolStripMenuItem).Text, CType(sender, ToolStripMenuItem).Checked)
    End Sub

    Private Sub PopulateRecentFiles()
        'clear out the recent files menu and re-populate it
        Dim X As Integer
        Dim intCount As Integer
        Dim strFile As String

        'clear all saved recently used files from the menu
        'remove the click events from the menu items before
        'destruction and garbage collection
        For X = mnuFileRecent.DropDownItems.Count - 1 To 0 Step -1
            ' The loop runs backwards because removing an item shifts the indexes of the items
            ' after it. Every item other than the two named ones must be a ToolStripMenuItem, or
            ' the cast fails.
            If mnuFileRecent.DropDownItems(X).Name <> "mnuRecentFilesClear" And _
            mnuFileRecent.DropDownItems(X).Name <> "mnuRecentFilesSep" Then
                Dim mnu As ToolStripMenuItem = CType(mnuFileRecent.DropDownItems(X), ToolStripMenuItem)
                RemoveHandler mnu.Click, AddressOf RecentFileClick
                mnuFileRecent.DropDownItems.Remove(mnu)
            End If
        Next

        'hide the dropdown separator
        mnuRecentFilesSep.Visible = False

        'get recent databases from ini file
        If INIFile.RecentFiles IsNot Nothing Then
            'populate the list with recent databases
            'display the first 9 files with a number in front of it
            'for files 10+ the number is left blank as windows Alt-nn menu shortcuts are
            'limited to two-digit numbers.
            For Each strFile In INIFile.RecentFiles
                If strFile <> "" Then
                    'show the separator
                    mnuRecentFilesSep.Visible = True
                    ' The counter counts only non-empty entries, so blank entries leave no gap in
                    ' the numbering. For example, the list "", "a.db", "b.db" gives "&1 a.db" and
                    ' "&2 b.db". The ampersand makes the digit the menu access key.
                    intCount = intCount + 1
                    Dim mnu As New ToolStripMenuItem(IIf(intCount <= 9, "&" & intCount.ToString & " ", "").ToString & strFile)
                    mnu.Tag = strFile
                    mnu.Visible = True
                    mnu.Margin = New System.Windows.Forms.Padding(0, INIFile.ToolStripPadding, 0, INIFile.ToolStripPadding)
                    AddHandler mnu.Click, AddressOf RecentFileClick
                    mnuFileRecent.DropDownItems.Add(mnu)
                End If
            Next
        End If
    End Sub

    Private Sub PopulateRosterMenu()

        'clear out the roster menu and re-populate it
        Dim X As Integer

        'clear all roster items from the menu
        'remove the click events from the menu items before
        'destruction and garbage collection
        For X = mnuViewRosters.DropDownItems.Count - 1 To 0 Step -1
            ' The maintenance item and the separator are kept. Every other item must be a
            ' ToolStripMenuItem for the cast to succeed.
            If mnuViewRosters.DropDownItems(X).Name <> "mnuViewRostersMaintenance" And _
            mnuViewRosters.DropDownItems(X).Name <> "mnuViewRostersSep" Then
                Dim mnu As ToolStripMenuItem = CType(mnuViewRosters.DropDownItems(X), ToolStripMenuItem)
                RemoveHandler mnu.Click, AddressOf SelectRoster
                mnuViewRosters.DropDownItems.Remove(mnu)
            End If
        Next

        'hide the dropdown separator
        mnuViewRostersSep.Visible = False

        'get a list of rosters
        Dim astrRosters() As String
        Dim intRoster As Integer
        ' GetRosterList can return a blank entry, which is skipped below.
        astrRosters = GetRosterList(False)
        For intRoster = 0 To astrRosters.Length - 1
            'skip the blank item
            If astrRosters(intRoster) <> "" Then
                'show the separator
                mnuViewRostersSep.Visible = True
                Dim mnu As New ToolStripMenuItem(astrRosters(intRoster))
                mnu.Tag = astrRosters(intRoster)
                mnu.Visible = True
                mnu.Margin = New System.Windows.Forms.Padding(0, INIFile.ToolStripPadding, 0, INIFile.ToolStripPadding)
                AddHandler mnu.Click, AddressOf SelectRoster
                ' The tick reflects the saved selection of each roster when the menu is built.
                If IsRosterSelected(astrRosters(intRoster)) Then
                    mnu.Checked = True
                End If
                mnuViewRosters.DropDownItems.Add(mnu)
            End If
        Next
    End Sub

    Private Sub UpdateRosterSelections(pstrRoster As String, pblnSelected As Boolean)
        ' handle the change of roster selection
        Dim clsR As New clsRoster
        ' The roster is loaded by name, its selection flag is changed, and it is saved straight
        ' back to the database.
        clsR.LoadRecords(pstrRoster)
        clsR.Selected = pblnSelected
        clsR.SaveRecords()
    End Sub

    Private Sub InitDefaults()

        lblDBFile.Text = ""
        ' The path is shown in lower case. The read-only suffix is added only when the database
        ' was opened read-only.
        lblDBFile.Text = Path.Combine(gstrDBPath, gstrDBName).ToLower() & _
        IIf(gblnDBReadOnly, " (READ ONLY)", "").ToString

        ' The form defaults and combo lists are set up before any list loads its data.
        mfrmSong.InitDefaults()   'initialise the form defaults 
        mfrmMeeting.InitDefaults()   'initialise the form defaults 
        mfrmContact.InitDefaults()   'initialise the form defaults 
        mfrmResource.InitDefaults()   'initialise the form defaults 

        PopulateDataLists(False)

        ctlSongControl.List.LoadData()
        ctlMeetingControl.List.LoadData()
        ctlContactControl.List.LoadData()
        ctlResourceControl.List.LoadData()

    End Sub

    Private Sub PopulateDataLists(Optional ByVal pblnKeepItem As Boolean = False)
        ' load the combos for this form

        Dim intItemType As Integer

        mfrmMeeting.PopulateDataLists(pblnKeepItem)
        mfrmResource.PopulateDataLists(pblnKeepItem)
        mfrmContact.PopulateDataLists(pblnKeepItem)

        'if required, store the current selected item data
        If pblnKeepItem = True Then
            ' The selected item type ID is remembered before the combo is repopulated so it can be
            ' selected again afterwards.
            If cboItemType.SelectedItem IsNot Nothing Then
                intItemType = CType(cboItemType.SelectedItem, clsListItem).IntegerValue
            End If
        End If

        'populate the 'item type' dropdown (used when importing schedules and outreach events)
        PopulateList("select Description, ID from ItemTypes where ID<>1 order by lower(Description)", cboItemType, "ID")
        PopulateList("select [Name], ID from CustomMessages order by lower([Name])", cboCustomMessages, "ID")

        'if required recall the previously selected item
        If pblnKeepItem = True Then
            ' For an Integer, Nothing is 0, so a remembered ID of 0 is never restored. If the ID
            ' is no longer in the list, the selection is left as PopulateList set it.
            If intItemType <> Nothing Then
                Dim X As Integer
                'loop through all the items and if we find what we are looking for, make it the selected one
                For X = 0 To cboItemType.Items.Count - 1
                    If CType(cboItemType.Items(X), clsListItem).IntegerValue = intItemType Then
                        ' The loop does not stop at a match, so if an ID appears more than once
                        ' the last match is selected.
                        cboItemType.SelectedIndex = X
                    End If
                Next
            End If
        End If

    End Sub

    Private Function ProcessKeyUp(ByVal KeyCode As Keys, ByVal Shift As Boolean, ByVal Control As Boolean) As Boolean
        'Process the key press.
        'No strict checks need be done here because the buttons are already
        'disabled when certain conditions are met - therefore their procedures
        'cannot be run. This applies to the procedure called, not the key sequence
        'that triggers the procedure

        Dim blnHandled As Boolean = False 'assume that we aren't handling the keypress

        'handle any 'all screen' shortcuts
        If mintSelectedSection <> ListTypes.MeetingList Then
            ' Ctrl+L works in every section except the meeting section.
            If KeyCode = Keys.L And Not Shift And Control Then
                ShowHideMeetingDetails()
                blnHandled = True
            End If
        End If

        Select Case mintSelectedSection
            Case ListTypes.SongList
                ' Each shortcut fires only while its matching button is enabled, so keyboard and
                ' toolbar follow the same state. The function keys click the button directly,
                ' while the Ctrl shortcuts go through InitiateKeyPressTimer with a code. Each code
                ' is used for exactly one shortcut.
                If KeyCode = Keys.F5 And Not Shift And Not Control And mfrmSong.cmdSongDisplay.Enabled = True Then
                    mfrmSong.cmdSongDisplay.PerformClick()
                    blnHandled = True
                End If
                If KeyCode = Keys.F7 And Not Shift And Not Control And mfrmSong.cmdSongSpellCheck.Enabled = True Then
                    mfrmSong.cmdSongSpellCheck.PerformClick()
                    blnHandled = True
                End If
                If KeyCode = Keys.F11 And Not Shift And Not Control And mfrmSong.cmdSongChords.Enabled = True Then
                    mfrmSong.cmdSongChords.PerformClick()
                    blnHandled = True
                End If
                If KeyCode = Keys.A And Not Shift And Control And mfrmSong.cmdSongAdd.Enabled = True Then
                    InitiateKeyPressTimer(3)
                    blnHandled = True
                End If
                If KeyCode = Keys.D And Not Shift And Control And mfrmSong.cmdSongDelete.Enabled = True Then
                    InitiateKeyPressTimer(4)
                    blnHandled = True
                End If
                If KeyCode = Keys.S And Not Shift And Control And mfrmSong.cmdSongSave.Enabled = True Then
                    InitiateKeyPressTimer(5)
                    blnHandled = True
                End If
                If KeyCode = Keys.N And Not Shift And Control And mfrmSong.cmdSongNew.Enabled = True Then
                    'ctrl-N (used for creating a new song)
                    InitiateKeyPressTimer(2)
                    blnHandled = True
                End If
                If KeyCode = Keys.W And Not Shift And Control And mfrmSong.cmdSongPerformed.Enabled = True Then
                    InitiateKeyPressTimer(1)
                    blnHandled = True
                End If
            Case ListTypes.MeetingList
                If KeyCode = Keys.F5 And Not Shift And Not Control And mfrmMeeting.cmdMeetingDisplay.Enabled = True Then
                    mfrmMeeting.cmdMeetingDisplay.PerformClick()
                    blnHandled = True
                End If
                If KeyCode = Keys.F6 And Not Shift And Not Control And mfrmMeeting.cmdMeetingPrint.Enabled = True Then
                    mfrmMeeting.cmdMeetingPrint.PerformClick()
                    blnHandled = True
                End If
                If KeyCode = Keys.F7 And Not Shift And Not Control And mfrmMeeting.cmdMeetingSpellCheck.Enabled = True Then
                    mfrmMeeting.cmdMeetingSpellCheck.PerformClick()
                    blnHandled = True
                End If
                If KeyCode = Keys.F8 And Not Shift And Not Control And mfrmMeeting.cmdMeetingEmail.Enabled = True Then
                    mfrmMeeting.cmdMeetingEmail.PerformClick()
                    blnHandled = True
                End If
                If KeyCode = Keys.D And Not Shift And Control And mfrmMeeting.cmdMeetingDelete.Enabled = True Then
                    InitiateKeyPressTimer(6)
                    blnHandled = True
                End If
                If KeyCode = Keys.S And Not Shift And Control And mfrmMeeting.cmdMeetingSave.Enabled = True Then
                    InitiateKeyPressTimer(7)
                    blnHandled = True
                End If
                If KeyCode = Keys.N And Not Shift And Control And mfrmMeeting.cmdMeetingNew.Enabled = True Then
                    InitiateKeyPressTimer(8)
                    blnHandled = True
                End If

            Case ListTypes.ContactList
                If KeyCode = Keys.F7 And Not Shift And Not Control And mfrmContact.cmdContactSpellCheck.Enabled = True Then
                    mfrmContact.cmdContactSpellCheck.PerformClick()
                    blnHandled = True
                End If
                If KeyCode = Keys.F8 And Not Shift And Not Control And mfrmContact.cmdContactEmail.Enabled = True Then
                    mfrmContact.cmdContactEmail.PerformClick()
                    blnHandled = True
                End If
                If KeyCode = Keys.A And Not Shift And Control And mfrmContact.cmdContactAdd.Enabled = True Then
                    InitiateKeyPressTimer(9)
                    blnHandled = True
                End If
                If KeyCode = Keys.D And Not Shift And Control And mfrmContact.cmdContactDelete.Enabled = True Then
                    InitiateKeyPressTimer(10)
                    blnHandled = True
                End If
                If KeyCode = Keys.S And Not Shift And Control And mfrmContact.cmdContactSave.Enabled = True Then
                    InitiateKeyPressTimer(11)
                    blnHandled = True
                End If
                If KeyCode = Keys.N And Not Shift And Control And mfrmContact.cmdContactNew.Enabled = True Then
                    InitiateKeyPressTimer(12)
                    blnHandled = True
                End If

            Case ListTypes.ResourceList
                ' Ctrl+A in the resource section leaves blnHandled False, so the key is not
                ' swallowed.
                If KeyCode = Keys.A And Not Shift And Control And mfrmResource.cmdResourceAdd.Enabled = True Then
                    'adding a resource has no keyboard shortcut action
                End If
                If KeyCode = Keys.D And Not Shift And Control And mfrmResource.cmdResourceDelete.Enabled = True Then
                    InitiateKeyPressTimer(13)
                    blnHandled = True
                End If
                If KeyCode = Keys.S And Not Shift And Control And mfrmResource.cmdResourceSave.Enabled = True Then
                    InitiateKeyPressTimer(14)
                    blnHandled = True
                End If
                If KeyCode = Keys.N And Not Shift And Control And mfrmResource.cmdResourceNew.Enabled = True Then
                    InitiateKeyPressTimer(15)
                    blnHandled = True
                End If

        End Select

        ' The result is True only when at least one shortcut was acted on.
        Return blnHandled
    End Function

    Private Sub ctlListControl_BookmarkAdded(sender As Object, pintRecordID As Integer) Handles ctlSongControl.BookmarkAdded, ctlMeetingControl.BookmarkAdded, ctlContactControl.BookmarkAdded, ctlResourceControl.BookmarkAdded
        'handle the add bookmark event
        Select Case CType(sender, ctlListControl).ListType
            Case ListTypes.SongList
                ' The bookmark button changes only when the bookmarked record is the one currently
                ' shown.
                If pintRecordID = mfrmSong.SongID Then mfrmSong.cmdSongBookmark.Checked = True
            Case ListTypes.MeetingList
                If pintRecordID = mfrmMeeting.MeetingID Then mfrmMeeting.cmdMeetingBookmark.Checked = True
            Case ListTypes.ContactList
                If pintRecordID = mfrmContact.ContactID Then mfrmContact.cmdContactBookmark.Checked = True
            Case ListTypes.ResourceList
                If pintRecordID = mfrmResource.ResourceID Then mfrmResource.cmdResourceBookmark.Checked = True
        End Select
    End Sub

    Private Sub ctlListControl_BookmarkRemoved(sender As Object, pintRecordID As Integer) Handles ctlSongControl.BookmarkRemoved, ctlMeetingControl.BookmarkRemoved, ctlContactControl.BookmarkRemoved, ctlResourceControl.BookmarkRemoved
        'handle the remove bookmark event
        Select Case CType(sender, ctlListControl).ListType
            Case ListTypes.SongList
                If pintRecordID = mfrmSong.SongID Then mfrmSong.cmdSongBookmark.Checked = False
            Case ListTypes.MeetingList
                If pintRecordID = mfrmMeeting.MeetingID Then mfrmMeeting.cmdMeetingBookmark.Checked = False
            Case ListTypes.ContactList
                If pintRecordID = mfrmContact.ContactID Then mfrmContact.cmdContactBookmark.Checked = False
            Case ListTypes.ResourceList
                If pintRecordID = mfrmResource.ResourceID Then mfrmResource.cmdResourceBookmark.Checked = False
        End Select

    End Sub

    Private Sub ctlListControl_BookmarkView(sender As Object, pblnValue As Boolean) Handles ctlSongControl.BookmarkView, ctlMeetingControl.BookmarkView, ctlContactControl.BookmarkView, ctlResourceControl.BookmarkView
        'handle the show bookmark event
        mnuViewBookmarkShow.Checked = pblnValue
    End Sub

    Private Sub ctlListControl_ClearDetails(sender As Object) Handles ctlSongControl.ClearDetails, ctlMeetingControl.ClearDetails, ctlContactControl.ClearDetails, ctlResourceControl.ClearDetails
        'handle the clear data event
        Select Case CType(sender, ctlListControl).ListType
            Case ListTypes.SongList
                ' An ID of Nothing (0) means no record is loaded. The details are cleared only
                ' when a record is shown but the list has no selection.
                If mfrmSong.SongID <> Nothing And ctlSongControl.List.SelectedIndex = -1 Then
                    'there is no selected song. Ensure that the 'save' prompts don't come up if the user clicks elsewhere before making a new selection
                    If mfrmSong.SongControls.SaveRequired = True Then
                        'ask the user if they would like to save the current item before switching
                        If mfrmSong.SongControls.ConfirmSave Then
                            ' This prompt has no cancel path; whatever the answer, the controls
                            ' are cleared below.
                            mfrmSong.UpdateSongDetails(True)
                        End If
                    End If
                    mfrmSong.SongControls.ClearControls() 'clear the controls on the form
                    mfrmSong.SongControls.DisableControls() 'disable the controls on the form
                    ' Resetting the ID to Nothing stops the save prompt from appearing again
                    ' before a new record is picked.
                    mfrmSong.SongID = Nothing
                    mfrmSong.SetSongToolbar()
                End If
            Case ListTypes.MeetingList
                If mfrmMeeting.MeetingID <> Nothing And ctlMeetingControl.List.SelectedIndex = -1 Then
                    'there is no selected meeting. Ensure that the 'save' prompts don't come up if the user clicks elsewhere before making a new selection
                    If mfrmMeeting.MeetingControls.SaveRequired = True Then
                        'ask the user if they would like to save the current meeting before switching
                        If mfrmMeeting.MeetingControls.ConfirmSave Then
                            mfrmMeeting.UpdateMeetingDetails(True)
                        End If
                    End If
                    mfrmMeeting.MeetingControls.ClearControls() 'clear the controls on the form
                    mfrmMeeting.MeetingControls.DisableControls() 'disable the controls on the form
                    mfrmMeeting.MeetingID = Nothing
                    mfrmMeeting.SetMeetingToolbar()
                End If
            Case ListTypes.ContactList
                If mfrmContact.ContactID <> Nothing And ctlContactControl.List.SelectedIndex = -1 Then
                    'there is no selected contact. Ensure that the 'save' prompts don't come up if the user clicks elsewhere before making a new selection
                    If mfrmContact.ContactControls.SaveRequired = True Then
                        'ask the user if they would like to save the current contact before switching
                        If mfrmContact.ContactControls.ConfirmSave Then
                            mfrmContact.UpdateContactDetails(True)
                        End If
                    End If
                    mfrmContact.ContactControls.ClearControls() 'clear the controls on the form
                    mfrmContact.ContactControls.DisableControls() 'disable the controls on the form
                    mfrmContact.ContactID = Nothing
                    mfrmContact.SetContactToolbar()
                End If
            Case ListTypes.ResourceList
                If mfrmResource.ResourceID <> Nothing And ctlResourceControl.List.SelectedIndex = -1 Then
                    'there is no selected resource. Ensure that the 'save' prompts don't come up if the user clicks elsewhere before making a new selection
                    If mfrmResource.ResourceControls.SaveRequired = True Then
                        'ask the user if they would like to save the current resource before switching
                        If mfrmResource.ResourceControls.ConfirmSave Then
                            mfrmResource.UpdateResourceDetails(True)
                        End If
                    End If
                    mfrmResource.ResourceControls.ClearControls() 'clear the controls on the form
                    mfrmResource.ResourceControls.DisableControls() 'disable the controls on the form
                    mfrmResource.ResourceID = Nothing
                    mfrmResource.SetResourceToolbar()
                End If
        End Select
    End Sub

    Private Sub ctlListControl_DisplayOptionChanged(sender As Object, pblnState As Boolean, pstrOption As String) Handles ctlSongControl.DisplayOptionChanged, ctlMeetingControl.DisplayOptionChanged, ctlContactControl.DisplayOptionChanged, ctlResourceControl.DisplayOptionChanged
        'handle the event
        'the user wants different detail displayed in the lists
        Select Case CType(sender, ctlListControl).ListType

            ' An empty string stored in the INI file means no extra detail is shown for that list.
            Case ListTypes.SongList
                If pblnState Then
                    'the option to show has been ticked - store the option
                    INIFile.SongDisplayExtra = pstrOption
                Else
                    'the option to show has been unticked
                    'store the option as empty
                    INIFile.SongDisplayExtra = ""
                End If
            ' Only the meeting list also adjusts its column labels when the option changes.
            Case ListTypes.MeetingList
                If pblnState Then
                    'the option to show has been ticked
                    'store the option
                    INIFile.MeetingDisplayExtra = pstrOption
                Else
                    'the option to show has been unticked
                    'store an empty option
                    INIFile.MeetingDisplayExtra = ""
                End If
                'show the headers as appropriate
                AdjustMeetingLabels()
            Case ListTypes.ContactList
                If pblnState Then
                    'the option to show has been ticked - store the option
                    INIFile.ContactDisplayExtra = pstrOption
                Else
                    'the option to show has been unticked
                    'store the option as empty
                    INIFile.ContactDisplayExtra = ""
                End If
            Case ListTypes.ResourceList
                If pblnState Then
                    'the option to show has been ticked - store the option
                    INIFile.ResourceDisplayExtra = pstrOption
                Else
                    'the option to show has been unticked
                    'store the option as empty
                    INIFile.ResourceDisplayExtra = ""
                End If
        End Select
    End Sub

End Class
