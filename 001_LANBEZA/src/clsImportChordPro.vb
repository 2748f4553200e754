Imports System.IO
Imports System.Text.RegularExpressions

Public Class clsImportChordPro
	Inherits clsImportDefinition

	'###########################################################################
	'#
	'# Name: ChordPro
	'#
	'# This import definition will import Songs from ChordPro format files
	'# (*.chopro, *.pro) found in a selected folder.
	'# 
	'###########################################################################

#Region "Class Variables"
	Private mstrPath As String
#End Region
#Region " Import Definition Class Properties and Routines "

	Public Sub New()
		Visible = True
		MenuText = "From ChordPro files (*.chopro, *.pro)..."

		MenuImage = My.Resources.acoustic_guitar_icon
		Section = ListTypes.SongList

	End Sub

	Public Overrides Sub ImportData(ByVal lstItems As CheckedListBox)
		'#######################################################################
		'#
		'# Routine: ImportData
		'#
		'# Description: Import data from the supplied checked list *.chopro files
		'# This parses the file's contents to extract the data
		'#
		Dim strWords As String
		Dim strChords As String
		Dim intL As Integer
		Dim longCount As Integer
		Dim strLines() As String
		Dim strChordLines() As String
		Dim tempSong As clsSong
		Dim blnHaveTitle As Boolean
		Dim strValue As String
		Dim strMessage As String = ""
		Dim strLocation As String = ""

		' Rules load once per instance and are reused afterwards. A missing or bad XML file throws
		' here, outside the Try below, so the error reaches the caller.
		If mcRules Is Nothing Then LoadImportRules()
		If mcRules.Count = 0 Then
			Abort = True
			strLocation = ""
			strMessage = "No ChordPro import rules found. Check the 'ChordProRules.xml' file in the application folder for LANBEZA and check that rules have been entered."
		End If

		If Not Abort Then
			' Start a transaction since we're lookup up / using slow dB lookups
			BeginTransaction()

			Try
				For intL = 0 To lstItems.Items.Count - 1

					If lstItems.GetItemChecked(intL) Then
						strLocation = CType(lstItems.Items(intL), clsListItem).Value
						' Read in all the file's contents, placing line breaks where necessary
						' for later processing. First replace any existing line breaks with
						' unique character strings to protect their identity from the things
						' we're about to do...
						strLines = Regex.Split(File.ReadAllText(CType(lstItems.Items(intL), clsListItem).Value, TextEncoding).Replace(Environment.NewLine, "~~~").Replace(vbCr, "~~~").Replace(vbLf, "~~~").Replace("~~~", Environment.NewLine), Environment.NewLine)

						' Initialise the song
						tempSong = New clsSong
						blnHaveTitle = False

						' Loop thru looking for header info lines which are surrounded by braces {}
						' e.g. [] - Ignored complete lines, {} - useful information
						' Process marker (between {}), then everything before, plus trim results.
						For longLine = 0 To strLines.Length - 1

							' blnHaveTitle becomes True at the first blank line and stays True for
							' the file, so Notes only collects marker values that appear before
							' the first blank line.
							If strLines(longLine).Trim = "" Then
								' Empty line = no title possible
								blnHaveTitle = True
							End If

							For Each rule As ChordProImportRule In mcRules
								' Process each rule from our rules list
								With rule
									For longMarkers = 0 To .Markers.Count - 1
										' This match is case-sensitive, so a marker only matches
										' when the file uses the same case. ListEntries lowercases
										' the line first, so upper-case markers can never match
										' there.
										If strLines(longLine).StartsWith("{" & .Markers(longMarkers) & ":") Then
											' We've found a marker we need to process... get its value
											'---------------------------------------------------------
											strValue = strLines(longLine).Substring(strLines(longLine).IndexOf(":") + 1, strLines(longLine).IndexOf("}") - 1 - strLines(longLine).IndexOf(":")).Trim

											Select Case .Destination
												Case "Title"
													tempSong.Title = strValue

												Case "AuthorWords"
													tempSong.AuthorWords = strValue

												Case "AuthorMusic"
													tempSong.AuthorMusic = strValue

												Case "KeySignature"
													tempSong.KeySignature = strValue

												Case "Notes"
													If Not blnHaveTitle Then
														tempSong.Notes &= strValue & Environment.NewLine
													End If

												Case "CCLINumber"
													' CInt throws on non-numeric text. The Catch then
													' aborts every song in this run, not just this one.
													tempSong.CCLINumber = CInt(strValue)

												Case "BibleReference"
													tempSong.BibleReference = strValue

												Case "Beat"
													tempSong.Beat = strValue

												Case "Tempo"
													tempSong.Tempo = strValue

												Case "Copyright"
													tempSong.Copyright &= IIf(tempSong.Copyright <> "", " ", "").ToString & strValue

												Case "Source"
													tempSong.Source = strValue

												Case "Arranged"
													tempSong.Arranged = strValue

												Case "OverheadNumber"
													tempSong.OverheadNumber = CInt(strValue)

												Case "SourceNumber"
													tempSong.SourceNumber = CInt(strValue)

											End Select
										End If

									Next longMarkers

								End With
							Next

						Next

						' Process file into chords and words (words are everything outside of {}s)
						' Words will be lines minus {} marks
						strChords = Chords_ProcessFile(CType(lstItems.Items(intL), clsListItem).Value)
						strWords = ""

						tempSong.Chords = strChords

						' Process each line
						strChordLines = Regex.Split(strChords, Environment.NewLine)
						For longLine = 0 To strChordLines.Length - 1
							Dim strLine As String = strChordLines(longLine)

							' Process Chordpro chord markers
							If strLine.IndexOf("[") >= 0 Then
								' By now chords are in braces (see Chords_ProcessFile), so square
								' brackets here only wrap note text. The note is kept and moved
								' onto its own line.
								strLine = strLine.Replace("[", "").Replace("]", Environment.NewLine)
							End If

							' Process Chordpro embedded instructions
							If strLine.IndexOf("{") >= 0 Then
								' Get rid of anything in a {}
								While strLine.Contains("{") Or strLine.Contains("}")
									Dim intStart As Integer = strLine.IndexOf("{")
									Dim intEnd As Integer = strLine.IndexOf("}")

									If intEnd = -1 Then
										' No chord end marker is naughty, but let's accommodate it
										intEnd = strLine.Length - 1
									End If
									If intStart = -1 Or intStart > intEnd Then
										' No chord start marker (or only one after the end marker) is
										' naughty, but let's accommodate it
										intStart = 0
									End If

									' This cuts from "{" through "}", so "{G}Amazing {D}grace"
									' becomes "Amazing grace".
									strLine = strLine.Substring(0, intStart) & _
										strLine.Substring(intEnd + 1, strLine.Length - (intEnd + 1))
								End While

							End If

							strWords &= strLine & Environment.NewLine
						Next

						' Striping out any double+ spaces in the lyric
						While strWords.Contains("  ")
							strWords = strWords.Replace("  ", " ")
						End While

						tempSong.Words = strWords

						' A song with no title stops the whole batch, not just this file.
						If tempSong.Title = "" Then
							Abort = True
						End If

						If Not Abort Then
							' Set the group property
							If AddToGroup <> "" Then
								tempSong.Grouping.AddGroup(AddToGroup)
							End If

							If Not tempSong.SaveRecord() Then
								' Error saving song record - abort!
								Abort = True

							ElseIf AddBookmark Then
								' Add bookmark link
								gcBookmarks.AddSong(tempSong.SongID)

							End If
						End If

						longCount += 1

						Raise_ImportProgress(longCount)

					End If

					' Checked after every item, including unchecked ones, so the loop stops at the
					' first failure.
					If Abort Then
						Exit For
					End If

				Next
			Catch ex As Exception
				strMessage = ex.Message
				Abort = True

			End Try

			' Any abort (no title, a failed save or an exception) ends with TerminateTransaction
			' instead of EndTransaction.
			If Abort Then
				TerminateTransaction()

			Else
				EndTransaction()
			End If
		End If

		' Display error message if required
		If Abort And Not gblnSuppressMessages Then
			ImportErrorEmail("ChordPro", strLocation, strMessage)

		ElseIf Not Abort And Not gblnSuppressMessages Then
			' longCount counts only checked items. Zero or one item gives the singular "File".
			MessageBox.Show("File" & IIf(longCount > 1, "s", "").ToString & " imported successfully!", "Import ChordPro Songs", MessageBoxButtons.OK, MessageBoxIcon.Information)

		End If

		Raise_ImportComplete()

	End Sub
	''' <summary>
	''' The expected XML is an importDef root with destination children. Each has an optional flags
	''' attribute, a field child and a markers child holding text children. A rule with no text
	''' markers is still added but never matches.
	''' </summary>
	Private Sub LoadImportRules()
		Dim doc As New System.Xml.XmlDocument()
		doc.Load(System.IO.Path.Combine(Application.StartupPath, "ChordProRules.xml"))

		' Initialise collection to store definitions
		mcRules = New List(Of ChordProImportRule)

		' Loop thru all song nodes
		For Each xSong As System.Xml.XmlNode In doc.SelectNodes("/importDef")
			If xSong.HasChildNodes Then
				' Loop thru all field nodes
				For Each xFields As System.Xml.XmlNode In xSong.ChildNodes
					Select Case xFields.Name
						Case "destination"
							Dim rule As New ChordProImportRule
							' Process flags if available
							If xFields.Attributes("flags") IsNot Nothing AndAlso xFields.Attributes("flags").InnerText <> "" Then
								rule.Flags = xFields.Attributes("flags").InnerText.Trim()
							End If

							rule.Markers = New List(Of String)

							If xFields.HasChildNodes Then
								For Each xFieldNode As System.Xml.XmlNode In xFields.ChildNodes
									Select Case xFieldNode.Name
										Case "field"
											rule.Destination = xFieldNode.InnerText

										Case "markers"
											If xFieldNode.HasChildNodes Then
												For Each xMarker As System.Xml.XmlNode In xFieldNode.ChildNodes
													If xMarker.Name = "text" Then
														rule.Markers.Add(xMarker.InnerText.Trim())
													End If
												Next
											End If

									End Select
								Next
							End If

							mcRules.Add(rule)

					End Select
				Next

			End If
		Next

	End Sub
	Public Overrides Sub ListEntries(ByVal lstItems As CheckedListBox)
		'#######################################################################
		'#
		'# Routine: ListEntries
		'#
		'# Description: Lists details from the supplied files
		'# in the supplied checklistbox control
		'#
		Dim strFileName As String
		Dim strTitle As String
		Dim strSubTitle As String
		Dim longCount As Integer
		Dim srStream As StreamReader
		Dim strLine As String

		strLine = ""

		If mcRules Is Nothing Then LoadImportRules()
		If mcRules.Count = 0 Then
			Abort = True
		End If

		' Search selected folder for ChordPro files
		If Not Abort Then
			' Under GetFiles rules, the three-letter "*.pro" pattern also matches longer
			' extensions starting with "pro". "*.chopro" files are not matched twice.
			Dim aFileTypes() As String = New String() {"*.chopro", "*.pro"}
			For longFileType = 0 To aFileTypes.Length - 1
				For Each strFileName In Directory.GetFiles(mstrPath, aFileTypes(longFileType), SearchOption.TopDirectoryOnly)
					' For each file found, check whether it contains a song...

					' Open file
					srStream = New StreamReader(strFileName, TextEncoding)
					strLine = ""

					strTitle = ""
					strSubTitle = ""

					' Read the file line by line looking for the title and subtitle
					While srStream.EndOfStream = False
						strLine = srStream.ReadLine

						For Each rule In mcRules
							With CType(rule, ChordProImportRule)
								For longMarkers = 0 To .Markers.Count - 1
									' Flags "1" marks a title rule and "2" a subtitle rule. The
									' last matching line in the file wins.
									If .Flags = "1" AndAlso strLine.ToLower.StartsWith("{" & .Markers(longMarkers) & ":") Then
										' A title line with no "}" throws here; nothing in this
										' routine catches it.
										strTitle = strLine.Substring(strLine.IndexOf(":") + 1, strLine.IndexOf("}") - 1 - strLine.IndexOf(":"))
									End If

									If .Flags = "2" AndAlso strLine.ToLower.StartsWith("{" & .Markers(longMarkers) & ":") Then
										strSubTitle = strLine.Substring(strLine.IndexOf(":") + 1, strLine.IndexOf("}") - 1 - strLine.IndexOf(":"))
									End If
								Next
							End With
						Next

					End While

					' Add the entry if it has a title
					If strTitle <> "" Then
						' Entries are added already checked. The title is trimmed, but the
						' subtitle inside the parentheses is not.
						lstItems.Items.Add(New clsListItem(strTitle.Trim & IIf(strSubTitle.Trim <> "", " (" & strSubTitle & ")", "").ToString, strFileName), True)
					End If

					' Close file
					srStream.Close()
					srStream.Dispose()
					srStream = Nothing

					longCount += 1

					Raise_PreloadProgress(longCount)

					If Abort Then
						Exit For
					End If

				Next

				If Abort Then
					Exit For
				End If
			Next
		End If

		' Select the first item
		If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0

		Raise_PreloadComplete()

	End Sub
	Public Overrides Sub SelectSource(ByVal sender As Object, ByVal e As System.EventArgs)
		'#######################################################################
		'#
		'# Routine: SelectSource
		'#
		'# Description: Import routines for a configurable data file source.
		'# These will vary with each extraneous program.
		'#
		'# We will need to:
		'# (1) Display a dialogue box to select a file or folder
		'# (2) Display a form showing the files/songs to import
		'#
		Dim dlgFolder As New FolderBrowserDialog
		Dim strName As String
		Dim strLine As String
		Dim srStream As StreamReader
		Dim blnHaveSongs As Boolean

		Dim strInitialPath As String

		' Reset path variable
		mstrPath = ""

		strInitialPath = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)

		dlgFolder.RootFolder = Environment.SpecialFolder.MyComputer

		strInitialPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
		dlgFolder.SelectedPath = strInitialPath
		dlgFolder.ShowNewFolderButton = False
		dlgFolder.Description = "Select the folder where the ChordPro files are located."

		If dlgFolder.ShowDialog() = DialogResult.OK Then
			' Identify whether the folder contains any relevant source file types
			Dim aFileTypes() As String = New String() {"*.chopro", "*.pro"}
			blnHaveSongs = False
			For longPattern As Integer = 0 To aFileTypes.Length - 1
				Dim rgFileNames() As String = IO.Directory.GetFiles(dlgFolder.SelectedPath, aFileTypes(longPattern))

				If rgFileNames.Length = 0 Then
					' Nothing of this file type - try the next one
					Continue For
				End If

				' Loop thru all files here which meet the selected file criteria
				For Each strName In rgFileNames

					srStream = New StreamReader(strName, TextEncoding)

					' Check the structure of the file to detect if a song is in there
					Do
						strLine = srStream.ReadLine
						' This check is case-sensitive and looks anywhere on the line. One title
						' line in any single file is enough to accept the folder.
						If strLine IsNot Nothing AndAlso (strLine.Contains("{t:") Or strLine.Contains("{title:")) Then
							blnHaveSongs = True
						End If
					Loop Until srStream.EndOfStream Or blnHaveSongs

					srStream.Close()
					srStream.Dispose()
					srStream = Nothing

					If blnHaveSongs Then
						' Exit nested loop
						Exit For
					End If
				Next

				If blnHaveSongs Then
					' Exit nested loop
					Exit For
				End If

			Next

			If Not blnHaveSongs Then
				' No entries found in file - exit!
				MessageBox.Show("No ChordProd files (*.chopro or *.pro) were found in the selected folder", "No ChordPro files found.", MessageBoxButtons.OK, MessageBoxIcon.Warning)

			Else
				' Continue
				mstrPath = dlgFolder.SelectedPath

			End If
		End If

		dlgFolder.Dispose()
		dlgFolder = Nothing

		' mstrPath is cleared at the start, so cancelling the dialog or choosing a folder with no
		' titles never reuses an earlier path.
		If mstrPath <> "" Then
			Me.ImportControl()
		End If

	End Sub

	''' <summary>
	''' The folder is taken as given, without the title check done in SelectSource.
	''' </summary>
	Public Sub PassControl(ByVal pstrPath As String)
		mstrPath = pstrPath
		Me.ImportControl()
	End Sub
