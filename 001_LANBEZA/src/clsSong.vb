' Represents one song and everything done with it: it loads the song, its attached file list and
' its groupings from the SQLite database, saves it after a duplicate-title check that can ask the
' user how to resolve a conflict, deletes it along with its references, and exports or imports it
' as XML. PopulateVerseHoldingArea splits the lyrics in Words into pages. It fills parallel arrays
' of page text, page type and section name, plus a filtered play order. msUnique caches that
' result and LoadRecord clears it, so GetVerse, SelectPage, IsLastVerse, RTFLyrics and SongTXT
' rebuild the pages on first use. RenderChordSheet turns brace-marked chords into aligned chord
' and lyric lines, transposed through TransposeChord, and records which output lines hold chords;
' DrawChordPages reads that record after rendering the sheet itself. Option Compare Text makes
' every = and <> string comparison here ignore case, which the verse-type matching in
' DrawLyricPages depends on.
Option Compare Text
Public Class clsSong
#Region "Class Variables"
	''' <summary>
	''' Zero means the song has not been stored yet; SaveRecord inserts a new row while it is zero
	''' and updates the row with this ID otherwise.
	''' </summary>
	Private mlngSongID As Integer
	''' <summary>
	''' ID of the existing row that CheckForExistingRecord matched; SaveRecord adopts it when the
	''' conflict result is UseExistingID or Overwrite.
	''' </summary>
	Private mlngCheckID As Integer
	Private mstrTitle As String = ""
	Private mstrAuthorMusic As String = ""
	Private mstrAuthorWords As String = ""
	Private mstrArranged As String = ""
	Private mstrSource As String = ""
	Private mstrCopyright As String = ""
	Private mlngSourceNumber As Integer
	Private mlngOverheadNumber As Integer
	Private mstrKeySignature As String = ""
	Private mstrTempo As String = ""
	Private mstrBeat As String = ""
	Private mstrBibleReference As String = ""
	Private mlngCCLINumber As Integer
	Private mstrWords As String = ""
	Private mstrThemes As String = ""
	Private mstrNotes As String = ""
	Private mintCCLIDigital As Integer
	Private mintCCLIPrint As Integer
	Private mintCCLIRecord As Integer
	Private mintCCLITranslation As Integer
	Private mintCCLIMusic As Integer
	Private mstrOHDOrder As String = ""
	Private mblnCCLIReported As Boolean
	Private mstrTiming As String = ""
	Private mstrChords As String = ""
	Private mintTranspose As Integer
	''' <summary>
	''' One flag per output line of RenderChordSheet, True where that line holds chords;
	''' DrawChordPages indexes it by line number to decide what to print bold.
	''' </summary>
	Private mblnChordLine() As Boolean
	''' <summary>
	''' Conflict result from the last SaveRecord on a new song; ProcessXML checks it to decide
	''' whether the imported files belong to a newly created song.
	''' </summary>
	Private mintOverrideResult As Integer
	Private mstrWebLink As String = ""
	''' <summary>
	''' Set by LoadUsage so NumberOfDates queries the meeting history only once per instance.
	''' </summary>
	Private mblnUsageLoaded As Boolean = False
	Private maPerformedBy As List(Of clsPerformedBy)
	Private maFiles As List(Of clsFile)
	Private maUsage As List(Of clsSongUsage)
	Private mcSync As clsSync
	Private maUserDefinedFields As List(Of clsUserDefinedField)
	'Verse handling variables
	Private msVerses() As String
	''' <summary>
	''' Page type per page: a section key character plus a running count, such as "C2", or a bare
	''' count such as "3" for the default section.
	''' </summary>
	Private msVerseType() As String
	Private msVerseLyricName() As String
	''' <summary>
	''' Page titles, filled only when the song stands for a Bible reference.
	''' </summary>
	Private msVerseTitle() As String
	''' <summary>
	''' Display order items after normalisation, reduced by PopulateVerseHoldingArea to those that
	''' name an existing page.
	''' </summary>
	Private msSequence() As String
	Private msDisplayOrder As String = ""
	Private msDisplayCopyright As String = "" ' used to handle mail merge issues
	Private msDisplayAuthor As String = ""
	Private mblnDisplayingBible As Boolean = False
	Private mblnDisplayingCustom As Boolean = False
	''' <summary>
	''' Comma-joined page types, such as "1,C1,2". An empty value means the pages have not been
	''' built for the current Words.
	''' </summary>
	Private msUnique As String
	Private miPage As Integer = 1
	Private mcGroups As clsGrouping
	Private mstrBackgrounds As String = ""
	Private mblnHidden As Boolean
	''' <summary>
	''' Caches whether TransposeKey.xml exists beside the program: 0 not yet checked, 1 present, 2
	''' absent. It is checked once per instance.
	''' </summary>
	Private mintTransposeKeyFile As Integer = 0
	Private mintCustomMessageID As Integer
