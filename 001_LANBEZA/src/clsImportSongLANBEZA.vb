' Detects which kind of record an XML export holds, imports song files itself, and hands other
' kinds to their own importers. SelectSource reads the chosen file line by line until it finds the
' first recognised record tag or the OpenLyrics namespace. It checks any <dbVersion> line seen
' before that point. It then either starts this class's import cycle or calls PassControl on the
' contact, meeting, resource, roster, custom message or OpenLyrics importer. For plain song files,
' ListEntries splits the text into one fragment per song. ImportData then parses each checked
' fragment with clsSong.ProcessXML in a single transaction, bookmarking or grouping each song that
' succeeds.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms.MessageBoxButtons
Imports System.Windows.Forms.MessageBoxIcon

''' <summary>
''' This is the default import for the song list. It also detects the record type of any LANBEZA export
''' and routes the file to the matching importer.
''' </summary>
Public Class clsImportSongLANBEZA
    Inherits clsImportDefinition

    ''' <summary>
    ''' Source path. SelectSource or PassControl sets it before the import cycle, and ListEntries
    ''' and the error report read it.
    ''' </summary>
    Private mstrFile As String

    Public Sub New()
        Visible = True
        IsDefault = True
        GlobalMenu = True
        Section = ListTypes.SongList
        MenuText = "From Church Music Organiser file..."
        MenuImage = My.Resources.lanbeza

    End Sub

    Public Overrides Sub ImportData(lstItems As System.Windows.Forms.CheckedListBox)

        ' All checked songs share one transaction. The first failed parse sets Abort, and the loop
        ' stops after that item's progress is raised.
        BeginTransaction()
        Dim intCount As Integer = 0
        For IntLoop As Integer = 0 To lstItems.Items.Count - 1
            If lstItems.GetItemChecked(IntLoop) Then
                ' Value is the song fragment that ListEntries stored. This call always passes 0 as
                ' the override.
                If Not ProcessXMLSong(CType(lstItems.Items.Item(IntLoop), clsListItem).Value, 0) Then
                    Abort = True
                End If
                intCount += 1
                Raise_ImportProgress(intCount)
            End If
            If Abort Then
                Exit For
            End If
        Next
        If Abort Then
            TerminateTransaction()
        Else
            EndTransaction()
        End If
        If Not gblnSuppressMessages Then
            If Abort Then
                ImportErrorEmail("LANBEZA Song", mstrFile, "")
            Else
                MessageBox.Show("File imported successfully!", "Import Songs", OK, Asterisk)
            End If
        End If
        Raise_ImportComplete()
    End Sub

    Public Overrides Sub ListEntries(lstItems As System.Windows.Forms.CheckedListBox)
        Dim strCopyright As String, strBuffer As String = "", strName As String
        Dim strImportArray() As String = Nothing, intCount As Integer, IntLoop As Integer

        If mstrFile <> "" Then
            GC.Collect()
            GC.WaitForPendingFinalizers()
            Try
                ' Splitting on "</song>" removes the closing tag from each piece. For
                ' "<songs><song>X</song></songs>" the pieces are "<songs><song>X" and "</songs>".
                ' The loop puts the tag back and strips the leading <songs>.
                strImportArray = System.Text.RegularExpressions.Regex.Split(File.ReadAllText(mstrFile, TextEncoding), "</song>")
            Catch oErr As OutOfMemoryException
                strImportArray = Nothing
                AlternateFileReader(mstrFile, strImportArray, "<song>")
                If Abort Then Exit Sub
            Catch oErr As Exception
                MessageBox.Show("An error occurred while trying to read data from the file." & Environment.NewLine & oErr.Message & Environment.NewLine & "Unable to import data.", "Error", OK, Exclamation)
                Raise_AbortProcess()
                Exit Sub
            End Try

            For IntLoop = 0 To strImportArray.Length - 1
                strBuffer = strImportArray(IntLoop)
                If strBuffer.Trim = "</songs>" Then strBuffer = ""
                ' An empty piece or the closing </songs> remainder ends the listing.
                If strBuffer = "" Then Exit For
                strBuffer &= Environment.NewLine & "</song>"
                ' Skips the 7-character "<songs>" tag from its start.
                If strBuffer.Contains("<songs>") Then strBuffer = strBuffer.Substring(strBuffer.IndexOf("<songs>", StringComparison.OrdinalIgnoreCase) + 7)
                strName = GetItemData(strBuffer, "<songTitle>")
                If strName <> "" Then
                    strCopyright = GetItemData(strBuffer, "<copyright>")
                    If strCopyright.Length <> 0 Then
                        strName &= " (" & strCopyright & ")"
                    End If
                    lstItems.Items.Add(New clsListItem(strName, strBuffer), True)
                End If
                strBuffer = ""
                intCount += 1
                Raise_PreloadProgress(intCount)
                If Abort Then
                    Exit For
                End If
            Next
            strImportArray = Nothing
            If lstItems.Items.Count > 0 Then
                lstItems.SelectedIndex = 0
            End If
            Raise_PreloadComplete()
        End If
    End Sub

    Public Overrides Sub SelectSource(sender As Object, e As EventArgs)
        ' Setting blnUseLANBEZAImportRoutine ends the scan. The namespace test looks for text
        ' within the line, while each record-tag test needs the whole line to equal the tag. So
        ' the line that ends the scan sets just one type flag.
        Dim blnCancel As Boolean, strBuffer As String, blnUseLANBEZAImportRoutine As Boolean = False
        Dim blnDBOK As Boolean = True, blnOpenLyrics As Boolean = False
        Dim blnSong As Boolean = False, blnMeeting As Boolean = False, blnContact As Boolean = False, blnResource As Boolean = False, blnRoster As Boolean = False
        Dim blnMessage As Boolean = False

        'Create an open file dialog box
        Dim objImportDialog As OpenFileDialog = New OpenFileDialog()

        'Set the various dialog box settings
        Dim strFile As String = ""
        objImportDialog.Title = "Open Church Music Organiser Import File"
        objImportDialog.AutoUpgradeEnabled = True  ' Windows Vista style 
        objImportDialog.CheckPathExists = True
        objImportDialog.CheckFileExists = True
        objImportDialog.ShowReadOnly = False
        objImportDialog.Filter = "All Files (*.*)|*.*|XML Files (*.xml)|*.xml"
        objImportDialog.FilterIndex = 2
        objImportDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

        'Show the dialog box
        If objImportDialog.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
            blnCancel = True
        End If
        If objImportDialog.FileName <> "" Then strFile = objImportDialog.FileName
        objImportDialog.Dispose() : objImportDialog = Nothing

        If Not blnCancel Then
            If strFile = "" Then
                MessageBox.Show("You must specify the import file.", "Import file", OK, Exclamation)
                Exit Sub
            End If
            Dim strReader As New StreamReader(strFile, TextEncoding)

            'check for DB version, namespace and check data type
            Do Until strReader.EndOfStream Or blnUseLANBEZAImportRoutine
                strBuffer = strReader.ReadLine()
                If strBuffer.Contains("<dbVersion>") Then
                    blnDBOK = CheckXMLDBVersion(strBuffer)
                End If
                If strBuffer.Contains("http://openlyrics.info/namespace") Then
                    blnOpenLyrics = True
                    blnSong = True
                    blnUseLANBEZAImportRoutine = True
                End If
                If strBuffer = "<song>" Then
                    blnUseLANBEZAImportRoutine = True
                    blnSong = True
                End If
                If strBuffer = "<meeting>" Then
                    blnUseLANBEZAImportRoutine = True
                    blnMeeting = True
                End If
                If strBuffer = "<contact>" Then
                    blnUseLANBEZAImportRoutine = True
                    blnContact = True
                End If
                If strBuffer = "<resource>" Then
                    blnUseLANBEZAImportRoutine = True
                    blnResource = True
                End If
                If strBuffer = "<roster>" Then
                    blnUseLANBEZAImportRoutine = True
                    blnRoster = True
                End If
                If strBuffer = "<customMessage>" Then
                    blnUseLANBEZAImportRoutine = True
                    blnMessage = True
                End If
            Loop

            strReader.Close()
            strReader.Dispose()

            ' blnOpenLyrics is set only together with blnUseLANBEZAImportRoutine, so this branch
            ' runs only when nothing was detected. The version test below applies only to
            ' recognised files.
            If Not blnUseLANBEZAImportRoutine And Not blnOpenLyrics Then
                MessageBox.Show("This is not a valid LANBEZA export file", "Import", OK, Exclamation)
                Exit Sub
            ElseIf Not blnDBOK And blnUseLANBEZAImportRoutine Then
                MessageBox.Show("The database version used to create this XML file is greater than your current database. A newer version of Church Music Organiser is probably available. You should upgrade to this version of LANBEZA before loading this XML file to prevent data loss.", "DB Version Check", OK, Exclamation)
                Exit Sub
            End If

            ' Plain LANBEZA song files are listed and imported by this class itself. Every other
            ' detected type is handed to its own importer below.
            If blnSong Then
                ' Plain song files go through this class's own ListEntries and ImportData.
                If Not blnOpenLyrics Then
                    mstrFile = strFile
                    ImportControl()
                    Exit Sub
                Else
                    ' We have an OpenLyrics file --> reroute import procedure
                    Dim impOpenLyrics As New clsImportOpenLyrics
                    AddHandler impOpenLyrics.PostLoadUpdate, AddressOf SubImportComplete
                    ' The OpenLyrics importer receives the folder that holds the chosen file, not
                    ' the file itself.
                    impOpenLyrics.PassControl(IO.Path.GetDirectoryName(strFile))
                    Me.GroupsUpdated = impOpenLyrics.GroupsUpdated
                    impOpenLyrics = Nothing
                End If
            End If
            'Deal with contacts:
            If blnContact Then
                ' As with every delegated type, PostLoadUpdate is relayed through
                ' SubImportComplete, and GroupsUpdated is copied back once PassControl returns.
                Dim objImport As New clsImportContactLANBEZA
                AddHandler objImport.PostLoadUpdate, AddressOf SubImportComplete
                objImport.PassControl(strFile)
                Me.GroupsUpdated = objImport.GroupsUpdated
                objImport = Nothing
            End If
            'Deal with meetings:
            If blnMeeting Then
                Dim objImport As clsImportMeetingLANBEZA = New clsImportMeetingLANBEZA
                AddHandler objImport.PostLoadUpdate, AddressOf SubImportComplete
                objImport.PassControl(strFile)
                Me.GroupsUpdated = objImport.GroupsUpdated
                objImport = Nothing
            End If
            'Deal with resources:
            If blnResource Then
                Dim objImport As clsImportResourceLANBEZA = New clsImportResourceLANBEZA
                AddHandler objImport.PostLoadUpdate, AddressOf SubImportComplete
                objImport.PassControl(strFile)
                Me.GroupsUpdated = objImport.GroupsUpdated
                objImport = Nothing
            End If
            'Deal with rosters
            If blnRoster Then
                Dim objImport As clsImportRosterLANBEZA = New clsImportRosterLANBEZA
                AddHandler objImport.PostLoadUpdate, AddressOf SubImportComplete
                objImport.PassControl(strFile)
                Me.GroupsUpdated = objImport.GroupsUpdated
                objImport = Nothing
            End If
            'Deal with custom messages:
            If blnMessage Then
                Dim objImport As clsImportCustomMsgLANBEZA = New clsImportCustomMsgLANBEZA
                AddHandler objImport.PostLoadUpdate, AddressOf SubImportComplete
                objImport.PassControl(strFile)
                Me.GroupsUpdated = objImport.GroupsUpdated
                objImport = Nothing
            End If
        End If
    End Sub

    Private Sub SubImportComplete(pintSection As ListTypes, pblnGrouping As Boolean)
        Raise_PostLoadUpdate(pintSection, pblnGrouping)
    End Sub

    ''' <summary>
    ''' Entry point for a caller that has already chosen the file. It skips the file dialog and the
    ''' type detection.
    ''' </summary>
    Public Sub PassControl(pstrFile As String)
        mstrFile = pstrFile
        ImportControl()
    End Sub

    Private Function ProcessXMLSong(pstrData As String, pintOverride As Integer) As Boolean
        Dim oSong As New clsSong
        Dim blnReturn As Boolean

        ' The flag is set from the raw text before parsing, so a fragment that names a group marks
        ' groups as updated even if ProcessXML then fails.
        If pstrData.Contains("<groupTitle>") Then
            GroupsUpdated = True
        End If
        blnReturn = oSong.ProcessXML(pstrData, pintOverride)
        ' The bookmark and group are applied only when ProcessXML succeeds. Adding the group needs
        ' a second SaveRecord to store it.
        If blnReturn Then
            If AddBookmark Then
                gcBookmarks.AddSong(oSong.SongID)
            End If
            If AddToGroup <> "" Then
                oSong.Grouping.AddGroup(AddToGroup)
                oSong.SaveRecord()
            End If
        End If
        oSong = Nothing
        Return blnReturn
    End Function
End Class
