' Keeps a list of Bible translations, each stored as a SQLite .db file in gstrUserDataPath, builds
' such files from imported text or XML files, and turns free-text references such as "John
' 3:16-18, 20" into SQL selections or verse text. GetBibleList scans the folder into marBibles,
' and the lookup members search that list by Abbreviation or by Description, while
' mstrCurrentBible holds the chosen abbreviation. ProcessReference parses a reference into one SQL
' statement per part and either returns the statements or passes them to GetVerses, which runs
' them against the file of the chosen abbreviation. ExtractReferences normalises a reference list
' and keeps only the parts for which ProcessReference finds verse text, and the Compare functions
' splice SQL statements together to test whether two references overlap. Members that need book
' names or IDs call CheckForBibleClass first so that mcBible exists, and members that need the
' Bible list call GetBibleList once through the mblnInit flag.
Option Compare Text
Option Explicit On

Imports System.IO
Imports System.Text
Imports System.Data
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.Reflection
Imports System.Windows.Forms
Imports LANBEZA.modGeneral
Imports System.Data.SQLite
Imports System.Text.RegularExpressions

''' <summary>
''' All state below is module-level and shared by the whole application: there is one Bible list,
''' one current Bible and one error flag, so a call made from one form changes what every other
''' caller sees.
''' </summary>
Module modBible
    'bible module holds the variables and functions for the user to
    'create, import and display bibles

    Public Class BibleDefinition
        ''' <summary>
        ''' Full path as returned by Directory.GetFiles; GetVerses opens this file when the
        ''' Abbreviation matches.
        ''' </summary>
        Public Filename As String
        ''' <summary>
        ''' Built by GetBibleList as the stored description followed by the abbreviation in
        ''' brackets, for example "English Text (ET)", and this combined text is what the combo box
        ''' shows and what the description lookups compare against.
        ''' </summary>
        Public Description As String
        ''' <summary>
        ''' Key used by mstrCurrentBible and GetVerses to pick a file; with Option Compare Text the
        ''' = comparisons against it ignore case.
        ''' </summary>
        Public Abbreviation As String
    End Class

    ''' <summary>
    ''' Stays Nothing until GetBibleList or the Bibles setter runs. SetCurrentBibleIndex,
    ''' BibleDescription, BibleAbbreviation and CurrentBibleDescription read it without loading it
    ''' first, so a caller must load the list before using them. Its order is the order of the files
    ''' from Directory.GetFiles that gave a usable Details row, which is also the item order
    ''' PopulateBibleList puts into a combo box.
    ''' </summary>
    Private marBibles As List(Of BibleDefinition)
    ''' <summary>
    ''' Set True at the end of GetBibleList and never cleared here, so the lazy loads in
    ''' PopulateBibleList, GetVerses and BibleSelection scan the folder only once; the import
    ''' routines call GetBibleList directly to refresh it.
    ''' </summary>
    Private mblnInit As Boolean
    ''' <summary>
    ''' Holds an abbreviation, not a description; GetVerses falls back to it when it is given no
    ''' Bible.
    ''' </summary>
    Private mstrCurrentBible As String 'holds current bible set
    ''' <summary>
    ''' True only when at least one file gave a Details row with a non-empty abbreviation;
    ''' ProcessReference chooses a Bible to search only when this is set.
    ''' </summary>
    Private mblnBiblesPresent As Boolean
    ''' <summary>
    ''' Cleared at the start of every ExtractReferences call and set when any part of that reference
    ''' list is dropped, so it reports on the last call only.
    ''' </summary>
    Private mblnErrors As Boolean '11/10/2010 holds whether errors were found in a reference
    ''' <summary>
    ''' Created once by CheckForBibleClass; it supplies BookID, BookName, TotalBooks and
    ''' GetBookChapterVerses to the parser and importers.
    ''' </summary>
    Private mcBible As clsBible

    Public ReadOnly Property BibleStructure As clsBible
        Get
            ' Returns Nothing until CheckForBibleClass has run at least once.
            BibleStructure = mcBible
        End Get
    End Property

    ''' <summary>
    ''' The index follows marBibles order, which matches the combo box filled by PopulateBibleList;
    ''' an index outside the list makes List.Item throw ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub SetCurrentBibleIndex(ByVal piIndex As Integer)
        'ID 361: OHD needed to be able to display Bible verse
        mstrCurrentBible = marBibles.Item(piIndex).Abbreviation
    End Sub

    ''' <summary>
    ''' Returns the combined "description (abbreviation)" text, indexed the same way as
    ''' SetCurrentBibleIndex.
    ''' </summary>
    Public Function BibleDescription(ByVal piIndex As Integer) As String
        'ID 361: OHD needed to be able to display Bible verse
        BibleDescription = marBibles.Item(piIndex).Description
    End Function


    Public ReadOnly Property ReferenceErrors As Boolean
        Get
            ' Reflects only the most recent ExtractReferences call.
            ReferenceErrors = mblnErrors
        End Get
    End Property

    Public Property Bibles As List(Of BibleDefinition)
        Get
            ' Returns the live list, so changes a caller makes to it change the module's list.
            Bibles = marBibles
        End Get
        Set(value As List(Of BibleDefinition))
            ' A list assigned here before the first load is cleared and refilled in place by the
            ' next GetBibleList, because mblnInit is still False.
            marBibles = value
        End Set
    End Property

    Public Property BiblesPresent As Boolean
        Get
            BiblesPresent = mblnBiblesPresent
        End Get
        Set(value As Boolean)
            mblnBiblesPresent = value
        End Set
    End Property


    Public Property CurrentBible As String
        Get
            ' The abbreviation last chosen; it may name no loaded Bible, in which case GetVerses
            ' finds no file and returns "".
            CurrentBible = mstrCurrentBible
        End Get
        Set(value As String)
            ' No check is made that the value matches a loaded Bible.
            mstrCurrentBible = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds marBibles from every top-level .db file in gstrUserDataPath, upgrading an older
    ''' Details table that lacks DBVersion before reading the first Details row of each file.
    ''' </summary>
    Public Sub GetBibleList()
        'ID 616: Need to be able to allow for multiple Bibles as choices for OHD book verses
        'this function populates marBibles with the abbreviations and descriptions
        'of all the bibles present in the userdatapath
        Dim arBibleFiles() As String
        Dim strFile As String
        Dim scConn As SQLiteConnection
        Dim scComm As SQLiteCommand
        Dim scRead As SQLiteDataReader
        Dim rItem As BibleDefinition

        ' Every .db file is tried; one that cannot be opened, or has no readable Details row, is
        ' skipped by the Nothing check and the Catch below rather than stopping the scan.
        arBibleFiles = Directory.GetFiles(gstrUserDataPath, "*.db", SearchOption.TopDirectoryOnly)

        ' The existing list object is cleared rather than replaced, so a reference obtained
        ' earlier through the Bibles property keeps pointing at the current list.
        If marBibles Is Nothing Then
            marBibles = New List(Of BibleDefinition)()
        Else
            marBibles.Clear()
        End If

        ' Reset before the scan so that an empty folder, or a folder of unreadable files, leaves
        ' it False.
        mblnBiblesPresent = False
        ' force garbage collection to clean up objects on Linux bug
        System.GC.Collect()

        For Each strFile In arBibleFiles

            ' OpenBible returns Nothing when the open fails, and that file is skipped.
            scConn = OpenBible(strFile)
            If scConn IsNot Nothing Then
                'check that the Details table has the DBVersion field
                If DoesFieldExist(scConn, "Details", "DBVersion") = False Then
                    'the structure of this database needs to be modified by
                    'renaming the Details table, creating a new one and
                    'copying the data across
                    Try
                        ' The four statements run in order: rename, create the new layout, copy
                        ' with DBVersion 1, drop the backup. If any one throws, the later ones are
                        ' skipped without a message and the read below runs against whatever
                        ' Details table then exists.
                        scComm = New SQLiteCommand("ALTER TABLE Details RENAME TO Details_Bak;", scConn)
                        scComm.ExecuteNonQuery()

                        scComm = New SQLiteCommand("CREATE TABLE Details ([Description] VARCHAR(255), Abbreviation VARCHAR(10), DBVersion INTEGER);", scConn)
                        scComm.ExecuteNonQuery()

                        ' Every copied row gets DBVersion 1, since the old layout had no version
                        ' column to copy from.
                        scComm = New SQLiteCommand("INSERT INTO Details ([Description], Abbreviation, DBVersion) select [Description], Abbreviation, 1 from Details_Bak;", scConn)
                        scComm.ExecuteNonQuery()

                        scComm = New SQLiteCommand("DROP TABLE Details_Bak;", scConn)
                        scComm.ExecuteNonQuery()
                    Catch
                    End Try
                End If

                ' Only the first row read below is used, so each file contributes at most one
                ' Bible.
                scComm = New SQLiteCommand("select Abbreviation, Description from Details", scConn)
                ' OpenBible has already opened the connection, so this only reopens it if the
                ' upgrade left it closed.
                If scConn.State <> ConnectionState.Open Then
                    scConn.Open()
                End If

                Try
                    scRead = scComm.ExecuteReader()
                    ' Column 0 is Abbreviation; a first row with an empty abbreviation adds
                    ' nothing for this file.
                    If scRead.Read() = True AndAlso Not String.IsNullOrEmpty(scRead.GetString(0)) Then
                        rItem = New BibleDefinition()
                        rItem.Filename = strFile
                        ' For a stored description "English Text" and abbreviation "ET" this gives
                        ' "English Text (ET)".
                        rItem.Description = scRead("Description").ToString() & " (" & scRead("Abbreviation").ToString() & ")"
                        rItem.Abbreviation = scRead("Abbreviation").ToString()

                        marBibles.Add(rItem)
                        ' One usable file is enough to mark Bibles as present.
                        mblnBiblesPresent = True
                    End If
                    scRead.Close()
                Catch
                End Try

                ' The connection is closed before the next file, so no file stays open after the
                ' scan.
                scComm.Dispose()
                scConn.Close()
            End If
        Next

        scConn = Nothing
        scComm = Nothing
        scRead = Nothing

        ' Set even when no Bible was found, so the lazy callers do not rescan the folder on every
        ' call.
        mblnInit = True
    End Sub

    ''' <summary>
    ''' Items are added in marBibles order, so a combo box SelectedIndex can be passed straight to
    ''' SetCurrentBibleIndex, BibleDescription or BibleAbbreviation(Integer).
    ''' </summary>
    Public Sub PopulateBibleList(ByVal pctlObj As ComboBox)
        'pass this function a combobox to be populated with the
        'bible descriptions
        If mblnInit = False Then GetBibleList()

        ' Any existing items are removed first, so repeated calls do not duplicate entries.
        pctlObj.Items.Clear()
        For Each rItem As BibleDefinition In marBibles
            pctlObj.Items.Add(rItem.Description)
        Next
    End Sub

    ''' <summary>
    ''' Maps between the current abbreviation and its combined description; both accessors loop over
    ''' marBibles without loading it, so the list must already be loaded.
    ''' </summary>
    Public Property CurrentBibleDescription As String
        Get
            Dim strCurrentAbbreviation As String = CurrentBible
            Dim rItem As BibleDefinition
            Dim strDescription As String = ""

            ' The first match wins; with Option Compare Text the match ignores case. No match
            ' leaves the result as "".
            For Each rItem In marBibles
                If rItem.Abbreviation = strCurrentAbbreviation Then
                    strDescription = rItem.Description
                    Exit For
                End If
            Next

            Return strDescription
        End Get
        Set(value As String)
            Dim rItem As BibleDefinition

            ' An unmatched description leaves the current Bible unchanged rather than clearing it.
            For Each rItem In marBibles
                If rItem.Description = value Then
                    mstrCurrentBible = rItem.Abbreviation
                    Exit For
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Same lookup as BibleSelection but without the lazy load, so it returns "" when the list has
    ''' not been loaded or nothing matches.
    ''' </summary>
    Public Function BibleAbbreviation(ByVal pstrDescription As String) As String
        'ID 821: OHD needed to allow for persistent bible choice
        Dim rItem As BibleDefinition
        Dim strAbbreviation As String = ""

        For Each rItem In marBibles
            If rItem.Description = pstrDescription Then
                strAbbreviation = rItem.Abbreviation
                Exit For
            End If
        Next

        Return strAbbreviation
    End Function

    Public Function BibleAbbreviation(ByVal piIndex As Integer) As String
        Dim strAbbr As String

        ' Index follows marBibles order; an index outside the list throws.
        strAbbr = marBibles.Item(piIndex).Abbreviation
        Return strAbbr

    End Function

    ''' <summary>
    ''' Splits a reference into parts and builds one SQL statement per part against the Bible table.
    ''' With pblnReturnVerse the statements go to GetVerses and the verse text is joined; otherwise
    ''' each statement is returned on its own line with a "**" marker before its ORDER BY. pstrBible
    ''' overrides the current Bible, pblnIncludeRef prefixes each verse with its reference,
    ''' pblnNoRTF returns plain text, and pblnReturnSQL only stops the RTF wrapper being added.
    ''' </summary>
    Public Function ProcessReference(ByVal pstrRef As String, ByVal pblnReturnVerse As Boolean, ByVal pblnReturnSQL As Boolean, ByVal pstrBible As String, ByVal pblnIncludeRef As Boolean, ByVal pblnNoRTF As Boolean) As String
        'ID 850: needed one function to allow flexibility as either returning verse or SQL
        'ID 616: Needed to allow for different Bible translations to be used in OHD
        'ID 362: Needed to include functionality to show Bible reference on OHD
        If pstrRef Is Nothing Then
            ' A Nothing reference returns the invalid line at once, in plain or RTF form, without
            ' the RTF header.
            If pblnNoRTF = True Then
                ProcessReference = "Invalid Bible reference encountered"
            Else
                ProcessReference = "{\cf10\b Invalid Bible reference encountered\b0}\par"
            End If
            Exit Function
        End If
        Dim iRefIndex As Integer
        Dim arReferences() As String
        Dim i As Integer
        Dim j As Integer
        Dim blnBookStarted As Boolean
        ' Declared outside the loop so that the book of one part carries into the next: in "John
        ' 3; 16:2" the second part has no book of its own and reuses "John".
        Dim strBook As String = ""
        Dim strSQL As String = ""
        Dim strPartial As String
        Dim iFrom As Integer
        Dim iTo As Integer
        Dim strVerseSelection As String = ""
        Dim strVerse As String = ""
        Dim strBiblePrefix As String = ""
        Dim strChapter As String
        Dim arVerseSelectData() As String
        Dim k As Integer 'generic counter
        Dim blnFromFoundInRange As Boolean
        Dim strFromRef As String
        Dim strStart As String
        Dim blnNumbersValid As Boolean

        'ID 850: either SQL or verse results are returned
        'First remove any full stops and change ampersands to semi-colons
        pstrRef = pstrRef.Replace(".", "")
        ' Ampersands become part separators, so "John 3:16 & 4:2" is handled as two parts.
        pstrRef = pstrRef.Replace("&", ";")
        'remove commas and semi-colons from the end of the reference, as these lead to exceptions
        Do While pstrRef.Trim.EndsWith(",")
            ' The trimmed text is tested but the last raw character is removed, so trailing spaces
            ' are peeled one per pass until the comma itself goes.
            pstrRef = pstrRef.Substring(0, pstrRef.Length - 1)
        Loop
        Do While pstrRef.Trim.EndsWith(";")
            ' Trailing semicolons would otherwise leave an empty last part after the split.
            pstrRef = pstrRef.Substring(0, pstrRef.Length - 1)
        Loop

        'split multiple references up by doing a search for
        'commas and converting these to semicolons if the reference
        'before it is not purely numeric (for book references only)
        'AND make sure we don't catch references that have
        'chapter:verse references
        iRefIndex = 0
        ' Each comma followed by something other than a digit is a separator between parts; a
        ' comma before a digit lists verses. "Gen 1:1, Exodus 2" becomes "Gen 1:1; Exodus 2",
        ' while "John 3:16, 18" keeps its comma.
        Do
            ' The search starts one past the last hit, so a comma at index 0 is never looked at.
            iRefIndex = pstrRef.IndexOf(",", iRefIndex + 1)
            If iRefIndex >= 0 Then
                i = iRefIndex + 1
                ' Spaces after the comma are skipped to reach the first real character; the inner
                ' check stops i at the last character when nothing else follows.
                While pstrRef.Substring(i, 1) = " "
                    i += 1
                    If i > pstrRef.Length - 1 Then
                        i -= 1
                        Exit While
                    End If
                End While
                ' String.Contains is an ordinal test against the digit list, so only ASCII digits
                ' keep a comma.
                If "1234567890".Contains(pstrRef.Substring(i, 1)) = False Then
                    ' The comma is swapped for one semicolon, so the string length and iRefIndex
                    ' stay valid for the next search.
                    pstrRef = pstrRef.Substring(0, iRefIndex) & ";" & pstrRef.Substring(iRefIndex + 1)
                End If
            End If
        Loop Until iRefIndex = -1
        ' Empty parts from the split are skipped by the check inside the loop.
        arReferences = pstrRef.Split(New Char() {";"})

        ' The chosen abbreviation is passed to GetVerses as the Bible to search; pstrBible, when
        ' given, wins over the current Bible.
        If mblnBiblesPresent = True Then
            '16/11/2013 OHD Enhancement (ID 360)
            strBiblePrefix = mstrCurrentBible
            If pstrBible <> "" Then strBiblePrefix = pstrBible
        End If

        ' mcBible must exist before BookID is called in the loop.
        CheckForBibleClass()

        'for each reference, process the start bit to return the book name
        For i = 0 To arReferences.Length - 1
            arReferences(i) = arReferences(i).Trim()
            ' Blank parts, such as those between two adjacent separators, produce nothing.
            If arReferences(i) <> "" Then

                ' j becomes the position of the first character after index 0 that ValInt scores
                ' above zero, so a leading digit as in "1 John" is not taken as the start of the
                ' chapter. For "John 3:16" the loop stops at j = 5 and the numeric part starts at
                ' index 4.
                blnBookStarted = False
                For j = 0 To arReferences(i).Length - 1
                    If ValInt(arReferences(i).Substring(j, 1)) > 0 And j <> 0 Then
                        blnBookStarted = True
                        Exit For
                    End If
                Next

                ' When no digit follows the first character, the whole part is a book name;
                ' setting j to its length plus one makes the numeric part below empty, so the
                ' whole book is selected.
                If blnBookStarted = False And ContainsNumbers(arReferences(i).Substring(1)) = False Then
                    'check whether just the book has been set
                    strBook = arReferences(i) & " "
                    j = strBook.Length
                    ' This book-only path also applies to "1 John" on its own, since the first
                    ' character is left out of the number test.
                    blnBookStarted = True
                End If

                'only look for verses if in leading position
                If blnBookStarted = False And ValInt(arReferences(i)) > 0 And strBook <> "" Then
                    'verse only specified
                    j = 1
                    ' A part that begins with a number and has no book, after an earlier part set
                    ' one, is taken entirely as numbers for that earlier book.
                    blnBookStarted = True
                End If


                'do the standard treatment
                If mcBible.BookID(LeftStr(arReferences(i), j - 1).Trim()) = 0 Then
                    'could be a typo or incorrect first letter
                    'checking that the first letter is not a number
                    'sideways engineering the question in case we add more
                    'languages in the future
                    If "ABCDEFGHIJKLMNOPQRSTUVWXYZ".Contains(arReferences(i).Trim().Substring(0, 1).ToUpper()) Then
                        'ID 850: only return RTF if we intend to return RTF
                        If pblnReturnVerse = True Then
                            ' An unknown name starting with a letter makes the part invalid; in
                            ' verse mode the red invalid line is added, in SQL mode nothing is
                            ' emitted for it. Only the 26 unaccented capital letters are checked,
                            ' so any other first character falls to the branch below.
                            strVerse = strVerse & "{\cf10\b Invalid Bible reference encountered\b0}\par"
                        End If
                        ' Cleared so that the skip is explicit before moving to the next part.
                        blnBookStarted = False
                        Continue For
                    Else
                        ' A part that starts with a digit and no known book continues the book
                        ' remembered from an earlier part, with j = 1 making the whole part its
                        ' chapter and verse selection.
                        j = 1
                    End If
                Else
                    ' A recognised book becomes the remembered book for any later parts that give
                    ' only numbers.
                    strBook = LeftStr(arReferences(i), j - 1).Trim()
                    blnBookStarted = True
                End If

                ' It is False here only when none of the detection steps above fired and the
                ' lookup fell to the digit branch; such a part produces no output.
                If blnBookStarted = True Then
                    ' Each part builds its own clause from scratch.
                    strSQL = ""
                    blnNumbersValid = True
                    ' All spaces are removed, so "3 : 16 - 18" becomes "3:16-18".
                    strPartial = arReferences(i).Substring(j - 1).Trim().Replace(" ", "")
                    blnFromFoundInRange = Not strPartial.Contains(":") And Not strPartial.Contains("-") And strBook = arReferences(i)

                    ' A bare chapter: "John 3" gives "Chapter=3", while "John 3a" fails
                    ' IsWholeNumber and marks the part invalid. A book-only part has strBook equal
                    ' to the part and gets no clause at all.
                    If strPartial.Contains(":") = False And strPartial.Contains("-") = False And strBook <> arReferences(i) Then
                        If IsWholeNumber(strPartial) Then
                            strSQL = "Chapter=" & strPartial
                        Else
                            blnNumbersValid = False
                        End If
                    End If

                    ' A chapter range: "John 3-5" gives "Chapter>=3 and Chapter<=5". These values
                    ' go through ValInt rather than IsWholeNumber, so only the numbers ValInt
                    ' returns reach the SQL.
                    If strPartial.Contains(":") = False And strPartial.Contains("-") = True Then
                        iFrom = ValInt(strPartial.Split(New Char() {"-"})(0))
                        iTo = ValInt(strPartial.Split(New Char() {"-"})(1))
                        strSQL = "Chapter>=" & iFrom.ToString() & " and Chapter<=" & iTo.ToString()
                    End If

                    ' Set when a token of the form "-4:" names the end chapter of a range that
                    ' crosses chapters.
                    Dim blnToFound As Boolean = False
                    If strPartial.Contains(":") = True Then
                        ' Markers are inserted so that the split keeps each separator on the token
                        ' it belongs to. "3:16-18,20" becomes "3:@16-@-18@,20" and splits into
                        ' "3:", "16-", "-18" and ",20", which give the chapter, the range start,
                        ' the range end and a single verse.
                        arVerseSelectData = strPartial.Replace(",", "@,").Replace("-", "-@-").Replace(":", ":@").Replace(" ", "").Split("@".ToCharArray())
                        strChapter = ""
                        strFromRef = ""
                        strStart = ""

                        For k = 0 To arVerseSelectData.Length - 1
                            ' A token ending in a colon sets the chapter; a leading comma, as in
                            ' ",4:" from "3:16,4:2", is removed so the later tests do not treat it
                            ' as a listed verse.
                            If arVerseSelectData(k).EndsWith(":") And Not arVerseSelectData(k).StartsWith("-") Then
                                strChapter = arVerseSelectData(k).Replace(":", "").Replace(",", "")
                                If arVerseSelectData(k).StartsWith(",") Then arVerseSelectData(k) = arVerseSelectData(k).Replace(",", "").Trim()
                            End If

                            ' A token like "-4:" starts the end of a range that crosses chapters;
                            ' strStart holds that end chapter until the verse after it arrives.
                            If arVerseSelectData(k).EndsWith(":") And arVerseSelectData(k).StartsWith("-") Then
                                blnToFound = True
                                strStart = arVerseSelectData(k).Replace(":", "").Replace("-", "")
                            End If

                            ' And and Or here do not short-circuit, so Substring runs on every
                            ' token and each token has to be at least one character long. An empty
                            ' token, left by a colon with no verse after it as in John 3:, makes
                            ' the reference invalid.
                            If arVerseSelectData(k) = "" Then blnNumbersValid = False : Exit For
                            ' And binds tighter than Or, so a single verse is either a comma-led
                            ' token that does not end in a dash or a token with a digit at both
                            ' ends. "16" after "3:" and ",20" qualify; "16-" does not, because it
                            ' is a range start. While blnToFound is set the next verse belongs to
                            ' the cross-chapter range below instead.
                            If strChapter.Trim() <> "" _
                    And blnToFound = False _
                    And (arVerseSelectData(k).StartsWith(",") And Not arVerseSelectData(k).EndsWith("-") _
                        Or IsNumeric(arVerseSelectData(k).Substring(0, 1)) And IsNumeric(arVerseSelectData(k).Substring(arVerseSelectData(k).Length - 1, 1))) Then
                                ' Only pure digit strings are concatenated into the SQL; anything
                                ' else marks the whole part invalid. Clauses are joined with " or
                                ' ", so "3:16,20" gives "(Chapter = 3 and Verse = 16) or (Chapter
                                ' = 3 and Verse = 20)".
                                If IsWholeNumber(strChapter) AndAlso IsWholeNumber(arVerseSelectData(k).Replace(",", "")) Then
                                    strSQL = strSQL & IIf(strSQL = "", "", " or ").ToString() & "(Chapter = " & strChapter & " and Verse = " & arVerseSelectData(k).Replace(",", "") & ")"
                                Else
                                    blnNumbersValid = False
                                End If
                            End If

                            ' A range across chapters, for example "3:16-4:2" with tokens "3:",
                            ' "16-", "-4:" and "2", is matched by RowID between the row of 3:16
                            ' and the row of 4:2. This depends on rows being stored in reading
                            ' order, which the skeleton insert in the import routines provides.
                            If strChapter.Trim() <> "" _
                    And strStart <> "" _
                    And blnToFound = True _
                    And IsNumeric(arVerseSelectData(k).Substring(0, 1)) And IsNumeric(arVerseSelectData(k).Substring(arVerseSelectData(k).Length - 1, 1)) Then
                                ' strFromRef must hold the start verse, so "3:-4:2" with no start
                                ' verse is invalid.
                                If IsWholeNumber(strChapter) AndAlso IsWholeNumber(strFromRef) AndAlso IsWholeNumber(strStart) AndAlso IsWholeNumber(arVerseSelectData(k)) Then
                                    ' If either end verse does not exist its subquery gives NULL,
                                    ' and the comparison then matches no rows for this clause.
                                    strSQL = strSQL & IIf(strSQL = "", "", " or ").ToString() & "(RowID>=(select RowID from Bible where [Book]=" & mcBible.BookID(strBook).ToString() & " and Chapter=" & strChapter & " and Verse=" & strFromRef & ") and "
                                    strSQL = strSQL & "RowID<=(select RowID from Bible where [Book]=" & mcBible.BookID(strBook).ToString() & " and Chapter=" & strStart & " and Verse=" & arVerseSelectData(k) & "))"
                                Else
                                    blnNumbersValid = False
                                End If
                                ' After the range the end chapter becomes current, so in
                                ' "3:16-4:2,5" the ",5" means chapter 4 verse 5.
                                blnToFound = False
                                strChapter = strStart
                            End If
                            ' The range start is stored here for the "-" token that follows; the
                            ' single-verse test above has already skipped this token because its
                            ' last character is a dash.
                            If arVerseSelectData(k).EndsWith("-") Then
                                strFromRef = arVerseSelectData(k).Replace("-", "").Replace(",", "")
                            End If

                            ' Closes a range inside one chapter: "3:16-18" gives "(Chapter = 3 and
                            ' Verse >= 16 and Verse <= 18)". A "-18" with no start verse before it
                            ' adds no clause and is not flagged.
                            If arVerseSelectData(k).StartsWith("-") And Not arVerseSelectData(k).EndsWith(":") Then
                                If strChapter.Trim() <> "" And strFromRef <> "" Then
                                    If IsWholeNumber(strChapter) AndAlso IsWholeNumber(strFromRef) AndAlso IsWholeNumber(arVerseSelectData(k).Replace("-", "").Replace(",", "")) Then
                                        strSQL = strSQL & IIf(strSQL = "", "", " or ").ToString() & "(Chapter = " & strChapter & " and Verse >= " & strFromRef & " and Verse <= " & arVerseSelectData(k).Replace("-", "").Replace(",", "") & ")"
                                    Else
                                        blnNumbersValid = False
                                    End If
                                End If
                            End If
                        Next k
                    End If

                    ' Any bad number discards the whole part, not just the faulty token, so no
                    ' partial selection is returned for it.
                    If blnNumbersValid = False Then
                        If pblnReturnVerse = True Then
                            strVerse = strVerse & "{\cf10\b Invalid Bible reference encountered\b0}\par"
                        End If
                        Continue For
                    End If

                    ' The book is looked up again and the clauses are wrapped. "John 3:16" gives
                    ' "select * from Bible where [Book]=<id> and ((Chapter = 3 and Verse = 16)) **
                    ' order by [Book], Chapter, Verse". The "**" is where the Compare functions
                    ' splice in their extra condition.
                    If mcBible.BookID(strBook) <> 0 Then
                        strSQL = "select * from Bible where [Book]=" & mcBible.BookID(strBook).ToString() & IIf(strSQL = "", "", " and (" & strSQL & ")").ToString() & " ** order by [Book], Chapter, Verse"
                        If pblnReturnVerse = True Then
                            ' The marker is removed before the query runs; strBiblePrefix decides
                            ' which Bible file is searched.
                            strVerse = strVerse & GetVerses(strSQL.Replace("**", ""), True, strBiblePrefix, pblnIncludeRef, pblnNoRTF)
                        Else
                            ' In SQL mode the "**" marker is kept and each part's statement ends
                            ' with a newline, which the Compare functions split on.
                            strVerse += strSQL & Environment.NewLine
                        End If
                    End If
                End If

                'Next bit
            End If
        Next i

        'if we have resulted in a length of RTF text, then add the header and footer back again
        If pblnReturnVerse = True And pblnReturnSQL = False And pblnNoRTF = False Then
            ' The joined verse fragments, including any invalid lines, are wrapped into one RTF
            ' document using the colour table from RTFHeader.
            strVerse = "{" & RTFHeader() & strVerse & "}"
        End If

        ' In SQL mode this is "" when no part was valid.
        ProcessReference = strVerse
    End Function

    ''' <summary>
    ''' Returns each part of a reference list rewritten as book name plus chapter and verse text,
    ''' keeping only the parts for which ProcessReference finds verse text. Dropped parts set
    ''' mblnErrors, the survivors are packed to the front, and the array is cut before the first
    ''' blank.
    ''' </summary>
    Public Function ExtractReferences(ByVal pstrRef As String) As String()
        Dim i As Integer
        Dim j As Integer
        Dim blnBookStarted As Boolean
        Dim strBook As String = ""
        Dim strPartial As String
        Dim strReference As String
        Dim iFrom As Integer
        Dim iTo As Integer
        Dim strChapter As String
        Dim strVerses As String
        Dim strVerse As String = ""
        Dim iEmpty As Integer
        Dim strResult As String
        Dim iRefIndex As Integer
        Dim strPartialRef() As String
        Dim arReferences() As String
        Dim arVerseSelect() As String = Nothing

        'deal with a blank reference
        mblnErrors = False
        ' A blank reference returns Nothing rather than an empty array; a Nothing reference would
        ' throw on Trim.
        If pstrRef.Trim() = "" Then
            ExtractReferences = arVerseSelect
            Exit Function
        End If

        'change ampersands to semi colons
        pstrRef = pstrRef.Replace("&", ";")

        'split multiple references up by doing a search for
        'commas and converting these to semicolons if the reference
        'before it is not purely numeric (for book references only)
        'AND make sure we don't catch references that have
        'chapter:verse references
        iRefIndex = 0
        ' Same comma-to-semicolon pass as in ProcessReference, except that the bounds checks let a
        ' comma at the very end stay a comma. Full stops are not removed here and trailing
        ' separators are not stripped.
        Do
            iRefIndex = pstrRef.IndexOf(",", iRefIndex + 1)
            If iRefIndex >= 0 Then
                i = iRefIndex + 1
                While i < pstrRef.Length AndAlso pstrRef.Substring(i, 1) = " "
                    i += 1
                End While
                If i < pstrRef.Length AndAlso "1234567890".Contains(pstrRef.Substring(i, 1)) = False Then
                    pstrRef = pstrRef.Substring(0, iRefIndex) & ";" & pstrRef.Substring(iRefIndex + 1)
                End If
            End If
        Loop Until iRefIndex = -1
        ' A trailing semicolon leaves an empty last part, which the blank handling below drops.
        arReferences = pstrRef.Split(New Char() {";"})

        ' One slot per part; a slot that no rule below fills stays Nothing, and Nothing compares
        ' equal to "" in the tests below.
        ReDim arVerseSelect(0 To arReferences.Length - 1)

        ' mcBible must exist for BookID and BookName below.
        CheckForBibleClass()

        'for each reference, process the start bit to return the book name
        For i = 0 To arReferences.Length - 1
            arReferences(i) = arReferences(i).Trim()
            blnBookStarted = False
            ' Same book and number detection as in ProcessReference; see the comments there for
            ' how j is found.
            For j = 0 To arReferences(i).Length - 1
                If ValInt(arReferences(i).Substring(j, 1)) > 0 And j <> 0 Then
                    blnBookStarted = True
                    Exit For
                End If
            Next

            ' Unlike ProcessReference, the whole part is tested for numbers, so "1 John" on its
            ' own is not taken as a book-only part here.
            If blnBookStarted = False And ContainsNumbers(arReferences(i)) = False Then
                'check whether just the book has been set
                strBook = arReferences(i) & " "
                j = strBook.Length
                blnBookStarted = True
            End If

            'only look for verses if in leading position
            If blnBookStarted = False And ValInt(arReferences(i)) > 0 And strBook <> "" Then
                'verse only specified
                j = 1
                blnBookStarted = True
            End If


            'do the standard treatment
            If blnBookStarted = True Then
                ' An unknown book means the part holds only numbers for the remembered book, so j
                ' = 1 makes the whole part the selection.
                If mcBible.BookID(LeftStr(arReferences(i), j - 1).Trim()) = 0 Then
                    j = 1
                Else
                    ' A known book is replaced by the canonical name from BookName, so the
                    ' returned text uses one spelling of the book whatever was typed.
                    strBook = mcBible.BookName(mcBible.BookID(LeftStr(arReferences(i), j - 1).Trim()), True)
                End If

                strPartial = arReferences(i).Substring(j - 1).Trim().Replace(" ", "")
                If strPartial.Contains(":") = True And strPartial.Contains("-") = False And strBook = arReferences(i) And strBook <> "" Then
                    'just the book name
                End If

                ' A bare chapter, such as "John 3", is rebuilt with the canonical book name. A
                ' part whose text already equals strBook gets no value from this rule.
                If strPartial.Contains(":") = False And strPartial.Contains("-") = False And strBook <> arReferences(i) And strBook <> "" Then
                    arVerseSelect(i) = strBook & " " & strPartial
                End If

                ' A chapter range is rebuilt from ValInt values, so "Jn 3 - 5" becomes the book
                ' name followed by "3-5".
                If strPartial.Contains(":") = False And strPartial.Contains("-") = True And strBook <> "" Then
                    iFrom = ValInt(strPartial.Split(New Char() {"-"})(0))
                    iTo = ValInt(strPartial.Split(New Char() {"-"})(1))
                    'Range of chapters
                    arVerseSelect(i) = strBook & " " & iFrom.ToString() & "-" & iTo.ToString()
                End If

                ' Rules below can overwrite the slot, so with several rules matching the later one
                ' decides.
                If strPartial.Contains("-") = False And strPartial.Contains(":") = True And strPartial.Contains(",") = False And strBook <> "" Then
                    strChapter = strPartial.Split(New Char() {":"})(0)
                    strVerses = strPartial.Split(New Char() {":"})(1)
                    arVerseSelect(i) = strBook & " " & strChapter & ":" & strVerses
                End If

                ' Splitting and rejoining on commas leaves the verse list unchanged; the effect of
                ' this rule is the canonical book name and the removal of spaces.
                If strPartial.Contains(",") = True And strPartial.Contains(":") = True And strBook <> "" Then
                    strChapter = strPartial.Split(New Char() {":"})(0)
                    strPartialRef = strPartial.Split(New Char() {":"})(1).Split(New Char() {","})
                    arVerseSelect(i) = strBook & " " & strChapter & ":" & Join(strPartialRef, ",")
                End If


                ' One colon with a dash, as in "3:16-18", keeps the verse text after the colon as
                ' it is.
                If strPartial.Contains("-") = True And strPartial.IndexOf(":", StringComparison.OrdinalIgnoreCase) = strPartial.LastIndexOf(":", StringComparison.OrdinalIgnoreCase) _
           And strPartial.Contains(":") = True And strBook <> "" Then
                    strChapter = strPartial.Split(New Char() {":"})(0)
                    strVerse = strPartial.Split(New Char() {":"})(1)
                    arVerseSelect(i) = strBook & " " & strChapter & ":" & strVerse
                End If

                ' Two or more colons with a dash, as in "3:16-4:2", keep the whole cleaned part.
                If strPartial.Contains("-") = True And strPartial.IndexOf(":", StringComparison.OrdinalIgnoreCase) <> strPartial.LastIndexOf(":", StringComparison.OrdinalIgnoreCase) And strBook <> "" Then
                    arVerseSelect(i) = strBook & " " & strPartial
                End If

            End If
            'Next bit
        Next i

        ' With more than one slot, each is checked against the Bible and the blanks are moved to
        ' the end before the array is cut.
        If arVerseSelect.Length > 1 Then
            'now know total possibilities, so run through entire array
            'and if the current value is "", swap with the neighbour and re-run
            'until all '"' are at the end
            iEmpty = arVerseSelect.Length
            ' The loop below stops before the last slot, so that slot's verse lookup is done here. A
            ' last part left blank by a closing semicolon is not looked up, so it is no error.
            If Not String.IsNullOrWhiteSpace(arVerseSelect(arVerseSelect.Length - 1)) AndAlso ProcessReference(arVerseSelect(arVerseSelect.Length - 1), True, False, "", False, True).Replace("{\cf10\b Invalid Bible reference encountered\b0}\par", "").Trim().Length = 0 Then
                arVerseSelect(arVerseSelect.Length - 1) = ""
                mblnErrors = True
            End If
            ' Set when a pass moved a non-blank value, so the array is scanned again until nothing
            ' moves.
            Dim blnRepeat As Boolean
            Do
                blnRepeat = False
                For i = 0 To arVerseSelect.Length - 2
                    If arVerseSelect(i) <> "" Then
                        ' Only a result with no verse text, empty or just the invalid reference
                        ' line, blanks the entry. ProcessReference runs again for each non-blank
                        ' entry on every pass.
                        strResult = ProcessReference(arVerseSelect(i), True, False, "", False, True).Replace("{\cf10\b Invalid Bible reference encountered\b0}\par", "").Trim()
                        If strResult.Trim().Length = 0 Then
                            arVerseSelect(i) = ""
                        End If
                    End If
                    ' A blank slot takes the value of the next one and that slot becomes blank.
                    ' For "A", blank, "B" the first pass gives "A", "B", blank and asks for
                    ' another pass, which moves nothing and ends the loop.
                    If arVerseSelect(i) = "" Then
                        ' Set for every blank met, including ones that are already at the end, so
                        ' any dropped part leaves the flag True.
                        mblnErrors = True
                        If arVerseSelect(i + 1) <> "" Then blnRepeat = True
                        arVerseSelect(i) = arVerseSelect(i + 1)
                        arVerseSelect(i + 1) = ""
                    End If
                Next i
            Loop While blnRepeat = True

            'now check how many errors there were
            For i = 0 To arVerseSelect.Length - 1
                If arVerseSelect(i) = "" Then
                    iEmpty = i
                    Exit For
                End If
            Next i

            ' The array is cut just before the first blank, so A,"",B ends as A,B. When there is
            ' none, the length stays.
            If Not iEmpty = arVerseSelect.Length And Not iEmpty = 0 Then
                ReDim Preserve arVerseSelect(iEmpty - 1)
            End If

            ' When even the first slot is blank, the result is a one-element array holding
            ' Nothing, not an empty array.
            If iEmpty = 0 Then
                'error encountered as the first reference was wrong
                arVerseSelect = New String(0) {}
            End If
        Else
            'just one reference was given
            If arVerseSelect(0) = "" Then
                ' A single part that no rule filled is an error.
                mblnErrors = True
            Else
                ' A single part is validated the same way as the entries in the multi-part loop.
                strResult = ProcessReference(arVerseSelect(0), True, False, "", False, True).Replace("{\cf10\b Invalid Bible reference encountered\b0}\par", "").Trim()
                If strResult.Trim().Length = 0 Then
                    arVerseSelect(0) = ""
                    mblnErrors = True
                End If
            End If
        End If

        ' Holds only validated entries, apart from the single Nothing element left when none
        ' survive.
        ExtractReferences = arVerseSelect
    End Function

    ''' <summary>
    ''' The shorter overloads fill in the defaults: book names shown, the current Bible, references
    ''' included and RTF output.
    ''' </summary>
    Private Function GetVerses(ByVal pstrSQL As String) As String
        GetVerses = GetVerses(pstrSQL, True, "", True, False)
    End Function

    Private Function GetVerses(ByVal pstrSQL As String, ByVal pblnBookName As Boolean) As String
        GetVerses = GetVerses(pstrSQL, pblnBookName, "", True, False)
    End Function

    Private Function GetVerses(ByVal pstrSQL As String, ByVal pblnBookName As Boolean, ByVal pstrBible As String) As String
        GetVerses = GetVerses(pstrSQL, pblnBookName, pstrBible, True, False)
    End Function

    Private Function GetVerses(ByVal pstrSQL As String, ByVal pblnBookName As Boolean, ByVal pstrBible As String, ByVal pblnIncludeRef As Boolean) As String
        GetVerses = GetVerses(pstrSQL, pblnBookName, pstrBible, pblnIncludeRef, False)
    End Function

    ''' <summary>
    ''' Runs a ready-made SELECT against the chosen Bible file and formats each row as a line of RTF
    ''' or plain text.
    ''' </summary>
    Private Function GetVerses(ByVal pstrSQL As String, ByVal pblnBookName As Boolean, ByVal pstrBible As String, ByVal pblnIncludeRef As Boolean, ByVal pblnNoRTF As Boolean) As String
        Dim strResult As String = ""
        Dim strBibleToSearch As String
        Dim strBibleFile As String = ""
        Dim scCon As SQLiteConnection
        Dim scCmd As SQLiteCommand
        Dim scRead As SQLiteDataReader

        ' Loads the Bible list on first use so the abbreviation can be matched to a file.
        If mblnInit = False Then GetBibleList()

        ' An empty pstrBible means the current Bible.
        If pstrBible = "" Then
            strBibleToSearch = mstrCurrentBible
        Else
            strBibleToSearch = pstrBible
        End If

        ' mcBible must exist for BookName when references are included.
        CheckForBibleClass()

        ' No Exit For is used, so if two files share an abbreviation the later one in the list is
        ' searched.
        For Each rItem As BibleDefinition In marBibles
            If rItem.Abbreviation = strBibleToSearch Then
                strBibleFile = rItem.Filename
            End If
        Next

        'Exit if no bible is present
        If strBibleFile = "" Then
            ' With no matching file the result is "" rather than the invalid line, so
            ' ExtractReferences then treats every part as invalid.
            Return ""
        End If

        scCon = OpenBible(strBibleFile)
        scCmd = New SQLiteCommand(pstrSQL, scCon)
        ' OpenBible has already opened the connection; this only opens it when it is closed.
        If scCon.State <> ConnectionState.Open Then scCon.Open()
        Try
            scRead = scCmd.ExecuteReader()
            If scRead IsNot Nothing Then
                Do While scRead.Read()
                    ' With references on, each verse starts with its reference, in RTF wrapped as
                    ' "{\cf10 ...}", where \cf10 is the tenth colour in RTFHeader's table (red 0,
                    ' green 128, blue 128), followed by two spaces.
                    If pblnIncludeRef = True Then strResult = strResult _
                & IIf(pblnNoRTF = False, "{\cf10 ", "").ToString() _
                & IIf(pblnBookName = True, mcBible.BookName(CInt(scRead("Book").ToString()), False) & " ", "").ToString() _
                & scRead("Chapter").ToString() & ":" & scRead("Verse").ToString() _
                & IIf(pblnNoRTF = False, "}  ", "  ").ToString()

                    ' Verse numbers are added only when references are off and
                    ' INIFile.OHD.DisplayBibleVerseNumbers is set, as an RTF \super group or as
                    ' Unicode superscript digits in plain text. In plain text the stored "\par "
                    ' becomes a line break before StripRTF removes the remaining markup, and each
                    ' verse ends with \par or a line break.
                    strResult = strResult _
                & IIf(pblnIncludeRef = False, IIf(INIFile.OHD.DisplayBibleVerseNumbers = True, IIf(pblnNoRTF = False, "{\super " & scRead("Verse").ToString() & " }", SuperscriptVerseNumbers(scRead("Verse").ToString())), ""), "").ToString() _
                & IIf(pblnNoRTF = False, scRead("VerseText").ToString(), StripRTF(scRead("VerseText").ToString().Replace("\par ", Environment.NewLine))).ToString() & IIf(pblnNoRTF = False, "\par ", Environment.NewLine).ToString()
                Loop
            End If
            ' The reader is closed inside the Try, so on an exception the Catch is the only
            ' cleanup step before the connection is closed below.
            scRead.Close()
        Catch ex As Exception
            'probably an inability to find the reference
            strResult = "{\cf10\b Invalid Bible reference encountered\b0}\par"
        End Try

        ' The connection is closed whether the query succeeded or failed.
        If scCon IsNot Nothing Then
            If scCon.State = ConnectionState.Open Then scCon.Close()
        End If
        scRead = Nothing
        scCon = Nothing

        GetVerses = strResult
    End Function

    ''' <summary>
    ''' Maps each digit of a verse number to its superscript character, so "16" becomes "¹⁶ " with a
    ''' trailing space. Digit 0 is sent to the tenth choice, where the superscript zero sits, and
    ''' any non-digit character makes CInt throw.
    ''' </summary>
    Public Function SuperscriptVerseNumbers(ByVal sVerse As String) As String
        Dim sRet As String = ""
        Dim i As Integer
        Dim b As Integer

        For i = 0 To sVerse.Length - 1
            b = CInt(sVerse.Substring(i, 1))
            If b = 0 Then b = 10
            sRet &= modGeneral.ChooseItem(b, "¹", "²", "³", "⁴", "⁵", "⁶", "⁷", "⁸", "⁹", "⁰")
        Next i
        sRet &= " "
        Return sRet
    End Function

    ''' <summary>
    ''' Returns the comma-separated RecordIDs of songs whose BibleReference shares at least one
    ''' verse with the search reference.
    ''' </summary>
    Public Function CompareReferenceReturnSongIDList(ByVal pstrRefSearch As String) As String
        Dim arSearchRef() As String
        Dim arTargetRef() As String
        Dim i As Integer
        Dim j As Integer
        Dim y As Integer
        Dim blnPresent As Boolean
        Dim scSong As clsSong = New clsSong()
        Dim scList As clsSongList = New clsSongList()
        Dim strResult As String = ""

        ' Only songs with a non-empty BibleReference are listed, which avoids parsing blank
        ' references.
        scList.AddSearchClause("BibleReference", "<>", "")
        scList.GetList()

        ' Search statements keep their "**" marker so a condition can be spliced in; target
        ' statements below have it removed because they become subqueries.
        arSearchRef = SplitEx(ProcessReference(pstrRefSearch, False, True, "", True, False), Environment.NewLine)
        For y = 0 To scList.Records.Count - 1
            ' Each listed song is loaded in full to read its reference, one load per record.
            scSong.LoadRecord(scList.Records(y).RecordID)
            arTargetRef = SplitEx(ProcessReference(scSong.BibleReference, False, True, "", True, False).Replace("**", ""), Environment.NewLine)
            blnPresent = False
            For i = 0 To arTargetRef.Length - 1
                If arTargetRef(i) <> "" Then
                    For j = 0 To arSearchRef.Length - 1
                        If arSearchRef(j) <> "" Then
                            ' The target selection becomes a RowID subquery spliced in at "**":
                            ' for a search of "John 3" and a song of "John 3:16" the query asks
                            ' for chapter 3 rows whose RowID is among the rows of 3:16, so any row
                            ' read means the references overlap.
                            Dim scRead As SQLiteDataReader = DBDataReader(arSearchRef(j).Replace("**", " and [RowID] in (" & arTargetRef(i).Replace("select * ", "select [RowID] ") & ")"), False)
                            If scRead.Read() = True Then
                                ' The loops do not stop at the first hit, so every pair of
                                ' statements is still queried.
                                blnPresent = True
                            End If
                            scRead.Close()
                        End If
                    Next j
                End If
            Next i
            If blnPresent = True Then
                'add the record ID to the return list
                strResult += IIf(strResult = "", "", ",").ToString() & scList.Records(y).RecordID
            End If
        Next y

        CompareReferenceReturnSongIDList = strResult
    End Function


    ''' <summary>
    ''' Same overlap test as CompareReferenceReturnSongIDList, applied to meetings.
    ''' </summary>
    Public Function CompareReferenceReturnMeetingIDList(ByVal pstrRefSearch As String) As String
        Dim arSearchRef() As String
        Dim arTargetRef() As String
        Dim i As Integer
        Dim j As Integer
        Dim y As Integer
        Dim blnPresent As Boolean
        Dim scMeeting As clsMeeting = New clsMeeting()        'ID 661: searches need to compare asking for all references contained against a partial book name
        Dim scList As clsMeetingList = New clsMeetingList()
        Dim strResult As String = ""

        scList.AddSearchClause("BibleReference", "<>", "")
        scList.GetList()

        ' Search statements keep "**" for the splice; target statements lose it below.
        arSearchRef = SplitEx(ProcessReference(pstrRefSearch, False, True, "", True, False), Environment.NewLine)
        For y = 0 To scList.Records.Count - 1
            scMeeting.LoadRecord(scList.Records(y).RecordID)
            ' Each meeting is loaded to read its BibleReference.
            arTargetRef = SplitEx(ProcessReference(scMeeting.BibleReference, False, True, "", True, False).Replace("**", ""), Environment.NewLine)
            blnPresent = False
            For i = 0 To arTargetRef.Length - 1
                If arTargetRef(i) <> "" Then
                    For j = 0 To arSearchRef.Length - 1
                        If arSearchRef(j) <> "" Then
                            ' Splices the target's RowID subquery in at "**"; any row read means
                            ' overlap.
                            Dim scRead As SQLiteDataReader = DBDataReader(arSearchRef(j).Replace("**", " and [RowID] in (" & arTargetRef(i).Replace("select * ", "select [RowID] ") & ")"), False)
                            If scRead.Read() = True Then
                                blnPresent = True
                            End If
                            scRead.Close()
                        End If
                    Next j
                End If
            Next i
            If blnPresent = True Then
                'add the record ID to the return list
                strResult += IIf(strResult = "", "", ",").ToString() & scList.Records(y).RecordID
            End If
        Next y

        CompareReferenceReturnMeetingIDList = strResult
    End Function


    'ID 661
    Public Function CompareReference(ByVal pstrRefSearch As String, ByVal pstrRefTarget As String) As Boolean
        ' Returns True when any search statement and any target statement share a row, using the
        ' same "**" splice as the list functions; a reference that yields no valid statement gives
        ' False.
        Dim arSearchRef() As String
        Dim arTargetRef() As String
        Dim i As Integer
        Dim j As Integer
        Dim blnReturnValue As Boolean = False

        arSearchRef = SplitEx(ProcessReference(pstrRefSearch, False, True, "", True, False), Environment.NewLine)
        arTargetRef = SplitEx(ProcessReference(pstrRefTarget, False, True, "", True, False).Replace("**", ""), Environment.NewLine)
        For i = 0 To arTargetRef.Length - 1
            If arTargetRef(i) <> "" Then
                For j = 0 To arSearchRef.Length - 1
                    If arSearchRef(j) <> "" Then
                        ' Each non-empty pair is queried, and the loops carry on after a match.
                        Dim scRead As SQLiteDataReader = DBDataReader(arSearchRef(j).Replace("**", " and [RowID] in (" & arTargetRef(i).Replace("select * ", "select [RowID] ") & ")"), False)
                        If scRead.Read() = True Then
                            blnReturnValue = True
                        End If
                        scRead.Close()
                    End If
                Next j
            End If
        Next i
        CompareReference = blnReturnValue
    End Function

    ''' <summary>
    ''' Opens an existing Bible file; FailIfMissing=True makes a missing path fail instead of
    ''' creating an empty database, and any failure returns Nothing.
    ''' </summary>
    Private Function OpenBible(ByVal pstrFile As String) As SQLiteConnection
        'this function opens any existing Bible file passed on
        'and returns the connection.
        'Used by the functions in this module

        Dim scConn As SQLiteConnection = Nothing

        Try
            scConn = New SQLiteConnection()
            ' The path is placed straight into the connection string.
            scConn.ConnectionString = "Data Source=" & pstrFile & ";FailIfMissing=True;"
            scConn.Open()
        Catch
            Return Nothing
        End Try

        OpenBible = scConn
    End Function

    ''' <summary>
    ''' Builds the RTF header and colour table without the opening brace; ProcessReference adds the
    ''' braces around it. The empty first entry after \colortbl is colour 0, so the listed colours
    ''' are numbered from 1, which is what \cf10 elsewhere indexes.
    ''' </summary>
    Private Function RTFHeader() As String
        Dim strResult As String

        strResult = "\rtf1{\colortbl;" _
        & "\red0\green0\blue0;" _
        & "\red0\green0\blue255;" _
        & "\red0\green255\blue255;" _
    & "\red0\green255\blue0;" _
        & "\red255\green0\blue255;" _
    & "\red255\green0\blue0;" _
        & "\red255\green255\blue0;" _
        & "\red255\green255\blue255;" _
        & "\red0\green0\blue128;" _
        & "\red0\green128\blue128;" _
        & "\red0\green128\blue0;" _
    & "\red128\green0\blue128;" _
        & "\red128\green0\blue0;" _
        & "\red128\green128\blue0;" _
        & "\red128\green128\blue128;" _
        & "\red192\green192\blue192;}"

        RTFHeader = strResult
    End Function

    ''' <summary>
    ''' Maps a combined description to its abbreviation, loading the list first if needed; returns
    ''' "" when nothing matches.
    ''' </summary>
    Public Function BibleSelection(ByVal pstrBibleDescription As String) As String
        Dim strResult As String = ""

        If mblnInit = False Then GetBibleList()

        For Each rItem As BibleDefinition In marBibles
            If rItem.Description = pstrBibleDescription Then
                strResult = rItem.Abbreviation
                Exit For
            End If
        Next

        BibleSelection = strResult
    End Function

    ''' <summary>
    ''' Uses "$$" as the verse-line marker and "[]" as the italic markers.
    ''' </summary>
    Public Sub ProcessBibleTextFile(ByVal lblStatusMessages As Label, ByVal pstrFile As String, ByVal pstrBibleName As String, ByVal pstrAbbreviation As String)
        'This is the version called when the full default parameters are wanted

        ProcessBibleTextFile(lblStatusMessages, pstrFile, pstrBibleName, pstrAbbreviation, "$$", "[]")
    End Sub

    ''' <summary>
    ''' Keeps the caller's verse marker and uses "[]" for italics.
    ''' </summary>
    Public Sub ProcessBibleTextFile(ByVal lblStatusMessages As Label, ByVal pstrFile As String, ByVal pstrBibleName As String, ByVal pstrAbbreviation As String, ByVal pstrVerseMarker As String)
        'This version is called when a simply text file is to be imported and is called
        'from frmBibleBuilder.btnCreateDB_Click

        ProcessBibleTextFile(lblStatusMessages, pstrFile, pstrBibleName, pstrAbbreviation, pstrVerseMarker, "[]")
    End Sub

    ''' <summary>
    ''' Imports a plain text Bible. If the target file is new it is created from the BibleDB
    ''' resource script, given a Details row and a skeleton row for every verse mcBible knows. The
    ''' text file is then read line by line, each verse's gathered text is written into its skeleton
    ''' row, and empty rows can be reported at the end.
    ''' </summary>
    Public Sub ProcessBibleTextFile(ByVal lblStatusMessages As Label, ByVal pstrFile As String, ByVal pstrBibleName As String, ByVal pstrAbbreviation As String, ByVal pstrVerseMarker As String, ByVal pstrItalicMarker As String)
        'Process a text file provided by the user
        'This method is only called by frmBibleBuilder.btnCreateDB_Click

        Dim strLine As String
        Dim iBook As Integer = 0
        Dim iChapter As Integer = 0
        Dim iVerse As Integer = 0
        Dim strVerseText As String = ""
        Dim i As Integer, j As Integer, k As Integer

        'these two are used to hold the current verse details as lines
        'are appended to the verse text
        Dim strBook As String = ""
        Dim iPreviousBook As Integer = 0
        Dim iPreviousChapter As Integer = 0
        Dim iPreviousVerse As Integer = 0

        'these are used to hold the italic tags and to convert them to RTF
        Dim strSQL As String = ""
        Dim strStartItalic As String = ""
        Dim strEndItalic As String = ""

        Dim scConn As SQLiteConnection
        Dim scComm As SQLiteCommand
        Dim scTr As SQLiteTransaction
        Dim blnNewDB As Boolean = False
        ' The file name comes from the abbreviation with "?", "\" and ":" removed, so "A:B?"
        ' becomes "AB.db". An existing file of that name is reused, so its structure and Details
        ' row stay as they are and only verse text is updated.
        Dim strDB As String = pstrAbbreviation.Replace("?", "").Replace("\", "").Replace(":", "") & ".db"
        Dim blnCheckMissingVerses As Boolean = False
        Dim strMissingVerses As String = ""

        ' Asked first because the answer decides whether empty verses are reported after the
        ' import.
        If MessageBox.Show("Will this text file have the full text of the Bible in it?" & Environment.NewLine & "If so, a report will be given at the end of any verses that were missing." _
                , "Full Bible Text", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            blnCheckMissingVerses = True
        End If

        Cursor.Current = Cursors.WaitCursor

        ' Checked before opening, because opening with FailIfMissing=false creates the file.
        If File.Exists(IO.Path.Combine(gstrUserDataPath, strDB)) = False Then
            blnNewDB = True
        End If

        ' mcBible provides the verse counts and book lookups used below.
        CheckForBibleClass()

        'create or open the selected bible file
        scConn = New SQLiteConnection()
        scConn.ConnectionString = "Data Source=" & IO.Path.Combine(gstrUserDataPath, strDB) & ";FailIfMissing=false;"
        scConn.Open()

        If blnNewDB = True Then
            If lblStatusMessages IsNot Nothing Then
                lblStatusMessages.Text = "Creating database structure...please wait..."
                lblStatusMessages.Refresh()
            End If
            Application.DoEvents()

            ' Each line of the resource is run as one statement, so the script must keep each
            ' statement on a single line.
            Dim arSQL() As String = SplitEx(My.Resources.Resources.BibleDB.ToString(), Environment.NewLine)
            scComm = New SQLiteCommand()
            scComm.CommandType = CommandType.Text
            scComm.Connection = scConn
            ' The whole structure script runs in one transaction, committed once after the last
            ' line.
            scTr = scConn.BeginTransaction()

            'run each line of BibleDB.sql to create the database structure
            For i = 0 To arSQL.Length - 1
                scComm.CommandText = arSQL(i)
                scComm.Transaction = scTr
                scComm.ExecuteNonQuery()
                Application.DoEvents()
            Next i
            scTr.Commit()

            scComm = Nothing
            If lblStatusMessages IsNot Nothing Then
                lblStatusMessages.Text = "Adding basic details..."
                lblStatusMessages.Refresh()
            End If

            'update translation details
            scTr = scConn.BeginTransaction()

            'insert new record
            strSQL = "insert into Details ([Description], Abbreviation) VALUES (@Description, @Abbreviation)"
            ' The name and abbreviation come from the user, so they are passed as parameters.
            scComm = New SQLiteCommand()
            scComm.CommandType = CommandType.Text
            scComm.Connection = scConn
            scComm.Transaction = scTr
            scComm.CommandText = strSQL
            scComm.Parameters.AddWithValue("@Description", pstrBibleName.Trim())
            scComm.Parameters.AddWithValue("@Abbreviation", pstrAbbreviation.Trim())
            scComm.ExecuteNonQuery()
            scComm = Nothing

            If lblStatusMessages IsNot Nothing Then
                lblStatusMessages.Text = "Adding verse structure..."
                lblStatusMessages.Refresh()
            End If
            Application.DoEvents()

            'now add the skeleton Bible verse structure
            For i = 1 To mcBible.TotalBooks
                ' Chapters are tried from 1 upward, at most 170, and the loop stops at the first
                ' chapter for which mcBible gives zero verses.
                For j = 1 To 170
                    k = mcBible.GetBookChapterVerses(i, j)
                    If k = 0 Then
                        Exit For
                    End If

                    For iVerse = 1 To k
                        ' Rows are inserted in book, chapter, verse order, so RowID follows
                        ' reading order; the cross-chapter RowID ranges in ProcessReference depend
                        ' on this.
                        strSQL = "INSERT INTO Bible ([Book], Chapter, Verse) VALUES(" & i & ", " & j & ", " & iVerse & ")"
                        scComm = New SQLiteCommand()
                        scComm.CommandType = CommandType.Text
                        scComm.Connection = scConn
                        scComm.Transaction = scTr
                        scComm.CommandText = strSQL
                        scComm.ExecuteNonQuery()
                        scComm = Nothing
                    Next iVerse
                Next j
            Next i

            ' All skeleton rows are committed together.
            scTr.Commit()
            scTr = Nothing
            Application.DoEvents()
        End If

        ' Two characters give separate start and end markers ("[" and "]" by default), one
        ' character is used for both, and an empty marker turns italics off.
        If pstrItalicMarker.Length > 1 Then
            'has start and end delimiters
            strStartItalic = LeftStr(pstrItalicMarker, 1)
            strEndItalic = pstrItalicMarker.Substring(1, 1)
        ElseIf pstrItalicMarker.Length = 1 Then
            'has same start and end
            strStartItalic = pstrItalicMarker
            strEndItalic = pstrItalicMarker
        End If

        'open text file and read through for matching verse text
        Dim scRead As StreamReader = New StreamReader(pstrFile, Encoding.Default)
        ' All verse updates share one transaction, committed after the last line.
        scTr = scConn.BeginTransaction()

        ' A verse line starts a new verse; its text, and any following lines without a verse
        ' number, are gathered in strVerseText and written only when the next verse line arrives
        ' or the file ends.
        Do While scRead.EndOfStream = False
            strLine = scRead.ReadLine().Trim()

            ' Cleared per line; a line is a verse start only if a book is found on it below.
            iBook = 0
            'ID 550: idea to allow user to specify prefix for verse field
            If pstrVerseMarker <> "" Then
                ' Replace removes every occurrence of the marker on the line, not only the leading
                ' one.
                If strLine.StartsWith(pstrVerseMarker) Then strLine = strLine.Replace(pstrVerseMarker, "").Trim()
            End If

            'this line is to capture lines such as:  Isa 1 1 or Job 4 4 (multiple spaces betwen values)
            If strLine.Contains(" ") Then
                'on average first character after the first space should be a number for non-multi-book compilations
                If "0123456789".Contains(strLine.Substring(strLine.IndexOf(" ") + 1, 1)) = False And strLine.IndexOf(" ") <> strLine.LastIndexOf(" ") Then
                    'first 2 characters after first space is a number -> multi-book compilation
                    strBook = strLine.Substring(0, strLine.IndexOf(" ", strLine.IndexOf(" ") + 1)).Trim()
                    ' When the character after the first space is not a digit and there is a
                    ' second space, the book name runs to the second space, as with "1 John 3:16
                    ' ...". For "John 3:16 For ..." the digit after the first space makes the book
                    ' "John".
                    iBook = mcBible.BookID(strBook)
                Else
                    strBook = strLine.Substring(0, strLine.IndexOf(" ")).Trim()
                    iBook = mcBible.BookID(strBook)
                End If
            End If

            'anything without the book set will not be processed
            If iBook <> 0 Then
                ' The added space ensures that a non-digit follows the verse number, so the verse
                ' scan below always finds an end within the string.
                strLine = strLine & " "
                'this is only for multi book compilations in the future
                Dim iColon As Integer = strLine.IndexOf(":")
                ' A line with a book but no colon keeps iChapter at 0 and is treated as text.
                If iColon >= 0 Then
                    strBook = ""
                    iChapter = 0
                    ' Scans left from the colon to the first non-digit; for "John 3:16 For" the
                    ' colon is at 6, the space at 4 stops the scan and the chapter is "3".
                    For i = iColon - 1 To 1 Step -1
                        If "0123456789".Contains(strLine.Substring(i, 1)) = False Then
                            'found the marker!
                            iChapter = ValInt(strLine.Substring(i + 1, iColon - (i + 1)))
                            Exit For
                        End If
                    Next i
                    If iChapter <> 0 Then
                        iVerse = 0
                        ' Scans right from the colon to the first non-digit; in the same example
                        ' the space at 9 gives verse "16" and leaves "For ..." as the verse's
                        ' text.
                        For i = iColon + 1 To strLine.Length
                            If "0123456789".Contains(strLine.Substring(i, 1)) = False Then
                                'found the maker!
                                iVerse = ValInt(strLine.Substring(iColon + 1, i - (iColon + 1)))
                                strLine = strLine.Substring(i).Trim()
                                Exit For
                            End If
                        Next i
                    End If
                End If

                ' Only a line with book, chapter and verse starts a new verse; any other line is
                ' appended to the current verse's text.
                If iChapter <> 0 And iVerse <> 0 Then
                    'put back any italic tags into the text so that they can be processed by GetVerses
                    If pstrItalicMarker <> "" Then
                        ' The markers are converted on the text of the previous verse, just before
                        ' it is written. Each pass converts one start and one end marker through
                        ' ReplaceStr with a count of 1, and the loop runs until no start marker
                        ' remains.
                        If strVerseText.Contains(strStartItalic) = True Then
                            Do
                                strVerseText = ReplaceStr(strVerseText, strStartItalic, "{\i ", 1, StringComparison.OrdinalIgnoreCase)
                                strVerseText = ReplaceStr(strVerseText, strEndItalic, "}", 1, StringComparison.OrdinalIgnoreCase)
                            Loop While strVerseText.Contains(strStartItalic)
                        End If
                    End If

                    ' Line breaks and tabs become RTF control words, which StripRTF and GetVerses
                    ' expect.
                    strVerseText = strVerseText.Replace(Environment.NewLine, "\par ")
                    strVerseText = strVerseText.Replace(vbTab, "\tab ")

                    'insert the verse into the database
                    If iPreviousBook <> 0 And iPreviousChapter <> 0 And iPreviousVerse <> 0 And strVerseText <> "" Then
                        ' Nothing is written for the first verse line, because no previous verse
                        ' exists yet; any text gathered before it is discarded when strVerseText
                        ' is reset below.
                        If lblStatusMessages IsNot Nothing Then
                            lblStatusMessages.Text = "Adding " & mcBible.BookName(iPreviousBook, False) & " " & iPreviousChapter & ":" & iPreviousVerse & "..."
                            lblStatusMessages.Refresh()
                        End If

                        ' Writes the gathered text into the skeleton row of the previous verse; a
                        ' verse with no skeleton row updates nothing.
                        strSQL = "update Bible set VerseText = @VerseText where Book = " & iPreviousBook.ToString _
                        & " and Chapter = " & iPreviousChapter.ToString() _
                        & " and Verse = " & iPreviousVerse.ToString()
                        scComm = New SQLiteCommand()
                        scComm.CommandType = CommandType.Text
                        scComm.Connection = scConn
                        scComm.Transaction = scTr
                        scComm.CommandText = strSQL
                        scComm.Parameters.AddWithValue("@VerseText", strVerseText)
                        scComm.ExecuteNonQuery()
                        scComm = Nothing
                    End If

                    ' The verse just found becomes the one gathering text.
                    iPreviousBook = iBook
                    iPreviousChapter = iChapter
                    iPreviousVerse = iVerse
                    ' Cleared so that the rest of this line, the verse's own text, is appended by
                    ' the step below.
                    iBook = 0
                    iChapter = 0
                    iVerse = 0
                    strVerseText = ""

                    Application.DoEvents()
                Else
                    ' A book-like line without chapter and verse is kept as text of the current
                    ' verse.
                    iBook = 0
                End If
            End If

            'append to the verse text
            If iBook = 0 And strLine.Trim() <> "" Then
                strVerseText = strVerseText & IIf(strVerseText = "", "", "\par ").ToString() & strLine.Trim()
            End If

        Loop

        ' The reader is closed before the last verse is written; its text is already in
        ' strVerseText.
        scRead.Close()
        scRead.Dispose()

        'and the very last line if any
        If strVerseText <> "" Then
            'put back any italic tags into the text so that they can be processed by GetVerses
            If pstrItalicMarker <> "" Then
                If strVerseText.Contains(strStartItalic) = True Then
                    Do
                        strVerseText = ReplaceStr(strVerseText, strStartItalic, "{\i ", 1, StringComparison.OrdinalIgnoreCase)
                        strVerseText = ReplaceStr(strVerseText, strEndItalic, "}", 1, StringComparison.OrdinalIgnoreCase)
                    Loop While strVerseText.Contains(strStartItalic)
                End If
            End If

            strVerseText = strVerseText.Replace(Environment.NewLine, "\par ")
            strVerseText = strVerseText.Replace(vbTab, "\tab ")

            ' Writes the last gathered verse, which has no following verse line to trigger its
            ' update; if no verse line was ever found the previous values are 0 and no row
            ' matches.
            strSQL = "update Bible set VerseText = @VerseText where Book = " & iPreviousBook.ToString _
            & " and Chapter = " & iPreviousChapter.ToString() _
            & " and Verse = " & iPreviousVerse.ToString()
            scComm = New SQLiteCommand()
            scComm.CommandType = CommandType.Text
            scComm.Connection = scConn
            scComm.Transaction = scTr
            scComm.CommandText = strSQL
            scComm.Parameters.AddWithValue("@VerseText", strVerseText)
            scComm.ExecuteNonQuery()
            scComm = Nothing
        End If

        If lblStatusMessages IsNot Nothing Then
            lblStatusMessages.Text = "Finalising..."
            lblStatusMessages.Refresh()
        End If
        ' The last verse is written inside the same transaction, before this commit.
        scTr.Commit()

        If blnCheckMissingVerses = True Then
            Dim scRead2 As SQLiteDataReader
            ' Missing verses are skeleton rows whose text is still empty or NULL, listed in
            ' reading order.
            scComm = New SQLiteCommand("select * from Bible where VerseText='' or VerseText is null order by Book, Chapter, Verse", scConn)
            scRead2 = scComm.ExecuteReader()
            Do While scRead2.Read()
                strMissingVerses &= IIf(strMissingVerses = "", "", Environment.NewLine).ToString() & mcBible.BookName(CInt(scRead2("Book")), True) & " " & scRead2("Chapter").ToString() & ":" & scRead2("Verse").ToString() & " verse text is missing."
            Loop
            scRead2.Close()
        End If

        ' The connection is closed before GetBibleList opens every file again.
        scConn.Close()
        ' The Bible list is refreshed only when a status label was passed in.
        If lblStatusMessages IsNot Nothing Then
            lblStatusMessages.Text = "Updating Bible file references..."
            lblStatusMessages.Refresh()
            Application.DoEvents()

            'force obtain of latest list of bibles in the userdatapath directory
            GetBibleList()
        End If
        Cursor.Current = Cursors.Default
        If lblStatusMessages IsNot Nothing Then
            lblStatusMessages.Text = ""
            lblStatusMessages.Refresh()
        End If

        If strMissingVerses <> "" Then
            ' The full list always goes to the clipboard.
            Clipboard.Clear()
            Clipboard.SetText(strMissingVerses)
            ' Lists longer than 300 characters are left out of the message box and are only in the
            ' clipboard.
            If strMissingVerses.Length > 300 Then
                MessageBox.Show("The process to create a Bible file was successful, although some verses did not have text." & Environment.NewLine _
                                & "Errors have been copied to the clipboard.", "Completed with missing verses", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("The process to create a Bible file was successful, although some verses did not have text." & Environment.NewLine _
                                & strMissingVerses & Environment.NewLine & "Errors have been copied to the clipboard.", "Completed with missing verses", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            MessageBox.Show("The process to create a Bible file was successful.", "Completed", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Imports an XML Bible one line at a time: book and chapter element lines set the current book
    ''' and chapter, and each verse element line is written at once into its skeleton row. The file
    ''' is created the same way as in the text import when it does not exist, and empty verses are
    ''' always reported.
    ''' </summary>
    Public Sub ProcessBibleXMLFile(ByVal lblStatusMessages As Label, ByVal pstrFile As String, ByVal pstrBibleName As String, ByVal pstrAbbreviation As String)
        'Process a Bible file in the OpenSong XML format
        'This method is only called by frmBibleBuilder.btnCreateDB_Click

        Dim strLine As String
        Dim iBook As Integer = 0
        Dim iChapter As Integer = 0
        Dim iVerse As Integer = 0
        Dim strVerseText As String = ""
        Dim strValue As String = ""
        Dim i As Integer, j As Integer, k As Integer

        Dim strSQL As String = ""

        Dim scConn As SQLiteConnection
        Dim scComm As SQLiteCommand
        Dim scTr As SQLiteTransaction
        Dim blnNewDB As Boolean = False
        Dim strDB As String = pstrAbbreviation.Replace("?", "").Replace("\", "").Replace(":", "") & ".db"
        ' Always True here, so missing verses are reported without asking.
        Dim blnCheckMissingVerses As Boolean = True
        Dim strMissingVerses As String = ""

        Cursor.Current = Cursors.WaitCursor

        ' Checked before opening, because opening with FailIfMissing=false creates the file.
        If File.Exists(IO.Path.Combine(gstrUserDataPath, strDB)) = False Then
            blnNewDB = True
        End If

        CheckForBibleClass()

        'create or open the selected bible file
        scConn = New SQLiteConnection()
        scConn.ConnectionString = "Data Source=" & IO.Path.Combine(gstrUserDataPath, strDB) & ";FailIfMissing=false;"
        scConn.Open()

        If blnNewDB = True Then
            If lblStatusMessages IsNot Nothing Then
                lblStatusMessages.Text = "Creating database structure...please wait..."
                lblStatusMessages.Refresh()
            End If
            Application.DoEvents()

            ' Each line of the resource is run as one statement, as in the text import.
            Dim arSQL() As String = SplitEx(My.Resources.Resources.BibleDB.ToString(), Environment.NewLine)
            scComm = New SQLiteCommand()
            scComm.CommandType = CommandType.Text
            scComm.Connection = scConn
            scTr = scConn.BeginTransaction()

            'run each line of BibleDB.sql to create the database structure
            For i = 0 To arSQL.Length - 1
                scComm.CommandText = arSQL(i)
                scComm.Transaction = scTr
                scComm.ExecuteNonQuery()
                Application.DoEvents()
            Next i
            scTr.Commit()

            scComm = Nothing
            If lblStatusMessages IsNot Nothing Then
                lblStatusMessages.Text = "Adding basic details..."
                lblStatusMessages.Refresh()
            End If

            'update translation details
            scTr = scConn.BeginTransaction()

            'insert new record
            strSQL = "insert into Details ([Description], Abbreviation) VALUES (@Description, @Abbreviation)"
            scComm = New SQLiteCommand()
            scComm.CommandType = CommandType.Text
            scComm.Connection = scConn
            scComm.Transaction = scTr
            scComm.CommandText = strSQL
            scComm.Parameters.AddWithValue("@Description", pstrBibleName.Trim())
            scComm.Parameters.AddWithValue("@Abbreviation", pstrAbbreviation.Trim())
            scComm.ExecuteNonQuery()
            scComm = Nothing

            If lblStatusMessages IsNot Nothing Then
                lblStatusMessages.Text = "Adding verse structure..."
                lblStatusMessages.Refresh()
            End If
            Application.DoEvents()

            'now add the skeleton Bible verse structure
            For i = 1 To mcBible.TotalBooks
                ' Same skeleton as the text import: chapters up to 170 per book, stopping at the
                ' first with no verses, in reading order.
                For j = 1 To 170
                    k = mcBible.GetBookChapterVerses(i, j)
                    If k = 0 Then
                        Exit For
                    End If

                    For iVerse = 1 To k
                        strSQL = "INSERT INTO Bible ([Book], Chapter, Verse) VALUES(" & i & ", " & j & ", " & iVerse & ")"
                        scComm = New SQLiteCommand()
                        scComm.CommandType = CommandType.Text
                        scComm.Connection = scConn
                        scComm.Transaction = scTr
                        scComm.CommandText = strSQL
                        scComm.ExecuteNonQuery()
                        scComm = Nothing
                    Next iVerse
                Next j
            Next i

            scTr.Commit()
            scTr = Nothing
            Application.DoEvents()
        End If


        'open text file and read through for matching verse text
        Dim scRead As StreamReader = New StreamReader(pstrFile)
        ' All verse updates share one transaction.
        scTr = scConn.BeginTransaction()
        iBook = 0
        iVerse = 0
        Do While scRead.EndOfStream = False
            strLine = scRead.ReadLine().Trim()

            ' Elements are recognised only at the start of a trimmed line, so each book, chapter
            ' and verse element must begin its own line.
            If strLine.StartsWith("<b ") Then
                strValue = GetSubElement(strLine, "n=")
                ' An unrecognised book name gives 0, so that book's verses are skipped until the
                ' next recognised book.
                iBook = mcBible.BookID(strValue)
            End If

            If strLine.StartsWith("<c ") Then
                strValue = GetSubElement(strLine, "n=")
                iChapter = ValInt(strValue)
            End If

            'now try to get the verse information
            If strLine.StartsWith("<v ") Then
                strValue = GetSubElement(strLine, "n=")
                iVerse = ValInt(strValue)
                strVerseText = GetItemContent(strLine, "v")
                'if this line contains italic text that ends with '</v>', then
                'account for this as we should strip it
                If strLine.Contains(")</v>") Then
                    Dim iFrom As Integer
                    Dim iTo As Integer = -1

                    iFrom = strVerseText.LastIndexOf("(")
                    For i = iFrom To 0 Step -1
                        If ".,:;""?!)".Contains(strVerseText.Substring(i, 1)) Then
                            iTo = i
                            Exit For
                        End If
                    Next i
                    If iTo > 0 Then
                        strVerseText = LeftStr(strVerseText, iTo + 1)
                    End If
                End If
            End If

            ' Book and chapter persist across verse lines; only the verse number and text are
            ' cleared after each write, so a line that is not a verse does not write again.
            If iBook <> 0 And iChapter <> 0 And iVerse <> 0 Then

                strVerseText = strVerseText.Replace(Environment.NewLine, "\par ")
                strVerseText = strVerseText.Replace(vbTab, "\tab ")

                'insert the verse into the database
                If lblStatusMessages IsNot Nothing Then
                    ' The status label shows each verse as it is written.
                    lblStatusMessages.Text = "Adding " & mcBible.BookName(iBook, False) & " " & iChapter & ":" & iVerse & "..."
                    lblStatusMessages.Refresh()
                End If

                ' The verse text is passed as a parameter; only the integer IDs are concatenated.
                strSQL = "update Bible set VerseText = @VerseText where Book = " & iBook.ToString _
           & " and Chapter = " & iChapter.ToString() _
           & " and Verse = " & iVerse.ToString()
                scComm = New SQLiteCommand()
                scComm.CommandType = CommandType.Text
                scComm.Connection = scConn
                scComm.Transaction = scTr
                scComm.CommandText = strSQL
                scComm.Parameters.AddWithValue("@VerseText", strVerseText)
                scComm.ExecuteNonQuery()
                scComm = Nothing
                Application.DoEvents()

                iVerse = 0
                strVerseText = ""
            End If

        Loop

        scRead.Close()
        scRead.Dispose()

        If lblStatusMessages IsNot Nothing Then
            lblStatusMessages.Text = "Finalising..."
            lblStatusMessages.Refresh()
        End If
        ' One commit covers every verse update in the file.
        scTr.Commit()

        If blnCheckMissingVerses = True Then
            Dim scRead2 As SQLiteDataReader
            ' Missing verses are skeleton rows whose text is still empty or NULL, listed in
            ' reading order.
            scComm = New SQLiteCommand("select * from Bible where VerseText='' or VerseText is null order by Book, Chapter, Verse", scConn)
            scRead2 = scComm.ExecuteReader()
            Do While scRead2.Read()
                strMissingVerses &= IIf(strMissingVerses = "", "", Environment.NewLine).ToString() & mcBible.BookName(CInt(scRead2("Book")), True) & " " & scRead2("Chapter").ToString() & ":" & scRead2("Verse").ToString() & " verse text is missing."
            Loop
            scRead2.Close()
        End If

        ' The connection is closed before GetBibleList opens every file again.
        scConn.Close()
        ' The Bible list is refreshed only when a status label was passed in.
        If lblStatusMessages IsNot Nothing Then
            lblStatusMessages.Text = "Updating Bible file references..."
            lblStatusMessages.Refresh()
            Application.DoEvents()

            'force obtain of latest list of bibles in the userdatapath directory
            GetBibleList()
        End If
        Cursor.Current = Cursors.Default
        If lblStatusMessages IsNot Nothing Then
            lblStatusMessages.Text = ""
            lblStatusMessages.Refresh()
        End If

        If strMissingVerses <> "" Then
            ' As in the text import, the full list goes to the clipboard and is shown only when it is short.
            Clipboard.SetText(strMissingVerses)
            MessageBox.Show("The process to create a Bible file was successful, although some verses did not have text." & Environment.NewLine & IIf(strMissingVerses.Length > 300, "", strMissingVerses & Environment.NewLine).ToString & "Errors have been copied to the clipboard.", "Completed with missing verses", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("The process to create a Bible file was successful.", "Completed", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Removes only "\par ", "\tab ", "\i " and braces, so "{\i word}" becomes "word"; other
    ''' control words such as \super are left in the text.
    ''' </summary>
    Private Function StripRTF(ByVal pstrRTF As String) As String
        Dim strReturn As String

        strReturn = pstrRTF.Replace("\par ", "").Replace("\tab ", "").Replace("\i ", "").Replace("{", "").Replace("}", "")

        StripRTF = strReturn
    End Function

    Private Function IsWholeNumber(ByVal pstrValue As String) As Boolean
        ' True only for one or more ASCII digits with nothing else, not even a trailing newline;
        ' Nothing and "" give False. Leading zeros pass, and the value is never converted, so
        ' large numbers cannot overflow here.
        Return pstrValue IsNot Nothing AndAlso Regex.IsMatch(pstrValue, "\A[0-9]+\z")
    End Function

    ''' <summary>
    ''' Creates and loads the book data once; every later call reuses the same instance.
    ''' </summary>
    Public Sub CheckForBibleClass()
        If mcBible Is Nothing Then
            mcBible = New clsBible
            mcBible.LoadData()
        End If
    End Sub

End Module
