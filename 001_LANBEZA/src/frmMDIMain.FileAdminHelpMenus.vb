Option Explicit On
Option Strict On

Imports System.Diagnostics
Imports System.Threading
Imports System.IO
Imports Ionic.Zip
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel

Partial Public Class frmMDIMain
    Inherits frmBaseForm

#Region "Class level variables"

#End Region

#Region "Class Events"

#End Region

#Region "Class interface"

    ''' <summary>
    ''' Write-only: the value is kept in mstrSearchWords for the form's own use and cannot be read
    ''' back through this property.
    ''' </summary>
    Public WriteOnly Property SearchWords() As String
        Set(ByVal value As String)
            mstrSearchWords = value
        End Set
    End Property

    ''' <summary>
    ''' The menu handlers below switch on this section (held in mintSelectedSection) to decide which
    ''' list's controls they act on: reset, sort, bulk updates, grouping, bookmarks and documents.
    ''' </summary>
    Public ReadOnly Property SelectedSection() As ListTypes
        Get
            Return mintSelectedSection
        End Get
    End Property

    Public ReadOnly Property SelectedSong() As Integer
        Get
            Return Me.mfrmSong.SongID
        End Get
    End Property

    ''' <summary>
    ''' The new-items panel counts as collapsed only when its height is exactly one pixel more than
    ''' the title label. For example, with a 20-pixel label, a 21-pixel panel reads as collapsed.
    ''' Any other height, including one between the two sizes, reads as expanded.
    ''' </summary>
    Public ReadOnly Property IsMeetingItemsExpanded() As Boolean
        Get
            If Me.pnlMeetingNewItems.Height = (Me.lblMeetingTitle1.Height + 1) Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' Thread.IsAlive is False both before the thread is started and after it has finished. So
    ''' False here does not tell "not yet started" apart from "done".
    ''' </summary>
    Public ReadOnly Property IsThumbnailPreloadRunning() As Boolean
        Get
            Return gthrThumbnails.IsAlive
        End Get
    End Property

    ''' <summary>
    ''' These accessors return the child forms the main form holds, so other code can reach their
    ''' controls and IDs. They create nothing and return whatever reference the field holds.
    ''' </summary>
    Public ReadOnly Property SongForm() As frmSong
        Get
            Return Me.mfrmSong
        End Get
    End Property

    Public ReadOnly Property MeetingForm() As frmMeeting
        Get
            Return Me.mfrmMeeting
        End Get
    End Property

    Public ReadOnly Property ContactForm() As frmContact
        Get
            Return Me.mfrmContact
        End Get
    End Property

    Public ReadOnly Property ResourceForm() As frmResource
        Get
            Return Me.mfrmResource
        End Get
    End Property

    ''' <summary>
    ''' The setter only replaces the reference. It neither closes nor disposes any form previously
    ''' held in mfrmOHD.
    ''' </summary>
    Public Property OverheadDisplayForm() As frmOverheadDisplay
        Get
            Return Me.mfrmOHD
        End Get

        Set(ByVal value As frmOverheadDisplay)
            Me.mfrmOHD = value
        End Set
    End Property

#End Region

#Region "Class routines"

    ' Changes to a different database
    Private Sub OpenFile(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles mnuFileChangeDB.Click

        ' The dialog is not in a Using block, so it is disposed by hand once the With block ends.
        Dim fdFileBrowser As OpenFileDialog = Nothing

        fdFileBrowser = New OpenFileDialog

        With fdFileBrowser
            .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            .AutoUpgradeEnabled = True
            .Title = "Select LANBEZA Database File"
            .Filter = "Database Files (*.db)|*.db|All Files (*.*)|*.*"

            If .ShowDialog(Me) = DialogResult.OK Then
                ' The connection is reinitialised only when ChangeDB returns True. A cancelled
                ' dialog or a False result leaves the current connection as it was.
                If modGeneral.ChangeDB(.FileName) Then
                    InitialiseDatabaseConnection()
                End If
            End If

        End With

        fdFileBrowser.Dispose()

    End Sub

    ''' <summary>
    ''' Close goes through the form's normal closing events rather than ending the process directly.
    ''' </summary>
    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        Me.Close()
    End Sub

    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
        ' The modal dialog sits in a Using block, so it is disposed as soon as ShowDialog returns.
        Using frmHelpAbout As New frmAbout

            frmHelpAbout.ShowDialog()

        End Using
    End Sub

    Private Sub mnuAdminEmailHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdminEmailHistory.Click
        Using EmailHistory As New frmEmailHistory

            EmailHistory.ShowDialog()

        End Using
    End Sub

    ''' <summary>
    ''' After an OK from the clear dialog, the song cache is reset and the editor is blanked and
    ''' disabled. SongID is set to 0 before SetSongToolbar, so the toolbar is rebuilt for "no
    ''' current song". The list then reloads with an empty search. A Cancel result changes nothing
    ''' here.
    ''' </summary>
    Private Sub mnuAdminClearSongs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdminClearSongs.Click
        Using ClearRecords As New frmClearRecords

            ClearRecords.Section = ListTypes.SongList
            If ClearRecords.ShowDialog() = DialogResult.OK Then
                gcSongList.ResetClass()

                Me.mfrmSong.SongControls.ClearControls()
                Me.mfrmSong.SongControls.DisableControls()
                Me.mfrmSong.SongID = 0
                Me.mfrmSong.SetSongToolbar()

                Me.ctlSongControl.List.RefreshList("", False)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' This follows the same steps as songs, except that the meeting cache calls ClearSearch
    ''' instead of ResetClass.
    ''' </summary>
    Private Sub mnuAdminClearMeetings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdminClearMeetings.Click
        Using ClearRecords As New frmClearRecords

            ClearRecords.Section = ListTypes.MeetingList
            If ClearRecords.ShowDialog() = DialogResult.OK Then
                gcMeetingList.ClearSearch()

                Me.mfrmMeeting.MeetingControls.ClearControls()
                Me.mfrmMeeting.MeetingControls.DisableControls()
                Me.mfrmMeeting.MeetingID = 0
                Me.mfrmMeeting.SetMeetingToolbar()

                Me.ctlMeetingControl.List.RefreshList("", False)
            End If
        End Using
    End Sub

    Private Sub mnuFileDataBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileDataBackup.Click
        Using BackupDialog As New frmBackup

            BackupDialog.ShowDialog()

        End Using
    End Sub

    ''' <summary>
    ''' RestoreFromBackup returns bit flags, and each flag is tested on its own. Bit 1 means the
    ''' database file was restored, bit 2 the Bible files, and bit 4 reapplies the saved layout. For
    ''' example, a result of 5 (1 + 4) reconnects the database and relays out the form but leaves
    ''' the Bible system untouched.
    ''' </summary>
    Private Sub mnuFileDataRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileDataRestore.Click
        Dim intUpdates As Integer

        intUpdates = modGeneral.RestoreFromBackup(True)

        If (intUpdates And 1) <> 0 Then 'Db file
            InitialiseDatabaseConnection()

            ' Pending post-load updates are saved only after the restored database has been
            ' reconnected.
            If INIFile.PostLoadUpdates Then
                INIFile.SavePostLoadUpdates()
            End If
        End If
        If (intUpdates And 2) <> 0 Then 'Bible files
            InitialiseBibleSystem()
        End If
        If (intUpdates And 4) <> 0 Then
            ' ApplyINILayout runs between DisableDrawing and EnableDrawing on this form. Keep the
            ' two calls paired if the layout step changes.
            modGeneral.DisableDrawing(Me)

            ApplyINILayout()

            modGeneral.EnableDrawing(Me)
        End If
    End Sub


    ''' <summary>
    ''' This uses the same pattern as songs: reset the contact cache, blank the editor, set
    ''' ContactID to 0 before the toolbar update, then reload the list.
    ''' </summary>
    Private Sub mnuAdminClearContacts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdminClearContacts.Click
        Using ClearRecords As New frmClearRecords

            ClearRecords.Section = ListTypes.ContactList
            If ClearRecords.ShowDialog() = DialogResult.OK Then
                gcContactList.ResetClass()

                Me.mfrmContact.ContactControls.ClearControls()
                Me.mfrmContact.ContactControls.DisableControls()
                Me.mfrmContact.ContactID = 0
                Me.mfrmContact.SetContactToolbar()

                Me.ctlContactControl.List.RefreshList("", False)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' This uses the same pattern for resources; nothing is touched unless the clear dialog returns
    ''' OK.
    ''' </summary>
    Private Sub mnuAdminClearResources_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdminClearResources.Click
        Using ClearRecords As New frmClearRecords

            ClearRecords.Section = ListTypes.ResourceList
            If ClearRecords.ShowDialog() = DialogResult.OK Then
                gcResourceList.ResetClass()

                Me.mfrmResource.ResourceControls.ClearControls()
                Me.mfrmResource.ResourceControls.DisableControls()
                Me.mfrmResource.ResourceID = 0
                Me.mfrmResource.SetResourceToolbar()

                Me.ctlResourceControl.List.RefreshList("", False)
            End If
        End Using
    End Sub


    ''' <summary>
    ''' The bulk update dialog opens on whichever section is currently selected.
    ''' </summary>
    Private Sub mnuAdminBulkDataUpdates_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAdminBulkDataUpdates.Click
        Using frm As New frmBulkDBUpdates

            frm.Section = mintSelectedSection
            frm.ShowDialog()

        End Using
    End Sub


    ''' <summary>
    ''' PerformClick runs the section's own Reset button handler, so menu and button behave alike.
    ''' With no matching section selected, nothing happens.
    ''' </summary>
    Private Sub mnuViewReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewReset.Click

        Select Case mintSelectedSection
            Case ListTypes.SongList
                Me.ctlSongControl.ResetButton.PerformClick()
            Case ListTypes.MeetingList
                Me.ctlMeetingControl.ResetButton.PerformClick()
            Case ListTypes.ContactList
                Me.ctlContactControl.ResetButton.PerformClick()
            Case ListTypes.ResourceList
                Me.ctlResourceControl.ResetButton.PerformClick()
        End Select

    End Sub

    ''' <summary>
    ''' The contact name display setting is captured before the dialog opens, so a change to it can
    ''' be detected after OK. Cancel skips every step below.
    ''' </summary>
    Private Sub mnuFileOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOptions.Click
        Dim intMeetingItem As Integer
        Dim intMeetingTeamMember As Integer
        Dim intMeetingContactID As Integer
        Dim strMeetingContact As String = ""
        Dim strOriginalContactNameDisplay As String
        Dim clsMeetingContact As clsContact
        Dim lstNewMeetingTeam As ArrayList
        Dim blnSaveRequired As Boolean

        strOriginalContactNameDisplay = INIFile.ContactListNameDisplay

        Using OptionsForm As New frmOptions

            If OptionsForm.ShowDialog(Me) = DialogResult.OK Then
                ' For example, a church name "Grace" with number "123" gives "Grace (CCLI# 123)".
                ' With an empty number the label shows the name alone.
                lblCCLI.Text = INIFile.ChurchName & IIf(INIFile.CCLI.Number.Length <> 0, " (CCLI# " & INIFile.CCLI.Number & ")", "").ToString

                ' The photocopy licence option shows or hides three music controls on the song
                ' form together.
                If INIFile.CCLI.PhotocopyLicence Then
                    Me.mfrmSong.lblCCLIMusic.Visible = True
                    Me.mfrmSong.udMusic.Visible = True
                    Me.mfrmSong.mnuCCLIUpdateMusic.Visible = True
                Else
                    Me.mfrmSong.lblCCLIMusic.Visible = False
                    Me.mfrmSong.udMusic.Visible = False
                    Me.mfrmSong.mnuCCLIUpdateMusic.Visible = False
                End If

                ' The contact list is fetched and redisplayed on every OK, whether or not any
                ' contact option changed.
                gcContactList.GetList()
                Me.ctlContactControl.List.LoadData()

                ' The meeting team is rebuilt only when the name display changed, a meeting is
                ' open and the team list has members.
                If strOriginalContactNameDisplay <> INIFile.ContactListNameDisplay AndAlso _
                        Me.mfrmMeeting.MeetingID <> 0 AndAlso Me.lstMeetingTeam.Items.Count > 0 Then
                    clsMeetingContact = New clsContact

                    ' SaveRequired is saved before the team list is rebuilt and restored
                    ' afterwards. Refreshing names therefore leaves the meeting's changed state as
                    ' it was.
                    blnSaveRequired = Me.mfrmMeeting.MeetingControls.SaveRequired

                    lstNewMeetingTeam = New ArrayList

                    For intMeetingTeamMember = 0 To Me.lstMeetingTeam.Items.Count - 1
                        ' Each team entry's text is tab-separated. The field before the first tab
                        ' is kept and the rest is replaced. For example, "Piano<tab>Old Name"
                        ' becomes "Piano<tab>" plus the contact's newly loaded DisplayName.
                        strMeetingContact = CType(Me.lstMeetingTeam.Items(intMeetingTeamMember), clsListItem).DisplayText.Split(New Char() {Chr(9)})(0)
                        intMeetingContactID = CType(Me.lstMeetingTeam.Items(intMeetingTeamMember), clsListItem).IntegerValue

                        ' One clsContact object is reused and reloaded by ID for each member.
                        clsMeetingContact.LoadRecord(intMeetingContactID)

                        strMeetingContact = strMeetingContact & vbTab & clsMeetingContact.DisplayName
                        lstNewMeetingTeam.Add(New clsListItem(strMeetingContact, intMeetingContactID.ToString))
                    Next

                    ' The items are cleared and re-added from the new list in their original
                    ' order.
                    Me.lstMeetingTeam.Items.Clear()

                    For intMeetingItem = 0 To lstNewMeetingTeam.Count - 1
                        Me.lstMeetingTeam.Items.Add(lstNewMeetingTeam(intMeetingItem))
                    Next

                    Me.mfrmMeeting.MeetingControls.SaveRequired = blnSaveRequired
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The prompt appears only when the list exists, has entries, and its first entry is not blank.
    ''' A list whose first entry is empty is treated as already clear.
    ''' </summary>
    Private Sub mnuRecentFilesClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecentFilesClear.Click
        If Not INIFile.RecentFiles Is Nothing AndAlso _
                INIFile.RecentFiles.Count > 0 AndAlso _
                INIFile.RecentFiles(0).ToString <> "" Then
            If MessageBox.Show("Are you sure you want to clear the recent files list?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                INIFile.RecentFiles.Clear()
                INIFile.Save()

                Me.PopulateRecentFiles()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both the Start and End popup items run this handler. The popup's Tag holds comma-separated
    ''' text: field 0 is the index of the meeting item and field 1 is the media text between the
    ''' first and second commas.
    ''' </summary>
    Private Sub AdjustMediaItem(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMediaPopupStart.Click, mnuMediaPopupEnd.Click
        Dim intMeetingItem As Integer
        Dim strMedia As String

        intMeetingItem = CInt(Me.mnuMediaPopup.Tag.ToString().Split(New Char() {","c})(0))
        strMedia = Me.mnuMediaPopup.Tag.ToString.Split(New Char() {","c})(1)

        Using frm As New frmSelectMedia

            frm.Populate(strMedia)

            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' On OK, the chosen file is split into name and folder, and both are stored with
                ' the start and end points on the item at that index. Cancel leaves the item
                ' unchanged.
                CType(Me.lstMeetingItems.Items(intMeetingItem), clsListItemEnhanced).File = Path.GetFileName(frm.Filename)
                CType(Me.lstMeetingItems.Items(intMeetingItem), clsListItemEnhanced).Path = Path.GetDirectoryName(frm.Filename)
                CType(Me.lstMeetingItems.Items(intMeetingItem), clsListItemEnhanced).StartPoint = frm.StartPoint
                CType(Me.lstMeetingItems.Items(intMeetingItem), clsListItemEnhanced).EndPoint = frm.EndPoint
            End If
        End Using

    End Sub

    ''' <summary>
    ''' The custom messages dialog is shown modally and disposed when it returns.
    ''' </summary>
    Private Sub mnuViewCustomMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewCustomMessages.Click
        Using frmCM As New frmCustomMessages

            frmCM.ShowDialog()

        End Using
    End Sub

    Private Sub mnuHelpInstallSampleSongs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpInstallSampleSongs.Click

        ' The song list is reloaded only after the user confirms and the install has run, so new
        ' songs appear straight away.
        If MessageBox.Show("This will download a sample list of public domain songs from the Church Music Organiser website and import them into your database. Do you want to continue?", "Install sample songs", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            InstallSampleSongs()
            Me.ctlSongControl.List.LoadData()
        End If

    End Sub

    Private Sub mnuAdminBibleImportText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdminBibleImportText.Click
        Dim BibleCount As Integer

        ' The Bible count is taken before the dialog and compared after it. For example, 3 before
        ' and 4 after reinitialises the Bible system, while a cancelled import leaves the count
        ' unchanged and skips it.
        BibleCount = modBible.Bibles.Count

        Using BibleForm As New frmCreateBible
            BibleForm.ShowDialog()
        End Using

        If modBible.Bibles.Count <> BibleCount Then
            InitialiseBibleSystem()
        End If
    End Sub

    Private Sub mnuAdminBibleImportXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdminBibleImportXML.Click
        Dim strBibleFile As String = ""
        Dim blnCancelled As Boolean = False
        Dim srBibleFile As StreamReader
        Dim blnIsBible As Boolean = False
        Dim intLineNumber As Integer = 0
        Dim strLine As String = ""
        Dim intBibleCount As Integer = 0

        Using ofdBible As New OpenFileDialog
            With ofdBible
                .Title = "Select OpenSong Bible File"
                .AutoUpgradeEnabled = True
                .CheckPathExists = True
                .CheckFileExists = True
                .ShowReadOnly = False
                .Filter = "All Files (*.*)|*.*"
                .FilterIndex = 1

                ' A cancelled dialog returns quietly. An OK with no file name gets the warning
                ' below instead.
                If .ShowDialog = DialogResult.Cancel Then
                    blnCancelled = True
                End If

                If ofdBible.FileName <> "" Then
                    strBibleFile = ofdBible.FileName
                End If
            End With
        End Using

        If Not blnCancelled Then
            If strBibleFile = "" Then
                MessageBox.Show("You must specify the Bible import file.", "OpenSong Bible Import file", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            'Check the first lines of the file for a <bible> tag
            srBibleFile = New StreamReader(strBibleFile)
            Try
                Do
                    strLine = srBibleFile.ReadLine
                    If strLine IsNot Nothing AndAlso (strLine.Contains("<bible>") Or strLine.Contains("<bible ")) Then
                        blnIsBible = True
                    End If
                    intLineNumber = intLineNumber + 1
                Loop Until srBibleFile.EndOfStream Or blnIsBible Or intLineNumber >= 10

            Finally
                ' The reader is closed in Finally, so the file is released before the import form
                ' opens it.
                srBibleFile.Close()
                srBibleFile.Dispose()
            End Try

            ' As with text imports, the Bible system is reinitialised only when the number of
            ' Bibles changed.
            If blnIsBible Then
                intBibleCount = modBible.Bibles.Count

                Using frmBible As New frmImportBible
                    frmBible.BibleFile = strBibleFile
                    frmBible.ShowDialog()
                End Using

                If modBible.Bibles.Count <> intBibleCount Then
                    InitialiseBibleSystem()
                End If
            Else
                MessageBox.Show("The file specified doesn't appear to be in the correct format. Ensure you have selected the correct file, and that it is in the correct XML format. See the help file for more details about the format of these files.", "Unrecognised Bible XML format", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        End If
    End Sub

    Private Sub mnuHelpInstallNewVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpInstallNewVersion.Click
        ' The package is looked for in the temp folder. If lanbeza.zip is there, it is extracted
        ' into the same folder, overwriting silently, and the name to run becomes lanbeza.exe.
        ' Without the zip, the second check fails and the warning is shown.
        Try
            'Unzip it
            Dim downloadedFile As String = "lanbeza.zip"
            Dim zip1 As ZipFile

            If System.IO.File.Exists(System.IO.Path.Combine(System.IO.Path.GetTempPath, downloadedFile)) AndAlso downloadedFile.EndsWith(".zip") Then
                zip1 = New ZipFile(System.IO.Path.Combine(System.IO.Path.GetTempPath, "lanbeza.zip"))
                Try
                    zip1.ExtractAll(System.IO.Path.GetTempPath, ExtractExistingFileAction.OverwriteSilently)
                Finally
                    zip1.Dispose()
                End Try
                downloadedFile = downloadedFile.Replace(".zip", ".exe")
            End If

            If System.IO.File.Exists(System.IO.Path.Combine(System.IO.Path.GetTempPath, downloadedFile)) Then
                ' The installer is started and then this form closes, so the program's files are
                ' no longer in use while it runs.
                System.Diagnostics.Process.Start(System.IO.Path.Combine(System.IO.Path.GetTempPath, downloadedFile))
                'You have to close the program so the installer can overwrite the EXE files which are locked while this process is running
                Me.Close()
            Else
                ' A missing package clears DownloadedVersion but leaves the menu item visible. An
                ' exception also hides the menu item.
                MessageBox.Show("Unable to find the downloaded install package. It may have been moved since being downloaded.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                INIFile.DownloadedVersion = ""
            End If
        Catch ex As Exception
            MessageBox.Show("An error occurred while launching the installation package: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            INIFile.DownloadedVersion = ""
            Me.mnuHelpInstallNewVersion.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' The dialog opens in My Documents. A file name is kept only on OK, and the conversion runs
    ''' only when one was chosen.
    ''' </summary>
    Private Sub mnuAdminConvertSync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdminConvertSync.Click
        Dim dlgFileBrowser As OpenFileDialog = Nothing
        Dim strFileToConvert As String = ""

        dlgFileBrowser = New OpenFileDialog

        With dlgFileBrowser
            .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            .AutoUpgradeEnabled = True
            .Title = "Select Sync File to Convert"
            .Filter = "Sync Files (*.xml)|*.xml|All Files (*.*)|*.*"

            If .ShowDialog(Me) = DialogResult.OK Then
                strFileToConvert = .FileName
            End If
        End With

        dlgFileBrowser.Dispose()

        If strFileToConvert <> "" Then
            Call ConvertSyncFileIntoExportFiles(strFileToConvert)
        End If
    End Sub

    ''' <summary>
    ''' Setting ListType before ShowDialog selects that list's tab and loads it. Changes are saved
    ''' inside the dialog, so the data lists are refreshed afterwards whatever the dialog returns.
    ''' </summary>
    Private Sub mnuAdminMaintItemTypes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdminMaintItemTypes.Click
        Using ListMaint As New frmListMaintenance
            ListMaint.ListType = ListTypes.ItemTypes

            ListMaint.ShowDialog()
        End Using

        Me.PopulateDataLists(True)
    End Sub

    ''' <summary>
    ''' The themes list opens the same way, but no data lists are refreshed after it closes.
    ''' </summary>
    Private Sub mnuAdminMaintThemes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdminMaintThemes.Click
        Using ListMaint As New frmListMaintenance
            ListMaint.ListType = ListTypes.Themes

            ListMaint.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Meeting types follow the item type pattern: open on that list, then refresh the data lists.
    ''' </summary>
    Private Sub mnuAdminMaintMeetingTypes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdminMaintMeetingTypes.Click
        Using ListMaint As New frmListMaintenance
            ListMaint.ListType = ListTypes.MeetingTypes

            ListMaint.ShowDialog()
        End Using

        Me.PopulateDataLists(True)

    End Sub

    ''' <summary>
    ''' Role types refresh the data lists after the dialog, like meeting types.
    ''' </summary>
    Private Sub mnuAdminMaintRoleTypes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdminMaintRoleTypes.Click
        Using ListMaint As New frmListMaintenance
            ListMaint.ListType = ListTypes.RoleTypes

            ListMaint.ShowDialog()
        End Using

        Me.PopulateDataLists(True)

    End Sub

    ''' <summary>
    ''' Resource types likewise refresh the data lists after the dialog closes.
    ''' </summary>
    Private Sub mnuAdminMaintResourceTypes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdminMaintResourceTypes.Click
        Using ListMaint As New frmListMaintenance
            ListMaint.ListType = ListTypes.ResourceTypes

            ListMaint.ShowDialog()
        End Using

        Me.PopulateDataLists(True)
    End Sub

    Private Sub mnuAdminGrouping_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdminGrouping.Click
        Using ListMaint As New frmListMaintenance
            ' 5 plus the section's value opens that section's group titles, matching the list
            ' form's group offset. For example, the song section opens list 6 (song groups) and
            ' the resource section list 9.
            ListMaint.ListType = 5 + Convert.ToInt32(mintSelectedSection)

            ' The list form returns OK only when the group titles were saved or the list is not a
            ' grouping list. The section's grouping menus and the item group menus are rebuilt
            ' only then.
            If ListMaint.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Select Case mintSelectedSection
                    Case ListTypes.SongList
                        Me.ctlSongControl.UpdateListGroupingMenus()
                    Case ListTypes.MeetingList
                        Me.ctlMeetingControl.UpdateListGroupingMenus()
                    Case ListTypes.ContactList
                        Me.ctlContactControl.UpdateListGroupingMenus()
                    Case ListTypes.ResourceList
                        Me.ctlResourceControl.UpdateListGroupingMenus()
                End Select

                Me.UpdateItemGroupMenus(ListTypes.NoList)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The help commands pass straight through to gcHelp.
    ''' </summary>
    Private Sub mnuHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpContents.Click
        gcHelp.ShowContents()
    End Sub

    Private Sub mnuHelpIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpIndex.Click
        gcHelp.ShowIndex()
    End Sub

    Private Sub mnuHelpSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpSearch.Click
        gcHelp.ShowSearch()
    End Sub

    Private Sub mnuHelpHomePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpHomePage.Click
        ' Process.Start with a web address hands it to the system's default handler, normally the
        ' browser.
        System.Diagnostics.Process.Start("http://www.songplanner.example/")
    End Sub

    Private Sub mnuHelpSendFeedBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpSendFeedBack.Click
        Using frmMailer As New frmEmail
            ' The address is passed as "display name|address" in a single string.
            frmMailer.EmailAddress = "Support Team|support@songplanner.example"
            frmMailer.Subject = "Church Music Organiser Feedback"

            frmMailer.ShowDialog()

        End Using
    End Sub

    ''' <summary>
    ''' The exception log and the screenshot in the application folder are each attached only if
    ''' present. Each attached file adds a line naming it to the body. For example, with only the
    ''' log present there is one attachment and a two-line body.
    ''' </summary>
    Private Sub mnuHelpSendException_Click(sender As Object, e As EventArgs) Handles mnuHelpSendException.Click
        Using frmMailer As New frmEmail

            Dim strText As String
            Dim strReportFile As String

            frmMailer.EmailAddress = "Support Team|support@songplanner.example"
            frmMailer.Subject = "Church Music Organiser Exception Report"

            strText = "Exception report" & Environment.NewLine

            'Add the exception report as attachments.
            strReportFile = System.IO.Path.Combine(UnhandledExceptionManager.GetApplicationPath, "UnhandledExceptionLog.txt")
            If File.Exists(strReportFile) Then
                frmMailer.lstAttachments.Items.Add(New clsListItem(Path.GetFileName(strReportFile), strReportFile))
                strText &= "Attached " & Path.GetFileName(strReportFile) & Environment.NewLine
            End If

            strReportFile = System.IO.Path.Combine(UnhandledExceptionManager.GetApplicationPath, "UnhandledException.png")
            If File.Exists(strReportFile) Then
                frmMailer.lstAttachments.Items.Add(New clsListItem(Path.GetFileName(strReportFile), strReportFile))
                strText &= "Attached " & Path.GetFileName(strReportFile) & Environment.NewLine
            End If

            frmMailer.Body = strText

            frmMailer.ShowDialog()

        End Using

    End Sub

    Private Sub mnuFileDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileDocument.Click
        Using CreateDocument As New frmCreateDocument

            ' Only the meeting section sets Meetings; every other section opens the document
            ' dialog with its defaults.
            Select Case mintSelectedSection
                Case ListTypes.MeetingList
                    CreateDocument.Meetings = True
            End Select

            CreateDocument.ShowDialog()

        End Using
    End Sub

    Private Sub mnuViewSort_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewSort.Click

        ' There is no meeting case here, so Sort does nothing while meetings are selected.
        Select Case mintSelectedSection
            Case ListTypes.SongList
                Me.ctlSongControl.SortButton.PerformClick()
            Case ListTypes.ContactList
                Me.ctlContactControl.SortButton.PerformClick()
            Case ListTypes.ResourceList
                Me.ctlResourceControl.SortButton.PerformClick()
        End Select

    End Sub

    Private Sub mnuViewBookmarksClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewBookmarksClear.Click

        ' This clears the bookmarks of the selected section only, then reloads that section's list
        ' with an empty search so the bookmark marks disappear.
        Select Case mintSelectedSection
            Case ListTypes.SongList
                gcBookmarks.ResetBookmarkedSongs()
                Me.ctlSongControl.List.RefreshList("", False)
            Case ListTypes.MeetingList
                gcBookmarks.ResetBookmarkedMeetings()
                Me.ctlMeetingControl.List.RefreshList("", False)
            Case ListTypes.ContactList
                gcBookmarks.ResetBookmarkedContacts()
                Me.ctlContactControl.List.RefreshList("", False)
            Case ListTypes.ResourceList
                gcBookmarks.ResetBookmarkedResources()
                Me.ctlResourceControl.List.RefreshList("", False)
        End Select

    End Sub

#End Region

End Class