#End Region
#Region " Import Routines "
	Function Chords_ProcessFile(ByVal pstrFile As String) As String
		' Process file into chords and words (words are everything outside of {}s)
		' Words will be lines minus {} marks
		Chords_ProcessFile = ""

		' CRLF is replaced first so it becomes one marker rather than two. Lone CR and LF then get
		' the same marker, so every line ending splits alike.
		Dim strLines() As String = Regex.Split(File.ReadAllText(pstrFile, TextEncoding).Replace(Environment.NewLine, "~~~").Replace(vbCr, "~~~").Replace(vbLf, "~~~").Replace("~~~", Environment.NewLine), Environment.NewLine)
		Dim longLine As Integer

		Dim blnIsMetadata As Boolean
		Dim bolInChorus As Boolean
		Dim bolInTab As Boolean
		Dim strNote = ""

		For longLine = 0 To strLines.Length - 1

			blnIsMetadata = False

			' ignore comments
			If strLines(longLine).StartsWith("#") Then
				blnIsMetadata = True
			End If

			' ignore title
			If strLines(longLine).ToLower.StartsWith("{t:") Or strLines(longLine).ToLower.StartsWith("{title:") Then
				blnIsMetadata = True
			End If

			' ignore subtitle
			If strLines(longLine).ToLower.StartsWith("{st:") Or strLines(longLine).ToLower.StartsWith("{subtitle:") Then
				blnIsMetadata = True
			End If

			' ignore key
			If strLines(longLine).ToLower.StartsWith("{k:") Or strLines(longLine).ToLower.StartsWith("{key:") Then
				blnIsMetadata = True
			End If

			' ignore guitar comment
			If strLines(longLine).ToLower.StartsWith("{gc:") Or strLines(longLine).ToLower.StartsWith("{guitar_comment:") Then
				blnIsMetadata = True
			End If

			' ignore column break
			If strLines(longLine).ToLower.StartsWith("{colb") Or strLines(longLine).ToLower.StartsWith("{column_break") Then
				blnIsMetadata = True
			End If

			' ignore new physical page
			If strLines(longLine).ToLower.StartsWith("{npp") Or strLines(longLine).ToLower.StartsWith("{new_physical_page") Then
				blnIsMetadata = True
			End If

			' ignore new page
			If strLines(longLine).ToLower.StartsWith("{np") Or strLines(longLine).ToLower.StartsWith("{new_page") Then
				blnIsMetadata = True
			End If

			' ignore new song
			If strLines(longLine).ToLower.StartsWith("{ns") Or strLines(longLine).ToLower.StartsWith("{new_song") Then
				blnIsMetadata = True
			End If

			' ignore text font
			If strLines(longLine).ToLower.StartsWith("{textfont:") Then
				blnIsMetadata = True
			End If

			' ignore text size
			If strLines(longLine).ToLower.StartsWith("{textsize:") Then
				blnIsMetadata = True
			End If

			' ignore chord font
			If strLines(longLine).ToLower.StartsWith("{chordfont:") Then
				blnIsMetadata = True
			End If

			' ignore chord size
			If strLines(longLine).ToLower.StartsWith("{chordsize:") Then
				blnIsMetadata = True
			End If

			' ignore no grid
			If strLines(longLine).ToLower.StartsWith("{ng}") Or strLines(longLine).ToLower.StartsWith("{no_grid}") Then
				blnIsMetadata = True
			End If

			' ignore grid
			If strLines(longLine).ToLower.StartsWith("{g}") Or strLines(longLine).ToLower.StartsWith("{grid}") Then
				blnIsMetadata = True
			End If

			' ignore titles
			If strLines(longLine).ToLower.StartsWith("{titles:") Then
				blnIsMetadata = True
			End If

			' ignore columns layout
			If strLines(longLine).ToLower.StartsWith("{columns:") Or strLines(longLine).ToLower.StartsWith("{col:") Then
				blnIsMetadata = True
			End If

			' ignore pagetype
			If strLines(longLine).ToLower.StartsWith("{pagetype:") Then
				blnIsMetadata = True
			End If

			' ignore define
			If strLines(longLine).ToLower.StartsWith("{define") Then
				blnIsMetadata = True
			End If

			' ignore data
			If strLines(longLine).ToLower.StartsWith("{data") Then
				blnIsMetadata = True
			End If

			' ignore footer
			If strLines(longLine).ToLower.StartsWith("{f:") Or strLines(longLine).ToLower.StartsWith("{footer:") Then
				blnIsMetadata = True
			End If

			' Start of chorus
			If strLines(longLine).ToLower.StartsWith("{soc}") Or strLines(longLine).ToLower.StartsWith("{start_of_chorus}") Then
				bolInChorus = True
				' The chorus lines are kept under the Chorus lyric section heading.
				Chords_ProcessFile &= "Chorus" & Environment.NewLine
				blnIsMetadata = True
			End If

			' End of chorus
			If strLines(longLine).ToLower.StartsWith("{eoc}") Or strLines(longLine).ToLower.StartsWith("{end_of_chorus}") Then
				bolInChorus = False
				' The end marker is flagged as metadata so the "{eoc}" line itself is not written
				' out.
				blnIsMetadata = True
			End If

			' Start of tab
			If strLines(longLine).ToLower.StartsWith("{sot}") Or strLines(longLine).ToLower.StartsWith("{start_of_tab}") Then
				bolInTab = True
			End If

			' End of tab
			If strLines(longLine).ToLower.StartsWith("{eot}") Or strLines(longLine).ToLower.StartsWith("{end_of_tab}") Then
				bolInTab = False
				blnIsMetadata = True
			End If

			' Any comment lines or pre-amble stuff should go to the notes tab
			If (strLines(longLine).ToLower.StartsWith("{c:") Or strLines(longLine).ToLower.StartsWith("{comment:") Or strLines(longLine).ToLower.StartsWith("{ci:") Or strLines(longLine).ToLower.StartsWith("{comment_italic:")) And Not bolInChorus And Not bolInTab Then
				Dim intEnd As Integer = strLines(longLine).IndexOf("}")

				If intEnd = -1 Then
					' No comment end marker is naughty, but let's accommodate it
					intEnd = strLines(longLine).Length - 1
				End If

				' For "{c: Repeat x2}" the colon is at 2 and intEnd is 13, so 10 characters are
				' taken from 3 and trimmed to "Repeat x2". Only the latest comment is held, so a
				' second comment before output replaces the first.
				strNote = strLines(longLine).Substring(strLines(longLine).IndexOf(":") + 1, intEnd - (strLines(longLine).IndexOf(":") + 1)).Trim
				blnIsMetadata = True
			End If

			' A pending note followed by a blank line is written in parentheses on its own line
			' instead. The blank line itself still falls through to the output below.
			If strLines(longLine).Trim = "" And strNote <> "" Then
				Chords_ProcessFile &= "(" & strNote & ")" & Environment.NewLine
				strNote = ""

			End If

			' Not field-specific
			' No field marker - we have chords/words and/or notes information
			If Not blnIsMetadata And Not bolInTab Then
				If strNote <> "" Then
					' A pending note followed by a content line is prefixed in square brackets on
					' that line. ImportData later turns "[note]" into the note text followed by a
					' line break in the words.
					Chords_ProcessFile &= "[" & strNote & "]"
					strNote = ""
				End If

				Dim strTemp As String = strLines(longLine)

				' parentheses used for chord change markers (e.g. 2x, Key change)
				strTemp = strTemp.Replace("[", "{")
				strTemp = strTemp.Replace("]", "}")
				' Adjacent chords are merged into one brace group, so "[G][D]" becomes "{G D}".
				' Square brackets are then left free to mark notes at 666.
				strTemp = strTemp.Replace("}{", " ")

				' Chord/words
				Chords_ProcessFile &= strTemp & Environment.NewLine
			End If
		Next

		' replace tabs with spaces, which makes for better alignment
		' in case of song with tabs (not that uncommon)

		Chords_ProcessFile = Chords_ProcessFile.Replace(vbTab, "    ")

	End Function
#End Region
#Region "Private classes and Enums"
	''' <summary>
	''' Destination must equal one of the Select Case names in ImportData exactly, or the rule has
	''' no effect. Markers is set to a new list in LoadImportRules before any rule is used.
	''' </summary>
	Private Class ChordProImportRule
		Public Flags As String = ""
		Public Destination As String = ""
		Public Markers As List(Of String)
	End Class
#End Region
	''' <summary>
	''' This stays Nothing until first use. Once set, later edits to ChordProRules.xml are not read
	''' by this instance.
	''' </summary>
	Private mcRules As List(Of ChordProImportRule) = Nothing
End Class
