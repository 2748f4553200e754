' Populates the main form's context menus from records loaded by id, handles their clicks, manages
' attachment actions, supports in-place editing of meeting item text, switches between the song,
' meeting, contact and resource lists, shortens meeting title labels and rebuilds grouping menus.
' Each Set…Popup method must run before its popup is shown, because it writes record ids and
' references into menu item Tags that the click handlers later read. SetSongPopupID stores the
' lyric-editing flag that the lyrics click reads. AlignListPanels records the active list in
' mintSelectedSection, and UpdateItemGroupMenus and mnuAddGroup_Click both read it.
#Region "Imports statements"

Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Configuration
Imports System.Text.RegularExpressions
Imports System.Data.SQLite
Imports Ionic.Zip
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering
Imports MigraDoc.RtfRendering

#End Region

Partial Public Class frmMDIMain
    Inherits frmBaseForm

#Region "Popup Menu Creation and Handling"

#Region "Setting Creation and Management"

    ''' <summary>
    ''' An id of 0 hides every detail entry and exits. Otherwise all entries are made visible first,
    ''' and any entry whose value turns out to be empty is hidden again below, so nothing carries
    ''' over from an earlier meeting.
    ''' </summary>
    Public Sub SetMeetingPopupID(ByVal plngMeetingID As Integer)
        Dim mtg As New clsMeeting
        If plngMeetingID = 0 Then
            mnuMeetingPopupType.Visible = False
            mnuMeetingPopupDate.Visible = False
            mnuMeetingPopupDescription.Visible = False
            mnuMeetingPopupTheme.Visible = False
            mnuMeetingPopupBibleRef.Visible = False
            mnuMeetingPopupSep1.Visible = False
            mnuMeetingPopupItems.Visible = False
            mnuMeetingPopupTeam.Visible = False
            Exit Sub
        End If
        mnuMeetingPopupType.Visible = True
        mnuMeetingPopupDate.Visible = True
        mnuMeetingPopupDescription.Visible = True
        mnuMeetingPopupTheme.Visible = True
        mnuMeetingPopupBibleRef.Visible = True
        mnuMeetingPopupSep1.Visible = True
        mnuMeetingPopupItems.Visible = True
        mnuMeetingPopupTeam.Visible = True

        ' The popup is reused across meetings, so its two submenus are emptied before refilling;
        ' without this, entries from earlier meetings would pile up.
        mnuMeetingPopupItems.DropDownItems.Clear()
        mnuMeetingPopupTeam.DropDownItems.Clear()

        mtg.LoadRecord(plngMeetingID)
        mnuMeetingPopupType.Text = MeetingTypeDescription(mtg.MeetingTypeID)
        mnuMeetingPopupDate.Text = "Date: " & mtg.MeetingDate.ToString(gsDateFormat)
        If mtg.Description <> "" Then
            mnuMeetingPopupDescription.Text = "Description: " & mtg.Description
        Else
            mnuMeetingPopupDescription.Visible = False
        End If
        If mtg.Theme <> "" Then
            mnuMeetingPopupTheme.Text = "Theme: " & mtg.Theme
        Else
            mnuMeetingPopupTheme.Visible = False
        End If
        If mtg.BibleReference <> "" Then
            mnuMeetingPopupBibleRef.Text = "Bible Ref: " & mtg.BibleReference
            ' Text carries a display prefix, so the Tag keeps the bare reference for the shared
            ' Bible reference click handler.
            mnuMeetingPopupBibleRef.Tag = mtg.BibleReference
        Else
            mnuMeetingPopupBibleRef.Visible = False
        End If

        If mtg.MeetingItems.Count > 0 Then
            For Each itm In mtg.MeetingItems
                Dim mnuItem As New ToolStripMenuItem
                ' A type 1 item with a song id shows the title from the loaded song record; every
                ' other item shows its own description.
                If itm.TypeID = 1 And itm.SongID <> 0 Then
                    Dim s As New clsSong
                    s.LoadRecord(itm.SongID)
                    mnuItem.Text = "Song: " & s.Title
                Else
                    mnuItem.Text = itm.Description
                End If
                ' Vertical spacing of each generated entry comes from the INIFile padding setting,
                ' the same as for the other dynamic menus here.
                mnuItem.Margin = New System.Windows.Forms.Padding(0, INIFile.ToolStripPadding, 0, INIFile.ToolStripPadding)
                mnuMeetingPopupItems.DropDownItems.Add(mnuItem)
            Next
        Else
            mnuMeetingPopupItems.Visible = False
        End If
        If mtg.MeetingTeam.Count > 0 Then
            For Each tm In mtg.MeetingTeam
                Dim mnuItem As New ToolStripMenuItem
                mnuItem.Text = tm.ContactName & " (" & tm.Role & ")"
                mnuItem.Margin = New System.Windows.Forms.Padding(0, INIFile.ToolStripPadding, 0, INIFile.ToolStripPadding)
                mnuMeetingPopupTeam.DropDownItems.Add(mnuItem)
            Next
        Else
            mnuMeetingPopupTeam.Visible = False
        End If
        ' The separator only divides the detail lines from the two submenus, so it is hidden when
        ' both submenus are hidden.
        If mtg.MeetingItems.Count = 0 And mtg.MeetingTeam.Count = 0 Then
            mnuMeetingPopupSep1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' An id of 0 hides the detail entries and ToolStripMenuItem7, then exits. Otherwise the
    ''' overhead entry starts hidden and is shown only when the song has a nonzero overhead number.
    ''' </summary>
    Public Sub SetSongPopupID(ByVal plngSongID As Integer, ByVal pblnLyricEditing As Boolean, ByVal pstrSearchWords As String)
        Dim s As New clsSong
        If plngSongID = 0 Then
            mnuSongPopupSource.Visible = False
            mnuSongPopupSongNumber.Visible = False
            mnuSongPopupOverhead.Visible = False
            mnuSongPopupBibleRef.Visible = False
            mnuSongPopupUsage.Visible = False
            mnuSongPopupLyrics.Visible = False
            ToolStripMenuItem7.Visible = False
            Exit Sub
        End If
        mnuSongPopupSource.Visible = True
        mnuSongPopupSongNumber.Visible = True
        mnuSongPopupOverhead.Visible = False
        mnuSongPopupBibleRef.Visible = True
        mnuSongPopupUsage.Visible = True
        mnuSongPopupLyrics.Visible = True
        ToolStripMenuItem7.Visible = True

        s.LoadRecord(plngSongID)
        mnuSongPopupSource.Text = "Source: " & s.Source
        ' The custom format "#" prints no digit for zero, so source number 245 gives "Song #: 245"
        ' but 0 gives "Song #: " with nothing after it.
        mnuSongPopupSongNumber.Text = "Song #: " & s.SourceNumber.ToString("#")

        If s.OverheadNumber <> 0 Then
            mnuSongPopupOverhead.Text = "Overhead #: " & s.OverheadNumber.ToString("#")
            mnuSongPopupOverhead.Visible = True
        Else
            mnuSongPopupOverhead.Visible = False
        End If
        If s.BibleReference.Length <> 0 Then
            mnuSongPopupBibleRef.Text = "Bible Ref: " & s.BibleReference
            mnuSongPopupBibleRef.Visible = True
            mnuSongPopupBibleRef.Tag = s.BibleReference
        Else
            mnuSongPopupBibleRef.Visible = False
        End If
        ' Both Tags hold the song id as a string; the usage and lyrics click handlers read their
        ' song id back from these Tags.
        mnuSongPopupUsage.Tag = s.SongID.ToString
        mnuSongPopupLyrics.Tag = s.SongID.ToString

        ' The lyrics click handler reads this flag to decide whether the lyrics dialog may edit
        ' the words and whether its result is saved.
        mblnLyricEditing = pblnLyricEditing
        SearchWords = pstrSearchWords

        s = Nothing
    End Sub

    ''' <summary>
    ''' With an empty file name, the Tag and texts from the previous call are left unchanged. The
    ''' Tag packs index, full path, start and end: index 2, path "Media", file "a.mp3", start 5 and
    ''' end 0 give "2,Media\a.mp3|5|0".
    ''' </summary>
    Public Sub SetMediaPopup(ByVal pintIndex As Integer, ByVal pstrFile As String, ByVal pstrPath As String, ByVal pintStart As Integer, ByVal pintEnd As Integer)
        If pstrFile <> "" Then
            mnuMediaPopup.Tag = pintIndex.ToString & "," & Path.Combine(pstrPath, pstrFile) & "|" & pintStart.ToString & "|" & pintEnd.ToString
            ' A value of 0 means no trim at that end. IIf returns Object, so ToString is needed
            ' before concatenation.
            mnuMediaPopupStart.Text = "Start point: " & IIf(pintStart = 0, "From beginning", pintStart.ToString & " secs").ToString
            mnuMediaPopupEnd.Text = "End point: " & IIf(pintEnd = 0, "End of file", pintEnd.ToString & " secs").ToString
        End If
    End Sub

    ''' <summary>
    ''' The song and meeting Bible reference entries share this handler. The reference comes from
    ''' the sender's Tag, and the dialog opens only when Bibles are present.
    ''' </summary>
    Private Sub mnuSongPopupBibleRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSongPopupBibleRef.Click, mnuMeetingPopupBibleRef.Click

        If BiblesPresent = True And CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag IsNot Nothing Then
            Using frmBibleRef As New frmBibleReference
                frmBibleRef.BibleReference = CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag.ToString
                frmBibleRef.ShowDialog()
            End Using
        End If

    End Sub

    ''' <summary>
    ''' The Tag holds the song id as a string and is assigned to SongID by implicit conversion.
    ''' </summary>
    Private Sub mnuSongPopupUsage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSongPopupUsage.Click
        Using frm As New frmSongUsagePopup
            frm.SongID = mnuSongPopupUsage.Tag
            frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' The song is loaded again from the id in the Tag rather than reused from SetSongPopupID.
    ''' Edited words are written back only when editing was allowed and the dialog returned OK.
    ''' </summary>
    Private Sub mnuSongPopupLyrics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSongPopupLyrics.Click
        Dim s As New clsSong
        s.LoadRecord(mnuSongPopupLyrics.Tag)
        Using frm As New frmSongWordsPopup
            If mstrSearchWords <> "" Then
                frm.WordSearch = mstrSearchWords
            End If
            If mblnLyricEditing = True Then
                frm.AllowUpdate = True
            End If
            frm.Title = s.Title
            frm.Lyrics = s.Words
            Dim resp As DialogResult = frm.ShowDialog()
            If mblnLyricEditing = True And resp = System.Windows.Forms.DialogResult.OK Then
                s.Words = frm.Lyrics
                s.SaveRecord()
            End If
        End Using
        s = Nothing
    End Sub

    ''' <summary>
    ''' There is no zero-id check here; whatever record LoadRecord yields for the id supplies the
    ''' three lines. The id is kept in the email entry's Tag for the email dialog.
    ''' </summary>
    Public Sub SetContactPopupID(ByVal plngContactID As Integer)
        Dim c As New clsContact
        c.LoadRecord(plngContactID)
        mnuContactPopupPhone.Text = "Phone: " & c.Phone
        mnuContactPopupMobile.Text = "Mobile: " & c.Mobile
        mnuContactPopupEmail.Text = "Email: " & c.Email
        mnuContactPopupEmail.Tag = plngContactID
        c = Nothing
    End Sub

    ''' <summary>
    ''' The Tag holds the integer contact id set by SetContactPopupID, and the email dialog is
    ''' opened for that contact.
    ''' </summary>
    Private Sub mnuContactPopupEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuContactPopupEmail.Click
        If mnuContactPopupEmail.Tag.ToString.Length <> 0 Then
            Using frm As New frmEmail
                frm.ContactID = mnuContactPopupEmail.Tag
                frm.ShowDialog()
            End Using
        End If
    End Sub

#End Region

#Region "File Opening and Attachment Menu Events"

    ''' <summary>
    ''' The sender's Tag holds the file record id. CheckTempFolder runs before the file is written
    ''' into the temp folder.
    ''' </summary>
    Public Sub mnuAttachItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim f As New clsFile
        f.LoadRecord(CType(sender, ToolStripMenuItem).Tag, True)
        CheckTempFolder()
        ' The attachment is written under a "LANBEZA" folder in the temp path and opened with its
        ' associated program only if the write succeeded.
        If f.SaveFile(Path.Combine(Path.GetTempPath, "LANBEZA", f.Filename)) Then
            Process.Start(Path.Combine(Path.GetTempPath, "LANBEZA", f.Filename))
        End If
        f = Nothing
    End Sub

    ''' <summary>
    ''' The clicked entry is a child of an attachment entry; that parent's Text becomes the default
    ''' file name and its Tag is the file record id. After a successful save of a song attachment,
    ''' the CCLI update dialog is offered when updates are pending.
    ''' </summary>
    Public Sub mnuAttachSaveAs(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dlg As New System.Windows.Forms.SaveFileDialog
        dlg.Title = "Save File Attachment"
        dlg.CheckPathExists = True
        dlg.AutoUpgradeEnabled = True
        dlg.FileName = CType(sender, System.Windows.Forms.ToolStripMenuItem).OwnerItem.Text
        dlg.Filter = "All files (*.*)|*.*"

        If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim f As New clsFile
            f.LoadRecord(CType(sender, System.Windows.Forms.ToolStripMenuItem).OwnerItem.Tag, True)
            If f.SaveFile(dlg.FileName) = True Then
                If f.SourceIDType = "SONG" AndAlso gcUpdateCCLI.PendingUpdates = True Then
                    'can update CCLI lyrics
                    Using frm As New frmUpdateCCLI
                        frm.TextMessage = "The document has been saved successfully."
                        frm.ShowDialog()
                    End Using
                End If
            End If
            f = Nothing
        End If
        ' The dialog is not in a Using block, so it is disposed here on both the OK and the cancel
        ' path.
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' The parent entry's Tag is the record id to delete. The grandparent button's name picks which
    ''' form rebuilds its attachment menu; for example, "cmdMeetingAttach" refreshes the meeting
    ''' form. Any other name deletes the record without refreshing a menu.
    ''' </summary>
    Public Sub mnuAttachDelete(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim f As New clsFile
        f.DeleteRecord(CType(sender, System.Windows.Forms.ToolStripMenuItem).OwnerItem.Tag)
        Select Case CType(sender, System.Windows.Forms.ToolStripMenuItem).OwnerItem.OwnerItem.Name
            Case "cmdSongAttach"
                mfrmSong.PopulateSongFileAttachmentsMenu()
            Case "cmdMeetingAttach"
                mfrmMeeting.PopulateMeetingFileAttachmentsMenu()
            Case "cmdContactAttach"
                mfrmContact.PopulateContactFileAttachmentsMenu()
            Case "cmdResourceAttach"
                mfrmResource.PopulateResourceFileAttachmentsMenu()
        End Select
    End Sub
#End Region

#Region "In Place List Editing"

    ''' <summary>
    ''' Hiding the focused edit box moves focus away and raises LostFocus, which would otherwise
    ''' simulate Enter and save the text. Escape sets this flag around the hide so the edit is
    ''' discarded instead.
    ''' </summary>
    Private mblnItemEditCancelled As Boolean = False

    Private Sub txtItemEdit_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemEdit.KeyUp

        If e.KeyCode = Keys.Escape Then
            mblnItemEditCancelled = True
            txtItemEdit.Visible = False
            mblnItemEditCancelled = False
            e.Handled = True
            e.SuppressKeyPress = True
        End If

        If e.KeyCode = Keys.Enter Then

            ' Enter writes the trimmed text back to the selected meeting item and prefixes it with
            ' the item type name unless the type is unspecified. For example, if GetItemType
            ' returns "Reading" and the text is " Psalm 23 ", the result is "Reading: Psalm 23".
            Dim itm As clsListItemEnhanced = CType(lstMeetingItems.SelectedItem, clsListItemEnhanced)

            Dim strDesc As String = ""
            If itm.IntegerValue <> GetUnspecifiedItemTypeID() Then
                strDesc = GetItemType(itm.IntegerValue) & ": "
            End If

            'save any changes
            itm.DisplayText = strDesc & txtItemEdit.Text.Trim
            ' Marking the meeting as needing a save is what gets the changed text persisted later;
            ' the list item alone is only in memory.
            mfrmMeeting.MeetingControls.SaveRequired = True

            txtItemEdit.Visible = False

            ' The key is marked handled and suppressed so Enter or Escape goes no further once the
            ' edit has been consumed.
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box counts as confirming the edit unless Escape set the cancel flag. The box is
    ''' hidden on both paths.
    ''' </summary>
    Private Sub txtItemEdit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemEdit.LostFocus
        'simulate enter key
        If Not mblnItemEditCancelled Then
            txtItemEdit_KeyUp(sender, New KeyEventArgs(Keys.Enter))
        End If
        txtItemEdit.Visible = False
    End Sub

#End Region

#End Region

#Region "Menu Processing - Main Menu Items"

#Region "Move the View to the selected tab"
    ''' <summary>
    ''' This exits before changing anything while gcSongList is Nothing. Drawing is suspended around
    ''' the changes unless the form is still loading, and it is resumed at the end under the same
    ''' condition.
    ''' </summary>
    Private Sub AlignListPanels(ByVal pintOpenPanel As ListTypes)

        Dim pnlOpen As Panel = Nothing
        If gcSongList Is Nothing Then Exit Sub
        If Not mblnLoading Then DisableDrawing(Me)
        Select Case pintOpenPanel
            Case ListTypes.SongList : pnlOpen = pnlSongList
            Case ListTypes.MeetingList : pnlOpen = pnlMeetingList
            Case ListTypes.ContactList : pnlOpen = pnlContactList
            Case ListTypes.ResourceList : pnlOpen = pnlResourceList
        End Select

        pnlSongList.Visible = False
        pnlMeetingList.Visible = False
        pnlContactList.Visible = False
        pnlResourceList.Visible = False

        pnlOpen.Visible = True
        pnlOpen.Dock = DockStyle.Fill
        ' The stack view is sent to the back after the chosen panel is set to fill, which changes
        ' the z-order that WinForms uses to lay out docked controls.
        StackView1.SendToBack()

        ' Import entries are tagged with the list type they belong to, and a tag of 0 marks an
        ' entry shown for every list.
        For Each tsmi As ToolStripMenuItem In mnuFileImport.DropDownItems
            If CType(tsmi.Tag, Integer) = pintOpenPanel Or CType(tsmi.Tag, Integer) = 0 Then
                tsmi.Visible = True
            Else
                tsmi.Visible = False
            End If
        Next

        ' Each branch sets list-specific menu texts and states, shows the record count and hides
        ' the other three child forms. It then shows the matching form, setting it to Normal
        ' before Show and to Maximized after.
        Select Case pintOpenPanel
            Case ListTypes.SongList
                mnuFileDocument.Visible = True
                mnuFileDocument.Text = "Create Song Document..."
                mnuViewReset.Enabled = gcSongList.SearchActive
                mnuViewSort.Visible = True
                mnuViewBookmarkShow.Checked = ctlSongControl.BookmarkButton.Checked
                mnuFileExport.Text = "Export Songs..."
                mnuAdminGrouping.Text = "Song grouping titles..."
                lblStatus.Text = gcSongList.Records.Count & " records"
                mfrmMeeting.Hide()
                mfrmContact.Hide()
                mfrmResource.Hide()
                mfrmSong.WindowState = FormWindowState.Normal
                mfrmSong.Show()
                mfrmSong.WindowState = FormWindowState.Maximized

                ' For songs, contacts and resources, the meeting details panel and its splitter
                ' follow mblnMeetingDetailsHidden; the meeting list always shows them.
                If mblnMeetingDetailsHidden = True Then
                    Splitter2.Visible = False
                    pnlMeetingDetails.Visible = False
                End If

                If mblnMeetingDetailsHidden = False Then
                    Splitter2.Visible = True
                    pnlMeetingDetails.Visible = True
                End If

            Case ListTypes.MeetingList
                mnuFileDocument.Visible = True
                mnuFileDocument.Text = "Create Meeting Document..."
                mnuViewReset.Enabled = gcMeetingList.SearchActive
                mnuViewSort.Visible = False
                mnuViewBookmarkShow.Checked = ctlMeetingControl.BookmarkButton.Checked
                mnuFileExport.Text = "Export Meetings..."
                mnuAdminGrouping.Text = "Meeting grouping titles..."
                lblStatus.Text = gcMeetingList.Records.Count & " records"
                mfrmSong.Hide()
                mfrmContact.Hide()
                mfrmResource.Hide()
                mfrmMeeting.WindowState = FormWindowState.Normal
                mfrmMeeting.Show()
                mfrmMeeting.WindowState = FormWindowState.Maximized

                Splitter2.Visible = True
                pnlMeetingDetails.Visible = True

            Case ListTypes.ContactList
                mnuFileDocument.Visible = False
                mnuViewReset.Enabled = gcContactList.SearchActive
                mnuViewSort.Visible = True
                mnuViewBookmarkShow.Checked = ctlContactControl.BookmarkButton.Checked
                mnuFileExport.Text = "Export Contacts..."
                mnuAdminGrouping.Text = "Contact grouping titles..."
                lblStatus.Text = gcContactList.Records.Count & " records"
                mfrmSong.Hide()
                mfrmMeeting.Hide()
                mfrmResource.Hide()
                mfrmContact.WindowState = FormWindowState.Normal
                mfrmContact.Show()
                mfrmContact.WindowState = FormWindowState.Maximized

                If mblnMeetingDetailsHidden = True Then
                    Splitter2.Visible = False
                    pnlMeetingDetails.Visible = False
                End If

                If mblnMeetingDetailsHidden = False Then
                    Splitter2.Visible = True
                    pnlMeetingDetails.Visible = True
                End If

            Case ListTypes.ResourceList
                mnuFileDocument.Visible = False
                mnuViewReset.Enabled = gcResourceList.SearchActive
                mnuViewSort.Visible = True
                mnuViewBookmarkShow.Checked = ctlResourceControl.BookmarkButton.Checked
                mnuFileExport.Text = "Export Resources..."
                mnuAdminGrouping.Text = "Resource grouping titles..."
                lblStatus.Text = gcResourceList.Records.Count & " records"
                mfrmSong.Hide()
                mfrmMeeting.Hide()
                mfrmContact.Hide()
                mfrmResource.WindowState = FormWindowState.Normal
                mfrmResource.Show()
                mfrmResource.WindowState = FormWindowState.Maximized

                If mblnMeetingDetailsHidden = True Then
                    Splitter2.Visible = False
                    pnlMeetingDetails.Visible = False
                End If

                If mblnMeetingDetailsHidden = False Then
                    Splitter2.Visible = True
                    pnlMeetingDetails.Visible = True
                End If

        End Select
        ' The active section is stored here for UpdateItemGroupMenus and mnuAddGroup_Click, which
        ' read it when no section is passed.
        mintSelectedSection = pintOpenPanel
        ActivateList(pintOpenPanel)
        lblSongListHeader.Refresh()
        lblMeetingListHeader.Refresh()
        lblContactListHeader.Refresh()
        lblResourceListHeader.Refresh()

        If Not mblnLoading Then EnableDrawing(Me)

    End Sub

    ''' <summary>
    ''' All four list controls are disabled first, so exactly one is enabled afterwards for any of
    ''' the four list types, and none for any other value.
    ''' </summary>
    Private Sub ActivateList(ByVal pintList As ListTypes)
        ctlSongControl.Enabled = False
        ctlMeetingControl.Enabled = False
        ctlContactControl.Enabled = False
        ctlResourceControl.Enabled = False

        Select Case pintList
            Case ListTypes.SongList
                ctlSongControl.Enabled = True
            Case ListTypes.MeetingList
                ctlMeetingControl.Enabled = True
            Case ListTypes.ContactList
                ctlContactControl.Enabled = True
            Case ListTypes.ResourceList
                ctlResourceControl.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' lblMeetingTitle1's Tag holds the full title. If it is wider than the label minus 16 pixels,
    ''' one character at a time is dropped and an ellipsis is appended until the text fits, and both
    ''' labels get that shortened text with the full title as tooltip. For a 10-character title, the
    ''' first try is 8 characters plus the ellipsis.
    ''' </summary>
    Public Sub AdjustMeetingLabels()
        Dim g As Graphics = Nothing
        Dim intCount As Integer = 0
        Dim strNew As String = ""
        ' The Graphics object is created from the form handle to measure text and is released at
        ' the cleanup label on every exit path.
        g = Graphics.FromHwnd(Me.Handle)

        lblMeetingTitle1.Width = lblItemTitle.Width
        If lblMeetingTitle1.Tag Is Nothing Then GoTo cleanup

        If g.MeasureString(lblMeetingTitle1.Tag.ToString, lblMeetingTitle1.Font).Width > (lblMeetingTitle1.Width - 16) Then
            intCount = lblMeetingTitle1.Tag.ToString.Length - 1
            strNew = lblMeetingTitle1.Tag.ToString
            Do
                intCount -= 1
                strNew = LeftStr(lblMeetingTitle1.Tag.ToString, intCount) & ChrW(8230)
                If g.MeasureString(strNew, lblMeetingTitle1.Font).Width <= (lblMeetingTitle1.Width - 16) Then
                    lblMeetingTitle1.Text = strNew
                    lblMeetingTitle2.Text = strNew
                    ToolTip.SetToolTip(lblMeetingTitle1, lblMeetingTitle1.Tag.ToString)
                    ToolTip.SetToolTip(lblMeetingTitle2, lblMeetingTitle2.Tag.ToString)
                    GoTo cleanup
                End If
            Loop Until intCount = 0

            ' This is reached only when nothing fitted before the count hit 0, so the labels get
            ' the last candidate tried.
            lblMeetingTitle1.Text = strNew
            lblMeetingTitle2.Text = strNew
            ToolTip.SetToolTip(lblMeetingTitle1, lblMeetingTitle1.Tag.ToString)
            ToolTip.SetToolTip(lblMeetingTitle2, lblMeetingTitle2.Tag.ToString)

        Else
            ' When the title fits, each label shows its own Tag and the tooltips are cleared.
            lblMeetingTitle1.Text = IfDBNull(lblMeetingTitle1.Tag, "").ToString
            lblMeetingTitle2.Text = IfDBNull(lblMeetingTitle2.Tag, "").ToString
            ToolTip.SetToolTip(lblMeetingTitle1, "")
            ToolTip.SetToolTip(lblMeetingTitle2, "")
        End If

cleanup:
        g.Dispose()
    End Sub


#Region "Grouping Menus"

    ''' <summary>
    ''' A section of 0 means the currently selected section is used. Only songs and contacts have an
    ''' Add to Group button, so cmdAddGroup stays Nothing for meetings and resources.
    ''' </summary>
    Friend Sub UpdateItemGroupMenus(ByVal pintSection As ListTypes)

        Dim cmdLocal As ToolStripDropDownButton = Nothing
        Dim cmdAddGroup As ToolStripDropDownButton = Nothing
        Dim arr() As String = Nothing
        Dim i As Integer
        ' Checked group titles are gathered into a pipe-delimited string such as
        ' "|Hymns|Choruses|". Matching on "|" & title & "|" keeps "Hymn" from matching "Hymns"
        ' when the checks are restored.
        Dim strActive As String = "|"
        Dim intCurrentSection As ListTypes = mintSelectedSection

        If Not pintSection = 0 Then intCurrentSection = pintSection

        mblnUpdating = True
        Select Case intCurrentSection
            Case ListTypes.SongList
                cmdLocal = mfrmSong.cmdSongGrouping
                cmdAddGroup = mfrmSong.cmdSongAddGroup
                arr = GroupTitles("SONG")
            Case ListTypes.MeetingList
                cmdLocal = mfrmMeeting.cmdMeetingGrouping
                arr = GroupTitles("MEETING")
            Case ListTypes.ContactList
                cmdLocal = mfrmContact.cmdContactGrouping
                cmdAddGroup = mfrmContact.cmdContactAddGroup
                arr = GroupTitles("CONTACT")
            Case ListTypes.ResourceList
                cmdLocal = mfrmResource.cmdResourceGrouping
                arr = GroupTitles("RESOURCE")
        End Select

        'Remove separators and capture current selections
        Dim tsmi As ToolStripMenuItem
        Dim itm As Object
        ' Separators are hidden here and shown again below only when at least one non-empty group
        ' title is added.
        For Each itm In cmdLocal.DropDownItems
            If TypeOf itm Is ToolStripSeparator Then
                CType(itm, ToolStripSeparator).Visible = False
            End If
            If TypeOf itm Is ToolStripMenuItem Then
                If CType(itm, ToolStripMenuItem).Checked = True Then
                    strActive = strActive & CType(itm, ToolStripMenuItem).Text & "|"
                End If
            End If
        Next

        'Remove group from Add to Group menu
        If cmdAddGroup IsNot Nothing Then
            ' Removal runs backwards because removing while counting up would shift the remaining
            ' items and skip some. Handlers are detached before each entry is removed.
            For i = cmdAddGroup.DropDownItems.Count - 1 To 0 Step -1
                itm = cmdAddGroup.DropDownItems.Item(i)
                RemoveHandler CType(itm, ToolStripMenuItem).Click, AddressOf mnuAddGroup_Click
                cmdAddGroup.DropDownItems.Remove(CType(itm, ToolStripMenuItem))
            Next i
        End If

        'Remove group from the Grouping menu
        For i = cmdLocal.DropDownItems.Count - 1 To 0 Step -1
            If cmdLocal.DropDownItems(i).Name.ToString.Contains("GroupItem") Then
                itm = cmdLocal.DropDownItems(i)
                RemoveHandler CType(itm, ToolStripMenuItem).Click, AddressOf mnuItemGroup_Click
                cmdLocal.DropDownItems.Remove(CType(itm, ToolStripMenuItem))
            End If
        Next i

        'Add groups back to Grouping menu and Add to Group menu
        For i = 0 To arr.Length - 1
            ' Empty titles are skipped, but the index still counts, so generated names can have
            ' gaps in their numbering.
            If arr(i) <> "" Then
                'add separators
                For Each itm In cmdLocal.DropDownItems
                    If TypeOf itm Is ToolStripSeparator Then
                        CType(itm, ToolStripSeparator).Visible = True
                    End If
                Next

                tsmi = New ToolStripMenuItem(arr(i))
                ' The generated name contains "GroupItem", which is what the removal loop matches
                ' on the next rebuild. The Tag carries the section key in upper case.
                tsmi.Name = "mnu" & ChooseItem(CInt(intCurrentSection), "Song", "Meeting", "Contact", "Resource") & "GroupItem" & i.ToString
                tsmi.Tag = ChooseItem(CInt(intCurrentSection), "SONG", "MEETING", "CONTACT", "RESOURCE")
                tsmi.Visible = True
                tsmi.Margin = New System.Windows.Forms.Padding(0, INIFile.ToolStripPadding, 0, INIFile.ToolStripPadding)

                If strActive.Contains("|" & arr(i) & "|") Then
                    tsmi.Checked = True
                End If

                AddHandler tsmi.Click, AddressOf mnuItemGroup_Click
                cmdLocal.DropDownItems.Add(tsmi)

                If cmdAddGroup IsNot Nothing Then
                    tsmi = New ToolStripMenuItem(arr(i))
                    tsmi.Name = "mnu" & ChooseItem(CInt(intCurrentSection), "Song", "Meeting", "Contact", "Resource") & "AddGroup" & i.ToString
                    tsmi.Tag = ChooseItem(CInt(intCurrentSection), "SONG", "MEETING", "CONTACT", "RESOURCE")
                    tsmi.Margin = New System.Windows.Forms.Padding(0, INIFile.ToolStripPadding, 0, INIFile.ToolStripPadding)
                    tsmi.Visible = True
                    AddHandler tsmi.Click, AddressOf mnuAddGroup_Click
                    cmdAddGroup.DropDownItems.Add(tsmi)
                End If
            End If

        Next
        mblnUpdating = False
    End Sub

    ''' <summary>
    ''' The section comes from mintSelectedSection, not from the sender. Meeting and resource
    ''' sections do nothing.
    ''' </summary>
    Private Sub mnuAddGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim i As Integer
        Select Case mintSelectedSection
            Case ListTypes.SongList
                'install a new group
                If mfrmSong.SongID <> 0 Then
                    ' The default timing for type 1 is fetched once and used for songs whose own
                    ' timing is "00:00:00". For example, a song timed "00:00:00" with a default of
                    ' "00:04:00" gets "00:04:00".
                    Dim strTiming As String = GetItemTiming(1)
                    Dim slist As New clsSongList
                    ' The list is limited to the clicked group title before GetList runs, so only
                    ' that group's songs are appended to the meeting items.
                    slist.Grouping.AddGroup(DirectCast(sender, ToolStripMenuItem).Text)
                    slist.GetList()
                    Dim s As clsSong
                    Dim mi As clsListItemEnhanced

                    For i = 0 To slist.Records.Count - 1
                        s = New clsSong
                        s.LoadRecord(slist.Records(i).RecordID)
                        mi = New clsListItemEnhanced()
                        mi.Enhanced = cmdEnhanced.Checked
                        mi.Time = IIf(s.Timing <> "00:00:00", s.Timing, IIf(strTiming = "", "", strTiming)).ToString
                        ' Each song is appended to the meeting items with value "1", its song id
                        ' and a "Song: " title. Focus then returns to the song list.
                        mi.Value = "1"
                        mi.ID = s.SongID
                        mi.DisplayText = "Song: " & s.Title
                        lstMeetingItems.Items.Add(mi)
                    Next

                    s = Nothing
                    slist = Nothing
                    mi = Nothing
                    ctlSongControl.List.Focus()
                End If

            Case ListTypes.MeetingList

            Case ListTypes.ContactList
                'install a new group
                If mfrmContact.ContactID <> 0 Then
                    Dim strDesc As String
                    Dim clist As New clsContactList
                    clist.Grouping.AddGroup(DirectCast(sender, ToolStripMenuItem).Text)
                    clist.GetList()
                    Dim c As clsContact

                    For i = 0 To clist.Records.Count - 1
                        c = New clsContact
                        c.LoadRecord(clist.Records(i).RecordID)
                        strDesc = c.PreferredRole & vbTab & c.DisplayName
                        lstMeetingTeam.Items.Add(New clsListItem(strDesc, c.ContactID.ToString))
                    Next

                    c = Nothing
                    clist = Nothing
                    ctlContactControl.List.Focus()
                End If

            Case ListTypes.ResourceList

        End Select

    End Sub

#End Region

#End Region

#End Region


End Class
