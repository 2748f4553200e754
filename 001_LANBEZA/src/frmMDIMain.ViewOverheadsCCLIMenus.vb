' Handles the main window's menu commands: bookmarking and searching in the four list sections,
' notes, creating, exporting and reporting on databases, copying overhead images, the CCLI
' dialogs, checking for updates, compacting the database and re-laying out the meeting panel when
' the font changes. The View commands read mintSelectedSection to pick one of ctlSongControl,
' ctlMeetingControl, ctlContactControl or ctlResourceControl, and many of them click that
' control's own buttons so the menu and the control act the same. gstrDBPath and gstrDBName name
' the open database; database creation repoints them and puts them back on abort or error, then
' runs the DBConnect, AdjustRecentFiles, UpdateDBSettings, InitialiseDatabaseConnection sequence.
' CheckVersion takes its mode from mblnCheckVersionType, so callers must set that field before
' calling it.
Imports System.IO
Partial Public Class frmMDIMain
    Inherits LANBEZA.frmBaseForm

#Region "Private Variables"

#End Region

    Private Sub mnuViewBookmarkItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewBookmarkItem.Click

        ' Each item's IntegerValue is the key used with gcBookmarks. The command is a toggle: a
        ' marked item is unmarked and an unmarked one is marked. A SelectedIndex of -1 means
        ' nothing is selected, so nothing changes. Any section other than these four does nothing.
        Select Case mintSelectedSection
            Case ListTypes.SongList
                If ctlSongControl.List.SelectedIndex <> -1 Then
                    If Not gcBookmarks.IsSongMarked(CType(ctlSongControl.List.Items(ctlSongControl.List.SelectedIndex), clsListItem).IntegerValue) Then
                        gcBookmarks.AddSong(CType(ctlSongControl.List.Items(ctlSongControl.List.SelectedIndex), clsListItem).IntegerValue)
                    Else
                        gcBookmarks.RemoveSong(CType(ctlSongControl.List.Items(ctlSongControl.List.SelectedIndex), clsListItem).IntegerValue)
                    End If
                    ' The song section refreshes through lstItems while the other sections use
                    ' List; each refresh runs after the bookmark change so the list shows the new
                    ' state.
                    ctlSongControl.lstItems.RefreshList("", False)
                End If
            Case ListTypes.MeetingList
                If ctlMeetingControl.List.SelectedIndex <> -1 Then
                    If Not gcBookmarks.IsMeetingMarked(CType(ctlMeetingControl.List.Items(ctlMeetingControl.List.SelectedIndex), clsListItem).IntegerValue) Then
                        gcBookmarks.AddMeeting(CType(ctlMeetingControl.List.Items(ctlMeetingControl.List.SelectedIndex), clsListItem).IntegerValue)
                    Else
                        gcBookmarks.RemoveMeeting(CType(ctlMeetingControl.List.Items(ctlMeetingControl.List.SelectedIndex), clsListItem).IntegerValue)
                    End If
                    ctlMeetingControl.List.RefreshList("", False)
                End If
            Case ListTypes.ContactList
                If ctlContactControl.List.SelectedIndex <> -1 Then
                    If Not gcBookmarks.IsContactMarked(CType(ctlContactControl.List.Items(ctlContactControl.List.SelectedIndex), clsListItem).IntegerValue) Then
                        gcBookmarks.AddContact(CType(ctlContactControl.List.Items(ctlContactControl.List.SelectedIndex), clsListItem).IntegerValue)
                    Else
                        gcBookmarks.RemoveContact(CType(ctlContactControl.List.Items(ctlContactControl.List.SelectedIndex), clsListItem).IntegerValue)
                    End If
                    ctlContactControl.List.RefreshList("", False)
                End If
            Case ListTypes.ResourceList
                If ctlResourceControl.List.SelectedIndex <> -1 Then
                    If Not gcBookmarks.IsResourceMarked(CType(ctlResourceControl.List.Items(ctlResourceControl.List.SelectedIndex), clsListItem).IntegerValue) Then
                        gcBookmarks.AddResource(CType(ctlResourceControl.List.Items(ctlResourceControl.List.SelectedIndex), clsListItem).IntegerValue)
                    Else
                        gcBookmarks.RemoveResource(CType(ctlResourceControl.List.Items(ctlResourceControl.List.SelectedIndex), clsListItem).IntegerValue)
                    End If
                    ctlResourceControl.List.RefreshList("", False)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Clicks the section control's own bookmark button, so this menu item does exactly what that
    ''' button does.
    ''' </summary>
    Private Sub mnuViewBookmarkShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewBookmarkShow.Click
        Select Case mintSelectedSection
            Case ListTypes.SongList
                ctlSongControl.BookmarkButton.PerformClick()
            Case ListTypes.MeetingList
                ctlMeetingControl.BookmarkButton.PerformClick()
            Case ListTypes.ContactList
                ctlContactControl.BookmarkButton.PerformClick()
            Case ListTypes.ResourceList
                ctlResourceControl.BookmarkButton.PerformClick()
        End Select

    End Sub

    ''' <summary>
    ''' Each item in the list is flipped on its own; items are not all set to one state. For
    ''' example, if A is marked and B and C are not, afterwards A is unmarked and B and C are
    ''' marked. On an empty list the loop (0 To -1) does not run, but the refresh still happens.
    ''' </summary>
    Private Sub mnuViewBookmarkToggleAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewBookmarkToggleAll.Click
        Dim intCount As Integer

        Select Case mintSelectedSection
            Case ListTypes.SongList
                For intCount = 0 To ctlSongControl.List.Items.Count - 1
                    If gcBookmarks.IsSongMarked(CType(ctlSongControl.List.Items(intCount), clsListItem).IntegerValue) Then
                        gcBookmarks.RemoveSong(CType(ctlSongControl.List.Items(intCount), clsListItem).IntegerValue)
                    Else
                        gcBookmarks.AddSong(CType(ctlSongControl.List.Items(intCount), clsListItem).IntegerValue)
                    End If
                Next intCount
                ctlSongControl.lstItems.RefreshList("", False)

            Case ListTypes.MeetingList
                For intCount = 0 To ctlMeetingControl.List.Items.Count - 1
                    If gcBookmarks.IsMeetingMarked(CType(ctlMeetingControl.List.Items(intCount), clsListItem).IntegerValue) Then
                        gcBookmarks.RemoveMeeting(CType(ctlMeetingControl.List.Items(intCount), clsListItem).IntegerValue)
                    Else
                        gcBookmarks.AddMeeting(CType(ctlMeetingControl.List.Items(intCount), clsListItem).IntegerValue)
                    End If
                Next intCount
                ctlMeetingControl.List.RefreshList("", False)

            Case ListTypes.ContactList
                For intCount = 0 To ctlContactControl.List.Items.Count - 1
                    If gcBookmarks.IsContactMarked(CType(ctlContactControl.List.Items(intCount), clsListItem).IntegerValue) Then
                        gcBookmarks.RemoveContact(CType(ctlContactControl.List.Items(intCount), clsListItem).IntegerValue)
                    Else
                        gcBookmarks.AddContact(CType(ctlContactControl.List.Items(intCount), clsListItem).IntegerValue)
                    End If
                Next intCount
                ctlContactControl.List.RefreshList("", False)

            Case ListTypes.ResourceList
                For intCount = 0 To ctlResourceControl.List.Items.Count - 1
                    If gcBookmarks.IsResourceMarked(CType(ctlResourceControl.List.Items(intCount), clsListItem).IntegerValue) Then
                        gcBookmarks.RemoveResource(CType(ctlResourceControl.List.Items(intCount), clsListItem).IntegerValue)
                    Else
                        gcBookmarks.AddResource(CType(ctlResourceControl.List.Items(intCount), clsListItem).IntegerValue)
                    End If
                Next intCount
                ctlResourceControl.List.RefreshList("", False)

        End Select
    End Sub

    ''' <summary>
    ''' An empty notes file is created first when it does not exist, so Process.Start always has a
    ''' document to open with its associated program.
    ''' </summary>
    Private Sub mnuFileNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileNotes.Click
        If Not System.IO.File.Exists(Path.Combine(gstrUserDocPath, "LANBEZANotes.txt")) Then
            System.IO.File.WriteAllText(Path.Combine(gstrUserDocPath, "LANBEZANotes.txt"), "")
        End If
        System.Diagnostics.Process.Start(Path.Combine(gstrUserDocPath, "LANBEZANotes.txt"))
    End Sub

    ''' <summary>
    ''' Asks for a new database path and switches the application to it. The previous path and name
    ''' are put back if creation is aborted or throws.
    ''' </summary>
    Private Sub mnuFileCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileCreate.Click
        Dim strNewDBPath As String
        Dim ofdNewDB As New SaveFileDialog

        ofdNewDB.Title = "Create Database File"
        ofdNewDB.AutoUpgradeEnabled = True
        ofdNewDB.Filter = "All Files (*.*)|*.*|LANBEZA Database Files (*.db)|*.db"
        ofdNewDB.DefaultExt = ".db"
        ofdNewDB.CheckPathExists = True
        ofdNewDB.OverwritePrompt = True
        ' FilterIndex starts at 1, so 2 selects the "*.db" entry of the filter above.
        ofdNewDB.FilterIndex = 2

        If ofdNewDB.ShowDialog() = DialogResult.OK Then
            If Not ofdNewDB.FileName = "" Then
                strNewDBPath = ofdNewDB.FileName
                ' The current path and name are kept so they can be restored if creation is
                ' aborted or fails.
                Dim strCurDBPath As String = gstrDBPath
                Dim strCurFilename As String = gstrDBName
                Try
                    ' Bookmarks are saved and DBConnect(False) and AdjustRecentFiles run while the
                    ' globals still name the old database, before they are repointed.
                    gcBookmarks.SaveBookmarks()
                    DBConnect(False)
                    AdjustRecentFiles()
                    ' The globals are set to the new file before the creation dialog opens, and
                    ' the dialog is also given the full path through Filename.
                    gstrDBPath = Path.GetDirectoryName(strNewDBPath)
                    gstrDBName = Path.GetFileName(strNewDBPath)
                    frmCreateDBControl.Filename = Path.Combine(gstrDBPath, gstrDBName)

                    ' Abort means creation did not finish: the partly created file is deleted,
                    ' with any error ignored, and the old path and name are restored.
                    If frmCreateDBControl.ShowDialog() = DialogResult.Abort Then
                        Try
                            DBConnect(False)
                            IO.File.Delete(Path.Combine(gstrDBPath, gstrDBName))
                        Catch
                        End Try
                        gstrDBPath = strCurDBPath
                        gstrDBName = strCurFilename
                    Else
                        ' On success the user is offered the sample songs, which need an Internet
                        ' connection.
                        If MessageBox.Show("Successfully created new database """ & gstrDBName & """." & Environment.NewLine & Environment.NewLine & "Would you like to install the sample list of songs? (A connection to the Internet will be required)", "DB creation successful", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                            InstallSampleSongs()
                        End If
                    End If

                    frmCreateDBControl = Nothing
                    ' Runs after both abort and success. After an abort the globals already hold
                    ' the previous database, so this reconnects to it; after success it opens the
                    ' new one.
                    DBConnect(False)
                    AdjustRecentFiles()
                    UpdateDBSettings()
                    InitialiseDatabaseConnection()
                Catch ex As Exception
                    ' On any error the previous database is restored and the same reconnect
                    ' sequence is tried again. Errors in that retry are swallowed, so a second
                    ' failure does not escape the handler.
                    MessageBox.Show("An error occurred while creating the database." & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    gstrDBPath = strCurDBPath
                    gstrDBName = strCurFilename
                    Try
                        DBConnect(False)
                        AdjustRecentFiles()
                        UpdateDBSettings()
                        InitialiseDatabaseConnection()
                    Catch
                    End Try
                End Try


            End If
        End If

        ' The save dialog is disposed on every path, because the Try above catches all errors.
        ofdNewDB.Dispose()
        ofdNewDB = Nothing
    End Sub

    Private Sub mnuFileExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExport.Click
        Using theform As New frmExport
            ' The export dialog is given the current section so it acts on the list the user is
            ' viewing.
            theform.Section = mintSelectedSection
            theform.ShowDialog()
        End Using

    End Sub

    Private Sub mnuFileReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileReports.Click
        Using theform As New frmReports
            theform.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Copies the chosen files into INIFile.ImagePath under their original names and then reloads
    ''' the background thumbnails.
    ''' </summary>
    Private Sub mnuOverheadsCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOverheadsCopy.Click
        Dim ofd As New OpenFileDialog
        Dim curFile As String = ""
        Dim lngCount As Integer

        ofd.Title = "Select Files To Copy"
        ofd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        ofd.AutoUpgradeEnabled = True
        ofd.Multiselect = True
        ofd.Filter = "Image Files (*.jpg;*.jpeg;*.bmp;*.png;*.gif)|*.jpg;*.bmp;*.png;*.gif;*.jpeg|All Files (*.*)|*.*"

        If ofd.ShowDialog(Me) = DialogResult.OK Then
            Try
                For Each strFileName As String In ofd.FileNames
                    curFile = strFileName
                    ' File.Copy is called without overwrite, so a file with the same name already
                    ' in the image folder throws. The loop then stops: files copied before it
                    ' stay, thumbnails are not reloaded, and curFile names the file that failed.
                    IO.File.Copy(strFileName, Path.Combine(INIFile.ImagePath, Path.GetFileName(strFileName)))
                    lngCount += 1
                Next
                PreloadBackgroundThumbnails()
                ' lngCount only chooses singular or plural. With one file the message reads "The
                ' file was copied successfully".
                MessageBox.Show("The " & IIf(lngCount = 1, "file was ", "files were ").ToString & "copied successfully", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("An error occured while attempting to copy the file """ & Path.GetFileName(curFile) & """" & Environment.NewLine & ex.Message, "File Copy Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End If
        ofd.Dispose()
    End Sub

    Private Sub mnuOverheadsOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOverheadsOptions.Click
        Using theform As New frmOverheadOptions
            theform.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' When the references dialog reports a change, the open song is reloaded from the database and
    ''' only its CCLI number box is updated.
    ''' </summary>
    Private Sub mnuCCLIUpdateReferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCCLIUpdateReferences.Click
        Dim frmReferences As New frmCCLIReferences
        Dim blnDirty As Boolean
        Dim sar As clsSong
        Try
            frmReferences.ShowDialog()

            If frmReferences.UpdateMain Then
                ' SaveRequired is read before the text box is set and written back afterwards, so
                ' setting the box from code does not mark the song as edited by the user.
                blnDirty = mfrmSong.SongControls.SaveRequired
                sar = New clsSong
                sar.LoadRecord(mfrmSong.SongID)
                mfrmSong.txtCCLI.Text = sar.CCLINumber.ToString
                sar = Nothing
                mfrmSong.SongControls.SaveRequired = blnDirty
            End If
        Finally
            ' Finally disposes the dialog even if reloading the song throws.
            If Not frmReferences Is Nothing Then
                frmReferences.Dispose()
            End If
        End Try
    End Sub

    Private Sub mnuCCLIDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCCLIDownload.Click
        Using theform As New frmCCLIDownload
            theform.ShowDialog()
            If theform.UpdateMain Then
                ' The song list is reloaded only when the download dialog reports that it changed
                ' data.
                ctlSongControl.List.LoadData()
            End If
        End Using
    End Sub

    Private Sub mnuCCLIOpenWebPortal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCCLIOpenWebPortal.Click
        ' Opens the public web page in the default browser.
        System.Diagnostics.Process.Start("http://songselect.ccli.com/")
    End Sub

    Private Sub mnuCCLIOpenSongSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCCLIOpenSongSearch.Click
        System.Diagnostics.Process.Start("http://search.ccli.com")
    End Sub

    ''' <summary>
    ''' Same pattern as the references handler, but it copies the five usage counters and the
    ''' reported flag from the reloaded song into the open song form.
    ''' </summary>
    Private Sub mnuCCLIUpdateUsage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCCLIUpdateUsage.Click
        Dim frmReferences As New LANBEZA.frmCCLIUpdate
        Dim blnDirty As Boolean
        Dim sar As clsSong
        Try
            frmReferences.ShowDialog()

            If frmReferences.UpdateMain Then
                ' The save flag is kept across these assignments so that refreshing the counters
                ' does not count as an unsaved edit.
                blnDirty = mfrmSong.SongControls.SaveRequired
                sar = New clsSong
                sar.LoadRecord(mfrmSong.SongID)
                mfrmSong.udPrint.Value = sar.CCLIPrint
                mfrmSong.udDigital.Value = sar.CCLIDigital
                mfrmSong.udRecord.Value = sar.CCLIRecord
                mfrmSong.udTranslation.Value = sar.CCLITranslation
                mfrmSong.udMusic.Value = sar.CCLIMusic
                mfrmSong.chkCCLIReported.Checked = sar.CCLIReported
                sar = Nothing
                mfrmSong.SongControls.SaveRequired = blnDirty
            End If
        Finally
            If Not frmReferences Is Nothing Then
                frmReferences.Dispose()
            End If
        End Try
    End Sub

    Private Sub mnuViewSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewSearch.Click
        Select Case mintSelectedSection
            Case ListTypes.SongList
                ' The first use opens the section's search bar through its button. Once the bar is
                ' visible, the box is focused and its text selected so typing replaces the
                ' previous query.
                If Not ctlSongControl.SearchBarVisible Then
                    ctlSongControl.SearchButton.PerformClick()
                Else
                    ctlSongControl.SearchBox.Focus()
                    ctlSongControl.SearchBox.SelectAll()
                End If
            Case ListTypes.MeetingList
                If Not ctlMeetingControl.SearchBarVisible Then
                    ctlMeetingControl.SearchButton.PerformClick()
                Else
                    ctlMeetingControl.SearchBox.Focus()
                    ctlMeetingControl.SearchBox.SelectAll()
                End If
            Case ListTypes.ContactList
                If Not ctlContactControl.SearchBarVisible Then
                    ctlContactControl.SearchButton.PerformClick()
                Else
                    ctlContactControl.SearchBox.Focus()
                    ctlContactControl.SearchBox.SelectAll()
                End If
            Case ListTypes.ResourceList
                If Not ctlResourceControl.SearchBarVisible Then
                    ctlResourceControl.SearchButton.PerformClick()
                Else
                    ctlResourceControl.SearchBox.Focus()
                    ctlResourceControl.SearchBox.SelectAll()
                End If
        End Select
    End Sub

    Private Sub mnuViewSearchAdv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewSearchAdv.Click
        Select Case mintSelectedSection
            Case ListTypes.SongList
                ' Clicks the section control's advanced search button, so the menu and the button
                ' behave the same.
                ctlSongControl.AdvancedSearchButton.PerformClick()
            Case ListTypes.MeetingList
                ctlMeetingControl.AdvancedSearchButton.PerformClick()
            Case ListTypes.ContactList
                ctlContactControl.AdvancedSearchButton.PerformClick()
            Case ListTypes.ResourceList
                ctlResourceControl.AdvancedSearchButton.PerformClick()
        End Select
    End Sub

    Private Sub mnuOverheadsDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOverheadsDisplay.Click
        ' Any overhead display opened earlier from here is closed and disposed first, so this
        ' handler never leaves two instances and each one starts fresh.
        If Not mfrmOHD Is Nothing Then
            mfrmOHD.Close()
            mfrmOHD.Dispose()
            mfrmOHD = Nothing
        End If
        mfrmOHD = New frmOverheadDisplay

        mfrmOHD.Show()
        mfrmOHD.BringToFront()
    End Sub


    Private Sub mnuHelpUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpUpdates.Click
        ' False puts CheckVersion in interactive mode: status text and every result message are
        ' shown.
        mblnCheckVersionType = False
        CheckVersion()
    End Sub

    ''' <summary>
    ''' Downloads the latest version string, compares it with the installed version and offers to
    ''' install or download. Background mode (mblnCheckVersionType True) stays silent except where
    ''' noted below.
    ''' </summary>
    Private Sub CheckVersion()
        Dim dlgResult As DialogResult
        Dim strWebVersion As String
        Dim strCurStatus As String
        ' The mode is copied once at the start, so a change to the field during the check does not
        ' affect this run.
        Dim blnBackground As Boolean = mblnCheckVersionType
        strCurStatus = lblStatus.Text
        If Not blnBackground Then
            lblStatus.Text = "Checking for updates..."
            sbrStatus.Refresh()
        End If
        Try
            Dim s As String

            Using WC As New System.Net.WebClient
                s = WC.DownloadString("http://www.product-updates.example/updates/version.txt")
            End Using
            strWebVersion = s.Trim()

            ' The check date is recorded as soon as the download succeeds, before any comparison,
            ' so it is updated even when no new version is found.
            INIFile.LastCheckDate = Date.Now

            ' The comparison is plain string equality, so any difference from the installed
            ' version, not only a higher number, counts as a new version.
            If strWebVersion = Application.ProductVersion.ToString Then
                INIFile.DownloadedVersion = ""
                mnuHelpInstallNewVersion.Visible = False
                If Not blnBackground Then
                    MessageBox.Show("The latest version of the program is installed", "Up to date", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            If strWebVersion <> Application.ProductVersion.ToString Then
                ' A version that was already downloaded is offered for install in both modes.
                ' Choosing Yes leaves through Exit Sub, so the status text is not restored on that
                ' path.
                If strWebVersion = INIFile.DownloadedVersion Then
                    'same version has been previously downloaded
                    If MessageBox.Show("An new version of Church Music Organiser (v" & INIFile.DownloadedVersion & ") has been downloaded. Do you want to install this version now?" & Environment.NewLine & Environment.NewLine & _
                                        "If you choose Yes to install now, the application will close." & Environment.NewLine & _
                                        "If you choose No, you can always run the install package from the 'Help>Install New Version...' menu", "Install New Version", MessageBoxButtons.YesNo, _
                                        MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                        mnuHelpInstallNewVersion.PerformClick()
                        Exit Sub
                    End If
                Else
                    'not previously downloaded
                    If Not blnBackground Then
                        dlgResult = MessageBox.Show("The installed version is " & Application.ProductVersion.ToString & Environment.NewLine & _
                                        "The latest version available for download is " & strWebVersion & Environment.NewLine & Environment.NewLine & _
                                        "Would you like to download the new version?", "New version available", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    Else
                        ' In background mode each new version is announced only once. With
                        ' installed 1.2, online 1.3 and INIFile.CheckVersion already 1.3, nothing
                        ' is shown. When no box is shown, dlgResult keeps its default of None, so
                        ' no download starts.
                        If strWebVersion <> INIFile.CheckVersion Then
                            dlgResult = MessageBox.Show("A new version of Church Music Organiser is available." & Environment.NewLine & Environment.NewLine & _
                                                        "The installed version is " & Application.ProductVersion.ToString & Environment.NewLine & _
                                                        "The latest version available for download is " & strWebVersion & Environment.NewLine & Environment.NewLine & _
                                                        "Would you like to download the new version?", "New version available", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        End If
                    End If
                    ' The announced version is recorded every time, so the next background check
                    ' stays silent for the same version.
                    INIFile.CheckVersion = strWebVersion
                    If dlgResult = DialogResult.Yes Then
                        Using frmUpdate As New frmLANBEZAUpdate
                            dlgResult = frmUpdate.ShowDialog()
                        End Using
                        ' OK from the update dialog closes the main window. No makes the Install
                        ' New Version menu item visible so the package can be run later.
                        If dlgResult = DialogResult.OK Then
                            Me.Close()
                        End If
                        If dlgResult = DialogResult.No Then
                            mnuHelpInstallNewVersion.Visible = True
                        End If
                    End If
                End If
            End If
        Catch
            ' Any failure is caught, whether from the download or a later step. Only interactive
            ' mode reports it.
            If Not blnBackground Then
                MessageBox.Show("An error occurred while trying to look for updates. Make sure your Internet connection is active and try again.", "Network Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try

        If Not blnBackground Then
            lblStatus.Text = strCurStatus
        End If

    End Sub

    ''' <summary>
    ''' Runs the VACUUM statement on the open database and reports the file size before and after.
    ''' </summary>
    Private Sub mnuAdminCompact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdminCompact.Click
        Dim strCurStatus As String
        Dim flInfo As IO.FileInfo
        Dim strStatus As String
        strCurStatus = lblStatus.Text
        If MessageBox.Show("This function will compact the database, reducing the amount of space it takes up and improving performance. The process may take some time to complete. Are you sure you want to continue? ", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            lblStatus.Text = "Compacting..."
            sbrStatus.Refresh()
            Cursor.Current = Cursors.WaitCursor
            ' DoEvents lets the status text and wait cursor paint before the long statement blocks
            ' the UI thread.
            Application.DoEvents()

            flInfo = New IO.FileInfo(Path.Combine(gstrDBPath, gstrDBName))
            ' Sizes are bytes divided by 1000. For example, 2,048,000 bytes shows as "2048 k".
            strStatus = Environment.NewLine & "Size before: " & CStr(flInfo.Length / 1000.0) & " k" & Environment.NewLine
            ' DBExecute returning 0 is treated as failure.
            If DBExecute("VACUUM") = 0 Then
                'error occurred
                MessageBox.Show("An error occurred during the compaction process.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                ' A new FileInfo is created to read the file length after compaction.
                flInfo = New IO.FileInfo(Path.Combine(gstrDBPath, gstrDBName))
                strStatus = strStatus & "Size after: " & CStr(flInfo.Length / 1000.0) & " k"
                MessageBox.Show("The database was successfully compacted." & strStatus, "Compaction successful", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Cursor.Current = Cursors.Default
            lblStatus.Text = strCurStatus
            sbrStatus.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' The four popup menus follow the form's font, and the meeting item panel is laid out again
    ''' for the new size.
    ''' </summary>
    Private Sub frmMDIMain_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FontChanged
        mnuSongPopup.Font = Me.Font
        mnuContactPopup.Font = Me.Font
        mnuMediaPopup.Font = Me.Font
        mnuMeetingPopup.Font = Me.Font
        ' 8.25 is the standard Windows Forms font size. At that size or smaller the input controls
        ' start at x = 69 and the title heights are left unchanged.
        If Me.Font.Size <= 8.25 Then
            cboItemType.Left = 69
            cboCustomMessages.Left = 69
            cboCustomMessages.Width = cmdAddItem.Left - cboCustomMessages.Left - 3
            txtItem.Left = 69
            txtItem.Width = cmdAddItem.Left - txtItem.Left - 3
        Else
            ' Larger fonts size the titles from INIFile.FontSize, not from Me.Font. For example,
            ' FontSize 10 gives heights of 21 and 19 for the item and meeting titles, so
            ' cboItemType.Top becomes 21.
            lblItemTitle.Height = CInt(INIFile.FontSize) + 11
            lblMeetingTitle1.Height = CInt(INIFile.FontSize) + 9
            lblTeamTitle.Height = CInt(INIFile.FontSize) + 11
            lblMeetingTitle2.Height = CInt(INIFile.FontSize) + 9
            cboItemType.Top = lblMeetingTitle1.Height + 2
            lblInfo34.Top = cboItemType.Top + 2
            lstMeetingTeam.Top = lblMeetingTitle2.Top + lblMeetingTitle2.Height + 2
            ' The team list and its toolbar fill the rest of Panel2 below both titles, less an
            ' 8-pixel margin.
            lstMeetingTeam.Height = SplitContainer3.Panel2.Height - (lblTeamTitle.Height + lblMeetingTitle2.Height + 8)
            tbrMeetingTeam.Top = lblMeetingTitle2.Top + lblMeetingTitle2.Height + 2
            tbrMeetingTeam.Height = SplitContainer3.Panel2.Height - (lblTeamTitle.Height + lblMeetingTitle2.Height + 8)
            cboItemType.SendToBack()
            cboItemType.Left = 89
            cboCustomMessages.Left = 89
            ' The inputs move right to x = 89, and each width is set to end 3 pixels before
            ' cmdAddItem.
            cboCustomMessages.Width = cmdAddItem.Left - cboCustomMessages.Left - 3
            txtItem.Left = 89
            txtItem.Width = cmdAddItem.Left - txtItem.Left - 3
        End If
        ' In both branches the text row sits 1 pixel below the type combo. For example, with a
        ' combo at Top 21 and Height 21, the row is at 43, and the panel height becomes 43 plus
        ' the text box height plus 3.
        txtItem.Top = cboItemType.Top + cboItemType.Height + 1
        cboCustomMessages.Top = cboItemType.Top + cboItemType.Height + 1
        cmdAddItem.Top = cboItemType.Top + cboItemType.Height + 1
        lblInfo35.Top = txtItem.Top + 3
        pnlMeetingNewItems.Height = txtItem.Top + txtItem.Height + 3
    End Sub
End Class
