Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

''' <summary>
''' The program-wide globals and the general helpers of LANBEZA. Other parts of the module sit in
''' their own files (Partial); the linked ValraVo modGeneral.vb adds GetSubElement, ValInt and
''' TrimCharacters.
''' </summary>
Partial Module modGeneral

#Region "Globals"

    ''' <summary>
    ''' The settings of the program, read from "Church Music Organiser.ini" at start-up and written
    ''' back when the main window closes. A property, so that INIFile() also reads it.
    ''' </summary>
    Public Property INIFile As clsSettings

    ''' <summary>
    ''' The bookmarked records of the open database.
    ''' </summary>
    Public gcBookmarks As clsBookmarks
    ''' <summary>
    ''' The record lists of the open database; modDB.ResetLists makes them anew on each connect.
    ''' </summary>
    Public gcSongList As clsSongList
    Public gcMeetingList As clsMeetingList
    Public gcContactList As clsContactList
    Public gcResourceList As clsResourceList
    ''' <summary>
    ''' Starts the help viewer (ValraVo) and remembers the topic of each form.
    ''' </summary>
    Public gcHelp As clsHelp
    ''' <summary>
    ''' The lyric sections (verse, chorus, bridge...). It must exist before the first clsSettings
    ''' is made, because clsSettings.clsOHD walks its sections.
    ''' </summary>
    Public gcLyric As clsLyric
    ''' <summary>
    ''' The CCLI usage recorder.
    ''' </summary>
    Public gcUpdateCCLI As clsUpdateCCLIControl
    ''' <summary>
    ''' Thumbnails of the background images, keyed by file path. Filled by the thumbnail thread
    ''' while the window reads it, so it is a synchronised Hashtable.
    ''' </summary>
    Public gdictThumnails As Hashtable
    ''' <summary>
    ''' The "no date" value. It is written to the database as null and is late enough for a
    ''' DateTimePicker (which refuses dates before 1753).
    ''' </summary>
    Public gdteNull As Date = New Date(1900, 1, 1)
    ''' <summary>
    ''' The format in which dates are shown. Text made with it must parse back with
    ''' Convert.ToDateTime.
    ''' </summary>
    Public gsDateFormat As String = "d MMM yyyy"
    ''' <summary>
    ''' Folder and file name of the open database.
    ''' </summary>
    Public gstrDBName As String = ""
    Public gstrDBPath As String = ""
    ''' <summary>
    ''' The folder of the settings file and Bible databases, and the folder of the user's notes.
    ''' </summary>
    Public gstrUserDataPath As String = ""
    Public gstrUserDocPath As String = ""
    ''' <summary>
    ''' Set when the user ticks "remember my choice" in a conflict dialog; the choice is then used
    ''' for the following records of the same run.
    ''' </summary>
    Public gblnRememberChoice As Boolean
    Public gintRememberedChoice As Integer

    ''' <summary>
    ''' The line break of this system.
    ''' </summary>
    Public ReadOnly NewLine As String = Environment.NewLine
    ''' <summary>
    ''' Character code of the Escape key.
    ''' </summary>
    Public Const vbKeyEscape As Integer = 27

    Private Const WM_SETREDRAW As Integer = &HB
    Private Declare Auto Function SendMessage Lib "user32" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Private Declare Function InternetGetConnectedState Lib "wininet.dll" (ByRef lpdwFlags As Integer, ByVal dwReserved As Integer) As Boolean

    ''' <summary>
    ''' The text encoding chosen in the options (INIFile.TextEncoding) for reading import files.
    ''' </summary>
    Public ReadOnly Property TextEncoding As Encoding
        Get
            Dim strEncoding As String = "Default"
            If INIFile IsNot Nothing AndAlso INIFile.TextEncoding IsNot Nothing Then strEncoding = INIFile.TextEncoding
            Select Case strEncoding.ToUpper
                Case "UTF8" : Return Encoding.UTF8
                Case "UTF7" : Return Encoding.UTF7
                Case "UTF32" : Return Encoding.UTF32
                Case "UNICODE" : Return Encoding.Unicode
                Case "ASCII" : Return Encoding.ASCII
                Case Else : Return Encoding.Default
            End Select
        End Get
    End Property

