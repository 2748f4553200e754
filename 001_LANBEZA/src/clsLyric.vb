''' <summary>
''' The lyric sections a song's words are divided into (verse, chorus, bridge...). A page of the
''' words that starts with one of a section's markers (e.g. "Chorus") belongs to that section;
''' any other page is a verse of the default section. Made once at start-up (gcLyric), before the
''' settings, whose overhead display colours and fonts are kept per section name.
''' </summary>
Public Class clsLyric

    ''' <summary>
    ''' The sections, in the order they are tried. Pre-Chorus comes before Chorus so that its
    ''' SongSelect heading "Pre-Chorus 1" is replaced before "Chorus 1" could match inside it.
    ''' </summary>
    Public Sections As New List(Of clsLyricSection)

    Public Sub New()
        Sections.Add(New clsLyricSection("Lyrics", "", "", True, 16777215, "(default)|0|0|0", _
                                         New String() {"Verse"}, New String() {"Verse #"}))
        Sections.Add(New clsLyricSection("PreChorus", "P", "P", False, 16777088, "(default)|0|0|0", _
                                         New String() {"Pre-Chorus", "PreChorus", "Pre Chorus"}, New String() {"Pre-Chorus #", "Pre-Chorus"}))
        Sections.Add(New clsLyricSection("Chorus", "C", "C", False, 65535, "(default)|0|0|-1", _
                                         New String() {"Chorus", "Refrain"}, New String() {"Chorus #", "Chorus"}))
        Sections.Add(New clsLyricSection("Bridge", "B", "B", False, 8454016, "(default)|0|0|0", _
                                         New String() {"Bridge"}, New String() {"Bridge #", "Bridge"}))
        Sections.Add(New clsLyricSection("Ending", "E", "E", False, 8438015, "(default)|0|0|0", _
                                         New String() {"Ending", "Coda"}, New String() {"Ending #", "Ending"}))
    End Sub

    ''' <summary>
    ''' The section of the given name (any case), or Nothing.
    ''' </summary>
    Public Function Section(ByVal pstrName As String) As clsLyricSection
        For Each lcsSection As clsLyricSection In Sections
            If String.Compare(lcsSection.Name, pstrName, StringComparison.OrdinalIgnoreCase) = 0 Then Return lcsSection
        Next
        Return Nothing
    End Function

End Class

''' <summary>
''' One kind of lyric section.
''' </summary>
Public Class clsLyricSection
    ''' <summary>
    ''' Name of the section; also the key of its overhead colour and font in the settings and the
    ''' name of its document style.
    ''' </summary>
    Public Property Name As String = ""
    ''' <summary>
    ''' Letter of the section in a song's display order ("C" gives C1, C2...); "" for sections
    ''' counted as verses (plain numbers).
    ''' </summary>
    Public Property KeyChar As String = ""
    ''' <summary>
    ''' RTF text put before a page of this section in song documents; "" shows the page number.
    ''' </summary>
    Public Property DisplayCode As String = ""
    ''' <summary>
    ''' True for the section that takes pages without a marker (verses).
    ''' </summary>
    Public Property [Default] As Boolean
    ''' <summary>
    ''' "" when the section has its own overhead colour and font; otherwise the name of the section
    ''' whose colour and font it uses.
    ''' </summary>
    Public Property CopyFrom As String = ""
    ''' <summary>
    ''' Default overhead text colour (OLE colour number).
    ''' </summary>
    Public Property DefaultOHDColor As Integer
    ''' <summary>
    ''' Default overhead font, as "font name|shadow|outline|italic" (clsSettings.clsFontInfo).
    ''' </summary>
    Public Property DefaultOHDFont As String = "(default)|0|0|0"
    ''' <summary>
    ''' Counter of the pages of this section while a song is divided into pages.
    ''' </summary>
    Public Property ItemCount As Integer
    ''' <summary>
    ''' Headings that start a page of this section in the song words (e.g. "Chorus").
    ''' </summary>
    Public Property Markers As New List(Of String)
    ''' <summary>
    ''' Headings of this section in lyrics downloaded from CCLI SongSelect; "#" stands for a number.
    ''' </summary>
    Public Property CCLIMarkers As New List(Of String)

    Public Sub New()
    End Sub

    Public Sub New(ByVal pstrName As String, ByVal pstrKeyChar As String, ByVal pstrDisplayCode As String, ByVal pblnDefault As Boolean, _
                   ByVal pintColor As Integer, ByVal pstrFont As String, ByVal pastrMarkers() As String, ByVal pastrCCLIMarkers() As String)
        Name = pstrName
        KeyChar = pstrKeyChar
        DisplayCode = pstrDisplayCode
        [Default] = pblnDefault
        DefaultOHDColor = pintColor
        DefaultOHDFont = pstrFont
        Markers.AddRange(pastrMarkers)
        CCLIMarkers.AddRange(pastrCCLIMarkers)
    End Sub
End Class
