Imports System.IO
Imports System.Text
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports MigraDoc.RtfRendering

''' <summary>
''' The kinds of song document. The values are the item indexes of cboStyle on
''' frmCreateDocument (and of the style names used for individual file names), so the order must
''' stay Overhead, SongBook, ChordSheet.
''' </summary>
Public Enum DocumentStyles
    Overhead = 0
    SongBook = 1
    ChordSheet = 2
End Enum

''' <summary>
''' Document builders: song and meeting documents made with MigraDoc, their page setup and styles,
''' and their output as PDF or RTF. Also the conversion of a sync file into export files.
''' </summary>
Partial Module modGeneral

    Private mblnFontResolverSet As Boolean = False
    Private mcDocumentSettings As New System.Runtime.CompilerServices.ConditionalWeakTable(Of Document, DocSettings)

#Region "Song and meeting documents"

    ''' <summary>
    ''' Builds one document holding the given songs, in the order given. Lyric documents
    ''' (overhead, songbook) share one section unless pblnPageBreak asks for a new page for each
    ''' song; a chord sheet always starts each song on a new page. IDs of songs that no longer
    ''' exist are skipped.
    ''' </summary>
    Public Function CreateSongDocument(ByVal paintSongIDs() As Integer, ByVal pintStyle As DocumentStyles, ByVal pblnPageBreak As Boolean, ByVal pDocSettings As DocSettings, ByVal pblnFullSequence As Boolean) As Document
        Dim doc As New Document
        Dim sect As Section = Nothing
        Dim lcSong As clsSong
        Dim intLoop As Integer

        AddSongDocumentStyles(doc, pintStyle, pDocSettings)

        If Not paintSongIDs Is Nothing Then
            For intLoop = 0 To paintSongIDs.Length - 1
                lcSong = New clsSong
                If paintSongIDs(intLoop) <> 0 AndAlso lcSong.LoadRecord(paintSongIDs(intLoop)) Then
                    If pintStyle = DocumentStyles.ChordSheet Then
                        lcSong.DrawChordPages(doc)
                    Else
                        If sect Is Nothing Or pblnPageBreak Then
                            ' Nothing makes DrawLyricPages start its own section (a new page) for
                            ' this song.
                            lcSong.DrawLyricPages(doc, Nothing, pintStyle, pblnFullSequence)
                            sect = doc.LastSection
                        Else
                            sect.AddParagraph("", "Spacer")
                            lcSong.DrawLyricPages(doc, sect, pintStyle, pblnFullSequence)
                        End If
                    End If
                End If
                lcSong = Nothing
            Next intLoop
        End If

        ' A document needs at least one section to be rendered.
        If doc.Sections.Count = 0 Then
            doc.AddSection.AddParagraph("No songs to print", "Normal")
        End If
        ApplyPageSetup(doc)

        Return doc
    End Function

    ''' <summary>
    ''' Builds a running-sheet document with one section (starting on a new page) for each
    ''' meeting. IDs of meetings that no longer exist are skipped.
    ''' </summary>
    Public Function CreateMeetingDocument(ByVal paintMeetingIDs() As Integer, ByVal pDocSettings As DocSettings) As Document
        Dim doc As New Document
        Dim lcMeeting As clsMeeting
        Dim intLoop As Integer

        AddSongDocumentStyles(doc, DocumentStyles.SongBook, pDocSettings)

        If Not paintMeetingIDs Is Nothing Then
            For intLoop = 0 To paintMeetingIDs.Length - 1
                lcMeeting = New clsMeeting
                If paintMeetingIDs(intLoop) <> 0 AndAlso lcMeeting.LoadRecord(paintMeetingIDs(intLoop)) Then
                    lcMeeting.DrawMeeting(doc, Nothing)
                End If
                lcMeeting = Nothing
            Next intLoop
        End If

        If doc.Sections.Count = 0 Then
            doc.AddSection.AddParagraph("No meetings to print", "Normal")
        End If
        ApplyPageSetup(doc)

        Return doc
    End Function

    ''' <summary>
    ''' Builds a song document of the given style from the songs of one meeting, in their order
    ''' of service, with the saved document settings. pstrResult receives the IDs of those songs
    ''' separated by "|" (for the CCLI records), or "" when the meeting has no songs.
    ''' </summary>
    Public Function CreateDocumentFromMeeting(ByVal pintMeetingID As Integer, ByVal pintStyle As DocumentStyles, ByVal pblnPageBreak As Boolean, ByRef pstrResult As String) As Document
        Dim rsSongs As SQLite.SQLiteDataReader
        Dim lintIDs As New List(Of Integer)

        pstrResult = ""
        rsSongs = DBDataReader("SELECT MeetingItems.SongID as ID FROM MeetingItems INNER JOIN Songs ON MeetingItems.SongID = Songs.ID WHERE MeetingItems.MeetingID = @ID and MeetingItems.ItemTypeID = 1 ORDER by MeetingItems.Sequence", False, "@ID", pintMeetingID)
        While rsSongs.Read
            lintIDs.Add(CInt(rsSongs("ID")))
        End While
        rsSongs.Close()
        rsSongs = Nothing

        For Each lintID As Integer In lintIDs
            pstrResult &= IIf(pstrResult = "", "", "|").ToString & lintID.ToString
        Next

        Return CreateSongDocument(lintIDs.ToArray, pintStyle, pblnPageBreak, INIFile.DocumentSettings, INIFile.DocumentOutputFullSequence)
    End Function

    ''' <summary>
    ''' Sets the page size and margins (in mm) from the document settings and defines every
    ''' paragraph style that clsSong and clsMeeting draw with, sized for the document style:
    ''' large centred text for overheads, book-sized text for a songbook, and a fixed-width font
    ''' for chord sheets so that the chords stay above their syllables. Each lyric section name
    ''' (Lyrics, Chorus, ...) also gets a style, because the lyric pages use it as the paragraph
    ''' style.
    ''' </summary>
    Public Sub AddSongDocumentStyles(ByVal doc As Document, ByVal pintStyle As DocumentStyles, ByVal pDocSettings As DocSettings)
        Dim stl As Style
        Dim sngBase As Single
        Dim strFont As String = "Arial"

        If pDocSettings Is Nothing Then pDocSettings = INIFile.DocumentSettings
        ' Laying out the pages (preview, PDF) measures text, which needs the fonts.
        SetDocumentFontResolver()

        ' MigraDoc does not let the default page setup be changed, so the settings are kept with
        ' the document and put on each of its sections: those there now, and those that the drawing
        ' code adds later (through AddPageNumbering) or CreateSongDocument and CreateMeetingDocument
        ' find at the end.
        mcDocumentSettings.Remove(doc)
        mcDocumentSettings.Add(doc, pDocSettings)
        ApplyPageSetup(doc)

        Select Case pintStyle
            Case DocumentStyles.Overhead
                sngBase = 20
            Case DocumentStyles.ChordSheet
                sngBase = 10
            Case Else
                sngBase = 11
        End Select

        stl = DocumentStyle(doc, "Normal", "")
        stl.Font.Name = strFont
        stl.Font.Size = sngBase

        stl = DocumentStyle(doc, "MainHead", "Normal")
        stl.Font.Size = sngBase + 6
        stl.Font.Bold = True
        stl.ParagraphFormat.Alignment = ParagraphAlignment.Center
        stl.ParagraphFormat.SpaceAfter = Unit.FromPoint(6)

        stl = DocumentStyle(doc, "Heading1", "Normal")
        stl.Font.Size = sngBase + 4
        stl.Font.Bold = True
        stl.ParagraphFormat.KeepWithNext = True
        stl.ParagraphFormat.SpaceBefore = Unit.FromPoint(6)
        stl.ParagraphFormat.SpaceAfter = Unit.FromPoint(2)
        stl.ParagraphFormat.OutlineLevel = OutlineLevel.Level1
        If pintStyle = DocumentStyles.Overhead Then stl.ParagraphFormat.Alignment = ParagraphAlignment.Center

        stl = DocumentStyle(doc, "AuthorHead", "Normal")
        stl.Font.Size = Math.Max(sngBase - 2, 8)
        stl.Font.Italic = True
        stl.ParagraphFormat.KeepWithNext = True
        If pintStyle = DocumentStyles.Overhead Then stl.ParagraphFormat.Alignment = ParagraphAlignment.Center

        stl = DocumentStyle(doc, "SectionHeader", "Normal")
        stl.Font.Bold = True
        stl.ParagraphFormat.KeepWithNext = True
        stl.ParagraphFormat.SpaceBefore = Unit.FromPoint(4)
        stl.ParagraphFormat.SpaceAfter = Unit.FromPoint(2)

        ' Meeting items start with their time and a tab, so the text lines up at the tab stop.
        stl = DocumentStyle(doc, "Indent", "Normal")
        stl.ParagraphFormat.LeftIndent = Unit.FromCentimeter(1)
        stl.ParagraphFormat.TabStops.ClearAll()
        stl.ParagraphFormat.TabStops.AddTabStop(Unit.FromCentimeter(2.5))

        stl = DocumentStyle(doc, "Indent2", "Indent")
        stl.ParagraphFormat.LeftIndent = Unit.FromCentimeter(2.5)
        stl.Font.Size = Math.Max(sngBase - 1, 8)
        stl.Font.Italic = True

        stl = DocumentStyle(doc, "Spacer", "Normal")
        stl.Font.Size = sngBase

        stl = DocumentStyle(doc, "Spacer8", "Normal")
        stl.Font.Size = 8

        stl = DocumentStyle(doc, "Verse", "Normal")
        stl.ParagraphFormat.SpaceAfter = Unit.FromPoint(sngBase * 0.8)
        stl.ParagraphFormat.KeepTogether = True
        If pintStyle = DocumentStyles.ChordSheet Then
            ' Chord lines are aligned with spaces, which needs a fixed-width font.
            stl.Font.Name = "Courier New"
        End If
        If pintStyle = DocumentStyles.Overhead Then stl.ParagraphFormat.Alignment = ParagraphAlignment.Center

        ' One style per lyric section, based on Verse. Sections other than the default one (the
        ' plain verses) are set in italics so that choruses, bridges and the like stand out.
        If Not gcLyric Is Nothing Then
            For Each lcSection In gcLyric.Sections
                If lcSection.Name <> "" AndAlso doc.Styles(CStr(lcSection.Name)) Is Nothing Then
                    stl = doc.Styles.AddStyle(CStr(lcSection.Name), "Verse")
                    If lcSection.Default = False Then stl.Font.Italic = True
                End If
            Next
        End If

        stl = DocumentStyle(doc, "Footer1", "Normal")
        stl.Font.Size = Math.Max(sngBase - 3, 7)
        stl.ParagraphFormat.KeepWithNext = True
        If pintStyle = DocumentStyles.Overhead Then stl.ParagraphFormat.Alignment = ParagraphAlignment.Center

        stl = DocumentStyle(doc, "Footer2", "Footer1")
        stl.Font.Italic = True
    End Sub

    ''' <summary>
    ''' Puts the paper size and margins (mm) of the document's settings on each of its sections.
    ''' </summary>
    Private Sub ApplyPageSetup(ByVal doc As Document)
        For Each sect As Section In doc.Sections
            ApplyPageSetup(sect)
        Next
    End Sub

    ''' <summary>
    ''' Puts the paper size and margins of the document's settings on one section. Only those values
    ''' are set, so the section's page numbering is left as it is. Sections of documents that did not
    ''' go through AddSongDocumentStyles keep MigraDoc's defaults.
    ''' </summary>
    Private Sub ApplyPageSetup(ByVal sect As Section)
        Dim lcSettings As DocSettings = Nothing

        If sect.Document Is Nothing OrElse Not mcDocumentSettings.TryGetValue(sect.Document, lcSettings) Then Exit Sub
        With sect.PageSetup
            Select Case UCase(lcSettings.DocumentPaperType & "")
                Case "LETTER"
                    .PageFormat = PageFormat.Letter
                    .PageWidth = Unit.FromMillimeter(215.9)
                    .PageHeight = Unit.FromMillimeter(279.4)
                Case "A5"
                    .PageFormat = PageFormat.A5
                    .PageWidth = Unit.FromMillimeter(148)
                    .PageHeight = Unit.FromMillimeter(210)
                Case Else
                    .PageFormat = PageFormat.A4
                    .PageWidth = Unit.FromMillimeter(210)
                    .PageHeight = Unit.FromMillimeter(297)
            End Select
            .TopMargin = Unit.FromMillimeter(lcSettings.DocumentMarginTop)
            .BottomMargin = Unit.FromMillimeter(lcSettings.DocumentMarginBottom)
            .LeftMargin = Unit.FromMillimeter(lcSettings.DocumentMarginLeft)
            .RightMargin = Unit.FromMillimeter(lcSettings.DocumentMarginRight)
            .FooterDistance = Unit.FromMillimeter(Math.Max(lcSettings.DocumentMarginBottom / 2, 5))
        End With
    End Sub

    ''' <summary>
    ''' Returns the named style of the document, adding it (based on pstrBase) when the document
    ''' does not have it yet. MigraDoc already holds some names, such as Normal and Heading1.
    ''' </summary>
    Private Function DocumentStyle(ByVal doc As Document, ByVal pstrName As String, ByVal pstrBase As String) As Style
        Dim stl As Style
        stl = doc.Styles(pstrName)
        If stl Is Nothing Then
            stl = doc.Styles.AddStyle(pstrName, pstrBase)
        End If
        Return stl
    End Function

    ''' <summary>
    ''' Puts a centred page number in the footer of the section. With pblnRestart True the section
    ''' is numbered on its own from 1 ("Page 1 of 2" within the section), as for a chord sheet
    ''' where each song is a section; with False the numbers run on through the document.
    ''' </summary>
    Public Sub AddPageNumbering(ByVal sect As Section, Optional ByVal pblnRestart As Boolean = True)
        Dim para As Paragraph

        ApplyPageSetup(sect)
        If pblnRestart Then sect.PageSetup.StartingNumber = 1
        para = sect.Footers.Primary.AddParagraph()
        para.Format.Alignment = ParagraphAlignment.Center
        para.Format.Font.Size = 8
        para.AddText("Page ")
        para.AddPageField()
        para.AddText(" of ")
        If pblnRestart Then
            para.AddSectionPagesField()
        Else
            para.AddNumPagesField()
        End If
    End Sub

    ''' <summary>
    ''' Plain text of a song as shown on the overheads: title, author, each lyric page separated
    ''' by a blank line, then the copyright and the CCLI lines. Returns "" when the song does not
    ''' exist.
    ''' </summary>
    Public Function SongOverheadText(ByVal pintSongID As Integer) As String
        Dim lcSong As New clsSong
        Dim sbText As New StringBuilder
        Dim strVerse As String

        If Not lcSong.LoadRecord(pintSongID) Then Return ""

        lcSong.PopulateVerseHoldingArea()
        sbText.Append(lcSong.Title & Environment.NewLine)
        If lcSong.DisplayAuthor <> "" Then sbText.Append(lcSong.DisplayAuthor & Environment.NewLine)
        sbText.Append(Environment.NewLine)
        For Each strVerse In lcSong.Verses
            If strVerse.Trim <> "" Then sbText.Append(strVerse.Trim(CChar(vbCr), CChar(vbLf)) & Environment.NewLine & Environment.NewLine)
        Next
        If lcSong.Copyright <> "" Then sbText.Append(lcSong.Copyright & Environment.NewLine)
        If lcSong.Copyright.ToUpper.Contains("PUBLIC DOMAIN") = False And INIFile.CCLI.Number.Trim <> "" Then
            If INIFile.CCLI.IncludeSongNumber = True And lcSong.CCLINumber <> 0 Then
                If INIFile.CCLI.SongOutputFormat = "" Then
                    sbText.Append("CCLI Song Number " & lcSong.CCLINumber.ToString & Environment.NewLine)
                Else
                    sbText.Append(INIFile.CCLI.SongOutputFormat.Replace("<#>", lcSong.CCLINumber.ToString) & Environment.NewLine)
                End If
            End If
            If INIFile.CCLI.OutputFormat = "" Then
                sbText.Append("CCLI Licence # " & INIFile.CCLI.Number & Environment.NewLine)
            Else
                sbText.Append(INIFile.CCLI.OutputFormat.Replace("<#>", INIFile.CCLI.Number) & Environment.NewLine)
            End If
        End If
        lcSong = Nothing

        Return sbText.ToString
    End Function

