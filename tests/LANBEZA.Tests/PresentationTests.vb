Imports System.Drawing
Imports System.IO
Imports LANBEZA

''' <summary>
''' The overhead display on the second screen, media and PowerPoint entries, the export
''' to .pptx, Bibles and the display options. Run.sh's Xvfb has two screens: screen 0 is the
''' control window, screen 1 the front of house.
''' </summary>
<Collection("LANBEZA")>
Public Class PresentationTests

    ''' <summary>
    ''' Song words mark a page break with a blank line, so callers build pages by joining text with
    ''' two of these in a row.
    ''' </summary>
    Private Shared ReadOnly NL As String = Environment.NewLine

    ''' <summary>
    ''' Pumps the message loop on the test thread for up to pintMilliseconds, so the program's
    ''' timers, player callbacks and new windows can run. When pfncUntil is given it returns as soon
    ''' as that reports True; with no predicate it always waits the full time.
    ''' </summary>
    Private Shared Sub Wait(ByVal pintMilliseconds As Integer, Optional ByVal pfncUntil As Func(Of Boolean) = Nothing)
        Dim dteEnd As Date = Date.Now.AddMilliseconds(pintMilliseconds)
        ' The predicate is tested before each pass, so one that is already True returns without
        ' pumping any messages.
        Do While Date.Now < dteEnd AndAlso Not (pfncUntil IsNot Nothing AndAlso pfncUntil())
            Application.DoEvents()
            ' Sleeping 20 ms between DoEvents calls stops the loop from spinning, yet the deadline
            ' and predicate are still checked about fifty times a second.
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Saves a song the way the song form does; pages are separated by blank lines.</summary>
    Private Shared Function AddSong(ByVal pstrTitle As String, ByVal pstrWords As String, Optional ByVal pstrBackgrounds As String = "") As Integer
        Dim objSong As New clsSong
        objSong.Title = pstrTitle
        objSong.Words = pstrWords
        ' A '|'-separated list of "page~file" pairs, the form
        ' EachPageShowsTheBackgroundStoredForIt passes; callers that omit it pass an empty string.
        objSong.BackgroundImages = pstrBackgrounds
        ' Asserting the save makes a failed insert fail here. Otherwise it would surface later,
        ' when OpenOperator cannot find the ID in the song list.
        Assert.True(objSong.SaveRecord())
        Return objSong.SongID
    End Function

    ''' <summary>
    ''' Opens the operator window from the main menu, makes screen 0 the control window and
    ''' screen 1 the front of house, and adds the songs as the user does (select, then Add).
    ''' </summary>
    Private Shared Function OpenOperator(ParamArray paintSongs() As Integer) As frmOverheadDisplay
        ' The menu click opens the operator window through the main form, and the window is then
        ' read back from OverheadDisplayForm. The test therefore drives the same instance the menu
        ' uses rather than a new one.
        Global.LANBEZA.My.MyProject.Forms.frmMDIMain.mnuOverheadsDisplay.PerformClick()
        Dim frmOHD As frmOverheadDisplay = Global.LANBEZA.My.MyProject.Forms.frmMDIMain.OverheadDisplayForm
        ' Lets the window finish loading before its monitor combos and lists are touched.
        Application.DoEvents()
        ' The role assignments below address screens 0 and 1, so the test stops early if the
        ' display server does not expose exactly two screens.
        Assert.Equal(2, Screen.AllScreens.Length)
        ' GetMonitorCombo is private and takes a screen number. These two indexes give screen 0
        ' the control role and screen 1 the display role, which later shows up as ScreenIndex 1 on
        ' the display window.
        CType(CallPrivate(frmOHD, "GetMonitorCombo", 0), ComboBox).SelectedIndex = 2
        CType(CallPrivate(frmOHD, "GetMonitorCombo", 1), ComboBox).SelectedIndex = 0
        ' Reset on every open, because the tests share one program collection and an earlier test
        ' may have left it set.
        frmOHD.chkBlack.Checked = False
        For Each intSong As Integer In paintSongs
            ' The item is matched on IntegerValue, the song ID, so songs with equal titles are
            ' still told apart. First throws InvalidOperationException if no item has that ID.
            frmOHD.ctlList.List.SelectedItem = frmOHD.ctlList.List.Items.Cast(Of clsListItem)().First(Function(i) i.IntegerValue = intSong)
            ' The handler is called through reflection with null sender and args, so the handler
            ' must not use them. Entries are appended in the order the IDs were passed.
            CallPrivate(frmOHD, "cmdAddItem_Click", Nothing, Nothing)
        Next
        ' the display starts from the selected entry
        If paintSongs.Length > 0 Then frmOHD.lstOverheads.SelectedIndex = 0
        Return frmOHD
    End Function

    ''' <summary>
    ''' Fills the media path and calls the add handler, the same two steps a user takes. The media
    ''' tests add the file before the song, so the file entry sits at index 0.
    ''' </summary>
    Private Shared Sub AddFileEntry(ByVal pfrmOHD As frmOverheadDisplay, ByVal pstrFile As String)
        pfrmOHD.txtMediaFile.Text = pstrFile
        CallPrivate(pfrmOHD, "cmdAddMediaFile_Click", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' maDisplay is the operator window's private list of open display windows. Single throws
    ''' unless exactly one is open, so each caller also checks that a single display was made.
    ''' </summary>
    Private Shared Function Display(ByVal pfrmOHD As frmOverheadDisplay) As frmDisplay
        Return CType(GetPrivate(pfrmOHD, "maDisplay"), List(Of frmDisplay)).Single()
    End Function

    ''' <summary>
    ''' Integer division picks the middle pixel: for example, a 1024x768 background is read at (512,
    ''' 384). The cast throws if the background is not a Bitmap.
    ''' </summary>
    Private Shared Function CentreColour(ByVal pfrmDisplay As frmDisplay) As Integer
        Dim bmpBack As Bitmap = CType(pfrmDisplay.CtlDisplay1.BackgroundImage, Bitmap)
        Return bmpBack.GetPixel(bmpBack.Width \ 2, bmpBack.Height \ 2).ToArgb()
    End Function

    ''' <summary>A silent mono 8 kHz WAVE file of the given length.</summary>
    Private Shared Function MakeWav(ByVal pintSeconds As Integer) As String
        ' The name is fixed, so a second call in the same run overwrites the first clip.
        Dim strFile As String = Path.Combine(gstrUserDataPath, "clip.wav")
        Using bwWav As New BinaryWriter(File.Create(strFile))
            ' RIFF header in the WAVE layout. The RIFF size counts the 36 header bytes after it
            ' plus the data, e.g. 36 + 8000 = 8036 for one second. "WAVEfmt " ends with the space
            ' that belongs to the fmt chunk id, and 16 is the PCM fmt chunk length. BinaryWriter
            ' writes Integer values as 4-byte little-endian, as the format needs.
            bwWav.Write("RIFF".ToCharArray) : bwWav.Write(36 + 8000 * pintSeconds) : bwWav.Write("WAVEfmt ".ToCharArray) : bwWav.Write(16)
            ' PCM format 1, one channel, 8000 samples a second, 8000 bytes a second, 1-byte block
            ' align and 8 bits per sample. With one byte per sample, the byte rate equals the
            ' sample rate.
            bwWav.Write(CShort(1)) : bwWav.Write(CShort(1)) : bwWav.Write(8000) : bwWav.Write(8000) : bwWav.Write(CShort(1)) : bwWav.Write(CShort(8))
            ' New Byte(n - 1) declares an upper bound, so the array holds n zero bytes, e.g. 8000
            ' for one second. A zero-second call gives bound -1 and an empty data chunk.
            bwWav.Write("data".ToCharArray) : bwWav.Write(8000 * pintSeconds) : bwWav.Write(New Byte(8000 * pintSeconds - 1) {})
        End Using
        Return strFile
    End Function

    ''' <summary>
    ''' While the program waits in its modal dialogs, answers them: message boxes with the given
    ''' button, the save dialog with pstrSaveAs, and other modal forms through pfncOther.
    ''' </summary>
    Private NotInheritable Class DialogAnswerer
        Implements IDisposable
        ''' <summary>
        ''' A WinForms timer ticks on the UI thread inside whatever message loop is running,
        ''' including a modal dialog's. That is how it can answer dialogs opened by code the test is
        ''' blocked in. It starts in the constructor and stops at Dispose.
        ''' </summary>
        Private WithEvents mtmrCheck As New Timer With {.Interval = 200}
        Private ReadOnly mstrButton, mstrSaveAs As String
        Private ReadOnly mactOther As Action(Of Form)
        ''' <summary>
        ''' Holds each message box title, plus each exception message raised by mactOther, in the
        ''' order they occurred, so tests can assert exactly which boxes appeared.
        ''' </summary>
        Public ReadOnly Titles As New List(Of String)

        Public Sub New(ByVal pstrButton As String, Optional ByVal pstrSaveAs As String = "", Optional ByVal pactOther As Action(Of Form) = Nothing)
            mstrButton = pstrButton : mstrSaveAs = pstrSaveAs : mactOther = pactOther
            mtmrCheck.Start()
        End Sub

        ''' <summary>
        ''' Captions are compared with '&amp;' mnemonic markers removed, so "&amp;Yes" matches
        ''' "Yes". Only the form's direct child buttons are searched, and Nothing comes back when
        ''' none matches.
        ''' </summary>
        Private Shared Function Button(ByVal pfrmDialog As Form, ByVal pstrText As String) As Button
            Return pfrmDialog.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = pstrText)
        End Function

        Private Sub mtmrCheck_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mtmrCheck.Tick
            ' ToList takes a snapshot because clicking a button closes the form and would change
            ' OpenForms during the loop. Only modal forms are handled, so modeless windows such as
            ' the display are left alone.
            For Each frmDialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                ' Message boxes are recognised by their runtime type name, since no public type is
                ' used for them here.
                If frmDialog.GetType.Name = "MessageBoxForm" Then
                    Titles.Add(frmDialog.Text)
                    ' Falls back to OK when the requested caption is absent, e.g.
                    ' DialogAnswerer("No") meeting a box that has only OK. If neither button
                    ' exists, PerformClick is called on Nothing and throws inside the tick.
                    If Button(frmDialog, mstrButton) IsNot Nothing Then Button(frmDialog, mstrButton).PerformClick() Else Button(frmDialog, "OK").PerformClick()
                ElseIf frmDialog.GetType.Name = "DialogForm" AndAlso Button(frmDialog, "Save") IsNot Nothing Then
                    frmDialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = mstrSaveAs
                    Button(frmDialog, "Save").PerformClick()
                ElseIf TypeOf frmDialog Is frmUpdateCCLI Then
                    CType(frmDialog, frmUpdateCCLI).cmdOK.PerformClick()
                ElseIf mactOther IsNot Nothing Then
                    Try
                        mactOther(frmDialog)
                    Catch ex As Exception
                        ' a dialog that fails must not leave the test waiting in it
                        Titles.Add(ex.Message)
                        ' Closing the form ends its modal loop, so the blocked call returns. The
                        ' error then shows up as an extra entry in Titles.
                        frmDialog.Close()
                    End Try
                End If
            Next
        End Sub

        ''' <summary>
        ''' Dialogs opened after the Using block ends are no longer answered.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            mtmrCheck.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Song one has two pages and song two has one. CtlDisplay1.Page counts from zero, so the
    ''' second page of song one is Page 1. Paging past it moves on to song two at Page 0.
    ''' </summary>
    <Fact>
    Public Sub SongsArePagedOnTheSecondScreenIntoTheNextSongAndStopClosesTheDisplay()
        StartProgram()
        Try
            Dim intSong1 As Integer = AddSong("Song One", "Page one" & NL & NL & "Page two")
            Dim intSong2 As Integer = AddSong("Song Two", "Other song")
            Dim frmOHD As frmOverheadDisplay = OpenOperator(intSong1, intSong2)
            frmOHD.cmdDisplay.PerformClick()
            ' Gives the display window time to be created before maDisplay is read.
            Wait(500)
            Dim frmShow As frmDisplay = Display(frmOHD)
            Assert.Equal(1, frmShow.ScreenIndex)
            Assert.Equal(intSong1, frmShow.Destination)
            ' The first page's image is kept so that, after paging, the test can check it was
            ' disposed.
            Dim imgPageOne As Image = frmShow.CtlDisplay1.BackgroundImage
            frmOHD.cmdNextPage.PerformClick()
            ' Comparing arrays checks song and page together, and a failure reports both values.
            Assert.Equal(New Object() {intSong1, 1}, New Object() {frmShow.Destination, frmShow.CtlDisplay1.Page})
            ' the replaced page's bitmap is freed (a disposed bitmap has no size)
            Assert.Throws(Of ArgumentException)(Function() imgPageOne.Width)
            frmOHD.cmdNextPage.PerformClick()
            Assert.Equal(New Object() {intSong2, 0}, New Object() {frmShow.Destination, frmShow.CtlDisplay1.Page})
            frmOHD.cmdStop.PerformClick()
            Assert.True(frmShow.IsDisposed)
            ' Stop must both dispose the window and remove it from maDisplay.
            Assert.Empty(CType(GetPrivate(frmOHD, "maDisplay"), List(Of frmDisplay)))
        Finally
            CloseProgram()
        End Try
    End Sub

    ''' <summary>
    ''' The banner must span the full width of screen 1 and sit flush with its bottom edge. For a
    ''' 1024x768 screen at X = 1024 and a 60-pixel banner, the expected bounds are (1024, 708, 1024,
    ''' 60).
    ''' </summary>
    <Fact>
    Public Sub InterruptBannerSpansTheBottomEdgeOfTheDisplayScreen()
        StartProgram()
        Try
            Dim frmOHD As frmOverheadDisplay = OpenOperator()
            frmOHD.cmdInterrupt.PerformClick()
            Dim frmAsk As frmOverheadInterrupt = Global.LANBEZA.My.MyProject.Forms.frmOverheadInterrupt
            frmAsk.txtMessage.Text = "Your car lights are on"
            frmAsk.cboPosition.Text = "Bottom"
            frmAsk.cmdOK.PerformClick()
            Wait(300)
            ' maInterrupt is the private list of open banners, and Single requires exactly one.
            Dim frmBanner As frmInterruptMessage = CType(GetPrivate(frmOHD, "maInterrupt"), List(Of frmInterruptMessage)).Single()
            Dim rctScreen As Rectangle = Screen.AllScreens(1).Bounds
            Assert.Equal(New Rectangle(rctScreen.X, rctScreen.Bottom - frmBanner.Height, rctScreen.Width, frmBanner.Height), frmBanner.Bounds)
            frmAsk.cmdStop.PerformClick()
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub EachPageShowsTheBackgroundStoredForIt()
        StartProgram()
        Try
            ' Each file is named after its colour's red value: 0.png is green and 200.png is red.
            ' Those names are what the background string refers to.
            For Each objColour In {Color.FromArgb(0, 128, 0), Color.FromArgb(200, 0, 0)}
                Using bmpImage As New Bitmap(64, 48)
                    Using g As Graphics = Graphics.FromImage(bmpImage)
                        g.Clear(objColour)
                    End Using
                    bmpImage.Save(Path.Combine(INIFile.ImagePath, objColour.R & ".png"), Imaging.ImageFormat.Png)
                End Using
            Next
            ' "0" is the song's default image, "2" the image of its second page
            Dim intSong As Integer = AddSong("Song One", "Page one" & NL & NL & "Page two" & NL & NL & "Page three", "0~0.png|2~200.png")
            Dim frmOHD As frmOverheadDisplay = OpenOperator(intSong)
            frmOHD.cmdDisplay.PerformClick()
            Dim frmShow As frmDisplay = Display(frmOHD)
            ' Page one has no entry of its own, so it shows the song's default green image.
            Assert.Equal(Color.FromArgb(0, 128, 0).ToArgb, CentreColour(frmShow))
            frmOHD.cmdNextPage.PerformClick()
            ' The entry "2" applies to the second page, whose zero-based Page index is 1.
            Assert.Equal(Color.FromArgb(200, 0, 0).ToArgb, CentreColour(frmShow))
            frmOHD.cmdNextPage.PerformClick()
            ' The third page has no entry and falls back to the default, so a page entry affects
            ' only its own page.
            Assert.Equal(Color.FromArgb(0, 128, 0).ToArgb, CentreColour(frmShow))
            frmOHD.cmdStop.PerformClick()
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub PageTooLongForThePreviewEvenAtOnePointIsStillPreviewedAndShown()
        StartProgram()
        Try
            ' The 400 lines are joined by single line breaks with no blank line, so they form one
            ' page far too tall for the preview.
            Dim intSong As Integer = AddSong("Long Song", String.Join(NL, Enumerable.Range(1, 400).Select(Function(i) "Line " & i)))
            Dim frmOHD As frmOverheadDisplay = OpenOperator(intSong)
            ' Exactly one ctlDisplay in the preview panel shows that the preview was built, not
            ' skipped.
            Assert.Equal(1, frmOHD.pnlPreview.Controls.OfType(Of ctlDisplay)().Count())
            frmOHD.cmdDisplay.PerformClick()
            Assert.Equal(intSong, Display(frmOHD).Destination)
            frmOHD.cmdStop.PerformClick()
        Finally
            CloseProgram()
        End Try
    End Sub

    ''' <summary>
    ''' Runs once per player setting and checks that the matching player form type is created.
    ''' </summary>
    <Theory>
    <InlineData("WMP", "frmDisplayMediaWMP")>
    <InlineData("VLC", "frmDisplayMediaVLC")>
    Public Sub MediaEntryPlaysAndItsEndShowsTheNextItem(ByVal pstrPlayer As String, ByVal pstrForm As String)
        StartProgram()
        Try
            ' Set before the operator window opens, so the player it creates follows this setting.
            INIFile.MediaPlayback = pstrPlayer
            Dim intSong As Integer = AddSong("After Clip", "After the clip")
            Dim frmOHD As frmOverheadDisplay = OpenOperator()
            AddFileEntry(frmOHD, MakeWav(1))
            frmOHD.ctlList.List.SelectedItem = frmOHD.ctlList.List.Items.Cast(Of clsListItem)().First(Function(i) i.IntegerValue = intSong)
            CallPrivate(frmOHD, "cmdAddItem_Click", Nothing, Nothing)
            frmOHD.lstOverheads.SelectedIndex = 0
            frmOHD.cmdDisplay.PerformClick()
            Dim frmShow As frmDisplay = Display(frmOHD)
            ' _frmMedia is the operator window's private player form.
            Dim frmPlayer As frmMedia = CType(GetPrivate(frmOHD, "_frmMedia"), frmMedia)
            Assert.Equal(pstrForm, frmPlayer.GetType.Name)
            Assert.True(frmPlayer.Visible)
            ' The display holds this negative Destination while the clip plays.
            Assert.Equal(-5, frmShow.Destination)
            Wait(600)
            ' Still unchanged after 600 ms, so the one-second clip is not cut short.
            Assert.Equal(-5, frmShow.Destination)
            ' Allows up to four seconds for the clip to end and the display to move on to the
            ' song.
            Wait(4000, Function() frmShow.Destination = intSong)
            Assert.Equal(intSong, frmShow.Destination)
            Assert.False(frmPlayer.Visible)
            frmOHD.cmdStop.PerformClick()
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub MediaEntryWithNoDisplayScreenKeepsThePreviewDuringAndAfterTheClip()
        StartProgram()
        Try
            Dim intSong As Integer = AddSong("After Clip", "After the clip")
            Dim frmOHD As frmOverheadDisplay = OpenOperator()
            ' screen 1 set to None: the clip plays, but no display window is made
            CType(CallPrivate(frmOHD, "GetMonitorCombo", 1), ComboBox).SelectedIndex = 3
            AddFileEntry(frmOHD, MakeWav(1))
            frmOHD.ctlList.List.SelectedItem = frmOHD.ctlList.List.Items.Cast(Of clsListItem)().First(Function(i) i.IntegerValue = intSong)
            CallPrivate(frmOHD, "cmdAddItem_Click", Nothing, Nothing)
            frmOHD.lstOverheads.SelectedIndex = 0
            frmOHD.cmdDisplay.PerformClick()
            Dim frmPlayer As frmMedia = CType(GetPrivate(frmOHD, "_frmMedia"), frmMedia)
            Assert.True(frmPlayer.Visible)
            ' Called once while the clip plays and again after it ends. Both calls must complete,
            ' and the player must still hide in between.
            frmOHD.DisplayDouble()
            Wait(4000, Function() Not frmPlayer.Visible)
            Assert.False(frmPlayer.Visible)
            frmOHD.DisplayDouble()
            frmOHD.cmdStop.PerformClick()
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub CustomMessageSavedInTheOperatorWindowIsListedAndLeavesTheListWhenDeleted()
        StartProgram()
        Try
            Dim frmOHD As frmOverheadDisplay = OpenOperator()
            frmOHD.txtName.Text = "Notices"
            ' The handler is called directly with the name typed in. The list must then hold only
            ' that saved name.
            CallPrivate(frmOHD, "cmdSave_Click", Nothing, Nothing)
            Assert.Equal({"Notices"}, frmOHD.lstItems.Items.Cast(Of clsListItem)().Select(Function(i) i.DisplayText))
            ' Deleting asks for confirmation, which the answerer gives as Yes. Answering stops
            ' once the Using block ends.
            Using New DialogAnswerer("Yes")
                CallPrivate(frmOHD, "cmdDelete_Click", Nothing, Nothing)
            End Using
            Assert.Empty(frmOHD.lstItems.Items)
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub PowerPointEntryRunsItsSlideShowAndTheNextPageFollowsItsEnd()
        StartProgram()
        Try
            Dim strShow As String = Path.Combine(gstrUserDataPath, "notices.pptx")
            ' An empty file carrying a .pptx name is all this test's entry is given.
            File.WriteAllBytes(strShow, New Byte() {})
            Dim intSong As Integer = AddSong("After Show", "After the show")
            Dim frmOHD As frmOverheadDisplay = OpenOperator()
            AddFileEntry(frmOHD, strShow)
            frmOHD.ctlList.List.SelectedItem = frmOHD.ctlList.List.Items.Cast(Of clsListItem)().First(Function(i) i.IntegerValue = intSong)
            CallPrivate(frmOHD, "cmdAddItem_Click", Nothing, Nothing)
            frmOHD.lstOverheads.SelectedIndex = 0
            ' the presenter ends the show after a second
            Dim blnShown As Boolean = False
            ' Polls once a second among the program's open forms. It stops itself on the first
            ' match, so the show window is closed only once, and blnShown records that the window
            ' appeared.
            Dim tmrEnd As New Timer With {.Interval = 1000}
            AddHandler tmrEnd.Tick, Sub()
                                        Dim frmShowWindow As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Text = "PowerPoint Slide Show")
                                        If frmShowWindow Is Nothing Then Exit Sub
                                        tmrEnd.Stop()
                                        blnShown = True
                                        frmShowWindow.Close()
                                    End Sub
            tmrEnd.Start()
            ' The assertions right after this block rely on the click returning only after the
            ' show window has closed. The timer fires during the click, and any message box is
            ' answered with OK.
            Using New DialogAnswerer("OK")
                frmOHD.cmdDisplay.PerformClick()
            End Using
            tmrEnd.Dispose()
            Assert.True(blnShown)
            Assert.Equal(-4, Display(frmOHD).Destination)
            ' The private _cPP field is expected to be cleared once the show has ended.
            Assert.Null(GetPrivate(frmOHD, "_cPP"))
            frmOHD.cmdNextPage.PerformClick()
            Assert.Equal(intSong, Display(frmOHD).Destination)
            frmOHD.cmdStop.PerformClick()
        Finally
            CloseProgram()
        End Try
    End Sub

    ''' <summary>
    ''' Song one's two pages and song two's one page make three slides in total, and the last slide
    ''' carries the second song.
    ''' </summary>
    <Fact>
    Public Sub ExportWritesOneSlidePerPageOfTheSequence()
        StartProgram()
        Try
            Dim strFile As String = Path.Combine(gstrUserDataPath, "overheads.pptx")
            Dim intSong1 As Integer = AddSong("Song One", "Page one" & NL & NL & "Page two")
            Dim intSong2 As Integer = AddSong("Song Two", "Other song")
            Dim frmOHD As frmOverheadDisplay = OpenOperator(intSong1, intSong2)
            ' the button is the one that a click on its place reaches
            Assert.Same(frmOHD.cmdPPExport, frmOHD.tbrSelected.GetItemAt(frmOHD.cmdPPExport.Bounds.X + 4, frmOHD.cmdPPExport.Bounds.Y + 4))
            ' The answerer clicks No on the layout question and enters strFile into the save
            ' dialog.
            Using objAnswers As New DialogAnswerer("No", strFile)
                frmOHD.cmdPPExport.PerformClick()
                ' Exactly one message box appeared, the layout question.
                Assert.Equal({"Powerpoint Layout"}, objAnswers.Titles)
            End Using
            Using zipFile As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(strFile)
                ' Ordering by string is correct here only because there are fewer than ten slides;
                ' "slide10" would sort before "slide2".
                Dim astrSlides() As String = zipFile.EntryFileNames.Where(Function(n) n Like "ppt/slides/slide*.xml").OrderBy(Function(n) n).ToArray()
                Assert.Equal({"ppt/slides/slide1.xml", "ppt/slides/slide2.xml", "ppt/slides/slide3.xml"}, astrSlides)
                Using srSlide As New StreamReader(zipFile("ppt/slides/slide3.xml").OpenReader())
                    Assert.Contains("Other song", srSlide.ReadToEnd())
                End Using
            End Using
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub ImportedTextBibleGivesThePlainVerseForAReference()
        StartProgram()
        Try
            Dim strText As String = Path.Combine(gstrUserDataPath, "web.txt")
            ' Each verse starts with the "$$" marker and its reference. A line without the marker
            ' continues the previous verse, as 3:16 does. Square brackets are the italic markers
            ' set below.
            File.WriteAllText(strText, "$$ John 3:15 that whoever believes in him should not perish." & NL &
                "$$ John 3:16 For God so loved the world, that he gave his [one and only] Son," & NL &
                "that whoever believes in him should not perish." & NL &
                "$$ John 3:17 For God didn't send his Son into the world to judge the world." & NL)
            ' Any question raised while processing is answered No, and the form is disposed after
            ' processing.
            Using frmCreate As New frmCreateBible, objAnswers As New DialogAnswerer("No")
                frmCreate.Show()
                frmCreate.txtTextFile.Text = strText
                frmCreate.optNewBible.Checked = True
                frmCreate.txtBibleDescription.Text = "World English Bible"
                frmCreate.txtBibleAbbreviation.Text = "WEB"
                frmCreate.txtVerseMarker.Text = "$$"
                frmCreate.txtItalicMarker.Text = "[]"
                frmCreate.cmdProcess.PerformClick()
            End Using
            Assert.True(BiblesPresent)
            ' The expected verse has its italic brackets removed and keeps its inner line break.
            ' Trim drops any surrounding whitespace.
            Assert.Equal("For God so loved the world, that he gave his one and only Son," & NL & "that whoever believes in him should not perish.",
                         ProcessReference("John 3:16", True, False, "WEB", False, True).Trim())
            ' a chapter and colon with no verse is an invalid reference
            Assert.Contains("Invalid Bible reference encountered", ProcessReference("John 3:", True, False, "WEB", False, True))
            ' a missing verse in the last part of a reading is refused and left out
            CurrentBible = "WEB"
            Dim frmOHD As frmOverheadDisplay = OpenOperator()
            frmOHD.txtBibleReference.Text = "John 3:16; John 3:99"
            Using objAnswers As New DialogAnswerer("OK")
                CallPrivate(frmOHD, "cmdBibleReference_Click", Nothing, Nothing)
                Assert.Equal({"Reference Error"}, objAnswers.Titles)
            End Using
            ' The whole reading is refused, even its valid first part.
            Assert.Empty(frmOHD.lstOverheads.Items)
            ' Only the valid reference is left in the text box afterwards.
            Assert.Equal({"John 3:16"}, ExtractReferences(frmOHD.txtBibleReference.Text))
            ' a chapter and colon with no verse is refused as well
            frmOHD.txtBibleReference.Text = "John 3:"
            Using objAnswers As New DialogAnswerer("OK")
                CallPrivate(frmOHD, "cmdBibleReference_Click", Nothing, Nothing)
                Assert.Equal({"Reference Error"}, objAnswers.Titles)
            End Using
            Assert.Empty(frmOHD.lstOverheads.Items)
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub ImportedXmlBibleHoldsItsVersesAndReportsTheMissingOnes()
        StartProgram()
        Try
            Dim strXml As String = Path.Combine(gstrUserDataPath, "web.xml")
            ' The file holds Genesis 1 with verses 1 and 2, and John 3 with verses 16 and 17, as
            ' b, c and v elements keyed by their n attributes.
            File.WriteAllText(strXml, "<?xml version=""1.0"" encoding=""UTF-8""?>" & NL & "<bible>" & NL & "<b n=""Genesis"">" & NL & "<c n=""1"">" & NL &
                "<v n=""1"">In the beginning God created the heavens and the earth.</v>" & NL & "<v n=""2"">The earth was formless and empty.</v>" & NL &
                "</c>" & NL & "</b>" & NL & "<b n=""John"">" & NL & "<c n=""3"">" & NL & "<v n=""16"">For God so loved the world.</v>" & NL &
                "<v n=""17"">For God didn't send his Son into the world to judge the world.</v>" & NL & "</c>" & NL & "</b>" & NL & "</bible>" & NL)
            Dim lstMessages As New List(Of String)
            Using frmImport As New frmImportBible With {.BibleFile = strXml}
                frmImport.Show()
                frmImport.txtBibleDescription.Text = "World English Bible"
                frmImport.txtBibleAbbreviation.Text = "WEB"
                ' lstMessages collects the messages shown while processing runs.
                Dialogs.Answering(Sub() frmImport.cmdProcess.PerformClick(), "", Nothing, lstMessages)
            End Using
            ' Lists every stored verse that has text, as "Book Chapter:Verse" joined by '|' in
            ' book, chapter and verse order.
            Using cnBible As New System.Data.SQLite.SQLiteConnection("Data Source=" & Path.Combine(gstrUserDataPath, "WEB.db")),
                  cmdRead As New System.Data.SQLite.SQLiteCommand("select group_concat(Book || ' ' || Chapter || ':' || Verse, '|') from (select * from Bible where VerseText is not null order by Book, Chapter, Verse)", cnBible)
                cnBible.Open()
                ' Books are stored by their number in the canonical order, so Genesis is 1 and
                ' John is 43, and only the four verses in the file have text.
                Assert.Equal("1 1:1|1 1:2|43 3:16|43 3:17", cmdRead.ExecuteScalar())
            End Using
            Assert.Contains("copied to the clipboard", lstMessages.Single())
            ' The clipboard report names Genesis 1:3, the first verse absent after the two that
            ' were imported.
            Assert.Contains("Genesis 1:3 verse text is missing.", Clipboard.GetText())
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub ImagePickerShowsTheImageFolderAndADoubleClickChoosesTheImage()
        StartProgram()
        Try
            For Each strName As String In {"amber.png", "blue.png"}
                Using bmpImage As New Bitmap(40, 30), grfFill As Graphics = Graphics.FromImage(bmpImage)
                    ' Filled solid, so the preview's centre pixel shows which file was chosen.
                    grfFill.Clear(If(strName = "blue.png", Color.Blue, Color.Orange))
                    bmpImage.Save(Path.Combine(INIFile.ImagePath, strName), Imaging.ImageFormat.Png)
                End Using
            Next
            Dim astrShown() As String = {}
            ' Called on every tick while the thumbnail viewer is modal. It does nothing until the
            ' tiles exist, then records the file names shown and picks the blue tile.
            Dim actPick As Action(Of Form) = Sub(frmDialog)
                                                 Dim lstTiles = CType(frmDialog, frmThumbnailViewer).ThumbnailView1.Controls.OfType(Of ImageControl)().ToList()
                                                 If lstTiles.Count = 0 Then Exit Sub
                                                 astrShown = lstTiles.Select(Function(t) Path.GetFileName(t.FileName)).ToArray()
                                                 ' a double click starts with a click, which selects the tile
                                                 Dim ctlBlue As ImageControl = lstTiles.First(Function(t) t.FileName.EndsWith("blue.png"))
                                                 CallPrivate(ctlBlue, "_pictureBox_Click", Nothing, EventArgs.Empty)
                                                 CallPrivate(ctlBlue, "_pictureBox_DoubleClick", Nothing, EventArgs.Empty)
                                             End Sub
            Using ctlImage As New ctlBackground, objAnswers As New DialogAnswerer("OK", pactOther:=actPick)
                ' Opens the viewer modally; the call returns once the double click has chosen a
                ' file.
                CallPrivate(ctlImage, "mnuImageSelect_Click", Nothing, EventArgs.Empty)
                ' ImageFile holds only the file name, not the image folder.
                Assert.Equal("blue.png", ctlImage.ImageFile)
                Dim bmpPreview As Bitmap = CType(ctlImage.pbImage.BackgroundImage, Bitmap)
                Assert.Equal(Color.Blue.ToArgb, bmpPreview.GetPixel(bmpPreview.Width \ 2, bmpPreview.Height \ 2).ToArgb)
            End Using
            ' Amber being listed shows the viewer displayed the whole folder, not just the chosen
            ' file.
            Assert.Contains("amber.png", astrShown)
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub OverheadOptionsShowTheSettingsAndOKSavesTheChanges()
        StartProgram()
        Try
            ' Starting from VLC makes the switch to Windows Media Player a real change for the
            ' save to record.
            INIFile.MediaPlayback = "VLC"
            Dim intBefore As Integer = INIFile.OHD.MaxFontSize
            Dim strShown As String = ""
            Using New DialogAnswerer("OK", pactOther:=Sub(frmDialog)
                                                          Dim frmOptions As frmOverheadOptions = CType(frmDialog, frmOverheadOptions)
                                                          ' The text is read before it is changed, so it
                                                          ' reflects the saved maximum font size.
                                                          strShown = frmOptions.cboMaxFontSize.Text
                                                          frmOptions.cboMaxFontSize.Text = "60"
                                                          frmOptions.cboMediaPlayback.Text = "Windows Media Player"
                                                          frmOptions.cmdOK.PerformClick()
                                                      End Sub)
                Global.LANBEZA.My.MyProject.Forms.frmMDIMain.mnuOverheadsOptions.PerformClick()
            End Using
            Assert.Equal(intBefore.ToString, strShown)
            Assert.Equal(60, INIFile.OHD.MaxFontSize)
            ' The player name chosen in the combo is saved in its short form, "WMP".
            Assert.Equal("WMP", INIFile.MediaPlayback)
        Finally
            CloseProgram()
        End Try
    End Sub

    ''' <summary>
    ''' Setting LoadSongID before Show makes the window start the display by itself, with no Display
    ''' click.
    ''' </summary>
    <Fact>
    Public Sub SingleSongFromItsIDStartsByItselfAndCtrlXClosesTheOperatorWindow()
        StartProgram()
        Try
            Dim intSong As Integer = AddSong("Only Song", "Page one" & NL & NL & "Page two")
            Dim frmOHD As New frmOverheadDisplay
            frmOHD.LoadSongID = intSong
            frmOHD.Show()
            ' Polls for up to two seconds until the display window has been added to maDisplay.
            Wait(2000, Function() CType(GetPrivate(frmOHD, "maDisplay"), List(Of frmDisplay)).Count > 0)
            Dim frmShow As frmDisplay = CType(GetPrivate(frmOHD, "maDisplay"), List(Of frmDisplay)).First()
            Assert.Equal(intSong, frmShow.Destination)
            Assert.True(frmShow.SingleSong)
            ' Sends X with the second flag set, the Ctrl+X of the test's name.
            frmShow.PassKeyDown(Keys.X, False, True, False)
            Wait(300)
            ' The key closes the operator window and its display window together.
            Assert.True(frmOHD.IsDisposed)
            Assert.True(frmShow.IsDisposed)
        Finally
            CloseProgram()
        End Try
    End Sub
End Class
