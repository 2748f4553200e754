Imports System.IO
Imports LANBEZA

''' <summary>
''' The song jobs through the song form and the program's own song classes, on the
''' database StartProgram makes. Modal windows are answered from a timer, as a user would.
''' </summary>
<Collection("LANBEZA")>
Public Class SongsTests

    ''' <summary>
    ''' The main window is the project's default form instance, the same object that StartProgram
    ''' shows.
    ''' </summary>
    Private Shared ReadOnly Property MainForm As frmMDIMain
        Get
            Return Global.LANBEZA.My.MyProject.Forms.frmMDIMain
        End Get
    End Property

    ''' <summary>Starts the program with the song section showing, and returns the song form.</summary>
    Private Shared Function StartWithSongs(Optional ByVal pstrConfig As String = "") As frmSong
        StartProgram(pstrConfig)
        ' Item 0 of the stack view is the song section. DoEvents lets that switch finish before
        ' the song form is read.
        MainForm.StackView1.SelectItem(0)
        Application.DoEvents()
        Return MainForm.SongForm
    End Function

    ''' <summary>New, fill, Save on the song form; returns the ID the form now holds.</summary>
    Private Shared Function SaveSongFromForm(ByVal pstrTitle As String, ByVal pstrWords As String, Optional ByVal pstrKey As String = "") As Integer
        Dim frmSongForm As frmSong = MainForm.SongForm
        ' New clears the form, so no field of the song shown before is carried into this one.
        frmSongForm.cmdSongNew.PerformClick()
        frmSongForm.txtTitle.Text = pstrTitle
        frmSongForm.txtKey.Text = pstrKey
        frmSongForm.rtfWords.Text = pstrWords
        frmSongForm.cmdSongSave.PerformClick()
        ' DoEvents lets the save's window messages run before the form's SongID is read.
        Application.DoEvents()
        Return frmSongForm.SongID
    End Function

    ''' <summary>
    ''' Answers modal windows while the test's code waits in them: every 150 ms the action gets
    ''' each visible modal form. Dispose stops it.
    ''' </summary>
    Private Shared Function Answering(ByVal pAnswer As Action(Of Form)) As Timer
        ' The Windows Forms timer ticks on the UI thread. ShowDialog runs its own message loop, so
        ' the ticks keep coming while the test's call is waiting in a modal window.
        Dim tmrAnswer As New Timer With {.Interval = 150}
        AddHandler tmrAnswer.Tick, Sub()
                                       ' The open forms are copied to a list first, because the
                                       ' action can close a form and change Application.OpenForms
                                       ' during the loop.
                                       For Each frmOpen As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           ' Only visible modal forms are passed on, so the main
                                           ' window and the song form are never handed to the
                                           ' action.
                                           If frmOpen.Visible AndAlso frmOpen.Modal Then pAnswer(frmOpen)
                                       Next
                                   End Sub
        tmrAnswer.Start()
        Return tmrAnswer
    End Function

    Private Shared Function Ctl(Of T As Control)(ByVal pctlParent As Control, ByVal pstrName As String) As T
        ' Passing True to Find searches nested containers. First throws when no control has that
        ' name.
        Return CType(pctlParent.Controls.Find(pstrName, True).First(), T)
    End Function

    Private Shared Sub Click(ByVal pctlParent As Control, ByVal pstrName As String)
        ' The button is found by name, so a form's designer fields do not have to be reachable
        ' from here.
        Ctl(Of Button)(pctlParent, pstrName).PerformClick()
    End Sub

    Private Shared Function SongIDs(ByVal pstrTitle As String) As List(Of Integer)
        Dim colIDs As New List(Of Integer)
        ' The title is passed as a parameter, and the IDs come back oldest first because of the
        ' order by ID.
        Dim rsData = DBDataReader("select ID from Songs where Title = @Title order by ID", False, "@Title", pstrTitle)
        Do While rsData.Read
            colIDs.Add(CInt(rsData("ID")))
        Loop
        rsData.Close()
        Return colIDs
    End Function

    <Fact>
    Public Sub SongSavedFromFormIsFoundByAdvancedSearchOnItsLyricsWithAndOr()
        StartWithSongs()
        Try
            Dim intGrace As Integer = SaveSongFromForm("Amazing Grace", "Verse 1" & vbLf & "Amazing grace, how sweet" & vbLf & "the sound!", "G")
            Dim intVision As Integer = SaveSongFromForm("Be Thou My Vision", "Be thou my vision, O Lord of my heart", "D")
            Assert.True(intGrace > 0 AndAlso intVision > intGrace)
            Dim ctlList As ctlListControl = MainForm.ctlSongControl
            ' the lyric search spans the line break and punctuation (the WordSearch column); with the title by AND, by OR, alone
            For Each objCase In {("vision", False, New Integer() {}), ("vision", True, {intGrace, intVision}), ("", False, {intGrace})}
                ' The answer is set up before the button is clicked, because the click opens the
                ' search window as a modal and only returns after OK.
                Using Answering(Sub(frm)
                                    If TypeOf frm IsNot frmSongSearch Then Exit Sub
                                    Dim frmSearch As frmSongSearch = CType(frm, frmSongSearch)
                                    frmSearch.txtWordSearch.Text = "sweet the sound"
                                    frmSearch.txtTitle.Text = objCase.Item1
                                    frmSearch.optSearchOr.Checked = objCase.Item2
                                    frmSearch.optSearchAnd.Checked = Not objCase.Item2
                                    frmSearch.cmdOK.PerformClick()
                                End Sub)
                    ctlList.cmdSearchAdv.PerformClick()
                End Using
                Application.DoEvents()
                ' The IDs are sorted before comparing, so the list's order does not matter.
                Assert.Equal(objCase.Item3, ctlList.List.Items.Cast(Of clsListItem)().Select(Function(i) i.IntegerValue).OrderBy(Function(i) i).ToArray())
            Next
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub AdvancedSearchOnANumberAtMostZeroFindsTheSameSongsWhenReopenedAndOKed()
        StartWithSongs()
        Try
            Dim intGrace As Integer = SaveSongFromForm("Amazing Grace", "Amazing grace")
            MainForm.SongForm.cmdSongNew.PerformClick()
            MainForm.SongForm.txtTitle.Text = "Be Thou My Vision"
            ' Vision gets number 12 and Grace is saved with no number. "<= 0" should therefore
            ' match only Grace.
            MainForm.SongForm.txtSongNum.Text = "12"
            MainForm.SongForm.cmdSongSave.PerformClick()
            ' the second time the window opens with the first search's clauses, and OK keeps them
            For Each blnFirst In {True, False}
                Using Answering(Sub(frm)
                                    If TypeOf frm IsNot frmSongSearch Then Exit Sub
                                    Dim frmSearch As frmSongSearch = CType(frm, frmSongSearch)
                                    If blnFirst Then
                                        frmSearch.txtSongNum.Text = "0"
                                        frmSearch.txtSongNum.Comparison = "<="
                                    End If
                                    frmSearch.cmdOK.PerformClick()
                                End Sub)
                    MainForm.ctlSongControl.cmdSearchAdv.PerformClick()
                End Using
                Application.DoEvents()
                Assert.Equal({intGrace}, MainForm.ctlSongControl.List.Items.Cast(Of clsListItem)().Select(Function(i) i.IntegerValue).ToArray())
            Next
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub AdvancedSearchByThemeFindsItFirstMiddleLastOrAlone()
        StartWithSongs()
        Try
            ' themes are stored one per line with vbNewLine, as the theme window joins them
            Dim colIDs As New List(Of Integer)
            ' Worship comes middle, first, last and alone in the first four songs. The fifth song
            ' has only Prayer, so the search should return exactly the first four IDs.
            For Each strThemes In {"Prayer" & vbNewLine & "Worship" & vbNewLine & "Praise", "Worship" & vbNewLine & "Prayer", "Prayer" & vbNewLine & "Worship", "Worship", "Prayer"}
                MainForm.SongForm.cmdSongNew.PerformClick()
                ' The title is numbered by how many songs are saved so far, which keeps each title
                ' distinct.
                MainForm.SongForm.txtTitle.Text = "Song " & colIDs.Count
                MainForm.SongForm.txtThemes.Text = strThemes
                MainForm.SongForm.cmdSongSave.PerformClick()
                colIDs.Add(MainForm.SongForm.SongID)
            Next
            Using Answering(Sub(frm)
                                If TypeOf frm IsNot frmSongSearch Then Exit Sub
                                Dim frmSearch As frmSongSearch = CType(frm, frmSongSearch)
                                ' FindStringExact gives the index of the Worship entry, which is
                                ' then selected in the theme list.
                                frmSearch.lstThemes.SetSelected(frmSearch.lstThemes.FindStringExact("Worship"), True)
                                frmSearch.cmdOK.PerformClick()
                            End Sub)
                MainForm.ctlSongControl.cmdSearchAdv.PerformClick()
            End Using
            Application.DoEvents()
            Assert.Equal(colIDs.Take(4).ToArray(), MainForm.ctlSongControl.List.Items.Cast(Of clsListItem)().Select(Function(i) i.IntegerValue).OrderBy(Function(i) i).ToArray())
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub SecondSongWithSameTitleAsksCancelSavesNothingKeepBothSavesTwo()
        Dim frmSongForm As frmSong = StartWithSongs()
        Try
            Dim intFirst As Integer = SaveSongFromForm("Amazing Grace", "Amazing grace how sweet the sound")
            Dim colAsked As New List(Of String)
            ' The same title is saved twice: the conflict window is answered with Cancel the first
            ' time and Keep both the second time.
            For Each strAnswer As String In {"cmdCancel", "cmdKeepBoth"}
                Using Answering(Sub(frm)
                                    If TypeOf frm IsNot frmDataConflict Then Exit Sub
                                    ' The text of the existing record is recorded, to show that
                                    ' the window named the song already saved.
                                    colAsked.Add(CType(frm, frmDataConflict).txtExisting.Text)
                                    Click(frm, strAnswer)
                                End Sub)
                    ' The title differs from the first only by a leading space and its case, and
                    ' still raises the conflict window.
                    SaveSongFromForm(" amazing grace", "Other words")
                End Using
            Next
            Assert.Equal(2, colAsked.Count)
            Assert.Contains("Amazing Grace", colAsked(0))
            ' Cancel saved nothing, and Keep both added one row under the new title, so each title
            ' has one row. The form then holds the new song's ID.
            Assert.Equal({intFirst}, SongIDs("Amazing Grace").ToArray())
            Assert.Equal(1, SongIDs(" amazing grace").Count)
            Assert.NotEqual(intFirst, frmSongForm.SongID)
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub SongTimingRaisedToTwentyFourHoursIsSavedWithoutMinutesOrSeconds()
        Dim frmSongForm As frmSong = StartWithSongs()
        Try
            frmSongForm.cmdSongNew.PerformClick()
            frmSongForm.txtTitle.Text = "Long Song"
            ' 23:30:15 is typed in. ShowHideSongTiming shows the timing strip, and Hour up would
            ' give 24:30:15. The saved value is 24:00:00, so reaching 24 hours drops the minutes
            ' and seconds.
            frmSongForm.txtSongTiming.Text = "23:30:15"
            CallPrivate(frmSongForm, "ShowHideSongTiming")
            frmSongForm.tsSong.cmdHourUp.PerformClick()
            frmSongForm.cmdSongSave.PerformClick()
            Dim objSong As New clsSong
            objSong.LoadRecord(frmSongForm.SongID)
            Assert.Equal("24:00:00", objSong.Timing)
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub SpellCheckOfSongTakesTheChosenSuggestionsInLyricsAndNotes()
        Dim frmSongForm As frmSong = StartWithSongs()
        Try
            ' "sownd" in the lyrics and "wrnog" in the notes are the two words to correct. The
            ' notes are set after the save, so only the form holds them.
            SaveSongFromForm("Amazing Grace", "Amazing grace how sweet the sownd")
            frmSongForm.txtNotes.Text = "a wrnog note"
            Dim colOffered As New List(Of String)
            Using Answering(Sub(frm)
                                ' The suggestion window is told apart by its form name. Of "sound"
                                ' and "wrong", whichever is offered is chosen before Replace.
                                If frm.Name = "NetSpellSuggestionForm" Then
                                    Dim lstSuggestions = Ctl(Of ListBox)(frm, "lstSuggestions")
                                    colOffered.AddRange(lstSuggestions.Items.Cast(Of Object).Select(Function(o) o.ToString))
                                    For Each strWanted As String In {"sound", "wrong"}
                                        If lstSuggestions.Items.Contains(strWanted) Then lstSuggestions.SelectedItem = strWanted
                                    Next
                                    Click(frm, "cmdReplace")
                                ElseIf frm.Text = "Spell Check" Then
                                    frm.Close() ' "Spell check complete."
                                End If
                            End Sub)
                frmSongForm.cmdSongSpellCheck.PerformClick()
            End Using
            Assert.Contains("sound", colOffered)
            ' Both fields now hold the chosen words, so the check covered the lyrics and the
            ' notes.
            Assert.Equal("Amazing grace how sweet the sound", frmSongForm.rtfWords.Text)
            Assert.Equal("a wrong note", frmSongForm.txtNotes.Text)
            frmSongForm.cmdSongSave.PerformClick()
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub ChordEditorStartsFromLyricsPreviewsTransposedAndIsSavedWithSong()
        Dim frmSongForm As frmSong = StartWithSongs()
        Try
            Dim intID As Integer = SaveSongFromForm("Amazing Grace", "Amazing grace how sweet the sound", "G")
            ' Both strings are filled inside the timer's handler, and the asserts below read them
            ' after the window closes.
            Dim strSeeded As String = Nothing, strPreview As String = Nothing
            Using Answering(Sub(frm)
                                If TypeOf frm IsNot frmSongChords Then Exit Sub
                                Dim frmChords As frmSongChords = CType(frm, frmSongChords)
                                strSeeded = frmChords.txtSource.Text
                                frmChords.txtSource.Text = "{G}Amazing {C}grace how {G}sweet the sound"
                                ' Tab 1 is the preview. Transposing by 2 moves G to A and C to D.
                                frmChords.tabChords.SelectedIndex = 1
                                frmChords.udTranspose.Value = 2
                                ' Carriage returns are removed, so the (?m) pattern below sees
                                ' bare line ends.
                                strPreview = frmChords.txtDisplay.Text.Replace(vbCr, "")
                                frmChords.cmdOK.PerformClick()
                            End Sub)
                frmSongForm.cmdSongChords.PerformClick()
            End Using
            Assert.Equal("Amazing grace how sweet the sound", strSeeded.TrimEnd())
            ' G +2 = A, C +2 = D: the key and the chords over the words
            Assert.Contains("Key: A", strPreview)
            ' The line over the words has the chords A, D, A separated by spaces and nothing else.
            Assert.Matches("(?m)^A +D +A *$", strPreview)
            Assert.Contains("Amazing grace how sweet the sound", strPreview)
            frmSongForm.cmdSongSave.PerformClick()
            Dim objSong As New clsSong
            Assert.True(objSong.LoadRecord(intID))
            ' The chords are saved as typed in G, and the transpose of 2 is stored apart from
            ' them.
            Assert.Equal("{G}Amazing {C}grace how {G}sweet the sound", objSong.Chords)
            Assert.Equal(2, objSong.Transpose)
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub RightClickOnChordSourceShowsItsMenuWhoseImportReadsAChordProFile()
        StartWithSongs()
        Dim strFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".pro")
        ' The file uses ChordPro's [G] form; after the import the source should hold {G}.
        File.WriteAllText(strFile, "{title: Amazing Grace}" & vbLf & "[G]Amazing [C]grace")
        Try
            Using frmChords As New frmSongChords
                frmChords.Show()
                Application.DoEvents()
                ' the right button released over the box, as Mono's X11 driver hands it on; a click on the form ends
                ' any other menu that holds the call
                Dim blnReturned As Boolean = False
                ' If the right-click call has not returned after 2 seconds, a left-button-down
                ' message (&H201) is sent to the form on its own thread through BeginInvoke. That
                ' ends whatever menu is holding the call, so the test cannot hang.
                Task.Delay(2000).ContinueWith(Sub(t) If Not blnReturned Then frmChords.BeginInvoke(Sub() CallPrivate(frmChords, "WndProc", Message.Create(frmChords.Handle, &H201, IntPtr.Zero, IntPtr.Zero))))
                ' &H205 is a right-button-up message. Its lParam packs y into the high word and x
                ' into the low word, giving the point (10, 10) in the box.
                CallPrivate(frmChords.txtSource, "WndProc", Message.Create(frmChords.txtSource.Handle, &H205, IntPtr.Zero, New IntPtr(10 << 16 Or 10)))
                ' The flag is set once the call returns, so the delayed click above does nothing
                ' in the normal case.
                blnReturned = True
                Assert.True(frmChords.txtSource.ContextMenuStrip.Visible)
                Dim mnuImport = frmChords.txtSource.ContextMenuStrip.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text.StartsWith("Import from ChordPro"))
                ' The import item is clicked through the Dialogs helper with the .pro path as its
                ' answer.
                Dialogs.Answering(Sub() mnuImport.PerformClick(), strFile, Nothing, New List(Of String))
                Assert.Contains("{G}Amazing {C}grace", frmChords.txtSource.Text)
            End Using
        Finally
            CloseProgram()
            File.Delete(strFile)
        End Try
    End Sub

    <Fact>
    Public Sub UseInAMeetingIsShownWithTheSongAndInPerformedBy()
        Dim frmSongForm As frmSong = StartWithSongs()
        Try
            Dim intID As Integer = SaveSongFromForm("Amazing Grace", "Amazing grace how sweet the sound")
            Dim objContact As New clsContact With {.FirstName = "Ann", .Surname = "Player"}
            Assert.True(objContact.SaveRecord())
            Dim dteSunday As New Date(2024, 3, 17)
            Dim objMeeting As New clsMeeting With {.MeetingDate = dteSunday, .MeetingTypeID = 1, .Description = "Morning"}
            ' The meeting holds the song as an item and the contact as a piano team member, and
            ' these are what the song form and the performed-by window show below.
            objMeeting.AddItem("Amazing Grace", intID, 1, "", "", "", 0, 0)
            objMeeting.AddTeamMember(objContact.DisplayName, objContact.ContactID, "Piano", 2)
            Assert.True(objMeeting.SaveRecord())

            ' selecting the song in the list shows its dates used
            Dim ctlList As ctlListBoxPlus = MainForm.ctlSongControl.List
            ctlList.RefreshList("", True)
            ' The selection is cleared first, so setting the song's index always counts as a
            ' change and the song form is refreshed.
            ctlList.SelectedIndex = -1
            ctlList.SelectedIndex = Enumerable.Range(0, ctlList.Items.Count).First(Function(i) CType(ctlList.Items(i), clsListItem).IntegerValue = intID)
            Application.DoEvents()
            Dim strDate As String = dteSunday.ToString(gsDateFormat)
            ' Each date entry is the day abbreviation, a tab, then the date in gsDateFormat. The
            ' label counts the entries.
            Assert.Equal({"Sun" & vbTab & strDate}, frmSongForm.lstDatesUsed.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray())
            Assert.Equal("Dates used (1)", frmSongForm.lblInfo13.Text)

            Dim astrPerformed() As String = Nothing
            Using Answering(Sub(frm)
                                If TypeOf frm IsNot frmPerformed Then Exit Sub
                                astrPerformed = CType(frm, frmPerformed).lstPerformed.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray()
                                ' The list is read before the window is closed, and closing it
                                ' lets the button's call return.
                                frm.Close()
                            End Sub)
                frmSongForm.cmdSongPerformed.PerformClick()
            End Using
            ' Each line is name, role and date, separated by tabs.
            Assert.Equal({objContact.DisplayName & vbTab & "Piano" & vbTab & strDate}, astrPerformed)
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub BackgroundsAndReportedFlagSurviveSongExportAndImport()
        StartWithSongs()
        Dim strFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".xml")
        Try
            Dim objSong As New clsSong With {.Title = "Amazing Grace", .Words = "Amazing grace how sweet the sound",
                                             .BackgroundImages = "1~grace.png|C1~chorus.png", .CCLIReported = True}
            Assert.True(objSong.SaveRecord())
            ' Messages are off so the export and import show no message boxes. Finally turns them
            ' back on.
            gblnSuppressMessages = True
            Using frmExp As New frmExport
                frmExp.lstSelected.Items.Add(New clsListItem("Amazing Grace", objSong.SongID.ToString))
                ' The private export method is called directly with the target file and returns
                ' whether it succeeded.
                Assert.True(CBool(CallPrivate(frmExp, "ExportSongs_LANBEZA", strFile)))
            End Using
            ' The song is deleted and its title checked as gone, so the song found afterwards can
            ' only be the imported one.
            Assert.True(New clsSong().DeleteRecord(objSong.SongID, True))
            Assert.Empty(SongIDs("Amazing Grace"))

            Dim objImport As New clsImportSongLANBEZA With {.AutoRun = True}
            objImport.PassControl(strFile)
            Dim objImported As New clsSong
            ' Single requires exactly one song with this title after the import.
            Assert.True(objImported.LoadRecord(SongIDs("Amazing Grace").Single()))
            Assert.Equal("1~grace.png|C1~chorus.png", objImported.BackgroundImages)
            Assert.True(objImported.CCLIReported)
            Assert.Equal("Amazing grace how sweet the sound", objImported.Words)
        Finally
            gblnSuppressMessages = False
            File.Delete(strFile)
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub CCLILoginRememberedKeepsPasswordOnlyEncryptedUntilUnticked()
        ' StartProgram returns the configuration it used, and the second start passes it back so
        ' that the same user data, INI file included, is read.
        Dim strConfig As String = StartProgram()
        Dim strPrefilled As String = Nothing
        Try
            Using Answering(Sub(frm)
                                If TypeOf frm IsNot frmCCLILogin Then Exit Sub
                                Dim frmLogin As frmCCLILogin = CType(frm, frmCCLILogin)
                                frmLogin.txtUserID.Text = "someone@church.example"
                                frmLogin.txtPassword.Text = "pa ss!!"
                                Ctl(Of CheckBox)(frm, "chkRemember").Checked = True
                                frmLogin.cmdOK.PerformClick()
                            End Sub)
                Using frmLogin As New frmCCLILogin
                    Assert.Equal(DialogResult.OK, frmLogin.ShowDialog())
                    ' Password returns the text typed into the password box.
                    Assert.Equal("pa ss!!", frmLogin.Password)
                End Using
            End Using
        Finally
            CloseProgram()
        End Try
        ' The INI file is read after CloseProgram. It holds the user name in plain text and not
        ' the password as typed.
        Dim strINI As String = File.ReadAllText(Path.Combine(gstrUserDataPath, INIFile.INIFilename))
        Assert.Contains("CCLI User=someone@church.example", strINI)
        Assert.DoesNotContain("pa ss!!", strINI)

        ' Ticking Remember filled the password box on the second start. Unticking it and pressing
        ' OK then clears both the stored user and the password.
        StartProgram(strConfig)
        Try
            Using Answering(Sub(frm)
                                If TypeOf frm IsNot frmCCLILogin Then Exit Sub
                                strPrefilled = CType(frm, frmCCLILogin).txtPassword.Text
                                Ctl(Of CheckBox)(frm, "chkRemember").Checked = False
                                CType(frm, frmCCLILogin).cmdOK.PerformClick()
                            End Sub)
                Using frmLogin As New frmCCLILogin
                    frmLogin.ShowDialog()
                End Using
            End Using
            Assert.Equal("pa ss!!", strPrefilled)
            Assert.Equal("", INIFile.CCLI.User)
            Assert.Equal("", INIFile.CCLI.Password)
        Finally
            CloseProgram()
        End Try
    End Sub
    ''' <summary>
    ''' The CCLI download window reads SongSelect's results page with GetHTMLElement and
    ''' GetHTMLHRef (it needs a browser engine to get there): each result piece in turn, and the
    ''' song link in it, whatever the case of the markup.
    ''' </summary>
    <Fact>
    Public Sub SearchResultsPageGivesEachSongsPieceAndLink()
        ' The markup mixes upper-case and lower-case tags. The first result holds an anchor to
        ' #top before its song link.
        Dim strPage As String = "<html><SECTION class=""page-section results""><div class=""song-result""><A class=""x"" href=""#top"">top</A>" &
            "<a href=""/Songs/1234567/amazing-grace?x=1&amp;y=2"">Amazing Grace</a></div>" &
            "<div class=""song-result""><a href=""/Songs/7654321/be-thou"">Be Thou</a></div></section></html>"
        Dim intPos As Integer = 0
        ' The start tag is matched without regard to case: "<SECTION" is found at index 6, right
        ' after "<html>", and that index is written back to intPos.
        Dim strResults As String = GetHTMLElement(strPage, "<section class=""page-section", "</section>", intPos)
        Assert.Equal(6, intPos)
        Dim astrLinks As New List(Of String)
        Dim intResult As Integer = 0
        Do
            ' intResult is both the start point and the output: it becomes the index of the piece
            ' found, or -1 when there is none.
            Dim strResult As String = GetHTMLElement(strResults, "<div class=""song-result""", "</div>", intResult)
            If strResult = "" Then Exit Do
            ' Stepping one past the found index makes the next search find the following result.
            intResult += 1
            ' This form picks the element that starts with "<a ", holds href="/Songs/" and ends at
            ' "</a>", so the #top anchor is passed over. GetHTMLHRef returns the href with &amp;
            ' read as &.
            astrLinks.Add(GetHTMLHRef(GetHTMLElement(strResult, "<a ", "href=""/Songs/", "</a>", 0)))
        Loop
        Assert.Equal({"/Songs/1234567/amazing-grace?x=1&y=2", "/Songs/7654321/be-thou"}, astrLinks)
        ' After the last result the search wrote -1 into intResult, and the loop left before
        ' adding 1.
        Assert.Equal(-1, intResult)
    End Sub
End Class
