Imports System.IO
Imports LANBEZA

''' <summary>
''' Import, export, sync, reports and documents: the song documents (PDF and RTF), each
''' importer reading one small file through its own selector run, the LANBEZA export read back by
''' the LANBEZA importers, a sync from one database to its copy, the sync file conversion, and
''' the popularity and CCLI reports.
''' </summary>
<Collection("LANBEZA")>
Public Class ImportSyncTests

    ''' <summary>
    ''' Answers the program's message boxes with the given button, and its duplicate questions with
    ''' "keep existing", while a test waits in them.
    ''' </summary>
    Private NotInheritable Class MessageAnswerer
        Implements IDisposable
        ''' <summary>
        ''' A Windows Forms timer raises Tick on the UI thread, and only while a message loop is
        ''' pumping. A modal dialog runs its own loop, so the answerer acts while a test is blocked
        ''' inside that dialog. It checks every 200 milliseconds.
        ''' </summary>
        Private WithEvents mtmrCheck As New Timer With {.Interval = 200}
        Private ReadOnly mstrButton As String
        ''' <summary>
        ''' Holds the conflict message text or the dialog caption of each window answered, in the
        ''' order they were answered. Tests assert on it to show that no question was asked, or that
        ''' exactly one was asked.
        ''' </summary>
        Public ReadOnly Titles As New List(Of String)

        ''' <summary>
        ''' The timer starts here, so answering begins as soon as the object is made and goes on
        ''' until Dispose. The expected button text is compared with the ampersand mnemonic markers
        ''' removed, so "OK" matches "&amp;OK".
        ''' </summary>
        Public Sub New(ByVal pstrButton As String)
            mstrButton = pstrButton
            mtmrCheck.Start()
        End Sub

        ''' <summary>
        ''' Handles data-conflict windows first: it records the message and always clicks Keep
        ''' Existing, whatever button was given. Message boxes are found by their form type name.
        ''' Each set of open forms is copied with ToList before any click, because clicking closes a
        ''' form and changes Application.OpenForms during the loop.
        ''' </summary>
        Private Sub mtmrCheck_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mtmrCheck.Tick
            For Each frmConflict In Application.OpenForms.OfType(Of frmDataConflict)().ToList()
                Titles.Add(frmConflict.lblMessage.Text)
                frmConflict.cmdKeepExisting.PerformClick()
            Next
            For Each frmDialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType.Name = "MessageBoxForm").ToList()
                Titles.Add(frmDialog.Text)
                Dim cmdButton = frmDialog.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = mstrButton)
                ' When no button carries the given text, the first button of the dialog is clicked
                ' instead. A dialog with no buttons at all would make First throw inside the timer
                ' tick.
                If cmdButton Is Nothing Then cmdButton = frmDialog.Controls.OfType(Of Button)().First()
                cmdButton.PerformClick()
            Next
        End Sub

        ''' <summary>
        ''' Disposing the timer stops all answering. Any dialog that opens after this waits for a
        ''' real user.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            mtmrCheck.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' The GUID in "N" format gives 32 hex digits with no hyphens. Repeated or parallel runs
    ''' therefore never share a folder. Every test that makes a folder deletes it recursively in its
    ''' Finally block.
    ''' </summary>
    Private Shared Function NewFolder(ByVal pstrName As String) As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "lanbeza-" & pstrName & "-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

    ''' <summary>
    ''' Gives each song two lines of words and a chord line with chords in braces, so the document,
    ''' export and sync tests have both words and chords to carry. For "Doc Song One" the words are
    ''' "Verse of Doc Song One", a line break, then "line two". The returned ID is the one
    ''' SaveRecord assigned.
    ''' </summary>
    Private Shared Function AddSong(ByVal pstrTitle As String) As Integer
        Dim objSong As New clsSong With {.Title = pstrTitle, .AuthorWords = "Writer", .Words = "Verse of " & pstrTitle & vbCrLf & "line two", .Chords = "{G}Verse of {D}" & pstrTitle}
        Assert.True(objSong.SaveRecord())
        Return objSong.SongID
    End Function

    ''' <summary>
    ''' The inner query sorts by title and group_concat joins the results with '|'. Two songs "B"
    ''' and "A" give "A|B". The check depends on group_concat following the order of the subquery.
    ''' </summary>
    Private Shared Function SongTitles() As String
        Return ReturnKeyValue("select group_concat(Title, '|') from (select Title from Songs order by Title)")
    End Function

    <Fact>
    Public Sub SongDocumentsInEveryStyleHoldTheSongsAndBreakPagesBetweenThem()
        ' Each test starts the program at the top of its Try and closes it in Finally, so no
        ' database state carries from one test to the next.
        StartProgram()
        Dim strFolder As String = NewFolder("docs")
        Try
            Dim aintSongs As Integer() = {AddSong("Doc Song One"), AddSong("Doc Song Two")}
            ' The same two songs are rendered in each of the three styles. The page-break argument
            ' is True for all of them, so every style must give exactly two pages.
            For Each intStyle As DocumentStyles In {DocumentStyles.Overhead, DocumentStyles.SongBook, DocumentStyles.ChordSheet}
                ' The third argument is the page-break switch that the comments below rely on.
                ' Document settings come from the INI file as the program holds them.
                Dim objDoc = CreateSongDocument(aintSongs, intStyle, True, INIFile.DocumentSettings, False)
                Dim strPDF As String = Path.Combine(strFolder, intStyle.ToString & ".pdf")
                ' One document object feeds both writers, so the PDF page count and the RTF text
                ' describe the same layout.
                CreatePDFDocument(strPDF, objDoc)
                CreateRTFDocument(Path.Combine(strFolder, intStyle.ToString & ".rtf"), objDoc)
                ' The RTF is read back as plain text. Titles appear there literally, so a Contains
                ' check is enough to show both songs were written.
                Dim strRTF As String = File.ReadAllText(Path.Combine(strFolder, intStyle.ToString & ".rtf"))
                Assert.All({"Doc Song One", "Doc Song Two"}, Sub(t) Assert.Contains(t, strRTF))
                ' a page break puts each short song on its own page
                Assert.Equal(2, PdfSharp.Pdf.IO.PdfReader.Open(strPDF, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).PageCount)
            Next
            ' without it they share one
            CreatePDFDocument(Path.Combine(strFolder, "together.pdf"), CreateSongDocument(aintSongs, DocumentStyles.SongBook, False, INIFile.DocumentSettings, False))
            ' The same songs in the song-book style, with the page-break switch False, must fit on
            ' one page. Each song is only a title and two short lines.
            Assert.Equal(1, PdfSharp.Pdf.IO.PdfReader.Open(Path.Combine(strFolder, "together.pdf"), PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).PageCount)
        Finally
            ' CloseProgram runs before the folder is deleted, and both run even when an assertion
            ' fails. Deleting is recursive, so the PDF and RTF files go with the folder.
            CloseProgram()
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub PrintingAChordSheetCountsACcliMusicCopyButAMeetingDocumentCountsNone()
        StartProgram()
        Try
            Dim intSong As Integer = AddSong("Printed Song")
            ' A meeting must have a type. The lowest MeetingTypes ID is taken, so the fresh
            ' database must hold at least one meeting type.
            Dim objMeeting As New clsMeeting With {.Description = "Printed Meeting", .MeetingTypeID = CInt(ReturnKeyValue("select min(ID) from MeetingTypes")), .MeetingDate = Today}
            Assert.True(objMeeting.SaveRecord())
            ' The answerer clicks OK on any message box that printing raises. The last assertion
            ' of the block then shows that none came up at all.
            Using objAnswers As New MessageAnswerer("OK")
                ' Clearing the CCLI update list first means the counts below come only from this
                ' one print.
                gcUpdateCCLI.Reset()
                Using frmCreate As New frmCreateDocument
                    ' The style is passed as its name, "ChordSheet". Single then requires that
                    ' printing it queues exactly one CCLI entry, flagged as music, for this song.
                    frmCreate.LoadSong(intSong, "ChordSheet")
                    frmCreate.Show()
                    frmCreate.cmdPrint.PerformClick()
                End Using
                Assert.True(gcUpdateCCLI.UpdateList.Single().Music)
                Assert.Equal(intSong, gcUpdateCCLI.UpdateList.Single().SongID)

                ' The list is cleared again so that the meeting print is judged alone. Printing a
                ' meeting document must leave nothing pending and still set Done.
                gcUpdateCCLI.Reset()
                Using frmCreate As New frmCreateDocument
                    frmCreate.LoadMeeting(objMeeting.MeetingID)
                    frmCreate.Show()
                    frmCreate.cmdPrint.PerformClick()
                    Assert.True(frmCreate.Done)
                End Using
                Assert.False(gcUpdateCCLI.PendingUpdates)
                Assert.Empty(objAnswers.Titles)
            End Using
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub SavingAfterAListEditWithoutRefreshHoldsTheSongsLeftInTheList()
        StartProgram()
        Dim strFolder As String = NewFolder("edited")
        Try
            Dim strFile As String = Path.Combine(strFolder, "edited.rtf")
            Using frmCreate As New frmCreateDocument
                frmCreate.LoadSong(AddSong("Dropped Song"), "Overhead")
                frmCreate.LoadSong(AddSong("Staying Song"), "Overhead")
                frmCreate.Show()
                ' Songs stay in the list in the order they were loaded, so index 0 is "Dropped
                ' Song". The Delete handler removes it without refreshing the document.
                frmCreate.lstSelected.SelectedIndex = 0
                ' CallPrivate runs the form's private click handler by name. The name must match
                ' the handler exactly, or the test breaks, not the form.
                CallPrivate(frmCreate, "cmdDeleteItem_Click", Nothing, EventArgs.Empty)
                ' The save handler runs inside Dialogs.Answering, which is given strFile as the
                ' answer for the file to save. The RTF must then hold only the song still in the
                ' list.
                Dialogs.Answering(Sub() CallPrivate(frmCreate, "mnuSaveAsRTF_Click", Nothing, EventArgs.Empty), strFile, Nothing, New List(Of String))
            End Using
            Dim strRTF As String = File.ReadAllText(strFile)
            Assert.Contains("Staying Song", strRTF)
            Assert.DoesNotContain("Dropped Song", strRTF)
        Finally
            CloseProgram()
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub DocumentDefaultsKeepAFractionalMarginAndTakeABlankOneAsZero()
        StartProgram()
        Try
            Using frmSetup As New frmDocumentSetup
                ' The starting settings fix the left margin at 25. The assertion can then show
                ' that a margin nobody typed into comes through unchanged.
                frmSetup.DocumentSettings = New DocSettings With {.DocumentMarginTop = 25, .DocumentMarginBottom = 20, .DocumentMarginLeft = 25, .DocumentMarginRight = 25, .DocumentPaperType = "A4"}
                frmSetup.Show()
                ' A top margin of 12.5 tests that the fraction survives, not rounded. The empty
                ' bottom margin must become 0 rather than an error or the old value.
                frmSetup.txtTop.Text = "12.5"
                frmSetup.txtBottom.Text = ""
                ' The Default button runs inside Dialogs.Answering with no file name. Its result
                ' is read from INIFile.DocumentSettings, not from the form.
                Dialogs.Answering(Sub() frmSetup.cmdDefault.PerformClick(), "", Nothing, New List(Of String))
            End Using
            ' The float literals fix the expected values at 12.5 for the top, 0 for the bottom and
            ' 25 for the left margin, compared as one array.
            Assert.Equal({12.5F, 0F, 25F}, {INIFile.DocumentSettings.DocumentMarginTop, INIFile.DocumentSettings.DocumentMarginBottom, INIFile.DocumentSettings.DocumentMarginLeft})
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub EachSongImporterReadsOneMadeFile()
        StartProgram()
        ' Messages are suppressed for the whole import run. Finally turns them back on, so a
        ' failing assertion does not leave later tests silent.
        gblnSuppressMessages = True
        Dim strFolder As String = NewFolder("import")
        Try
            ' Each importer is pointed at a whole folder. Every format therefore gets its own
            ' subfolder, so no importer meets another format's file.
            For Each strSub In {"ol", "os", "cp", "pr"}
                Directory.CreateDirectory(Path.Combine(strFolder, strSub))
            Next
            ' A chord element sits just before the first line, and a br element splits the verse
            ' into two lines. The assertions below expect the chord as "{G}" in Chords and the
            ' lines in Words.
            File.WriteAllText(Path.Combine(strFolder, "ol", "grace.xml"), "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf &
                "<song xmlns=""http://openlyrics.info/namespace/2009/song"" version=""0.8"">" & vbLf & "<properties>" & vbLf & "<titles>" & vbLf &
                "<title>OL Song</title>" & vbLf & "</titles>" & vbLf & "<authors>" & vbLf & "<author type=""words"">John Newton</author>" & vbLf & "</authors>" & vbLf &
                "</properties>" & vbLf & "<lyrics>" & vbLf & "<verse name=""v1"">" & vbLf & "<lines><chord name=""G""/>OL line one<br/>OL line two</lines>" & vbLf &
                "</verse>" & vbLf & "</lyrics>" & vbLf & "</song>" & vbLf)
            ' The file has no extension. Its lyrics put a chord line starting with "." above a
            ' lyric line starting with a space, and carry [V1] and [C] section labels.
            File.WriteAllText(Path.Combine(strFolder, "os", "OpenSong Test"), "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf & "<song>" & vbLf &
                "  <title>OS Song</title>" & vbLf & "  <author>Jane Writer</author>" & vbLf & "  <lyrics>[V1]" & vbLf & ".D          G" & vbLf &
                " OS verse line one" & vbLf & "[C]" & vbLf & " OS chorus line</lyrics>" & vbLf & "</song>" & vbLf)
            File.WriteAllText(Path.Combine(strFolder, "cp", "test.chopro"), "{title: CP Song}" & vbLf & "{copyright: 2010 CP Music}" & vbLf & vbLf &
                "[G]CP verse [C]line one" & vbLf)
            File.WriteAllText(Path.Combine(strFolder, "pr", "PresenterTest.txt"), "PR Song" & vbCrLf & ".i 1999 PR Music" & vbCrLf & ".k G" & vbCrLf & vbCrLf &
                ".1" & vbCrLf & "PR verse line one" & vbCrLf & vbCrLf & ".0" & vbCrLf & "PR chorus line" & vbCrLf)
            ' an OpenLP 2 database with one song, its author, topic and song book
            Dim strOLP As String = Path.Combine(strFolder, "songs.sqlite")
            ' The SQLite provider creates the file on open when it does not exist. The command's
            ' tables and rows form the source database that clsImportOpenLP reads.
            Using cnOLP As New System.Data.SQLite.SQLiteConnection("Data Source=" & strOLP)
                cnOLP.Open()
                ' The lyrics value is XML inside a SQL string literal. Its own single quotes are
                ' doubled as '' to escape them, and the verse text sits in a CDATA section.
                Using cmd As New System.Data.SQLite.SQLiteCommand(
                    "create table song_books (id INTEGER PRIMARY KEY, name VARCHAR(128)); insert into song_books values (1, 'LP Book');" &
                    "create table songs (id INTEGER PRIMARY KEY, song_book_id INTEGER, title VARCHAR(255), lyrics TEXT, verse_order VARCHAR(128), copyright VARCHAR(255), ccli_number VARCHAR(64), song_number VARCHAR(64));" &
                    "create table authors (id INTEGER PRIMARY KEY, display_name VARCHAR(255)); insert into authors values (1, 'LP Author');" &
                    "create table authors_songs (author_id INTEGER, song_id INTEGER); insert into authors_songs values (1, 1);" &
                    "create table topics (id INTEGER PRIMARY KEY, name VARCHAR(128)); insert into topics values (1, 'Grace');" &
                    "create table songs_topics (song_id INTEGER, topic_id INTEGER); insert into songs_topics values (1, 1);" &
                    "insert into songs values (1, 1, 'LP Song', '<?xml version=''1.0'' encoding=''UTF-8''?>" &
                    "<song version=""1.0""><lyrics><verse label=""1"" type=""v""><![CDATA[LP verse line]]></verse></lyrics></song>', 'V1', 'LP Copyright', '4755', '12');", cnOLP)
                    ' The SQLite provider runs every statement of the batch in this one call, so
                    ' all tables and rows exist before the connection closes.
                    cmd.ExecuteNonQuery()
                End Using
            End Using

            ' AutoRun lets each importer run through without the selector window waiting for a
            ' user. The window path has its own test further down.
            With New clsImportOpenLyrics : .AutoRun = True : .PassControl(Path.Combine(strFolder, "ol")) : End With
            With New clsImportOpenSong : .AutoRun = True : .PassControl(Path.Combine(strFolder, "os")) : End With
            With New clsImportChordPro : .AutoRun = True : .PassControl(Path.Combine(strFolder, "cp")) : End With
            Dim objPresenter As New clsImportPresenter With {.AutoRun = True}
            ' This importer is given its folder by setting its private field, and is then started
            ' with ImportControl instead of PassControl. The field name must match the class.
            SetPrivate(objPresenter, "mstrPath", Path.Combine(strFolder, "pr"))
            objPresenter.ImportControl()
            Dim objOpenLP As New clsImportOpenLP With {.AutoRun = True}
            SetPrivate(objOpenLP, "mstrFile", strOLP)
            ' FailIfMissing makes the open fail on a wrong path instead of quietly creating an
            ' empty database that would import nothing.
            SetPrivate(objOpenLP, "mconOLPDB", New System.Data.SQLite.SQLiteConnection("Data Source=" & strOLP & ";FailIfMissing=True;"))
            objOpenLP.ImportControl()
            ' Pooled connections keep the SQLite file open. Clearing the pools lets Finally delete
            ' the folder.
            System.Data.SQLite.SQLiteConnection.ClearAllPools()

            ' All five imports must land, one song each, shown here in title order.
            Assert.Equal("CP Song|LP Song|OL Song|OS Song|PR Song", SongTitles())
            Assert.Contains("OL line one", ReturnKeyValue("select Words from Songs where Title = 'OL Song'"))
            Assert.Contains("{G}", ReturnKeyValue("select Chords from Songs where Title = 'OL Song'"))
            Assert.Equal("John Newton", ReturnKeyValue("select AuthorWords from Songs where Title = 'OL Song'"))
            Assert.Contains("OS chorus line", ReturnKeyValue("select Words from Songs where Title = 'OS Song'"))
            ' Worked example: the chord line ".D          G" without its dot has D at column 0 and
            ' G at column 11. The lyric " OS verse line one" without its space has "n" of "line"
            ' at column 11. So the chords become "{D}OS verse li{G}ne one". A blank line follows
            ' each section, including the last.
            Assert.Equal(String.Join(Environment.NewLine, {"[V1]{D}OS verse li{G}ne one", "", "[C]OS chorus line", ""}), ReturnKeyValue("select Chords from Songs where Title = 'OS Song'"))
            ' Trim allows for line breaks around the words. The chords in brackets must be gone
            ' and the text between them joined.
            Assert.Equal("CP verse line one", ReturnKeyValue("select Words from Songs where Title = 'CP Song'").Trim)
            Assert.Equal("2010 CP Music", ReturnKeyValue("select Copyright from Songs where Title = 'CP Song'"))
            Assert.Equal("1999 PR Music", ReturnKeyValue("select Copyright from Songs where Title = 'PR Song'"))
            Assert.Contains("PR chorus line", ReturnKeyValue("select Words from Songs where Title = 'PR Song'"))
            Assert.Equal("LP Author|LP Copyright|4755|LP Book|LP verse line", ReturnKeyValue("select AuthorWords || '|' || Copyright || '|' || CCLI || '|' || Source || '|' || Words from Songs where Title = 'LP Song'"))
        Finally
            ' Reset here even when an assertion fails. Other tests start with messages shown.
            gblnSuppressMessages = False
            CloseProgram()
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub OpenSongSecondChorusIsLabelledAsAChorusOnItsFirstLine()
        StartProgram()
        gblnSuppressMessages = True
        Dim strFolder As String = NewFolder("os")
        Try
            ' Two numbered choruses, each with its own chord line, test how chorus labels are
            ' carried.
            File.WriteAllText(Path.Combine(strFolder, "Two Choruses"), "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf & "<song>" & vbLf &
                "  <title>Two Choruses</title>" & vbLf & "  <lyrics>[C1]" & vbLf & ".D" & vbLf & " First chorus" & vbLf & "[C2]" & vbLf & ".G" & vbLf &
                " Second chorus</lyrics>" & vbLf & "</song>" & vbLf)
            With New clsImportOpenSong : .AutoRun = True : .PassControl(strFolder) : End With
            ' The first chorus label [C1] is stored as [C], while the second keeps [C2]. Each
            ' chord moves onto the first character of its line.
            Assert.Equal(String.Join(Environment.NewLine, {"[C]{D}First chorus", "", "[C2]{G}Second chorus", ""}), ReturnKeyValue("select Chords from Songs where Title = 'Two Choruses'"))
        Finally
            gblnSuppressMessages = False
            CloseProgram()
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub OpenLyricsSongbookWithAnEmptyNameGivesNoSourceAndKeepsItsEntry()
        StartProgram()
        gblnSuppressMessages = True
        Dim strFolder As String = NewFolder("olbook")
        Try
            ' The songbook element has an empty name but an entry of 48.
            File.WriteAllText(Path.Combine(strFolder, "book.xml"), "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf &
                "<song xmlns=""http://openlyrics.info/namespace/2009/song"" version=""0.8"">" & vbLf & "<properties>" & vbLf & "<titles>" & vbLf &
                "<title>Book Song</title>" & vbLf & "</titles>" & vbLf & "<songbooks>" & vbLf & "<songbook name="""" entry=""48""/>" & vbLf & "</songbooks>" & vbLf &
                "</properties>" & vbLf & "<lyrics>" & vbLf & "<verse name=""v1"">" & vbLf & "<lines>Book line</lines>" & vbLf & "</verse>" & vbLf & "</lyrics>" & vbLf & "</song>" & vbLf)
            With New clsImportOpenLyrics : .AutoRun = True : .PassControl(strFolder) : End With
            ' Because || with NULL gives NULL in SQLite, the result "|48" shows that Source is
            ' stored as empty text, not NULL, and that the entry still reaches SongNumber.
            Assert.Equal("|48", ReturnKeyValue("select Source || '|' || SongNumber from Songs where Title = 'Book Song'"))
        Finally
            gblnSuppressMessages = False
            CloseProgram()
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub SongFilesInTheChosenEncodingAreListedAndAChordProCloseBraceBeforeAnOpenOneIsImported()
        StartProgram()
        gblnSuppressMessages = True
        Dim strFolder As String = NewFolder("cpbrace")
        Try
            ' UTF-16 without a byte order mark: only the encoding chosen in the options reads it
            INIFile.TextEncoding = "Unicode"
            ' The third line has a stray close brace before a chord. The expected words further
            ' down show that the text up to and including that brace is dropped and the rest kept.
            File.WriteAllText(Path.Combine(strFolder, "a.chopro"), "{title: Café Song}" & vbLf & "Café [G]grace" & vbLf & "a}b[C]c" & vbLf, New Text.UnicodeEncoding(False, False))
            Dim objList As New clsImportChordPro
            SetPrivate(objList, "mstrPath", strFolder)
            ' A bare CheckedListBox with no form is enough for ListEntries, which adds clsListItem
            ' objects whose DisplayText is the song title.
            Dim lstItems As New CheckedListBox
            objList.ListEntries(lstItems)
            Assert.Equal("Café Song", CType(lstItems.Items(0), clsListItem).DisplayText)
            ' The extensionless file and the .xml file sit in the same folder as the .chopro file.
            ' Each lister must therefore pick out its own format from mixed files.
            File.WriteAllText(Path.Combine(strFolder, "b"), "<song>" & vbLf & "<title>Café OpenSong</title>" & vbLf & "</song>", New Text.UnicodeEncoding(False, False))
            File.WriteAllText(Path.Combine(strFolder, "c.xml"), "<song version=""0.8"">" & vbLf & "<title>Café OpenLyrics</title>" & vbLf & "</song>", New Text.UnicodeEncoding(False, False))
            For Each objImport As clsImportDefinition In {New clsImportOpenSong, New clsImportOpenLyrics}
                SetPrivate(objImport, "mstrPath", strFolder)
                lstItems.Items.Clear()
                objImport.ListEntries(lstItems)
                ' StartsWith accepts both "Café OpenSong" and "Café OpenLyrics", because both
                ' files lie in the one folder. The check is that the accented title is read, not
                ' which file comes first.
                Assert.StartsWith("Café Open", CType(lstItems.Items(0), clsListItem).DisplayText)
            Next
            With New clsImportChordPro : .AutoRun = True : .PassControl(strFolder) : End With
            ' The accented word must survive the import. The brace line must give "bc" on its own
            ' line.
            Assert.Equal("Café grace" & Environment.NewLine & "bc", ReturnKeyValue("select Words from Songs where Title = 'Café Song'").Trim)
        Finally
            gblnSuppressMessages = False
            CloseProgram()
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub OpenLyricsExportOfAnOrderWithEmptyItemsIsReadBackWithItsKeyBeforeKeywords()
        StartProgram()
        gblnSuppressMessages = True
        Dim strFolder As String = NewFolder("olorder")
        Try
            ' The order string has empty items between its commas and after its last one. These
            ' must not reach the export.
            Dim objSong As New clsSong With {.Title = "Order Song", .Words = "Order line", .KeySignature = "G", .OHDOrder = "1,,,,,c,2,"}
            Assert.True(objSong.SaveRecord())
            Dim strXML As String = New clsOpenLyricsImportExport().XML(objSong.SongID, "")
            ' The empty items are dropped, and numbers and letters gain the verse-type prefix:
            ' "1", "c" and "2" become "v1 c v2".
            Assert.Contains("<verseOrder>v1 c v2</verseOrder>", strXML)
            ' keywords follow the key in the properties
            File.WriteAllText(Path.Combine(strFolder, "order.xml"), strXML.Replace("<key>G</key>", "<key>G</key>" & vbLf & "<keywords>grace, order</keywords>").Replace("Order Song", "Order Song Again"))
            With New clsImportOpenLyrics : .AutoRun = True : .PassControl(strFolder) : End With
            ' The import removes the "v" prefixes again, giving "1 c 2", and reads the key even
            ' though keywords follow it.
            Assert.Equal("G|1 c 2", ReturnKeyValue("select Signature || '|' || OHDOrder from Songs where Title = 'Order Song Again'"))
        Finally
            gblnSuppressMessages = False
            CloseProgram()
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub PresenterTagLinesWithoutAValueDoNotStopTheImport()
        StartProgram()
        gblnSuppressMessages = True
        Dim strFolder As String = NewFolder("presenter")
        Try
            ' Three tag lines carry no value after the tag. The verse tag and its line follow, so
            ' the import must carry on past the bare tags.
            File.WriteAllText(Path.Combine(strFolder, "Bare.txt"), "PR Bare Song" & vbCrLf & ".i" & vbCrLf & ".k" & vbCrLf & ".s" & vbCrLf & ".1" & vbCrLf & "PR bare line" & vbCrLf)
            Dim objPresenter As New clsImportPresenter With {.AutoRun = True}
            SetPrivate(objPresenter, "mstrPath", strFolder)
            objPresenter.ImportControl()
            Assert.Equal("PR Bare Song", SongTitles())
            Assert.Equal("", ReturnKeyValue("select Copyright from Songs"))
            Assert.Contains("PR bare line", ReturnKeyValue("select Words from Songs"))
        Finally
            gblnSuppressMessages = False
            CloseProgram()
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ImportThroughTheSelectorWindowEndsWithOkAndRefreshesTheList()
        StartProgram()
        gblnSuppressMessages = True
        Dim strFolder As String = NewFolder("selector")
        Try
            File.WriteAllText(Path.Combine(strFolder, "a.chopro"), "{title: Window Song}" & vbLf & "[G]Window [C]line" & vbLf)
            Dim objImport As New clsImportChordPro
            Dim lstUpdated As New List(Of ListTypes)
            ' The handler records each list type the importer asks to refresh. Single then
            ' requires exactly one refresh, of the song list.
            AddHandler objImport.PostLoadUpdate, Sub(t, g) lstUpdated.Add(t)
            ' the user ticks the song once it is listed and clicks Import
            Using tmrClick As New Timer With {.Interval = 200}
                ' The OK button is enabled only once the listing has filled. Until then the tick
                ' does nothing, so it never ticks an item that does not exist yet.
                AddHandler tmrClick.Tick, Sub()
                                              For Each frmSel In Application.OpenForms.OfType(Of frmImportSelector)().Where(Function(f) f.cmdOK.Enabled).ToList()
                                                  frmSel.lstItems.SetItemChecked(0, True)
                                                  frmSel.cmdOK.PerformClick()
                                              Next
                                          End Sub
                tmrClick.Start()
                ' PassControl blocks while the selector window is shown. The timer runs inside
                ' that window's message loop and clicks OK for the user.
                objImport.PassControl(strFolder)
            End Using
            Assert.Equal("Window Song", SongTitles())
            Assert.Equal(ListTypes.SongList, lstUpdated.Single())
        Finally
            gblnSuppressMessages = False
            CloseProgram()
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub FailedImportRollsBackAndSendsTheFileToSupport()
        StartProgram()
        Dim strFolder As String = NewFolder("broken")
        ' MailCatcher collects the mail the program sends, so the support message can be checked
        ' without a real mail server.
        Dim objMail As New MailCatcher
        Try
            ' the list finds a title in any case, the import only in the rule's: b.chopro's song has no
            ' title there, which stops the whole batch, and the song before it is rolled back
            File.WriteAllText(Path.Combine(strFolder, "a.chopro"), "{title: Whole Song}" & vbLf & "[G]Whole [C]line" & vbLf)
            ' The directive name "Title" is capitalised here. The listing still finds the song,
            ' but the import does not, and that fails the batch.
            File.WriteAllText(Path.Combine(strFolder, "b.chopro"), "{Title: Capital Song}" & vbLf & "[G]Capital [C]line" & vbLf)
            Dim lstMessages As New List(Of String)
            ' Dialogs.SendEmail is passed as the handler for the windows that open during the run.
            ' The messages shown are collected in lstMessages.
            Dialogs.Answering(Sub()
                                  With New clsImportChordPro : .AutoRun = True : .PassControl(strFolder) : End With
                              End Sub, "", AddressOf Dialogs.SendEmail, lstMessages)
            Assert.Contains("No records have been imported", lstMessages.First())
            ' The count of 0 shows that "Whole Song", imported before the failure, was rolled back
            ' with the rest.
            Assert.Equal(0, CInt(ReturnKeyValue("select count(*) from Songs")))
            ' Single requires exactly one caught message. It must name the support recipient and
            ' the failed import, and carry a zip part whose content names b.chopro.
            Dim strMessage As String = objMail.ReceivedMessages(1).Single()
            Assert.Contains("support@software-help.example", strMessage)
            Assert.Contains("Error Importing from ChordPro", strMessage)
            Assert.Contains("b.chopro", MailCatcher.MimePart(strMessage, "name=files_1.zip"))
        Finally
            objMail.Dispose()
            CloseProgram()
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub CsvContactsWithQuotesAndMultilineFieldsAreImported()
        StartProgram()
        gblnSuppressMessages = True
        Dim strFolder As String = NewFolder("csv")
        Try
            Dim strFile As String = Path.Combine(strFolder, "contacts.csv")
            ' The quoted field "Ann, Jr" holds the separator. "~" is the line-break marker inside
            ' Notes. The second row ends in an empty field.
            File.WriteAllText(strFile, "Surname,FirstName,Notes" & vbCrLf & "Csvperson,""Ann, Jr"",first~second" & vbCrLf & "Other,Bob," & vbCrLf)
            ' FirstLineColumns makes the header line name the source columns. MultilineSeparator
            ' turns "first~second" into two lines.
            Dim objDef As New clsCSVDef With {.ImportType = "Contacts", .Separator = ",", .MultilineSeparator = "~", .FirstLineColumns = True, .Filename = strFile}
            ' Each triple is the source column, the destination column and its type. Notes is
            ' loaded into Info, while the other two keep their names.
            For Each astrCol In {({"Surname", "Surname", "VARCHAR,150"}), ({"FirstName", "FirstName", "VARCHAR,150"}), ({"Notes", "Info", "TEXT"})}
                objDef.Definitions.Add(New clsCSVDef.ColumnDef With {.SourceColumn = astrCol(0), .DestinationColumn = astrCol(1), .DestinationColumnLabel = astrCol(1), .DestinationColumnType = astrCol(2)})
            Next
            ' ImportData reads the file into the definition. The contact importer is then handed
            ' that definition together with the file name.
            objDef.ImportData()
            With New clsImportContactCSV : .AutoRun = True : .PassControl(objDef, strFile) : End With
            Assert.Equal("2", ReturnKeyValue("select count(*) from Contacts where Surname in ('Csvperson', 'Other')"))
            Assert.Equal("Ann, Jr", ReturnKeyValue("select FirstName from Contacts where Surname = 'Csvperson'"))
            ' The two Replace calls turn any mix of CRLF and LF into CRLF. The check therefore
            ' holds whichever line ending the import stores.
            Assert.Equal("first" & vbCrLf & "second", ReturnKeyValue("select Info from Contacts where Surname = 'Csvperson'").Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf))
        Finally
            gblnSuppressMessages = False
            CloseProgram()
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub CsvWithoutTheOptionalFirstNameOrMeetingTypeColumnIsImported()
        StartProgram()
        gblnSuppressMessages = True
        Dim strFolder As String = NewFolder("csv")
        Try
            ' the listing takes both files; each lacks a column that only the listing checks for
            Dim strFile As String = Path.Combine(strFolder, "contacts.csv")
            ' The file holds only a Surname column and one row, with no FirstName column.
            File.WriteAllText(strFile, "Surname" & vbCrLf & "Onlysurname" & vbCrLf)
            Dim objDef As clsCSVDef = ReadCsv("Contacts", strFile, {({"Surname", "VARCHAR,150"})})
            With New clsImportContactCSV : .AutoRun = True : .PassControl(objDef, strFile) : End With
            Assert.Equal("1", ReturnKeyValue("select count(*) from Contacts where Surname = 'Onlysurname'"))

            strFile = Path.Combine(strFolder, "meetings.csv")
            ' This meetings file has a date and a description but no meeting-type column.
            File.WriteAllText(strFile, "MeetingDate,Description" & vbCrLf & "2026-05-03,Typeless meeting" & vbCrLf)
            objDef = ReadCsv("Meetings", strFile, {({"MeetingDate", "DATE"}), ({"Description", "VARCHAR,150"})})
            With New clsImportMeetingCSV : .AutoRun = True : .PassControl(objDef, strFile) : End With
            Assert.Equal("1", ReturnKeyValue("select count(*) from Meetings where Description = 'Typeless meeting'"))
        Finally
            ' an import that throws leaves its transaction open
            If TransactionActive Then TerminateTransaction()
            gblnSuppressMessages = False
            CloseProgram()
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub CsvSongsAndResourcesWithoutTheirNumberFieldsAreImported()
        StartProgram()
        gblnSuppressMessages = True
        Dim strFolder As String = NewFolder("csvnumbers")
        Try
            ' the second line of each file stops after its first field, so its number columns are empty
            For Each objCase In {New With {.Type = "Songs", .Columns = {({"Title", "VARCHAR,50"}), ({"SongNumber", "INTEGER"}), ({"CCLI", "INTEGER"})}, .Lines = "Title,No,CCLI" & vbCrLf & "Full Song,12,4755" & vbCrLf & "Short Song" & vbCrLf},
                                 New With {.Type = "Resources", .Columns = {({"Description", "VARCHAR,500"}), ({"Cost", "DECIMAL,15,2"}), ({"Copies", "INTEGER"})}, .Lines = "Description,Cost,Copies" & vbCrLf & "Full Projector,9.5,2" & vbCrLf & "Short Projector" & vbCrLf}}
                Dim strFile As String = Path.Combine(strFolder, objCase.Type & ".csv")
                File.WriteAllText(strFile, objCase.Lines)
                Dim objDef As clsCSVDef = ReadCsv(objCase.Type, strFile, objCase.Columns)
                If objCase.Type = "Songs" Then
                    Dim objImport As New clsImportSongCSV With {.AutoRun = True}
                    ' The song importer is given its definition through a private field and
                    ' started with ImportControl. The resource importer below takes it through
                    ' PassControl.
                    SetPrivate(objImport, "ImportDefinition", objDef)
                    objImport.ImportControl()
                Else
                    With New clsImportResourceCSV : .AutoRun = True : .PassControl(objDef, strFile) : End With
                End If
            Next
            Assert.Equal("Full Song|12|4755", ReturnKeyValue("select Title || '|' || SongNumber || '|' || CCLI from Songs where Title = 'Full Song'"))
            ' Missing numbers are stored as 0. Because SQLite's || would turn a NULL into a NULL
            ' result, "0|0" also shows neither column is NULL.
            Assert.Equal("0|0", ReturnKeyValue("select SongNumber || '|' || CCLI from Songs where Title = 'Short Song'"))
            Assert.Equal("9.5|2", ReturnKeyValue("select Cost || '|' || Copies from Resources where Description = 'Full Projector'"))
            ' The short resource gets 0 for both its decimal cost and its integer copies, matching
            ' the full row's 9.5 and 2 above.
            Assert.Equal("0|0", ReturnKeyValue("select Cost || '|' || Copies from Resources where Description = 'Short Projector'"))
        Finally
            gblnSuppressMessages = False
            CloseProgram()
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub CsvWindowAcceptsTwoSkippedColumnsAndImportsTheRest()
        StartProgram()
        gblnSuppressMessages = True
        Dim strFolder As String = NewFolder("csvskip")
        Try
            Dim strFile As String = Path.Combine(strFolder, "contacts.csv")
            File.WriteAllText(strFile, "Surname,Phone,FirstName,Fax" & vbCrLf & "Skipper,111,Ann,222" & vbCrLf)
            Dim objDef As New clsCSVDef
            Dim lstMessages As New List(Of String)
            Using frmCSV As New frmImportCSV With {.ImportDefinition = objDef, .Filename = strFile}
                frmCSV.ListType = ListTypes.ContactList
                frmCSV.Show() : Application.DoEvents()
                ' The names follow the form's own destination list, with "*" on the required
                ' fields. Two columns are set to "{Skip}" so they are not imported.
                Dim astrDest() As String = {"Surname*", "{Skip}", "FirstName*", "{Skip}"}
                For i As Integer = 0 To astrDest.Length - 1
                    ' Column 1 of the definition grid holds the destination of each source column,
                    ' row by row in file order.
                    frmCSV.grdDefinition.Rows(i).Cells(1).Value = astrDest(i)
                Next
                ' Clicking OK inside Dialogs.Answering collects any validation message. None must
                ' appear, and the window must close with OK.
                Dialogs.Answering(Sub() frmCSV.cmdOK.PerformClick(), "", Nothing, lstMessages)
                Assert.Empty(lstMessages)
                Assert.Equal(DialogResult.OK, frmCSV.DialogResult)
            End Using
            ' The definition the window filled in drives the import, so only Surname and FirstName
            ' are loaded.
            With New clsImportContactCSV : .AutoRun = True : .PassControl(objDef, strFile) : End With
            Assert.Equal("Ann", ReturnKeyValue("select FirstName from Contacts where Surname = 'Skipper'"))
        Finally
            gblnSuppressMessages = False
            CloseProgram()
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ExportedRecordsAreReadBackByTheLanbezaImportersIntoAnotherDatabase()
        StartProgram()
        gblnSuppressMessages = True
        Dim strFolder As String = NewFolder("export")
        Try
            Dim intSong As Integer = AddSong("Exported Song")
            Dim objContact As New clsContact With {.Surname = "Holder", .FirstName = "Hana", .Active = True}
            Assert.True(objContact.SaveRecord())
            Dim objResource As New clsResource With {.Description = "Projector"}
            ' The resource is linked to the contact before saving. The export then has to carry
            ' the contact along with the resource.
            objResource.AddContact(objContact.ContactID)
            Assert.True(objResource.SaveRecord())
            Dim objMeeting As New clsMeeting With {.MeetingDate = New Date(2026, 5, 3), .Description = "Exported meeting", .MeetingTypeID = CInt(ReturnKeyValue("select min(ID) from MeetingTypes"))}
            ' A media item names a file. Its name must come back, because the exporter and
            ' importer write the tag in different spellings.
            objMeeting.AddItem("Video", 0, CInt(ReturnKeyValue("select ID from ItemTypes where Description = 'Media'")), "", "", "clip.mp4", 0, 0)
            Assert.True(objMeeting.SaveRecord())
            Dim objMessage As New clsCustomMessage With {.Name = "Welcome", .Title = "Welcome title", .SubTitle = "Welcome subtitle"}
            Assert.True(objMessage.SaveRecord())
            For Each intSection As ListTypes In {ListTypes.SongList, ListTypes.ContactList, ListTypes.MeetingList, ListTypes.ResourceList}
                ' Each section is exported to its own file, named after the list type, for example
                ' "ContactList.xml".
                Using frmX As New frmExport With {.Section = intSection, .ExportFile = Path.Combine(strFolder, intSection.ToString & ".xml")}
                    frmX.Show() : Application.DoEvents()
                    ' AddAllItems selects every record of the section, and cmdExport writes the
                    ' file. DoEvents lets the form handle its pending messages after each step.
                    frmX.AddAllItems(Nothing, Nothing)
                    frmX.cmdExport.PerformClick() : Application.DoEvents()
                End Using
            Next
            ' Custom messages are written by hand: the root element, the database version, then
            ' the message's own XML.
            Using swOut As New StreamWriter(Path.Combine(strFolder, "messages.xml"))
                swOut.WriteLine("<?xml version=""1.0""?>") : swOut.WriteLine("<customMessages>") : swOut.WriteLine("<dbVersion>" & GetDBVersion() & "</dbVersion>")
                objMessage.CustomMessageXML(swOut)
                swOut.WriteLine("</customMessages>")
            End Using
            ' Closing and starting again gives the importers another database to read the files
            ' into.
            CloseProgram()

            StartProgram()
            gblnSuppressMessages = True
            ' This answerer is disposed by hand after the imports, not by Using, so that its
            ' Titles can be checked afterwards.
            Dim objAnswers As New MessageAnswerer("OK")
            ' Contacts are imported first. Importing the resource then meets a same-named contact,
            ' and the answerer keeps the existing one.
            With New clsImportContactLANBEZA : .AutoRun = True : .PassControl(Path.Combine(strFolder, "ContactList.xml")) : End With
            With New clsImportSongLANBEZA : .AutoRun = True : .PassControl(Path.Combine(strFolder, "SongList.xml")) : End With
            With New clsImportResourceLANBEZA : .AutoRun = True : .PassControl(Path.Combine(strFolder, "ResourceList.xml")) : End With
            With New clsImportMeetingLANBEZA : .AutoRun = True : .PassControl(Path.Combine(strFolder, "MeetingList.xml")) : End With
            With New clsImportCustomMsgLANBEZA : .AutoRun = True : .PassControl(Path.Combine(strFolder, "messages.xml")) : End With
            objAnswers.Dispose()
            ' the resource brings its holder along; the one already imported is kept
            Assert.Contains("same name as the contact", objAnswers.Titles.Single())
            Assert.Contains("Verse of Exported Song", ReturnKeyValue("select Words from Songs where Title = 'Exported Song'"))
            Assert.Equal("Hana", ReturnKeyValue("select group_concat(FirstName) from Contacts"))
            Assert.Equal("Holder", ReturnKeyValue("select C.Surname from Resources R join ResourceUsers U on U.ResourceID = R.ID join Contacts C on C.ID = U.ContactID where R.Description = 'Projector'"))
            ' the writers and readers spell these tags differently: mediaFilename/mediaFileName, subTitle/subtitle
            Assert.Equal("clip.mp4", ReturnKeyValue("select I.FileName from MeetingItems I join Meetings M on M.ID = I.MeetingID where M.Description = 'Exported meeting'"))
            Assert.Equal("Welcome subtitle", ReturnKeyValue("select SubTitle from CustomMessages where Name = 'Welcome'"))
        Finally
            gblnSuppressMessages = False
            CloseProgram()
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub CustomMessageExportIsWellFormedAndAPresetOverwriteReplacesTheSameNamedMessage()
        StartProgram()
        Try
            ' Both the include rule and the image file name hold XML special characters. The
            ' output must escape them, or LoadXml below throws.
            Dim objMessage As New clsCustomMessage With {.Name = "Notices", .IncludeRule = "Songs < 3 & Notices"}
            objMessage.Background.ImageFile = "Rock & Roll.jpg"
            Assert.True(objMessage.SaveRecord())
            Dim strXML As String
            ' A StreamWriter on a stream writes UTF-8 with no byte order mark by default. Flush
            ' pushes the buffered text into the MemoryStream before ToArray reads it.
            Using msOut As New MemoryStream, swOut As New StreamWriter(msOut)
                objMessage.CustomMessageXML(swOut)
                swOut.Flush()
                strXML = System.Text.Encoding.UTF8.GetString(msOut.ToArray())
            End Using
            Dim xmlMessage As New System.Xml.XmlDocument
            xmlMessage.LoadXml(strXML)
            ' InnerText decodes the escapes. Getting the raw text back shows it was escaped on the
            ' way out and not changed.
            Assert.Equal({"Songs < 3 & Notices", "Rock & Roll.jpg"}, {xmlMessage.SelectSingleNode("/customMessage/includeRule").InnerText, xmlMessage.SelectSingleNode("/customMessage/imageFile").InnerText})

            ' two messages share a name; a preset "overwrite" (2), as a meeting import passes it, replaces the first
            gblnRememberChoice = False
            For Each strTitle As String In {"First", "Second"}
                ' Both saves with choice 3 succeed, and two messages named "Welcome" are kept.
                Assert.True(New clsCustomMessage With {.Name = "Welcome", .Title = strTitle}.SaveRecord(3))
            Next
            ' Choice 2 replaces the first same-named message, which has the lower ID. Ordering by
            ' ID gives "Replaced|Second".
            Assert.True(New clsCustomMessage With {.Name = "Welcome", .Title = "Replaced"}.SaveRecord(2))
            Assert.Equal("Replaced|Second", ReturnKeyValue("select group_concat(Title, '|') from (select Title from CustomMessages where Name = 'Welcome' order by ID)"))
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub AnEmptyFileChosenForTheLanbezaImportIsRefusedAsNoExportFile()
        StartProgram()
        Dim strFolder As String = NewFolder("empty")
        Try
            Dim strFile As String = Path.Combine(strFolder, "empty.xml")
            File.WriteAllText(strFile, "")
            Dim lstMessages As New List(Of String)
            ' SelectSource is called directly as an event handler. Dialogs.Answering gives the
            ' empty file as the chosen file.
            Dialogs.Answering(Sub() Call New clsImportSongLANBEZA().SelectSource(Nothing, EventArgs.Empty), strFile, Nothing, lstMessages)
            ' Single requires exactly one message, the refusal. The empty file causes no other
            ' error.
            Assert.Equal("This is not a valid LANBEZA export file", lstMessages.Single())
        Finally
            CloseProgram()
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub SongExportFormatIsChosenFromTheDropDownOfTheExportWindow()
        StartProgram()
        Try
            Using frmX As New frmExport With {.Section = ListTypes.SongList}
                frmX.Show() : Application.DoEvents()
                ' the mouse goes to the tool strip, which hands the press to the item under it
                Dim mea As New MouseEventArgs(MouseButtons.Left, 1, frmX.cmdOutputFormat.Bounds.Right - 4, frmX.cmdOutputFormat.Bounds.Top + 8, 0)
                ' The move comes first so the tool strip marks the item under the mouse. The
                ' mouse-down then goes to that item.
                CallPrivate(frmX.tbrSelected, "OnMouseMove", mea)
                CallPrivate(frmX.tbrSelected, "OnMouseDown", mea)
                Assert.True(frmX.cmdOutputFormat.DropDown.Visible)
                frmX.mnuOutputFormatOpenLyrics.PerformClick()
                ' attachments go only into the program's own format
                Assert.False(frmX.cmdIncludeAttachments.Enabled)
            End Using
        Finally
            CloseProgram()
        End Try
    End Sub

    ''' <summary>Opens another database file as the program does after a sync setup.</summary>
    Private Shared Sub UseDatabase(ByVal pstrFile As String)
        ' The open connection is closed before the path and name change, then opened on the new
        ' file. Changing the globals first would close the wrong database.
        DBConnect(False)
        gstrDBPath = Path.GetDirectoryName(pstrFile)
        gstrDBName = Path.GetFileName(pstrFile)
        DBConnect(True)
    End Sub

    Private Shared Function Synchronise() As Boolean
        ' A new sync process is made for each call, so no state carries between syncs.
        Return New clsSyncProcess().DoProcess()
    End Function

    ''' <summary>Ends a two-database sync test: the sync folder goes back to the setting's, the program closes and the test's folder is removed.</summary>
    Private Shared Sub EndSyncTest(ByVal pstrFolder As String)
        ' The override is cleared before closing, so later tests use the sync folder from the
        ' settings. The pools are cleared so both database files can be deleted.
        modDB.OverrideSyncFolder = ""
        CloseProgram()
        System.Data.SQLite.SQLiteConnection.ClearAllPools()
        Directory.Delete(pstrFolder, True)
    End Sub

    ''' <summary>Makes the open database a sync database with its baseline in the shared folder, and returns a second database copied from that baseline.</summary>
    Private Shared Function MakeSyncCopy(ByVal pstrFolder As String, ByVal pstrShared As String) As String
        Dim strA As String = Path.Combine(gstrDBPath, gstrDBName)
        ' The open database becomes a sync database, and the baseline is written to the shared
        ' folder. The connection is then reopened on it.
        Assert.True(New modCreateDB.clsUpdateSyncDB().UpgradeDatabase(True, True, pstrShared, "baseline.db"))
        UseDatabase(strA)
        Dim strB As String = Path.Combine(pstrFolder, "b.db")
        ' The second database starts as a copy of the baseline, so both hold the same sync
        ' identities.
        File.Copy(Path.Combine(pstrShared, "baseline.db"), strB)
        ' Waiting just over a second makes every edit that follows happen at least one whole
        ' second after the baseline was written.
        Threading.Thread.Sleep(1100)
        Return strB
    End Function

    ''' <summary>Synchronises and, as the user does in the conflict window, takes the sync side of every row, then merges.</summary>
    Private Shared Function SynchroniseTakingTheSyncSide() As Boolean
        Dim blnShown As Boolean = False
        ' The handler returns True only for the sync conflict window, to show it was handled.
        ' Other windows are left to Dialogs.Answering.
        Dialogs.Answering(Sub() Assert.True(Synchronise()), "",
            Function(frm)
                If Not TypeOf frm Is frmSyncConflict Then Return False
                Dim frmConflict As frmSyncConflict = CType(frm, frmSyncConflict)
                For Each drRow As DataGridViewRow In frmConflict.grdData.Rows
                    ' A click on column 2 of each row takes the sync side for that row, as the
                    ' user would.
                    CallPrivate(frmConflict, "grdData_CellClick", frmConflict.grdData, New DataGridViewCellEventArgs(2, drRow.Index))
                Next
                blnShown = True
                ' closed in any case, so that a failing merge fails the test rather than leaving it waiting
                frm.BeginInvoke(Sub()
                                    Try
                                        frmConflict.cmdChangeMerge.PerformClick()
                                    Finally
                                        frmConflict.Close()
                                    End Try
                                End Sub)
                Return True
            End Function, New List(Of String))
        ' True only if the conflict window appeared. Tests assert it, so a sync that met no
        ' conflict fails.
        Return blnShown
    End Function

    <Fact>
    Public Sub EditOnOneSyncDatabaseReachesItsCopyAndTheSyncFileConverts()
        StartProgram()
        Dim strFolder As String = NewFolder("sync")
        Dim strShared As String = Path.Combine(strFolder, "shared")
        Directory.CreateDirectory(strShared)
        Try
            Dim intSong As Integer = AddSong("Sync Song")
            Dim strB As String = MakeSyncCopy(strFolder, strShared)
            Assert.True(INIFile.SyncDBSettings.SyncDB)
            ' After the upgrade, every song must have a sync identity, so the count of songs
            ' without one must be 0.
            Assert.Equal("0", ReturnKeyValue("select count(*) from Songs where ifnull(SyncID, '') = ''"))

            Dim objSong As New clsSong
            Assert.True(objSong.LoadRecord(intSong))
            objSong.Title = "Sync Song (edited on A)"
            Assert.True(objSong.SaveRecord())
            ' Another contact is saved before "Keeper". On B, the resource's user must still
            ' resolve to Keeper and not to this one.
            Assert.True(New clsContact With {.Surname = "Other", .FirstName = "Olly"}.SaveRecord())
            Dim objContact As New clsContact With {.Surname = "Keeper", .FirstName = "Kim"}
            Assert.True(objContact.SaveRecord())
            Dim objResource As New clsResource With {.Description = "Sync projector"}
            objResource.AddContact(objContact.ContactID)
            Assert.True(objResource.SaveRecord())
            Assert.True(Synchronise())
            ' The sync on A must leave exactly one XML file in the shared folder. It is kept for
            ' the conversion check at the end.
            Dim strSyncFile As String = Directory.GetFiles(strShared, "*.xml").Single()

            ' B now reads the shared folder through the override and not from its settings.
            modDB.OverrideSyncFolder = strShared
            UseDatabase(strB)
            ' Before its own sync, B still has the baseline title. After the sync it has A's edit
            ' and the resource linked to Keeper.
            Assert.Equal("Sync Song", SongTitles())
            Assert.True(Synchronise())
            Assert.Equal("Sync Song (edited on A)", SongTitles())
            Assert.Equal("Keeper", ReturnKeyValue("select C.Surname from Resources R join ResourceUsers U on U.ResourceID = R.ID join Contacts C on C.ID = U.ContactID where R.Description = 'Sync projector'"))

            ' Admin > Convert Sync file: the songs of the sync file become an export file the importer lists
            Dim strCopy As String = Path.Combine(strFolder, "sync.xml")
            File.Copy(strSyncFile, strCopy)
            Using New MessageAnswerer("OK")
                ' Converting the copy writes "sync_songs.xml" next to it. The OK answerer
                ' dismisses any message the conversion shows.
                ConvertSyncFileIntoExportFiles(strCopy)
            End Using
            Dim objImport As New clsImportSongLANBEZA
            SetPrivate(objImport, "mstrFile", Path.Combine(strFolder, "sync_songs.xml"))
            Dim lstItems As New CheckedListBox
            objImport.ListEntries(lstItems)
            ' The LANBEZA song lister must read the converted file and list only the song, with
            ' its edited title.
            Assert.Equal({"Sync Song (edited on A)"}, lstItems.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray)
        Finally
            EndSyncTest(strFolder)
        End Try
    End Sub

    <Fact>
    Public Sub RosterSyncConflictMergesTheSyncNameAndASameDayGroupUnderAnotherMeetingType()
        StartProgram()
        Dim strFolder As String = NewFolder("rostersync")
        Dim strShared As String = Path.Combine(strFolder, "shared")
        Directory.CreateDirectory(strShared)
        Try
            Dim intEvening As Integer = LookForMeetingType("Evening")
            Dim intMorning As Integer = LookForMeetingType("Morning")
            Dim objRoster As New clsRoster With {.RosterName = "Team"}
            Assert.True(objRoster.SaveRecords())
            Dim strB As String = MakeSyncCopy(strFolder, strShared)

            ' A renames the roster and gives it a morning group; B, on the same day, an evening group
            Dim dteDay As New Date(2026, 3, 1)
            Dim intRoster As Integer = objRoster.RosterID
            objRoster = New clsRoster
            objRoster.LoadRecords(intRoster)
            objRoster.RosterName = "Team (A)"
            objRoster.AddItem(dteDay, intMorning, "A group")
            Assert.True(objRoster.SaveRecords())
            ' A syncs first, so B meets A's changes as the sync side when it syncs.
            Assert.True(Synchronise())
            modDB.OverrideSyncFolder = strShared
            UseDatabase(strB)
            objRoster = New clsRoster
            objRoster.LoadRecords(intRoster)
            objRoster.RosterName = "Team (B)"
            objRoster.AddItem(dteDay, intEvening, "B group")
            Assert.True(objRoster.SaveRecords())

            ' Taking the sync side everywhere must give A's name and A's morning group only. B's
            ' evening group does not survive.
            Assert.True(SynchroniseTakingTheSyncSide())
            Assert.Equal("Team (A)", ReturnKeyValue("select RosterName from Rosters"))
            Assert.Equal("Morning|A group", ReturnKeyValue("select group_concat(T.Description || '|' || I.GroupTitle) from RosterItems I join MeetingTypes T on T.ID = I.MeetingTypeID"))
        Finally
            EndSyncTest(strFolder)
        End Try
    End Sub

    <Fact>
    Public Sub SyncedRosterWhoseRoleWasDeletedArrivesWithoutTheItemsOfThatRole()
        StartProgram()
        Dim strFolder As String = NewFolder("rolesync")
        Dim strShared As String = Path.Combine(strFolder, "shared")
        Directory.CreateDirectory(strShared)
        Try
            Dim intReader As Integer = LookForRoleType("Reader")
            Dim strB As String = MakeSyncCopy(strFolder, strShared)
            ' A rosters a contact as Reader beside a group; B deletes the Reader role in List Maintenance
            Dim objContact As New clsContact With {.Surname = "Keeper", .FirstName = "Kim"}
            Assert.True(objContact.SaveRecord())
            Dim objRoster As New clsRoster With {.RosterName = "Team"}
            ' One item rosters the contact in the Reader role. The other is a group on the same
            ' day and meeting type.
            objRoster.AddItem(New Date(2026, 3, 1), LookForMeetingType("Morning"), objContact.ContactID, intReader)
            objRoster.AddItem(New Date(2026, 3, 1), LookForMeetingType("Morning"), "A group")
            Assert.True(objRoster.SaveRecords())
            Assert.True(Synchronise())
            modDB.OverrideSyncFolder = strShared
            UseDatabase(strB)
            Using frmList As New frmListMaintenance With {.ListType = ListTypes.RoleTypes}
                ' The role is deleted on B through the form's private DeleteEntry, which takes the
                ' ID as a string.
                CallPrivate(frmList, "DeleteEntry", intReader.ToString)
            End Using
            Assert.True(Synchronise())
            ' Only the group item arrives on B. The item for the deleted role is dropped, and the
            ' roster itself is kept.
            Assert.Equal("Team:A group", ReturnKeyValue("select R.RosterName || ':' || group_concat(I.GroupTitle) from Rosters R join RosterItems I on I.RosterID = R.ID"))
        Finally
            EndSyncTest(strFolder)
        End Try
    End Sub

    <Fact>
    Public Sub SongSyncConflictTakingTheSyncFilesCopiesOnlyTheSongsFiles()
        StartProgram()
        Dim strFolder As String = NewFolder("filesync")
        Dim strShared As String = Path.Combine(strFolder, "shared")
        Directory.CreateDirectory(strShared)
        Try
            Dim intSong As Integer = AddSong("Filed Song")
            Dim strB As String = MakeSyncCopy(strFolder, strShared)
            ' A attaches a file to the song and adds a contact with a file; both are the first of their kind in the sync data
            File.WriteAllText(Path.Combine(strFolder, "score.txt"), "score")
            File.WriteAllText(Path.Combine(strFolder, "letter.txt"), "letter")
            Dim objSong As New clsSong
            Assert.True(objSong.LoadRecord(intSong))
            objSong.Title = "Filed Song (A)"
            Assert.True(objSong.SaveRecord())
            Assert.True(objSong.AddFile(Path.Combine(strFolder, "score.txt")))
            Dim objContact As New clsContact With {.Surname = "Keeper", .FirstName = "Kim"}
            Assert.True(objContact.SaveRecord())
            Assert.True(objContact.AddFile(Path.Combine(strFolder, "letter.txt")))
            ' The song and the contact share ID 1. Files matched only by record ID would pick up
            ' both, which the check below rules out.
            Assert.Equal({1, 1}, {intSong, objContact.ContactID})
            Assert.True(Synchronise())
            modDB.OverrideSyncFolder = strShared
            UseDatabase(strB)
            objSong = New clsSong
            Assert.True(objSong.LoadRecord(intSong))
            objSong.Title = "Filed Song (B)"
            Assert.True(objSong.SaveRecord())

            Assert.True(SynchroniseTakingTheSyncSide())
            Assert.Equal("Filed Song (A)", SongTitles())
            ' Only the song's file is copied under the SONG type. The contact's letter is not
            ' carried onto the song.
            Assert.Equal("score.txt", ReturnKeyValue("select group_concat(Filename) from Files where SourceIDType = 'SONG'"))
        Finally
            EndSyncTest(strFolder)
        End Try
    End Sub

    <Fact>
    Public Sub PopularityReportCountsMeetingUseAndCcliResetZeroesTheCounters()
        StartProgram()
        Try
            Dim intUsed As Integer = AddSong("Used Song")
            AddSong("Unused Song")
            Dim objMeeting As New clsMeeting With {.MeetingDate = New Date(2026, 3, 1), .Description = "Service", .MeetingTypeID = CInt(ReturnKeyValue("select min(ID) from MeetingTypes"))}
            ' The used song is added to the meeting as an item, so the popularity report counts
            ' one use for it.
            objMeeting.AddItem("", intUsed, 1, "", "", "", 0, 0)
            Assert.True(objMeeting.SaveRecord())
            Dim objSong As New clsSong
            objSong.LoadRecord(intUsed)
            ' CCLI counters are set by hand so the reset below has non-zero values to clear.
            objSong.CCLINumber = 1234 : objSong.CCLIPrint = 3 : objSong.CCLIDigital = 1
            Assert.True(objSong.SaveRecord())

            Using frmR As New frmReports
                frmR.Show() : Application.DoEvents()
                For Each strReport In {"General song popularity listing", "CCLI Annual Report"}
                    ' The report is picked by its exact text. DoEvents lets the grid fill before
                    ' its rows are read.
                    frmR.cboReportSelect.SelectedIndex = frmR.cboReportSelect.FindStringExact(strReport)
                    Application.DoEvents()
                    ' Rows with an empty first cell are left out. Only rows that carry a song ID
                    ' are counted.
                    Dim lstRows = frmR.grdResults.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells("col0").Value.ToString <> "").ToList
                    If strReport.StartsWith("General") Then
                        Assert.Equal(2, lstRows.Count)
                        Assert.Equal(intUsed.ToString, lstRows(0).Cells("col0").Value.ToString)
                        ' Both songs are listed, the used one first. Its last cell holds the use
                        ' count of 1.
                        Assert.Equal("1", lstRows(0).Cells(lstRows(0).Cells.Count - 1).Value.ToString)
                    Else
                        ' The CCLI report lists only the song with counters set.
                        Assert.Equal(intUsed.ToString, lstRows.Single().Cells("col0").Value.ToString)
                    End If
                Next
                ' The reset asks for confirmation, and the answerer clicks Yes.
                Using New MessageAnswerer("Yes")
                    frmR.cmdReset.PerformClick()
                End Using
            End Using
            ' The parameter passes the song ID. The reset zeroes the print and digital counts and
            ' sets CCLIReported to -1.
            Assert.Equal("0|0|-1", ReturnKeyValue("select CCLIPrint || '|' || CCLIDigital || '|' || CCLIReported from Songs where ID = @ID", "@ID", intUsed))
        Finally
            CloseProgram()
        End Try
    End Sub

    ''' <summary>Reads a comma-separated file with a header line through the program's own definition,
    ''' each column (name, type) imported under its own name.</summary>
    Private Function ReadCsv(ByVal pstrType As String, ByVal pstrFile As String, ByVal paColumns As String()()) As clsCSVDef
        ' Each column keeps its own name as source, destination and label. The file's header line
        ' gives the source names.
        Dim objDef As New clsCSVDef With {.ImportType = pstrType, .Separator = ",", .FirstLineColumns = True, .Filename = pstrFile}
        For Each astrCol In paColumns
            objDef.Definitions.Add(New clsCSVDef.ColumnDef With {.SourceColumn = astrCol(0), .DestinationColumn = astrCol(0), .DestinationColumnLabel = astrCol(0), .DestinationColumnType = astrCol(1)})
        Next
        ' ImportData reads the file into the definition before it is returned. Every caller passes
        ' the definition straight to an importer.
        objDef.ImportData()
        Return objDef
    End Function
End Class
