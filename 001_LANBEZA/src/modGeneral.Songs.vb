''' <summary>
''' The general routines that the song and CCLI windows call: the overhead display hook, the
''' first lyric line of a song and the small HTML readers that the CCLI SongSelect pages are
''' taken apart with.
''' </summary>
Partial Module modGeneral

    ''' <summary>
    ''' Tells the overhead display that a song has been saved, so a display that is open can show
    ''' the changed song. Nothing happens while no display is open.
    ''' </summary>
    ''' <param name="pintSongID">The ID of the song that was saved.</param>
    Public Sub UpdateActiveSong(ByVal pintSongID As Integer)
        ' The open forms are searched rather than frmMDIMain, so a save made without the main
        ' window (an import, a test) does not create it.
        For Each lfrmOpen As Form In Application.OpenForms
            If TypeOf lfrmOpen Is frmOverheadDisplay AndAlso Not lfrmOpen.IsDisposed Then
                DirectCast(lfrmOpen, frmOverheadDisplay).UpdateActiveSong(pintSongID)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' The first line of a song's lyrics, leaving out blank lines, the "." set separators and
    ''' the lines that only name a lyric section ("Chorus", "Chorus:", "Verse 1" ...). A song with
    ''' no lyric line gives its title.
    ''' </summary>
    ''' <param name="pstrWords">The lyrics (Songs.Words), with any kind of line breaks.</param>
    ''' <param name="pstrTitle">The song's title.</param>
    Public Function SongFirstLine(ByVal pstrWords As String, ByVal pstrTitle As String) As String
        Dim lstrLines() As String
        Dim lstrLine As String
        Dim lstrMarker As String
        Dim lblnMarker As Boolean

        SongFirstLine = pstrTitle
        If pstrWords Is Nothing Then Exit Function

        lstrLines = pstrWords.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(CChar(vbLf))
        For Each lstrLine In lstrLines
            lstrLine = lstrLine.Trim
            If lstrLine <> "" And lstrLine <> "." Then
                ' A marker line may end in a colon, as clsSong accepts "Chorus:" and "Chorus: ".
                lstrMarker = lstrLine.TrimEnd(":"c).Trim
                lblnMarker = False
                If Not gcLyric Is Nothing Then
                    For Each lcLyric In gcLyric.Sections
                        For Each strLyric In lcLyric.Markers
                            If String.Compare(strLyric.Trim, lstrMarker, True) = 0 Then lblnMarker = True
                        Next
                        ' The CCLI headings too, where "#" stands for a number ("Verse #" is "Verse 2").
                        For Each strLyric In lcLyric.CCLIMarkers
                            If System.Text.RegularExpressions.Regex.IsMatch(lstrMarker, "^" & System.Text.RegularExpressions.Regex.Escape(strLyric.Trim).Replace("\#", "[0-9]+").Replace("#", "[0-9]+") & "$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then lblnMarker = True
                        Next
                    Next
                End If
                If lblnMarker = False Then
                    Return lstrLine
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Finds a piece of HTML that runs from pstrStart to the first pstrEnd after it, both
    ''' included. The search ignores case, as browsers give tag names in either case.
    ''' </summary>
    ''' <param name="pstrHTML">The HTML to search.</param>
    ''' <param name="pstrStart">The text the piece starts with, e.g. "&lt;div class=""song-result""".</param>
    ''' <param name="pstrEnd">The text the piece ends with, e.g. "&lt;/div&gt;".</param>
    ''' <param name="pintPos">Where to start looking. On return, where the piece found starts, so
    ''' the caller adds 1 to go on to the next one; -1 when there is none.</param>
    ''' <returns>The piece, or "" when there is none.</returns>
    Public Function GetHTMLElement(ByVal pstrHTML As String, ByVal pstrStart As String, ByVal pstrEnd As String, Optional ByRef pintPos As Integer = 0) As String
        Return GetHTMLElement(pstrHTML, pstrStart, "", pstrEnd, pintPos)
    End Function

    ''' <summary>
    ''' Finds the first piece of HTML from pstrStart to the next pstrEnd (both included) that
    ''' contains pstrContains, e.g. the "&lt;a " link whose href holds "/Songs/".
    ''' </summary>
    ''' <param name="pstrHTML">The HTML to search.</param>
    ''' <param name="pstrStart">The text the piece starts with.</param>
    ''' <param name="pstrContains">Text the piece must contain; "" takes the first piece.</param>
    ''' <param name="pstrEnd">The text the piece ends with.</param>
    ''' <param name="pintPos">Where to start looking. On return, where the piece found starts;
    ''' -1 when there is none.</param>
    ''' <returns>The piece, or "" when there is none.</returns>
    Public Function GetHTMLElement(ByVal pstrHTML As String, ByVal pstrStart As String, ByVal pstrContains As String, ByVal pstrEnd As String, ByRef pintPos As Integer) As String
        Dim lintStart As Integer
        Dim lintEnd As Integer
        Dim lstrElement As String

        GetHTMLElement = ""
        If pstrHTML Is Nothing OrElse pstrStart = "" OrElse pstrEnd = "" Then
            pintPos = -1
            Exit Function
        End If
        lintStart = Math.Max(pintPos, 0)

        Do While lintStart < pstrHTML.Length
            lintStart = pstrHTML.IndexOf(pstrStart, lintStart, StringComparison.OrdinalIgnoreCase)
            If lintStart < 0 Then Exit Do
            lintEnd = pstrHTML.IndexOf(pstrEnd, lintStart + pstrStart.Length, StringComparison.OrdinalIgnoreCase)
            If lintEnd < 0 Then Exit Do
            lstrElement = pstrHTML.Substring(lintStart, lintEnd + pstrEnd.Length - lintStart)
            If pstrContains = "" OrElse lstrElement.IndexOf(pstrContains, StringComparison.OrdinalIgnoreCase) >= 0 Then
                pintPos = lintStart
                Return lstrElement
            End If
            lintStart += 1
        Loop

        pintPos = -1
    End Function

    ''' <summary>
    ''' The address that the first href attribute of a piece of HTML holds, e.g.
    ''' "/Songs/1234567/title" for &lt;a href="/Songs/1234567/title"&gt;. "" when it has none.
    ''' </summary>
    Public Function GetHTMLHRef(ByVal pstrHTML As String) As String
        Dim lintStart As Integer
        Dim lintEnd As Integer
        Dim lstrQuote As String

        GetHTMLHRef = ""
        If pstrHTML Is Nothing Then Exit Function
        lintStart = pstrHTML.IndexOf("href=", StringComparison.OrdinalIgnoreCase)
        If lintStart < 0 Then Exit Function
        lintStart += 5
        If lintStart >= pstrHTML.Length Then Exit Function

        lstrQuote = pstrHTML.Substring(lintStart, 1)
        If lstrQuote = """" Or lstrQuote = "'" Then
            lintStart += 1
            lintEnd = pstrHTML.IndexOf(lstrQuote, lintStart)
        Else
            ' An unquoted value ends at a space or at the end of the tag.
            lintEnd = pstrHTML.IndexOfAny(New Char() {" "c, ">"c}, lintStart)
        End If
        If lintEnd < 0 Then lintEnd = pstrHTML.Length
        GetHTMLHRef = System.Net.WebUtility.HtmlDecode(pstrHTML.Substring(lintStart, lintEnd - lintStart))
    End Function

End Module