#End Region
#Region "Properties"
	Public Property Hidden() As Boolean
		Get
			Return mblnHidden
		End Get
		Set(ByVal Value As Boolean)
			mblnHidden = Value
		End Set
	End Property
	Public Property BackgroundImages() As String
		Get
			Return mstrBackgrounds
		End Get
		Set(ByVal value As String)
			mstrBackgrounds = value
		End Set
	End Property
	Public Property Grouping() As clsGrouping
		Get
			Return mcGroups
		End Get
		Set(value As clsGrouping)
			mcGroups = value
		End Set
	End Property
	''' <summary>
	''' Builds the pages on first read, so the value always reflects the current page split.
	''' </summary>
	Public ReadOnly Property UniqueVerses() As String
		Get
			If msUnique = "" Then PopulateVerseHoldingArea()
			Return msUnique
		End Get
	End Property
	Public Property Usage() As List(Of clsSongUsage)
		Get
			Return maUsage
		End Get
		Set(ByVal value As List(Of clsSongUsage))
			maUsage = value
		End Set
	End Property
	Public Property PerformedBy() As List(Of clsPerformedBy)
		Get
			Return maPerformedBy
		End Get
		Set(ByVal value As List(Of clsPerformedBy))
			maPerformedBy = value
		End Set
	End Property
	Public Property UserDefinedFields() As List(Of clsUserDefinedField)
		Get
			Return maUserDefinedFields
		End Get
		Set(ByVal value As List(Of clsUserDefinedField))
			maUserDefinedFields = value
		End Set
	End Property
	''' <summary>
	''' Registers a file against this song. It uses the current SongID, so the song has to be saved
	''' first or the file is attached to ID zero.
	''' </summary>
	Public Function AddFile(pstrFilename As String) As Boolean
		Dim lcFile As clsFile
		lcFile = New clsFile
		lcFile.SourceIDType = "SONG"
		lcFile.SourceID = mlngSongID
		AddFile = lcFile.SaveRecord(pstrFilename)
	End Function
	''' <summary>
	''' Loads the meeting history on first use. maUsage is created in New, so an unsaved song
	''' reports zero.
	''' </summary>
	Public ReadOnly Property NumberOfDates() As Integer
		Get
			If mblnUsageLoaded = False Then LoadUsage()
			NumberOfDates = maUsage.Count
		End Get
	End Property
	Public Property CCLIRecord() As Integer
		Get
			CCLIRecord = mintCCLIRecord
		End Get
		Set(ByVal value As Integer)
			mintCCLIRecord = value
		End Set
	End Property
	Public Property CCLIMusic() As Integer
		Get
			CCLIMusic = mintCCLIMusic
		End Get
		Set(ByVal value As Integer)
			mintCCLIMusic = value
		End Set
	End Property
	Public Property CCLIPrint() As Integer
		Get
			CCLIPrint = mintCCLIPrint
		End Get
		Set(ByVal value As Integer)
			mintCCLIPrint = value
		End Set
	End Property
	Public Property CCLITranslation() As Integer
		Get
			CCLITranslation = mintCCLITranslation
		End Get
		Set(ByVal value As Integer)
			mintCCLITranslation = value
		End Set
	End Property
	Public Property CCLIDigital() As Integer
		Get
			CCLIDigital = mintCCLIDigital
		End Get
		Set(ByVal value As Integer)
			mintCCLIDigital = value
		End Set
	End Property
	Public Property CCLIReported() As Boolean
		Get
			CCLIReported = mblnCCLIReported
		End Get
		Set(ByVal value As Boolean)
			mblnCCLIReported = value
		End Set
	End Property
	Public Property Notes() As String
		Get
			Notes = mstrNotes
		End Get
		Set(ByVal value As String)
			mstrNotes = value
		End Set
	End Property
	Public Property OHDOrder() As String
		Get
			OHDOrder = mstrOHDOrder
		End Get
		Set(ByVal value As String)
			mstrOHDOrder = value
		End Set
	End Property
	Public Property Themes() As String
		Get
			Themes = mstrThemes
		End Get
		Set(ByVal value As String)
			mstrThemes = value
		End Set
	End Property
	Public Property Words() As String
		Get
			Words = mstrWords
		End Get
		Set(ByVal value As String)
			mstrWords = value
		End Set
	End Property
	Public Property CCLINumber() As Integer
		Get
			CCLINumber = mlngCCLINumber
		End Get
		Set(ByVal value As Integer)
			mlngCCLINumber = value
		End Set
	End Property
	Public Property BibleReference() As String
		Get
			BibleReference = mstrBibleReference
		End Get
		Set(ByVal value As String)
			mstrBibleReference = value
		End Set
	End Property
	Public Property Beat() As String
		Get
			Beat = mstrBeat
		End Get
		Set(ByVal value As String)
			mstrBeat = value
		End Set
	End Property
	Public Property Tempo() As String
		Get
			Tempo = mstrTempo
		End Get
		Set(ByVal value As String)
			mstrTempo = value
		End Set
	End Property
	''' <summary>
	''' Runs the key through the same transposition as the chords. For example, key "G" with
	''' Transpose 2 gives "A", and with Transpose 0 the key comes back trimmed.
	''' </summary>
	Public ReadOnly Property TransposedKeySignature() As String
		Get
			Return TransposeChord(mstrKeySignature)
		End Get
	End Property
	Public Property KeySignature() As String
		Get
			KeySignature = mstrKeySignature
		End Get
		Set(ByVal value As String)
			mstrKeySignature = value
		End Set
	End Property
	Public Property Timing() As String
		Get
			Timing = mstrTiming
		End Get
		Set(ByVal value As String)
			mstrTiming = value
		End Set
	End Property
	Public Property OverheadNumber() As Integer
		Get
			OverheadNumber = mlngOverheadNumber
		End Get
		Set(ByVal value As Integer)
			mlngOverheadNumber = value
		End Set
	End Property
	Public Property SourceNumber() As Integer
		Get
			SourceNumber = mlngSourceNumber
		End Get
		Set(ByVal value As Integer)
			mlngSourceNumber = value
		End Set
	End Property
	Public Property Copyright() As String
		Get
			Copyright = mstrCopyright
		End Get
		Set(ByVal value As String)
			mstrCopyright = value
		End Set
	End Property
	Public Property Source() As String
		Get
			Source = mstrSource
		End Get
		Set(ByVal value As String)
			mstrSource = value
		End Set
	End Property
	Public Property Arranged() As String
		Get
			Arranged = mstrArranged
		End Get
		Set(ByVal value As String)
			mstrArranged = value
		End Set
	End Property
	Public Property AuthorWords() As String
		Get
			AuthorWords = mstrAuthorWords
		End Get
		Set(ByVal value As String)
			mstrAuthorWords = value
		End Set
	End Property
	Public Property AuthorMusic() As String
		Get
			AuthorMusic = mstrAuthorMusic
		End Get
		Set(ByVal value As String)
			mstrAuthorMusic = value
		End Set
	End Property
	Public Property Title() As String
		Get
			Title = mstrTitle
		End Get
		Set(ByVal value As String)
			mstrTitle = value
		End Set
	End Property
	Public Property SongID() As Integer
		Get
			SongID = mlngSongID
		End Get
		Set(ByVal value As Integer)
			mlngSongID = value
		End Set
	End Property
	Public Property Chords() As String
		Get
			Chords = mstrChords
		End Get
		Set(ByVal value As String)
			mstrChords = value
		End Set
	End Property
	Public Property Transpose() As Integer
		Get
			Transpose = mintTranspose
		End Get
		Set(ByVal value As Integer)
			mintTranspose = value
		End Set
	End Property
	Public Property Files() As List(Of clsFile)
		Get
			Return maFiles
		End Get
		Set(ByVal value As List(Of clsFile))
			maFiles = value
		End Set
	End Property
	Public Property SyncData() As clsSync
		Get
			Return mcSync
		End Get
		Set(ByVal value As clsSync)
			mcSync = value
		End Set
	End Property
	Public Property WebLink() As String
		Get
			WebLink = mstrWebLink
		End Get
		Set(ByVal value As String)
			mstrWebLink = value
		End Set
	End Property
#End Region
#Region "XML Creation"
	''' <summary>
	''' Writes the song as XML text by hand, so every text value goes through XMLFix. Multi-line
	''' fields become one element per line by turning each line break into a closing and an opening
	''' tag; for example, Themes "Grace" CRLF "Peace" becomes &lt;theme&gt;Grace&lt;/theme&gt;, a
	''' line break, then &lt;theme&gt;Peace&lt;/theme&gt;. It relies on SyncData and mcGroups, which
	''' New creates, to write their own fragments.
	''' </summary>
	Public Sub SongXML(ByVal outfile As IO.StreamWriter, ByVal pblnIncludeFiles As Boolean)
		Dim strData As String
		outfile.WriteLine("<song>")
		outfile.WriteLine("<songTitle>" & XMLFix(Title) & "</songTitle>")
		outfile.WriteLine("<songNumber>" & SourceNumber & "</songNumber>")
		outfile.WriteLine("<source>" & XMLFix(Source) & "</source>")
		outfile.WriteLine("<overheadNumber>" & OverheadNumber & "</overheadNumber>")
		outfile.WriteLine("<authorWords>" & XMLFix(AuthorWords) & "</authorWords>")
		outfile.WriteLine("<authorMusic>" & XMLFix(AuthorMusic) & "</authorMusic>")
		outfile.WriteLine("<arranged>" & XMLFix(Arranged) & "</arranged>")
		outfile.WriteLine("<copyright>" & XMLFix(Copyright) & "</copyright>")
		outfile.WriteLine("<key>" & XMLFix(KeySignature) & "</key>")
		outfile.WriteLine("<tempo>" & XMLFix(Tempo) & "</tempo>")
		outfile.WriteLine("<beat>" & XMLFix(Beat) & "</beat>")
		outfile.WriteLine("<reference>" & XMLFix(BibleReference) & "</reference>")
		outfile.WriteLine("<webLink>" & XMLFix(WebLink) & "</webLink>")
		outfile.WriteLine("<CCLINumber>" & CCLINumber & "</CCLINumber>")
		outfile.WriteLine("<CCLIDigital>" & CCLIDigital & "</CCLIDigital>")
		outfile.WriteLine("<CCLIPrint>" & CCLIPrint & "</CCLIPrint>")
		outfile.WriteLine("<CCLIRecord>" & CCLIRecord & "</CCLIRecord>")
		outfile.WriteLine("<CCLITranslation>" & CCLITranslation & "</CCLITranslation>")
		outfile.WriteLine("<CCLIMusic>" & CCLIMusic & "</CCLIMusic>")
		' Booleans are written as -1 or 0, the same values SaveRecord stores and ProcessXML reads
		' back.
		outfile.WriteLine("<CCLIReported>" & IIf(CCLIReported = True, "-1", "0").ToString & "</CCLIReported>")
		outfile.WriteLine("<OHDOrder>" & XMLFix(OHDOrder) & "</OHDOrder>")
		outfile.WriteLine("<timing>" & XMLFix(Timing) & "</timing>")
		strData = "<theme>" & XMLFix(ExtraTrim(Themes)).Replace(System.Environment.NewLine, "</theme>" & System.Environment.NewLine & "<theme>") & "</theme>"
		outfile.WriteLine("<themes>" & strData & "</themes>")
		strData = "<line>" & XMLFix(ExtraTrim(Words)).Replace(System.Environment.NewLine, "</line>" & System.Environment.NewLine & "<line>") & "</line>"
		outfile.WriteLine("<words>" & strData & "</words>")
		strData = "<line>" & XMLFix(ExtraTrim(Chords)).Replace(System.Environment.NewLine, "</line>" & System.Environment.NewLine & "<line>") & "</line>"
		outfile.WriteLine("<chords>" & strData & "</chords>")
		outfile.WriteLine("<transpose>" & Transpose & "</transpose>")
		outfile.WriteLine("<backgroundImages>" & XMLFix(BackgroundImages) & "</backgroundImages>")
		strData = "<line>" & XMLFix(ExtraTrim(Notes)).Replace(System.Environment.NewLine, "</line>" & System.Environment.NewLine & "<line>") & "</line>"
		outfile.WriteLine("<notes>" & strData & "</notes>")
		outfile.Write(SyncData.SyncXML)
		outfile.Write(mcGroups.GroupXML)
		If pblnIncludeFiles = True Then
			If Files.Count > 0 Then
				outfile.WriteLine("<files>")
				For Each lcFile In Files
					' Entries that LoadRecord adds to Files carry only an ID and a filename, so
					' each one is loaded in full before it is written and disposed of afterwards.
					lcFile.LoadRecord(lcFile.ID, True)
					lcFile.FileXML(outfile)
					lcFile.Dispose()
				Next
				outfile.WriteLine("</files>")
			End If
		End If
		outfile.WriteLine("</song>")
	End Sub
	''' <summary>
	''' Produces the same element layout as SongXML through an XmlWriter, which escapes text itself,
	''' so XMLFix is not used. Blank theme lines are skipped. Words and chords keep every line,
	''' including blank ones. Notes are passed through ExtraTrim before splitting.
	''' </summary>
	Public Sub XML(ByVal xwriter As System.Xml.XmlWriter, ByVal pblnIncludeFiles As Boolean)
		Dim lstrData() As String
		Dim i As Integer
		xwriter.WriteStartElement("song")
		xwriter.WriteElementString("songTitle", Title)
		xwriter.WriteElementString("songNumber", SourceNumber.ToString)
		xwriter.WriteElementString("source", Source)
		xwriter.WriteElementString("overheadNumber", OverheadNumber.ToString)
		xwriter.WriteElementString("authorWords", AuthorWords)
		xwriter.WriteElementString("authorMusic", AuthorMusic)
		xwriter.WriteElementString("arranged", Arranged)
		xwriter.WriteElementString("copyright", Copyright)
		xwriter.WriteElementString("key", KeySignature)
		xwriter.WriteElementString("tempo", Tempo)
		xwriter.WriteElementString("beat", Beat)
		xwriter.WriteElementString("reference", BibleReference)
		xwriter.WriteElementString("webLink", WebLink)
		xwriter.WriteElementString("CCLINumber", CCLINumber.ToString)
		xwriter.WriteElementString("CCLIDigital", CCLIDigital.ToString)
		xwriter.WriteElementString("CCLIPrint", CCLIPrint.ToString)
		xwriter.WriteElementString("CCLIRecord", CCLIRecord.ToString)
		xwriter.WriteElementString("CCLITranslation", CCLITranslation.ToString)
		xwriter.WriteElementString("CCLIMusic", CCLIMusic.ToString)
		xwriter.WriteElementString("CCLIReported", IIf(CCLIReported = True, "-1", "0").ToString)
		xwriter.WriteElementString("OHDOrder", OHDOrder)
		xwriter.WriteElementString("timing", Timing)
		xwriter.WriteStartElement("themes")
		' The line break is used as the regex pattern; its CR and LF characters carry no special
		' meaning, so the text splits on each literal line break.
		lstrData = System.Text.RegularExpressions.Regex.Split(Themes, System.Environment.NewLine)
		For i = 0 To lstrData.Length - 1
			If lstrData(i).Trim <> "" Then xwriter.WriteElementString("theme", lstrData(i))
		Next
		xwriter.WriteEndElement()
		xwriter.WriteStartElement("words")
		lstrData = System.Text.RegularExpressions.Regex.Split(Words, System.Environment.NewLine)
		For i = 0 To lstrData.Length - 1
			xwriter.WriteElementString("line", lstrData(i))
		Next
		xwriter.WriteEndElement()
		xwriter.WriteStartElement("chords")
		lstrData = System.Text.RegularExpressions.Regex.Split(Chords, System.Environment.NewLine)
		For i = 0 To lstrData.Length - 1
			xwriter.WriteElementString("line", lstrData(i))
		Next
		xwriter.WriteEndElement()
		xwriter.WriteElementString("transpose", Transpose.ToString)
		xwriter.WriteElementString("backgroundImages", BackgroundImages)
		xwriter.WriteStartElement("notes")
		lstrData = System.Text.RegularExpressions.Regex.Split(ExtraTrim(Notes), System.Environment.NewLine)
		For i = 0 To lstrData.Length - 1
			xwriter.WriteElementString("line", lstrData(i))
		Next
		xwriter.WriteEndElement()
		SyncData.XML(xwriter)
		mcGroups.XML(xwriter)
		If pblnIncludeFiles = True Then
			If Files.Count > 0 Then
				xwriter.WriteStartElement("files")
				For Each lcFile In Files
					lcFile.LoadRecord(lcFile.ID, True)
					lcFile.XML(xwriter)
					lcFile.Dispose()
				Next
				xwriter.WriteEndElement()
			End If
		End If
		xwriter.WriteEndElement()
	End Sub

	Public ReadOnly Property SongTXT() As String
		Get
			Dim strHold As String
			Dim strSong As String = ""
			Dim lngNumIllustrations As Integer = 0
			Dim lngVerse As Integer
			Dim strOHDOrder As String
			Dim astrOHDItems() As String
			Dim strHoldOHDOrderHold As String = ""
			Dim blnChorusPresent As Boolean
			Dim intChorusOrder As Integer

			lngNumIllustrations = 1

			' Spaces, colons and semicolons in the order become commas, so "1 C 2" and "1;C;2"
			' both split as 1, C and 2.
			strOHDOrder = Me.OHDOrder.Replace(" ", ",")
			strOHDOrder = strOHDOrder.Replace(":", ",")
			strOHDOrder = strOHDOrder.Replace(";", ",")
			strOHDOrder = strOHDOrder.Replace(",,", ",")

			astrOHDItems = strOHDOrder.Split(","c)

			If strOHDOrder <> "" Then

				For lngVerse = 0 To astrOHDItems.Length - 1

					' strHoldOHDOrderHold records each item already output, followed by ">", so a
					' repeated item appears only once. With order "1,C,2,C" the output is a ".1"
					' page, a ".0" page and a ".2" page, and the ".s" line reads "1,0,2,0" once
					' the bare C is replaced below.
					If strHoldOHDOrderHold.Contains(astrOHDItems(lngVerse) & ">") = False Then
						If astrOHDItems(lngVerse).ToUpper.StartsWith("C") = True Then
							' A numbered chorus such as "C2" gets its label from ChooseItem by its
							' number. A bare "C" is labelled ".0".
							If astrOHDItems(lngVerse).Trim.Length > 1 Then
								intChorusOrder = ValInt(astrOHDItems(lngVerse).Substring(1))
								strSong = strSong & "." & ChooseItem(intChorusOrder, "8", "9", "0", "/") & System.Environment.NewLine
								' Rewrites the chorus item in the order string to its label, so
								' the ".s" line uses the same names as the page headings.
								strOHDOrder = strOHDOrder.Replace("C" & intChorusOrder, ChooseItem(intChorusOrder, "8", "9", "0", "/"))
								blnChorusPresent = True
							Else
								strSong = strSong & ".0" & System.Environment.NewLine
							End If
						Else
							' Non-chorus items are numbered by their place in the order, not by
							' their own name: order "2,1" labels verse 2 as ".1" and verse 1 as
							' ".2".
							strSong = strSong & "." & lngNumIllustrations.ToString & System.Environment.NewLine
							lngNumIllustrations += 1
						End If
						strHoldOHDOrderHold &= astrOHDItems(lngVerse) & ">"
						' GetVerse finds the page whose type matches the order item and returns ""
						' when none does.
						strSong = strSong & GetVerse(astrOHDItems(lngVerse)) & System.Environment.NewLine & System.Environment.NewLine
					End If
				Next

				' When the order uses only bare "C" items, each C in the order string becomes 0 to
				' match the ".0" page label.
				If blnChorusPresent = False Then strOHDOrder = strOHDOrder.Replace("C", "0") ' to cover those songs which have an error

			Else
				' Removes each section marker line, whether the marker is followed directly by the
				' line break or by ":", ": " or " " first.
				strSong = Words
				For Each lcLyric In gcLyric.Sections
					For Each strLyric In lcLyric.Markers
						strSong = strSong.Replace(strLyric & ":" & System.Environment.NewLine, "")
						strSong = strSong.Replace(strLyric & ": " & System.Environment.NewLine, "")
						strSong = strSong.Replace(strLyric & " " & System.Environment.NewLine, "")
						strSong = strSong.Replace(strLyric & System.Environment.NewLine, "")
					Next
				Next
			End If

			' Each header line is added only for a non-empty field, and a blank line separates the
			' headers from the pages when there are pages.
			strHold = Title & System.Environment.NewLine & IIf(Me.Copyright <> "", ".i " & Me.Copyright & System.Environment.NewLine, "").ToString & IIf(Me.KeySignature <> "", ".k " & Me.KeySignature & System.Environment.NewLine, "").ToString & IIf(strOHDOrder <> "", ".s " & strOHDOrder & System.Environment.NewLine, "").ToString & IIf(strSong <> "", System.Environment.NewLine & strSong, "").ToString

			Return strHold
		End Get
	End Property
	Public ReadOnly Property KeyInformation() As String 'used to create a unique key descriptor for when it comes to importing files and seeing if a record already exists
		Get
			Dim strHold As String
			' The frmDataConflict dialogs show this text for the new and the existing song side by
			' side.
			strHold = "Song Title: " & Title & System.Environment.NewLine & "Music: " & AuthorMusic & System.Environment.NewLine & "Words: " & AuthorWords & System.Environment.NewLine & "Arranged: " & Arranged & System.Environment.NewLine & "Copyright: " & Copyright & System.Environment.NewLine & "Source: " & Source & System.Environment.NewLine & "Key: " & KeySignature & System.Environment.NewLine & "Tempo: " & Tempo & System.Environment.NewLine & "Beat: " & Beat & System.Environment.NewLine & "Bible Reference: " & BibleReference
			Return strHold
		End Get
	End Property
#End Region
#Region "Create"
	''' <summary>
	''' Reads the Songs row, then the song's file list and its groupings. SongID is set before the
	''' query, so the file list and groupings are read for that ID even when no row exists, and the
	''' function returns True only when the row was found. Integer columns holding NULL leave the
	''' property at its current value.
	''' </summary>
	Public Overridable Function LoadRecord(ByVal plngSongID As Integer) As Boolean
		Dim strSQL As String
		LoadRecord = False
		strSQL = "select * from Songs where ID=" & plngSongID
		SongID = plngSongID
		Dim rsData As SQLite.SQLiteDataReader = DBDataReader(strSQL, False)
		If rsData.Read Then
			Title = rsData("Title").ToString
			AuthorMusic = rsData("AuthorMusic").ToString
			AuthorWords = rsData("AuthorWords").ToString
			Arranged = rsData("Arranged").ToString
			Copyright = rsData("Copyright").ToString.Replace("&#0169;", "©")
			Source = rsData("Source").ToString
			If Not Convert.IsDBNull(rsData("SongNumber")) Then SourceNumber = CInt(rsData("SongNumber"))
			If Not Convert.IsDBNull(rsData("Overhead")) Then OverheadNumber = CInt(rsData("Overhead"))
			KeySignature = rsData("Signature").ToString
			Tempo = rsData("Tempo").ToString
			Beat = rsData("Beat").ToString
			BibleReference = rsData("BibleReference").ToString
			If Not Convert.IsDBNull(rsData("CCLI")) Then CCLINumber = CInt(rsData("CCLI"))
			Words = rsData("Words").ToString
			WebLink = rsData("WebLink").ToString
			' Normalises line endings. CRLF and lone CR both become LF, then every LF becomes
			' Environment.NewLine; on Windows, "a" CR "b" CRLF "c" ends up with CRLF between all
			' three. Page splitting and marker stripping only look for NewLine.
			Words = Words.Replace(System.Environment.NewLine, vbLf)
			Words = Words.Replace(vbCr, vbLf)
			Words = Words.Replace(vbLf, System.Environment.NewLine)
			Themes = rsData("Themes").ToString
			Notes = rsData("Notes").ToString
			If Not Convert.IsDBNull(rsData("CCLIDigital")) Then CCLIDigital = CInt(rsData("CCLIDigital"))
			If Not Convert.IsDBNull(rsData("CCLIPrint")) Then CCLIPrint = CInt(rsData("CCLIPrint"))
			If Not Convert.IsDBNull(rsData("CCLIRecord")) Then CCLIRecord = CInt(rsData("CCLIRecord"))
			If Not Convert.IsDBNull(rsData("CCLITranslation")) Then CCLITranslation = CInt(rsData("CCLITranslation"))
			If Not Convert.IsDBNull(rsData("CCLIMusic")) Then CCLIMusic = CInt(rsData("CCLIMusic"))
			OHDOrder = rsData("OHDOrder").ToString
			' The column is stored as -1 or 0, and any non-zero value reads as True.
			If Not Convert.IsDBNull(rsData("CCLIReported")) Then CCLIReported = CBool(IIf(CBool(rsData("CCLIReported")) = True, True, False))
			Timing = rsData("Timing").ToString
			Chords = rsData("Chords").ToString
			If Not Convert.IsDBNull(rsData("Transpose")) Then Transpose = CInt(rsData("Transpose"))
			BackgroundImages = rsData("BackgroundImages").ToString
			If Not Convert.IsDBNull(rsData("Hidden")) Then Hidden = CBool(IIf(CBool(rsData("Hidden")) = False, False, True))
			' SyncData reads its own columns from the same row, so this must run before the reader
			' is closed.
			SyncData.LoadSyncData(rsData)
			LoadRecord = True
		End If
		rsData.Close()
		' The list is refilled, so loading twice into one instance lists each file once.
		Files.Clear()
		' Only the ID and filename are read here; the exporters load each file's full record when
		' they need it.
		rsData = DBDataReader("select ID, FileName from Files where SourceIDType='SONG' and SourceID=" & SongID, False)
		Do While rsData.Read
			Dim lcFile As New clsFile
			lcFile.ID = CInt(rsData("ID"))
			lcFile.Filename = rsData("Filename").ToString
			Files.Add(lcFile)
			lcFile = Nothing
		Loop
		rsData.Close()
		rsData = Nothing

		mcGroups.LoadRecords("SONG", SongID)

		' Clearing the cache makes the next page access rebuild the pages from the newly loaded
		' Words.
		msUnique = ""
	End Function

	''' <summary>
	''' Appends one entry per dated meeting that used this song, newest first, without clearing
	''' maUsage. Nothing is read for an unsaved song.
	''' </summary>
	Public Sub LoadUsage()
		Dim strSQL As String
		If SongID <> 0 Then
			mblnUsageLoaded = True
			' DISTINCT over song, date and meeting ID yields one row per meeting; meetings dated
			' 0001-01-01 are left out.
			strSQL = "SELECT DISTINCT MeetingItems.SongID, Meetings.MeetingDate, Meetings.ID " _
			 & "FROM MeetingItems INNER JOIN Meetings ON MeetingItems.MeetingID = Meetings.ID " _
			 & "WHERE MeetingDate <> '0001-01-01' and MeetingItems.ItemTypeID = 1 and MeetingItems.SongID=" _
			 & SongID.ToString & " ORDER BY Meetings.MeetingDate DESC"

			Dim rsData As SQLite.SQLiteDataReader = DBDataReader(strSQL, False)
			Do While rsData.Read
				Dim lcSongUsage As New clsSongUsage
				lcSongUsage.MeetingID = CInt(rsData("ID"))
				lcSongUsage.MeetingDate = Convert.ToDateTime(rsData("MeetingDate"))
				' Weekday numbers from Sunday, and WeekdayName is given the same Sunday start, so
				' the abbreviated name, such as "Sun", matches the date.
				lcSongUsage.MeetingDay = WeekdayName(Weekday(Convert.ToDateTime(rsData("MeetingDate"))), True, FirstDayOfWeek.Sunday)
				maUsage.Add(lcSongUsage)
				lcSongUsage = Nothing
			Loop
			rsData.Close()
			rsData = Nothing
		End If
	End Sub
#End Region
#Region "Delete"
	''' <summary>
	''' Asks for confirmation unless silent, and asks again when the song appears in meeting items.
	''' It then removes the sync data, attached files, group entries and meeting items, and the song
	''' row last. It returns True only when those deletes ran.
	''' </summary>
	Public Function DeleteRecord(ByVal plngSongID As Integer, ByVal pblnSilent As Boolean) As Boolean
		Dim blnMeetingItems As Boolean
		' Starts as Yes, so a silent call, or a song with no meeting references, goes straight to
		' the deletes.
		Dim lngResult As DialogResult = DialogResult.Yes
		Dim strMessage As String
		Dim rsData As SQLite.SQLiteDataReader

		DeleteRecord = False
		If pblnSilent = False Then
			lngResult = MessageBox.Show("Are you sure you want to delete this song?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
			If lngResult = DialogResult.No Then Exit Function
		End If

		If mstrTitle = "" Then
			rsData = DBDataReader("SELECT Title from Songs where ID=" & plngSongID, False)
			If rsData.Read Then mstrTitle = rsData("Title").ToString
		End If

		' One row is enough to know references exist, so only the first row is read.
		rsData = DBDataReader("select * from MeetingItems where ItemTypeID = 1 and SongID = " & plngSongID, False)
		If rsData.Read Then
			blnMeetingItems = True
			rsData.Close()
		End If

		strMessage = "The song you are deleting is being referenced in other parts of the system:" & System.Environment.NewLine

		If blnMeetingItems = True Then strMessage &= "- as part of a meeting order of service." & System.Environment.NewLine
		strMessage &= "Deleting this song will also remove all these references."

		If blnMeetingItems = True Then
			If pblnSilent = False Then
				lngResult = MessageBox.Show(strMessage & System.Environment.NewLine & System.Environment.NewLine & "Do you want to continue?", "Delete References", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
			End If
		End If
		' In silent mode no dialog runs, so the deletes always follow.
		If lngResult = DialogResult.Yes Then
			SyncData.DeleteRecord(plngSongID, IDTypes.Song)
			DBExecute("delete from Files where SourceIDType = 'SONG' and SourceID = " & plngSongID)
			DBExecute("DELETE FROM GroupItems WHERE [Type]='SONG' and ItemID=" & plngSongID)
			DBExecute("DELETE FROM MeetingItems WHERE ItemTypeID = 1 and SongID=" & plngSongID)
			DBExecute("DELETE FROM Songs WHERE ID=" & plngSongID)
			DeleteRecord = True
		End If
	End Function
#End Region
#Region "Update"
	''' <summary>
	''' Override zero lets a title clash open the conflict dialog, unless a remembered choice
	''' exists.
	''' </summary>
	Public Function SaveRecord() As Boolean
		SaveRecord = SaveRecord(0)
	End Function
	''' <summary>
	''' For a new song, the duplicate check decides the path. Cancel returns False. UseExistingID
	''' adopts the matched ID and returns True without writing anything. Overwrite adopts the ID so
	''' the update branch replaces that row. Any other result leaves the ID at zero, so a new row is
	''' inserted. After writing, the new identity is fetched, the groupings are saved under the
	''' final ID and the active song is refreshed.
	''' </summary>
	Public Function SaveRecord(ByVal pintOverride As Integer) As Boolean
		Dim lintCheck As Integer
		Dim strSQL As String

		SaveRecord = False

		If mlngSongID = 0 Then
			lintCheck = CheckForExistingRecord(pintOverride)
			mintOverrideResult = lintCheck
			Select Case lintCheck
				Case ConflictResult.Cancel
					Exit Function
				Case ConflictResult.UseExistingID
					mlngSongID = mlngCheckID
					SaveRecord = True
					Exit Function
				Case ConflictResult.Overwrite
					mlngSongID = mlngCheckID
			End Select
		End If

		' The early exits above return before the wait cursor is set, so only the full save path
		' restores it at the end.
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

		'remove smart quotes from the word
		Words = Words.Replace("‘", "'")
		Words = Words.Replace("’", "'")
		Chords = Chords.Replace("‘", "'")
		Chords = Chords.Replace("’", "'")


		If mlngSongID = 0 Then

			' Text values are put inside single-quoted SQL literals with each quote doubled, and
			' booleans are written as -1 or 0. WordSearch is filled from UpdateWordSearch.
			' SyncData supplies both extra column names and their values, and the two must stay in
			' the same order.
			strSQL = "insert into Songs (Title, AuthorMusic, AuthorWords, Arranged, Copyright, Source, SongNumber, " _
			& "Overhead, Signature, Tempo, Beat, BibleReference, Words, CCLI, " _
			& "WebLink, Themes, " _
			& "Notes, CCLIDigital, CCLIPrint, CCLIRecord, CCLITranslation, CCLIMusic, " _
			& "CCLIReported, OHDOrder, Timing, Chords, Transpose, BackgroundImages, WordSearch, Hidden" _
			& SyncData.SaveNewRecordHeader _
			& ") VALUES ('" & Title.Replace("'", "''") & "', '" & AuthorMusic.Replace("'", "''") _
				& "', '" & AuthorWords.Replace("'", "''") & "', '" & Arranged.Replace("'", "''") _
				& "', '" & Copyright.Replace("'", "''") & "', '" & Source.Replace("'", "''") _
			& "', " & SourceNumber.ToString & ", " & OverheadNumber.ToString _
			& ", '" & KeySignature.Replace("'", "''") & "', '" & Tempo.Replace("'", "''") _
			& "', '" & Beat.Replace("'", "''") & "', '" & BibleReference.Replace("'", "''") _
			& "', '" & Words.Replace("'", "''") & "', " & CCLINumber.ToString _
			& ", '" & WebLink.Replace("'", "''") _
			& "', '" & Themes.Replace("'", "''") & "', '" _
			& Notes.Replace("'", "''") & "', " & CCLIDigital.ToString _
			& ", " & CCLIPrint.ToString & ", " & CCLIRecord.ToString _
			& ", " & CCLITranslation.ToString & ", " & CCLIMusic.ToString _
			& ", " & IIf(CCLIReported = True, "-1", "0").ToString _
			& ", '" & OHDOrder.Replace("'", "''") _
			& "', '" & Timing.Replace("'", "''") _
			& "', '" & Chords.Replace("'", "''") _
			& "', " & Transpose.ToString _
			& ", '" & BackgroundImages.Replace("'", "''") _
			& "', '" & UpdateWordSearch.Replace("'", "''") _
			& "', " & IIf(Hidden = True, "-1", "0").ToString _
			& SyncData.SaveNewRecordData(IDTypes.Song) _
			& ")"
		Else
			' Updates the same columns as the insert, with SyncData appending its own assignments
			' before the WHERE clause.
			strSQL = "update Songs set Title = '" & Title.Replace("'", "''") _
			& "', AuthorMusic = '" & AuthorMusic.Replace("'", "''") _
			& "', AuthorWords = '" & AuthorWords.Replace("'", "''") _
			& "', Arranged = '" & Arranged.Replace("'", "''") _
			& "', Copyright = '" & Copyright.Replace("'", "''") _
			& "', Source = '" & Source.Replace("'", "''") _
			& "', SongNumber = " & SourceNumber.ToString _
			& ", Overhead = " & OverheadNumber.ToString _
			& ", Signature = '" & KeySignature.Replace("'", "''") _
			& "', Tempo = '" & Tempo.Replace("'", "''") _
			& "', Beat = '" & Beat.Replace("'", "''") _
			& "', BibleReference = '" & BibleReference.Replace("'", "''") _
			& "', Words = '" & Words.Replace("'", "''") _
			& "', CCLI = " & CCLINumber.ToString _
			& ", WebLink = '" & WebLink.Replace("'", "''") _
			& "', Themes = '" & Themes.Replace("'", "''") _
			& "', Notes = '" & Notes.Replace("'", "''") _
			& "', CCLIDigital = " & CCLIDigital.ToString _
			& ", CCLIPrint = " & CCLIPrint.ToString _
			& ", CCLIRecord = " & CCLIRecord.ToString _
			& ", CCLITranslation = " & CCLITranslation.ToString _
			& ", CCLIMusic = " & CCLIMusic.ToString _
			& ", CCLIReported = " & IIf(CCLIReported = True, "-1", "0").ToString _
			& ", OHDOrder = '" & OHDOrder.Replace("'", "''") _
			& "', Timing = '" & Timing.Replace("'", "''") _
			& "', Chords = '" & Chords.Replace("'", "''") _
			& "', Transpose = " & Transpose.ToString _
			& ", BackgroundImages = '" & BackgroundImages.Replace("'", "''") _
			& "', WordSearch = '" & UpdateWordSearch.Replace("'", "''") _
			& "', Hidden = " & IIf(Hidden = True, "-1", "0").ToString _
			& " " & SyncData.SaveExistingRecord(IDTypes.Song) _
			& "where ID = " & mlngSongID.ToString
		End If
		DBExecute(strSQL)
		' GetIdentity has to follow the insert directly to pick up the new row's ID.
		If mlngSongID = 0 Then mlngSongID = GetIdentity()

		' Groupings are saved against SongID only after it holds the final ID, so a new song's
		' groups are not stored under zero.
		mcGroups.RecordType = "SONG"
		mcGroups.RecordID = SongID
		mcGroups.SaveRecords()

		SaveRecord = True

		UpdateActiveSong(mlngSongID)

		System.Windows.Forms.Cursor.Current = Cursors.Default

	End Function
#End Region
#Region "Other Functions"
	''' <summary>
	''' Rebuilds PerformedBy. It lists each contact and role on the teams of meetings that included
	''' this song, with the latest such meeting date, and sorts them by the contact list's ordering
	''' clause. An unsaved song leaves the list untouched.
	''' </summary>
	Public Sub GetPerformedByData()
		Dim strSQL As String
		Dim rsData As SQLite.SQLiteDataReader
		Dim lcPerformedBy As clsPerformedBy
		If mlngSongID = 0 Then Exit Sub
		strSQL = "select ContactID, Contacts.Surname, Contacts.FirstName, RoleTypes.[Description] as RoleDescription," _
		 & " max(Meetings.MeetingDate) as LastMeetingDate" _
		 & " from MeetingTeam" _
		 & " left join RoleTypes on MeetingTeam.[RoleID] = RoleTypes.ID" _
		 & " left join Contacts on MeetingTeam.ContactID = Contacts.ID" _
		 & " left join Meetings on MeetingTeam.MeetingID = Meetings.ID" _
		 & " where MeetingID in (select distinct MeetingID from MeetingItems" _
		 & " where ItemTypeID=1 and SongID=" & mlngSongID & ")" _
		 & " group by ContactID, Contacts.Surname, Contacts.FirstName," _
		 & " RoleTypes.[Description] " & gcContactList.OrderingClause
		' The list is replaced rather than cleared, so callers holding the old list keep the old
		' entries.
		maPerformedBy = Nothing
		maPerformedBy = New List(Of clsPerformedBy)
		rsData = DBDataReader(strSQL, False)
		Do While rsData.Read
			lcPerformedBy = New clsPerformedBy
			lcPerformedBy.ContactID = CInt(rsData!ContactID)
			lcPerformedBy.RoleType = rsData("RoleDescription").ToString
			lcPerformedBy.LastDate = Convert.ToDateTime(rsData!LastMeetingDate)
			PerformedBy.Add(lcPerformedBy)
			lcPerformedBy = Nothing
		Loop
		rsData.Close()
		rsData = Nothing
	End Sub
	''' <summary>
	''' Drops the related lists and clears the usage-loaded flag.
	''' </summary>
	Private Sub ResetClass()
		maPerformedBy = Nothing
		maFiles = Nothing
		maUsage = Nothing
		mblnUsageLoaded = False
	End Sub
	''' <summary>
	''' Override zero means the check may show the conflict dialog.
	''' </summary>
	Private Function CheckForExistingRecord() As Integer
		CheckForExistingRecord = CheckForExistingRecord(0)
	End Function
	''' <summary>
	''' Returns 0 when no song matches, otherwise the chosen conflict action, with mlngCheckID set
	''' to the matched row. Matching is on trimmed, lower-case title. With an override, each
	''' non-blank author-words, author-music or source value also narrows the match, while stored
	''' blanks still match: a new song with AuthorWords "abc" matches rows whose AuthorWords is
	''' "abc" or empty.
	''' </summary>
	Private Function CheckForExistingRecord(ByVal pintOverride As Integer) As Integer
		Dim strSQL As String
		Dim rsData As SQLite.SQLiteDataReader
		Dim intMatchCount As Integer
		Dim lcFile As clsSong

		If pintOverride = 0 Then
			strSQL = "select ID, Title, AuthorWords as [Author Words], AuthorMusic as [Author Music], Source, Copyright from Songs where trim(lower(Title)) = '" & Title.Trim.ToLower.Replace("'", "''") & "'"
		Else
			strSQL = "select ID, Title, AuthorWords as [Author Words], AuthorMusic as [Author Music], Source, Copyright from Songs where trim(lower(Title)) = '" & Title.Trim.ToLower.Replace("'", "''") & "' " _
				& IIf(AuthorWords.Trim <> "", "and ((trim(lower(AuthorWords)) <> '' and trim(lower(AuthorWords)) = '" & AuthorWords.Trim.ToLower.Replace("'", "''") & "') or trim(lower(AuthorWords)) = '') ", "").ToString _
				& IIf(AuthorMusic.Trim <> "", "and ((trim(lower(AuthorMusic)) <> '' and trim(lower(AuthorMusic)) = '" & AuthorMusic.Trim.ToLower.Replace("'", "''") & "') or trim(lower(AuthorMusic)) = '') ", "").ToString _
				& IIf(Source.Trim <> "", "and ((trim(lower(Source)) <> '' and trim(lower(Source)) = '" & Source.Trim.ToLower.Replace("'", "''") & "') or trim(lower(Source)) = '') ", "").ToString
		End If

		CheckForExistingRecord = 0
		' A first pass counts the matches; the query is then run again because the reader cannot
		' rewind to the first row.
		rsData = DBDataReader(strSQL, False)
		Do While rsData.Read
			intMatchCount += 1
		Loop
		rsData.Close()
		rsData = DBDataReader(strSQL, False)
		If rsData.Read Then
			' With one match, and with no override or remembered choice, the dialog compares both
			' songs' key information. Ticking "remember" stores the answer globally, and later
			' conflicts take it without asking. With an override, the override is returned
			' directly.
			If intMatchCount = 1 Then
				If pintOverride = 0 And gblnRememberChoice = False Then
					' A second clsSong is loaded for the matched row only to produce its key
					' information for the dialog.
					lcFile = New clsSong
					mlngCheckID = CInt(rsData!ID)
					lcFile.LoadRecord(mlngCheckID)
					Using frm = New frmDataConflict
						frm.Section = ListTypes.SongList
						frm.ExistingItem = lcFile.KeyInformation
						frm.NewItem = Me.KeyInformation
						frm.ShowDialog()
						CheckForExistingRecord = frm.ReturnValue
						If frm.RememberChoice = True Then
							gblnRememberChoice = True
							gintRememberedChoice = CheckForExistingRecord
						End If
					End Using
					lcFile = Nothing
				End If
				If pintOverride > 0 And gblnRememberChoice = False Then
					mlngCheckID = CInt(rsData!ID)
					CheckForExistingRecord = pintOverride
				End If
				If gblnRememberChoice = True Then
					mlngCheckID = CInt(rsData!ID)
					CheckForExistingRecord = gintRememberedChoice
				End If
			ElseIf intMatchCount > 1 Then
				' With several matches and no override, the reader is closed before the dialog,
				' which runs the same query itself and returns both the action and the chosen
				' row's ID. With an override, the first row read is used.
				If pintOverride = 0 Then

					rsData.Close()

					Using frm2 = New frmDataConflictMulti
						frm2.Section = ListTypes.SongList
						frm2.NewItem = Me.KeyInformation
						frm2.ExistingItemQuery = strSQL
						frm2.ShowDialog()
						CheckForExistingRecord = frm2.ReturnValue
						mlngCheckID = frm2.ReturnID
					End Using

				Else

					mlngCheckID = CInt(rsData!ID)
					CheckForExistingRecord = pintOverride

				End If
			End If
		End If
		rsData.Close()
		rsData = Nothing
	End Function

	''' <summary>
	''' Builds the WordSearch text from the lyrics. It removes section marker lines, turns line
	''' breaks and punctuation into spaces, collapses spaces and trims one quote mark from each end
	''' of every word. The result begins and ends with a space: "'Tis so sweet, to trust" gives "
	''' Tis so sweet to trust ".
	''' </summary>
	Friend Function UpdateWordSearch() As String
		Dim strHold As String = Words
		Dim astrParts() As String
		Dim i As Integer
		Dim strSearchItems As String

		' Empty lyrics give an empty search string.
		If mstrWords = "" Then Return ""

		strHold = Words

		For Each lcLyric In gcLyric.Sections
			For Each strLyric In lcLyric.Markers
				strHold = strHold.Replace(strLyric & System.Environment.NewLine, "")
				strHold = strHold.Replace(strLyric & " " & System.Environment.NewLine, "")

				strHold = strHold.Replace(strLyric & ":" & System.Environment.NewLine, "")
				strHold = strHold.Replace(strLyric & ": " & System.Environment.NewLine, "")

				' The CR-only and LF-only variants also catch markers in text whose line endings
				' were never normalised to NewLine.
				strHold = strHold.Replace(strLyric & vbCr, "")
				strHold = strHold.Replace(strLyric & " " & vbCr, "")

				strHold = strHold.Replace(strLyric & ":" & vbCr, "")
				strHold = strHold.Replace(strLyric & ": " & vbCr, "")

				strHold = strHold.Replace(strLyric & vbLf, "")
				strHold = strHold.Replace(strLyric & " " & vbLf, "")

				strHold = strHold.Replace(strLyric & ":" & vbLf, "")
				strHold = strHold.Replace(strLyric & ": " & vbLf, "")
			Next
		Next


		If strHold = "" Then Return ""

		strHold = strHold.Replace(System.Environment.NewLine, " ")
		strHold = strHold.Trim
		strHold = strHold.Replace(vbCr, " ")
		strHold = strHold.Trim
		strHold = strHold.Replace(vbLf, " ")
		strHold = strHold.Trim

		' Apostrophes are not in this list, so words such as He's keep them inside the word.
		strSearchItems = ".,?" & Chr(34) & "!{}[]();:-+=_|*&%^$#@/\"

		For i = 0 To strSearchItems.Length - 1
			strHold = strHold.Replace(strSearchItems.Substring(i, 1), " ")
		Next

		' Each pass halves runs of spaces. Any run that survives produces empty parts after the
		' split, and those are skipped below.
		For i = 1 To 5
			strHold = strHold.Replace("  ", " ")
		Next

		astrParts = strHold.Split(" "c)
		strHold = ""

		For i = 0 To astrParts.Length - 1

			' Only one leading and one trailing quote character of each word is removed.
			If astrParts(i).StartsWith("'") Or astrParts(i).StartsWith("`") Or astrParts(i).StartsWith("´") Then
				astrParts(i) = astrParts(i).Substring(1)
			End If
			If astrParts(i).EndsWith("'") Or astrParts(i).EndsWith("`") Or astrParts(i).EndsWith("´") Then
				astrParts(i) = LeftStr(astrParts(i), astrParts(i).Length - 1)
			End If

			If astrParts(i).Length <> 0 Then strHold &= astrParts(i).Trim & " "
		Next

		UpdateWordSearch = " " & strHold

	End Function
	''' <summary>
	''' Returns the text of the page whose type matches the request, or "" when none does. A request
	''' equal to a section's key character is read as its first page, so "C" becomes "C1". The final
	''' match ignores case.
	''' </summary>
	Public Function GetVerse(ByVal pstrVerse As String) As String
		Dim i As Integer
		If msUnique = "" Then PopulateVerseHoldingArea()

		GetVerse = ""

		With gcLyric
			For Each lcItem In .Sections
				' With Option Compare Text this also treats "c" as the key "C", and appends "1".
				If lcItem.KeyChar <> "" And pstrVerse = lcItem.KeyChar Then
					pstrVerse = pstrVerse & "1"
				End If
			Next
		End With

		For i = 0 To msVerseType.Length - 1
			If pstrVerse.ToUpper = msVerseType(i).ToUpper Then
				GetVerse = msVerses(i)
				Exit For
			End If
		Next

	End Function
	''' <summary>
	''' Compares the request, expanded in the same way as in GetVerse, with the last page's type
	''' only.
	''' </summary>
	Public Function IsLastVerse(ByVal pstrVerse As String) As Boolean
		If msUnique = "" Then PopulateVerseHoldingArea()

		IsLastVerse = False

		With gcLyric
			For Each lcItem In .Sections
				If lcItem.KeyChar <> "" And pstrVerse = lcItem.KeyChar Then
					pstrVerse = pstrVerse & "1"
				End If
			Next
		End With

		' The page split always yields at least one page, so the last element exists once the
		' pages are built.
		If msVerseType(msVerseType.Length - 1) = pstrVerse Then IsLastVerse = True

	End Function
	Public Sub PopulateVerseHoldingArea()
		Dim lblnMatch As Boolean
		Dim i As Integer
		Dim lngPageIndex As Integer
		Dim strVerse As String
		Dim strHold As String

		'clear the verse count usage data
		For Each lcLyric In gcLyric.Sections
			lcLyric.ItemCount = 0
		Next
		'blank the author for a bible reference or a custom message
		msDisplayAuthor = ""
		' Upper-cases the order, maps spaces, semicolons, dashes and bars to commas, and removes
		' every V, so "V1 C V2 C" becomes "1,C,2,C".
		msDisplayOrder = OHDOrder.Trim.ToUpper
		msDisplayOrder = msDisplayOrder.Replace(" ", ",")
		msDisplayOrder = msDisplayOrder.Replace(";", ",")
		msDisplayOrder = msDisplayOrder.Replace("-", ",")
		msDisplayOrder = msDisplayOrder.Replace("|", ",")
		msDisplayOrder = msDisplayOrder.Replace(",,,", ",")
		msDisplayOrder = msDisplayOrder.Replace(",,", ",")
		msDisplayOrder = msDisplayOrder.Replace("V", "")

		msSequence = msDisplayOrder.Split(","c)
		strHold = Words
		If strHold Is Nothing Then strHold = ""

		'strip off any carriage returns from front and back
		While strHold.StartsWith(System.Environment.NewLine)
			' Each pass drops one line break, whatever its length on this platform.
			strHold = strHold.Substring(System.Environment.NewLine.Length)
		End While
		While strHold.EndsWith(System.Environment.NewLine)
			strHold = LeftStr(strHold, strHold.Length - System.Environment.NewLine.Length)
		End While
		' Repeated passes shrink longer runs of blank lines, so each run splits as a single page
		' break rather than producing empty pages.
		For i = 1 To 5
			strHold = strHold.Replace(System.Environment.NewLine & System.Environment.NewLine & System.Environment.NewLine, System.Environment.NewLine & System.Environment.NewLine)
		Next

		msVerses = System.Text.RegularExpressions.Regex.Split(strHold, System.Environment.NewLine & System.Environment.NewLine, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
		' Type and section-name arrays are sized to match the page array.
		ReDim msVerseType(msVerses.Length - 1)
		ReDim msVerseLyricName(msVerses.Length - 1)
		msDisplayCopyright = Copyright
		mblnDisplayingBible = False
		mblnDisplayingCustom = False

		'handle the special cases
		If Title = "#BibleReference#" Then
			mblnDisplayingBible = True
			If BiblesPresent Then
				msVerseTitle = ExtractReferences(BibleReference)
				msDisplayAuthor = CurrentBibleDescription
			Else
				ReDim msVerseTitle(0)
				msVerseTitle(0) = mstrBibleReference
			End If
			msDisplayCopyright = ""
		End If
		If Title = "#CustomMessage#" Then
			mblnDisplayingCustom = True
			Title = mstrBibleReference
			mstrBibleReference = ""
			mintCustomMessageID = ValInt(Copyright)
			Copyright = ""
			msDisplayCopyright = ""
		End If
		' The author falls back from words to music to "Composer Unknown", except for custom
		' messages. A Bible description is replaced when AuthorWords is set.
		If AuthorWords.Trim <> "" Then msDisplayAuthor = AuthorWords
		If msDisplayAuthor.Trim = "" And AuthorMusic.Trim <> "" Then msDisplayAuthor = AuthorMusic
		If msDisplayAuthor.Trim = "" And mblnDisplayingCustom = False Then msDisplayAuthor = "Composer Unknown"

		For lngPageIndex = 0 To msVerses.Length - 1

			' A "." on its own line at the very start or end of a page has the dot removed;
			' interior dot lines are turned into blank lines below.
			If msVerses(lngPageIndex).StartsWith("." & System.Environment.NewLine) Then
				msVerses(lngPageIndex) = msVerses(lngPageIndex).Substring(1)
			End If
			If msVerses(lngPageIndex).EndsWith(System.Environment.NewLine & ".") Then
				msVerses(lngPageIndex) = LeftStr(msVerses(lngPageIndex), msVerses(lngPageIndex).Length - 1)
			End If

			'strip out any rogue dots used for set separation
			While msVerses(lngPageIndex).Contains(System.Environment.NewLine & "." & System.Environment.NewLine)
				msVerses(lngPageIndex) = msVerses(lngPageIndex).Replace(System.Environment.NewLine & "." & System.Environment.NewLine, System.Environment.NewLine & System.Environment.NewLine)
			End While

			lblnMatch = False
			' A marker counts only when it opens the page and is followed by a line break,
			' optionally after ":", ": " or " ".
			For Each lcLyric In gcLyric.Sections
				For Each strLyric In lcLyric.Markers
					If msVerses(lngPageIndex).StartsWith(strLyric & System.Environment.NewLine) Then lblnMatch = True
					If msVerses(lngPageIndex).StartsWith(strLyric & ":" & System.Environment.NewLine) Then lblnMatch = True
					If msVerses(lngPageIndex).StartsWith(strLyric & ": " & System.Environment.NewLine) Then lblnMatch = True
					If msVerses(lngPageIndex).StartsWith(strLyric & " " & System.Environment.NewLine) Then lblnMatch = True
				Next
				If lblnMatch = True Then
					msVerseLyricName(lngPageIndex) = lcLyric.Name
					' An unkeyed section shares the default section's running count, so its pages
					' are numbered like plain verses.
					If lcLyric.KeyChar = "" Then
						For Each lcExtra In gcLyric.Sections
							If lcExtra.Default = True Then
								lcExtra.ItemCount += 1
								msVerseType(lngPageIndex) = lcExtra.ItemCount.ToString
							End If
						Next
					Else
						lcLyric.ItemCount += 1
						msVerseType(lngPageIndex) = lcLyric.KeyChar & lcLyric.ItemCount.ToString
					End If
					'strip the verse identifier out of the page
					For Each strLyric In lcLyric.Markers
						msVerses(lngPageIndex) = msVerses(lngPageIndex).Replace(strLyric & ": " & System.Environment.NewLine, "")
						msVerses(lngPageIndex) = msVerses(lngPageIndex).Replace(strLyric & ":" & System.Environment.NewLine, "")
						msVerses(lngPageIndex) = msVerses(lngPageIndex).Replace(strLyric & " " & System.Environment.NewLine, "")
						msVerses(lngPageIndex) = msVerses(lngPageIndex).Replace(strLyric & System.Environment.NewLine, "")
					Next
					Exit For
				End If
			Next
			' A page with no recognised marker is a plain verse of the default section.
			If lblnMatch = False Then
				For Each lcItem In gcLyric.Sections
					If lcItem.Default = True Then
						lcItem.ItemCount += 1
						msVerseType(lngPageIndex) = lcItem.ItemCount.ToString
						msVerseLyricName(lngPageIndex) = lcItem.Name
					End If
				Next
			End If
		Next

		' For example, a verse, a chorus and another verse give "1,C1,2".
		msUnique = Join(msVerseType, ",")
		strHold = ""

		'reset usage data
		For Each lcLyric In gcLyric.Sections
			' The counters are shared by every song, so they are zeroed again for the next build.
			lcLyric.ItemCount = 0
		Next

		For lngPageIndex = 0 To msSequence.Length - 1
			lblnMatch = False
			For i = 0 To msVerseType.Length - 1
				strVerse = msSequence(lngPageIndex)
				' A bare key character is compared as its first page, so the order item "C"
				' matches the type "C1".
				If msVerseType(i).Length = 2 And strVerse.Length = 1 Then strVerse = strVerse & "1"
				If msVerseType(i).ToUpper = strVerse Then
					lblnMatch = True
				End If
			Next
			' Matching items are kept in their original spelling, so "C" stays "C" rather than
			' "C1".
			If lblnMatch = True Then strHold = strHold & IIf(strHold = "", "", ",").ToString & msSequence(lngPageIndex)
		Next
		' When no order item names a page, the unfiltered order is kept.
		If strHold <> "" Then msSequence = strHold.Split(","c)
	End Sub
#End Region
	''' <summary>
	''' Creates the file list, groupings, usage list and sync data, which LoadRecord, SaveRecord and
	''' the XML methods use without checking for Nothing. PerformedBy and UserDefinedFields start as
	''' Nothing.
	''' </summary>
	Public Sub New()
		maFiles = New List(Of clsFile)
		mcGroups = New clsGrouping
		maUsage = New List(Of clsSongUsage)
		mcSync = New clsSync
	End Sub
	''' <summary>
	''' Each line of Chords holds chords in braces at the lyric position they belong to, optionally
	''' after a "[tag]". Each chord is placed on a line above the lyrics, starting over the
	''' character where its brace stood, and a tag column is added on the left. Lines that carry
	''' chords are flagged in mblnChordLine. An unclosed bracket or brace, or any exception, gives
	''' "".
	''' </summary>
	Public Function RenderChordSheet(pblnIncludeTitles As Boolean) As String
		Dim i As Integer
		Dim j As Integer
		Dim k As Integer
		Dim astrLines() As String
		Dim strReturnData As String = ""
		Dim astrChords() As String
		Dim aintPosition() As Integer
		Dim intChordNumber As Integer
		Dim strChordLine As String
		Dim strLyricLine As String
		Dim intHoldPos As Integer
		Dim blnInvalidFormat As Boolean
		Dim intNewLineCount As Integer
		Dim strHoldTag As String = ""
		Dim intChordTagSize As Integer = 0

		Try

			If Chords = "" Then Return ""

			astrLines = System.Text.RegularExpressions.Regex.Split(Chords, System.Environment.NewLine, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
			' The title and author header lines are not counted in intNewLineCount; DrawChordPages
			' renders with titles off, so its line indexes stay aligned.
			If pblnIncludeTitles Then strReturnData = Title & System.Environment.NewLine & IIf(AuthorWords = "", AuthorMusic, AuthorWords).ToString & System.Environment.NewLine & System.Environment.NewLine

			'first scan through the lines looking for special tags and moving them up to the line before
			Dim alngLineKilled As New List(Of Integer)

			' A line holding only a tag is joined onto the next non-empty line. When the next line
			' is blank or missing, it gets "{ }" so it renders as a chord-only line that carries
			' the tag. The tag column width is the longest tag text; "[Chorus]" has its "]" at 7,
			' giving 6.
			For i = 0 To astrLines.Length - 1
				astrLines(i) = astrLines(i).Trim
				If astrLines(i).StartsWith("[") = True Then
					j = astrLines(i).IndexOf("]")
					If j = -1 Then
						blnInvalidFormat = True
						Exit For
					Else
						intHoldPos = j - 1
						If intHoldPos > intChordTagSize Then intChordTagSize = intHoldPos
						If astrLines(i).EndsWith("]") Then
							If i < astrLines.Length - 1 Then
								If astrLines(i + 1) <> "" Then
									astrLines(i + 1) = astrLines(i) & astrLines(i + 1)
									astrLines(i) = ""
									alngLineKilled.Add(i)
								Else
									astrLines(i) &= "{ }"
								End If
							Else
								astrLines(i) &= "{ }"
							End If
						End If
					End If
				End If
			Next

			' Each merged tag line is removed by shifting the lines after it up one place.
			For Each lintStart In alngLineKilled
				For j = lintStart + 1 To astrLines.Length - 1
					astrLines(j - 1) = astrLines(j)
					astrLines(j) = ""
				Next
				ReDim Preserve astrLines(astrLines.Length - 1)
			Next

			If blnInvalidFormat Then
				Return ""
			End If

			'add something so there is no butt join with the tags
			If intChordTagSize > 0 Then intChordTagSize += 2

			' The key shown is the transposed key. The two lines this header adds are counted so
			' the chord-line flags stay aligned with the split output.
			If KeySignature <> "" Or Tempo <> "" Or Beat <> "" Then
				If Beat <> "" Then strReturnData = strReturnData & Beat & "  "
				If KeySignature <> "" Then strReturnData = strReturnData & "Key: " & TransposedKeySignature & "  "
				If Tempo <> "" Then strReturnData = strReturnData & "Tempo: " & Tempo
				strReturnData = strReturnData & System.Environment.NewLine & System.Environment.NewLine
				intNewLineCount += 2
			End If

			For i = 0 To astrLines.Length - 1

				' A blank source line gives one blank output line, which the chord-line array
				' grows to cover.
				If astrLines(i) = "" Then
					strReturnData &= System.Environment.NewLine
					intNewLineCount += 1
					ReDim Preserve mblnChordLine(intNewLineCount)
				Else
					intHoldPos = 0
					strChordLine = ""
					intChordNumber = 0
					ReDim aintPosition(0)
					ReDim astrChords(0)

					strHoldTag = ""
					Do

						' The tag is taken off the front so brace positions count from the first
						' lyric character.
						If astrLines(i).StartsWith("[") Then
							strHoldTag = astrLines(i).Substring(1, astrLines(i).IndexOf("]") - 1)
							astrLines(i) = astrLines(i).Substring(astrLines(i).IndexOf("]") + 1).Trim
						End If

						' Each brace pair is cut out of the lyric text. Its transposed chord and
						' its position are recorded, and the position is the index the lyric text
						' had at that point. "{G}Amazing {C}grace" yields G at 0, C at 8 and the
						' lyric "Amazing grace".
						If astrLines(i).Substring(intHoldPos, 1) = "{" Then
							j = astrLines(i).IndexOf("}", intHoldPos)
							If j = -1 Then
								blnInvalidFormat = True
							Else
								ReDim Preserve astrChords(intChordNumber)
								ReDim Preserve aintPosition(intChordNumber)
								astrChords(intChordNumber) = TransposeChord(astrLines(i).Substring(intHoldPos + 1, j - (intHoldPos + 1)))
								aintPosition(intChordNumber) = intHoldPos
								intChordNumber += 1
								astrLines(i) = astrLines(i).Remove(intHoldPos, j - intHoldPos + 1)
								' Stepping back one means the increment below re-examines the same
								' index, which now holds the character that followed the removed
								' chord.
								intHoldPos -= 1
							End If
						End If

						intHoldPos += 1
						' Reaching the end of the line ends the scan through the -1 sentinel.
						If intHoldPos > astrLines(i).Length - 1 Then intHoldPos = -1
					Loop Until blnInvalidFormat = True OrElse intHoldPos = -1

					If blnInvalidFormat Then
						Exit For
					Else

						strLyricLine = astrLines(i)

						For j = 0 To intChordNumber - 1

							' The gap is the chord's position minus the current chord-line length.
							' When it is zero or negative and the chord is not at position 0, the
							' chord would touch the previous one. Spaces are then inserted into
							' the lyric, and one space is added to the chord line, with later
							' positions pushed right. "{G}a{Am}b" becomes chord line "G Am" over
							' lyric "a b".
							If aintPosition(j) + 1 - strChordLine.Length - 1 <= 0 And aintPosition(j) <> 0 Then
								strLyricLine = strLyricLine.Insert(aintPosition(j), " " & New String(" "c, Math.Abs(aintPosition(j) + 1 - strChordLine.Length - 1)))
								strChordLine = strChordLine & " "
								'skullduggery to ensure that the insertion of a space does not mess up subsequent chords
								For k = j + 1 To intChordNumber - 1
									aintPosition(k) += Math.Abs(aintPosition(j) + 1 - strChordLine.Length - 1)
								Next
							Else
								' A positive gap is filled with spaces, so the chord begins over
								' its lyric character: with C at 8 after "G", seven spaces are
								' added.
								strChordLine = strChordLine & New String(" "c, CInt(IIf(aintPosition(j) + 1 - strChordLine.Length - 1 < 0, 0, aintPosition(j) + 1 - strChordLine.Length - 1)))
							End If
							strChordLine = strChordLine & astrChords(j)
						Next
						' A chord-only line is followed by a blank line; a lyric-only line is
						' written alone; otherwise the chord line comes first and the tag goes on
						' the lyric line. Chord lines are flagged at their index, two below the
						' new count.
						If strLyricLine.Trim = "" Then
							strReturnData = strReturnData & strHoldTag & New String(" "c, intChordTagSize - strHoldTag.Length) & strChordLine & System.Environment.NewLine & System.Environment.NewLine
							intNewLineCount += 2
							ReDim Preserve mblnChordLine(intNewLineCount)
							mblnChordLine(intNewLineCount - 2) = True
						ElseIf strChordLine.Trim = "" Then
							strReturnData = strReturnData & strHoldTag & New String(" "c, intChordTagSize - strHoldTag.Length) & strLyricLine & System.Environment.NewLine
							intNewLineCount += 1
							ReDim Preserve mblnChordLine(intNewLineCount)
						Else
							strReturnData = strReturnData & New String(" "c, intChordTagSize) & strChordLine & System.Environment.NewLine & strHoldTag & New String(" "c, intChordTagSize - strHoldTag.Length) & strLyricLine & System.Environment.NewLine
							intNewLineCount += 2
							ReDim Preserve mblnChordLine(intNewLineCount)
							mblnChordLine(intNewLineCount - 2) = True
						End If
					End If
				End If
			Next
			If pblnIncludeTitles = True Then strReturnData &= System.Environment.NewLine & IIf(Me.Copyright.ToUpper.Contains("PUBLIC DOMAIN") = False, Me.Copyright & System.Environment.NewLine & IIf(INIFile.CCLI.OutputFormat = "", "CCLI Licence # " & INIFile.CCLI.Number, INIFile.CCLI.OutputFormat.Replace("<#>", INIFile.CCLI.Number)).ToString, Me.Copyright).ToString

		Catch ex As Exception
			blnInvalidFormat = True
		End Try

		If blnInvalidFormat Then
			Return ""
		End If

		Return strReturnData

	End Function
	''' <summary>
	''' Cuts the text into tokens at the separators space, slash, bar, dash, comma and colon,
	''' keeping each separator. Each token's root (a letter plus an optional # or b) moves Transpose
	''' semitones through a 12-step table, and the rest of the token is kept. With key G and
	''' Transpose 2, "Am7/C" becomes "Bm7/D".
	''' </summary>
	Private Function TransposeChord(ByVal pstrOriginal As String) As String
		Dim l As Integer
		Dim i As Integer
		Dim strHold As String = ""
		Dim intNumItems As Integer = 0
		Dim intPos As Integer
		Dim astrChord() As String = New String(0) {}
		Dim astrNonChord() As String = New String(0) {}
		Dim strChord As String
		Dim strIDChars() As String = New String() {" ", "/", "|", "-", ",", ":"}
		Dim strExistingKey As String
		Dim strTransposedKey As String
		Dim lcXML As System.Xml.XmlDocument
		Dim lcXMLNodes As System.Xml.XmlNodeList
		Dim lcXMLNode As System.Xml.XmlNode
		Dim lcKeyNode As System.Xml.XmlNode
		Dim lstrHold() As String
		Dim lintPage As Integer
		Dim lstrChordList = New String() {"A", "A#", "B", "C", "C#", "D", "D#", "E", "F", "F#", "G", "G#"}
		Dim lstrFlatList = New String() {"A", "Bb", "B", "C", "Db", "D", "Eb", "E", "F", "Gb", "G", "Ab"}
		Dim lstrCombinedList = New String() {"A ", "A# Bb ", "B ", "C ", "C# Db ", "D ", "D# Eb ", "E ", "F ", "F# Gb ", "G ", "G# Ab "}

		If pstrOriginal.Trim = "" Then Return ""

		'extract all the words into their own individual items
		pstrOriginal = pstrOriginal & " "
		l = 0

		For i = 0 To pstrOriginal.Length - 1

			If Join(strIDChars, "").Contains(pstrOriginal.Substring(i, 1)) Then

				ReDim Preserve astrChord(intNumItems)
				ReDim Preserve astrNonChord(intNumItems)
				astrChord(intNumItems) = pstrOriginal.Substring(l, i - l)
				astrNonChord(intNumItems) = pstrOriginal.Substring(i, 1)
				intNumItems += 1
				l = i + 1

			End If
		Next

		If intNumItems = 0 Then

			astrChord(0) = pstrOriginal

		End If

		'get the chords of the first key
		strExistingKey = ""

		' The current key is its first letter, or C when no key is set. A b or # after the first
		' character is added below.
		If mstrKeySignature.Length >= 1 Then strExistingKey = mstrKeySignature.Substring(0, 1)
		If mstrKeySignature.Trim = "" Then strExistingKey = "C"

		'get the transposed chords of the new key
		strTransposedKey = ""
		' Flat names are used for the target key when the key contains a b after its first letter,
		' or when transposing down.
		If mstrKeySignature.IndexOf("b", StringComparison.Ordinal) > 0 Or mintTranspose < 0 Then

			'populate flat keys
			If mstrKeySignature.IndexOf("b", StringComparison.Ordinal) > 0 Then strExistingKey &= "b"
			For intPos = 0 To 11
				If lstrCombinedList(intPos).Contains(strExistingKey & " ") = True Then
					' Adding or subtracting 12 once keeps the index in 0 to 11 for shifts from -11
					' to 11.
					l = intPos + mintTranspose
					If l > 11 Then l -= 12
					If l < 0 Then l += 12
					strTransposedKey = lstrFlatList(l)
				End If
			Next

		Else
			If mstrKeySignature.IndexOf("#") > 0 Then strExistingKey &= "#"
			'populate sharp keys
			For intPos = 0 To 11
				If lstrCombinedList(intPos).Contains(strExistingKey & " ") = True Then
					l = intPos + mintTranspose
					If l > 11 Then l -= 12
					If l < 0 Then l += 12
					strTransposedKey = lstrChordList(l)
				End If
			Next
		End If

		'transpose the chords
		If mintTranspose = 0 Then
			Return pstrOriginal.Trim
		End If
		lcXML = New System.Xml.XmlDocument
		' With no resolver, loading the key file fetches no external DTDs or entities.
		lcXML.XmlResolver = Nothing
		lstrHold = Nothing
		If mintTransposeKeyFile = 0 Then
			If System.IO.File.Exists(System.IO.Path.Combine(Application.StartupPath, "TransposeKey.xml")) = False Then
				mintTransposeKeyFile = 2
			Else
				mintTransposeKeyFile = 1
			End If
		End If
		' Without the key file, the spelling follows whether the current key is itself flat, not
		' the direction of the shift.
		If mintTransposeKeyFile = 2 Then
			If strExistingKey.Contains("b") Then
				lstrHold = lstrFlatList
			Else
				lstrHold = lstrChordList
			End If
		Else
			' The key file's <keys> root holds <key> elements. The one whose name equals the
			' target key supplies its comma-separated scale as the spelling table.
			lcXML.Load(System.IO.Path.Combine(Application.StartupPath, "TransposeKey.xml"))
			lcXMLNodes = lcXML.SelectNodes("/keys")
			For Each lcXMLNode In lcXMLNodes
				If lcXMLNode.HasChildNodes Then
					For Each lcKeyNode In lcXMLNode.ChildNodes
						If lcKeyNode.Name = "key" AndAlso Not lcKeyNode.Attributes("name") Is Nothing Then

							If lcKeyNode.Attributes("name").InnerText = strTransposedKey Then
								lstrHold = lcKeyNode.Attributes("scale").InnerText.Split(","c)
							End If
						End If
					Next
				End If
			Next
		End If

		For intPos = 0 To astrChord.Length - 1
			If astrChord(intPos) <> "" Then
				strChord = astrChord(intPos)
				If strChord.Length > 1 Then
					' The root is two characters when the second is # or b, so "Bbm" is looked up
					' as "Bb" and "Bm" as "B".
					If strChord.Substring(1, 1) = "#" Or strChord.Substring(1, 1) = "b" Then
						strChord = LeftStr(strChord, 2)
					Else
						strChord = LeftStr(strChord, 1)
					End If
				End If
				For lintPage = 0 To 11
					' The trailing space in the search keeps "A" from matching the "A#" entry.
					If lstrCombinedList(lintPage).Contains(strChord & " ") = True Then
						l = lintPage + mintTranspose
						If l > 11 Then l -= 12
						If l < 0 Then l += 12
						' The transposed root is taken from the chosen spelling table, and the
						' chord's suffix, such as "m7", is appended.
						astrChord(intPos) = lstrHold(l) & IIf(strChord.Length + 1 > astrChord(intPos).Length, "", astrChord(intPos).Substring(strChord.Length)).ToString
						Exit For
					End If
				Next
			End If
			strHold = strHold & astrChord(intPos) & astrNonChord(intPos)
		Next

		TransposeChord = strHold.Trim

	End Function
	''' <summary>
	''' Fills the song from one exported &lt;song&gt; block. Each value is trimmed to its column
	''' width, such as 50 characters for the title and 3 for the key. Tempo, transpose and chords
	''' change only when their tags are present. Line and theme wrappers are removed, leaving the
	''' line breaks SongXML put between them. The song is then saved with the given override, and
	''' its files are imported only when a new song was created. It returns False when the title is
	''' empty.
	''' </summary>
	Public Function ProcessXML(ByVal pstrData As String, ByVal pintOverride As Integer) As Boolean
		Dim lcFile As clsFile
		Dim lstrFiles As String
		Dim lstrData As String
		Dim lstrGroups As String
		Dim lstrSplit() As String
		Dim i As Integer

		Title = LeftStr(GetItemData(pstrData, "<songTitle>"), 50)
		If Title <> "" Then
			lstrFiles = GetItemData(pstrData, "<files>")
			lstrGroups = GetItemData(pstrData, "<groups>")
			AuthorWords = LeftStr(GetItemData(pstrData, "<authorWords>"), 100)
			AuthorMusic = LeftStr(GetItemData(pstrData, "<authorMusic>"), 100)
			BibleReference = LeftStr(GetItemData(pstrData, "<reference>"), 200)
			Copyright = LeftStr(GetItemData(pstrData, "<copyright>"), 255)
			KeySignature = LeftStr(GetItemData(pstrData, "<key>"), 3)
			If pstrData.Contains("<tempo>") Then Tempo = LeftStr(GetItemData(pstrData, "<tempo>"), 20)
			Beat = LeftStr(GetItemData(pstrData, "<beat>"), 5)
			Source = LeftStr(GetItemData(pstrData, "<source>"), 50)
			SourceNumber = ValInt(GetItemData(pstrData, "<songNumber>"))
			lstrData = GetItemData(pstrData, "<themes>")
			If lstrData.Contains("<theme") Then
				lstrData = lstrData.Replace("<theme>", "")
				lstrData = lstrData.Replace("</theme>", "")
			End If
			' Themes is set only when CheckArrayLength accepts the text against 50; otherwise it
			' keeps its current value.
			If CheckArrayLength(lstrData, 50) = True Then Themes = ExtraTrim(lstrData.ToString)
			OverheadNumber = ValInt(GetItemData(pstrData, "<overheadNumber>"))
			lstrData = GetItemData(pstrData, "<notes>").ToString
			If lstrData.Contains("<line") Then
				lstrData = lstrData.Replace("<line>", "")
				lstrData = lstrData.Replace("</line>", "")
				lstrData = lstrData.Replace("<line/>", "")
				lstrData = lstrData.Replace("<line />", "")
			End If
			Notes = ExtraTrim(lstrData)
			Arranged = LeftStr(GetItemData(pstrData, "<arranged>"), 100)
			CCLINumber = ValInt(GetItemData(pstrData, "<CCLINumber>"))
			CCLIDigital = ValInt(GetItemData(pstrData, "<CCLIDigital>"))
			CCLIPrint = ValInt(GetItemData(pstrData, "<CCLIPrint>"))
			CCLIRecord = ValInt(GetItemData(pstrData, "<CCLIRecord>"))
			CCLITranslation = ValInt(GetItemData(pstrData, "<CCLITranslation>"))
			CCLIMusic = ValInt(GetItemData(pstrData, "<CCLIMusic>"))
			' Only "-1" reads as reported, matching what both exporters write.
			CCLIReported = (GetItemData(pstrData, "<CCLIReported>") = "-1")
			WebLink = GetItemData(pstrData, "<webLink>")
			OHDOrder = LeftStr(GetItemData(pstrData, "<OHDOrder>"), 100)
			Timing = LeftStr(GetItemData(pstrData, "<timing>"), 8)
			If pstrData.Contains("<transpose>") Then
				Transpose = ValInt(GetItemData(pstrData, "<transpose>"))
			End If
			If pstrData.Contains("<chords>") Then
				lstrData = GetItemData(pstrData, "<chords>")
				If lstrData.Contains("<line") Then
					lstrData = lstrData.Replace("<line>", "")
					lstrData = lstrData.Replace("</line>", "")
					lstrData = lstrData.Replace("<line/>", "")
					lstrData = lstrData.Replace("<line />", "")
				End If
				Chords = ExtraTrim(lstrData)
			End If
			lstrData = GetItemData(pstrData, "<words>")
			If lstrData.Contains("<line") Then
				lstrData = lstrData.Replace("<line>", "")
				lstrData = lstrData.Replace("</line>", "")
				lstrData = lstrData.Replace("<line/>", "")
				lstrData = lstrData.Replace("<line />", "")
			End If
			Words = ExtraTrim(lstrData)
			BackgroundImages = GetItemData(pstrData, "<backgroundImages>")
			SyncData.ProcessXML(pstrData)
			If lstrGroups.Length <> 0 Then mcGroups.ProcessXML(lstrGroups, "SONG")

			' The override passes into the duplicate check, so imports can resolve title clashes
			' without a dialog.
			If SaveRecord(pintOverride) = False Then
				ProcessXML = False
			Else
				ProcessXML = True
			End If

			' Files are attached only when this import created a new song, either through the
			' given override or through the dialog's choice. That keeps existing songs from
			' gaining duplicate attachments.
			If ProcessXML = True And lstrFiles.Length <> 0 And (pintOverride = ConflictResult.CreateNew Or mintOverrideResult = ConflictResult.CreateNew) Then
				' Splitting on the closing tag gives one chunk per file. Each file is bound to
				' this song's ID and saved with "CURRENT"; the first failed save stops the loop
				' and returns False.
				lstrSplit = System.Text.RegularExpressions.Regex.Split(lstrFiles, "</file>", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
				For i = 0 To lstrSplit.Length - 1
					If lstrSplit(i).Trim <> "" Then
						lcFile = New clsFile
						ProcessXML = lcFile.ProcessXML(lstrSplit(i), pintOverride)
						If lcFile.Filename <> "" Then
							lcFile.SourceIDType = "SONG"
							lcFile.SourceID = SongID

							If lcFile.SaveRecord("CURRENT") = False Then
								ProcessXML = False
								Exit For
							End If
						End If
						lcFile = Nothing
					End If
				Next
				lstrSplit = Nothing
			End If

		End If
	End Function
#Region "Image Handling"
	''' <summary>
	''' BackgroundImages holds "page~image" pairs separated by bars. For "0~a.jpg|2~b.jpg", page 2
	''' gives "b.jpg" and page 1 gives "". If a page appears twice, the last entry wins.
	''' </summary>
	Private Function GetImageName(ByVal pintPageIndex As Integer) As String
		Dim astrImageHold() As String
		Dim i As Integer

		astrImageHold = SplitEx(BackgroundImages, "\|")
		GetImageName = ""

		For i = 0 To astrImageHold.Length - 1
			If SplitEx(astrImageHold(i), "~")(0) = pintPageIndex.ToString Then
				GetImageName = SplitEx(astrImageHold(i), "~")(1)
			End If
		Next
	End Function
	''' <summary>
	''' Replaces the image of an existing page entry or appends a new pair. For example,
	''' "0~a.jpg|2~b.jpg" with page 3 becomes "0~a.jpg|2~b.jpg|3~c.jpg". The result is written
	''' straight to the field.
	''' </summary>
	Private Sub SetImageName(ByVal pintPageIndex As Integer, ByVal pstrImage As String)
		Dim astrImageHold() As String
		Dim i As Integer
		Dim lblnFound As Boolean = False

		astrImageHold = SplitEx(BackgroundImages, "\|")

		For i = 0 To astrImageHold.Length - 1
			If SplitEx(astrImageHold(i), "~")(0) = pintPageIndex.ToString Then
				astrImageHold(i) = pintPageIndex.ToString & "~" & pstrImage
				lblnFound = True
			End If
		Next

		If lblnFound = False Then
			ReDim Preserve astrImageHold(astrImageHold.Length)
			astrImageHold(astrImageHold.Length - 1) = pintPageIndex.ToString & "~" & pstrImage
		End If

		mstrBackgrounds = Join(astrImageHold, "|")

	End Sub
#End Region
	''' <summary>
	''' Builds an RTF document of all pages. Each page is headed by its section's display code, or
	''' by its type when there is none. It is set in italics when that section's font is italic, and
	''' each line is tab-indented, with lone "." lines left blank. The page whose index equals
	''' piMarkVerse is bold and carries a "[*mark*]" placeholder; any index outside the pages marks
	''' nothing.
	''' </summary>
	Public Function RTFLyrics(piMarkVerse As Integer) As String
		Dim strData As String = ""
		Dim intVerse As Integer
		Dim i As Integer
		Dim strVerseSplit() As String
		Dim lstrHold As String

		If msUnique = "" Then PopulateVerseHoldingArea()
		If msVerses Is Nothing Then Return ""

		'mark verse implies whether the song is for in-line marking or just a lyric print

		For intVerse = 0 To msVerses.Length - 1

			lstrHold = msVerses(intVerse)

			If INIFile.OHD.DisplayBibleVerseNumbers = True And Title = "#BibleReference#" Then
				' Counting down replaces longer verse numbers before shorter ones, so the
				' superscript form of 17 is converted before that of 1 could match part of it.
				For i = 176 To 1 Step -1
					lstrHold = ReplaceStr(lstrHold, SuperscriptVerseNumbers(i.ToString), "{\super " & i.ToString & "}", StringComparison.OrdinalIgnoreCase)
				Next

			End If

			If intVerse = piMarkVerse Then strData = strData & "\b [*mark*]"
			For Each lcLyric In gcLyric.Sections
				If msVerseLyricName(intVerse) = lcLyric.Name Then
					If INIFile.OHD.Fonts(lcLyric.Name).GetItalic = True Then strData &= "\i "
					If lcLyric.DisplayCode = "" Then
						strData = strData & msVerseType(intVerse)
					Else
						' The small page number is shown only when a second page of that section
						' exists; Substring drops the key character, so "C2" shows "2".
						strData = strData & lcLyric.DisplayCode & IIf(SelectPage(lcLyric.KeyChar & "2") > 0, "{\fs16 " & msVerseType(intVerse).Substring(1) & "}", "").ToString
					End If
				End If
			Next

			strVerseSplit = System.Text.RegularExpressions.Regex.Split(lstrHold, System.Environment.NewLine)

			For i = 0 To strVerseSplit.Length - 1
				strData = strData & "\tab " & IIf(strVerseSplit(i) = ".", "", strVerseSplit(i)).ToString & "\par "
			Next
			For Each lcLyric In gcLyric.Sections
				If msVerseLyricName(intVerse) = lcLyric.Name Then
					If INIFile.OHD.Fonts(lcLyric.Name).GetItalic = True Then strData &= "\i0 "
				End If
			Next
			If intVerse = piMarkVerse Then strData = strData & "\b0"
			strData = strData & "\par "
		Next
		strData = "{\rtf1{" & strData & "\par }}"

		Return strData
	End Function
	''' <summary>
	''' These arrays are filled by PopulateVerseHoldingArea and are Nothing until it has run.
	''' </summary>
	Public ReadOnly Property Verses As String()
		Get
			Return msVerses
		End Get
	End Property
	Public ReadOnly Property VerseType As String()
		Get
			Return msVerseType
		End Get
	End Property
	Public ReadOnly Property VerseLyricName As String()
		Get
			Return msVerseLyricName
		End Get
	End Property
	Public ReadOnly Property VerseTitle As String()
		Get
			Return msVerseTitle
		End Get
	End Property
	Public ReadOnly Property Sequence() As String()
		Get
			Return msSequence
		End Get
	End Property
	Public Property DisplayOrder() As String
		Get
			Return msDisplayOrder
		End Get
		Set(ByVal value As String)
			msDisplayOrder = value
		End Set
	End Property
	Public ReadOnly Property DisplayAuthor() As String
		Get
			Return msDisplayAuthor
		End Get
	End Property
	Public ReadOnly Property DisplayCopyright() As String 'used for mail merge
		Get
			Return msDisplayCopyright
		End Get
	End Property
	Public ReadOnly Property DisplayingBible() As Boolean
		Get
			Return mblnDisplayingBible
		End Get
	End Property
	Public ReadOnly Property DisplayingCustom() As Boolean
		Get
			Return mblnDisplayingCustom
		End Get
	End Property
	Public ReadOnly Property CustomMessageID() As Integer
		Get
			Return mintCustomMessageID
		End Get
	End Property
	''' <summary>
	''' Returns the index of the page with the given type, or -1. A bare key character is read as
	''' its first page. Under Option Compare Text the match ignores case.
	''' </summary>
	Public Function SelectPage(ByVal pstrItem As String) As Integer
		Dim i As Integer
		Dim lngReturnValue As Integer = -1

		With gcLyric
			For Each lcItem In .Sections
				If lcItem.KeyChar <> "" And pstrItem = lcItem.KeyChar Then
					pstrItem = pstrItem & "1"
				End If
			Next
		End With

		For i = 0 To msVerseType.Length - 1
			If pstrItem = msVerseType(i) Then
				lngReturnValue = i
				Exit For
			End If
		Next

		SelectPage = lngReturnValue

	End Function
	Public Sub DrawLyricPages(doc As MigraDoc.DocumentObjectModel.Document, pSect As MigraDoc.DocumentObjectModel.Section, pDocType As DocumentStyles, pblnFullSequence As Boolean)
		Dim strHoldAuthor As String = ""
		Dim strHoldCopy As String = ""
		Dim i As Integer
		Dim sect As MigraDoc.DocumentObjectModel.Section

		If INIFile.CCLI.Number.Trim <> "" Then
			gcUpdateCCLI.Add(SongID, False, False, True, False, False)
		End If

		PopulateVerseHoldingArea()

		If pSect Is Nothing Then
			sect = doc.AddSection
			AddPageNumbering(sect, False)
		Else
			sect = pSect
		End If

		sect.AddParagraph(Title, "Heading1")

		' The author falls back from words to music to "Composer Unknown".
		If AuthorWords.Length <> 0 Then strHoldAuthor = mstrAuthorWords
		If strHoldAuthor.Trim = "" And AuthorMusic.Length <> 0 Then strHoldAuthor = AuthorMusic
		If strHoldAuthor.Trim = "" Then strHoldAuthor = "Composer Unknown"
		sect.AddParagraph(strHoldAuthor, "AuthorHead")
		sect.AddParagraph("", "Spacer")

		' In full-sequence mode pages follow the display order, and repeated items print again, so
		' "1,C,2,C" prints the chorus twice. An item without a trailing digit gets "1". The
		' lower-case comparison still matches upper-case types because Option Compare Text ignores
		' case.
		If pblnFullSequence = True AndAlso msSequence.Length >= 0 AndAlso msSequence(0) <> "" Then
			Dim l As Integer
			Dim strV As String = ""
			For i = 0 To msSequence.Length - 1

				strV = msSequence(i)
				If "0123456789".Contains(strV.Substring(strV.Length - 1, 1)) = False Then strV = strV & "1"
				For l = 0 To msVerseType.Length - 1
					If strV = msVerseType(l).ToLower Then
						sect.AddParagraph(msVerses(l), msVerseLyricName(l))
					End If
				Next
			Next
		Else
			' Without a sequence, every page is printed once in its stored order.
			For i = 0 To msVerses.Length - 1
				sect.AddParagraph(msVerses(i), msVerseLyricName(i))
			Next
		End If

		sect.AddParagraph("", "Spacer")
		sect.AddParagraph(Me.Copyright, "Footer1")
		If Me.Copyright.ToUpper.Contains("PUBLIC DOMAIN") = False Then
			' Formatting zero with "#" gives "", so the song-number line appears only when a CCLI
			' number is set.
			If INIFile.CCLI.IncludeSongNumber = True And CCLINumber.ToString("#") <> "" Then
				If INIFile.CCLI.SongOutputFormat = "" Then strHoldCopy = "CCLI Song Number " & CCLINumber.ToString("#") & System.Environment.NewLine Else strHoldCopy = INIFile.CCLI.SongOutputFormat.Replace("<#>", CCLINumber.ToString("#")) & System.Environment.NewLine
			End If
			If INIFile.CCLI.OutputFormat = "" Then strHoldCopy &= "CCLI Licence # " & INIFile.CCLI.Number Else strHoldCopy &= INIFile.CCLI.OutputFormat.Replace("<#>", INIFile.CCLI.Number)
			sect.AddParagraph(strHoldCopy, "Footer2")
		End If

	End Sub
	''' <summary>
	''' Adds a chord sheet section. RenderChordSheet runs first because it fills the chord-line
	''' flags that this loop reads by line index. Chord lines are bold, and spaces become
	''' non-breaking so the chord columns keep their alignment. A blank line starts a new verse
	''' paragraph.
	''' </summary>
	Public Sub DrawChordPages(doc As MigraDoc.DocumentObjectModel.Document)
		Dim i As Integer
		Dim strHoldSong As String
		Dim strHoldAuthor As String = ""
		Dim strHoldCopy As String = ""
		Dim sect As MigraDoc.DocumentObjectModel.Section
		Dim para As MigraDoc.DocumentObjectModel.Paragraph

		strHoldSong = RenderChordSheet(False)

		' Trailing line breaks are removed so an empty sheet is detected and skipped before
		' anything, including the CCLI entry, is added.
		While strHoldSong.EndsWith(System.Environment.NewLine)
			strHoldSong = LeftStr(strHoldSong, strHoldSong.Length - System.Environment.NewLine.Length)
		End While
		If strHoldSong = "" Then Exit Sub

		Dim astrLines() As String = System.Text.RegularExpressions.Regex.Split(strHoldSong, System.Environment.NewLine, System.Text.RegularExpressions.RegexOptions.IgnoreCase)

		If INIFile.CCLI.Number.Trim <> "" Then
			' The usage entry is recorded only when the photocopy licence option is on.
			If INIFile.CCLI.PhotocopyLicence = True Then
				gcUpdateCCLI.Add(SongID, False, False, False, False, True)
			End If
		End If

		sect = doc.AddSection
		AddPageNumbering(sect)
		para = sect.AddParagraph(Title, "Heading1")
		If AuthorWords.Length <> 0 Then strHoldAuthor = AuthorWords
		If strHoldAuthor.Trim = "" And AuthorMusic.Length <> 0 Then strHoldAuthor = AuthorMusic
		If strHoldAuthor.Trim = "" Then strHoldAuthor = "Composer Unknown"
		para = sect.AddParagraph(strHoldAuthor, "AuthorHead")
		sect.AddParagraph("", "Spacer")
		para = sect.AddParagraph()
		para.Style = "Verse"

		For i = 0 To astrLines.Length - 1
			If mblnChordLine(i) = True Then
				' Character 160 is the non-breaking space, which keeps runs of spaces from
				' collapsing or wrapping in the rendered text.
				para.AddFormattedText(astrLines(i).Replace(" ", System.Convert.ToChar(160).ToString), MigraDoc.DocumentObjectModel.TextFormat.Bold)
				para.AddLineBreak()
			Else
				If astrLines(i) = "" Then
					para = sect.AddParagraph()
					para.Style = "Verse"
				Else
					para.AddText(astrLines(i).Replace(" ", System.Convert.ToChar(160).ToString))
					para.AddLineBreak()
				End If
			End If
		Next

		sect.AddParagraph("", "Spacer8")
		para = sect.AddParagraph(Me.Copyright, "Footer1")
		' As on the chord sheet text, public-domain songs get no licence lines.
		If Me.Copyright.ToUpper.Contains("PUBLIC DOMAIN") = False Then
			If INIFile.CCLI.IncludeSongNumber = True Then
				If INIFile.CCLI.SongOutputFormat = "" And CCLINumber.ToString("#") <> "" Then
					strHoldCopy = "CCLI Song Number " & CCLINumber.ToString("#") & System.Environment.NewLine
				Else
					strHoldCopy = INIFile.CCLI.SongOutputFormat.Replace("<#>", CCLINumber.ToString("#")) & System.Environment.NewLine
				End If
			End If
			If INIFile.CCLI.OutputFormat = "" Then
				strHoldCopy &= "CCLI Licence # " & INIFile.CCLI.Number
			Else
				strHoldCopy &= INIFile.CCLI.OutputFormat.Replace("<#>", INIFile.CCLI.Number)
			End If
			para = sect.AddParagraph(strHoldCopy, "Footer2")
		End If
	End Sub
End Class
