' Drives the song editor's toolbar and menus: creating, saving, deleting, copying and pasting
' songs, adding them to the open meeting, CCLI usage counts, and opening helper dialogs for
' chords, backgrounds, scripture, performance history and printing. The shared state is
' mintSongID, where 0 means no stored song is loaded; SongControls.SaveRequired, which marks
' pending edits; and mcSongCopy, which holds the last copied song. SetSongToolbar works out which
' buttons are enabled from that state, and the new, save, delete and paste handlers call it after
' they change the state. The main window is reached both through MyParent and through the
' My.Forms.frmMDIMain default instance, for its song list, meeting item list and overhead display.
' Printing and starting a new song first offer to save pending edits through UpdateSongDetails, so
' the work runs on the stored record.
Partial Public Class frmSong
    Inherits LANBEZA.frmBaseForm

    ''' <summary>
    ''' Returns the MDI parent as frmMDIMain through an implicit conversion, so the form must be
    ''' hosted inside a frmMDIMain for any handler that uses MyParent.
    ''' </summary>
    Private ReadOnly Property MyParent As frmMDIMain
        Get
            Return Me.MdiParent
        End Get
    End Property

    ''' <summary>
    ''' A collapsed panel is exactly its header label's height plus 3 pixels, and any other height
    ''' counts as expanded. For example, a 13-pixel label gives a collapsed height of 16. The three
    ''' properties below use the same rule for their own panels.
    ''' </summary>
    Public ReadOnly Property IsThemesExpanded() As Boolean
        Get
            Return Not (pnlSongThemes.Height = (lblThemesUsage.Height + 3))
        End Get
    End Property

    Public ReadOnly Property IsAuthorExpanded() As Boolean
        Get
            Return Not (pnlSongAuthor.Height = (lblAuthor.Height + 3))
        End Get
    End Property

    Public ReadOnly Property IsCCLIExpanded() As Boolean
        Get
            Return Not (pnlSongCCLI.Height = (lblCCLIHeader.Height + 3))
        End Get
    End Property

    Public ReadOnly Property IsSourceExpanded() As Boolean
        Get
            Return Not (pnlSongSource.Height = (lblSourceReference.Height + 3))
        End Get
    End Property

    Public Sub UpdateSourceList()

    End Sub

    ''' <summary>
    ''' Wraps mintSongID. A value of 0 means the form holds a new song or no song at all, and most
    ''' handlers in this file do nothing in that case.
    ''' </summary>
    Public Property SongID() As Integer
        Get
            Return mintSongID
        End Get
        Set(ByVal Value As Integer)
            mintSongID = Value
        End Set
    End Property

    ''' <summary>
    ''' Forwards to the main window, which owns the meeting details panel.
    ''' </summary>
    Private Sub ShowHideMeetingDetails(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblHideMeetingDetails.Click

        MyParent.ShowHideMeetingDetails()

    End Sub
    ''' <summary>
    ''' Only enables controls and never disables them, apart from the print items and the three
    ''' meeting-add buttons. Anything turned on while a song was loaded keeps its state when
    ''' mintSongID is 0. The bookmark check is cleared first and set again only if the current song
    ''' is bookmarked.
    ''' </summary>
    Public Sub SetSongToolbar()

        cmdSongNew.Enabled = True
        cmdSongBookmark.Checked = False


        If mintSongID <> 0 Then 'song item has been selected

            cmdSongSave.Enabled = True
            cmdSongDelete.Enabled = True

            ' Display, spell check and lyric printing need lyrics. When the lyrics are empty, only
            ' the lyric print item is turned back off.
            If rtfWords.Text.Length > 0 Then

                cmdSongDisplay.Enabled = True
                cmdSongSpellCheck.Enabled = True
                mnuSongPrintLyrics.Enabled = True

            Else
                mnuSongPrintLyrics.Enabled = False
            End If

            ' Adding to a meeting needs an open meeting, meaning a nonzero MeetingID on the main
            ' window's meeting form. Add-bookmarked also needs at least one bookmarked song.
            If My.Forms.frmMDIMain.MeetingForm.MeetingID <> 0 Then

                cmdSongAdd.Enabled = True

                cmdSongAddBookmarked.Enabled = gcBookmarks.SongsBookmarked

                cmdSongAddGroup.Enabled = True

            Else

                cmdSongAdd.Enabled = False
                cmdSongAddBookmarked.Enabled = False
                cmdSongAddGroup.Enabled = False

            End If

            If txtChords.Text.Length > 0 Then
                mnuSongPrintChords.Enabled = True
            Else
                mnuSongPrintChords.Enabled = False
            End If

            cmdSongBookmark.Enabled = True

            If gcBookmarks.IsSongMarked(mintSongID) Then
                cmdSongBookmark.Checked = True
            End If

            cmdSongGrouping.Enabled = True
            cmdSongCCLI.Enabled = True

            cmdSongPerformed.Enabled = True

            cmdSongAttach.Enabled = True

            cmdSongPrint.Enabled = True
            cmdSongChords.Enabled = True
            cmdSongBackgrounds.Enabled = True

        End If

        ' Copy is allowed for a stored song, and also for an unsaved song that has edits, so new
        ' unsaved text can be copied too.
        If (Not SongControls Is Nothing AndAlso SongControls.SaveRequired) OrElse mintSongID <> 0 Then
            cmdSongCopy.Enabled = True
        End If

        ' Paste becomes available once anything has been copied, and it stays available after
        ' that.
        If Not mcSongCopy Is Nothing Then
            cmdSongPaste.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Offers to save only when a stored song has pending edits. Edits to a song that was never
    ''' stored are dropped without asking.
    ''' </summary>
    Private Sub cmdSongNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSongNew.Click

        If SongControls.SaveRequired And mintSongID <> 0 Then
            If SongControls.ConfirmSave() = True Then
                UpdateSongDetails(False)
            End If
        End If

        ' Clearing the list selection keeps the list from pointing at the song that is being
        ' replaced.
        MyParent.ctlSongControl.List.SelectedIndex = -1

        SongControls.ClearControls()

        SongControls.DisableControls()

        SongControls.EnableControls()

        ErrorProvider1.Clear()

        RealignSongPanels()

        ' Reset after the controls are cleared, so the blank song starts with no pending changes.
        SongControls.SaveRequired = False

        SongControls.SaveWarningMessage = "(unsaved song)"

        ' Must be zeroed before SetSongToolbar, so the toolbar reflects the no-song state.
        mintSongID = 0

        SetSongToolbar()

        ' SetSongToolbar enables Save only for a nonzero ID, so it is turned on here by hand to
        ' let the new song be stored.
        cmdSongSave.Enabled = True

        txtTitle.Focus()

    End Sub

    Private Sub cmdSongSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSongSave.Click

        ErrorProvider1.Clear()

        ' A title is the only field checked. When it is missing, nothing is saved and the error
        ' icon marks the title box.
        If txtTitle.Text = vbNullString Then
            ErrorProvider1.SetError(txtTitle, "You must enter a song title before the song can be saved.")
            ErrorProvider1.SetIconAlignment(txtTitle, ErrorIconAlignment.MiddleLeft)
        Else
            UpdateSongDetails(False)

            SetSongToolbar()

            MyParent.ctlSongControl.List.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Runs only for a stored song, and deletes the record through clsSong.DeleteRecord. The list
    ''' and form are refreshed only when that call returns True, but focus goes back to the list
    ''' either way.
    ''' </summary>
    Private Sub cmdSongDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSongDelete.Click

        If mintSongID <> 0 Then


            Dim cSongs As New clsSong

            If cSongs.DeleteRecord(mintSongID, False) Then

                MyParent.ctlSongControl.List.RefreshList("", False)

                ' With a meeting open, entries for the deleted song are removed from the meeting
                ' items.
                If My.Forms.frmMDIMain.MeetingForm.MeetingID <> 0 Then
                    If My.Forms.frmMDIMain.SongInItems(mintSongID) Then
                        My.Forms.frmMDIMain.ClearSongInItems(mintSongID)
                    End If
                End If

                SongControls.ClearControls()

                SongControls.DisableControls()

                ' Details are shown again only if the refreshed list still has a selected entry.
                If MyParent.ctlSongControl.List.SelectedIndex >= 0 Then
                    DisplaySongDetails()
                End If

                SongControls.SaveRequired = False

                SetSongToolbar()

            End If

            MyParent.ctlSongControl.List.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Builds the snapshot from the on-screen fields, not from the database, so unsaved edits are
    ''' included. Numeric fields pass through ValInt.
    ''' </summary>
    Private Sub cmdSongCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSongCopy.Click

        ' When lyrics exist, a song-book style RTF document is also produced for the current ID
        ' before the snapshot is taken.
        If rtfWords.Text.Length <> 0 Then
            CreateRTFDocument(CreateSongDocument(New Integer() {mintSongID}, DocumentStyles.SongBook, True, INIFile.DocumentSettings, False), mintSongID, SongOverheadText(mintSongID))
        End If

        mcSongCopy = New clsSong

        mcSongCopy.Title = txtTitle.Text

        mcSongCopy.AuthorMusic = txtComposer.Text
        mcSongCopy.AuthorWords = txtWords.Text
        mcSongCopy.Arranged = txtArranged.Text
        mcSongCopy.Copyright = txtCopyright.Text
        mcSongCopy.Source = txtSource.Text
        mcSongCopy.SourceNumber = ValInt(txtSongNum.Text)
        mcSongCopy.OverheadNumber = ValInt(txtOHNum.Text)
        mcSongCopy.KeySignature = txtKey.Text
        mcSongCopy.Tempo = txtTempo.Text
        mcSongCopy.Beat = txtBeat.Text
        mcSongCopy.BibleReference = txtReference.Text
        mcSongCopy.Words = rtfWords.Text
        mcSongCopy.CCLINumber = ValInt(txtCCLI.Text)
        mcSongCopy.Themes = txtThemes.Text
        mcSongCopy.Notes = txtNotes.Text
        mcSongCopy.WebLink = txtURL.Text

        mcSongCopy.CCLIDigital = ValInt(udDigital.Value.ToString)
        mcSongCopy.CCLIPrint = ValInt(udPrint.Value.ToString)
        mcSongCopy.CCLIRecord = ValInt(udRecord.Value.ToString)
        mcSongCopy.CCLITranslation = ValInt(udTranslation.Value.ToString)
        mcSongCopy.CCLIMusic = ValInt(udMusic.Value.ToString)

        mcSongCopy.CCLIReported = CBool(IIf(chkCCLIReported.Checked, True, False))

        mcSongCopy.OHDOrder = txtOHDOrder.Text.Trim

        mcSongCopy.Timing = txtSongTiming.Text
        mcSongCopy.Chords = txtChords.Text
        mcSongCopy.Transpose = ValInt(txtTranspose.Text)

        ' Background images belong to a stored record, so they are looked up only when the song
        ' has an ID.
        If mintSongID <> 0 Then
            mcSongCopy.BackgroundImages = GetSongBackgrounds(mintSongID)
        End If

        cmdSongPaste.Enabled = True

        MessageBox.Show("Resource details copied to clipboard.", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Information)

        MyParent.ctlSongControl.List.Focus()

    End Sub

    ''' <summary>
    ''' Chooses a target by the form's state. With a stored song shown, Yes overwrites it, No saves
    ''' it and starts a new song, and Cancel aborts. With an unsaved but editable form, OK
    ''' overwrites and Cancel aborts. Otherwise a new blank song is started without asking. In both
    ''' prompts the default button is Cancel.
    ''' </summary>
    Private Sub cmdSongPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSongPaste.Click

        If Not mcSongCopy Is Nothing Then

            If mintSongID <> 0 Then

                Select Case MessageBox.Show("Pasting the sdong will overwrite whatever song details are currently being displayed." & Environment.NewLine & _
                                       Environment.NewLine & "To continue to paste and overwrite these details, click 'Yes'" & Environment.NewLine & _
                                       "To " & IIf(SongControls.SaveRequired = True, "save current changes to the displayed song then ", "").ToString & "create a new, blank song which will receive the pasted song details, click 'No'" & Environment.NewLine & _
                                       "To cancel the pasting function, click 'Cancel'", "Paste Target", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)

                    Case DialogResult.Yes
                        ' carry on with current song

                    Case DialogResult.No
                        ' Saves whether or not SaveRequired is set, then the New button's handler
                        ' clears the form to receive the paste.
                        UpdateSongDetails(False)
                        cmdSongNew.PerformClick()

                    Case DialogResult.Cancel
                        Exit Sub

                End Select

            ElseIf txtTitle.Enabled Then


                Select Case MessageBox.Show("Pasting the song will overwrite whatever song details are currently being displayed." & Environment.NewLine & _
                                            Environment.NewLine & "To continue to paste and overwrite these details, click 'OK'" & Environment.NewLine & _
                                            "To cancel the pasting function, click 'Cancel'", "Paste Target", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

                    Case DialogResult.OK
                        ' carry on with the curent song

                    Case DialogResult.Cancel
                        Exit Sub

                End Select

            Else
                cmdSongNew.PerformClick()
            End If


            txtTitle.Text = mcSongCopy.Title
            txtComposer.Text = mcSongCopy.AuthorMusic
            txtWords.Text = mcSongCopy.AuthorWords
            txtArranged.Text = mcSongCopy.Arranged
            txtCopyright.Text = mcSongCopy.Copyright
            txtSource.Text = mcSongCopy.Source
            ' The "#" format renders 0 as an empty string, so a copied number of 0 leaves the box
            ' blank and 12 shows as "12".
            txtSongNum.Text = mcSongCopy.SourceNumber.ToString("#")
            txtOHNum.Text = mcSongCopy.OverheadNumber.ToString("#")
            txtKey.Text = mcSongCopy.KeySignature
            txtTempo.Text = mcSongCopy.Tempo
            txtBeat.Text = mcSongCopy.Beat
            txtReference.Text = mcSongCopy.BibleReference
            txtCCLI.Text = mcSongCopy.CCLINumber.ToString("#")
            rtfWords.Text = mcSongCopy.Words
            ' Dates used belong to the source song, so they are cleared and not copied.
            lstDatesUsed.Items.Clear()
            txtThemes.Text = mcSongCopy.Themes
            txtURL.Text = mcSongCopy.WebLink
            txtNotes.Text = mcSongCopy.Notes
            ' Assigned a second time with plain ToString, so the CCLI box ends up showing "0" for
            ' a zero number rather than being blank.
            txtCCLI.Text = mcSongCopy.CCLINumber.ToString

            udDigital.Value = mcSongCopy.CCLIDigital
            udPrint.Value = mcSongCopy.CCLIPrint
            udRecord.Value = mcSongCopy.CCLIRecord
            udTranslation.Value = mcSongCopy.CCLITranslation
            udMusic.Value = mcSongCopy.CCLIMusic

            chkCCLIReported.CheckState = IIf(mcSongCopy.CCLIReported, CheckState.Checked, CheckState.Unchecked)

            txtOHDOrder.Text = mcSongCopy.OHDOrder

            ' An empty timing is shown as "00:00:00", which cmdSongAdd_Click treats as no timing
            ' set.
            txtSongTiming.Text = IIf(mcSongCopy.Timing = vbNullString, "00:00:00", mcSongCopy.Timing).ToString

            txtChords.Text = mcSongCopy.Chords
            ' The chords and backgrounds icons are switched only to their "present" images. An
            ' empty value leaves the current icon as it is.
            If mcSongCopy.Chords <> vbNullString Then
                cmdSongChords.Image = MyParent.imlAttach.Images(7)
            End If

            If mcSongCopy.BackgroundImages <> vbNullString Then
                cmdSongBackgrounds.Image = MyParent.imlAttach.Images(9)
            End If

            txtTranspose.Text = mcSongCopy.Transpose.ToString

            SetSongToolbar()

            MessageBox.Show("Song details pasted successfully.", "Paste", MessageBoxButtons.OK, MessageBoxIcon.Information)

            txtTitle.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Checks the lyrics and then the notes. The finish message is suppressed for the first pass,
    ''' so only one completion message appears.
    ''' </summary>
    Private Sub cmdSongSpellCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSongSpellCheck.Click

        If mintSongID <> 0 Then
            ' Skips the check only when both the lyrics and the notes are empty.
            If Not (rtfWords.Text.Length = 0 And txtNotes.Text.Length = 0) Then
                Dim SC As New clsSpellChecker
                SC.FinishMessage = False
                SC.SpellCheck(rtfWords)
                SC.FinishMessage = True
                SC.SpellCheck(txtNotes)
            End If
        End If

    End Sub

    Private Sub cmdSongDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSongDisplay.Click

        If mintSongID <> 0 Then

            ' Any open display window is closed, disposed and released, so only one overhead
            ' display is managed at a time.
            If My.Forms.frmMDIMain.OverheadDisplayForm IsNot Nothing Then
                My.Forms.frmMDIMain.OverheadDisplayForm.Close()
                My.Forms.frmMDIMain.OverheadDisplayForm.Dispose()
                My.Forms.frmMDIMain.OverheadDisplayForm = Nothing
            End If

            My.Forms.frmMDIMain.OverheadDisplayForm = New frmOverheadDisplay

            ' The song ID is set before Show, so the new window has it when it opens.
            My.Forms.frmMDIMain.OverheadDisplayForm.LoadSongID = mintSongID


            My.Forms.frmMDIMain.OverheadDisplayForm.Show()

        End If

    End Sub

    ''' <summary>
    ''' Adds the current song as a meeting item. If the song's timing is the "00:00:00" placeholder,
    ''' the default timing from GetItemTiming(1) is used instead. For example, "00:00:00" with a
    ''' default of "00:04:00" gives "00:04:00", and "00:03:30" is kept as it is.
    ''' </summary>
    Private Sub cmdSongAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSongAdd.Click

        Dim pstrTime As String

        Dim lsiItem As clsListItemEnhanced

        If mintSongID <> 0 Then

            pstrTime = modDB.GetItemTiming(1)

            lsiItem = New clsListItemEnhanced

            lsiItem.Enhanced = MyParent.cmdEnhanced.Checked

            ' An empty default leaves the time blank.
            lsiItem.Time = CStr(IIf(txtSongTiming.Text = "00:00:00", IIf(pstrTime = vbNullString, "", pstrTime), txtSongTiming.Text))

            lsiItem.DisplayText = "Song: " & txtTitle.Text
            lsiItem.ID = mintSongID
            lsiItem.Value = "1"

            MyParent.lstMeetingItems.Items.Add(lsiItem)

            ' Selects the item just added, the last one in the list.
            MyParent.lstMeetingItems.SelectedIndex = MyParent.lstMeetingItems.Items.Count - 1

            MyParent.ctlSongControl.List.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Requires a loaded song but adds every bookmarked song, not the current one. Each song is
    ''' loaded from the database, so its stored timing and title are used rather than the form's.
    ''' Unlike a single add, no new item is selected.
    ''' </summary>
    Private Sub cmdSongAddBookmarked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSongAddBookmarked.Click


        If mintSongID <> 0 Then

            Dim pstrTime As String
            Dim cSong As clsSong

            pstrTime = modDB.GetItemTiming(1)

            For intCnt As Integer = 0 To gcBookmarks.TotalSongs - 1

                cSong = New clsSong

                cSong.LoadRecord(gcBookmarks.GetSong(intCnt))

                Dim lsiItem As New clsListItemEnhanced

                lsiItem.Enhanced = MyParent.cmdEnhanced.Checked

                lsiItem.Time = CStr(IIf(cSong.Timing = "00:00:00", IIf(pstrTime = vbNullString, "", pstrTime), cSong.Timing))

                lsiItem.DisplayText = "Song: " & cSong.Title
                lsiItem.ID = cSong.SongID
                lsiItem.Value = "1"

                MyParent.lstMeetingItems.Items.Add(lsiItem)

            Next

            cSong = Nothing

            MyParent.ctlSongControl.List.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Increments the stored digital count by one, starting from the database value rather than the
    ''' on-screen one, and saves the record at once. A stored 4 becomes 5, both in the database and
    ''' in the up-down box. The four handlers below follow the same pattern for their counters.
    ''' </summary>
    Private Sub mnuCCLIUpdateDigital_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCCLIUpdateDigital.Click

        Dim pcSongs As New clsSong
        Dim pblnSaveFlag As Boolean

        Cursor.Current = Cursors.WaitCursor

        If mintSongID <> 0 Then

            'display a record for specified song
            pcSongs.LoadRecord(mintSongID)
            pcSongs.CCLIDigital = pcSongs.CCLIDigital + 1

            ' SaveRequired is captured and restored around the up-down update, so showing the new
            ' count does not change the form's pending-change state.
            pblnSaveFlag = SongControls.SaveRequired
            udDigital.Value = pcSongs.CCLIDigital
            SongControls.SaveRequired = pblnSaveFlag

            pcSongs.SaveRecord()

        End If

        pcSongs = Nothing

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mnuCCLIUpdateMusic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCCLIUpdateMusic.Click

        Dim pcSongs As New clsSong
        Dim pblnSaveFlag As Boolean

        Cursor.Current = Cursors.WaitCursor

        If mintSongID <> 0 Then

            'display a record for specified song
            pcSongs.LoadRecord(mintSongID)
            pcSongs.CCLIMusic = pcSongs.CCLIMusic + 1

            pblnSaveFlag = SongControls.SaveRequired
            udMusic.Value = pcSongs.CCLIMusic
            SongControls.SaveRequired = pblnSaveFlag

            pcSongs.SaveRecord()

        End If

        pcSongs = Nothing

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mnuCCLIUpdatePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCCLIUpdatePrint.Click

        Dim pcSongs As New clsSong
        Dim pblnSaveFlag As Boolean

        Cursor.Current = Cursors.WaitCursor

        If mintSongID <> 0 Then

            'display a record for specified song
            pcSongs.LoadRecord(mintSongID)
            pcSongs.CCLIPrint = pcSongs.CCLIPrint + 1

            pblnSaveFlag = SongControls.SaveRequired
            udPrint.Value = pcSongs.CCLIPrint
            SongControls.SaveRequired = pblnSaveFlag

            pcSongs.SaveRecord()

        End If

        pcSongs = Nothing

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mnuCCLIUpdateRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCCLIUpdateRecord.Click

        Dim pcSongs As New clsSong
        Dim pblnSaveFlag As Boolean

        Cursor.Current = Cursors.WaitCursor

        If mintSongID <> 0 Then

            'display a record for specified song
            pcSongs.LoadRecord(mintSongID)
            pcSongs.CCLIRecord = pcSongs.CCLIRecord + 1

            pblnSaveFlag = SongControls.SaveRequired
            udRecord.Value = pcSongs.CCLIRecord
            SongControls.SaveRequired = pblnSaveFlag

            pcSongs.SaveRecord()

        End If

        pcSongs = Nothing

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mnuCCLIUpdateTranslation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCCLIUpdateTranslation.Click

        Dim pcSongs As New clsSong
        Dim pblnSaveFlag As Boolean

        Cursor.Current = Cursors.WaitCursor

        If mintSongID <> 0 Then

            'display a record for specified song
            pcSongs.LoadRecord(mintSongID)
            pcSongs.CCLITranslation = pcSongs.CCLITranslation + 1

            pblnSaveFlag = SongControls.SaveRequired
            udTranslation.Value = pcSongs.CCLITranslation
            SongControls.SaveRequired = pblnSaveFlag

            pcSongs.SaveRecord()

        End If

        pcSongs = Nothing

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub cmdSongPerformed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSongPerformed.Click

        Cursor.Current = Cursors.WaitCursor

        ' The Using block disposes the modal dialog once it closes. It receives the current ID
        ' even when that ID is 0.
        Using frmPerformedIns As New frmPerformed
            frmPerformedIns.SongID = mintSongID

            frmPerformedIns.ShowDialog()
        End Using

        MyParent.ctlSongControl.List.Focus()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub txtCopyright_KeyUp(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles txtCopyright.KeyUp

        If txtCopyright.Enabled Then
            Dim pstrBefore As String
            Dim pstrAfter As String

            If eventArgs.KeyCode = System.Windows.Forms.Keys.Q And eventArgs.Control Then

                pstrBefore = LeftStr(txtCopyright.Text, txtCopyright.SelectionStart)
                ' When the caret is at the end, the text before it equals the whole text, so
                ' nothing follows and Substring is not called.
                pstrAfter = IIf(pstrBefore <> txtCopyright.Text, txtCopyright.Text.Substring(txtCopyright.SelectionStart), "").ToString

                txtCopyright.Text = pstrBefore & "©" & pstrAfter

                txtCopyright.SelectionStart = pstrBefore.Length + 1

                ' Suppressing the key press stops the Q from also being typed.
                eventArgs.Handled = True
                eventArgs.SuppressKeyPress = True
            End If
        End If

    End Sub

    Private Sub txtReference_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReference.TextChanged

        ' A reference made only of spaces still enables the button, but cmdSongReference_Click
        ' ignores it after Trim.
        If txtReference.Text = "" Then
            cmdSongReference.Enabled = False
        Else
            cmdSongReference.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' The timing picker closes when it loses focus or when Escape (character 27) is pressed.
    ''' </summary>
    Private Sub tsSong_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsSong.Leave

        tsSong.Visible = False

    End Sub

    Private Sub tsSong_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tsSong.KeyPress

        If e.KeyChar = Convert.ToChar(27) Then
            tsSong.Visible = False
        End If

    End Sub

    Private Sub cmdSongReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSongReference.Click

        If txtReference.Text.Trim <> vbNullString Then

            Using frmDisplayScripture As New frmBibleReference

                frmDisplayScripture.BibleReference = txtReference.Text
                frmDisplayScripture.ShowDialog(My.Forms.frmMDIMain)

            End Using

            MyParent.ctlSongControl.List.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Toggles the timing picker. When it opens, it is seeded from the timing box and takes focus,
    ''' and tsSong_ValueChanged writes its changes back to the box.
    ''' </summary>
    Private Sub ShowHideSongTiming()

        If tsSong.Visible = True Then
            tsSong.Visible = False
        Else
            tsSong.Visible = True
            tsSong.Value = txtSongTiming.Text
            tsSong.Focus()
        End If

    End Sub

    Private Sub cmdSongChords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSongChords.Click

        Using frmChords As New frmSongChords

            ' With no chords yet, the lyrics seed the editor with line endings normalised. CRLF
            ' and lone CR both become LF, then every LF becomes Environment.NewLine. For example,
            ' "a" CRLF "b" CR "c" ends up as three lines.
            frmChords.SongChords = CStr(IIf(txtChords.Text.Length <> 0, txtChords.Text, rtfWords.Text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Replace(vbLf, Environment.NewLine)))

            ' CInt is applied directly, so the transpose box must hold a whole number.
            frmChords.Transpose = CInt(txtTranspose.Text)

            If frmChords.ShowDialog = DialogResult.OK Then

                txtChords.Text = frmChords.SongChords
                txtTranspose.Text = frmChords.Transpose.ToString

                ' Icon 6 marks no chords and icon 7 marks chords present.
                If frmChords.SongChords = vbNullString Then
                    cmdSongChords.Image = MyParent.imlAttach.Images(6)
                Else
                    cmdSongChords.Image = MyParent.imlAttach.Images(7)
                End If

            End If

        End Using

        MyParent.ctlSongControl.List.Focus()

    End Sub

    Private Sub cmdSongBackgrounds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSongBackgrounds.Click

        Using frmBackgrounds As New frmSetBackgrounds

            ' Backgrounds are read from storage for the current ID. After OK they are read again,
            ' so icon 8 (none) or 9 (some) reflects what is stored once the dialog closes.
            frmBackgrounds.Backgrounds = GetSongBackgrounds(mintSongID)
            frmBackgrounds.SongID = mintSongID

            If frmBackgrounds.ShowDialog = DialogResult.OK Then

                If GetSongBackgrounds(mintSongID) = vbNullString Then
                    cmdSongBackgrounds.Image = MyParent.imlAttach.Images(8)
                Else
                    cmdSongBackgrounds.Image = MyParent.imlAttach.Images(9)
                End If

            End If

        End Using

        MyParent.ctlSongControl.List.Focus()

    End Sub

    Private Sub mnuSongPrintLyrics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSongPrintLyrics.Click

        If rtfWords.TextLength > 0 Then

            ' Pending edits are offered for saving first, because the document is built from the
            ' stored song.
            If SongControls.SaveRequired = True Then

                If SongControls.ConfirmSave = True Then
                    UpdateSongDetails(False)
                End If

            End If

            ' A new song that was never saved still has ID 0 here, so no document is opened.
            If SongID <> 0 Then

                Using frmCreate As New frmCreateDocument
                    frmCreate.LoadSong(SongID, "Overhead")
                    frmCreate.ShowDialog()
                End Using

            End If

        End If

        MyParent.ctlSongControl.List.Focus()

    End Sub

    ''' <summary>
    ''' Receives each change from the timing picker and mirrors it into the timing box.
    ''' </summary>
    Private Sub tsSong_ValueChanged(ByVal pstrValue As String) Handles tsSong.ValueChanged

        txtSongTiming.Text = pstrValue
        tsSong.Refresh()

    End Sub

    ''' <summary>
    ''' Entering the timing box toggles the picker instead of allowing typing.
    ''' </summary>
    Private Sub txtSongTiming_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSongTiming.GotFocus

        ShowHideSongTiming()

    End Sub

    ''' <summary>
    ''' Builds a formatted read-only view of the lyrics in rtfDisplay and hides the editor. A
    ''' temporary clsSong carrying only the words produces the RTF.
    ''' </summary>
    Private Sub optLyricsView_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLyricsView.CheckedChanged

        Dim saType() As Integer = {25}
        Dim pcSongs As New clsSong
        Dim lyricstring As String

        lyricstring = rtfWords.Text
        If lyricstring Is Nothing Then lyricstring = ""

        ' Existing CRLF pairs are protected with a "~~~" marker, lone CR and LF are turned into
        ' NewLine, and the marker is then restored. For example, "a" CRLF "b" LF "c" becomes three
        ' NewLine-separated lines without doubling the first break.
        lyricstring = lyricstring.Replace(Environment.NewLine, "~~~")

        lyricstring = lyricstring.Replace(vbCr, vbLf)
        lyricstring = lyricstring.Replace(vbLf, Environment.NewLine)

        lyricstring = lyricstring.Replace("~~~", Environment.NewLine)

        pcSongs.Words = lyricstring

        rtfDisplay.Hide()
        rtfDisplay.Clear()
        rtfDisplay.Rtf = pcSongs.RTFLyrics(-1)
        ' A tab stop and hanging indent of 25 are applied to the whole text, then the selection is
        ' cleared. The box is hidden while its content is replaced and shown afterwards.
        rtfDisplay.SelectAll()
        rtfDisplay.SelectionTabs = saType
        rtfDisplay.SelectionHangingIndent = 25
        rtfDisplay.DeselectAll()
        rtfDisplay.Show()
        rtfDisplay.Visible = True

        rtfWords.Visible = False

    End Sub

    Private Sub optLyricsEdit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLyricsEdit.CheckedChanged

        rtfDisplay.Visible = False
        rtfWords.Visible = True

    End Sub

    ''' <summary>
    ''' Reads the button's Checked state after the click and adds or removes the bookmark through
    ''' the song list.
    ''' </summary>
    Private Sub cmdSongBookmark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSongBookmark.Click

        If cmdSongBookmark.Checked Then
            MyParent.ctlSongControl.List.AddBookmark(mintSongID)
        Else
            MyParent.ctlSongControl.List.RemoveBookmark(mintSongID)
        End If

        MyParent.ctlSongControl.List.Focus()

    End Sub

    ''' <summary>
    ''' Same flow as lyric printing, but gated on chord text and using the "ChordSheet" document
    ''' type.
    ''' </summary>
    Private Sub mnuSongPrintChords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSongPrintChords.Click

        If txtChords.Text <> vbNullString Then

            If SongControls.SaveRequired = True Then

                If SongControls.ConfirmSave = True Then
                    UpdateSongDetails(False)
                End If

            End If

            If SongID <> 0 Then

                Using frmCreate As New frmCreateDocument

                    frmCreate.LoadSong(SongID, "ChordSheet")
                    frmCreate.ShowDialog()

                End Using

            End If

        End If

        MyParent.ctlSongControl.List.Focus()

    End Sub

End Class
