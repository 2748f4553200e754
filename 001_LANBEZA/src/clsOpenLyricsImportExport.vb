' Converts songs between OpenLyrics XML text and clsSong records. ProcessXML reads the XML one
' physical line at a time using substring tests instead of an XML parser. It fills the song's
' properties and builds each verse's words and chord lines, then saves the record and returns its
' ID. XML loads a song by ID and writes the reverse, rebuilding properties from the labelled Notes
' lines that ProcessXML writes. Both map verse names to lyric sections through gcLyric.Sections,
' so import and export depend on the same section list.
Imports System.Text
Imports System.Text.RegularExpressions

Public Class clsOpenLyricsImportExport

    ''' <summary>
    ''' Returns the new SongID as text, "Error" when SaveRecord fails, or "" when an unsupported
    ''' version is seen; in that last case nothing is saved. pstrAddGroup may be empty, in which
    ''' case no group is added.
    ''' </summary>
    Public Function ProcessXML(ByVal pstrXML As String, ByVal pstrAddGroup As String) As String
        'Load XMl
        Dim p_strResult As String
        ' All line endings are normalised to one marker so the split gives one element per source
        ' line; when Environment.NewLine is CRLF, replacing it first keeps each CRLF as a single
        ' marker rather than two.
        pstrXML = pstrXML.Replace(Environment.NewLine, "~~~")
        pstrXML = pstrXML.Replace(vbCr, "~~~")
        pstrXML = pstrXML.Replace(vbLf, "~~~")

        ' The marker holds no regex metacharacters, so this splits on the literal text.
        Dim strXMLarray() As String = Regex.Split(pstrXML, "~~~")
        Dim strXMLLine As String

        Dim m_objSong As New clsSong    'New song object
        Dim m_strComment As String = ""

        ' Set when a verse opens and cleared when it closes; it also stops comment elements inside
        ' verses from being collected into the song notes.
        Dim m_blnInFirstSection As Boolean = False      'Determines if this is the first section of words processed in song.  It is First section if there is no action element"
        Dim m_blnInLinesSection As Boolean = False      'determines if content is contained in a lines element

        Dim m_strRawVerseWords As String = ""

        Dim m_strTempName As String = ""                'used to correct v1a,v1b issue
        Dim m_strTempChords As String = ""

        p_strResult = ""                                'populates the ID record on exit

        For Each strXMLLine In strXMLarray
            ' Any line other than the declaration that carries a version attribute must say 0.8,
            ' otherwise processing stops. For example, a root with version="0.9" returns "" before
            ' anything is saved. A <version> element line passes because it has no "version=".
            If Not strXMLLine.ToLower.Contains("?xml") AndAlso strXMLLine.ToLower.Contains("version=") AndAlso Not strXMLLine.ToLower.Contains("version=""0.8""") Then
                Return p_strResult    'Unsupported version
            End If
            'Title
            If strXMLLine.ToLower.Contains("<title") And Not strXMLLine.ToLower.Contains("<titles") And m_objSong.Title = "" Then If Not strXMLLine.ToLower.Contains("lang") Or strXMLLine.ToLower.Contains("lang=""" & System.Globalization.CultureInfo.CurrentCulture.Name) Or strXMLLine.ToLower.Contains("lang=""" & System.Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName) Then m_objSong.Title = GetItemContent(strXMLLine, "title")

            'Author
            If strXMLLine.ToLower.Contains("<author") And Not strXMLLine.ToLower.Contains("<authors") Then
                ' Several authors of one type are joined with ", "; an author with no type
                ' attribute counts as a words author.
                If strXMLLine.ToLower.Contains("type=""music") Then m_objSong.AuthorMusic &= IIf(m_objSong.AuthorMusic <> "", ", ", "").ToString & GetItemContent(strXMLLine, "author")
                If strXMLLine.ToLower.Contains("type=""words") Or Not strXMLLine.ToLower.Contains("type=") Then m_objSong.AuthorWords &= IIf(m_objSong.AuthorWords <> "", ", ", "").ToString & GetItemContent(strXMLLine, "author")
            End If
            'Copyright
            If strXMLLine.ToLower.Contains("<copyright") Then m_objSong.Copyright = GetItemData(strXMLLine, "<copyright>")

            'CCLI No
            If strXMLLine.ToLower.Contains("<cclino") Then m_objSong.CCLINumber = CInt(GetItemData(strXMLLine, "<ccliNo>"))

            'Transposition
            If strXMLLine.ToLower.Contains("<transposition") Then
                ' Folds the value into -12..12 in steps of 12, for example 26 becomes 14 and then
                ' 2, and -15 becomes -3.
                m_objSong.Transpose = CInt(GetItemData(strXMLLine, "<transposition>"))
                Do Until m_objSong.Transpose <= 12 'correct transposition outside -12 to 12
                    m_objSong.Transpose -= 12
                Loop
                Do Until m_objSong.Transpose >= -12 'correct transposition outside -12 to 12
                    m_objSong.Transpose += 12
                Loop
            End If

            'Tempo
            If strXMLLine.ToLower.Contains("<tempo") Then m_objSong.Tempo = GetItemContent(strXMLLine, "tempo")

            'KeySignature
            If strXMLLine.ToLower.Contains("<key>") Then m_objSong.KeySignature = GetItemData(strXMLLine, "<key>")

            'Notes - Any unknown data incorporated into notes
            'released
            If strXMLLine.ToLower.Contains("<released") Then m_objSong.Notes &= IIf(m_objSong.Notes = "", "", Environment.NewLine).ToString & "Released: " & GetItemData(strXMLLine, "<released>")
            'variant
            If strXMLLine.ToLower.Contains("<variant") Then m_objSong.Notes &= IIf(m_objSong.Notes = "", "", Environment.NewLine).ToString & "Variant: " & GetItemData(strXMLLine, "<variant>")
            'publisher
            If strXMLLine.ToLower.Contains("<publisher") Then m_objSong.Notes &= IIf(m_objSong.Notes = "", "", Environment.NewLine).ToString & "Publisher: " & GetItemData(strXMLLine, "<publisher>")

            'Version
            If strXMLLine.ToLower.Contains("<version>") Then m_objSong.Notes &= IIf(m_objSong.Notes = "", "", Environment.NewLine).ToString & "Version: " & GetItemData(strXMLLine, "<version>")

            'OHD
            If strXMLLine.ToLower.Contains("<verseorder") Then m_objSong.OHDOrder = GetItemData(strXMLLine, "<verseOrder>").Replace("v", "")

            'Source
            If strXMLLine.ToLower.Contains("<songbook") And Not strXMLLine.ToLower.Contains("<songbooks") And m_objSong.Source = "" Then
                ' The Source = "" test means only the first songbook is used; the entry number is
                ' read with ValInt.
                m_objSong.Source = GetSubElement(strXMLLine, "name=")
                If strXMLLine.ToLower.Contains("entry") Then m_objSong.SourceNumber = ValInt(GetSubElement(strXMLLine, "entry="))
            End If

            'Themes
            If strXMLLine.ToLower.Contains("<theme") And Not strXMLLine.ToLower.Contains("<themes") And (Not strXMLLine.ToLower.Contains("lang") Or strXMLLine.ToLower.Contains("lang=""" & System.Globalization.CultureInfo.CurrentCulture.Name) Or strXMLLine.ToLower.Contains("lang=""" & System.Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName)) Then
                ' Only themes with no lang attribute, or in the current culture's language, are
                ' kept, one per Notes-style line.
                m_objSong.Themes &= IIf(m_objSong.Themes = "", "", Environment.NewLine).ToString & GetItemContent(strXMLLine, "theme")
            End If

            'Comments
            'Copy comment content to a string variable, and add to notes at the end
            If strXMLLine.ToLower.Contains("<comment") And Not strXMLLine.ToLower.Contains("<comments") And m_blnInFirstSection = False Then
                ' Comments outside verses are held back and appended to Notes after the loop, so
                ' Released, Variant, Publisher and Version lines come first.
                m_strComment &= IIf(m_strComment = "", "", Environment.NewLine).ToString & GetItemData(strXMLLine, "<comment>")
            End If

            'VERSES
            If strXMLLine.ToLower.Contains("<verse") And Not strXMLLine.ToLower.Contains("<verseorder") And (Not strXMLLine.ToLower.Contains("lang") Or strXMLLine.ToLower.Contains("lang=""" & System.Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName)) Then
                'Clear temp vars for first line in verse
                m_strRawVerseWords = ""
                ' A verse opening resets the word and chord buffers for that verse.
                m_strTempChords = ""
                'first verse section found
                m_blnInFirstSection = True
                'Start the verse with the name of its lyric section
                For Each m_objSection As clsLyricSection In gcLyric.Sections
                    ' The verse name is matched against each section's KeyChar, and the last
                    ' matching section's Name becomes the first line of the verse words. For
                    ' example, name="c1" matches a section whose KeyChar is "c".
                    If m_objSection.KeyChar.Length > 0 And strXMLLine.ToLower.Contains("name=""" & m_objSection.KeyChar.ToLower) Then
                        m_strRawVerseWords = m_objSection.Name
                    End If
                Next
                ' The raw name attribute is kept to label this verse's chords when the verse
                ' closes.
                m_strTempName = GetSubElement(strXMLLine, "name=")
            End If

            'start + end of lines elements which includes words and chords
            If strXMLLine.ToLower.Contains("<lines") And Not strXMLLine.Contains("</lines>") Then
                m_blnInLinesSection = True
                ' The opening line gets a closing tag appended.
                strXMLLine = strXMLLine.Trim & "</lines>"
            End If
            If Not strXMLLine.ToLower.Contains("<lines") And strXMLLine.Contains("</lines>") Then
                m_blnInLinesSection = False
                ' The closing line gets an opening tag prefixed.
                strXMLLine = "<lines>" & strXMLLine.Trim
            End If
            If Not strXMLLine.ToLower.Contains("<lines") And Not strXMLLine.Contains("</lines>") And m_blnInLinesSection Then
                ' Each line in between gets both tags while the flag is set.
                strXMLLine = "<lines>" & strXMLLine.Trim & "</lines>"
            End If

            'Process the lines
            If Not strXMLLine.ToLower.Contains("<verse") And Not strXMLLine.ToLower.Contains("</verse") And m_blnInFirstSection And strXMLLine.ToLower.Contains("<lines") Then
                'Verse Lyrics
                Dim strVerse As String = ""
                ' Takes the content of the lines element for this physical line.
                strVerse = GetItemContent(strXMLLine, "lines").Trim
                If strVerse.Trim <> "" Then

                    'Remove `- commented sections
                    If strVerse.ToLower.Contains("<comment") Then
                        Dim p1 As Integer
                        Dim p2 As Integer
                        Dim m_strRemove As String

                        p1 = strVerse.IndexOf("<comment", StringComparison.OrdinalIgnoreCase)
                        ' 10 is the length of "</comment>", so p2 points just past it. A <br/>
                        ' that starts exactly there is removed too, so no empty line is left
                        ' behind. Only the first inline comment is removed.
                        p2 = strVerse.IndexOf("</comment>", StringComparison.OrdinalIgnoreCase) + 10
                        If strVerse.IndexOf("<br/>", p1) = p2 Then
                            p2 += 5
                        End If
                        m_strRemove = strVerse.Substring(p1, p2 - p1)
                        strVerse = strVerse.Replace(m_strRemove, "")
                    End If

                    'Remove `-tags
                    Do Until strVerse.ToLower.Contains("<tag") = False
                        Dim p1 As Integer
                        Dim p2 As Integer
                        Dim m_strRemove As String

                        p1 = strVerse.IndexOf("<tag", StringComparison.OrdinalIgnoreCase)
                        p2 = strVerse.IndexOf(">", p1) + 1
                        m_strRemove = strVerse.Substring(p1, p2 - p1)
                        strVerse = strVerse.Replace(m_strRemove, "")
                    Loop
                    strVerse = strVerse.Replace("</tag>", "")

                    ' A trailing break is dropped so the verse does not end with an empty line.
                    If strVerse.ToLower.EndsWith("<br/>") Then strVerse = LeftStr(strVerse, strVerse.Length - 5)
                    ' A blank line is kept as a line holding "." so it survives as a visible line;
                    ' XML turns it back into a double break.
                    strVerse = strVerse.Replace("<br/><br/>", "<br/>.<br/>")
                    strVerse = strVerse.Replace("<br/>", Environment.NewLine)

                    If strVerse.Contains("<chord") Then
                        ' Works on a copy in which self-closing chords get an explicit closing
                        ' tag. Each chord then becomes {name} in place, while strVerse loses its
                        ' chord tags. For example, <chord name="G"/>Amazing gives "{G}Amazing" as
                        ' the chord line and "Amazing" as the words. The loop ends once
                        ' GetSubElement has yielded every chord name.
                        Dim strTemp As String = strVerse.Replace("""/>", """></chord>")
                        Dim strChord As String
                        Do Until Not strTemp.Contains("<chord")
                            strChord = GetSubElement(strTemp, "chord name=")
                            strTemp = strTemp.Replace("<chord name=""" & strChord & """></chord>", "{" & strChord & "}")
                            strVerse = strVerse.Replace("<chord name=""" & strChord & """/>", "")
                        Loop
                        If strTemp.Trim <> "" Then
                            m_strTempChords &= IIf(m_strTempChords = "", "", Environment.NewLine).ToString & strTemp.Trim
                        End If
                    End If

                    'Add line to the verse words
                    m_strRawVerseWords &= IIf(m_strRawVerseWords = "", "", Environment.NewLine).ToString & strVerse
                End If
            End If

            ' On the verse close, the words are added to the song with a blank line between
            ' verses. Chords are added only if present, under a heading made from the uppercased
            ' verse name, such as "[V1]".
            If strXMLLine.ToLower.Contains("</verse") And Not strXMLLine.ToLower.Contains("</verseorder") And m_blnInFirstSection Then
                'Finish the verse
                m_blnInFirstSection = False
                m_objSong.Words &= IIf(m_objSong.Words = "", "", Environment.NewLine & Environment.NewLine).ToString & m_strRawVerseWords
                If m_strTempChords.Trim <> "" Then
                    m_objSong.Chords &= IIf(m_objSong.Chords = "", "", Environment.NewLine & Environment.NewLine).ToString & "[" & m_strTempName.ToUpper & "]" & m_strTempChords
                End If
            End If
        Next

        ' Triple line breaks are reduced to the double break used between verses.
        m_objSong.Words = m_objSong.Words.Replace(Environment.NewLine & Environment.NewLine & Environment.NewLine, Environment.NewLine & Environment.NewLine)
        ' Collected comments go last in Notes, after the labelled import lines.
        If m_strComment <> "" Then m_objSong.Notes &= IIf(m_objSong.Notes <> "", Environment.NewLine, "").ToString & m_strComment

        'Finishing off processing 
        If Not pstrAddGroup = "" Then
            m_objSong.Grouping.AddGroup(pstrAddGroup)
        End If

        ' The record is saved only after the optional group has been added.
        If Not m_objSong.SaveRecord Then
            p_strResult = "Error"
        Else
            p_strResult = m_objSong.SongID.ToString()
        End If
        Return p_strResult
    End Function

    ''' <summary>
    ''' Loads the song by ID and returns its OpenLyrics XML; the title is passed back through
    ''' pstrTitle.
    ''' </summary>
    Public Function XML(ByVal pintSongID As Integer, ByRef pstrTitle As String) As String
        Dim m_objSong As New clsSong
        m_objSong.LoadRecord(pintSongID)

        Dim m_objXML As New StringBuilder
        Dim m_strTemp As String = ""
        Dim Progress As Integer

        XML = "" 'Result
        pstrTitle = m_objSong.Title

        'Extract Data as of http://openlyrics.info/dataformat.html
        m_objXML.AppendLine("<?xml version='1.0' encoding='utf-8'?>")
        ' The root declares version 0.8, the only version ProcessXML accepts, and the modified
        ' date uses the sortable "s" format.
        m_objXML.AppendLine("<song xmlns=""http://openlyrics.info/namespace/2009/song"" version=""0.8"" createdIn=""Church Music Organiser " & Application.ProductVersion.ToString & """ modifiedIn=""Church Music Organiser " & Application.ProductVersion.ToString & """ modifiedDate=""" & Now.ToString("s") & """>")
        m_objXML.AppendLine("  <properties>")
        m_objXML.AppendLine("    <titles>")
        m_objXML.AppendLine("      <title>" & XMLFix(m_objSong.Title) & "</title>")
        m_objXML.AppendLine("    </titles>")
        'Author
        If Not m_objSong.AuthorWords = "" Or Not m_objSong.AuthorMusic = "" Then
            m_objXML.AppendLine("    <authors>")
            If Not m_objSong.AuthorWords = "" Then m_objXML.AppendLine("      <author type=""words"">" & XMLFix(m_objSong.AuthorWords) & "</author>")
            If Not m_objSong.AuthorMusic = "" Then m_objXML.AppendLine("      <author type=""music"">" & XMLFix(m_objSong.AuthorMusic) & "</author>")
            m_objXML.AppendLine("    </authors>")
        End If

        'Copyright
        If Not m_objSong.Copyright = "" Then m_objXML.AppendLine("    <copyright>" & XMLFix(m_objSong.Copyright) & "</copyright>")

        'CCLI No
        If Not m_objSong.CCLINumber = 0 Then m_objXML.AppendLine("    <ccliNo>" & (m_objSong.CCLINumber).ToString & "</ccliNo>")

        'Released
        If m_objSong.Notes.Contains("Released:") Then
            ' Takes the text after "Released:" up to the line break and removes that line from the
            ' loaded Notes so it does not reappear as a comment. This changes only the in-memory
            ' object; the method never calls SaveRecord.
            m_strTemp = GetSubElement(m_objSong.Notes, "Released:", Environment.NewLine).Trim
            m_objSong.Notes = m_objSong.Notes.Replace("Released: " & m_strTemp & Environment.NewLine, "")
            If Not m_strTemp = "" Then
                m_objXML.AppendLine("    <released>" & XMLFix(m_strTemp) & "</released>")
            End If
        End If

        ' A transposition of zero is left out.
        If Not m_objSong.Transpose = 0 Then m_objXML.AppendLine("    <transposition>" & (m_objSong.Transpose).ToString & "</transposition>")

        'Tempo
        If Not m_objSong.Tempo = "" Then
            ' When ValInt gives a positive number the tempo is written as bpm, otherwise as free
            ' text. For example, "120" becomes bpm, while a wordy tempo becomes text.
            If ValInt(m_objSong.Tempo) > 0 Then
                m_objXML.AppendLine("    <tempo type=""bpm"">" & XMLFix(m_objSong.Tempo) & "</tempo>")
            Else
                m_objXML.AppendLine("    <tempo type=""text"">" & XMLFix(m_objSong.Tempo) & "</tempo>")
            End If
        End If

        'KeySignature
        If Not m_objSong.KeySignature = "" Then m_objXML.AppendLine("    <key>" & XMLFix(m_objSong.KeySignature) & "</key>")

        'Variant
        If m_objSong.Notes.Contains("Variant:") Then
            ' Uses the same extract-and-remove pattern as Released, here for the Variant line.
            m_strTemp = GetSubElement(m_objSong.Notes, "Variant:", Environment.NewLine).Trim
            m_objSong.Notes = m_objSong.Notes.Replace("Variant: " & m_strTemp & Environment.NewLine, "")
            If Not m_strTemp = "" Then
                m_objXML.AppendLine("    <variant>" & XMLFix(m_strTemp) & "</variant>")
            End If
        End If

        'Publisher
        If m_objSong.Notes.Contains("Publisher:") Then
            ' Uses the same extract-and-remove pattern, here for the Publisher line.
            m_strTemp = GetSubElement(m_objSong.Notes, "Publisher:", Environment.NewLine).Trim
            m_objSong.Notes = m_objSong.Notes.Replace("Publisher: " & m_strTemp & Environment.NewLine, "")
            If Not m_strTemp = "" Then
                m_objXML.AppendLine("    <publisher>" & XMLFix(m_strTemp) & "</publisher>")
            End If
        End If

        'Version
        If m_objSong.Notes.Contains("Version:") Then
            ' Uses the same extract-and-remove pattern, here for the Version line.
            m_strTemp = GetSubElement(m_objSong.Notes, "Version:", Environment.NewLine).Trim
            m_objSong.Notes = m_objSong.Notes.Replace("Version: " & m_strTemp & Environment.NewLine, "")
            If Not m_strTemp = "" Then
                m_objXML.AppendLine("    <version>" & XMLFix(m_strTemp) & "</version>")
            End If
        End If

        'Verse Order
        If Not m_objSong.OHDOrder = "" Then
            ' Commas, semicolons, dashes and bars become spaces, and the split drops empty
            ' entries. Each token not starting with c, p, e or b gets a "v" prefix, so "1, C, 2"
            ' becomes "v1 c v2". This mirrors import, which strips every "v" from verseOrder.
            m_strTemp = m_objSong.OHDOrder.ToLower
            Dim strVersePrefixs() As String
            'Replace any other terms used as breaks
            m_strTemp = m_strTemp.Replace(",", " ")
            m_strTemp = m_strTemp.Replace(";", " ")
            m_strTemp = m_strTemp.Replace("-", " ")
            m_strTemp = m_strTemp.Replace("|", " ")
            m_strTemp = m_strTemp.Replace("   ", " ")
            m_strTemp = m_strTemp.Replace("  ", " ")

            'Add v before verse number
            strVersePrefixs = m_strTemp.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            For Progress = 0 To strVersePrefixs.Length - 1
                If "cpeb".IndexOf(strVersePrefixs(Progress).Substring(0, 1)) = -1 Then
                    strVersePrefixs(Progress) = "v" & strVersePrefixs(Progress)
                End If
            Next
            m_strTemp = JoinStrArray(strVersePrefixs, " ")
            m_objXML.AppendLine("    <verseOrder>" & m_strTemp & "</verseOrder>")
        End If

        'Source
        If Not m_objSong.Source = "" Then
            m_objXML.AppendLine("    <songbooks>")
            ' The entry attribute is written only for a positive SourceNumber.
            m_objXML.AppendLine("      <songbook name=""" & XMLFix(m_objSong.Source) & """" & IIf(m_objSong.SourceNumber > 0, " entry=""" & (m_objSong.SourceNumber).ToString & """", "").ToString & "/>")
            m_objXML.AppendLine("    </songbooks>")
        End If

        'Themes
        If Not m_objSong.Themes = "" Then
            ' Each line of Themes becomes its own theme element.
            m_strTemp = "      <theme>" & XMLFix(ExtraTrim(m_objSong.Themes)).Replace(Environment.NewLine, "</theme>" & Environment.NewLine & "      <theme>") & "</theme>"
            m_objXML.AppendLine("    <themes>")
            m_objXML.AppendLine(m_strTemp)
            m_objXML.AppendLine("    </themes>")
        End If

        'Comments
        If Not ExtraTrim(m_objSong.Notes) = "" Then
            ' Notes left after removing the labelled lines become comment elements, one per line.
            m_strTemp = "      <comment>" & XMLFix(ExtraTrim(m_objSong.Notes)).Replace(Environment.NewLine, "</comment>" & Environment.NewLine & "      <comment>") & "</comment>"
            m_objXML.AppendLine("    <comments>")
            m_objXML.AppendLine(m_strTemp)
            m_objXML.AppendLine("    </comments>")
        End If

        m_objXML.AppendLine("  </properties>")

        'Verses
        If Not m_objSong.Words.Trim = "" Then
            Dim arrVerseOrder() As String

            ' Fills the verse data that UniqueVerses, GetVerse, VerseLyricName and VerseType are
            ' read from in the loop below.
            m_objSong.PopulateVerseHoldingArea()

            ' The index Progress is used both for this comma list and for VerseLyricName and
            ' VerseType, so those are read as lined up with it.
            arrVerseOrder = m_objSong.UniqueVerses.Split(","c)
            'Write the song data
            m_objXML.AppendLine("  <lyrics>")
            For Progress = 0 To arrVerseOrder.Length - 1
                'Add verse content
                m_strTemp = XMLFix(m_objSong.GetVerse(arrVerseOrder(Progress)))
                ' Line breaks become <br/>, and "." spacer lines become a plain double break
                ' again, reversing the import step.
                m_strTemp = m_strTemp.Replace(Environment.NewLine, "<br/>")
                m_strTemp = m_strTemp.Replace("<br/>.<br/>", "<br/><br/>")
                m_objXML.Append("    <verse name=""")
                ' For a section with an empty KeyChar, the name is "v" plus VerseType, for example
                ' "v1". Otherwise the full lowercased type, such as "c1", is used when SelectPage
                ' finds a second page of that letter; failing that, only the letter, such as "c",
                ' is used.
                For Each m_objSection As clsLyricSection In gcLyric.Sections
                    If m_objSong.VerseLyricName(Progress) = m_objSection.Name Then
                        If m_objSection.KeyChar = "" Then
                            m_objXML.Append("v" & m_objSong.VerseType(Progress))
                        Else
                            'v1a,v1b etc
                            If m_objSong.SelectPage(m_objSong.VerseType(Progress).Substring(0, 1) & "2") > 0 Then
                                m_objXML.Append(m_objSong.VerseType(Progress).ToLower)
                            Else
                                m_objXML.Append(m_objSong.VerseType(Progress).Substring(0, 1).ToLower)
                            End If
                        End If
                    End If
                Next
                ' If no section matches, the name attribute is left empty.
                m_objXML.AppendLine(""">")
                m_objXML.AppendLine("      <lines>" & m_strTemp & "</lines>")
                m_objXML.AppendLine("    </verse>")
            Next
            m_objXML.AppendLine("  </lyrics>")
        End If
        m_objXML.AppendLine("</song>")

        XML = m_objXML.ToString
    End Function

End Class
