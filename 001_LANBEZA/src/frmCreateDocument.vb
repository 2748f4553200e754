' Builds a MigraDoc document from an ordered list of selected songs or meetings, shows it in a
' DocumentPreview, and prints it or saves it as PDF or RTF, either as one file or as one file per
' item. Items reach lstSelected through AddItem, AddAllItems, LoadSong or LoadMeeting; list edits
' call ProcessSongDocumentList or ProcessMeetingDocumentList with True, which swaps the preview
' for a "list updated" placeholder and clears mblnUpdated, while Regenerate and setting changes
' rebuild the real document. Print and single-file save regenerate first whenever mblnUpdated is
' False, and each successful output sets mblnDone and lets CompileSongList add song IDs to mcList.
' On closing, gcUpdateCCLI entries for songs not in mcList are updated with every flag False, and
' frmUpdateCCLI is shown if updates remain. LoadSong or LoadMeeting must run before the Load event
' for mblnOverride to make Load skip building the source list.
Option Explicit On

Imports MigraDoc.Rendering.Forms
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.RtfRendering
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering.Printing
Imports MigraDoc.DocumentObjectModel.IO
Imports System.Drawing.Printing
Imports System.IO

Public Class frmCreateDocument

    Inherits LANBEZA.frmBaseForm

    ''' <summary>
    ''' Set True only after a print attempt or a completed save; FormClosing uses it to decide
    ''' whether to reconcile the gcUpdateCCLI list.
    ''' </summary>
    Private mblnDone As Boolean                         'Has a document been generated
    ''' <summary>
    ''' Kept for the form's lifetime so the choices made in cmdPrinterSettings_Click are reused by
    ''' cmdPrint_Click.
    ''' </summary>
    Private printerSettings As New PrinterSettings()    'Printer dialog settings
    Private mPageSetupDialog As PageSetupDialog         'Page setup dialog settings

    ''' <summary>
    ''' Set by LoadSong and LoadMeeting; when True, the Load handler skips the source list toolbar
    ''' and initial list population.
    ''' </summary>
    Private mblnOverride As Boolean                     'Override when loading from song edit screen
    ''' <summary>
    ''' Chooses between the song and meeting builders everywhere a document is rebuilt, and turns
    ''' off the song usage recording in printing, CompileSongList and FormClosing.
    ''' </summary>
    Private mblnMeetings As Boolean                     'Is dealing with meetings rather than songs
    ''' <summary>
    ''' Song IDs that have been printed or saved at least once during this form's life, without
    ''' duplicates; FormClosing compares gcUpdateCCLI.UpdateList against it.
    ''' </summary>
    Private mcList As New List(Of Integer)              'List of documents to be used for Create CCLI function
    ''' <summary>
    ''' Passed to every document build; the page settings dialog replaces it, and nothing in this
    ''' form writes it back to INIFile.
    ''' </summary>
    Private mDocSettings As DocSettings = DeepCloneHelper.DeepClone(INIFile.DocumentSettings)     'Settings to control the song document layout

    ''' <summary>
    ''' Recreated by CreatePreviewControl on every build, so any reference to an older instance is
    ''' disposed after the next rebuild.
    ''' </summary>
    Private mPagePreview As DocumentPreview             'Preview registers onto document
    ''' <summary>
    ''' True while the preview shows a document built from the current list; False before the first
    ''' build and while the "list updated" placeholder is shown.
    ''' </summary>
    Private mblnUpdated As Boolean = False              'Flag to determine if the list has been updated
    Private mstrDefFile As String = ""                  'Default file name when saving
    ''' <summary>
    ''' Lets the Save As handlers tell a cancelled folder dialog apart from a finished run of
    ''' SaveAsIndividualFiles.
    ''' </summary>
    Private mblnIndividualSaved As Boolean = False      'Were individual files written by the last save

    Public Property Meetings() As Boolean
        Get
            Return mblnMeetings
        End Get
        Set(ByVal value As Boolean)
            mblnMeetings = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes mblnDone so a caller can see whether anything was output before the form closed.
    ''' </summary>
    Public ReadOnly Property Done() As Boolean
        Get
            Done = mblnDone
        End Get
    End Property

    ''' <summary>
    ''' Creates the dialog on first read when none has been assigned.
    ''' </summary>
    Public Property PageSetupDialog() As PageSetupDialog
        Get
            If mPageSetupDialog Is Nothing Then
                mPageSetupDialog = New PageSetupDialog()
            End If
            Return mPageSetupDialog
        End Get
        Set(ByVal value As PageSetupDialog)
            mPageSetupDialog = value
        End Set
    End Property

#Region "Load down functions"

    ''' <summary>
    ''' Sets up the compact single-meeting layout, puts the meeting in the selected list and builds
    ''' its document at once.
    ''' </summary>
    Public Sub LoadMeeting(ByVal pintMeetingID As Integer)
        'Load and produce a print document for the specified meeting

        mblnOverride = True                                             'Use overriding display settings
        ' Must be set before ProcessMeetingDocumentList so later rebuilds and FormClosing treat
        ' the form as meeting mode.
        mblnMeetings = True                                             'We're in meeting mode
        pnlControls.Visible = False
        Splitter1.Visible = False
        pnlSelected.Visible = False
        Splitter2.Visible = False
        lblStyle.Visible = False
        cboStyle.Visible = False
        cmdPageBreak.Visible = False
        ToolStripSeparator3.Visible = False
        ' Halves the width because the source and selection panels are hidden; for example 1000
        ' pixels become 500.
        Me.Width = CInt(Me.Width / 2)

        'Get meeting
        Dim mtg As New clsMeeting
        mtg.LoadRecord(pintMeetingID)
        ' Becomes the suggested file name that SaveFile offers, with the extension added there.
        mstrDefFile = CleanFileName(mtg.DisplayName)
        ' The list item carries the meeting ID as its value, which the builders read back through
        ' IntegerValue.
        lstSelected.Items.Add(New clsListItem(mtg.DisplayName, mtg.MeetingID.ToString))
        mtg = Nothing

        'Process the meeting document
        ProcessMeetingDocumentList()
    End Sub

    ''' <summary>
    ''' Sets up the compact single-song layout in the given style, adds the song and builds its
    ''' document at once.
    ''' </summary>
    Public Sub LoadSong(ByVal pintSongID As Integer, ByVal pstrStyle As String)
        Dim sng As clsSong

        mblnOverride = True                                             'Use overriding display settings
        pnlControls.Visible = False
        Splitter1.Visible = False
        pnlSelected.Visible = False
        Splitter2.Visible = False
        lblStyle.Visible = False
        cboStyle.Visible = False
        cmdPageBreak.Visible = False
        ToolStripSeparator3.Visible = False
        Me.Width = CInt(Me.Width / 2)

        ' Restores the stored full-sequence choice before any build so the preview uses it.
        cmdFullSequence.Checked = INIFile.DocumentOutputFullSequence

        ' Only "Overhead" and "ChordSheet" are recognised; any other string leaves the style index
        ' as it was.
        Select Case pstrStyle
            Case "Overhead"
                ' If this changes the index, cboStyle_SelectedIndexChanged builds a preview while
                ' the list is still empty; the call at the end of this method then rebuilds it
                ' with the song.
                cboStyle.SelectedIndex = DocumentStyles.Overhead
            Case "ChordSheet"
                cboStyle.SelectedIndex = DocumentStyles.ChordSheet
        End Select

        'Get song
        sng = New clsSong()
        sng.LoadRecord(pintSongID)
        mstrDefFile = CleanFileName(sng.Title)
        lstSelected.Items.Add(New clsListItem(sng.Title, sng.SongID.ToString()))
        sng = Nothing

        'Process the song document
        ProcessSongDocumentList()
    End Sub