#End Region

#Region "Text"

    ''' <summary>
    ''' Returns the text between pstrTag (e.g. "&lt;name&gt;") and its closing tag, with the XML
    ''' entities turned back into characters. The tag is found whatever its case, because exports
    ''' and imports spell some tags differently. A missing tag gives "".
    ''' </summary>
    Public Function GetItemData(ByVal pstrData As String, ByVal pstrTag As String) As String
        Dim intStart As Integer
        Dim intEnd As Integer
        Dim strEndTag As String

        If String.IsNullOrEmpty(pstrData) Or String.IsNullOrEmpty(pstrTag) Then Return ""
        strEndTag = pstrTag.Insert(1, "/")
        intStart = pstrData.IndexOf(pstrTag, StringComparison.OrdinalIgnoreCase)
        If intStart < 0 Then Return ""
        intStart += pstrTag.Length
        intEnd = pstrData.IndexOf(strEndTag, intStart, StringComparison.OrdinalIgnoreCase)
        If intEnd < 0 Then Return ""
        Return XMLUnfix(pstrData.Substring(intStart, intEnd - intStart))
    End Function

    ''' <summary>
    ''' Returns the inner text of the first element named pstrElement (given without brackets; the
    ''' opening tag may hold attributes), markup and entities left as they are. "" when absent.
    ''' </summary>
    Public Function GetItemContent(ByVal pstrData As String, ByVal pstrElement As String) As String
        Dim intPos As Integer = 0
        Dim intStart As Integer
        Dim intEnd As Integer
        Dim chrNext As Char

        If String.IsNullOrEmpty(pstrData) Or String.IsNullOrEmpty(pstrElement) Then Return ""
        Do
            intPos = pstrData.IndexOf("<" & pstrElement, intPos, StringComparison.OrdinalIgnoreCase)
            If intPos < 0 Then Return ""
            If intPos + pstrElement.Length + 1 >= pstrData.Length Then Return ""
            chrNext = pstrData(intPos + pstrElement.Length + 1)
            ' "<title" must not match "<titles"
            If chrNext = ">"c Or chrNext = "/"c Or Char.IsWhiteSpace(chrNext) Then Exit Do
            intPos += 1
        Loop
        intStart = pstrData.IndexOf(">"c, intPos)
        If intStart < 0 Then Return ""
        ' a self-closing element has no content
        If pstrData(intStart - 1) = "/"c Then Return ""
        intStart += 1
        intEnd = pstrData.IndexOf("</" & pstrElement & ">", intStart, StringComparison.OrdinalIgnoreCase)
        If intEnd < 0 Then intEnd = pstrData.Length
        Return pstrData.Substring(intStart, intEnd - intStart)
    End Function

    ''' <summary>
    ''' Reads a Single from the front of the text ("8.25", "12pt"); 0 when there is no number.
    ''' </summary>
    Public Function ValSng(ByVal pstrText As String) As Single
        Return CSng(ValDbl(pstrText))
    End Function

    ''' <summary>
    ''' Reads a Double from the front of the text, in the current culture or else with a point as
    ''' decimal separator; 0 when there is no number.
    ''' </summary>
    Public Function ValDbl(ByVal pstrText As String) As Double
        Dim dblValue As Double
        Dim strText As String

        If pstrText Is Nothing Then Return 0
        strText = pstrText.Trim
        If Double.TryParse(strText, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, dblValue) Then Return dblValue
        If Double.TryParse(strText, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, dblValue) Then Return dblValue
        ' only the leading number of text like "12.5 kg"
        Dim mtcNumber As Match = Regex.Match(strText, "^[-+]?[0-9]*[.,]?[0-9]+")
        If mtcNumber.Success Then
            If Double.TryParse(mtcNumber.Value.Replace(",", "."), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, dblValue) Then Return dblValue
        End If
        Return 0
    End Function

    ''' <summary>
    ''' The first pintLength characters, or the whole text when it is shorter; "" for Nothing.
    ''' </summary>
    Public Function LeftStr(ByVal pstrText As String, ByVal pintLength As Integer) As String
        If pstrText Is Nothing Or pintLength <= 0 Then Return ""
        If pintLength >= pstrText.Length Then Return pstrText
        Return pstrText.Substring(0, pintLength)
    End Function

    ''' <summary>
    ''' The last pintLength characters, or the whole text when it is shorter; "" for Nothing.
    ''' </summary>
    Public Function RightStr(ByVal pstrText As String, ByVal pintLength As Integer) As String
        If pstrText Is Nothing Or pintLength <= 0 Then Return ""
        If pintLength >= pstrText.Length Then Return pstrText
        Return pstrText.Substring(pstrText.Length - pintLength)
    End Function

    ''' <summary>
    ''' Character code of the first character; 0 for an empty text.
    ''' </summary>
    Public Function AscStr(ByVal pstrChar As String) As Integer
        If String.IsNullOrEmpty(pstrChar) Then Return 0
        Return AscW(pstrChar(0))
    End Function

    ''' <summary>
    ''' Replaces every occurrence of pstrFind, compared as pComparison says.
    ''' </summary>
    Public Function ReplaceStr(ByVal pstrText As String, ByVal pstrFind As String, ByVal pstrReplace As String, ByVal pComparison As StringComparison) As String
        Return ReplaceStr(pstrText, pstrFind, pstrReplace, -1, pComparison)
    End Function

    ''' <summary>
    ''' Replaces the first pintCount occurrences of pstrFind (all of them when pintCount is below
    ''' 0), compared as pComparison says.
    ''' </summary>
    Public Function ReplaceStr(ByVal pstrText As String, ByVal pstrFind As String, ByVal pstrReplace As String, ByVal pintCount As Integer, ByVal pComparison As StringComparison) As String
        Dim sbResult As StringBuilder
        Dim intPos As Integer
        Dim intFound As Integer
        Dim intDone As Integer = 0

        If String.IsNullOrEmpty(pstrText) Or String.IsNullOrEmpty(pstrFind) Then Return pstrText
        If pstrReplace Is Nothing Then pstrReplace = ""
        sbResult = New StringBuilder
        intPos = 0
        Do
            If pintCount >= 0 And intDone >= pintCount Then Exit Do
            intFound = pstrText.IndexOf(pstrFind, intPos, pComparison)
            If intFound < 0 Then Exit Do
            sbResult.Append(pstrText, intPos, intFound - intPos)
            sbResult.Append(pstrReplace)
            intPos = intFound + pstrFind.Length
            intDone += 1
        Loop While intPos < pstrText.Length
        If intPos < pstrText.Length Then sbResult.Append(pstrText, intPos, pstrText.Length - intPos)
        Return sbResult.ToString
    End Function

    ''' <summary>
    ''' Makes text safe to stand between XML tags: &amp; &lt; &gt; &quot; &apos;.
    ''' </summary>
    Public Function XMLFix(ByVal pstrText As String) As String
        If pstrText Is Nothing Then Return ""
        Return pstrText.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;").Replace("'", "&apos;")
    End Function

    ''' <summary>
    ''' Turns the XML entities made by XMLFix (and numeric ones) back into characters.
    ''' </summary>
    Public Function XMLUnfix(ByVal pstrText As String) As String
        If pstrText Is Nothing Then Return ""
        If Not pstrText.Contains("&") Then Return pstrText
        Dim strText As String = pstrText.Replace("&lt;", "<").Replace("&gt;", ">").Replace("&quot;", """").Replace("&apos;", "'").Replace("&#39;", "'")
        strText = Regex.Replace(strText, "&#(x[0-9a-fA-F]+|[0-9]+);", Function(m As Match) As String
                                                                          Dim strCode As String = m.Groups(1).Value
                                                                          If strCode.StartsWith("x") Then Return ChrW(Convert.ToInt32(strCode.Substring(1), 16))
                                                                          Return ChrW(CInt(strCode))
                                                                      End Function)
        ' &amp; last, so that "&amp;lt;" becomes "&lt;" and not "<"
        Return strText.Replace("&amp;", "&")
    End Function

    ''' <summary>
    ''' Splits text at a separator given as a regular expression (so "\|" splits at "|").
    ''' </summary>
    Public Function SplitEx(ByVal pstrText As String, ByVal pstrSeparator As String) As String()
        If pstrText Is Nothing Then pstrText = ""
        Return Regex.Split(pstrText, pstrSeparator)
    End Function

    ''' <summary>
    ''' Splits one line of a delimited (CSV) file at pstrSeparator, taken literally. A field in
    ''' double quotes may hold the separator; a doubled quote inside it stands for one quote. Inside
    ''' a field, pstrMultilineSeparator stands for a line break. A line of Nothing (end of file)
    ''' gives an empty array.
    ''' </summary>
    Public Function SplitEx(ByVal pstrText As String, ByVal pstrSeparator As String, ByVal pstrMultilineSeparator As String) As String()
        Dim lstFields As New List(Of String)
        Dim sbField As New StringBuilder
        Dim blnQuoted As Boolean = False
        Dim intPos As Integer = 0

        If pstrText Is Nothing Then Return New String() {}
        If String.IsNullOrEmpty(pstrSeparator) Then pstrSeparator = ","
        Do While intPos < pstrText.Length
            If blnQuoted Then
                If pstrText(intPos) = """"c Then
                    If intPos + 1 < pstrText.Length AndAlso pstrText(intPos + 1) = """"c Then
                        sbField.Append(""""c)
                        intPos += 1
                    Else
                        blnQuoted = False
                    End If
                Else
                    sbField.Append(pstrText(intPos))
                End If
                intPos += 1
            ElseIf pstrText(intPos) = """"c And sbField.ToString.Trim = "" Then
                blnQuoted = True
                sbField.Length = 0
                intPos += 1
            ElseIf String.CompareOrdinal(pstrText, intPos, pstrSeparator, 0, pstrSeparator.Length) = 0 Then
                lstFields.Add(sbField.ToString)
                sbField.Length = 0
                intPos += pstrSeparator.Length
            Else
                sbField.Append(pstrText(intPos))
                intPos += 1
            End If
        Loop
        lstFields.Add(sbField.ToString)

        If Not String.IsNullOrEmpty(pstrMultilineSeparator) Then
            For intField As Integer = 0 To lstFields.Count - 1
                lstFields(intField) = lstFields(intField).Replace(pstrMultilineSeparator, Environment.NewLine)
            Next
        End If
        Return lstFields.ToArray
    End Function

    ''' <summary>
    ''' Trims spaces, tabs and line breaks from both ends of (multi-line) text; "" for Nothing.
    ''' </summary>
    Public Function ExtraTrim(ByVal pstrText As String) As String
        If pstrText Is Nothing Then Return ""
        Return pstrText.Trim(" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf, ControlChars.NullChar)
    End Function

    ''' <summary>
    ''' Returns pobjDefault when the value is DBNull or Nothing, else the value itself.
    ''' </summary>
    Public Function IfDBNull(ByVal pobjValue As Object, ByVal pobjDefault As Object) As Object
        If pobjValue Is Nothing OrElse Convert.IsDBNull(pobjValue) Then Return pobjDefault
        Return pobjValue
    End Function

    ''' <summary>
    ''' Like VB Choose: the pintIndex-th item, counted from 1; Nothing when out of range.
    ''' </summary>
    Public Function ChooseItem(Of T)(ByVal pintIndex As Integer, ByVal ParamArray paItems() As T) As T
        If paItems Is Nothing OrElse pintIndex < 1 OrElse pintIndex > paItems.Length Then Return Nothing
        Return paItems(pintIndex - 1)
    End Function

    ''' <summary>
    ''' Converts text between the form of the window (real line breaks) and the one-line form kept
    ''' in the INI file, where "~" stands for a line break.
    ''' </summary>
    ''' <param name="pblnToINI">True to make the INI form, False to read it back.</param>
    Public Function ConvertText(ByVal pstrText As String, ByVal pblnToINI As Boolean) As String
        If pstrText Is Nothing Then Return ""
        If pblnToINI Then
            Return pstrText.Replace(Environment.NewLine, "~").Replace(vbCr, "~").Replace(vbLf, "~")
        Else
            Return pstrText.Replace("~", Environment.NewLine)
        End If
    End Function

    ''' <summary>
    ''' True when no line of the text (line-break separated, trimmed) is longer than pintMaxLength,
    ''' so each line fits its database column.
    ''' </summary>
    Public Function CheckArrayLength(ByVal pstrText As String, ByVal pintMaxLength As Integer) As Boolean
        If pstrText Is Nothing Then Return True
        For Each strLine As String In pstrText.Replace(vbCr, "").Split(ControlChars.Lf)
            If strLine.Trim.Length > pintMaxLength Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' True when the text holds a digit.
    ''' </summary>
    Public Function ContainsNumbers(ByVal pstrText As String) As Boolean
        If pstrText Is Nothing Then Return False
        For Each chrItem As Char In pstrText
            If Char.IsDigit(chrItem) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' The integers joined by the separator ("1,2,3").
    ''' </summary>
    Public Function JoinIntArray(ByVal paintValues() As Integer, ByVal pstrSeparator As String) As String
        If paintValues Is Nothing Then Return ""
        Return String.Join(pstrSeparator, Array.ConvertAll(paintValues, Function(i As Integer) i.ToString))
    End Function

    ''' <summary>
    ''' The texts joined by the separator.
    ''' </summary>
    Public Function JoinStrArray(ByVal pastrValues() As String, ByVal pstrSeparator As String) As String
        If pastrValues Is Nothing Then Return ""
        Return String.Join(pstrSeparator, pastrValues)
    End Function

    ''' <summary>
    ''' The name with every character that may not stand in a file name (on Windows or here)
    ''' removed.
    ''' </summary>
    Public Function CleanFileName(ByVal pstrFileName As String) As String
        If pstrFileName Is Nothing Then Return ""
        Dim strResult As String = pstrFileName
        For Each chrBad As Char In Path.GetInvalidFileNameChars
            strResult = strResult.Replace(chrBad.ToString, "")
        Next
        For Each chrBad As Char In "\/:*?""<>|"
            strResult = strResult.Replace(chrBad.ToString, "")
        Next
        Return strResult.Trim
    End Function

    ''' <summary>
    ''' A user name made fit for a file name ("DOMAIN\user" gives "DOMAIN_user").
    ''' </summary>
    Public Function GetSafeUserID(ByVal pstrUser As String) As String
        If pstrUser Is Nothing Then Return ""
        Dim strResult As String = pstrUser
        For Each chrBad As Char In Path.GetInvalidFileNameChars
            strResult = strResult.Replace(chrBad, "_"c)
        Next
        For Each chrBad As Char In "\/:*?""<>| "
            strResult = strResult.Replace(chrBad, "_"c)
        Next
        Return strResult
    End Function

#End Region

#Region "Dates, colours, settings"

    ''' <summary>
    ''' True when the text is a date.
    ''' </summary>
    Public Function IsDateValid(ByVal pstrDate As String) As Boolean
        Dim dteValue As Date
        If String.IsNullOrEmpty(pstrDate) Then Return False
        Return Date.TryParse(pstrDate, dteValue)
    End Function

    ''' <summary>
    ''' Reads a gradient direction stored as the name of the value ("Vertical") or as its number;
    ''' Vertical when the text is neither.
    ''' </summary>
    Public Function CColorShade(ByVal pstrDirection As String) As ColourShadeDirection
        Dim cshResult As ColourShadeDirection
        If pstrDirection Is Nothing Then Return ColourShadeDirection.Vertical
        If [Enum].TryParse(pstrDirection.Trim, True, cshResult) AndAlso [Enum].IsDefined(GetType(ColourShadeDirection), cshResult) Then
            Return cshResult
        End If
        Return ColourShadeDirection.Vertical
    End Function

    ''' <summary>
    ''' The sort type ("string", "number", "date" or "boolean") of a field of a list section
    ''' ("Song", "Contact", "Resource"), as the sort dialog knows it. An unknown field keeps the
    ''' type given; an empty field has none.
    ''' </summary>
    Public Function CheckSortFieldType(ByVal pstrSection As String, ByVal pstrField As String, ByVal pstrFieldType As String) As String
        Dim strFields As String = ""
        Dim strTypes As String = ""
        Dim astrFields() As String
        Dim astrTypes() As String

        If String.IsNullOrEmpty(pstrField) Then Return ""
        Select Case pstrSection
            Case "Song"
                strFields = "Title|AuthorMusic|AuthorWords|Arranged|Source|SongNumber|Overhead|BibleReference|Signature|Beat"
                strTypes = "string|string|string|string|string|number|number|string|string|string"
            Case "Contact"
                strFields = "Surname|FirstName|Suburb|Postcode|PreferredRole|Active"
                strTypes = "string|string|string|number|string|boolean"
            Case "Resource"
                strFields = "TypeName|Description|Purchased|Cost|LastMaintenance|NextMaintenance"
                strTypes = "string|string|date|number|date|date"
        End Select
        astrFields = strFields.Split("|"c)
        astrTypes = strTypes.Split("|"c)
        For intLoop As Integer = 0 To astrFields.Length - 1
            If String.Compare(astrFields(intLoop), pstrField, StringComparison.OrdinalIgnoreCase) = 0 Then Return astrTypes(intLoop)
        Next
        If pstrFieldType Is Nothing OrElse pstrFieldType.Trim = "" Then Return "string"
        Return pstrFieldType.ToLower
    End Function

    ''' <summary>
    ''' Reads "&lt;dbVersion&gt;N&lt;/dbVersion&gt;" and returns True when a file of version N can be
    ''' loaded into the open database (N is not newer than it).
    ''' </summary>
    Public Function CheckXMLDBVersion(ByVal pstrLine As String) As Boolean
        Dim intFileVersion As Integer = ValInt(GetItemData(pstrLine, "<dbVersion>").Trim)
        Return intFileVersion <= GetDBVersion()
    End Function

#End Region

#Region "Files and folders"

    ''' <summary>
    ''' Makes sure the program's temporary folder (%TEMP%\LANBEZA, or a sub-folder of it) exists.
    ''' </summary>
    Public Sub CheckTempFolder(Optional ByVal pstrSubFolder As String = "")
        Dim strFolder As String = Path.Combine(Path.GetTempPath, "LANBEZA")
        If pstrSubFolder <> "" Then strFolder = Path.Combine(strFolder, pstrSubFolder)
        If Not Directory.Exists(strFolder) Then Directory.CreateDirectory(strFolder)
    End Sub

    ''' <summary>
    ''' Empties a folder: its files and sub-folders are deleted, the folder itself stays. A file
    ''' that cannot be deleted (in use) is left and the rest still go. A missing folder is ignored.
    ''' </summary>
    Public Sub DeleteFilesInFolder(ByVal pstrFolder As String)
        If String.IsNullOrEmpty(pstrFolder) OrElse Not Directory.Exists(pstrFolder) Then Exit Sub
        For Each strFile As String In Directory.GetFiles(pstrFolder)
            Try
                File.SetAttributes(strFile, FileAttributes.Normal)
                File.Delete(strFile)
            Catch
                'in use - leave it
            End Try
        Next
        For Each strFolder As String In Directory.GetDirectories(pstrFolder)
            DeleteFilesInFolder(strFolder)
            Try
                Directory.Delete(strFolder, False)
            Catch
                'not empty - leave it
            End Try
        Next
    End Sub

#End Region

#Region "Window and system"

    ''' <summary>
    ''' Stops a control painting while it is filled; EnableDrawing starts it again.
    ''' </summary>
    Public Sub DisableDrawing(ByVal pctl As Control)
        If pctl Is Nothing Then Exit Sub
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            If pctl.IsHandleCreated Then SendMessage(pctl.Handle, WM_SETREDRAW, 0, 0)
        Else
            ' no WM_SETREDRAW here: hold the layout instead
            pctl.SuspendLayout()
        End If
    End Sub

    ''' <summary>
    ''' Lets a control paint again after DisableDrawing and repaints it.
    ''' </summary>
    Public Sub EnableDrawing(ByVal pctl As Control)
        If pctl Is Nothing Then Exit Sub
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            If pctl.IsHandleCreated Then SendMessage(pctl.Handle, WM_SETREDRAW, 1, 0)
        Else
            pctl.ResumeLayout(True)
        End If
        pctl.Refresh()
    End Sub

    ''' <summary>
    ''' True when the machine has a working network connection.
    ''' </summary>
    Public Function IsInternetConnected() As Boolean
        Dim intFlags As Integer
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            Try
                Return InternetGetConnectedState(intFlags, 0) AndAlso (intFlags And INTERNET_Flags.INTERNET_CONNECTION_OFFLINE) = 0
            Catch ex As Exception When TypeOf ex Is DllNotFoundException Or TypeOf ex Is EntryPointNotFoundException
                'fall through
            End Try
        End If
        Return System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
    End Function

    ''' <summary>
    ''' Waits the given seconds while the window keeps responding.
    ''' </summary>
    Public Sub Pause(Optional ByVal pintSeconds As Integer = 1)
        Dim dteEnd As Date = Now.AddSeconds(pintSeconds)
        Do While Now < dteEnd
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

#End Region

#Region "Database file"

    ''' <summary>
    ''' Copies the open database's folder and name into the settings (INIFile.DataPath/DataName),
    ''' so the next start opens it.
    ''' </summary>
    Public Sub UpdateDBSettings()
        INIFile.DataPath = gstrDBPath
        INIFile.DataName = gstrDBName
    End Sub

    ''' <summary>
    ''' Puts the open database at the top of the recent files list (INIFile.RecentFiles), once.
    ''' </summary>
    Public Sub AdjustRecentFiles()
        Dim strFile As String

        If gstrDBName = "" Then Exit Sub
        strFile = Path.Combine(gstrDBPath, gstrDBName)
        If INIFile.RecentFiles Is Nothing Then INIFile.RecentFiles = New Specialized.StringCollection
        For intLoop As Integer = INIFile.RecentFiles.Count - 1 To 0 Step -1
            If String.Compare(INIFile.RecentFiles(intLoop), strFile, StringComparison.OrdinalIgnoreCase) = 0 Or INIFile.RecentFiles(intLoop) = "" Then
                INIFile.RecentFiles.RemoveAt(intLoop)
            End If
        Next
        INIFile.RecentFiles.Insert(0, strFile)
    End Sub

    ''' <summary>
    ''' Opens another database file. The bookmarks of the open one are saved, then it is closed
    ''' and the new one opened; when that fails the previous database is opened again and False
    ''' returned. On success the file heads the recent files and becomes the database of the next
    ''' start. The caller reloads the lists (InitialiseDatabaseConnection).
    ''' </summary>
    Public Function ChangeDB(ByVal pstrFile As String) As Boolean
        Dim strOldPath As String = gstrDBPath
        Dim strOldName As String = gstrDBName

        If String.IsNullOrEmpty(pstrFile) Then Return False
        If Not File.Exists(pstrFile) Then
            MessageBox.Show("The database file """ & pstrFile & """ cannot be found.", "Open Database", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        If modDB.ConnectionObject IsNot Nothing AndAlso gcBookmarks IsNot Nothing Then gcBookmarks.SaveBookmarks()
        DBConnect(False)
        gstrDBPath = Path.GetDirectoryName(Path.GetFullPath(pstrFile))
        gstrDBName = Path.GetFileName(pstrFile)
        Try
            DBConnect(True)
        Catch ex As Exception
            'DBConnect has told the user; go back to the previous database
            DBConnect(False)
            gstrDBPath = strOldPath
            gstrDBName = strOldName
            Try
                If gstrDBName <> "" Then DBConnect(True)
            Catch
                'nothing more can be done here
            End Try
            Return False
        End Try

        AdjustRecentFiles()
        UpdateDBSettings()
        Return True
    End Function

#End Region

End Module
