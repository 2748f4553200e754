' Moves one song record between this form's editing controls and a clsSong object, and manages the
' collapsible detail panels that hold those controls. DisplaySongDetails loads the song selected
' in the parent's song list, highlights search words, rebuilds the attachments menu and resets the
' save state. UpdateSongDetails writes the controls back through clsSong, saves, and refreshes the
' list to the saved ID. mintSongID is the shared state: InitDefaults sets it to zero, and both
' saving and adding attachments check it. Each panel header's Tag records whether that panel is
' open, and RealignSongPanels reads those Tags to enable or disable the fields inside.
Imports System.Windows.Forms
Imports System.Drawing.Point
Imports System.Drawing.Imaging
Imports System.Drawing.Color
Imports System.Drawing.SystemColors
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Partial Public Class frmSong
    Inherits LANBEZA.frmBaseForm


    ''' <summary>
    ''' Resets the controls and puts the chord and background buttons on images 6 and 8 before
    ''' anything else. Those are swapped for 7 and 9 further down only when the song has chords or
    ''' background images.
    ''' </summary>
    Public Sub DisplaySongDetails()
        ' Populate the form controls with the currently selected
        ' Song information.
        Dim mcls As New clsSong
        Dim objUsage As clsSongUsage

        SongControls.ClearControls()
        ErrorProvider1.Clear()
        cmdSongChords.Image = MyParent.imlAttach.Images.Item(6)
        cmdSongBackgrounds.Image = MyParent.imlAttach.Images.Item(8)
        rtfDisplay.Visible = False
        rtfWords.Visible = True
        optLyricsEdit.Checked = True
        optLyricsView.Checked = False
        ' With nothing selected the method leaves here, after the reset but before EnableControls
        ' and the save-state reset at the end.
        If MyParent.ctlSongControl.List.SelectedIndex = -1 Then Exit Sub
        ' If LoadRecord returns False, the fields stay cleared, but the trailing steps still run:
        ' the controls are enabled and the form is marked saved.
        If mcls.LoadRecord(CType(MyParent.ctlSongControl.List.SelectedItem, clsListItem).IntegerValue) Then
            ' Create the values to display here.
            txtTitle.Text = mcls.Title
            txtComposer.Text = mcls.AuthorMusic
            txtWords.Text = mcls.AuthorWords
            txtArranged.Text = mcls.Arranged
            txtCopyright.Text = mcls.Copyright
            txtSource.Text = mcls.Source
            ' The "#" format renders zero as an empty string, so a SourceNumber of 0 shows a blank
            ' box and 12 shows "12".
            txtSongNum.Text = mcls.SourceNumber.ToString("#")
            txtOHNum.Text = mcls.OverheadNumber.ToString("#")
            txtKey.Text = mcls.KeySignature
            txtTempo.Text = mcls.Tempo
            txtBeat.Text = mcls.Beat
            txtReference.Text = mcls.BibleReference
            txtCCLI.Text = mcls.CCLINumber.ToString("#")
            rtfWords.Text = mcls.Words
            lstDatesUsed.Items.Clear()
            ' Usage is read straight after this call, so LoadUsage has to come first.
            mcls.LoadUsage()
            If mcls.Usage.Count = 0 Then
            Else
                For Each objUsage In mcls.Usage
                    ' Each entry shows the meeting day, a tab, then the date in gsDateFormat, and
                    ' carries the MeetingID as its value. The tab stop is set in frmSong_Load.
                    lstDatesUsed.Items.Add(New clsListItem(objUsage.MeetingDay & vbTab & _
                                                           objUsage.MeetingDate.ToString(gsDateFormat), _
                                                           objUsage.MeetingID.ToString))
                Next
            End If
            ' A three-section format: a count of 3 gives "Dates used (3)", and a count of 0 gives
            ' "Dates used " followed by a single space.
            lblInfo13.Text = "Dates used " & mcls.NumberOfDates.ToString("\(#\);; ")
            txtThemes.Text = mcls.Themes
            txtURL.Text = mcls.WebLink
            txtNotes.Text = mcls.Notes
            ' Plain ToString, so a CCLI number of 0 now shows as "0" in place of the blank the "#"
            ' format gave above.
            txtCCLI.Text = mcls.CCLINumber.ToString
            ' Value throws outside Minimum..Maximum; the designer's Maximum of 9999 is above any
            ' count a song reaches between reports.
            udDigital.Value = CDec(mcls.CCLIDigital)
            udPrint.Value = CDec(mcls.CCLIPrint)
            udRecord.Value = CDec(mcls.CCLIRecord)
            udTranslation.Value = CDec(mcls.CCLITranslation)
            udMusic.Value = CDec(mcls.CCLIMusic)
            ' IIf returns Object, so the result is cast back to CheckState.
            chkCCLIReported.CheckState = CType(IIf(mcls.CCLIReported, CheckState.Checked, CheckState.Unchecked), CheckState)
            txtOHDOrder.Text = mcls.OHDOrder
            ' An empty stored timing is shown as 00:00:00.
            txtSongTiming.Text = IIf(mcls.Timing = "", "00:00:00", mcls.Timing).ToString
            txtChords.Text = mcls.Chords
            If mcls.Chords <> "" Then
                cmdSongChords.Image = MyParent.imlAttach.Images.Item(7)
            End If
            If mcls.BackgroundImages <> "" Then
                cmdSongBackgrounds.Image = MyParent.imlAttach.Images.Item(9)
            End If
            txtTranspose.Text = mcls.Transpose.ToString

            ' Called only after rtfWords.Text has been assigned, because assigning Text replaces
            ' the box's contents and any formatting with them.
            Highlight()


            ' PopulateSongFileAttachmentsMenu loads the record by mintSongID, so the ID must be
            ' stored before that call.
            mintSongID = mcls.SongID
            'Load the attachments
            PopulateSongFileAttachmentsMenu()

            ' Load the grouping menu.
            MyParent.PopulateItemGroupingMenu(mcls.Grouping, cmdSongGrouping)
        End If
        mcls = Nothing
        ' These steps run after every field has been filled, so the form starts from a saved state
        ' whatever the filling did.
        SongControls.EnableControls()
        RealignSongPanels()
        'Set the Saved state.
        SongControls.SaveRequired = False
        SongControls.SaveWarningMessage = "Song: " & txtTitle.Text
        SetSongToolbar()

        ' These checks run after RealignSongPanels and SetSongToolbar, so an empty reference or
        ' link leaves its button disabled whatever those calls set.
        If (txtReference.Text = "") Then cmdSongReference.Enabled = False
        If (txtURL.Text = "") Then cmdURL.Enabled = False


    End Sub

    ''' <summary>
    ''' Created once, from rtfWords.Font, at the first match in Highlight. A later change to the
    ''' box's font is not reflected in it.
    ''' </summary>
    Private mfntHighlight As Font

    ''' <summary>
    ''' For every gcSongList.Search entry whose FieldName is "WordSearch", the value is stripped of
    ''' % signs and each occurrence is coloured and bolded. A value containing % matches inside
    ''' words, while one without matches whole words only. For example, "grace%" finds "graceful",
    ''' but "grace" does not.
    ''' </summary>
    Private Sub Highlight()
        ' Highlight all the search words.

        Dim startIndex As Integer
        Dim j As Integer
        Dim str As String

        ' Highlight all the Words
        For j = 0 To gcSongList.Search.Count - 1
            If gcSongList.Search(j).FieldName = "WordSearch" Then
                str = gcSongList.Search(j).Value.ToString.Trim.Replace("%", "")
                ' Starting at -1 makes the first Find begin at position 0. Each later Find begins
                ' one character past the previous match, and the loop ends when Find returns -1.
                startIndex = -1
                Do
                    startIndex = rtfWords.Find(str, startIndex + 1, CType(IIf(Not gcSongList.Search(j).Value.ToString.Contains("%"), RichTextBoxFinds.WholeWord, 0), RichTextBoxFinds))
                    If startIndex <> -1 Then
                        rtfWords.SelectionColor = ColorTranslator.FromOle(&HFF0000)
                        ' One bold font serves every match; the box keeps using it, so it is not disposed.
                        If mfntHighlight Is Nothing Then mfntHighlight = New Font(rtfWords.Font, FontStyle.Bold)
                        rtfWords.SelectionFont = mfntHighlight
                    End If
                Loop Until startIndex = -1
            End If
        Next
        ' Clears the selection so that the last match is not left selected.
        rtfWords.DeselectAll()
    End Sub
    ''' <summary>
    ''' When mintSongID is non-zero, the existing record is loaded first, so properties this form
    ''' never sets (such as Grouping and BackgroundImages) keep their stored values. With an ID of 0
    ''' they keep clsSong's defaults. pblnSkip is passed through untouched to RefreshList.
    ''' </summary>
    Public Sub UpdateSongDetails(ByVal pblnSkip As Boolean)
        ' Save the data into the Song Tables.
        Dim mcls As New clsSong

        If mintSongID <> 0 Then mcls.LoadRecord(mintSongID)

        mcls.Title = txtTitle.Text
        mcls.AuthorMusic = txtComposer.Text
        mcls.AuthorWords = txtWords.Text
        mcls.Arranged = txtArranged.Text
        mcls.Copyright = txtCopyright.Text
        mcls.Source = txtSource.Text
        mcls.SourceNumber = ValInt(txtSongNum.Text)
        mcls.OverheadNumber = ValInt(txtOHNum.Text)
        mcls.KeySignature = txtKey.Text
        mcls.Tempo = txtTempo.Text
        mcls.Beat = txtBeat.Text
        mcls.BibleReference = txtReference.Text
        mcls.Words = rtfWords.Text
        mcls.CCLINumber = ValInt(txtCCLI.Text)
        mcls.Themes = txtThemes.Text
        mcls.Notes = txtNotes.Text
        mcls.WebLink = txtURL.Text
        ' NumericUpDown.Value is a Decimal, so it passes through its string form into ValInt.
        mcls.CCLIDigital = ValInt(udDigital.Value.ToString)
        mcls.CCLIPrint = ValInt(udPrint.Value.ToString)
        mcls.CCLIRecord = ValInt(udRecord.Value.ToString)
        mcls.CCLITranslation = ValInt(udTranslation.Value.ToString)
        mcls.CCLIMusic = ValInt(udMusic.Value.ToString)
        mcls.CCLIReported = CType(IIf(chkCCLIReported.Checked, True, False), Boolean)

        ' OHDOrder is trimmed only on save; the other text fields are stored exactly as typed.
        mcls.OHDOrder = txtOHDOrder.Text.Trim
        mcls.Timing = txtSongTiming.Text
        mcls.Chords = txtChords.Text
        mcls.Transpose = ValInt(txtTranspose.Text)
        mcls.SaveRecord()
        ' mintSongID takes the SongID the record holds after saving, and the list is refreshed to
        ' that ID.
        mintSongID = mcls.SongID
        mcls = Nothing
        SongControls.SaveRequired = False
        MyParent.ctlSongControl.List.RefreshList(mintSongID.ToString, pblnSkip)
    End Sub

    ''' <summary>
    ''' Each group of fields is enabled when its header's Tag is non-zero (expanded) and disabled
    ''' when it is zero. CInt(True) is -1, and an unset Tag (Nothing) converts to 0, so a header
    ''' never clicked counts as collapsed. Nothing changes while txtTitle is disabled, so controls
    ''' disabled by InitDefaults stay disabled.
    ''' </summary>
    Public Sub RealignSongPanels()

        'Realign the panels.    
        If txtTitle.Enabled And CInt(Me.lblAuthor.Tag) <> 0 Then
            txtComposer.Enabled = True
            txtArranged.Enabled = True
            txtWords.Enabled = True
            txtCopyright.Enabled = True
        End If
        If txtTitle.Enabled And Not (CInt(Me.lblAuthor.Tag) <> 0) Then
            txtComposer.Enabled = False
            txtArranged.Enabled = False
            txtWords.Enabled = False
            txtCopyright.Enabled = False
        End If
        If txtTitle.Enabled And CInt(Me.lblSourceReference.Tag) <> 0 Then
            txtSource.Enabled = True
            txtSongNum.Enabled = True
            txtOHNum.Enabled = True
            txtReference.Enabled = True
            ' The reference button needs both Bibles to be present and a non-empty reference.
            cmdSongReference.Enabled = CType(IIf(BiblesPresent And txtReference.Text <> "", True, False), Boolean)
            txtKey.Enabled = True
            txtBeat.Enabled = True
            txtNotes.Enabled = True
        End If
        If txtTitle.Enabled And Not (CInt(Me.lblSourceReference.Tag) <> 0) Then
            txtSource.Enabled = False
            txtSongNum.Enabled = False
            txtOHNum.Enabled = False
            txtReference.Enabled = False
            cmdSongReference.Enabled = False
            txtKey.Enabled = False
            txtBeat.Enabled = False
            txtNotes.Enabled = False
        End If
        If txtTitle.Enabled And CInt(Me.lblCCLIHeader.Tag) <> 0 Then
            txtCCLI.Enabled = True
            chkCCLIReported.Enabled = True
            udRecord.Enabled = True
            udPrint.Enabled = True
            udDigital.Enabled = True
            udTranslation.Enabled = True
            udMusic.Enabled = True
        End If
        If txtTitle.Enabled And Not (CInt(Me.lblCCLIHeader.Tag) <> 0) Then
            txtCCLI.Enabled = False
            chkCCLIReported.Enabled = False
            udRecord.Enabled = False
            udPrint.Enabled = False
            udDigital.Enabled = False
            udTranslation.Enabled = False
            udMusic.Enabled = False
        End If
        If txtTitle.Enabled And CInt(Me.lblThemesUsage.Tag) <> 0 Then
            lstDatesUsed.Enabled = True
            txtThemes.Enabled = True
            lnkEditThemes.Enabled = True
        End If
        If txtTitle.Enabled And Not (CInt(Me.lblThemesUsage.Tag) <> 0) Then
            lstDatesUsed.Enabled = False
            txtThemes.Enabled = False
            lnkEditThemes.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fills with a horizontal gradient from the label's BackColor at x=0 to black at the label's
    ''' right edge. The text is then drawn over it, left-aligned and vertically centred.
    ''' </summary>
    Private Sub TitleGradient(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles lblSongTitle.Paint
        Dim lblSender As Label = CType(sender, Label)
        ' This will draw the text in a wash of color using the label.
        Dim linGrBrush As LinearGradientBrush = Nothing
        linGrBrush = New LinearGradientBrush(New Point(0, 0), New Point(lblSender.Width, 0), lblSender.BackColor, Black)
        e.Graphics.FillRectangle(linGrBrush, ClientRectangle)
        ' Now draw the text in the center of the label.
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Center
        ' The text brush is disposed by Using; the StringFormat and the gradient brush are
        ' disposed explicitly below.
        Using brText As New SolidBrush(lblSender.ForeColor)
            e.Graphics.DrawString(lblSender.Text, _
            lblSender.Font, brText, _
            New RectangleF(0.0F, 0.0F, lblSender.Width, lblSender.Height), sf)
        End Using
        sf.Dispose()
        linGrBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Creates SongControls only if InitDefaults has not done so already, so either method may run
    ''' first.
    ''' </summary>
    Private Sub frmSong_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If SongControls Is Nothing Then
            SongControls = New ControlsCollection(pnlSong, True, "rtfDisplay|lstDatesUsed")
            SongControls.ManualControlAddition(lnkEditThemes)
        End If
        lstDatesUsed.ListType = ListTypes.MeetingList
        Using g As Graphics = Graphics.FromHwnd(Me.Handle)
            ' The 30-pixel tab is scaled for screen DPI: at 96 DPI it stays 30, and at 144 DPI it
            ' becomes 45.
            lstDatesUsed.AddTab(CInt(30 * (g.DpiX / 96)))
        End Using
    End Sub

    ''' <summary>
    ''' Puts the form into its empty state: controls cleared and disabled, no unsaved changes,
    ''' mintSongID 0, and cmdSongNew enabled.
    ''' </summary>
    Public Sub InitDefaults()
        If SongControls Is Nothing Then
            SongControls = New ControlsCollection(pnlSong, True, "rtfDisplay|lstDatesUsed")
            SongControls.ManualControlAddition(lnkEditThemes)
        End If
        SongControls.ClearControls()
        SongControls.DisableControls()
        SongControls.SaveRequired = False
        mintSongID = 0
        cmdSongNew.Enabled = True
    End Sub

    ''' <summary>
    ''' A panel counts as collapsed only when its height is exactly the header height plus 3. A
    ''' 20-pixel header gives 23; any other height counts as expanded, and a click collapses it.
    ''' When expanding, the panel is sized to the bottom of txtCopyright plus 3. The Tag becomes
    ''' True or False for RealignSongPanels.
    ''' </summary>
    Public Sub lblAuthorExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAuthor.Click
        If pnlSongAuthor.Height = lblAuthor.Height + 3 Then
            pnlSongAuthor.Height = txtCopyright.Top + txtCopyright.Height + 3
            CType(sender, Label).Image = MyParent.imlGlyphs.Images.Item(2)
            CType(sender, Label).Tag = True
        Else
            pnlSongAuthor.Height = lblAuthor.Height + 3
            CType(sender, Label).Image = MyParent.imlGlyphs.Images.Item(3)
            CType(sender, Label).Tag = False
        End If
        RealignSongPanels()
    End Sub

    ''' <summary>
    ''' The splitter drag changes this panel's height, so after a drag the panel counts as expanded
    ''' and the next click collapses it.
    ''' </summary>
    Public Sub lblSourceExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSourceReference.Click

        If pnlSongSource.Height = lblSourceReference.Height + 3 Then
            pnlSongSource.Height = txtNotes.Top + txtNotes.Height + 3
            CType(sender, Label).Image = MyParent.imlGlyphs.Images.Item(2)
            CType(sender, Label).Tag = True
        Else
            pnlSongSource.Height = lblSourceReference.Height + 3
            CType(sender, Label).Image = MyParent.imlGlyphs.Images.Item(3)
            CType(sender, Label).Tag = False
        End If
        RealignSongPanels()
    End Sub

    ''' <summary>
    ''' When expanded, this panel is sized to the bottom of udRecord, its lowest control.
    ''' </summary>
    Public Sub lblCCLIExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCCLIHeader.Click

        If pnlSongCCLI.Height = lblCCLIHeader.Height + 3 Then
            pnlSongCCLI.Height = udRecord.Top + udRecord.Height + 3
            CType(sender, Label).Image = MyParent.imlGlyphs.Images.Item(2)
            CType(sender, Label).Tag = True
        Else
            pnlSongCCLI.Height = lblCCLIHeader.Height + 3
            CType(sender, Label).Image = MyParent.imlGlyphs.Images.Item(3)
            CType(sender, Label).Tag = False
        End If
        RealignSongPanels()
    End Sub

    ''' <summary>
    ''' This panel expands by docking Fill instead of taking a computed height. BringToFront makes
    ''' it the last control docked, so it takes whatever space the other panels leave. Collapsing
    ''' restores Top docking and the header height.
    ''' </summary>
    Public Sub lblThemesUsage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblThemesUsage.Click

        If pnlSongThemes.Height = lblThemesUsage.Height + 3 Then
            pnlSongThemes.Dock = DockStyle.Fill
            pnlSongThemes.BringToFront()
            CType(sender, Label).Image = MyParent.imlGlyphs.Images.Item(2)
            CType(sender, Label).Tag = True
        Else
            pnlSongThemes.Dock = DockStyle.Top
            pnlSongThemes.BringToFront()
            pnlSongThemes.Height = lblThemesUsage.Height + 3
            CType(sender, Label).Image = MyParent.imlGlyphs.Images.Item(3)
            CType(sender, Label).Tag = False
        End If
        RealignSongPanels()

    End Sub

    ''' <summary>
    ''' Works only for a song that already has an ID. A new clsSong is given that ID without loading
    ''' the record, and only AddFile is called on it.
    ''' </summary>
    Private Sub mnuSongAttachAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSongAttachAddNew.Click
        'Adds a new file attachment.
        Dim objSong As clsSong
        Dim OFD As OpenFileDialog

        If mintSongID = 0 Then Exit Sub
        objSong = New clsSong
        objSong.SongID = mintSongID

        'Do the Open File dialog
        OFD = New OpenFileDialog
        With OFD
            .Title = "Select File Attachment"
            .CheckFileExists = True
            .CheckPathExists = True
            .AutoUpgradeEnabled = True
            .Filter = "All files (*.*)|*.*|Microsoft Word files (*.doc)|*.doc|PDF files (*.pdf)|*.pdf"
            .FilterIndex = 0
            .Multiselect = False
        End With
        If OFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Can't attach the dbase...
            If OFD.FileName = IO.Path.Combine(gstrDBPath, gstrDBName) Then
                MessageBox.Show("You can't add the active database as an attachment.", "Incorrect file", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                'You have chosen a file to add and not cancelled.
                'Add it
                objSong.AddFile(OFD.FileName)
                PopulateSongFileAttachmentsMenu()
            End If
        End If
        OFD.Dispose()
        objSong = Nothing
        MyParent.ctlSongControl.List.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds the attachment drop-down: every item except the add item and the separator is
    ''' removed, then one item is added per stored file. The separator shows, and the button
    ''' switches to image 3, only when there is at least one file.
    ''' </summary>
    Public Sub PopulateSongFileAttachmentsMenu()
        ' Loads the attachments for the song into the menu
        ' for selection by the user.
        Dim mcls As clsSong
        Dim mobjFile As clsFile
        Dim i As Integer
        Dim mnuNew As ToolStripMenuItem
        Dim mnuChild As ToolStripMenuItem

        mcls = New clsSong
        mnuSongAttachSep.Visible = False
        cmdSongAttach.Image = MyParent.imlAttach.Images.Item(2)
        ' Runs backwards so that removing an item does not shift the indexes of items not yet
        ' visited.
        For i = cmdSongAttach.DropDownItems.Count - 1 To 0 Step -1
            If cmdSongAttach.DropDownItems.Item(i).Name <> "mnuSongAttachAddNew" And cmdSongAttach.DropDownItems.Item(i).Name <> "mnuSongAttachSep" Then
                mnuChild = CType(cmdSongAttach.DropDownItems.Item(i), ToolStripMenuItem)
                cmdSongAttach.DropDownItems.Remove(mnuChild)
            End If
        Next
        ' Populate the context menu with this data.
        mcls.LoadRecord(mintSongID)
        If mcls.Files.Count = 0 Then
            'no files
        Else
            For Each mobjFile In mcls.Files
                ' Add a new menu item to the context menubutton.
                mnuSongAttachSep.Visible = True
                cmdSongAttach.Image = MyParent.imlAttach.Images.Item(3)
                mnuNew = New ToolStripMenuItem(mobjFile.Filename)
                ' The file ID is kept in Tag for the parent's handlers, which receive this item or
                ' its sub-items as sender.
                mnuNew.Tag = mobjFile.ID
                mnuNew.Visible = True
                mnuNew.Margin = New Padding(0, INIFile.ToolStripPadding, 0, INIFile.ToolStripPadding)
                mnuNew.DropDownItems.Add("Save as...", MyParent.imlAttach.Images.Item(0), AddressOf MyParent.mnuAttachSaveAs)
                mnuNew.DropDownItems.Add("Delete", MyParent.imlAttach.Images.Item(1), AddressOf MyParent.mnuAttachDelete)
                AddHandler mnuNew.Click, AddressOf MyParent.mnuAttachItem_Click
                cmdSongAttach.DropDownItems.Add(mnuNew)
            Next
        End If
        mcls = Nothing
    End Sub


    ''' <summary>
    ''' While the left button is held, e.Y is the drag distance relative to the splitter. txtNotes
    ''' and pnlSongSource both change by that amount. Limits are checked before each step, so a step
    ''' can overshoot: notes at 298 dragged by 10 become 308.
    ''' </summary>
    Private Sub splNotes_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles splNotes.MouseMove
        ' Based upon where the splitter is, determine the
        ' panels to display.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Resize!
            If e.Y < 0 Then
                ' Push the splitter up!
                ' Make sure the heading takes over.
                ' And reduces the usage box.
                If txtNotes.Height > (txtTitle.Height * 2) Then
                    txtNotes.Height += e.Y
                    pnlSongSource.Height += e.Y
                    RealignSongPanels()
                End If
            End If
            If e.Y > 0 Then
                ' Push the splitter down
                ' unless the screen size leaves no option.
                If txtNotes.Height < 300 Then
                    txtNotes.Height += e.Y
                    pnlSongSource.Height += e.Y
                    RealignSongPanels()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A new group is offered on every list type, so the grouping menus of all four lists are
    ''' refreshed before the group is added to this song's grouping button.
    ''' </summary>
    Private Sub AddGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSongGroupAdd.Click
        ' Add a group to the list provided.
        Using frmAG As New frmAddGroup
            frmAG.Section = ListTypes.SongList
            If frmAG.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Add it to the list if necessary.
                MyParent.ctlSongControl.UpdateListGroupingMenus()
                MyParent.UpdateItemGroupMenus(ListTypes.SongList)
                MyParent.ctlMeetingControl.UpdateListGroupingMenus()
                MyParent.UpdateItemGroupMenus(ListTypes.MeetingList)
                MyParent.ctlContactControl.UpdateListGroupingMenus()
                MyParent.UpdateItemGroupMenus(ListTypes.ContactList)
                MyParent.ctlResourceControl.UpdateListGroupingMenus()
                MyParent.UpdateItemGroupMenus(ListTypes.ResourceList)
                MyParent.AddNewGroupToItem(frmAG.NewGroup, cmdSongGrouping)
            End If
        End Using
        MyParent.ctlSongControl.List.Focus()
    End Sub


    Private Sub SongControls_SaveStateChanged(ByVal pblnRequired As Boolean) Handles SongControls.SaveStateChanged
        ' The header shows " ●" while there are unsaved changes.
        lblSongTitle.Text = "Song" & IIf(pblnRequired, " ●", "").ToString
    End Sub


    ''' <summary>
    ''' Only digits, letters of either case, space, apostrophe and comma trigger a lookup. The
    ''' prefix is the text before the caret plus the typed key; anything after the caret is dropped.
    ''' With "Hym" and caret 3, typing "n" looks up "Hymn". If FindSource returns "Hymnbook", the
    ''' box shows it with "book" selected, so the next key overwrites that tail.
    ''' </summary>
    Private Function AutoComplete(ByVal ctl As TextBox, ByVal KeyChar As Char) As Boolean
        Dim cstrNew As String
        Dim cstrSource As String
        cstrSource = ""
        AutoComplete = False
        ' Now is a good time to look for the other instances where this may apply
        If "1234567890ABCDEFGHIJKLMNOPQRSTUVWXYZ ',".Contains(UCase(KeyChar).ToString) Then
            If ctl.SelectionStart > 0 Then
                cstrSource = ctl.Text.Substring(0, ctl.SelectionStart)
            End If
            cstrSource &= KeyChar.ToString
            cstrNew = gcSongList.FindSource(cstrSource)
            If cstrNew <> "" Then
                ctl.Text = cstrNew
                ctl.SelectionStart = cstrSource.Length()
                If ctl.Text <> "" Then
                    ctl.SelectionLength = ctl.Text.Length - cstrSource.Length()
                End If
                ' True tells the caller to suppress the keystroke, since the character is already
                ' part of the new text.
                AutoComplete = True
            End If
        End If
    End Function
    Private Sub txtSource_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSource.KeyPress
        ' Setting Handled stops the TextBox from inserting the key a second time.
        If AutoComplete(txtSource, e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub frmSong_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        lblSongTitle.Width = Me.Width
    End Sub

    Private Sub txtURL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtURL.TextChanged
        If txtURL.Text = "" Then
            cmdURL.Enabled = False
        Else
            cmdURL.Enabled = True
        End If
    End Sub

    Private Sub cmdURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdURL.Click
        If txtURL.Text <> "" Then
            ' Process.Start is handed the box text unchanged, so the shell decides what opens it.
            System.Diagnostics.Process.Start(txtURL.Text)
            MyParent.ctlSongControl.List.Focus()
        End If
    End Sub

    Private Sub rtfWords_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtfWords.KeyDown
        ' Modifiers must equal Control exactly, so Ctrl+Shift+V is not intercepted. Only the
        ' plain-text form of the clipboard is inserted, and Handled stops the RichTextBox's own
        ' paste.
        If e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.V Then
            Me.rtfWords.SelectedText = Clipboard.GetText(TextDataFormat.Text)
            e.Handled = True
        End If

    End Sub

    Private Sub lblInfo10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblInfo10.Click
        ' Clicking a field's label has the same effect as double-clicking the field.
        txtKey.PerformDoubleClick()
    End Sub

    Private Sub lblInfo9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblInfo9.Click
        txtReference.PerformDoubleClick()
    End Sub

    Private Sub lnkEditThemes_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEditThemes.LinkClicked
        Using frm As New frmAddTheme
            frm.SongThemes = Me.txtThemes.Text
            ' The themes text is replaced only when the dialog closes with OK.
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txtThemes.Text = frm.SongThemes
            End If
            frm.Close()
        End Using
    End Sub
End Class