#End Region

    ''' <summary>
    ''' Returns the chosen path, or an empty string when the dialog is cancelled or gives no file
    ''' name; pstrType "RTF" selects .rtf, and any other value selects .pdf.
    ''' </summary>
    Private Function SaveFile(ByVal pstrType As String) As String
        'Returns selected filename

        Dim lstrFile As String = ""
        SaveFile = ""

        'Get file name with dialog
        Using ofd As New SaveFileDialog
            ofd.Title = "Document File"
            ofd.DefaultExt = IIf(pstrType = "RTF", ".rtf", ".pdf").ToString
            If mstrDefFile <> "" Then
                ' Suggests the name set by LoadSong or LoadMeeting; with no default, the dialog
                ' opens with a blank name.
                ofd.FileName = mstrDefFile & IIf(pstrType = "RTF", ".rtf", ".pdf").ToString
            End If
            ofd.CheckPathExists = True
            ofd.OverwritePrompt = True
            ofd.Filter = "All Files (*.*)|*.*|" & IIf(pstrType = "RTF", "RTF Files (*.rtf)|*.rtf", "PDF Files (*.pdf)|*.pdf").ToString
            ' Filter indexes start at 1, so 2 selects the RTF or PDF entry that follows "All
            ' Files".
            ofd.FilterIndex = 2
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                If ofd.FileName <> "" Then
                    lstrFile = ofd.FileName
                End If
            Else
                Exit Function
            End If
        End Using

        ' Reached only after OK, so the warning appears for an accepted but empty name and never
        ' on cancel.
        If lstrFile = "" Then
            MessageBox.Show("You must specify a file before creating the document", "No File Specified", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            SaveFile = lstrFile
        End If

    End Function

#Region "Handle form events"

    Private Sub frmCreateDocument_FontChanged(sender As Object, e As System.EventArgs) Handles Me.FontChanged
        ' Keeps the style combo in step with the form font, which it does not take on by itself
        ' here.
        cboStyle.Font = Me.Font
    End Sub

    ''' <summary>
    ''' Saves the full-sequence preference, then reconciles song usage records when something was
    ''' output in song mode.
    ''' </summary>
    Private Sub frmCreateDocument_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Closing form stuff

        Dim lintSongID As Integer
        Dim found As Boolean
        Dim i As Integer

        INIFile.DocumentOutputFullSequence = cmdFullSequence.Checked

        'Check song list
        If mblnDone And Not mblnMeetings And Not gcUpdateCCLI Is Nothing Then
            'Check which ones need to be added
            For Each ccli As clsUpdateCCLI In gcUpdateCCLI.UpdateList
                found = False
                For i = 0 To mcList.Count - 1
                    ' Compares each stored song ID with the ID of the pending entry; the inner
                    ' loop scans all of mcList.
                    If CInt(mcList(i).ToString) = ccli.SongID Then
                        found = True
                    End If
                Next
                If Not found Then
                    ' Entries for songs this form never printed or saved are passed to Update with
                    ' every flag False.
                    gcUpdateCCLI.Update(ccli.SongID, False, False, False, False, False)
                End If
            Next

            'Show the list
            If gcUpdateCCLI.PendingUpdates Then
                'There are more to do, so bring up the list ready
                Using ofrm As New frmUpdateCCLI
                    ' Picks the plural by count: one entry gives "The document has", and three
                    ' give "The documents have".
                    ofrm.TextMessage = "The document" & IIf(gcUpdateCCLI.UpdateList.Count > 1, "s have", " has").ToString & " been generated successfully."
                    ofrm.ShowDialog()
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' F5 regenerates and F6 prints in either layout.
    ''' </summary>
    Private Sub frmCreateDocument_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F5 Then
            cmdRegenerate.PerformClick()
            e.Handled = True
        End If
        If e.KeyCode = Keys.F6 Then
            cmdPrint.PerformClick()
            e.Handled = True
        End If
        ' Page Up and Page Down only turn preview pages in the compact layout, where pnlControls
        ' is hidden.
        If pnlControls.Visible = False Then
            If e.KeyCode = Keys.PageUp Then
                cmdPrev.PerformClick()
                e.Handled = True
            End If
            If e.KeyCode = Keys.PageDown Then
                cmdNext.PerformClick()
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub frmCreateDocument_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'Load subroutine

        Dim mnuSplitButton As ToolStripSplitButton

        ' The title and help keyword depend on Meetings, which must be set before the form loads.
        If mblnMeetings = False Then
            Me.Text = "Create Song Document"
            gcHelp.SetKeyword(Me.Name, "Form", "Create song document")
        Else
            Me.Text = "Create Meeting Document"
            gcHelp.SetKeyword(Me.Name, "Form", "Create meeting document")
        End If

        cmdFullSequence.Checked = INIFile.DocumentOutputFullSequence

        'Handle control if load from somewhere else
        If mblnOverride = False Then

            'Create items selection button on listbox component
            ctlList.Toolbar.Items.Insert(6, New ToolStripSeparator)
            ' Clicking the button part calls AddItem, which checks ButtonPressed so that only a
            ' press on the button itself adds an item.
            mnuSplitButton = New ToolStripSplitButton("", imlIcons.Images(0), AddressOf AddItem, "cmdAddItem")
            mnuSplitButton.DropDownItems.Add("Add item to selected list", imlIcons.Images(1), AddressOf AddItem)
            mnuSplitButton.DropDownItems.Add("Add all items to selected list", imlIcons.Images(2), AddressOf AddAllItems)
            ctlList.Toolbar.Items.Insert(7, mnuSplitButton)
            SetToolbarPadding(INIFile.ToolStripPadding)
            ctlList.Toolbar.Items(7).ToolTipText = "Add items to list"

            ' Turns off the current listing source when the global song list is empty.
            If gcSongList.Records.Count = 0 Then
                cmdCurrentlListing.Enabled = False
            End If

            If mblnMeetings = False Then
                cboStyle.SelectedIndex = DocumentStyles.Overhead
                ' Fills the source list with all songs; setting the style index just above may
                ' already have built the first preview.
                cmdAllSongs.PerformClick()
            Else
                lblStyle.Visible = False
                cboStyle.Visible = False
                cmdPageBreak.Visible = False
                cmdFullSequence.Visible = False
                ToolStripSeparator3.Visible = False
                ' Fills the source list with meetings; the song-only controls above are hidden
                ' because the meeting builder does not use them.
                cmdMeetings.PerformClick()
                tbrViewing.Visible = False
                'Laad meeting toevoegin gegevens gedeelte
                ProcessMeetingDocumentList()
            End If
        End If

    End Sub

#End Region

#Region "Process added items"

    ''' <summary>
    ''' Appends the item selected in the source list, or for a meeting in song mode all of that
    ''' meeting's songs, and then marks the preview out of date.
    ''' </summary>
    Private Sub AddItem(ByVal sender As Object, ByVal e As System.EventArgs)
        'Add item with any selected single item
        Dim rdoSong As System.Data.SQLite.SQLiteDataReader
        Dim mtg As clsMeeting
        Dim sng As clsSong
        Dim strText As String
        Dim lintRecords As Integer
        Dim i As Integer

        'Check the current object
        If ctlList.List.SelectedIndex = -1 Then
            Exit Sub
        End If
        If Not sender Is Nothing Then
            ' Only the split button itself is checked; its drop-down menu items, the Ctrl+A path
            ' and double-click (sender Nothing) all add without this test.
            If sender.GetType.ToString.Contains("ToolStripSplitButton") Then
                If CType(sender, ToolStripSplitButton).ButtonPressed = False Then
                    Exit Sub
                End If
            End If
        End If

        Select Case ctlList.List.ListType
            Case ListTypes.SongList
                'List is songs
                sng = New clsSong
                ' Loads the song to get its current title for the list text.
                sng.LoadRecord(CType(ctlList.List.SelectedItem, clsListItem).IntegerValue)
                lstSelected.Items.Add(New clsListItem(sng.Title, sng.SongID.ToString))
                sng = Nothing
                'Process the song document
                ProcessSongDocumentList(True)
            Case ListTypes.MeetingList
                ' In song mode, choosing a meeting adds its songs rather than the meeting itself.
                If mblnMeetings = False Then
                    'Get all the items for the relevant meeting and add them to the selected list
                    'Removed AND Defined=1 from end of this to allow from save of meeting template
                    rdoSong = DBDataReader("SELECT Songs.ID as ID, Songs.Title as Title, MeetingItems.Sequence FROM (Meetings INNER JOIN MeetingItems ON Meetings.ID = MeetingItems.MeetingID) INNER JOIN Songs ON MeetingItems.SongID = Songs.ID WHERE Meetings.ID=" & CType(ctlList.List.SelectedItem, clsListItem).IntegerValue.ToString & " and MeetingItems.ItemTypeID = 1 ORDER by MeetingItems.Sequence", False)
                    While rdoSong.Read
                        strText = rdoSong("Title").ToString
                        ' Each song is added as found, so a song used twice in the meeting appears
                        ' twice.
                        lstSelected.Items.Add(New clsListItem(strText, rdoSong("ID").ToString))
                    End While
                    ProcessSongDocumentList(True)
                    rdoSong.Close()
                    rdoSong = Nothing
                Else
                    mtg = New clsMeeting
                    mtg.LoadRecord(CType(ctlList.List.SelectedItem, clsListItem).IntegerValue)
                    lstSelected.Items.Add(New clsListItem(mtg.DisplayName, mtg.MeetingID.ToString))
                    mtg = Nothing
                    'Process the meeting document
                    ProcessMeetingDocumentList(True)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Appends every item in the source list, or in song mode every song of every listed meeting,
    ''' and then marks the preview out of date.
    ''' </summary>
    Private Sub AddAllItems(ByVal sender As Object, ByVal e As System.EventArgs)
        'Add all an items
        Dim rdoSong As System.Data.SQLite.SQLiteDataReader
        Dim sng As clsSong
        Dim strText As String
        Dim lstrIDList As String
        Dim lintRecords As Integer
        Dim i As Integer

        'Check the current object
        If ctlList.List.Items.Count = 0 Then
            Exit Sub
        End If

        Select Case ctlList.List.ListType
            Case ListTypes.SongList
                'List is songs
                For i = 0 To ctlList.List.Items.Count - 1
                    ' Loads each song to get its title; one record load is made per listed song.
                    sng = New clsSong
                    sng.LoadRecord(CType(ctlList.List.Items(i), clsListItem).IntegerValue)
                    lstSelected.Items.Add(New clsListItem(sng.Title, sng.SongID.ToString))
                    sng = Nothing
                Next
                'Process the song document
                ProcessSongDocumentList(True)
            Case ListTypes.MeetingList
                If mblnMeetings = False Then
                    'Get all the items for the relevant meetings and add them to the selected list
                    lstrIDList = ""
                    For i = 0 To ctlList.List.Items.Count - 1
                        ' Builds a comma-separated ID list; IDs 3, 7 and 9 give "3,7,9".
                        lstrIDList = lstrIDList & IIf(lstrIDList = "", "", ",").ToString & CType(ctlList.List.Items(i), clsListItem).IntegerValue.ToString
                    Next
                    ' One query covers all meetings and orders only by sequence number, so the
                    ' first item of every meeting comes before any meeting's second item.
                    rdoSong = DBDataReader("SELECT Songs.ID as ID, Songs.Title as Title, MeetingItems.Sequence FROM (Meetings INNER JOIN MeetingItems ON Meetings.ID = MeetingItems.MeetingID) INNER JOIN Songs ON MeetingItems.SongID = Songs.ID WHERE Meetings.ID in (" & lstrIDList & ") and MeetingItems.ItemTypeID = 1 ORDER by MeetingItems.Sequence", False)
                    While rdoSong.Read
                        strText = rdoSong("Title").ToString
                        lstSelected.Items.Add(New clsListItem(strText, rdoSong("ID").ToString))
                    End While
                    ProcessSongDocumentList(True)
                    rdoSong.Close()
                    rdoSong = Nothing
                Else
                    'Add all meetings
                    For i = 0 To ctlList.List.Items.Count - 1
                        ' Adds the source list's own item objects rather than new clsListItem
                        ' instances.
                        lstSelected.Items.Add(ctlList.List.Items(i))
                    Next
                    'Process the meeting document
                    ProcessMeetingDocumentList(True)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Removes the selected item, marks the preview out of date and then selects the item that now
    ''' sits at the same position.
    ''' </summary>
    Private Sub cmdDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteItem.Click
        If lstSelected.SelectedIndex = -1 Then Exit Sub
        Dim i As Integer = lstSelected.SelectedIndex
        lstSelected.Items.RemoveAt(i)
        ' The buttons are disabled here and enabled again by the SelectedIndexChanged handler when
        ' an item is reselected below.
        cmdDeleteItem.Enabled = False
        cmdMoveUp.Enabled = False
        cmdMoveDown.Enabled = False
        If mblnMeetings = False Then
            ProcessSongDocumentList(True)
        Else
            ProcessMeetingDocumentList(True)
        End If
        ' Clamps to the new last index: deleting the fifth of five items selects the new fourth
        ' item at index 3.
        If i > lstSelected.Items.Count - 1 Then
            i = lstSelected.Items.Count - 1
        End If
        If lstSelected.Items.Count > 0 Then
            lstSelected.SelectedIndex = i
        End If
    End Sub

    Private Sub cmdClearList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearList.Click
        lstSelected.Items.Clear()
        cmdDeleteItem.Enabled = False
        cmdMoveUp.Enabled = False
        cmdMoveDown.Enabled = False
        If mblnMeetings = False Then
            ProcessSongDocumentList(True)
        Else
            ProcessMeetingDocumentList(True)
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected item one place up by removing it and inserting a new clsListItem with the
    ''' same text and value.
    ''' </summary>
    Private Sub cmdMoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMoveUp.Click
        'Move the selected item up the list
        If lstSelected.SelectedIndex <= 0 Then Exit Sub
        Dim strText As String = lstSelected.SelectedItem.ToString
        Dim lintValue As Integer = CType(lstSelected.SelectedItem, clsListItem).IntegerValue
        Dim i As Integer = lstSelected.SelectedIndex
        lstSelected.Items.RemoveAt(i)
        lstSelected.Items.Insert(i - 1, New clsListItem(strText, lintValue.ToString))
        ' Reselecting triggers lstSelected_SelectedIndexChanged, which updates the move buttons
        ' for the new position.
        lstSelected.SelectedIndex = i - 1
        If mblnMeetings = False Then
            ProcessSongDocumentList(True)
        Else
            ProcessMeetingDocumentList(True)
        End If
        lstSelected.Focus()
    End Sub

    ''' <summary>
    ''' Moves the selected item one place down in the same way as cmdMoveUp_Click.
    ''' </summary>
    Private Sub cmdMoveDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMoveDown.Click
        'Move the selected item down the list
        If lstSelected.SelectedIndex = -1 Then Exit Sub
        ' The last item cannot move down.
        If lstSelected.SelectedIndex = lstSelected.Items.Count - 1 Then Exit Sub
        Dim strText As String = lstSelected.SelectedItem.ToString
        Dim lintValue As Integer = CType(lstSelected.SelectedItem, clsListItem).IntegerValue
        Dim i As Integer = lstSelected.SelectedIndex
        lstSelected.Items.RemoveAt(i)
        lstSelected.Items.Insert(i + 1, New clsListItem(strText, lintValue.ToString))
        lstSelected.SelectedIndex = i + 1
        If mblnMeetings = False Then
            ProcessSongDocumentList(True)
        Else
            ProcessMeetingDocumentList(True)
        End If
        lstSelected.Focus()
    End Sub


#End Region

#Region "Print POC and document setup"

    ''' <summary>
    ''' Offers all pages of the current preview as the print range and keeps the choices in
    ''' printerSettings.
    ''' </summary>
    Private Sub cmdPrinterSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrinterSettings.Click
        'Show the printer settings dialog for the current document

        printerSettings.MinimumPage = 1
        ' The range comes from the preview as it stands, so it reflects a placeholder page if the
        ' list was changed without regenerating.
        printerSettings.MaximumPage = mPagePreview.PageCount
        printerSettings.FromPage = 1
        printerSettings.ToPage = mPagePreview.PageCount

        Using pqd As New PrintDialog
            pqd.PrinterSettings = printerSettings
            pqd.AllowSelection = False
            pqd.AllowSomePages = True
            pqd.ShowDialog()
        End Using

        Me.Focus()
    End Sub

    ''' <summary>
    ''' Prints the current document with the stored printer settings and, in song mode, records each
    ''' selected song once.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        'Action of print button processes the document and sends it to the printer

        Dim renderer As DocumentRenderer
        ' Regenerates first if the list changed since the last build, so the printed pages match
        ' the selected list.
        If Not mblnUpdated Then cmdRegenerate.PerformClick()
        renderer = mPagePreview.Renderer
        If Not renderer Is Nothing Then
            Dim count As Integer = renderer.FormattedDocument.PageCount

            ' Print the document:
            Dim printDoc As New MigraDocPrintDocument()

            printDoc.PrinterSettings = Me.printerSettings

            ' With a selection range only the page currently shown in the preview is printed.
            If (Me.printerSettings.PrintRange = System.Drawing.Printing.PrintRange.Selection) Then
                printDoc.SelectedPage = mPagePreview.Page
            End If

            printDoc.Renderer = renderer
            Try
                printDoc.Print()
                mblnDone = True
                ' This is reached only if Print did not throw. Each selected song is then recorded
                ' once per print; a meeting document prints no song words, so nothing is recorded.
                If Not mblnMeetings Then
                For Each ccli As clsListItem In lstSelected.Items
                    ' Chooses the record type from the style's display text: the chord sheet style
                    ' is recorded as "Music", and every other style as "Print".
                    If cboStyle.SelectedItem.ToString = "Chord sheet document" Then
                        gcUpdateCCLI.Update(ccli.IntegerValue, "Music", True)
                    Else
                        gcUpdateCCLI.Update(ccli.IntegerValue, "Print", True)
                    End If
                Next
                End If
            Catch ex As Exception
                MessageBox.Show("An error occurred while trying to print: " & ex.Message, "Printing Error")
            End Try
            ' Runs whether or not Print threw, adding the selected song IDs to mcList.
            CompileSongList()

        End If

        Me.Focus()
    End Sub


#End Region

#Region "PDF/RTF effects generation"
    ''' <summary>
    ''' Enables delete for any selection; move up is off on the first item and move down is off on
    ''' the last, so with three items index 2 gives up on and down off.
    ''' </summary>
    Private Sub lstSelected_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSelected.SelectedIndexChanged
        'Handle button functions depending on which item is selected
        If lstSelected.SelectedIndex < 0 Then
            Exit Sub
        End If

        'Allow delete function
        cmdDeleteItem.Enabled = True

        'Move up/down
        cmdMoveUp.Enabled = IIf(lstSelected.SelectedIndex = 0, False, True)
        cmdMoveDown.Enabled = IIf(lstSelected.SelectedIndex = lstSelected.Items.Count - 1, False, True)

    End Sub

    ''' <summary>
    ''' Saves as PDF, either one file per selected item or a single file of the whole document that
    ''' is then opened.
    ''' </summary>
    Private Sub mnuSaveAsPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAsPDF.Click
        'Save the document as a PDF
        Dim lstrFileName As String

        'Get the filename
        If mnuSaveAsIndividual.Checked Then
            SaveAsIndividualFiles("PDF")
            ' A cancelled folder choice leaves mblnIndividualSaved False, so nothing is recorded
            ' or reported.
            If Not mblnIndividualSaved Then Exit Sub
            mblnDone = True
            CompileSongList()
            MessageBox.Show("File creation complete.", "Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            lstrFileName = SaveFile("PDF")
            If lstrFileName = "" Then
                Exit Sub
            End If

            'Create document
            If Not mblnUpdated Then cmdRegenerate.PerformClick()
            ' Renders the preview's document, which the check above has just brought up to date
            ' with the list.
            CreatePDFDocument(lstrFileName, mPagePreview.Document)

            'Set complete flag to true for cancellation of new file if form closed
            mblnDone = True

            'Append the list of IDs to be update with the Create CCLI function
            CompileSongList()

            Try
                ' Opens the file with its associated program; any failure to open is ignored
                ' because the file is already written.
                Process.Start(lstrFileName)
            Catch

            End Try
        End If
        ' Rebuilds the preview after either save path, which also resets the Regenerate button
        ' colour.
        cmdRegenerate.PerformClick()

        Me.Focus()
    End Sub

    ''' <summary>
    ''' Builds and writes one document per selected item into a chosen folder, using the same
    ''' builders and settings as the preview.
    ''' </summary>
    Private Sub SaveAsIndividualFiles(ByVal pstrType As String)
        'Save a document for each selected item
        Dim lstrStyles() As String = {"Overhead", "SongBook", "ChordSheet"}
        Dim lstrDir As String = ""
        Dim lstrFName As String
        Dim lintList As Integer()
        Dim i As Integer
        Dim sng As clsSong
        Dim mtg As clsMeeting

        mblnIndividualSaved = False
        Using fbd As New FolderBrowserDialog
            fbd.Description = "Select folder to save individual " & pstrType & " files into"
            ' The dialog result is not checked; an empty SelectedPath is treated as a cancel
            ' below.
            fbd.ShowDialog()
            lstrDir = fbd.SelectedPath
        End Using

        'Was there selected folder?
        If lstrDir = "" Then
            Exit Sub
        End If

        lstrFName = ""

        ' Lets pending paints finish before the wait cursor is set for the loop.
        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' A one-element array is reused so each builder call receives exactly one ID.
        ReDim lintList(0)
        For i = 0 To lstSelected.Items.Count - 1
            Dim doc2 As New MigraDoc.DocumentObjectModel.Document
            Dim dp As New DocumentPreview
            lintList(0) = CType(lstSelected.Items(i), clsListItem).IntegerValue

            If mblnMeetings = False Then
                'Song document
                sng = New clsSong
                sng.LoadRecord(lintList(0))
                ' Names the file from the song title, the style and the lower-cased type; with
                ' style index 2 and type "PDF" the name ends in "_ChordSheet.pdf".
                lstrFName = CleanFileName(sng.Title) & "_" & lstrStyles(cboStyle.SelectedIndex) & "." & pstrType.ToLower
                sng = Nothing
                Try
                    ' Removes any existing file of that name first; a failed delete is ignored and
                    ' the write below is still attempted.
                    File.Delete(Path.Combine(lstrDir, lstrFName))
                Catch
                End Try
                doc2 = CreateSongDocument(lintList, cboStyle.SelectedIndex, cmdPageBreak.Checked, mDocSettings, cmdFullSequence.Checked)
            Else
                'Meeting document
                mtg = New clsMeeting
                mtg.LoadRecord(lintList(0))
                lstrFName = CleanFileName(mtg.DisplayName) & "." & pstrType.ToLower
                sng = Nothing
                Try
                    File.Delete(Path.Combine(lstrDir, lstrFName))
                Catch
                End Try
                doc2 = CreateMeetingDocument(lintList, mDocSettings)
            End If

            ' The document goes through DDL text into a fresh DocumentPreview, the same route the
            ' on-screen preview takes, and dp.Document is rendered from there.
            dp.Ddl = DdlWriter.WriteToString(doc2)

            If pstrType = "PDF" Then
                CreatePDFDocument(Path.Combine(lstrDir, lstrFName), dp.Document)
            End If

            If pstrType = "RTF" Then
                CreateRTFDocument(Path.Combine(lstrDir, lstrFName), dp.Document)
            End If

            dp.Dispose()
            dp = Nothing
            doc2 = Nothing
        Next
        ' Reached only when every item has been written without an exception.
        mblnIndividualSaved = True

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Saves as RTF, either one file per selected item or a single file of the whole document that
    ''' is then opened.
    ''' </summary>
    Private Sub mnuSaveAsRTF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAsRTF.Click
        'Save the document as a RTF
        Dim lstrFileName As String

        'Get the filename
        If mnuSaveAsIndividual.Checked Then
            SaveAsIndividualFiles("RTF")
            ' A cancelled folder choice stops here without marking the form done.
            If Not mblnIndividualSaved Then Exit Sub
            mblnDone = True
            CompileSongList()
            MessageBox.Show("File creation complete.", "Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            lstrFileName = SaveFile("RTF")
            If lstrFileName = "" Then
                Exit Sub
            End If

            'Create document
            If Not mblnUpdated Then cmdRegenerate.PerformClick()
            ' Writes the preview's document, brought up to date by the check just above.
            CreateRTFDocument(lstrFileName, mPagePreview.Document)

            'Set complete flag to true for cancellation of new file if form closed
            mblnDone = True

            'Append the list of IDs to be update with the Create CCLI function
            CompileSongList()

            Try
                ' Opening the file is a convenience; a failure is ignored.
                Process.Start(lstrFileName)
            Catch

            End Try
        End If

        Me.Focus()
    End Sub

#End Region

#Region "Zoom and OHD effect toolbar inputs"

    ''' <summary>
    ''' The button's check state is toggled by hand and the document rebuilt in full, since page
    ''' breaks change the layout of every song.
    ''' </summary>
    Private Sub cmdPageBreak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPageBreak.Click
        cmdPageBreak.Checked = Not cmdPageBreak.Checked
        ProcessSongDocumentList()
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Toggles the full-sequence option and rebuilds in full so the preview shows the change at
    ''' once.
    ''' </summary>
    Private Sub cmdFullSequence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFullSequence.Click
        cmdFullSequence.Checked = Not cmdFullSequence.Checked
        ProcessSongDocumentList()
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Each fixed zoom menu item stores its percentage as text in Tag, which is parsed here; a Tag
    ''' of "150" sets 150 percent.
    ''' </summary>
    Private Sub mnuZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom800.Click, mnuZoom600.Click, mnuZoom400.Click, mnuZoom200.Click, mnuZoom150.Click, mnuZoom100.Click, mnuZoom75.Click, mnuZoom50.Click, mnuZoom25.Click, mnuZoom10.Click
        Dim zoom As String

        ZoomCheckReset(sender)
        zoom = CType(sender, ToolStripMenuItem).Tag.ToString
        mPagePreview.ZoomPercent = Integer.Parse(zoom)

        Me.Focus()
    End Sub

    Private Sub mnuZoomBestFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomBestFit.Click
        ZoomCheckReset(sender)
        mPagePreview.Zoom = MigraDoc.Rendering.Forms.Zoom.BestFit

        Me.Focus()
    End Sub

    Private Sub mnuZoomFullPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomFullPage.Click
        ZoomCheckReset(sender)
        mPagePreview.Zoom = MigraDoc.Rendering.Forms.Zoom.FullPage

        Me.Focus()
    End Sub

    Private Sub mnuZoomOriginalSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomOriginalSize.Click
        ZoomCheckReset(sender)
        mPagePreview.Zoom = MigraDoc.Rendering.Forms.Zoom.OriginalSize

        Me.Focus()
    End Sub

    ''' <summary>
    ''' Unchecks every menu item in the zoom drop-down and checks the one clicked, so exactly one
    ''' zoom choice shows as checked; separators are skipped by the type test.
    ''' </summary>
    Private Sub ZoomCheckReset(ByVal sender As Object)
        For Each tstr In cmdZoom.DropDownItems
            If TypeOf tstr Is ToolStripMenuItem Then
                CType(tstr, ToolStripMenuItem).Checked = False
            End If
        Next
        CType(sender, ToolStripMenuItem).Checked = True
    End Sub

    ''' <summary>
    ''' Edits mDocSettings in frmDocumentSetup and rebuilds only when the dialog returns OK.
    ''' </summary>
    Private Sub cmdPageSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPageSettings.Click
        'Handle page setup stuff
        Using ofrm As New frmDocumentSetup
            ofrm.DocumentSettings = mDocSettings
            If ofrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Takes the dialog's settings object as the new layout for every later build,
                ' including individual saves.
                mDocSettings = ofrm.DocumentSettings
                If mblnMeetings = False Then
                    ProcessSongDocumentList()
                Else
                    ProcessMeetingDocumentList()
                End If
            End If
        End Using
        Me.Focus()
    End Sub

#End Region

#Region "Build and display document"

    ''' <summary>
    ''' Full rebuild from the current list, used by regenerate, style and option changes.
    ''' </summary>
    Private Sub ProcessSongDocumentList()
        ProcessSongDocumentList(False)
    End Sub

    ''' <summary>
    ''' With pblnClear False builds the song document from lstSelected; with True replaces the
    ''' preview with a "list updated" notice and clears mblnUpdated.
    ''' </summary>
    Private Sub ProcessSongDocumentList(ByVal pblnClear As Boolean)
        'Creates list of selected items from the list control

        Dim doc As New MigraDoc.DocumentObjectModel.Document
        Dim lintOHDList As Integer()

        ' When the notice is already showing there is nothing new to show, so repeated list edits
        ' cost nothing until the next regenerate.
        If pblnClear = True And mblnUpdated = False Then
            Exit Sub
        End If

        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' An empty list still gives a one-page document so the preview and page labels have
        ' something to show.
        If pblnClear = False Then
            If lstSelected.Items.Count = 0 Then
                doc = New MigraDoc.DocumentObjectModel.Document
                AddSongDocumentStyles(doc, DocumentStyles.Overhead, mDocSettings)
                doc.AddSection.AddParagraph("No songs selected", "Normal")
            Else
                ' Copies the list values in display order; the builder lays out the songs in that
                ' order.
                ReDim lintOHDList(lstSelected.Items.Count - 1)
                For i As Integer = 0 To lstSelected.Items.Count - 1
                    lintOHDList(i) = CType(lstSelected.Items(i), clsListItem).IntegerValue
                Next
                doc = CreateSongDocument(lintOHDList, cboStyle.SelectedIndex, cmdPageBreak.Checked, mDocSettings, cmdFullSequence.Checked)
            End If
            ' Marks the preview as matching the list so print and save skip regenerating.
            mblnUpdated = True
        Else
            ReDim lintOHDList(0)
            lintOHDList(0) = 0
            doc = New MigraDoc.DocumentObjectModel.Document
            AddSongDocumentStyles(doc, DocumentStyles.Overhead, mDocSettings)
            doc.AddSection.AddParagraph("Song list updated" & Environment.NewLine & "Refresh document to view", "Normal")
            ' Light green highlights Regenerate until cmdRegenerate_Click resets it.
            cmdRegenerate.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
            mblnUpdated = False
        End If

        ' A new preview control is made for each build and the document is loaded through its Ddl
        ' text.
        CreatePreviewControl()
        mPagePreview.Ddl = DdlWriter.WriteToString(doc)
        ' Called directly so the page box, page total and navigation buttons reflect the new
        ' document.
        pagePreview_PageChanged(Nothing, Nothing)

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Full rebuild of the meeting document from the current list.
    ''' </summary>
    Private Sub ProcessMeetingDocumentList()
        ProcessMeetingDocumentList(False)
    End Sub

    ''' <summary>
    ''' Same two modes as ProcessSongDocumentList(pblnClear), using the meeting builder; the empty
    ''' and notice pages use the song document styles.
    ''' </summary>
    Private Sub ProcessMeetingDocumentList(ByVal pblnClear As Boolean)
        'Creates list of selected items from the list control

        Dim doc As New MigraDoc.DocumentObjectModel.Document
        Dim lintOHDList As Integer()

        ' The notice is already showing, so further list edits need no new preview.
        If pblnClear = True And mblnUpdated = False Then
            Exit Sub
        End If

        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If pblnClear = False Then
            If lstSelected.Items.Count = 0 Then
                doc = New MigraDoc.DocumentObjectModel.Document
                AddSongDocumentStyles(doc, DocumentStyles.Overhead, mDocSettings)
                doc.AddSection.AddParagraph("No meetings selected", "Normal")
            Else
                ReDim lintOHDList(lstSelected.Items.Count - 1)
                For i As Integer = 0 To lstSelected.Items.Count - 1
                    lintOHDList(i) = CType(lstSelected.Items(i), clsListItem).IntegerValue
                Next
                ' Builds one document covering all selected meetings in list order.
                doc = CreateMeetingDocument(lintOHDList, mDocSettings)
            End If
            mblnUpdated = True
        Else
            ReDim lintOHDList(0)
            lintOHDList(0) = 0
            doc = New MigraDoc.DocumentObjectModel.Document
            AddSongDocumentStyles(doc, DocumentStyles.Overhead, mDocSettings)
            doc.AddSection.AddParagraph("Meeting list updated" & Environment.NewLine & "Refresh document to view", "Normal")
            cmdRegenerate.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
            ' Print and save will now regenerate before they output.
            mblnUpdated = False
        End If

        CreatePreviewControl()
        mPagePreview.Ddl = DdlWriter.WriteToString(doc)
        pagePreview_PageChanged(Nothing, Nothing)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region "Page navigation"

    ''' <summary>
    ''' Page buttons only move the preview; PageChanged then updates the page box and buttons.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        mPagePreview.NextPage()
        Me.Focus()
    End Sub

    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        mPagePreview.PrevPage()
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Moves the preview to the page typed in the box, correcting the box for numbers out of range.
    ''' </summary>
    Private Sub ManualChangePage()
        Dim lintPage As Integer
        lintPage = ValInt(txtCurrentPage.Text)

        ' Zero, negative or unparsable input puts the current page number back in the box.
        If lintPage <= 0 Then
            txtCurrentPage.Text = mPagePreview.Page.ToString
            Exit Sub
        End If

        ' A number past the end only snaps the box to the last page without moving; typing 12 with
        ' 5 pages shows "5" and leaves the page unchanged.
        If lintPage > mPagePreview.PageCount Then
            txtCurrentPage.Text = mPagePreview.PageCount.ToString
            Exit Sub
        End If

        ' Setting Page only when it differs avoids an unneeded page change.
        If lintPage <> mPagePreview.Page Then
            mPagePreview.Page = lintPage
        End If

    End Sub

    Private Sub txtCurrentPage_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrentPage.LostFocus
        ManualChangePage()
    End Sub

    ''' <summary>
    ''' Refreshes the page box, the "/total" label and the navigation buttons; a one-page document
    ''' disables both buttons.
    ''' </summary>
    Private Sub pagePreview_PageChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        txtCurrentPage.Text = mPagePreview.Page.ToString
        lblTotalPages.Text = "/" & mPagePreview.PageCount

        If mPagePreview.Page = mPagePreview.PageCount Then
            cmdNext.Enabled = False
        Else
            cmdNext.Enabled = True
        End If

        If mPagePreview.Page = 1 Then
            cmdPrev.Enabled = False
        Else
            cmdPrev.Enabled = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' A style change rebuilds the song document in full rather than only marking it out of date.
    ''' </summary>
    Private Sub cboStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStyle.SelectedIndexChanged
        ProcessSongDocumentList()
    End Sub

    ''' <summary>
    ''' Adds each selected song ID to mcList unless it is already there; in meeting mode nothing is
    ''' added.
    ''' </summary>
    Private Sub CompileSongList()
        'Add the item if not already in the output list then start updating it
        Dim i As Integer
        Dim found As Boolean

        If Not mblnMeetings Then
            For Each lstr As clsListItem In lstSelected.Items
                found = False
                ' Scans all of mcList, which includes IDs added earlier in this call, so a song
                ' selected twice is stored once.
                For i = 0 To mcList.Count - 1
                    If mcList(i) = CInt(lstr.Value) Then
                        found = True
                    End If
                Next
                If Not found Then
                    mcList.Add(lstr.IntegerValue)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shows every song in the source list and enables the "add all" menu item.
    ''' </summary>
    Private Sub cmdAllSongs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllSongs.Click
        Dim lst As New clsSongList
        ctlList.ListType = ListTypes.SongList
        ctlList.List.RecordList = lst
        ctlList.List.PopupType = PopupType.Song
        ctlList.List.LoadData()
        Try
            ' Item 7 is the split button inserted in Load; the Try ignores the case where that
            ' item is missing or is not a split button.
            CType(ctlList.Toolbar.Items(7), ToolStripSplitButton).DropDownItems(1).Enabled = True
        Catch

        End Try

        cmdCurrentlListing.Checked = False
        cmdMeetings.Checked = False
    End Sub

    ''' <summary>
    ''' Shows only the songs in the global song list.
    ''' </summary>
    Private Sub cmdCurrentlListing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCurrentlListing.Click
        Dim lst As New clsSongList

        If gcSongList.Records.Count <> 0 Then
            lst.AddSearchClause("ID", "in", gcSongList.RecordIDList)
        Else
            ' With an empty global list an ID filter of -1 is used instead of an empty "in" list.
            lst.AddSearchClause("ID", "=", "-1")
        End If

        ctlList.ListType = ListTypes.SongList
        ctlList.List.RecordList = lst
        ctlList.List.PopupType = PopupType.Song
        ctlList.List.LoadData()
        Try
            CType(ctlList.Toolbar.Items(7), ToolStripSplitButton).DropDownItems(1).Enabled = True
        Catch

        End Try

        cmdAllSongs.Checked = False
        cmdMeetings.Checked = False
    End Sub

    ''' <summary>
    ''' Shows meetings in the source list and disables the "add all" menu item.
    ''' </summary>
    Private Sub cmdMeetings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMeetings.Click
        Dim lst As New clsMeetingList

        ctlList.ListType = ListTypes.MeetingList
        ctlList.List.RecordList = lst
        ctlList.List.PopupType = PopupType.Meeting
        ctlList.List.LoadData()
        Try
            CType(ctlList.Toolbar.Items(7), ToolStripSplitButton).DropDownItems(1).Enabled = False
        Catch

        End Try

        cmdAllSongs.Checked = False
        cmdCurrentlListing.Checked = False
    End Sub

    ''' <summary>
    ''' Replaces the preview control with a new one docked to fill the form and wired to
    ''' pagePreview_PageChanged.
    ''' </summary>
    Private Sub CreatePreviewControl()

        If Not mPagePreview Is Nothing Then
            ' The handler is removed before the old control is disposed so it no longer calls back
            ' into the form.
            RemoveHandler mPagePreview.PageChanged, AddressOf pagePreview_PageChanged
        End If

        Me.Controls.Remove(mPagePreview)
        If Not mPagePreview Is Nothing Then mPagePreview.Dispose()

        'Make a new instance
        mPagePreview = Nothing
        mPagePreview = New DocumentPreview
        AddHandler mPagePreview.PageChanged, AddressOf pagePreview_PageChanged
        Me.Controls.Add(mPagePreview)
        mPagePreview.Dock = DockStyle.Fill
        ' Bringing the control to the front makes it the last one docked, so Fill takes only the
        ' space left by the docked panels and toolbars.
        mPagePreview.BringToFront()

    End Sub

    ''' <summary>
    ''' Passing Nothing as the sender skips the split-button check in AddItem.
    ''' </summary>
    Private Sub ctlList_ListDoubleClick(ByVal sender As Object, ByVal pintIndex As Integer) Handles ctlList.ListDoubleClick
        'Double click event on list - add item to selected list
        AddItem(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Ctrl+A without Shift adds the selected item; the menu item passed as sender is not a split
    ''' button, so AddItem does not check ButtonPressed.
    ''' </summary>
    Private Sub ctlList_ListKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ctlList.ListKeyUp
        'Add item function
        If e.KeyCode = Keys.A And Not e.Shift And e.Control Then
            AddItem(CType(ctlList.Toolbar.Items(7), ToolStripSplitButton).DropDownItems(0), Nothing)
            e.Handled = True
            ' Suppressing the key press stops the list from also acting on Ctrl+A.
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Resets the highlight set by the notice page and builds the real document from the current
    ''' list.
    ''' </summary>
    Private Sub cmdRegenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegenerate.Click
        cmdRegenerate.BackColor = SystemColors.Control

        If mblnMeetings = False Then
            ProcessSongDocumentList()
        Else
            ProcessMeetingDocumentList()
        End If

        Me.Focus()
    End Sub

    ''' <summary>
    ''' Turning Sorted on sorts the items by display text, and turning it off again keeps that order
    ''' while letting later moves and inserts go where they are placed.
    ''' </summary>
    Private Sub cmdSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSort.Click
        'Sort the list into alphabetical order
        lstSelected.Sorted = True
        lstSelected.Refresh()
        lstSelected.Sorted = False
        If mblnMeetings = False Then
            ProcessSongDocumentList(True)
        Else
            ProcessMeetingDocumentList(True)
        End If
    End Sub

    ''' <summary>
    ''' Toggles the individual-files option and reopens the save drop-down, which closed when the
    ''' item was clicked.
    ''' </summary>
    Private Sub mnuSaveAsIndividual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAsIndividual.Click
        'Flip state
        mnuSaveAsIndividual.Checked = Not mnuSaveAsIndividual.Checked
        cmdSave.ShowDropDown()
    End Sub

    ''' <summary>
    ''' Bookmarks every selected song or meeting, skipping items whose value is 0.
    ''' </summary>
    Private Sub cmdBookmarkSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBookmarkSelected.Click
        'Add each in the list to the bookmarks
        Dim i As Integer
        Dim lblnChange As Boolean
        For i = 0 To lstSelected.Items.Count - 1
            If CType(lstSelected.Items(i), clsListItem).IntegerValue <> 0 Then
                If Not mblnMeetings Then
                    gcBookmarks.AddSong(CType(lstSelected.Items(i), clsListItem).IntegerValue)
                Else
                    gcBookmarks.AddMeeting(CType(lstSelected.Items(i), clsListItem).IntegerValue)
                End If
                lblnChange = True
            End If
        Next

        ' Reloads the source list only when something was bookmarked, so the new bookmarks appear.
        If lblnChange Then
            ctlList.List.LoadData()
        End If

    End Sub


    ''' <summary>
    ''' Enter applies the typed page number without waiting for the box to lose focus.
    ''' </summary>
    Private Sub txtCurrentPage_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCurrentPage.KeyUp
        If e.KeyCode = Keys.Enter Then
            ManualChangePage()
            e.Handled = True
        End If
    End Sub
End Class