#End Region

#Region "Output"

    ''' <summary>
    ''' Renders the document into a PDF file, replacing any file of that name. A copy of the
    ''' document is rendered, because MigraDoc lets a document be bound to one renderer only and
    ''' the same document may already be shown in a preview.
    ''' </summary>
    Public Sub CreatePDFDocument(ByVal pstrFile As String, ByVal doc As Document)
        Dim pdfRenderer As PdfDocumentRenderer

        SetDocumentFontResolver()
        pdfRenderer = New PdfDocumentRenderer()
        pdfRenderer.Document = doc.Clone()
        pdfRenderer.RenderDocument()
        pdfRenderer.PdfDocument.Save(pstrFile)
        pdfRenderer = Nothing
    End Sub

    ''' <summary>
    ''' Writes the document as an RTF file, replacing any file of that name.
    ''' </summary>
    Public Sub CreateRTFDocument(ByVal pstrFile As String, ByVal doc As Document)
        Dim rtfRenderer As New RtfDocumentRenderer

        rtfRenderer.Render(doc.Clone(), pstrFile, Path.GetTempPath)
        rtfRenderer = Nothing
    End Sub

    ''' <summary>
    ''' Puts the song on the clipboard both as formatted RTF (from the document) and as plain
    ''' text, so that it pastes formatted into a word processor and as text elsewhere. An empty
    ''' text is replaced by the song's overhead text.
    ''' </summary>
    Public Sub CreateRTFDocument(ByVal doc As Document, ByVal pintSongID As Integer, ByVal pstrText As String)
        Dim rtfRenderer As New RtfDocumentRenderer
        Dim dataObj As New DataObject

        If pstrText = "" Then pstrText = SongOverheadText(pintSongID)
        dataObj.SetData(DataFormats.Rtf, rtfRenderer.RenderToString(doc.Clone(), Path.GetTempPath))
        dataObj.SetData(DataFormats.Text, True, pstrText)
        Clipboard.Clear()
        Clipboard.SetDataObject(dataObj, True)
        rtfRenderer = Nothing
    End Sub

    ''' <summary>
    ''' PDFsharp finds Windows fonts by itself on Windows only. Elsewhere (Mono on Linux) it needs
    ''' a font resolver, which is set once here, as the fallback so that Windows keeps its own
    ''' fonts.
    ''' </summary>
    Private Sub SetDocumentFontResolver()
        If mblnFontResolverSet Then Exit Sub
        If PdfSharp.Fonts.GlobalFontSettings.FallbackFontResolver Is Nothing Then
            PdfSharp.Fonts.GlobalFontSettings.FallbackFontResolver = New clsDocumentFontResolver
        End If
        mblnFontResolverSet = True
    End Sub

    ''' <summary>
    ''' Resolves font names to the TrueType files installed on a Linux machine
    ''' (/usr/share/fonts, /usr/local/share/fonts, ~/.fonts). A family is looked for by its file
    ''' name (spaces removed, e.g. "DejaVu Sans" gives DejaVuSans.ttf, DejaVuSans-Bold.ttf ...);
    ''' the Windows families the documents use are mapped onto DejaVu (Arial and the like onto
    ''' DejaVu Sans, Courier New onto DejaVu Sans Mono, Times New Roman onto DejaVu Serif), and
    ''' anything else not found falls back to a sans font.
    ''' </summary>
    Private Class clsDocumentFontResolver
        Implements PdfSharp.Fonts.IFontResolver

        Private mdictFiles As Dictionary(Of String, String)

        Private Sub LoadFontFiles()
            Dim astrFolders() As String = {"/usr/share/fonts", "/usr/local/share/fonts", Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".fonts"), Environment.GetFolderPath(Environment.SpecialFolder.Fonts)}
            mdictFiles = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each strFolder As String In astrFolders
                If strFolder <> "" AndAlso Directory.Exists(strFolder) Then
                    For Each strFile As String In Directory.GetFiles(strFolder, "*.*", SearchOption.AllDirectories)
                        If strFile.ToLower.EndsWith(".ttf") Or strFile.ToLower.EndsWith(".otf") Then
                            If Not mdictFiles.ContainsKey(Path.GetFileNameWithoutExtension(strFile)) Then mdictFiles.Add(Path.GetFileNameWithoutExtension(strFile), strFile)
                        End If
                    Next
                End If
            Next
        End Sub

        ''' <summary>
        ''' The file name (without extension) for a family and style, or "" when not installed.
        ''' </summary>
        Private Function FindFace(ByVal pstrFamily As String, ByVal pblnBold As Boolean, ByVal pblnItalic As Boolean) As String
            Dim strBase As String = pstrFamily.Replace(" ", "")
            Dim astrTry() As String

            If pblnBold And pblnItalic Then
                astrTry = {strBase & "-BoldItalic", strBase & "-BoldOblique", strBase & "bi", strBase & "-Bold", strBase}
            ElseIf pblnBold Then
                astrTry = {strBase & "-Bold", strBase & "bd", strBase}
            ElseIf pblnItalic Then
                astrTry = {strBase & "-Italic", strBase & "-Oblique", strBase & "i", strBase & "-Regular", strBase}
            Else
                astrTry = {strBase, strBase & "-Regular", strBase & "-Book"}
            End If
            For Each strTry As String In astrTry
                If mdictFiles.ContainsKey(strTry) Then Return strTry
            Next
            Return ""
        End Function

        Public Function ResolveTypeface(ByVal familyName As String, ByVal isBold As Boolean, ByVal isItalic As Boolean) As PdfSharp.Fonts.FontResolverInfo Implements PdfSharp.Fonts.IFontResolver.ResolveTypeface
            Dim strFace As String
            Dim strFamily As String

            If mdictFiles Is Nothing Then LoadFontFiles()

            strFace = FindFace(familyName, isBold, isItalic)
            If strFace = "" Then
                Select Case familyName.ToLower
                    Case "courier new", "courier", "consolas", "lucida console", "monospace"
                        strFamily = "DejaVu Sans Mono"
                    Case "times new roman", "times", "georgia", "serif", "cambria"
                        strFamily = "DejaVu Serif"
                    Case Else
                        strFamily = "DejaVu Sans"
                End Select
                strFace = FindFace(strFamily, isBold, isItalic)
                If strFace = "" AndAlso mdictFiles.Count > 0 Then
                    ' No DejaVu either: any installed font will do rather than failing.
                    For Each strKey As String In mdictFiles.Keys
                        strFace = strKey
                        Exit For
                    Next
                End If
            End If
            If strFace = "" Then Return Nothing

            ' Bold or italic is simulated when only the regular face exists.
            Return New PdfSharp.Fonts.FontResolverInfo(strFace, isBold And Not strFace.ToLower.Contains("bold"), isItalic And Not (strFace.ToLower.Contains("italic") Or strFace.ToLower.Contains("oblique")))
        End Function

        Public Function GetFont(ByVal faceName As String) As Byte() Implements PdfSharp.Fonts.IFontResolver.GetFont
            If mdictFiles Is Nothing Then LoadFontFiles()
            If mdictFiles.ContainsKey(faceName) Then Return File.ReadAllBytes(mdictFiles(faceName))
            Return Nothing
        End Function
    End Class

#End Region

#Region "Sync file conversion"

    ''' <summary>
    ''' Splits a sync file into LANBEZA export files that File > Import can read: one file per
    ''' record type the sync file holds (songs, meetings, contacts, resources, rosters, custom
    ''' messages), written beside it as "name_songs.xml" and so on. Deletions and the core lists
    ''' of a sync file have no export form and are left out.
    ''' </summary>
    Public Sub ConvertSyncFileIntoExportFiles(ByVal pstrFile As String)
        Dim strData As String
        Dim strBlock As String
        Dim strDBVersion As String
        Dim strOutFile As String
        Dim strCreated As String = ""
        ' Sync block, export list tag, file suffix
        Dim astrTypes(,) As String = {{"<syncSongs>", "songs", "songs"}, {"<syncMeetings>", "meetings", "meetings"}, _
                                      {"<syncContacts>", "contacts", "contacts"}, {"<syncResources>", "resources", "resources"}, _
                                      {"<syncRosters>", "rosters", "rosters"}, {"<syncCustomMessages>", "customMessages", "custommessages"}}
        Dim intLoop As Integer

        Try
            ' The sync writer writes UTF-8.
            strData = File.ReadAllText(pstrFile, Encoding.UTF8)
            If Not strData.Contains("<syncFile>") Then
                MessageBox.Show("This is not a LANBEZA sync file.", "Convert sync file", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            strDBVersion = GetItemData(strData, "<dbVersion>")
            If strDBVersion = "" Then strDBVersion = GetDBVersion.ToString

            Cursor.Current = Cursors.WaitCursor
            For intLoop = 0 To astrTypes.GetUpperBound(0)
                strBlock = GetItemData(strData, astrTypes(intLoop, 0))
                If strBlock.Trim <> "" Then
                    strOutFile = Path.Combine(Path.GetDirectoryName(pstrFile), Path.GetFileNameWithoutExtension(pstrFile) & "_" & astrTypes(intLoop, 2) & ".xml")
                    Using swOut As New StreamWriter(strOutFile, False, New UTF8Encoding(False))
                        swOut.WriteLine("<?xml version=""1.0""?>")
                        swOut.WriteLine("<" & astrTypes(intLoop, 1) & ">")
                        swOut.WriteLine("<dbVersion>" & strDBVersion & "</dbVersion>")
                        swOut.WriteLine(strBlock.Trim(CChar(vbCr), CChar(vbLf)))
                        swOut.WriteLine("</" & astrTypes(intLoop, 1) & ">")
                    End Using
                    strCreated &= Environment.NewLine & strOutFile
                End If
            Next intLoop
            Cursor.Current = Cursors.Default

            If strCreated = "" Then
                MessageBox.Show("The sync file holds no songs, meetings, contacts, resources, rosters or custom messages.", "Convert sync file", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Export files created:" & strCreated, "Convert sync file", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show("The sync file could not be converted: " & ex.Message, "Convert sync file", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Module
