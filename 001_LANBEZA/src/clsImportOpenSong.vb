' Imports OpenSong song files into the song database. SelectSource or PassControl sets the folder
' in mstrPath and calls ImportControl. ListEntries fills the checked list with extensionless files
' that contain a <song> line, and each item's value is the file path. ImportData parses each
' checked file line by line into a clsSong, all inside one database transaction. Lyric lines are
' keyed by section, verse order and line number, sorted, and rebuilt into separate Words and
' Chords texts, with chord names set in braces at their column.
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Xml
Public Class clsImportOpenSong
    Inherits clsImportDefinition

    ''' <summary>
    ''' Folder that ListEntries scans. SelectSource leaves it empty when no usable folder was
    ''' chosen, and then no import starts.
    ''' </summary>
    Private mstrPath As String

    Public Sub New()
        MyBase.New()

        Visible = True
        MenuText = "From OpenSong files..."
        MenuImage = My.Resources.opensong
        Section = ListTypes.SongList
    End Sub

    ''' <summary>
    ''' Imports the selected data
    ''' </summary>
    ''' <param name="lstItems">List box containing the items to be imported</param>
    Public Overrides Sub ImportData(lstItems As CheckedListBox)
        Dim strLine As String = ""

        Dim strChordLine As String

        Dim blnIsChordLine As Boolean

        Dim i As Integer, intListCount As Integer

        Dim intItems As Integer

        Dim strWords() As String

        Dim strError As String = ""
        Dim strCurrentFile As String = ""

        ' Every checked file shares this one transaction, which is committed or rolled back as a
        ' whole below.
        modDB.BeginTransaction()

        Try
            intListCount = lstItems.Items.Count - 1

            For i = 0 To intListCount
                If lstItems.GetItemChecked(i) Then
                    Dim cSong As clsSong

                    ' Set before the file is read, so the error report below can name the file
                    ' that was being processed when an exception was thrown.
                    strCurrentFile = DirectCast(lstItems.Items(i), clsListItem).Value
                    Dim strContent As String = System.IO.File.ReadAllText(DirectCast(lstItems.Items(i), clsListItem).Value, TextEncoding)
                    Dim strLines() As String

                    ' Line breaks are put after <lyrics> and before </lyrics> so each tag sits on
                    ' a line of its own, even when the file holds the lyric block on one line. The
                    ' line-based scan below needs this to see where the block starts and ends.
                    strLines = Regex.Split(XMLUnfix(strContent).Replace("<lyrics>", "<lyrics>" & Environment.NewLine).Replace("</lyrics>", Environment.NewLine & "</lyrics>"), "\r?\n")
                    cSong = New clsSong

                    Dim strOrder As String = ""
                    ' Entries take the form "section@@order@@line@@text". Order and line are
                    ' padded to three digits, so a plain string sort groups lines by section, then
                    ' by verse order, and keeps file order inside each group.
                    Dim aryWords As New ArrayList
                    Dim aryChords As New ArrayList
                    ' Counts lyric lines across the whole file and is never reset, so sorting
                    ' keeps the original line order within each section and order.
                    Dim intVerseLine As Integer = 0
                    ' Chord names and their columns from the latest "." line. They apply only to
                    ' the next lyric line, while blnIsChordLine is set.
                    Dim strChords() As String = New String(0) {}
                    Dim intChordPos() As Integer = New Integer(0) {}

                    Dim strSection As String = ""
                    ' True only between the <lyrics> and </lyrics> lines. The closing test sits at
                    ' the top of the loop and the opening test at the bottom, so neither tag line
                    ' is treated as lyric text.
                    Dim blnLyricData As Boolean

                    For Each strLine In strLines
                        If strLine.Contains("<title") Then
                            cSong.Title = GetItemContent(strLine, "title")
                        End If

                        If strLine.Contains("<author") Then
                            cSong.AuthorWords = GetItemContent(strLine, "author")
                        End If

                        If strLine.Contains("<copyright") Then
                            cSong.Copyright = GetItemContent(strLine, "copyright")
                        End If

                        If strLine.Contains("<presentation") Then
                            ' The verse letter is dropped from the presentation order, so "V1 C
                            ' V2" is stored as "1 C 2".
                            cSong.OHDOrder = GetItemContent(strLine, "presentation").Replace("V", "").Replace("v", "")
                        End If
                        If strLine.Contains("<tempo") Then
                            cSong.Tempo = GetItemContent(strLine, "tempo")
                        End If
                        If strLine.Contains("<timesig") Then
                            cSong.Beat = GetItemContent(strLine, "timesig")
                        End If
                        If strLine.Contains("<time_sig") Then
                            cSong.Beat = GetItemContent(strLine, "time_sig")
                        End If
                        If strLine.Contains("<ccli") Then
                            cSong.CCLINumber = ValInt(GetItemContent(strLine, "ccli"))
                        End If
                        ' Without the second test, a <key_line> element would also overwrite the
                        ' key.
                        If strLine.Contains("<key") And Not strLine.Contains("<key_line") Then
                            cSong.KeySignature = GetItemContent(strLine, "key")
                        End If
                        If strLine.Contains("<hymn_number") Then
                            cSong.SourceNumber = ValInt(GetItemContent(strLine, "hymn_number"))
                        End If
                        If strLine.Contains("<theme") Then
                            Dim strThemes As String

                            strThemes = GetItemContent(strLine, "theme")
                            ' Themes separated by "; " are stored one per line.
                            cSong.Themes = strThemes.Replace("; ", Environment.NewLine)
                        End If
                        If strLine.Contains("</lyrics") Then
                            blnLyricData = False
                        End If

                        ' A bracketed header sets the current section. The line is then blanked so
                        ' that none of the lyric tests below pick it up.
                        If blnLyricData And strLine.StartsWith("[") Then
                            ' Verse headers get the section name "AV". A number after the V, as in
                            ' "[V2]", becomes the verse order, while a bare "[V]" leaves strOrder
                            ' unchanged.
                            If strLine.StartsWith("[V") Then
                                strSection = "AV"
                                If Not strLine.Contains("V]") Then
                                    strOrder = ValInt(strLine.Substring(strLine.IndexOf("V") + 1)).ToString
                                End If
                            Else
                                ' Any other header is compared with each configured lyric
                                ' section's KeyChar in upper case, and the section's Name is
                                ' stored. Digits after the key become the order, so "[C2]" gives
                                ' order 2.
                                For Each lyricSection As clsLyricSection In gcLyric.Sections
                                    If lyricSection.KeyChar <> "" Then
                                        If strLine.StartsWith("[" & lyricSection.KeyChar.ToUpper) Then
                                            strSection = lyricSection.Name
                                            If Not strLine.Contains(lyricSection.KeyChar.ToUpper & "]") Then 'in case it is specified with an order number
                                                strOrder = ValInt(strLine.Substring(strLine.IndexOf(lyricSection.KeyChar.ToUpper) + 1)).ToString
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            strLine = ""
                        End If

                        ' Lines starting with ";" inside the lyric block are discarded.
                        If blnLyricData And strLine.StartsWith(";") Then
                            strLine = ""
                        End If

                        ' A line starting with "." holds chords. It is reduced to the chord names,
                        ' and each name's column in the original line is recorded for the lyric
                        ' line that follows.
                        If blnLyricData And strLine.StartsWith(".") Then
                            Dim strCleanedLine As String

                            strCleanedLine = strLine.Replace(".", "")

                            'compress adjacent spaces
                            While strCleanedLine.Contains("  ")
                                strCleanedLine = strCleanedLine.Replace("  ", " ")
                            End While
                            strCleanedLine = strCleanedLine.Trim

                            strChords = strCleanedLine.Split(New Char() {" "c})
                            ReDim intChordPos(strChords.Length - 1)
                            Dim intPosition As Integer = 0
                            For intItem = 0 To strChords.Length - 1
                                ' Each search starts one past the previous match, which keeps
                                ' repeated chords apart: ".G    G" gives columns 1 and 6, not 1
                                ' twice.
                                intChordPos(intItem) = strLine.IndexOf(strChords(intItem), intPosition)
                                intPosition = intChordPos(intItem) + 1
                            Next
                            blnIsChordLine = True
                            strLine = ""
                        End If

                        ' Every other non-blank line in the lyric block is a lyric line.
                        ' Underscores are removed from the text kept for Words.
                        If blnLyricData And strLine.Trim <> "" And Not strLine.StartsWith(".") Then
                            Dim strCleanedLine As String

                            strCleanedLine = strLine.Replace("_", "")
                            'compress adjacent spaces
                            While strCleanedLine.Contains("  ")
                                strCleanedLine = strCleanedLine.Replace("  ", " ")
                            End While
                            ' Leading digits, as in "1 Amazing grace", are taken as the verse
                            ' order and cut from the text. This sorts the numbered lines of a
                            ' multi-verse block into separate verses.
                            If "123456789".Contains(strCleanedLine.Substring(0, 1)) Then
                                strOrder = ""
                                While "1234567890".Contains(strCleanedLine.Substring(0, 1))
                                    strOrder &= strCleanedLine.Substring(0, 1)
                                    strCleanedLine = strCleanedLine.Substring(1)
                                End While
                            End If

                            strChordLine = ""

                            ' The lyric line is padded with spaces until it is longer than the
                            ' last chord column, so every chord can be inserted inside the string.
                            If blnIsChordLine Then
                                strChordLine = strLine

                                For intItem = intChordPos.Length - 1 To 0 Step -1
                                    If strChordLine.Length - 1 > intChordPos(intItem) Then Exit For
                                    While strChordLine.Length - 1 <= intChordPos(intItem)
                                        strChordLine &= " "
                                    End While
                                Next
                                ' Chords are inserted from the last column backwards, so each
                                ' insertion leaves the earlier columns unshifted. With G at 1 and
                                ' D at 6, " Amazing" becomes " Amazi{D}ng" and then "
                                ' {G}Amazi{D}ng".
                                For intItem = strChords.Length - 1 To 0 Step -1
                                    strChordLine = strChordLine.Substring(0, intChordPos(intItem)) & "{" & strChords(intItem) & "}" & strChordLine.Substring(intChordPos(intItem))
                                Next
                                strChordLine = strChordLine.Replace("_", "")

                                'compress adjacent spaces
                                While strChordLine.Contains("  ")
                                    strChordLine = strChordLine.Replace("  ", " ")
                                End While
                                ' Strips the verse-order digits and leading spaces from the chord
                                ' text, since strOrder already holds the order.
                                While "1234567890 ".Contains(strChordLine.Substring(0, 1))
                                    strChordLine = strChordLine.Substring(1)
                                End While
                                blnIsChordLine = False
                            End If

                            intVerseLine += 1


                            ' The Words entry and the Chords entry share the same key, so both
                            ' lists sort into the same sequence.
                            aryWords.Add(strSection & "@@" & ValInt(strOrder).ToString("000") & "@@" & intVerseLine.ToString("000") & "@@" & strCleanedLine)
                            ' A lyric line with no chords above it is kept in Chords as it is.
                            If strChordLine.Trim = "" Then strChordLine = strCleanedLine
                            If strChordLine.Trim <> "" Then
                                aryChords.Add(strSection & "@@" & ValInt(strOrder).ToString("000") & "@@" & intVerseLine.ToString("000") & "@@" & strChordLine)
                            End If
                        End If

                        If strLine.Contains("<lyrics") Then
                            blnLyricData = True
                        End If
                    Next

                    ' Sorting on the padded key puts "AV@@001@@…" before "AV@@002@@…" and brings
                    ' all lines of a section together, whatever their order in the file.
                    aryWords.Sort()
                    aryChords.Sort()
                    Dim strWordLine As String
                    Dim strPreviousOrder As String = ""
                    Dim strPreviousVerseOrder As String = ""

                    For Each strWordLine In aryWords
                        strWords = Regex.Split(strWordLine, "@@")

                        ' In Words, a new section gets its name as a header line, while verses get
                        ' only a blank separating line. A new verse order within the same section
                        ' also gets just a blank line.
                        If strWords(0) <> strPreviousOrder Then
                            If strWords(0) <> "AV" Then
                                cSong.Words &= IIf(cSong.Words = "", "", Environment.NewLine).ToString & strWords(0) & Environment.NewLine
                            Else
                                cSong.Words &= IIf(cSong.Words = "", "", Environment.NewLine).ToString
                            End If
                        Else
                            If strWords(1) <> strPreviousVerseOrder Then
                                cSong.Words &= IIf(cSong.Words = "", "", Environment.NewLine).ToString
                            End If
                        End If
                        cSong.Words &= strWords(3).Trim & Environment.NewLine

                        strPreviousOrder = strWords(0)
                        strPreviousVerseOrder = strWords(1)
                    Next
                    ' Each "|" in the lyric text becomes a line break.
                    cSong.Words = cSong.Words.Replace("|", Environment.NewLine)

                    strPreviousOrder = ""
                    strPreviousVerseOrder = ""

                    For Each strWordLine In aryChords
                        strWords = Regex.Split(strWordLine, "@@")

                        If strWords(0) <> strPreviousOrder Then
                            If strWords(0) <> "AV" Then
                                ' In Chords, a new section opens with a tag made from the first
                                ' letter of its name, such as "[C]". Verses get "[V" plus their
                                ' order, such as "[V1]", and a new order inside the same section
                                ' adds the number, such as "[C2]".
                                cSong.Chords &= IIf(cSong.Chords = "", "", Environment.NewLine).ToString & "[" & strWords(0).Substring(0, 1) & "]"
                            Else
                                cSong.Chords &= IIf(cSong.Chords = "", "", Environment.NewLine).ToString & "[V" & ValInt(strWords(1)).ToString & "]"
                            End If
                        Else
                            If strWords(1) <> strPreviousVerseOrder Then
                                cSong.Chords &= IIf(cSong.Chords = "", "", Environment.NewLine).ToString & "[" & IIf(strWords(0) = "AV", "V", strWords(0).Substring(0, 1)).ToString & ValInt(strWords(1)).ToString & "]"
                            End If
                        End If
                        cSong.Chords &= strWords(3).Trim & Environment.NewLine

                        strPreviousOrder = strWords(0)
                        strPreviousVerseOrder = strWords(1)
                    Next
                    cSong.Chords = cSong.Chords.Replace("|", Environment.NewLine)
                    ' A song without a single chord keeps Chords empty.
                    If Not cSong.Chords.Contains("{") Then cSong.Chords = ""

                    ' The group is set before the single save. The bookmark is added only after a
                    ' successful save, so it can use the new SongID.
                    If AddToGroup <> "" Then
                        cSong.Grouping.AddGroup(AddToGroup)
                    End If

                    ' A failed save ends the loop after this file, and the whole batch is then
                    ' rolled back.
                    If Not cSong.SaveRecord() Then
                        Abort = True
                    Else
                        If AddBookmark Then
                            gcBookmarks.AddSong(cSong.SongID)
                        End If
                    End If

                    intItems += 1
                    Raise_ImportProgress(intItems)
                End If
                ' Checked after every item, so an abort raised while handling this file ends the
                ' loop here.
                If Abort Then Exit For
            Next
        Catch exError As Exception
            ' Any exception ends the loop. Its message goes to the error report together with
            ' strCurrentFile.
            strError = exError.Message
            Abort = True
        End Try

        ' Roll back on abort; otherwise commit.
        If Abort Then
            modDB.TerminateTransaction()
        Else
            modDB.EndTransaction()
        End If

        ' When messages are suppressed, neither the error report nor the success box is shown, but
        ' ImportComplete is still raised.
        If Abort And Not gblnSuppressMessages Then
            ImportErrorEmail("OpenSong", strCurrentFile, strError)
        ElseIf Not Abort And Not gblnSuppressMessages Then
            MessageBox.Show("File" & IIf(intItems > 1, "s", "").ToString & " imported successfully!", "Import OpenSong Songs", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Raise_ImportComplete()
    End Sub

    ''' <summary>
    ''' Populates the listbox with the data available to import
    ''' </summary>
    ''' <param name="lstItems">List box</param>
    Public Overrides Sub ListEntries(lstItems As CheckedListBox)
        Dim strLine As String = ""
        Dim strFile As String
        Dim blnIsSongFile As Boolean
        Dim strSongTitle As String, strCopyright As String
        Dim intItems As Integer
        Dim reader As StreamReader

        ' Only files without an extension directly in the folder are read. Each one is read in
        ' full and listed only if some line contains "<song>" and a title was found.
        For Each strFile In Directory.GetFiles(mstrPath, "*", SearchOption.TopDirectoryOnly).Where(Function(strName) Path.GetExtension(strName) = "")
            reader = New StreamReader(strFile, TextEncoding)
            blnIsSongFile = False

            strLine = ""
            strSongTitle = ""
            strCopyright = ""

            While Not reader.EndOfStream
                strLine = reader.ReadLine
                If strLine.Contains("<song>") Then blnIsSongFile = True
                If strLine.ToLower.Contains("<title>") Then
                    strSongTitle = GetItemContent(strLine, "title")
                End If
                If strLine.ToLower.Contains("<copyright>") Then
                    strCopyright = GetItemContent(strLine, "copyright")
                End If
            End While
            If blnIsSongFile And strSongTitle <> "" Then

                lstItems.Items.Add(New clsListItem(strSongTitle.Trim & IIf(strCopyright.Trim <> "", " (" & strCopyright & ")", "").ToString, strFile), True)
            End If

            reader.Close()
            reader.Dispose()

            ' Progress counts every file scanned, including those that are not listed.
            intItems += 1
            Raise_PreloadProgress(intItems)
            If Abort Then Exit For
        Next


        If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0
        Raise_PreloadComplete()
    End Sub

    Public Overrides Sub SelectSource(sender As Object, e As System.EventArgs)
        Dim fbd As FolderBrowserDialog
        Dim strDefault As String
        Dim reader As StreamReader
        Dim blnIsSongList As Boolean

        fbd = New FolderBrowserDialog
        ' Cleared first, so cancelling or picking an unusable folder leaves it empty and no import
        ' starts.
        mstrPath = ""

        ' The suggested folder is OpenSong\Songs (or OpenSong) under the user profile when it
        ' exists; otherwise it is My Documents.
        strDefault = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
        If Directory.Exists(Path.Combine(strDefault, "OpenSong")) Then
            strDefault = Path.Combine(strDefault, "OpenSong")
            If Directory.Exists(Path.Combine(strDefault, "Songs")) Then
                strDefault = Path.Combine(strDefault, "Songs")
            End If
            fbd.RootFolder = Environment.SpecialFolder.UserProfile
        Else
            fbd.RootFolder = Environment.SpecialFolder.MyComputer
            strDefault = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End If
        fbd.SelectedPath = strDefault
        fbd.ShowNewFolderButton = False
        fbd.Description = "Select the folder where the OpenSong files are located."
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim strFiles() As String

            ' The folder is accepted only if at least one extensionless file has a line containing
            ' "<song>". The scan stops at the first such file.
            strFiles = Directory.GetFiles(fbd.SelectedPath, "*").Where(Function(strName) Path.GetExtension(strName) = "").ToArray

            If strFiles.Length = 0 Then
                MessageBox.Show("No OpenSong files were found in the selected folder", "No OpenSong files found.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                fbd.Dispose()
                Exit Sub
            Else
                blnIsSongList = False
                For Each strFile As String In strFiles
                    reader = New StreamReader(strFile, TextEncoding)
                    Do Until reader.EndOfStream Or blnIsSongList
                        If reader.ReadLine.Contains("<song>") Then blnIsSongList = True
                    Loop

                    reader.Close()
                    reader.Dispose()
                    If blnIsSongList Then Exit For
                Next
                If Not blnIsSongList Then
                    MessageBox.Show("No OpenLyrics files (*.xml) were found in the selected folder", "No OpenLyrics files found.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    mstrPath = fbd.SelectedPath
                End If
            End If
        End If
        fbd.Dispose()
        fbd = Nothing
        If mstrPath <> "" Then
            ImportControl()
        End If
    End Sub

    ''' <summary>
    ''' Sets the folder that ListEntries scans, then calls ImportControl without showing the folder
    ''' dialog.
    ''' </summary>
    Public Sub PassControl(pstrPath As String)
        mstrPath = pstrPath
        ImportControl()
    End Sub

End Class
