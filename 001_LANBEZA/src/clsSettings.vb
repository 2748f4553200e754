Imports System.IO

''' <summary>
''' Holds the application's user settings as public fields, together with the nested classes that
''' group related settings. Load fills the fields from an INI file, applying a default for each
''' missing key and migrating older key layouts. Save writes the current values back. Booleans are
''' stored as "-1" for True and "0" for False, matching the integer value of a Visual Basic True.
''' </summary>
Public Class clsSettings

    ''' <summary>
    ''' File name only. Save and Load join it to INIFilePath with Path.Combine, so reading and
    ''' writing always use the same full path.
    ''' </summary>
    Public INIFilename As String = "Church Music Organiser.ini"
    ''' <summary>
    ''' An empty value means no path has been chosen yet. Save and Load both replace it with
    ''' gstrUserDataPath before touching the file. Setting a different path before the first Load
    ''' therefore redirects both reading and writing.
    ''' </summary>
    Public INIFilePath As String = ""   'Different path since housed in Windows User Data directory (\{windows}\Documents and Settings\{user}\Application Data\Church Music Organiser\) for Windows XP 
    '                                     and (\{windows}\ProgramData\Church Music Organiser\) for Vista / 7.  Not available with AppData now
    Public INIReadOnly As Boolean


    'Window Settings 
    Public Top As Integer
    ''' <summary>
    ''' Window geometry is stored as plain integers under the "Window Settings" section. When the
    ''' keys are missing, Load uses 0 for Top and Left, 1031 for Width and 687 for Height.
    ''' </summary>
    Public Left As Integer
    Public Width As Integer
    Public Height As Integer
    ''' <summary>
    ''' Saved as the integer value of the enum. Load's default of 2 is FormWindowState.Maximized, so
    ''' a first run opens maximised.
    ''' </summary>
    Public WindowState As System.Windows.Forms.FormWindowState
    ''' <summary>
    ''' The initial value of 5 only lasts until Load runs. Load assigns 0 when the "ToolStrip
    ''' Padding" key is missing.
    ''' </summary>
    Public ToolStripPadding As Integer = 5
    Public ChurchName As String
    ''' <summary>
    ''' All of these licence fields are written to the "Settings" section, mostly under keys
    ''' beginning "CCLI ". The exception is WebBrowserConnectionType, which has no prefix.
    ''' </summary>
    Public CCLI As New clsCCLI
    ''' <summary>
    ''' Holds the display settings that apply when no profile is chosen. They are saved directly in
    ''' the "Settings" section. The clsOHD constructor reads gcLyric.Sections, so that collection
    ''' must already exist when a clsSettings is created.
    ''' </summary>
    Public OHD As New clsOHD
    ''' <summary>
    ''' One clsOHD per named profile, keyed by the profile name. Load adds one entry for each name
    ''' it finds in the numbered "OHD Profile n" keys.
    ''' </summary>
    Public OHDProfiles As New clsDictOHDProfiles
    ''' <summary>
    ''' Holds the profile names in order; the same names are the keys of OHDProfiles. Save's second
    ''' profile loop indexes this list without a Nothing check, so Save relies on Load having
    ''' created it first.
    ''' </summary>
    Public OHDProfileList As Specialized.StringCollection
    ''' <summary>
    ''' Only the name is stored. Load does not check it against OHDProfileList.
    ''' </summary>
    Public SelectedOHDProfile As String = "" ' to contain the selected OHD profile (i.e. OHD display settings from meetings)
    Public OHDBlackScreen As Boolean
    Public OHDKeystrokes As Boolean
    Public MediaStretchToFit As Boolean
    ''' <summary>
    ''' Persisted as "Recent Files 0", "Recent Files 1" and so on. Load stops at the first missing
    ''' index, so the numbering must stay contiguous from 0.
    ''' </summary>
    Public RecentFiles As Specialized.StringCollection
    ''' <summary>
    ''' Splitter positions and the notes height are integers. On a first run Load gives them the
    ''' defaults 249, 337, 300, 283 and 83.
    ''' </summary>
    Public Splitter As Integer
    Public SongDisplayExtra As String
    Public DataName As String
    Public DataPath As String
    Public ImagePath As String
    Public DetailsSplitter As Integer
    Public MeetingSplitter As Integer
    Public SongSplitter As Integer
    Public SongNotesHeight As Integer
    ''' <summary>
    ''' Expanded flags for collapsible panels. Load turns each into False only when the stored text
    ''' is exactly "0"; any other text becomes True.
    ''' </summary>
    Public MeetingDetailsExpanded As Boolean
    Public SongAuthorExpanded As Boolean
    Public SongCCLIExpanded As Boolean
    Public SongSourceExpanded As Boolean
    Public SongThemesExpanded As Boolean
    Public MeetingNewItemsExpanded As Boolean
    Public ResourceDisplayExtra As String
    Public ContactDisplayExtra As String
    Public MeetingDisplayExtra As String
    Public EnhancedMeetings As Boolean
    Public ContactListNameDisplay As String
    ''' <summary>
    ''' Each list keeps up to three sort levels, each with a field, a field type and a direction.
    ''' Load passes each field type through CheckSortFieldType, so the stored type may be replaced
    ''' on reading.
    ''' </summary>
    Public ContactListSort As New clsSorting
    Public SongListSort As New clsSorting
    Public ResourceListSort As New clsSorting
    ''' <summary>
    ''' Load assigns the string from the file straight to this Integer, relying on implicit
    ''' conversion. The default is "10".
    ''' </summary>
    Public EmailTimeout As Integer
    Public CurrentBible As String
    Public SongSimpleSearchField As String
    Public MeetingSimpleSearchField As String
    Public ContactSimpleSearchField As String
    Public ResourceSimpleSearchField As String
    Public RosterEmailText As String
    Public RosterEmailAttach As Boolean
    Public RosterEmailSubject As String
    Public EmailZipAttachments As Boolean
    Public EmailIndividualFiles As Boolean
    ''' <summary>
    ''' Margins are Single values in the "Document" section. Load defaults to 25 top, 20 bottom, 25
    ''' left, 25 right and paper type "A4".
    ''' </summary>
    Public DocumentSettings As New DocSettings
    Public DocumentOutputFullSequence As Boolean = False
    Public AdminMode As Boolean
    ''' <summary>
    ''' CheckVersion, LastCheckDate, AllowAutoCheck and DownloadedVersion make up the "Version"
    ''' section. The date is written in a fixed year-month-day pattern and validated on reading.
    ''' </summary>
    Public CheckVersion As String
    Public LastCheckDate As Date
    Public AllowAutoCheck As Boolean
    Public SMTP As New clsSMTP 'New the SMTP class
    ''' <summary>
    ''' Neither Save nor Load in this class reads or writes this object; it only holds its
    ''' constructor defaults here.
    ''' </summary>
    Public SyncDBSettings As New clsSyncDBSettings()
    ''' <summary>
    ''' Written as "-1" or "0" under the "DB" section. Load converts it with CBool, so any non-zero
    ''' numeric text reads back as True.
    ''' </summary>
    Public UTF16 As Boolean
    Public DownloadedVersion As String
    Public MediaExpanded As Boolean
    Public BibleRefExpanded As Boolean
    Public AskSampleDB As Boolean = False
    ''' <summary>
    ''' Stored and read back as free text, with "Default" used when the key is missing.
    ''' </summary>
    Public TextEncoding As String = "Default"
    Public FontSize As Single = 8.25
    Public FontName As String = "Tahoma"
    Public MediaPlayback As String = "WMP"
    Public MediaThumbnail As Boolean = True
    ''' <summary>
    ''' The same default appears in Load. The value is written and read as text under the "IE
    ''' Emulation" key.
    ''' </summary>
    Public IEEmulation As Integer = 11000
    ''' <summary>
    ''' Load creates both objects only when the INI still holds welcome or ending message keys in
    ''' the older layout. SavePostLoadUpdates writes them out and releases them.
    ''' </summary>
    Private cWelcomeMsg As clsCustomMessage    'used to temporarily store welcome/ending message data before write to new custommessage table
    Private cEndingMsg As clsCustomMessage
    ''' <summary>
    ''' Raised by Load's message migration or by either Transfer property setter. Only
    ''' SavePostLoadUpdates clears it.
    ''' </summary>
    Public PostLoadUpdates As Boolean = False

    ''' <summary>
    ''' Setting a value also raises PostLoadUpdates, even when the value is Nothing.
    ''' SavePostLoadUpdates skips a Nothing message, so assigning Nothing just marks the work as
    ''' pending without saving anything.
    ''' </summary>
    Public Property TransferWelcomeMessage() As clsCustomMessage
        Get
            Return cWelcomeMsg
        End Get
        Set(value As clsCustomMessage)
            cWelcomeMsg = value
            PostLoadUpdates = True
        End Set
    End Property

    ''' <summary>
    ''' Behaves exactly like TransferWelcomeMessage, but for the ending message slot.
    ''' </summary>
    Public Property TransferEndingMessage() As clsCustomMessage
        Get
            Return cEndingMsg
        End Get
        Set(value As clsCustomMessage)
            cEndingMsg = value
            PostLoadUpdates = True
        End Set
    End Property

    ''' <summary>
    ''' Does nothing unless PostLoadUpdates is set. Otherwise it saves each migrated message that is
    ''' present, then drops both references. A second call is therefore a no-op until new migration
    ''' data arrives.
    ''' </summary>
    Public Sub SavePostLoadUpdates()
        If PostLoadUpdates Then
            If cWelcomeMsg IsNot Nothing Then
                ' UpdateType.Replace is passed for both messages, so saving the same migrated
                ' message again goes through the same update mode.
                cWelcomeMsg.SaveRecord(UpdateType.Replace)
            End If
            If cEndingMsg IsNot Nothing Then
                cEndingMsg.SaveRecord(UpdateType.Replace)
            End If
            ' Clearing the objects and the flag together keeps them consistent, so the flag never
            ' points at messages that are already gone.
            cWelcomeMsg = Nothing
            cEndingMsg = Nothing
            PostLoadUpdates = False
        End If
    End Sub
    ''' <summary>
    ''' Writes every setting into the INI through one clsINI object, then commits the file once at
    ''' the end. If the file is marked read-only and the attribute cannot be removed, it returns
    ''' without writing anything.
    ''' </summary>
    Public Sub Save()
        'Saves LANBEZA Settings

        'Calls the internal Class "INI"
        Dim varINI As New clsINI
        ' Shared index for the profile and recent-file loops below. Each loop starts from 0 and
        ' numbers its keys from that index.
        Dim intLoop1 As Integer


        ' This is the same fallback as in Load, so Save called before Load still targets the user
        ' data folder.
        If INIFilePath = "" Then INIFilePath = gstrUserDataPath

        ' The attribute is rechecked only when Load or an earlier Save flagged the file as
        ' read-only. When the flag is False, execution goes straight on to writing.
        If INIReadOnly Then
            'Check to see if the file is Read-Only
            If (File.GetAttributes(Path.Combine(INIFilePath, INIFilename)) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                Try
                    'Try and take off the Read-Only attribute
                    File.SetAttributes(Path.Combine(INIFilePath, INIFilename), File.GetAttributes(Path.Combine(INIFilePath, INIFilename)) And Not FileAttributes.ReadOnly)
                    ' The attribute was removed, so the flag is cleared and the normal save
                    ' continues. Later saves then skip this check.
                    INIReadOnly = False
                Catch
                    'Attribute can't be modified.  Probably just set to on via Windows Explorer.  No action required.
                    INIReadOnly = True
                    ' Leaving here means no key is written and WriteFile is never reached. The
                    ' in-memory values stay as they are.
                    Exit Sub
                End Try
            End If
        End If

        ' The target file is set before any WriteString call. Immediately after, ClearTempSettings
        ' removes the "temp" entries from the OHD dictionaries. WriteOHDSettings walks every entry
        ' of those dictionaries, so a leftover "temp" key would otherwise be written, for example
        ' as "OHD temp Colour".
        varINI.Filename = Path.Combine(INIFilePath, INIFilename)

        'clear the temporary settings stored in OHD settings
        OHD.ClearTempSettings()

        ' Integers are written with ToString and flags as "-1" or "0". Load reads the same key
        ' names back, so a renamed key here must be renamed there too, or the value falls back to
        ' its default.
        varINI.WriteString("Window Settings", "Top", Top.ToString)
        varINI.WriteString("Window Settings", "Left", Left.ToString)
        varINI.WriteString("Window Settings", "Width", Width.ToString)
        varINI.WriteString("Window Settings", "Height", Height.ToString)
        ' CInt turns the enum into its numeric value, which Load casts back with CType.
        varINI.WriteString("Window Settings", "WindowState", CStr(CInt(WindowState)))
        varINI.WriteString("Window Settings", "ToolStrip Padding", ToolStripPadding.ToString)
        varINI.WriteString("Window Settings", "Splitter", Splitter.ToString)
        varINI.WriteString("Window Settings", "Details Splitter", DetailsSplitter.ToString)
        varINI.WriteString("Window Settings", "Meeting Splitter", MeetingSplitter.ToString)
        varINI.WriteString("Window Settings", "Song Splitter", SongSplitter.ToString)
        varINI.WriteString("Window Settings", "Song Notes Height", SongNotesHeight.ToString)
        ' IIf returns an Object here, so ToString turns the chosen "-1" or "0" into the string
        ' that WriteString expects.
        varINI.WriteString("Window Settings", "Meeting Details Expanded", IIf(MeetingDetailsExpanded, "-1", "0").ToString)
        varINI.WriteString("Window Settings", "Song Author Expanded", IIf(SongAuthorExpanded, "-1", "0").ToString)
        varINI.WriteString("Window Settings", "Song CCLI Expanded", IIf(SongCCLIExpanded, "-1", "0").ToString)
        varINI.WriteString("Window Settings", "Song Source Expanded", IIf(SongSourceExpanded, "-1", "0").ToString)
        varINI.WriteString("Window Settings", "Song Themes Expanded", IIf(SongThemesExpanded, "-1", "0").ToString)
        varINI.WriteString("Window Settings", "Meeting New Items Expanded", IIf(MeetingNewItemsExpanded, "-1", "0").ToString)
        varINI.WriteString("Window Settings", "OHD Media Expanded", IIf(MediaExpanded, "-1", "0").ToString)
        varINI.WriteString("Window Settings", "OHD BibleRef Expanded", IIf(BibleRefExpanded, "-1", "0").ToString)
        'only write to INI when difference to default value
        If Not FontName = "Tahoma" Or Not FontSize = 8.25 Then
            ' These keys are written only when either value differs from Tahoma at 8.25. Leaving
            ' them out is harmless because Load's defaults are the same pair. For example,
            ' FontName "Tahoma" with FontSize 9 writes both keys.
            varINI.WriteString("Window Settings", "FontName", FontName)
            varINI.WriteString("Window Settings", "FontSize", FontSize.ToString)
        End If
        ' Data locations are written as they are. Load trims the name and both paths when it reads
        ' them back.
        varINI.WriteString("Settings", "Data Name", DataName)
        varINI.WriteString("Settings", "Data Path", DataPath)
        varINI.WriteString("Settings", "Image Path", ImagePath)
        varINI.WriteString("Settings", "Admin Mode", IIf(AdminMode, "-1", "0").ToString)
        varINI.WriteString("Settings", "Church Name", ChurchName)
        ' Licence text fields are written as they are. Load trims most of them on reading.
        varINI.WriteString("Settings", "CCLI Number", CCLI.Number)
        varINI.WriteString("Settings", "CCLI Photocopy Licence", IIf(CCLI.PhotocopyLicence, "-1", "0").ToString)
        varINI.WriteString("Settings", "CCLI Output Format", CCLI.OutputFormat)
        varINI.WriteString("Settings", "CCLI Include Song Number", IIf(CCLI.IncludeSongNumber, "-1", "0").ToString)
        varINI.WriteString("Settings", "CCLI Song Output Format", CCLI.SongOutputFormat)
        ' These integer defaults are read back with ValInt, so they must stay numeric text.
        varINI.WriteString("Settings", "CCLI Digital Default", CCLI.DigitalDefault.ToString)
        varINI.WriteString("Settings", "CCLI Print Default", CCLI.PrintDefault.ToString)
        varINI.WriteString("Settings", "CCLI Record Default", CCLI.RecordDefault.ToString)
        varINI.WriteString("Settings", "CCLI Translation Default", CCLI.TranslationDefault.ToString)
        varINI.WriteString("Settings", "CCLI Music Default", CCLI.MusicDefault.ToString)
        varINI.WriteString("Settings", "CCLI Reported Default", IIf(CCLI.ReportedDefault, "-1", "0").ToString)
        varINI.WriteString("Settings", "CCLI User", CCLI.User)
        varINI.WriteString("Settings", "CCLI Password", CCLI.Password)
        varINI.WriteString("Settings", "CCLI Organisation Selection", CCLI.OrganisationSelection)
        ' This key has no "CCLI" prefix even though the value belongs to the licence object, and
        ' Load uses the same key.
        varINI.WriteString("Settings", "WebBrowser ConnectionType", CCLI.WebBrowserConnectionType.ToString)
        varINI.WriteString("Settings", "CCLI Control Delay", CCLI.ControlDelay.ToString)
        varINI.WriteString("Settings", "Ask Sample DB", IIf(AskSampleDB, "-1", "0").ToString)
        varINI.WriteString("Settings", "Text Encoding", TextEncoding)
        varINI.WriteString("Settings", "Media Playback", MediaPlayback)
        varINI.WriteString("Settings", "Media Thumbnail", IIf(MediaThumbnail, "-1", "0").ToString)
        ' The selected profile is stored by name. Load reads it back as free text.
        varINI.WriteString("Settings", "Selected OHD Profile", SelectedOHDProfile)

        ' OHDProfiles
        If OHDProfileList IsNot Nothing Then
            ' Names are written as "OHD Profile 0", "OHD Profile 1" and so on. Load reads them
            ' until the first missing index, so the order of this list is the order they load in.
            For intLoop1 = 0 To OHDProfileList.Count - 1
                varINI.WriteString("Settings", "OHD Profile " & CStr(intLoop1), OHDProfileList(intLoop1))
            Next
        End If
        'THIS is the default display option that appears when selected from main menu and not amended at the meeting level
        WriteOHDSettings("Settings", OHD, varINI)
        'now write other profiles
        For intLoop1 = 0 To OHDProfileList.Count - 1
            ' Each profile gets its own section named "OHDProfile:" plus the profile name. For
            ' example, a profile called Evening goes to the section "OHDProfile:Evening". The
            ' indexer expects OHDProfiles to hold an entry for every name in the list, which Load
            ' provides.
            WriteOHDSettings("OHDProfile:" & OHDProfileList(intLoop1), OHDProfiles(OHDProfileList(intLoop1)), varINI)
        Next

        If RecentFiles IsNot Nothing Then
            'Recent Files
            For intLoop1 = 0 To RecentFiles.Count - 1
                ' The recent-file keys mirror the profile numbering, and Load reads them with the
                ' same stop-at-first-gap loop.
                varINI.WriteString("Settings", "Recent Files " & CStr(intLoop1), RecentFiles(intLoop1))
            Next
        End If

        ' Display extras are written as they are, with no trimming or defaults applied on save.
        varINI.WriteString("Settings", "Song Display Extra", SongDisplayExtra)
        varINI.WriteString("Settings", "Meeting Display Extra", MeetingDisplayExtra)
        varINI.WriteString("Settings", "Contact Display Extra", ContactDisplayExtra)
        varINI.WriteString("Settings", "Resource Display Extra", ResourceDisplayExtra)
        varINI.WriteString("Settings", "Contact List Name Display", ContactListNameDisplay)
        varINI.WriteString("Settings", "Current Bible", CurrentBible)
        ' Same "-1"/"0" encoding as the other flags. Load treats anything but "0" as True for
        ' these four keys.
        varINI.WriteString("Settings", "Enhanced Meetings", IIf(EnhancedMeetings, "-1", "0").ToString)
        varINI.WriteString("Settings", "OHD Black Screen", IIf(OHDBlackScreen, "-1", "0").ToString)
        varINI.WriteString("Settings", "OHD Keystrokes", IIf(OHDKeystrokes, "-1", "0").ToString)
        varINI.WriteString("Settings", "Media StretchToFit", IIf(MediaStretchToFit, "-1", "0").ToString)

        ' SMTP Server Settings
        varINI.WriteString("Settings", "SMTP Server", SMTP.Server)
        ' Port and maximum recipients are written as integer text, and Load reads them back with
        ' ValInt.
        varINI.WriteString("Settings", "SMTP Port", SMTP.Port.ToString)
        varINI.WriteString("Settings", "SMTP Email", SMTP.Email)
        varINI.WriteString("Settings", "SMTP Password", SMTP.Password)
        varINI.WriteString("Settings", "SMTP Max Recipients", SMTP.MaxRecipients.ToString)
        ' The SSL flag uses the same encoding, and Load defaults it to "0" when the key is
        ' missing.
        varINI.WriteString("Settings", "SMTP Use SSL", IIf(SMTP.UseSSL, "-1", "0").ToString)

        'Simple search options.
        varINI.WriteString("Settings", "Song Simple Search Field", SongSimpleSearchField)
        ' Search fields are free text. Load substitutes "All" for any that are missing.
        varINI.WriteString("Settings", "Meeting Simple Search Field", MeetingSimpleSearchField)
        varINI.WriteString("Settings", "Contact Simple Search Field", ContactSimpleSearchField)
        varINI.WriteString("Settings", "Resource Simple Search Field", ResourceSimpleSearchField)
        ' Written as integer text in the "Settings" section.
        varINI.WriteString("Settings", "IE Emulation", IEEmulation.ToString)

        'Sorts
        varINI.WriteString("Sorting", "Contact Sort 1 Field", ContactListSort.Sort1Field)
        ' Each list writes nine keys, covering field, field type and direction for levels 1 to 3.
        ' The key names must match Load's "Sorting" reads exactly.
        varINI.WriteString("Sorting", "Contact Sort 1 FieldType", ContactListSort.Sort1FieldType)
        varINI.WriteString("Sorting", "Contact Sort 1 Direction", ContactListSort.Sort1Dir)
        varINI.WriteString("Sorting", "Contact Sort 2 Field", ContactListSort.Sort2Field)
        varINI.WriteString("Sorting", "Contact Sort 2 FieldType", ContactListSort.Sort2FieldType)
        varINI.WriteString("Sorting", "Contact Sort 2 Direction", ContactListSort.Sort2Dir)
        varINI.WriteString("Sorting", "Contact Sort 3 Field", ContactListSort.Sort3Field)
        varINI.WriteString("Sorting", "Contact Sort 3 FieldType", ContactListSort.Sort3FieldType)
        varINI.WriteString("Sorting", "Contact Sort 3 Direction", ContactListSort.Sort3Dir)
        ' The song list uses the same nine-key pattern as the contact list.
        varINI.WriteString("Sorting", "Song Sort 1 Field", SongListSort.Sort1Field)
        varINI.WriteString("Sorting", "Song Sort 1 FieldType", SongListSort.Sort1FieldType)
        varINI.WriteString("Sorting", "Song Sort 1 Direction", SongListSort.Sort1Dir)
        varINI.WriteString("Sorting", "Song Sort 2 Field", SongListSort.Sort2Field)
        varINI.WriteString("Sorting", "Song Sort 2 FieldType", SongListSort.Sort2FieldType)
        varINI.WriteString("Sorting", "Song Sort 2 Direction", SongListSort.Sort2Dir)
        varINI.WriteString("Sorting", "Song Sort 3 Field", SongListSort.Sort3Field)
        varINI.WriteString("Sorting", "Song Sort 3 FieldType", SongListSort.Sort3FieldType)
        varINI.WriteString("Sorting", "Song Sort 3 Direction", SongListSort.Sort3Dir)
        ' The resource list uses the same nine-key pattern as the contact list.
        varINI.WriteString("Sorting", "Resource Sort 1 Field", ResourceListSort.Sort1Field)
        varINI.WriteString("Sorting", "Resource Sort 1 FieldType", ResourceListSort.Sort1FieldType)
        varINI.WriteString("Sorting", "Resource Sort 1 Direction", ResourceListSort.Sort1Dir)
        varINI.WriteString("Sorting", "Resource Sort 2 Field", ResourceListSort.Sort2Field)
        varINI.WriteString("Sorting", "Resource Sort 2 FieldType", ResourceListSort.Sort2FieldType)
        varINI.WriteString("Sorting", "Resource Sort 2 Direction", ResourceListSort.Sort2Dir)
        varINI.WriteString("Sorting", "Resource Sort 3 Field", ResourceListSort.Sort3Field)
        varINI.WriteString("Sorting", "Resource Sort 3 FieldType", ResourceListSort.Sort3FieldType)
        varINI.WriteString("Sorting", "Resource Sort 3 Direction", ResourceListSort.Sort3Dir)

        ' Margins are written with Single.ToString and read back with ValSng.
        varINI.WriteString("Document", "Top Margin", DocumentSettings.DocumentMarginTop.ToString)
        varINI.WriteString("Document", "Bottom Margin", DocumentSettings.DocumentMarginBottom.ToString)
        varINI.WriteString("Document", "Left Margin", DocumentSettings.DocumentMarginLeft.ToString)
        varINI.WriteString("Document", "Right Margin", DocumentSettings.DocumentMarginRight.ToString)
        varINI.WriteString("Document", "Paper Type", DocumentSettings.DocumentPaperType)
        ' The full-sequence flag uses the same "-1"/"0" encoding.
        varINI.WriteString("Document", "Output Full Sequence", IIf(DocumentOutputFullSequence, "-1", "0").ToString)
        'Rosters
        varINI.WriteString("Rosters", "Email Text", RosterEmailText)
        ' Roster text and subject are free text. The attach flag is one of the values Load reads
        ' as True only when it equals "-1".
        varINI.WriteString("Rosters", "Email Subject", RosterEmailSubject)
        varINI.WriteString("Rosters", "Attach", IIf(RosterEmailAttach, "-1", "0").ToString)
        ' The ZIP flag is also read back as True only when it is "-1". The individual-files flag
        ' is False only when it is "0".
        varINI.WriteString("Email", "ZIP Attachments", IIf(EmailZipAttachments, "-1", "0").ToString)
        varINI.WriteString("Email", "Individual Files", IIf(EmailIndividualFiles, "-1", "0").ToString)
        varINI.WriteString("Email", "Email Timeout", EmailTimeout.ToString)

        ' Written as "-1" or "0", which CBool in Load turns back into True or False.
        varINI.WriteString("DB", "UseUTF16", IIf(UTF16, "-1", "0").ToString)

        'Version
        varINI.WriteString("Version", "Check Version", CheckVersion)
        ' The explicit format string keeps the stored date independent of the user's regional
        ' settings, matching the parse that Load performs.
        varINI.WriteString("Version", "Last Check Date", (LastCheckDate.ToString("yyyy-MM-dd")))
        varINI.WriteString("Version", "Allow AutoCheck", IIf(AllowAutoCheck, "-1", "0").ToString)
        varINI.WriteString("Version", "DownloadedVersion", DownloadedVersion)

        ' Single commit point. Every value set above is persisted by this call.
        varINI.WriteFile()
    End Sub

    ''' <summary>
    ''' Reads the INI once, then fills every field from it, using the third ReadString argument as
    ''' the value when a key is missing. Keys from older layouts are detected by reading them with a
    ''' sentinel default ("old value" or "old") and checking whether that sentinel came back. Load
    ''' ends by updating the read-only flag and linking fonts to their defaults.
    ''' </summary>
    Public Sub Load()
        'Loads Saved LANBEZA Settings
        'Declare variables
        Dim varINI As New clsINI
        ' Counter for the numbered profile and recent-file keys. It is reset to 0 before each
        ' loop.
        Dim lngLoop1 As Long
        Dim strResult As String
        ' Receives a new clsOHD per profile, so profiles never share dictionaries with each other
        ' or with OHD.
        Dim objOHDProfile As clsOHD

        ' Same fallback as in Save, so both methods resolve to the same file.
        If INIFilePath = "" Then INIFilePath = gstrUserDataPath

        ' The font defaults set here are replaced a few lines later by the "FontName" and
        ' "FontSize" reads, which use the same values as their own defaults.
        If My.Computer.Info.OSFullName.Contains("XP") Then
            'Set defaults for Windows XP owning users for font display
            FontName = "Tahoma"
            FontSize = 8.25
        End If

        'Call the internal Class "INI"
        varINI.ReadFile(Path.Combine(INIFilePath, INIFilename))

        'Read Values
        'Window Settings
        Top = ValInt(varINI.ReadString("Window Settings", "Top", "0"))
        ' ValInt converts each stored string to an integer. The literal third argument supplies
        ' the first-run value.
        Left = ValInt(varINI.ReadString("Window Settings", "Left", "0"))
        Width = ValInt(varINI.ReadString("Window Settings", "Width", "1031"))
        Height = ValInt(varINI.ReadString("Window Settings", "Height", "687"))
        ' The stored integer is cast straight back to FormWindowState. The default "2" gives
        ' Maximized.
        WindowState = CType(ValInt(varINI.ReadString("Window Settings", "WindowState", "2")), System.Windows.Forms.FormWindowState)
        ' A missing key gives 0 here, replacing the field's initial value of 5.
        ToolStripPadding = ValInt(varINI.ReadString("Window Settings", "ToolStrip Padding", "0"))
        Splitter = ValInt(varINI.ReadString("Window Settings", "Splitter", "249"))
        MeetingSplitter = ValInt(varINI.ReadString("Window Settings", "Meeting Splitter", "300"))
        DetailsSplitter = ValInt(varINI.ReadString("Window Settings", "Details Splitter", "337"))
        SongSplitter = ValInt(varINI.ReadString("Window Settings", "Song Splitter", "283"))
        SongNotesHeight = ValInt(varINI.ReadString("Window Settings", "Song Notes Height", "83"))
        ' Only the exact string "0" yields False, so "-1", "1" or "yes" all read as True.
        MeetingDetailsExpanded = IIf(varINI.ReadString("Window Settings", "Meeting Details Expanded", "-1") = "0", False, True)
        SongAuthorExpanded = IIf(varINI.ReadString("Window Settings", "Song Author Expanded", "-1") = "0", False, True)
        ' Unlike most panels, the CCLI, New Items, Media and BibleRef panels default to "0", so
        ' they start collapsed on a first run.
        SongCCLIExpanded = IIf(varINI.ReadString("Window Settings", "Song CCLI Expanded", "0") = "0", False, True)
        SongSourceExpanded = IIf(varINI.ReadString("Window Settings", "Song Source Expanded", "-1") = "0", False, True)
        SongThemesExpanded = IIf(varINI.ReadString("Window Settings", "Song Themes Expanded", "-1") = "0", False, True)
        MeetingNewItemsExpanded = IIf(varINI.ReadString("Window Settings", "Meeting New Items Expanded", "0") = "0", False, True)
        MediaExpanded = IIf(varINI.ReadString("Window Settings", "OHD Media Expanded", "0") = "0", False, True)
        BibleRefExpanded = IIf(varINI.ReadString("Window Settings", "OHD BibleRef Expanded", "0") = "0", False, True)
        'font settings
        FontName = varINI.ReadString("Window Settings", "FontName", "Tahoma")
        ' ValSng parses the size as a Single, matching the Single.ToString used by Save.
        FontSize = ValSng(varINI.ReadString("Window Settings", "FontSize", "8.25"))
        'Settings
        DataName = varINI.ReadString("Settings", "Data Name").Trim
        DataPath = varINI.ReadString("Settings", "Data Path").Trim
        ImagePath = varINI.ReadString("Settings", "Image Path").Trim
        ' The admin flag uses the same "0 means False" rule as the expanded flags.
        AdminMode = IIf(varINI.ReadString("Settings", "Admin Mode", "0") = "0", False, True)
        ' The placeholder church name is used until the user saves a real name.
        ChurchName = varINI.ReadString("Settings", "Church Name", "Your Church Name").Trim
        CCLI.Number = varINI.ReadString("Settings", "CCLI Number").Trim
        CCLI.PhotocopyLicence = IIf(varINI.ReadString("Settings", "CCLI Photocopy Licence", "0") = "0", False, True)
        CCLI.OutputFormat = varINI.ReadString("Settings", "CCLI Output Format", "Used by permission. CCLI Licence <#>").Trim()
        CCLI.IncludeSongNumber = IIf(varINI.ReadString("Settings", "CCLI Include Song Number", "-1") = "0", False, True)
        CCLI.SongOutputFormat = varINI.ReadString("Settings", "CCLI Song Output Format", "CCLI Song Number <#>").Trim()
        ' The licence default counters are parsed with ValInt.
        CCLI.DigitalDefault = ValInt(varINI.ReadString("Settings", "CCLI Digital Default", "0"))
        CCLI.PrintDefault = ValInt(varINI.ReadString("Settings", "CCLI Print Default", "0"))
        CCLI.RecordDefault = ValInt(varINI.ReadString("Settings", "CCLI Record Default", "0"))
        CCLI.TranslationDefault = ValInt(varINI.ReadString("Settings", "CCLI Translation Default", "0"))
        CCLI.MusicDefault = ValInt(varINI.ReadString("Settings", "CCLI Music Default", "0"))
        CCLI.ReportedDefault = IIf(varINI.ReadString("Settings", "CCLI Reported Default", "0") = "0", False, True)
        CCLI.User = varINI.ReadString("Settings", "CCLI User").Trim
        CCLI.Password = varINI.ReadString("Settings", "CCLI Password").Trim
        CCLI.OrganisationSelection = varINI.ReadString("Settings", "CCLI Organisation Selection").Trim
        ' The string is assigned to an Integer field by implicit conversion, with "1" used when
        ' the key is missing.
        CCLI.WebBrowserConnectionType = varINI.ReadString("Settings", "WebBrowser ConnectionType", "1")
        ' The trimmed text is assigned to the Integer ControlDelay by implicit conversion, with a
        ' default of "2".
        CCLI.ControlDelay = varINI.ReadString("Settings", "CCLI Control Delay", "2").Trim
        AskSampleDB = IIf(varINI.ReadString("Settings", "Ask Sample DB", "0") = "0", False, True)
        TextEncoding = varINI.ReadString("Settings", "Text Encoding", "Default")
        MediaPlayback = varINI.ReadString("Settings", "Media Playback", "WMP")
        ' Thumbnails default to on because the missing-key value is "-1".
        MediaThumbnail = IIf(varINI.ReadString("Settings", "Media Thumbnail", "-1") = "0", False, True)
        ' An empty string means no profile is selected.
        SelectedOHDProfile = varINI.ReadString("Settings", "Selected OHD Profile", "")
        ' Loads the default display settings from the "Settings" section first. The legacy
        ' conversions further down run after this call, so an old-style key present in the file
        ' overrides the value read here.
        ReadOHDSettings("Settings", OHD, varINI)

        ' Start profile numbering at "OHD Profile 0", matching Save.
        lngLoop1 = 0

        ' Read OHDProfiles
        OHDProfileList = New Specialized.StringCollection
        ' Reads numbered names until a read returns the sentinel "X". For example, keys 0, 1 and 3
        ' load only the first two, and a profile actually named X would end the list early.
        Do
            strResult = varINI.ReadString("Settings", "OHD Profile " & CStr(lngLoop1), "X")
            If strResult = "X" Then Exit Do
            OHDProfileList.Add(strResult)
            ' A new clsOHD is created for each profile, so every profile starts from constructor
            ' defaults and is then filled from its own "OHDProfile:" section.
            objOHDProfile = New clsOHD
            ReadOHDSettings("OHDProfile:" & strResult, objOHDProfile, varINI)
            ' The name becomes the dictionary key, the same key that Save uses to look the profile
            ' up.
            OHDProfiles.Add(strResult, objOHDProfile)
            lngLoop1 = lngLoop1 + 1
        Loop

        ' Present only in files from an older layout. The first read detects the key and the
        ' second reads its value. Because this runs after ReadOHDSettings, it overrides "OHD
        ' Display Bible Readings".
        If varINI.ReadString("Settings", "Display Bible Readings", "old value") <> "old value" Then
            OHD.DisplayBibleReadings = IIf(varINI.ReadString("Settings", "Display Bible Readings", "-1") = "0", False, True)
        End If

        ' Older files kept the song alignment in two standalone keys. If they exist, they are
        ' copied into the "Song" entry of the alignment dictionary, overriding what
        ' ReadOHDSettings set.
        If varINI.ReadString("Settings", "OHD Horizontal Alignment", "old value") <> "old value" Then
            'convert horiz & vert alignments from separate to single
            OHD.Alignment("Song").Horizontal = CType(ValInt(varINI.ReadString("Settings", "OHD Horizontal Alignment", AlignmentOptions.HorizontalAlignLeft)), AlignmentOptions)
            OHD.Alignment("Song").Vertical = CType(ValInt(varINI.ReadString("Settings", "OHD Vertical Alignment", AlignmentOptions.VerticalAlignBottom)), AlignmentOptions)
        End If
        If varINI.ReadString("Settings", "OHD Copyright Alignment", "old value") <> "old value" Then
            OHD.Alignment("Song.Copyright").Horizontal = CType(ValInt(varINI.ReadString("Settings", "OHD Copyright Alignment", AlignmentOptions.HorizontalAlignLeft)), AlignmentOptions)
        End If

        Dim strCopyrightDisable As String = varINI.ReadString("Settings", "OHD Copyright Disable", "0")
        If strCopyrightDisable = "0" Then
        ElseIf strCopyrightDisable = "-1" Then
            OHD.CopyrightOptions.DisplayType = CopyrightDisplay.None
        End If
        ' Display extras are read without a default and without trimming.
        SongDisplayExtra = varINI.ReadString("Settings", "Song Display Extra")
        MeetingDisplayExtra = varINI.ReadString("Settings", "Meeting Display Extra")
        ContactDisplayExtra = varINI.ReadString("Settings", "Contact Display Extra")
        ResourceDisplayExtra = varINI.ReadString("Settings", "Resource Display Extra")
        ' ContactListNameDisplay is trimmed after reading and falls back to the literal name
        ' expression shown when the key is missing.
        ContactListNameDisplay = varINI.ReadString("Settings", "Contact List Name Display", "Surname || ', ' || FirstName").Trim
        CurrentBible = varINI.ReadString("Settings", "Current Bible")
        EnhancedMeetings = IIf(varINI.ReadString("Settings", "Enhanced Meetings", "0") = "0", False, True)
        OHDBlackScreen = IIf(varINI.ReadString("Settings", "OHD Black Screen", "0") = "0", False, True)
        OHDKeystrokes = IIf(varINI.ReadString("Settings", "OHD Keystrokes", "-1") = "0", False, True)
        MediaStretchToFit = IIf(varINI.ReadString("Settings", "Media StretchToFit", "-1") = "0", False, True)
        ' The text is assigned to an Integer by implicit conversion, with "11000" matching the
        ' field's initial value.
        IEEmulation = varINI.ReadString("Settings", "IE Emulation", "11000")

        ' Reset the counter so recent files number from 0.
        lngLoop1 = 0

        'Recent Files
        RecentFiles = New Specialized.StringCollection
        ' Uses the same sentinel loop as the profiles, stopping at the first missing "Recent Files
        ' n" key.
        Do
            strResult = varINI.ReadString("Settings", "Recent Files " & CStr(lngLoop1), "X")
            If strResult = "X" Then Exit Do
            RecentFiles.Add(strResult)
            lngLoop1 = lngLoop1 + 1
        Loop

        'SMTP Options
        SMTP.Server = varINI.ReadString("Settings", "SMTP Server").Trim
        ' A missing port or recipient limit reaches ValInt with no default supplied.
        SMTP.Port = ValInt(varINI.ReadString("Settings", "SMTP Port"))
        SMTP.Email = varINI.ReadString("Settings", "SMTP Email").Trim
        SMTP.Password = varINI.ReadString("Settings", "SMTP Password").Trim
        SMTP.MaxRecipients = ValInt(varINI.ReadString("Settings", "SMTP Max Recipients"))
        ' SSL stays off unless the stored value is something other than "0".
        SMTP.UseSSL = IIf(varINI.ReadString("Settings", "SMTP Use SSL", "0") = "0", False, True)

        'Simple search options.
        SongSimpleSearchField = varINI.ReadString("Settings", "Song Simple Search Field", "All")
        ' "All" is the fallback search field for each of the four lists.
        MeetingSimpleSearchField = varINI.ReadString("Settings", "Meeting Simple Search Field", "All")
        ContactSimpleSearchField = varINI.ReadString("Settings", "Contact Simple Search Field", "All")
        ResourceSimpleSearchField = varINI.ReadString("Settings", "Resource Simple Search Field", "All")

        'Sorts
        'Contacts
        ContactListSort.Sort1Field = varINI.ReadString("Sorting", "Contact Sort 1 Field", "Surname")
        ' Contacts sort by "Surname" as a string on level 1 by default. Levels 2 and 3 default to
        ' empty.
        ContactListSort.Sort1FieldType = varINI.ReadString("Sorting", "Contact Sort 1 FieldType", "string")
        ContactListSort.Sort1Dir = varINI.ReadString("Sorting", "Contact Sort 1 Direction", "")
        ContactListSort.Sort2Field = varINI.ReadString("Sorting", "Contact Sort 2 Field", "")
        ContactListSort.Sort2FieldType = varINI.ReadString("Sorting", "Contact Sort 2 FieldType", "")
        ContactListSort.Sort2Dir = varINI.ReadString("Sorting", "Contact Sort 2 Direction", "")
        ContactListSort.Sort3Field = varINI.ReadString("Sorting", "Contact Sort 3 Field", "")
        ContactListSort.Sort3FieldType = varINI.ReadString("Sorting", "Contact Sort 3 FieldType", "")
        ContactListSort.Sort3Dir = varINI.ReadString("Sorting", "Contact Sort 3 Direction", "")

        'test adjustment for clearing sort 2 field with incorrect ini write
        If ContactListSort.Sort2Field = "string" Then
            ' This check exists only for contact sort level 2. The song and resource lists have no
            ' equivalent.
            ContactListSort.Sort2Field = ""
        End If

        ' Every level's field type is replaced by what CheckSortFieldType returns for that list
        ' name, field and stored type, including levels whose field is empty.
        ContactListSort.Sort1FieldType = CheckSortFieldType("Contact", ContactListSort.Sort1Field, ContactListSort.Sort1FieldType)
        ContactListSort.Sort2FieldType = CheckSortFieldType("Contact", ContactListSort.Sort2Field, ContactListSort.Sort2FieldType)
        ContactListSort.Sort3FieldType = CheckSortFieldType("Contact", ContactListSort.Sort3Field, ContactListSort.Sort3FieldType)

        'Songs
        SongListSort.Sort1Field = varINI.ReadString("Sorting", "Song Sort 1 Field", "Title")
        ' Songs sort by "Title" as a string on level 1 by default.
        SongListSort.Sort1FieldType = varINI.ReadString("Sorting", "Song Sort 1 FieldType", "string")
        SongListSort.Sort1Dir = varINI.ReadString("Sorting", "Song Sort 1 Direction", "")
        SongListSort.Sort2Field = varINI.ReadString("Sorting", "Song Sort 2 Field", "")
        SongListSort.Sort2FieldType = varINI.ReadString("Sorting", "Song Sort 2 FieldType", "")
        SongListSort.Sort2Dir = varINI.ReadString("Sorting", "Song Sort 2 Direction", "")
        SongListSort.Sort3Field = varINI.ReadString("Sorting", "Song Sort 3 Field", "")
        SongListSort.Sort3FieldType = varINI.ReadString("Sorting", "Song Sort 3 FieldType", "")
        SongListSort.Sort3Dir = varINI.ReadString("Sorting", "Song Sort 3 Direction", "")

        ' Song field types are corrected the same way as the contact ones.
        SongListSort.Sort1FieldType = CheckSortFieldType("Song", SongListSort.Sort1Field, SongListSort.Sort1FieldType)
        SongListSort.Sort2FieldType = CheckSortFieldType("Song", SongListSort.Sort2Field, SongListSort.Sort2FieldType)
        SongListSort.Sort3FieldType = CheckSortFieldType("Song", SongListSort.Sort3Field, SongListSort.Sort3FieldType)

        'Resources
        ResourceListSort.Sort1Field = varINI.ReadString("Sorting", "Resource Sort 1 Field", "Description")
        ' Resources sort by "Description" as a string on level 1 by default.
        ResourceListSort.Sort1FieldType = varINI.ReadString("Sorting", "Resource Sort 1 FieldType", "string")
        ResourceListSort.Sort1Dir = varINI.ReadString("Sorting", "Resource Sort 1 Direction", "")
        ResourceListSort.Sort2Field = varINI.ReadString("Sorting", "Resource Sort 2 Field", "")
        ResourceListSort.Sort2FieldType = varINI.ReadString("Sorting", "Resource Sort 2 FieldType", "")
        ResourceListSort.Sort2Dir = varINI.ReadString("Sorting", "Resource Sort 2 Direction", "")
        ResourceListSort.Sort3Field = varINI.ReadString("Sorting", "Resource Sort 3 Field", "")
        ResourceListSort.Sort3FieldType = varINI.ReadString("Sorting", "Resource Sort 3 FieldType", "")
        ResourceListSort.Sort3Dir = varINI.ReadString("Sorting", "Resource Sort 3 Direction", "")
        ' Resource field types are corrected the same way as the contact ones.
        ResourceListSort.Sort1FieldType = CheckSortFieldType("Resource", ResourceListSort.Sort1Field, ResourceListSort.Sort1FieldType)
        ResourceListSort.Sort2FieldType = CheckSortFieldType("Resource", ResourceListSort.Sort2Field, ResourceListSort.Sort2FieldType)
        ResourceListSort.Sort3FieldType = CheckSortFieldType("Resource", ResourceListSort.Sort3Field, ResourceListSort.Sort3FieldType)

        'Document settings
        DocumentSettings.DocumentMarginTop = ValSng(varINI.ReadString("Document", "Top Margin", "25"))
        ' Margins go through ValSng, so Single values written by Save round-trip.
        DocumentSettings.DocumentMarginBottom = ValSng(varINI.ReadString("Document", "Bottom Margin", "20"))
        DocumentSettings.DocumentMarginLeft = ValSng(varINI.ReadString("Document", "Left Margin", "25"))
        DocumentSettings.DocumentMarginRight = ValSng(varINI.ReadString("Document", "Right Margin", "25"))
        ' The paper type is free text with "A4" as the default.
        DocumentSettings.DocumentPaperType = varINI.ReadString("Document", "Paper Type", "A4")
        ' Output Full Sequence is True unless the stored text is "0".
        DocumentOutputFullSequence = IIf(varINI.ReadString("Document", "Output Full Sequence", "0") = "0", False, True)
        ' This default template is used until the user saves their own roster text.
        RosterEmailText = varINI.ReadString("Rosters", "Email Text", "Hi, <firstname>,~~Your roster for the period until <enddate> is:~<roster>~~Let me know if there are any problems.")
        RosterEmailSubject = varINI.ReadString("Rosters", "Email Subject", "Roster Information")
        ' The opposite test from most flags: only the exact text "-1" gives True. A stored "1"
        ' therefore reads as False here, but as True for keys tested against "0".
        RosterEmailAttach = IIf(varINI.ReadString("Rosters", "Attach", "-1") = "-1", True, False)
        ' ZIP attachments also need exactly "-1" to be True.
        EmailZipAttachments = IIf(varINI.ReadString("Email", "ZIP Attachments", "-1") = "-1", True, False)
        ' Individual files is False only for "0", so any other text turns it on.
        EmailIndividualFiles = IIf(varINI.ReadString("Email", "Individual Files", "0") = "0", False, True)
        ' The string is assigned straight to the Integer field by implicit conversion, with a
        ' default of "10".
        EmailTimeout = varINI.ReadString("Email", "Email Timeout", "10")

        ' CBool on the stored text turns "0" into False and "-1" into True.
        UTF16 = CBool(varINI.ReadString("DB", "UseUTF16", "0"))

        'Interrupt
        If varINI.ReadString("Interrupt", "Message", "old value") <> "old value" Then
            ' A separate "Interrupt" section exists only in older files. Because this runs after
            ' ReadOHDSettings, its values replace the "OHD Interrupt ..." values already loaded
            ' into OHD.
            OHD.Interrupt.Message = varINI.ReadString("Interrupt", "Message", "Default message")
            OHD.Interrupt.FontSize = ValInt(varINI.ReadString("Interrupt", "FontSize", "40"))
            OHD.Interrupt.Time = varINI.ReadString("Interrupt", "Display Time", "00:00:15")
            OHD.Interrupt.Position = varINI.ReadString("Interrupt", "Position", "Bottom")
        End If

        ' Older interrupt colours are moved into OHD's colour table and its "Interrupt" background
        ' entry.
        If varINI.ReadString("Interrupt", "ForeColour", "old value") <> "old value" Then
            ' The string result is stored into the integer colour table by implicit conversion.
            OHD.Colours("Interrupt") = varINI.ReadString("Interrupt", "ForeColour", "16777215")
            OHD.Backgrounds("Interrupt").BackColor = ValInt(varINI.ReadString("Interrupt", "BackColour", "0"))
            OHD.Backgrounds("Interrupt").GradientColor = ValInt(varINI.ReadString("Interrupt", "Gradient Colour", "0"))
            ' CColorShade turns the stored direction text into a value that is cast to
            ' ColourShadeDirection. The default text is the name of Vertical.
            OHD.Backgrounds("Interrupt").GradientDirection = CType(CColorShade(varINI.ReadString("Interrupt", "Gradient Direction", ColourShadeDirection.Vertical.ToString)), ColourShadeDirection)
        End If

        'Version
        CheckVersion = varINI.ReadString("Version", "Check Version", "")
        ' The auto-check flag also requires exactly "-1" to be True, and "-1" is also the default.
        AllowAutoCheck = IIf(varINI.ReadString("Version", "Allow AutoCheck", "-1") = "-1", True, False)
        ' The date is first checked with IsDateValid and parsed only if that check passes.
        If IsDateValid(varINI.ReadString("Version", "Last Check Date", "1900-01-01")) Then
            LastCheckDate = Convert.ToDateTime(varINI.ReadString("Version", "Last Check Date", "1900-01-01"))
        Else
            ' Unparseable text gives gdteNull instead of throwing an exception.
            LastCheckDate = gdteNull
        End If
        ' An empty string means no downloaded version is recorded.
        DownloadedVersion = varINI.ReadString("Version", "DownloadedVersion", "")

        'CustomMessage related migrations - may be able to be removed after several releases

        If varINI.ReadString("Settings", "OHD WelcomeMessage Text", "old value") <> "old value" _
                Or varINI.ReadString("Settings", "OHD Welcome Background Default", "old value") <> "old value" _
                Or varINI.ReadString("Settings", "OHD Welcome Message Colour", "old value") <> "old value" _
                Or varINI.ReadString("Settings", "OHD Welcome Message Font AllDefaults", "old value") <> "old value" _
                Or varINI.ReadString("Settings", "OHD Include Welcome", "old value") <> "old value" _
                Or varINI.ReadString("Settings", "OHD EndingMessage Text", "old value") <> "old value" Then

            ' Any one of the six probe keys triggers the migration. Both message objects are then
            ' created and flagged for saving, even if the file only held welcome keys or only
            ' ending keys.
            cWelcomeMsg = New clsCustomMessage
            cEndingMsg = New clsCustomMessage
            PostLoadUpdates = True

            ' The welcome record is named "WelcomeMessage" and the ending record "EndingMessage".
            cWelcomeMsg.Name = "WelcomeMessage"
            ' Each property is read in two steps: first test with the sentinel "old", then read
            ' the real value. The second call's default only matters if the key disappears between
            ' the two reads.
            If varINI.ReadString("Settings", "OHD WelcomeMessage Colour", "old") <> "old" Then
                cWelcomeMsg.ColorContent = ValInt(varINI.ReadString("Settings", "OHD WelcomeMessage Colour", "16777215"))
            End If
            If varINI.ReadString("Settings", "OHD WelcomeMessage Font AllDefaults", "old") <> "old" Then
                ' CBool accepts the stored "-1" or "0" form of AllDefaults.
                cWelcomeMsg.FontContent.AllDefaults = CBool(varINI.ReadString("Settings", "OHD WelcomeMessage Font AllDefaults", "-1"))
            End If
            If varINI.ReadString("Settings", "OHD WelcomeMessage Font", "old") <> "old" Then
                ' ExtractData accepts either a bare font name or a name followed by three
                ' "|"-separated flags, and the default has the four-part form.
                cWelcomeMsg.FontContent.ExtractData = varINI.ReadString("Settings", "OHD WelcomeMessage Font", "(default)|0|0|0")
            End If
            If varINI.ReadString("Settings", "OHD WelcomeMessage Background Default", "old") <> "old" Then
                ' IIf yields True only for exactly "-1", and CBool then turns that Object result
                ' into a Boolean.
                cWelcomeMsg.Background.UseDefault = CBool(IIf(varINI.ReadString("Settings", "OHD WelcomeMessage Background Default", "-1") = "-1", True, False))
            End If
            If varINI.ReadString("Settings", "OHD WelcomeMessage Background Colour", "old") <> "old" Then
                ' The fallback background colour is taken from OHD's "CustomMessage" background.
                cWelcomeMsg.Background.BackColor = ValInt(varINI.ReadString("Settings", "OHD WelcomeMessage Background Colour", OHD.Backgrounds("CustomMessage").BackColor.ToString))
            End If
            If varINI.ReadString("Settings", "OHD WelcomeMessage Gradient Colour", "old") <> "old" Then
                cWelcomeMsg.Background.GradientColor = ValInt(varINI.ReadString("Settings", "OHD WelcomeMessage Gradient Colour", OHD.Backgrounds("CustomMessage").GradientColor.ToString))
            End If
            If varINI.ReadString("Settings", "OHD WelcomeMessage Gradient Direction", "old") <> "old" Then
                cWelcomeMsg.Background.GradientDirection = CType(CColorShade(varINI.ReadString("Settings", "OHD WelcomeMessage Gradient Direction", CType(OHD.Backgrounds("CustomMessage").GradientDirection, String))), ColourShadeDirection)
            End If
            If varINI.ReadString("Settings", "OHD WelcomeMessage Background Image", "old") <> "old" Then
                cWelcomeMsg.Background.ImageFile = varINI.ReadString("Settings", "OHD WelcomeMessage Background Image", "")
            End If
            If varINI.ReadString("Settings", "OHD WelcomeMessage Horizontal Alignment", "old") <> "old" Then
            End If

            'discontinued version pre 3.2.4
            If varINI.ReadString("Settings", "OHD Welcome Background Default", "old") <> "old" Then
                ' These older key spellings are read after the newer ones above. When a file holds
                ' both spellings, the older value is the one that stays.
                cWelcomeMsg.Background.UseDefault = IIf(varINI.ReadString("Settings", "OHD Welcome Background Default", "-1") = "-1", True, False)
            End If
            If varINI.ReadString("Settings", "OHD Welcome Background Colour", "old") <> "old" Then
                cWelcomeMsg.Background.BackColor = ValInt(varINI.ReadString("Settings", "OHD Welcome Background Colour", OHD.Backgrounds("CustomMessage").BackColor.ToString))
            End If
            If varINI.ReadString("Settings", "OHD Welcome Gradient Colour", "old") <> "old" Then
                cWelcomeMsg.Background.GradientColor = ValInt(varINI.ReadString("Settings", "OHD Welcome Gradient Colour", OHD.Backgrounds("CustomMessage").GradientColor.ToString))
            End If

            If varINI.ReadString("Settings", "OHD Welcome Background Image", "old") <> "old" Then
                cWelcomeMsg.Background.ImageFile = varINI.ReadString("Settings", "OHD Welcome Background Image", "")
            End If
            If varINI.ReadString("Settings", "OHD Welcome Gradient Direction", "old") <> "old" Then
                cWelcomeMsg.Background.GradientDirection = CType(CColorShade(varINI.ReadString("Settings", "OHD Welcome Gradient Direction", CType(OHD.Backgrounds("CustomMessage").GradientDirection, String))), ColourShadeDirection)
            End If
            If varINI.ReadString("Settings", "OHD Welcome Message Colour", "old") <> "old" Then
                ' The welcome content colour can come from either the newer or the older key
                ' spelling.
                cWelcomeMsg.ColorContent = ValInt(varINI.ReadString("Settings", "OHD Welcome Message Colour", "16777215"))
            End If
            If varINI.ReadString("Settings", "OHD Welcome Message Horizontal Alignment", "old") <> "old" Then
            End If
            If varINI.ReadString("Settings", "OHD Welcome Message Font AllDefaults", "old") <> "old" Then
                ' The older font keys also override the newer ones read above.
                cWelcomeMsg.FontContent.AllDefaults = CBool(varINI.ReadString("Settings", "OHD Welcome Message Font AllDefaults", "-1"))
            End If
            If varINI.ReadString("Settings", "OHD Welcome Message Font", "old") <> "old" Then
                cWelcomeMsg.FontContent.ExtractData = varINI.ReadString("Settings", "OHD Welcome Message Font", "(default)|0|0|0")
            End If

            If varINI.ReadString("Settings", "OHD WelcomeMessage Include", "old") <> "old" Then
                ' Whenever the include flag is present, the rule is set to "At start~{any}"
                ' alongside it.
                cWelcomeMsg.Include = CBool(varINI.ReadString("Settings", "OHD WelcomeMessage Include", "0"))
                cWelcomeMsg.IncludeRule = "At start~{any}"
            End If
            If varINI.ReadString("Settings", "OHD WelcomeMessage Text", "old") <> "old" Then
                ' The stored text goes through ConvertText with False before becoming the message
                ' content.
                cWelcomeMsg.Content = ConvertText(varINI.ReadString("Settings", "OHD WelcomeMessage Text", ""), False)
            End If

            If varINI.ReadString("Settings", "OHD WelcomeMessage Animate", "old") <> "old" Then
                ' The newer-layout animation, loop and auto-advance flags are converted with
                ' CBool.
                cWelcomeMsg.Animate = CBool(varINI.ReadString("Settings", "OHD WelcomeMessage Animate", "0"))
            End If
            If varINI.ReadString("Settings", "OHD WelcomeMessage Loop", "old") <> "old" Then
                cWelcomeMsg.Loop = CBool(varINI.ReadString("Settings", "OHD WelcomeMessage Loop", "0"))
            End If
            If varINI.ReadString("Settings", "OHD WelcomeMessage AutoAdvance", "old") <> "old" Then
                cWelcomeMsg.AutoAdvance = CBool(varINI.ReadString("Settings", "OHD WelcomeMessage AutoAdvance", "0"))
            End If
            If varINI.ReadString("Settings", "OHD WelcomeMessage AutoAdvance Time", "old") <> "old" Then
                ' A missing auto-advance time falls back to "10" and is parsed with ValInt.
                cWelcomeMsg.AutoAdvanceTime = ValInt(varINI.ReadString("Settings", "OHD WelcomeMessage AutoAdvance Time", "10"))
            End If
            'discontinued version pre 3.2.4
            If varINI.ReadString("Settings", "OHD Welcome Message", "old") <> "old" Then
                ' Read after the newer text key, so the older key's content wins when both exist.
                cWelcomeMsg.Content = ConvertText(varINI.ReadString("Settings", "OHD Welcome Message"), False)
            End If
            If varINI.ReadString("Settings", "OHD Include Welcome", "old") <> "old" Then
                ' The older include flag is False only for "0", and it sets the same start rule as
                ' the newer key.
                cWelcomeMsg.Include = IIf(varINI.ReadString("Settings", "OHD Include Welcome", "0") = "0", False, True)
                cWelcomeMsg.IncludeRule = "At start~{any}"
            End If
            If varINI.ReadString("Settings", "OHD Animate Welcome", "old") <> "old" Then
                ' The older animate flag likewise overrides the newer one when both exist.
                cWelcomeMsg.Animate = IIf(varINI.ReadString("Settings", "OHD Animate Welcome", "0") = "0", False, True)
            End If

            ' These three assignments run after all the INI reads, so the migrated welcome message
            ' takes its colours from OHD's "CustomMessage" colour entries.
            cWelcomeMsg.ColorContent = OHD.Colours("CustomMessage")
            cWelcomeMsg.ColorTitle = OHD.Colours("CustomMessage.Title")
            cWelcomeMsg.ColorSubtitle = OHD.Colours("CustomMessage.Subtitle")

            'End Welcome

            'Begin Ending
            cEndingMsg.Name = "EndingMessage"
            ' The ending block mirrors the welcome block key for key. It uses the "EndingMessage"
            ' and "Ending" spellings and the end-of-meeting include rule.
            If varINI.ReadString("Settings", "OHD EndingMessage Colour", "old") <> "old" Then
                cEndingMsg.ColorContent = ValInt(varINI.ReadString("Settings", "OHD EndingMessage Colour", "16777215"))
            End If
            If varINI.ReadString("Settings", "OHD EndingMessage Font AllDefaults", "old") <> "old" Then
                cEndingMsg.FontContent.AllDefaults = CBool(varINI.ReadString("Settings", "OHD EndingMessage Font AllDefaults", "-1"))
            End If
            If varINI.ReadString("Settings", "OHD EndingMessage Font", "old") <> "old" Then
                cEndingMsg.FontContent.ExtractData = varINI.ReadString("Settings", "OHD EndingMessage Font", "(default)|0|0|0")
            End If
            If varINI.ReadString("Settings", "OHD EndingMessage Background Default", "old") <> "old" Then
                cEndingMsg.Background.UseDefault = CBool(IIf(varINI.ReadString("Settings", "OHD EndingMessage Background Default", "-1") = "-1", True, False))
            End If
            If varINI.ReadString("Settings", "OHD EndingMessage Background Colour", "old") <> "old" Then
                cEndingMsg.Background.BackColor = ValInt(varINI.ReadString("Settings", "OHD EndingMessage Background Colour", OHD.Backgrounds("CustomMessage").BackColor.ToString))
            End If
            If varINI.ReadString("Settings", "OHD EndingMessage Gradient Colour", "old") <> "old" Then
                cEndingMsg.Background.GradientColor = ValInt(varINI.ReadString("Settings", "OHD EndingMessage Gradient Colour", OHD.Backgrounds("CustomMessage").GradientColor.ToString))
            End If
            If varINI.ReadString("Settings", "OHD EndingMessage Gradient Direction", "old") <> "old" Then
                cEndingMsg.Background.GradientDirection = CType(CColorShade(varINI.ReadString("Settings", "OHD EndingMessage Gradient Direction", CType(OHD.Backgrounds("CustomMessage").GradientDirection, String))), ColourShadeDirection)
            End If
            If varINI.ReadString("Settings", "OHD EndingMessage Background Image", "old") <> "old" Then
                cEndingMsg.Background.ImageFile = varINI.ReadString("Settings", "OHD EndingMessage Background Image", "")
            End If
            If varINI.ReadString("Settings", "OHD EndingMessage Horizontal Alignment", "old") <> "old" Then
            End If

            'discontinued version pre 3.2.4
            If varINI.ReadString("Settings", "OHD Ending Background Default", "old") <> "old" Then
                ' The older ending keys are read after the newer ones, so they win when both are
                ' present.
                cEndingMsg.Background.UseDefault = IIf(varINI.ReadString("Settings", "OHD Ending Background Default", "-1") = "-1", True, False)
            End If
            If varINI.ReadString("Settings", "OHD Ending Background Colour", "old") <> "old" Then
                cEndingMsg.Background.BackColor = ValInt(varINI.ReadString("Settings", "OHD Ending Background Colour", OHD.Backgrounds("CustomMessage").BackColor.ToString))
            End If
            If varINI.ReadString("Settings", "OHD Ending Gradient Colour", "old") <> "old" Then
                cEndingMsg.Background.GradientColor = ValInt(varINI.ReadString("Settings", "OHD Ending Gradient Colour", OHD.Backgrounds("CustomMessage").GradientColor.ToString))
            End If

            If varINI.ReadString("Settings", "OHD Ending Background Image", "old") <> "old" Then
                cEndingMsg.Background.ImageFile = varINI.ReadString("Settings", "OHD Ending Background Image", "")
            End If
            If varINI.ReadString("Settings", "OHD Ending Gradient Direction", "old") <> "old" Then
                cEndingMsg.Background.GradientDirection = CType(CColorShade(varINI.ReadString("Settings", "OHD Ending Gradient Direction", CType(OHD.Backgrounds("CustomMessage").GradientDirection, String))), ColourShadeDirection)
            End If
            If varINI.ReadString("Settings", "OHD Ending Message Colour", "old") <> "old" Then
                cEndingMsg.ColorContent = ValInt(varINI.ReadString("Settings", "OHD Ending Message Colour", "16777215"))
            End If
            If varINI.ReadString("Settings", "OHD Ending Message Horizontal Alignment", "old") <> "old" Then
            End If
            If varINI.ReadString("Settings", "OHD Ending Message Font AllDefaults", "old") <> "old" Then
                cEndingMsg.FontContent.AllDefaults = CBool(varINI.ReadString("Settings", "OHD Ending Message Font AllDefaults", "-1"))
            End If
            If varINI.ReadString("Settings", "OHD Ending Message Font", "old") <> "old" Then
                cEndingMsg.FontContent.ExtractData = varINI.ReadString("Settings", "OHD Ending Message Font", "(default)|0|0|0")
            End If

            If varINI.ReadString("Settings", "OHD EndingMessage Include", "old") <> "old" Then
                cEndingMsg.Include = CBool(varINI.ReadString("Settings", "OHD EndingMessage Include", "0"))
                ' The include rule for the ending message is "At end~{any}", the counterpart of
                ' the welcome's start rule.
                cEndingMsg.IncludeRule = "At end~{any}"
            End If
            If varINI.ReadString("Settings", "OHD EndingMessage Text", "old") <> "old" Then
                ' Ending text is converted with ConvertText and False, as the welcome text is.
                cEndingMsg.Content = ConvertText(varINI.ReadString("Settings", "OHD EndingMessage Text", ""), False)
            End If

            If varINI.ReadString("Settings", "OHD EndingMessage Animate", "old") <> "old" Then
                cEndingMsg.Animate = CBool(varINI.ReadString("Settings", "OHD EndingMessage Animate", "0"))
            End If
            If varINI.ReadString("Settings", "OHD EndingMessage Loop", "old") <> "old" Then
                cEndingMsg.Loop = CBool(varINI.ReadString("Settings", "OHD EndingMessage Loop", "0"))
            End If
            If varINI.ReadString("Settings", "OHD EndingMessage AutoAdvance", "old") <> "old" Then
                cEndingMsg.AutoAdvance = CBool(varINI.ReadString("Settings", "OHD EndingMessage AutoAdvance", "0"))
            End If
            If varINI.ReadString("Settings", "OHD EndingMessage AutoAdvance Time", "old") <> "old" Then
                cEndingMsg.AutoAdvanceTime = ValInt(varINI.ReadString("Settings", "OHD EndingMessage AutoAdvance Time", "10"))
            End If
            'discontinued version pre 3.2.4
            If varINI.ReadString("Settings", "OHD Ending Message", "old") <> "old" Then
                ' The older ending text is read later, so it overrides the newer key.
                cEndingMsg.Content = ConvertText(varINI.ReadString("Settings", "OHD Ending Message"), False)
            End If
            If varINI.ReadString("Settings", "OHD Include Ending", "old") <> "old" Then
                ' Uses the same rule and override order as the older welcome include flag.
                cEndingMsg.Include = IIf(varINI.ReadString("Settings", "OHD Include Ending", "0") = "0", False, True)
                cEndingMsg.IncludeRule = "At end~{any}"
            End If

            If varINI.ReadString("Settings", "OHD Animate Ending", "old") <> "old" Then
                cEndingMsg.Animate = IIf(varINI.ReadString("Settings", "OHD Animate Ending", "0") = "0", False, True)
            End If

            ' As for the welcome message, the ending colours come from OHD's colour table after
            ' all INI reads.
            cEndingMsg.ColorContent = OHD.Colours("CustomMessage")
            cEndingMsg.ColorTitle = OHD.Colours("CustomMessage.Title")
            cEndingMsg.ColorSubtitle = OHD.Colours("CustomMessage.Subtitle")

        End If


        'Read-Only Property
        INIReadOnly = False  'Set to False in case the element that confirms it is read only is deleted
        ' The flag is cleared first, so a file whose read-only attribute was removed outside the
        ' program becomes writable again. When no file exists, the flag stays False.
        If File.Exists(Path.Combine(INIFilePath, INIFilename)) Then
            ' Tests the ReadOnly bit of the file attributes with a bitwise And.
            If (File.GetAttributes(Path.Combine(INIFilePath, INIFilename)) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                Try
                    'Try and take off the Read-Only attribute
                    File.SetAttributes(Path.Combine(INIFilePath, INIFilename), File.GetAttributes(Path.Combine(INIFilePath, INIFilename)) And Not FileAttributes.ReadOnly)
                Catch
                    'Attribute can't be modified.  Probably just set to on via Windows Explorer.
                    MessageBox.Show("The configuration file used by the system to store various settings is currently in 'Read Only' mode. The program will continue to operate, but no changes to settings can be made.", "Read Only Configuration File", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Save tests this flag and returns without writing while the attribute stays
                    ' in place.
                    INIReadOnly = True
                End Try
            End If
        End If

        ' Must run after every font and colour has been read. It links each non-default font to
        ' the "Default" font and copies values into lyric sections that copy from another section.
        OHD.UpdateDefaults()

    End Sub

    ''' <summary>
    ''' Fills an existing clsOHD from one INI section. Key names are built as "OHD " plus a
    ''' dictionary key plus a suffix, so only entries already in cOHD's dictionaries are looked up.
    ''' A missing key generally keeps a fixed default or the object's current value.
    ''' </summary>
    Private Sub ReadOHDSettings(ByVal pstrSection As String, ByVal cOHD As clsOHD, ByVal cINI As clsINI)

        Dim danCurrBackground As DictionaryEntry
        ' Only the properties of each stored background object are changed, not the dictionary
        ' itself, so the For Each enumeration is not disturbed.
        For Each danCurrBackground In cOHD.Backgrounds
            ' The "Default" background has no Background Default key, so its UseDefault is never
            ' read here.
            If danCurrBackground.Key.ToString <> "Default" Then
                cOHD.Backgrounds(danCurrBackground.Key.ToString).UseDefault = IIf(cINI.ReadString(pstrSection, "OHD " & danCurrBackground.Key.ToString & " Background Default", "-1") = "-1", True, False)
            End If
            cOHD.Backgrounds(danCurrBackground.Key.ToString).BackColor = ValInt(cINI.ReadString(pstrSection, "OHD " & danCurrBackground.Key.ToString & " Background Colour", "0"))
            ' Missing backgrounds get a BackColor of 0 and this gradient number for every entry.
            cOHD.Backgrounds(danCurrBackground.Key.ToString).GradientColor = ValInt(cINI.ReadString(pstrSection, "OHD " & danCurrBackground.Key.ToString & " Gradient Colour", "16711680"))
            cOHD.Backgrounds(danCurrBackground.Key.ToString).ImageFile = cINI.ReadString(pstrSection, "OHD " & danCurrBackground.Key.ToString & " Background Image", "")
            ' The direction is read as text and converted through CColorShade. Vertical's name is
            ' the fallback.
            cOHD.Backgrounds(danCurrBackground.Key.ToString).GradientDirection = CType(CColorShade(cINI.ReadString(pstrSection, "OHD " & danCurrBackground.Key.ToString & " Gradient Direction", ColourShadeDirection.Vertical.ToString)), ColourShadeDirection)
        Next

        'discontinued version
        'IMPORT old background fields
        If cINI.ReadString(pstrSection, "OHD Background Colour", "old value") <> "old value" Then
            ' Older files kept a single background. It is copied into the "Default" entry, and
            ' "Song" is switched to use the default so it shows that background.
            cOHD.Backgrounds("Default").BackColor = ValInt(cINI.ReadString(pstrSection, "OHD Background Colour", cOHD.Backgrounds("Default").BackColor.ToString))
            cOHD.Backgrounds("Default").GradientColor = ValInt(cINI.ReadString(pstrSection, "OHD Gradient Colour", cOHD.Backgrounds("Default").GradientColor.ToString))
            cOHD.Backgrounds("Default").GradientDirection = CType(CColorShade(cINI.ReadString(pstrSection, "OHD Gradient Direction", CType(cOHD.Backgrounds("Default").GradientDirection, String))), ColourShadeDirection)
            cOHD.Backgrounds("Song").UseDefault = True
        End If

        ' Colour values are integers held directly in the dictionary, so changing them inside the
        ' For Each would alter the collection being enumerated. The name|value pairs are collected
        ' first and applied in a second loop.
        Dim lisColours As New List(Of String)
        Dim strName As String
        Dim danCurrColours As DictionaryEntry
        For Each danCurrColours In cOHD.Colours
            ' The fallback is the entry's current value, so a missing key keeps the constructor
            ' colour.
            lisColours.Add(danCurrColours.Key.ToString & "|" & cINI.ReadString(pstrSection, "OHD " & danCurrColours.Key.ToString & " Colour", danCurrColours.Value.ToString))
        Next

        Dim strArray() As String
        For Each strName In lisColours
            strArray = strName.Split("|"c)
            ' Splitting on "|" gives the key in part 0 and the colour text in part 1, which ValInt
            ' converts.
            cOHD.Colours(strArray(0)) = ValInt(strArray(1))
        Next

        ' Title and footer lines are True unless the stored text is "0". They default to "-1".
        cOHD.TitleLine("Song") = IIf(cINI.ReadString(pstrSection, "OHD Song TitleLine", "-1") = "0", False, True)
        cOHD.TitleLine("Bible") = IIf(cINI.ReadString(pstrSection, "OHD Bible TitleLine", "-1") = "0", False, True)
        cOHD.TitleLine("CustomMessage") = IIf(cINI.ReadString(pstrSection, "OHD CustomMessage TitleLine", "-1") = "0", False, True)
        cOHD.FooterLine("Song") = IIf(cINI.ReadString(pstrSection, "OHD Song FooterLine", "-1") = "0", False, True)
        cOHD.FooterLine("Bible") = IIf(cINI.ReadString(pstrSection, "OHD Bible FooterLine", "-1") = "0", False, True)
        cOHD.FooterLine("CustomMessage") = IIf(cINI.ReadString(pstrSection, "OHD CustomMessage FooterLine", "-1") = "0", False, True)

        Dim dctCurrFont As DictionaryEntry
        Dim blnDefaults As Boolean
        Dim strValue As String
        For Each dctCurrFont In cOHD.Fonts
            ' Reset for every font, so the "Default" font always ends up with AllDefaults False.
            blnDefaults = False
            If dctCurrFont.Key.ToString <> "Default" Then
                ' The fallback for AllDefaults mirrors the font's current AllDefaults, written as
                ' "-1" or "0".
                blnDefaults = CBool(cINI.ReadString(pstrSection, "OHD " & dctCurrFont.Key.ToString & " Font AllDefaults", IIf(CType(dctCurrFont.Value, clsSettings.clsFontInfo).AllDefaults, "-1", "0").ToString))
            End If
            ' The fallback is the font's current SaveData, so a missing key reapplies its present
            ' values.
            strValue = cINI.ReadString(pstrSection, "OHD " & dctCurrFont.Key.ToString & " Font", CType(dctCurrFont.Value, clsSettings.clsFontInfo).SaveData)
            ' A value with no "|" is an older bare font name. The missing flags are appended so
            ' that ExtractData receives four parts.
            If Not strValue.Contains("|") Then
                'if file data for specific font do not exist, add default values
                If CType(dctCurrFont.Value, clsSettings.clsFontInfo).SaveData <> "(default)|0|0|0" And dctCurrFont.Key.ToString <> "Default" Then
                    ' Example: "Verse" was built with non-default data and the file holds just
                    ' "Arial". The value becomes "Arial|0|0|-1", which ExtractData turns into
                    ' Shadow False, Outline False and Italic True, with AllDefaults False.
                    strValue = strValue & "|0|0|-1"
                    blnDefaults = False
                Else
                    ' Example: "Title" starts as "(default)|0|0|0" and the file holds "Arial". The
                    ' value becomes "Arial|0|0|0" and AllDefaults is True, so the getters fall
                    ' back to the Default font.
                    strValue = strValue & "|0|0|0"
                    If dctCurrFont.Key.ToString <> "Default" Then
                        blnDefaults = True
                    End If
                End If
            End If
            ' AllDefaults is set before ExtractData. ExtractData only sets the name and the three
            ' flags, so it does not overwrite this value.
            cOHD.Fonts(dctCurrFont.Key.ToString).AllDefaults = blnDefaults
            cOHD.Fonts(dctCurrFont.Key.ToString).ExtractData = strValue
        Next
        ' A stored value such as "|0|0|0" leaves an empty name. This loop turns it into
        ' "(default)" for every font except "Default".
        For Each dctCurrFont In cOHD.Fonts
            If cOHD.Fonts(dctCurrFont.Key.ToString).FontName = "" AndAlso dctCurrFont.Key.ToString <> "Default" Then
                'if no font name yet defined for a specific font then set to "(default)" related to graphic section
                cOHD.Fonts(dctCurrFont.Key.ToString).FontName = "(default)"
            End If
        Next

        ' A non-empty "OHD Title Disable" marks an older file. Title and author visibility are
        ' then taken from the two disable flags instead of the newer "Display" keys.
        If cINI.ReadString(pstrSection, "OHD Title Disable", "") <> "" Then     'used to confirm old version of data pre-3/20/2011 & import data
            'old program version was showing Title only or Title & Author.  New version allows include light to be set independently for Title & Author
            Dim blnTitle As Boolean = IIf(cINI.ReadString(pstrSection, "OHD Title Disable", "0") = "0", False, True)
            Dim blnAuthor As Boolean = IIf(cINI.ReadString(pstrSection, "OHD Author Disable", "0") = "0", False, True)
            If blnTitle = True Then
                cOHD.TitleDisplay = "On"
            Else
                cOHD.TitleDisplay = "Off"
            End If
            If blnAuthor = True Then
                cOHD.AuthorDisplay = "On"
            Else
                cOHD.AuthorDisplay = "Off"
            End If
        Else
            ' Newer files store "On" or "Off" text directly, and "On" is used when the key is
            ' missing.
            cOHD.TitleDisplay = cINI.ReadString(pstrSection, "OHD Title Display", "On")
            cOHD.AuthorDisplay = cINI.ReadString(pstrSection, "OHD Author Display", "On")
        End If

        ' Font size limits default to 50, 0, 32 and 12 when missing.
        cOHD.MaxFontSize = ValInt(cINI.ReadString(pstrSection, "OHD Max Font Size", "50"))
        cOHD.MinFontSize = ValInt(cINI.ReadString(pstrSection, "OHD Min Font Size", "0"))
        cOHD.TitleMaxFontSize = ValInt(cINI.ReadString(pstrSection, "OHD Title Max Font Size", "32"))
        cOHD.TitleMinFontSize = ValInt(cINI.ReadString(pstrSection, "OHD Title Min Font Size", "12"))

        Dim dctCurrAlignment As DictionaryEntry
        For Each dctCurrAlignment In cOHD.Alignment
            ' The fallback is the entry's current Horizontal value converted to numeric text,
            ' which matches the numeric form that WriteOHDSettings writes.
            cOHD.Alignment(dctCurrAlignment.Key.ToString).Horizontal = CType(ValInt(cINI.ReadString(pstrSection, "OHD " & dctCurrAlignment.Key.ToString & " Horizontal Alignment", CType(CType(dctCurrAlignment.Value, clsSettings.clsAlignment).Horizontal, String))), AlignmentOptions)
            ' Entries built with the single-argument clsAlignment constructor are horizontal-only
            ' and have no vertical key.
            If CType(dctCurrAlignment.Value, clsSettings.clsAlignment).HorizontalOnly = False Then
                cOHD.Alignment(dctCurrAlignment.Key.ToString).Vertical = CType(ValInt(cINI.ReadString(pstrSection, "OHD " & dctCurrAlignment.Key.ToString & " Vertical Alignment", CStr(CInt(CType(dctCurrAlignment.Value, clsSettings.clsAlignment).Vertical)))), AlignmentOptions)
            End If
        Next

        cOHD.SimpleKeyboard = IIf(cINI.ReadString(pstrSection, "OHD Simple Keyboard", "-1") = "0", False, True)
        cOHD.BlackScreenDefault = IIf(cINI.ReadString(pstrSection, "OHD Black Screen Default Background", "0") = "0", False, True)

        Dim strOutput As String
        Dim intLoop As Integer
        intLoop = 0
        ' A new collection replaces any earlier monitor outputs, so reloading does not append to
        ' old entries.
        cOHD.MonitorOutput = New Specialized.StringCollection
        Do
            ' Uses the same sentinel loop as the profiles: "OHD Monitor Output n" keys are read
            ' until the first missing index.
            strOutput = cINI.ReadString(pstrSection, "OHD Monitor Output " & intLoop.ToString, "X")
            If strOutput = "X" Then Exit Do
            cOHD.MonitorOutput.Add(strOutput)
            intLoop += 1
        Loop

        ' Image stretching, media volume and both Bible display flags use the "-1"/"0" encoding
        ' with their own defaults.
        cOHD.StretchImage = IIf(cINI.ReadString(pstrSection, "OHD Stretch Images", "-1") = "0", False, True)
        cOHD.MediaVolume = ValInt(cINI.ReadString(pstrSection, "OHD Media Volume", "50"))
        cOHD.DisplayBibleReadings = IIf(cINI.ReadString(pstrSection, "OHD Display Bible Readings", "-1") = "0", False, True)
        cOHD.DisplayBibleVerseNumbers = IIf(cINI.ReadString(pstrSection, "OHD Display Bible Verse Numbers", "0") = "0", False, True)

        ' The stored enum name is matched against the five known names. Any other text leaves
        ' DisplayType unchanged.
        Select Case cINI.ReadString(pstrSection, "OHD Copyright Display", "BottomAllSlides")
            Case "None"
                cOHD.CopyrightOptions.DisplayType = CopyrightDisplay.None
            Case "BottomAllSlides"
                cOHD.CopyrightOptions.DisplayType = CopyrightDisplay.BottomAllSlides
            Case "BottomLastSlide"
                cOHD.CopyrightOptions.DisplayType = CopyrightDisplay.BottomLastSlide
            Case "LastSlide"
                cOHD.CopyrightOptions.DisplayType = CopyrightDisplay.LastSlide
            Case "FirstSlide"
                cOHD.CopyrightOptions.DisplayType = CopyrightDisplay.FirstSlide
        End Select
        cOHD.CopyrightOptions.MaxFontSize = ValInt(cINI.ReadString(pstrSection, "OHD Copyright Max Font Size", "30"))
        cOHD.CopyrightOptions.MinFontSize = ValInt(cINI.ReadString(pstrSection, "OHD Copyright Min Font Size", "5"))
        cOHD.CopyrightOptions.IncludeCCLISongNumber = IIf(cINI.ReadString(pstrSection, "OHD Copyright CCLI", "0") = "0", False, True)
        cOHD.CopyrightOptions.IncludeSongTitle = IIf(cINI.ReadString(pstrSection, "OHD Copyright SongTitle", "0") = "0", False, True)
        ' Interrupt settings are read from the same section as the profile. The legacy "Interrupt"
        ' section read in Load can override them for the main OHD.
        cOHD.Interrupt.Message = cINI.ReadString(pstrSection, "OHD Interrupt Message", "Default message")
        cOHD.Interrupt.FontSize = ValInt(cINI.ReadString(pstrSection, "OHD Interrupt FontSize", "40"))
        cOHD.Interrupt.Time = cINI.ReadString(pstrSection, "OHD Interrupt Display Time", "00:00:15")
        cOHD.Interrupt.Position = cINI.ReadString(pstrSection, "OHD Interrupt Position", "Bottom")

    End Sub

    ''' <summary>
    ''' Writes one clsOHD into the named section, using key names that ReadOHDSettings reads back.
    ''' Colours and fonts of lyric sections that copy from another section are left out, because
    ''' UpdateDefaults rebuilds them from their source after loading.
    ''' </summary>
    Private Sub WriteOHDSettings(ByVal pstrSection As String, ByVal cOHD As clsOHD, ByVal cINI As clsINI)
        Dim dctCurr As DictionaryEntry
        Dim blnSkip As Boolean
        Dim lcsLyricSection As clsLyricSection

        ' Every colour key is written unless a lyric section with that name has a non-empty
        ' CopyFrom.
        For Each dctCurr In cOHD.Colours
            blnSkip = False
            ' This scan of gcLyric.Sections repeats for every colour key. blnSkip ends True if any
            ' matching section copies from another.
            For Each lcsLyricSection In gcLyric.Sections
                If lcsLyricSection.Name = dctCurr.Key.ToString And lcsLyricSection.CopyFrom <> "" Then
                    'skip writes for copied colours
                    blnSkip = True
                End If
            Next
            If blnSkip = False Then
                ' The colour is written as the integer's text, which ValInt parses back on load.
                cINI.WriteString(pstrSection, "OHD " & dctCurr.Key.ToString & " Colour", dctCurr.Value.ToString)
            End If
        Next

        For Each dctCurr In cOHD.TitleLine
            ' CBool on the stored dictionary value decides between "-1" and "0".
            cINI.WriteString(pstrSection, "OHD " & dctCurr.Key.ToString & " TitleLine", IIf(CBool(dctCurr.Value), "-1", "0").ToString)
        Next
        For Each dctCurr In cOHD.FooterLine
            cINI.WriteString(pstrSection, "OHD " & dctCurr.Key.ToString & " FooterLine", IIf(CBool(dctCurr.Value), "-1", "0").ToString)
        Next
        ' Font entries use the same copy-section skip as colours.
        For Each dctCurr In cOHD.Fonts
            blnSkip = False
            For Each lcsLyricSection In gcLyric.Sections
                If lcsLyricSection.Name = dctCurr.Key.ToString And lcsLyricSection.CopyFrom <> "" Then
                    'skip writes for copied fonts
                    blnSkip = True
                End If
            Next
            If blnSkip = False Then
                ' AllDefaults is not written for "Default", matching ReadOHDSettings, which never
                ' reads it for that key.
                If dctCurr.Key.ToString <> "Default" Then
                    cINI.WriteString(pstrSection, "OHD " & dctCurr.Key.ToString & " Font AllDefaults", IIf(CType(dctCurr.Value, clsSettings.clsFontInfo).AllDefaults, "-1", "0").ToString)
                End If
                ' SaveData writes the four-part form, for example "Arial|-1|0|0", which
                ' ExtractData splits back into name and flags.
                cINI.WriteString(pstrSection, "OHD " & dctCurr.Key.ToString & " Font", (CType(dctCurr.Value, clsSettings.clsFontInfo)).SaveData)
            End If
        Next
        For Each dctCurr In cOHD.Backgrounds
            ' UseDefault is written for every background except "Default" and "Interrupt".
            If dctCurr.Key.ToString <> "Default" And dctCurr.Key.ToString <> "Interrupt" Then
                cINI.WriteString(pstrSection, "OHD " & dctCurr.Key.ToString & " Background Default", IIf(CType(dctCurr.Value, clsSettings.clsBackground).UseDefault, "-1", "0").ToString)
            End If

            cINI.WriteString(pstrSection, "OHD " & dctCurr.Key.ToString & " Background Colour", CType(dctCurr.Value, clsSettings.clsBackground).BackColor.ToString)
            cINI.WriteString(pstrSection, "OHD " & dctCurr.Key.ToString & " Gradient Colour", CType(dctCurr.Value, clsSettings.clsBackground).GradientColor.ToString)
            ' The direction is written with the enum's ToString, and ReadOHDSettings passes that
            ' text through CColorShade.
            cINI.WriteString(pstrSection, "OHD " & dctCurr.Key.ToString & " Gradient Direction", CType(dctCurr.Value, clsSettings.clsBackground).GradientDirection.ToString)
            cINI.WriteString(pstrSection, "OHD " & dctCurr.Key.ToString & " Background Image", CType(dctCurr.Value, clsSettings.clsBackground).ImageFile)
        Next

        For Each dctCurr In cOHD.Alignment
            ' The "d" format writes the enum's numeric value, so a member with value 1 is stored
            ' as "1", ready for ValInt on reading.
            cINI.WriteString(pstrSection, "OHD " & dctCurr.Key.ToString & " Horizontal Alignment", CType(dctCurr.Value, clsSettings.clsAlignment).Horizontal.ToString("d"))
            If CType(dctCurr.Value, clsSettings.clsAlignment).HorizontalOnly = False Then
                ' The vertical key is written only for entries whose HorizontalOnly flag is False,
                ' matching the read side.
                cINI.WriteString(pstrSection, "OHD " & dctCurr.Key.ToString & " Vertical Alignment", CType(dctCurr.Value, clsSettings.clsAlignment).Vertical.ToString("d"))
            End If
        Next

        ' Scalar display settings are written in the same "-1"/"0" or integer text forms that
        ' ReadOHDSettings expects.
        cINI.WriteString(pstrSection, "OHD Title Display", cOHD.TitleDisplay)
        cINI.WriteString(pstrSection, "OHD Author Display", cOHD.AuthorDisplay)
        cINI.WriteString(pstrSection, "OHD Max Font Size", cOHD.MaxFontSize.ToString)
        cINI.WriteString(pstrSection, "OHD Min Font Size", cOHD.MinFontSize.ToString)
        cINI.WriteString(pstrSection, "OHD Title Max Font Size", cOHD.TitleMaxFontSize.ToString)
        cINI.WriteString(pstrSection, "OHD Title Min Font Size", cOHD.TitleMinFontSize.ToString)
        cINI.WriteString(pstrSection, "OHD Black Screen Default Background", IIf(cOHD.BlackScreenDefault, "-1", "0").ToString)
        cINI.WriteString(pstrSection, "OHD Stretch Images", IIf(cOHD.StretchImage, "-1", "0").ToString)
        cINI.WriteString(pstrSection, "OHD Simple Keyboard", IIf(cOHD.SimpleKeyboard, "-1", "0").ToString)
        ' The enum name written here is one of the strings matched by the Select Case in
        ' ReadOHDSettings.
        cINI.WriteString(pstrSection, "OHD Copyright Display", cOHD.CopyrightOptions.DisplayType.ToString)
        cINI.WriteString(pstrSection, "OHD Media Volume", cOHD.MediaVolume.ToString)
        cINI.WriteString(pstrSection, "OHD Copyright Max Font Size", cOHD.CopyrightOptions.MaxFontSize.ToString)
        cINI.WriteString(pstrSection, "OHD Copyright Min Font Size", cOHD.CopyrightOptions.MinFontSize.ToString)
        cINI.WriteString(pstrSection, "OHD Copyright CCLI", IIf(cOHD.CopyrightOptions.IncludeCCLISongNumber, "-1", "0").ToString)
        cINI.WriteString(pstrSection, "OHD Copyright SongTitle", IIf(cOHD.CopyrightOptions.IncludeSongTitle, "-1", "0").ToString)
        cINI.WriteString(pstrSection, "OHD Display Bible Readings", IIf(cOHD.DisplayBibleReadings, "-1", "0").ToString)
        cINI.WriteString(pstrSection, "OHD Display Bible Verse Numbers", IIf(cOHD.DisplayBibleVerseNumbers, "-1", "0").ToString)

        Dim intLoop As Integer
        ' MonitorOutput stays Nothing until ReadOHDSettings creates it, hence the test before the
        ' loop.
        If cOHD.MonitorOutput IsNot Nothing Then
            For intLoop = 0 To cOHD.MonitorOutput.Count - 1
                ' Only entries whose numeric value is above zero are written, and each keeps its
                ' original list index as the key number.
                If CInt(cOHD.MonitorOutput(intLoop)) > 0 Then
                    cINI.WriteString(pstrSection, "OHD Monitor Output " & intLoop.ToString, cOHD.MonitorOutput(intLoop))
                End If
            Next
        End If

        ' The interrupt message settings are written under "OHD Interrupt" keys in the same
        ' section.
        cINI.WriteString(pstrSection, "OHD Interrupt Message", cOHD.Interrupt.Message)
        cINI.WriteString(pstrSection, "OHD Interrupt FontSize", cOHD.Interrupt.FontSize.ToString)
        cINI.WriteString(pstrSection, "OHD Interrupt Display Time", cOHD.Interrupt.Time)
        cINI.WriteString(pstrSection, "OHD Interrupt Position", cOHD.Interrupt.Position)

    End Sub

    ''' <summary>
    ''' Database synchronisation options with their initial values. Nothing in Save or Load reads or
    ''' writes them.
    ''' </summary>
    Public Class clsSyncDBSettings
        Public SyncDB As Boolean = False
        Public AllowUpdates As Boolean = True
        Public SyncDBFolder As String = ""
        Public DBID As String = ""
        ''' <summary>
        ''' The early placeholder date stands in for a missing last-sync time.
        ''' </summary>
        Public LastSyncDate As Date = New Date(1900, 1, 1)
        Public Setup As Boolean = False
        Public AllowOfflineSync As Boolean = False
        Public SyncInProgress As Boolean = False
        Public IncludeImages As Boolean = True
    End Class

    ''' <summary>
    ''' Text and layout for the interrupt message. Time and Position are kept as text; Load's
    ''' defaults are "00:00:15" and "Bottom".
    ''' </summary>
    Public Class clsInterruptMessage
        Public Message As String
        Public Time As String
        Public FontSize As Integer
        Public Position As String
    End Class

    ''' <summary>
    ''' Three sort levels, each with field name, field type and direction text. Load leaves levels 2
    ''' and 3 empty unless the INI supplies them.
    ''' </summary>
    Public Class clsSorting
        Public Sort1Field As String
        Public Sort1FieldType As String
        Public Sort1Dir As String

        Public Sort2Field As String
        Public Sort2FieldType As String
        Public Sort2Dir As String

        Public Sort3Field As String
        Public Sort3FieldType As String
        Public Sort3Dir As String
    End Class

    ''' <summary>
    ''' Licence-related options. ControlDelay, WebBrowserConnectionType and OrganisationSelection
    ''' have initial values matching Load's defaults.
    ''' </summary>
    Public Class clsCCLI
        Public Number As String = ""
        Public PhotocopyLicence As Boolean
        Public OutputFormat As String
        Public IncludeSongNumber As Boolean
        Public SongOutputFormat As String
        Public DigitalDefault As Integer
        Public PrintDefault As Integer
        Public RecordDefault As Integer
        Public TranslationDefault As Integer
        Public MusicDefault As Integer
        Public ReportedDefault As Boolean
        Public User As String
        Public Password As String
        Public ControlDelay As Integer = 2
        Public WebBrowserConnectionType As Integer = 1
        Public OrganisationSelection As String = ""

    End Class

    ''' <summary>
    ''' One background definition: whether to use the shared default, two colour integers, a
    ''' gradient direction and an optional image path.
    ''' </summary>
    Public Class clsBackground
        Public UseDefault As Boolean
        Public BackColor As Integer
        Public GradientColor As Integer
        Public GradientDirection As ColourShadeDirection
        Public ImageFile As String = ""


        Public Sub New()
        End Sub

        ''' <summary>
        ''' Lets clsOHD's constructor build each background in a single call.
        ''' </summary>
        Public Sub New(ByVal pblnUseDefault As Boolean, ByVal pintBackColor As Integer, ByVal pintGradientColor As Integer, ByVal ptGradDirection As ColourShadeDirection, ByVal pstrImage As String)
            UseDefault = pblnUseDefault
            BackColor = pintBackColor
            GradientColor = pintGradientColor
            GradientDirection = ptGradDirection
            ImageFile = pstrImage
        End Sub
    End Class

    Public Class clsCopyright
        Public MaxFontSize As Integer
        Public MinFontSize As Integer
        Public DisplayType As CopyrightDisplay
        Public IncludeCCLISongNumber As Boolean
        Public IncludeSongTitle As Boolean
    End Class

    ''' <summary>
    ''' One font setting with a name and three style flags. When AllDefaults is set, or the name is
    ''' "(default)", the Get properties return values from a linked default font.
    ''' </summary>
    Public Class clsFontInfo
        ''' <summary>
        ''' New instances start with AllDefaults True and the "(default)" name, so they follow the
        ''' linked default font until changed.
        ''' </summary>
        Public AllDefaults As Boolean = True
        Public FontName As String = "(default)"
        Public Shadow As Boolean = False
        Public Outline As Boolean = False
        Public Italic As Boolean = False


        Public Sub New()
        End Sub

        ''' <summary>
        ''' Anything other than exactly "(default)|0|0|0" switches AllDefaults off before the data
        ''' is parsed. For example, "Arial|0|0|0" gives AllDefaults False.
        ''' </summary>
        Public Sub New(ByVal pstrExtract As String)
            If pstrExtract <> "(default)|0|0|0" Then
                AllDefaults = False
            End If
            ExtractData = pstrExtract
        End Sub

        ''' <summary>
        ''' Sets all five values directly. clsOHD uses this to build its fixed font entries.
        ''' </summary>
        Public Sub New(ByVal pblnAllDefaults As Boolean, ByVal pstrFontName As String, ByVal pblnShadow As Boolean, ByVal pblnOutline As Boolean, ByVal pblnItalic As Boolean)
            AllDefaults = pblnAllDefaults
            FontName = pstrFontName
            Shadow = pblnShadow
            Outline = pblnOutline
            Italic = pblnItalic
        End Sub

        ''' <summary>
        ''' Parses a font definition of either one part or at least four "|"-separated parts. A
        ''' value with two or three parts would index past the end of the array.
        ''' </summary>
        Friend WriteOnly Property ExtractData() As String
            Set(value As String)

                Dim strData() As String
                strData = value.Split("|"c)
                ' A bare name sets the three flags to False.
                If strData.Length = 1 Then
                    FontName = strData(0)
                    Shadow = False
                    Outline = False
                    Italic = False
                Else
                    ' Parts 1 to 3 map to Shadow, Outline and Italic in that order.
                    FontName = strData(0)
                    ' CBool turns "-1" into True and "0" into False, matching what SaveData
                    ' writes.
                    Shadow = CBool(strData(1))
                    Outline = CBool(strData(2))
                    Italic = CBool(strData(3))
                End If
            End Set
        End Property

        ''' <summary>
        ''' Produces the four-part text that ExtractData parses, for example "Arial|0|-1|0" for an
        ''' outlined font.
        ''' </summary>
        Friend Function SaveData() As String
            Dim strData As String = FontName & "|" & IIf(Shadow, "-1", "0").ToString & "|" & IIf(Outline, "-1", "0").ToString & "|" & IIf(Italic, "-1", "0").ToString
            Return strData
        End Function

        ''' <summary>
        ''' The linked default font. UpdateDefaults sets it to the shared "Default" entry for all
        ''' other fonts.
        ''' </summary>
        Private _Defaults As clsFontInfo

        ''' <summary>
        ''' Stores a reference rather than a copy, so later changes to the default font show through
        ''' the Get properties.
        ''' </summary>
        Friend WriteOnly Property SetDefaults() As clsFontInfo
            Set(value As clsFontInfo)
                _Defaults = value
            End Set
        End Property

        ''' <summary>
        ''' Resolves the effective font name. A font falls back to the linked default when
        ''' AllDefaults is set or its name is "(default)", provided a default is linked.
        ''' </summary>
        Public ReadOnly Property GetFontName() As String
            Get
                ' Example: AllDefaults False and FontName "(default)" with the Default font set to
                ' Arial returns "Arial". With no linked default, it returns "(default)" itself.
                If (AllDefaults Or FontName = "(default)") And _Defaults IsNot Nothing Then
                    Return _Defaults.FontName
                Else
                    Return FontName
                End If
            End Get
        End Property

        ''' <summary>
        ''' Unlike GetFontName, the style getters fall back only when AllDefaults is set. A
        ''' "(default)" name alone does not change them.
        ''' </summary>
        Public ReadOnly Property GetShadow() As Boolean
            Get
                If AllDefaults And _Defaults IsNot Nothing Then
                    Return _Defaults.Shadow
                Else
                    Return Shadow
                End If
            End Get
        End Property

        Public ReadOnly Property GetOutline() As Boolean
            Get
                If AllDefaults And _Defaults IsNot Nothing Then
                    Return _Defaults.Outline
                Else
                    Return Outline
                End If
            End Get
        End Property

        Public ReadOnly Property GetItalic() As Boolean
            Get
                If AllDefaults And _Defaults IsNot Nothing Then
                    Return _Defaults.Italic
                Else
                    Return Italic
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Horizontal and vertical alignment for one display element. HorizontalOnly tells the read and
    ''' write code to skip the vertical key.
    ''' </summary>
    Public Class clsAlignment
        Public Horizontal As AlignmentOptions
        Public Vertical As AlignmentOptions
        Public HorizontalOnly As Boolean = False 'used in OHD to disable separate vertical alignment options

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Takes vertical first, then horizontal. clsOHD passes its arguments in that order.
        ''' </summary>
        Public Sub New(ByVal pVertical As AlignmentOptions, ByVal pHorizontal As AlignmentOptions)
            Vertical = pVertical
            Horizontal = pHorizontal
            HorizontalOnly = False
        End Sub

        ''' <summary>
        ''' The single-argument form marks the entry as horizontal-only, so Vertical keeps its
        ''' default value.
        ''' </summary>
        Public Sub New(ByVal pHorizontal As AlignmentOptions)
            Horizontal = pHorizontal
            HorizontalOnly = True 'used in OHD to disable separate vertical alignment options
        End Sub

    End Class

    ''' <summary>
    ''' Message display options with include, text, animation, looping and auto-advance settings,
    ''' all set through the six-argument constructor or left at their initial values.
    ''' </summary>
    Public Class clsMessageOptions
        Public Include As Boolean = False
        Public Text As String = ""

        Public Animate As Boolean = False
        ''' <summary>
        ''' The brackets are needed because Loop is a Visual Basic keyword.
        ''' </summary>
        Public [Loop] As Boolean = False
        Public AutoAdvance As Boolean = False
        Public AutoAdvanceTime As Integer = 0

        Public Sub New()
        End Sub

        Public Sub New(ByVal pblnInclude As Boolean, ByVal pstrText As String, ByVal pblnAnimate As Boolean, ByVal pblnLoop As Boolean, ByVal pblnAutoAdv As Boolean, ByVal pintAutoAdv As Integer)
            Include = pblnInclude
            Text = pstrText
            Animate = pblnAnimate
            [Loop] = pblnLoop
            AutoAdvance = pblnAutoAdv
            AutoAdvanceTime = pintAutoAdv
        End Sub
    End Class

    ''' <summary>
    ''' The full display configuration used for the main settings and for each named profile. The
    ''' constructor seeds fixed keys plus one entry per lyric section in the colour and font tables.
    ''' ReadOHDSettings and WriteOHDSettings then walk those keys to find the INI entries.
    ''' </summary>
    Public Class clsOHD

        ''' <summary>
        ''' The set of keys created here decides which INI keys are read and written. A new element
        ''' needs an entry here before its settings can persist.
        ''' </summary>
        Sub New()
            ' These are the fixed colour keys. Dotted names such as "Bible.Title" are the
            ' sub-elements of a display area.
            Colours.Add("Title", 16744576)
            Colours.Add("Author", 12632256) 'gray subtitle
            Colours.Add("Copyright", 8421504)
            Colours.Add("Bible", 16777215)
            Colours.Add("Bible.Title", 16744576)
            Colours.Add("Bible.Version", 12632256) 'gray subtitle
            Colours.Add("CustomMessage", 16777215)
            Colours.Add("CustomMessage.Title", 16744576)
            Colours.Add("CustomMessage.Subtitle", 12632256) 'gray subtitle
            Colours.Add("Interrupt", 16777215)

            Dim clsSection As clsLyricSection
            ' Adds one colour entry per lyric section using that section's default colour.
            ' gcLyric.Sections must therefore be populated before any clsOHD is built.
            For Each clsSection In gcLyric.Sections
                Colours.Add(clsSection.Name, clsSection.DefaultOHDColor)
            Next

            ' "Default" is the only font built with AllDefaults False and a concrete name. The
            ' other fixed fonts start as "(default)" and resolve through it.
            Fonts.Add("Default", New clsFontInfo(False, "Arial", False, False, False))
            Fonts.Add("Title", New clsFontInfo(True, "(default)", False, False, False))
            Fonts.Add("Author", New clsFontInfo(True, "(default)", False, False, False))
            Fonts.Add("Copyright", New clsFontInfo(True, "(default)", False, False, False))
            Fonts.Add("Bible", New clsFontInfo(True, "(default)", False, False, False))
            Fonts.Add("Bible.Title", New clsFontInfo(True, "(default)", False, False, False))
            Fonts.Add("Bible.Version", New clsFontInfo(True, "(default)", False, False, False))
            Fonts.Add("CustomMessage", New clsFontInfo(True, "(default)", False, False, False))
            Fonts.Add("CustomMessage.Title", New clsFontInfo(True, "(default)", False, False, False))
            Fonts.Add("CustomMessage.Subtitle", New clsFontInfo(True, "(default)", False, False, False))
            Fonts.Add("Interrupt", New clsFontInfo(True, "(default)", False, False, False))
            For Each clsSection In gcLyric.Sections
                ' Section fonts are built from their text form, so any section default other than
                ' "(default)|0|0|0" starts with AllDefaults False.
                Fonts.Add(clsSection.Name, New clsFontInfo(clsSection.DefaultOHDFont))
            Next

            ' "Default" and "Interrupt" do not use the shared background, while the three content
            ' areas start with UseDefault True.
            Backgrounds.Add("Default", New clsBackground(False, 0, 16711680, ColourShadeDirection.Vertical, ""))
            Backgrounds.Add("Song", New clsBackground(True, 0, 16711680, ColourShadeDirection.Vertical, ""))
            Backgrounds.Add("Bible", New clsBackground(True, 0, 16711680, ColourShadeDirection.Vertical, ""))
            Backgrounds.Add("CustomMessage", New clsBackground(True, 0, 16711680, ColourShadeDirection.Vertical, ""))
            Backgrounds.Add("Interrupt", New clsBackground(False, 0, 0, ColourShadeDirection.Vertical, ""))

            Alignment.Add("Song", New clsAlignment(AlignmentOptions.VerticalAlignTop, AlignmentOptions.HorizontalAlignLeft))
            Alignment.Add("Song.Copyright", New clsAlignment(AlignmentOptions.HorizontalAlignLeft))
            Alignment.Add("Song.Title", New clsAlignment(AlignmentOptions.HorizontalAlignLeft))
            Alignment.Add("Bible", New clsAlignment(AlignmentOptions.VerticalAlignTop, AlignmentOptions.HorizontalAlignLeft))
            Alignment.Add("Bible.Title", New clsAlignment(AlignmentOptions.HorizontalAlignLeft))
            Alignment.Add("CustomMessage", New clsAlignment(AlignmentOptions.VerticalAlignCentre, AlignmentOptions.HorizontalAlignCentre))
            Alignment.Add("CustomMessage.Title", New clsAlignment(AlignmentOptions.HorizontalAlignLeft))
            Alignment.Add("Interrupt", New clsAlignment(AlignmentOptions.HorizontalAlignCentre))


            ' Title lines start on for all three areas. Footer lines start on only for songs.
            TitleLine.Add("Song", True)
            TitleLine.Add("Bible", True)
            TitleLine.Add("CustomMessage", True)
            FooterLine.Add("Song", True)
            FooterLine.Add("Bible", False)
            FooterLine.Add("CustomMessage", False)

        End Sub

        ''' <summary>
        ''' These dictionaries are keyed by element name and filled by the constructor. Their keys
        ''' drive the loops in ReadOHDSettings, WriteOHDSettings and UpdateDefaults.
        ''' </summary>
        Public Backgrounds As New clsDictBackground
        Public Colours As New clsDictInt
        Public Fonts As New clsDictFontInfo
        Public Alignment As New clsDictAlignment
        Public CopyrightOptions As New clsCopyright
        Public TitleLine As New clsDictBool
        Public FooterLine As New clsDictBool
        ''' <summary>
        ''' TitleDisplay and AuthorDisplay hold "On" or "Off" as text, the form written by
        ''' WriteOHDSettings.
        ''' </summary>
        Public TitleDisplay As String = "On"
        Public AuthorDisplay As String = "On"
        ''' <summary>
        ''' The font size limits stay 0 until ReadOHDSettings assigns them from the INI or from its
        ''' defaults.
        ''' </summary>
        Public MaxFontSize As Integer
        Public MinFontSize As Integer
        Public TitleMaxFontSize As Integer
        Public TitleMinFontSize As Integer
        ''' <summary>
        ''' Nothing until ReadOHDSettings creates the collection, which is why WriteOHDSettings
        ''' tests it first.
        ''' </summary>
        Public MonitorOutput As Specialized.StringCollection
        Public SimpleKeyboard As Boolean
        ''' <summary>
        ''' BGImage is neither read nor written by the settings methods in this file.
        ''' </summary>
        Public BGImage As String
        Public StretchImage As Boolean 'To (force) Stretch Image 
        Public MediaVolume As Integer
        Public BlackScreenDefault As Boolean = False
        Public DisplayBibleReadings As Boolean 'This is to instruct the OHD to display the Bible reading on screen if available
        Public DisplayBibleVerseNumbers As Boolean = False 'This is to instruct the OHD to display bible verse numbers on screen
        Public Interrupt As New clsInterruptMessage

        ''' <summary>
        ''' Removes the "temp" key from four of the dictionaries. Save calls this before writing so
        ''' that a temporary entry is never persisted.
        ''' </summary>
        Public Sub ClearTempSettings()
            ' Clear settings so that they are not saved to the INI
            Fonts.Remove("temp")
            Colours.Remove("temp")
            Alignment.Remove("temp")
            Backgrounds.Remove("temp")
        End Sub

        ''' <summary>
        ''' Links every non-default font to the "Default" font, then copies fonts and colours from
        ''' the section named in each lyric section's CopyFrom. Load calls it after all values are
        ''' read.
        ''' </summary>
        Public Sub UpdateDefaults()
            'Borrow values from other Lyric Sections
            Dim danCurr As DictionaryEntry
            Dim clsSection As clsLyricSection

            'fonts
            For Each danCurr In Fonts
                If danCurr.Key.ToString <> "Default" Then
                    ' Every font except "Default" gets a reference to the same Default object, so
                    ' its getters follow later edits to the Default font.
                    CType(danCurr.Value, clsSettings.clsFontInfo).SetDefaults = Fonts("Default")
                End If
                For Each clsSection In gcLyric.Sections
                    ' A font is overwritten only when a lyric section has the same name and a
                    ' non-empty CopyFrom.
                    If clsSection.Name = danCurr.Key.ToString And clsSection.CopyFrom <> "" Then
                        CType(danCurr.Value, clsSettings.clsFontInfo).AllDefaults = Fonts(clsSection.CopyFrom).AllDefaults
                        ' Copying through SaveData and ExtractData transfers the values, so the
                        ' two entries remain separate objects.
                        CType(danCurr.Value, clsSettings.clsFontInfo).ExtractData = Fonts(clsSection.CopyFrom).SaveData
                    End If
                Next
            Next

            ' As in ReadOHDSettings, colour updates are gathered as key|value text first and
            ' applied after the enumeration ends.
            Dim lstStrInt As New List(Of String)
            Dim strName As String
            Dim strKey As String
            Dim intValue As Integer

            'colours
            For Each danCurr In Colours
                For Each clsSection In gcLyric.Sections
                    If clsSection.Name = danCurr.Key.ToString And clsSection.CopyFrom <> "" Then
                        ' Example: section "Chorus" with CopyFrom "Verse" and a Verse colour of
                        ' 255 adds "Chorus|255".
                        lstStrInt.Add(danCurr.Key.ToString & "|" & Colours(clsSection.CopyFrom).ToString)
                    End If
                Next
            Next

            ' Each pair is split on "|". The key and its integer value are then written into
            ' Colours.
            For Each strName In lstStrInt
                strKey = strName.Split("|"c)(0)
                intValue = CInt(strName.Split("|"c)(1))
                Colours(strKey) = intValue
            Next

        End Sub
    End Class

    ''' <summary>
    ''' Mail server settings persisted under "SMTP" keys in the "Settings" section.
    ''' </summary>
    Public Class clsSMTP
        Public Server As String
        Public Port As Integer
        Public Email As String
        Public Password As String
        Public MaxRecipients As Integer
        Public UseSSL As Boolean

        Sub New()
        End Sub

    End Class

    ''' <summary>
    ''' Clears four of OHD's dictionaries, then sets OHD and the grouped settings objects to
    ''' Nothing. Save, Load or anything else that touches them afterwards would meet Nothing
    ''' references, so this instance should not be reused.
    ''' </summary>
    Public Sub Dispose()
        ' The dictionaries are emptied before the reference is dropped, which also empties them
        ' for any other holder of the same OHD object.
        OHD.Alignment.Clear()
        OHD.Backgrounds.Clear()
        OHD.Colours.Clear()
        OHD.Fonts.Clear()

        ' The grouped settings objects are dropped. The simple fields and OHDProfiles keep their
        ' values.
        OHD = Nothing
        SyncDBSettings = Nothing
        ContactListSort = Nothing
        SongListSort = Nothing
        ResourceListSort = Nothing
        DocumentSettings = Nothing
        CCLI = Nothing
        SMTP = Nothing
    End Sub
End Class
