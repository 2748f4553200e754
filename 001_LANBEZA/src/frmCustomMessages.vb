' Edits the rows of the CustomMessages table through a list, a set of detail controls and a live
' preview made of one rendered tile per page. Picking a list entry loads the record into the
' controls through DisplayMessageDetails, and saving copies the controls back into a
' clsCustomMessage through UpdateMessageDetails. Edits raise change events that mark the form as
' needing a save and rebuild the preview with DisplayPreview, unless mblnLoading is set while
' controls are filled in bulk. Per-page background images are held as text in txtBackgrounds and
' changed through the tiles' context menu. Export writes saved records to an XML file, which the
' email command then attaches.
Imports System.IO
Imports System.Text

Public Class frmCustomMessages
    Inherits LANBEZA.frmBaseForm

    ''' <summary>
    ''' Tracks the editable controls in SplitContainer2.Panel1. Its SaveRequired flag drives every
    ''' "save changes?" prompt, and its SaveStateChanged event updates the Details caption.
    ''' </summary>
    Private WithEvents formControls As ControlsCollection
    ''' <summary>
    ''' Database ID of the message being edited, or 0 when the form is blank or holds a new unsaved
    ''' message. SetMessageToolbar turns Delete, Email and single export on only when this is
    ''' non-zero, and RefreshList uses it to reselect the row.
    ''' </summary>
    Private mintMsgID As Integer
    Private mblnUpdated As Boolean
    ''' <summary>
    ''' Font selector that is never placed on the form. It holds the "Default" font from the
    ''' settings and is handed to the three visible font selectors as their DefaultFontControl.
    ''' </summary>
    Private mcDefault As ctlFontSelector
    ''' <summary>
    ''' Size of each preview tile. Tiles are stacked vertically with a 2-pixel gap, so each one
    ''' takes miPreviewHeight + 2 pixels of height.
    ''' </summary>
    Private miPreviewHeight As Integer = 211
    Private miPreviewWidth As Integer = 282
    ''' <summary>
    ''' Running y coordinate of the next tile while DisplayPreview lays out pages. Afterwards it
    ''' marks the bottom of the stack, which pnlPreview_Resize compares with the panel height to
    ''' decide whether the scrollbar is needed.
    ''' </summary>
    Private miPos As Integer
    ''' <summary>
    ''' When True, PreviewItemMouseLeave leaves the highlight frame visible.
    ''' </summary>
    Private mblnSelectionPopup As Boolean
    ''' <summary>
    ''' Starts True so that change events raised while Load fills the controls do not render a
    ''' preview; DisplayPreview returns at once while this is set.
    ''' </summary>
    Private mblnLoading As Boolean = True
    ''' <summary>
    ''' Settings object built once from INIFile and given to every preview tile. DisplayPreview
    ''' blanks its OHD.BGImage before building each tile.
    ''' </summary>
    Private mtINI As clsSettings = DeepCloneHelper.DeepClone(INIFile)
    Private mstrExportFile As String = ""
    ''' <summary>
    ''' When non-empty, SetupExport writes to this path without showing a save dialog, and
    ''' ExportCustomMessage skips its success message. cmdEmail_Click sets the backing field for one
    ''' export and then clears it.
    ''' </summary>
    Public Property ExportFile() As String
        Get
            Return mstrExportFile
        End Get
        Set(value As String)
            mstrExportFile = value
        End Set
    End Property
    Private Sub frmCustomMessages_FontChanged(sender As Object, e As EventArgs) Handles Me.FontChanged
        mnuBackgrounds.Font = Me.Font
    End Sub

    ''' <summary>
    ''' Offers to save pending edits before the form closes. Answering no discards the edits;
    ''' closing is not cancelled in either case.
    ''' </summary>
    Private Sub frmCustomMessages_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If formControls.SaveRequired Then
            If formControls.ConfirmSave Then UpdateMessageDetails()
        End If
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts run the matching toolbar button through PerformClick: Ctrl+D deletes,
    ''' Ctrl+S saves, Ctrl+N starts a new message and F8 emails. Shift must not be held for any of
    ''' them.
    ''' </summary>
    Private Sub frmCustomMessages_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.D And e.Shift = False And e.Control = True Then
            cmdDelete.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        End If
        If e.KeyCode = Keys.S And e.Shift = False And e.Control = True Then
            cmdSave.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        End If
        If e.KeyCode = Keys.N And e.Shift = False And e.Control = True Then
            cmdNew.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        End If
        If e.KeyCode = Keys.F8 And e.Shift = False And e.Control = False Then
            cmdEmail.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub


    ''' <summary>
    ''' Order matters here. formControls must exist before RefreshList, because selecting a row
    ''' fires lstItems_SelectedIndexChanged, which reads formControls.SaveRequired. The font
    ''' selectors need their default control before LoadFonts and DefaultsChanged run.
    ''' </summary>
    Private Sub frmCustomMessages_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        mblnLoading = True
        If formControls Is Nothing Then
            formControls = New ControlsCollection(SplitContainer2.Panel1, True, "")
        End If
        RefreshList()
        If mcDefault Is Nothing Then
            mcDefault = New ctlFontSelector
            mcDefault.LoadFonts(False)
        End If
        mcDefault.FontInfo = INIFile.OHD.Fonts.Item("Default")
        ctlFontCustom.DefaultFontControl = mcDefault
        ctlFontCustomTitle.DefaultFontControl = mcDefault
        ctlFontCustomSubtitle.DefaultFontControl = mcDefault
        ctlFontCustom.LoadFonts(True)
        ctlFontCustomTitle.LoadFonts(True)
        ctlFontCustomSubtitle.LoadFonts(True)
        ctlFontCustom.DefaultsChanged()
        ctlFontCustomTitle.DefaultsChanged()
        ctlFontCustomSubtitle.DefaultsChanged()
        ' The editor is left cleared and disabled until a row is picked or New is clicked.
        ' SaveRequired is reset because filling the controls above may have flagged a change.
        formControls.ClearControls()
        formControls.DisableControls()
        formControls.SaveRequired = False
        Dim i As Integer
        Dim strSuff As String
        cboFreq.Items.Clear()
        ' The suffix comes from the last digit, except 11 to 13 which take "th": 1 gives "1st", 2 gives "2nd", 4 gives "4th".
        ' The list position is the value minus 1, which DisplayMessageDetails relies on.
        For i = 1 To 20
            strSuff = "th"
            If RightStr(i.ToString, 1) = "1" Then strSuff = "st"
            If RightStr(i.ToString, 1) = "2" Then strSuff = "nd"
            If RightStr(i.ToString, 1) = "3" Then strSuff = "rd"
            If i >= 11 And i <= 13 Then strSuff = "th"
            cboFreq.Items.Add(i.ToString & strSuff)
        Next i
        ' "{any}" is inserted at position 0 after the database rows, so the first choice in each
        ' list means no restriction.
        modDB.PopulateList("select Description from ItemTypes order by lower(Description)", cboItems)
        cboItems.Items.Insert(0, New clsListItem("{any}", ""))
        modDB.PopulateList("select Description from MeetingTypes order by lower(Description)", cboMeetingTypes)
        cboMeetingTypes.Items.Insert(0, New clsListItem("{any}", ""))
        SetMessageToolbar()
        mblnLoading = False
    End Sub

    ''' <summary>
    ''' Reloads the list, then reselects the current message: by ID when one is known, otherwise by
    ''' the text in txtName, which finds a message saved under that name. Setting SelectedIndex
    ''' fires lstItems_SelectedIndexChanged, so the chosen record is reloaded from the database. The
    ''' name search does not stop at the first hit, so with duplicate names the last match is
    ''' selected.
    ''' </summary>
    Private Sub RefreshList()
        modDB.PopulateList("select [Name], ID from CustomMessages order by [Name]", lstItems, "ID")
        If mintMsgID <> 0 Then
            Dim i As Integer
            For i = 0 To lstItems.Items.Count - 1
                If CType(lstItems.Items(i), clsListItem).IntegerValue = mintMsgID Then lstItems.SelectedIndex = i
            Next i
        Else
            If txtName.Text <> "" Then
                Dim i As Integer
                For i = 0 To lstItems.Items.Count - 1
                    If CType(lstItems.Items(i), clsListItem).DisplayText = txtName.Text Then lstItems.SelectedIndex = i
                Next i
            End If
        End If
    End Sub

    ''' <summary>
    ''' Offers to save first, then resets the controls to the "CustomMessage" colours, fonts and
    ''' background from the global settings. mblnLoading suppresses a preview for each control
    ''' change along the way.
    ''' </summary>
    Private Sub cmdNew_Click(sender As System.Object, e As System.EventArgs) Handles cmdNew.Click
        If formControls.SaveRequired Then
            If formControls.ConfirmSave Then
                UpdateMessageDetails()
                RefreshList()
            End If
        End If
        mblnLoading = True
        ' Clearing the selection fires lstItems_SelectedIndexChanged, which returns early because
        ' SelectedItem is Nothing.
        lstItems.SelectedIndex = -1
        mintMsgID = 0
        frmMDIMain.ctlSongControl.List.SelectedIndex = -1
        formControls.ClearControls()
        formControls.DisableControls()
        formControls.EnableControls()
        pbColourCustom.BackColor = ColorTranslator.FromOle(INIFile.OHD.Colours.Item("CustomMessage"))
        ctlFontCustom.DoShow = False
        ctlFontCustom.FontInfo = INIFile.OHD.Fonts.Item("CustomMessage")
        ctlFontCustom.DoShow = True
        pbColourCustomTitle.BackColor = ColorTranslator.FromOle(INIFile.OHD.Colours.Item("CustomMessage.Title"))
        ctlFontCustomTitle.DoShow = False
        ctlFontCustomTitle.FontInfo = INIFile.OHD.Fonts.Item("CustomMessage.Title")
        ctlFontCustomTitle.DoShow = True
        pbColourCustomSubtitle.BackColor = ColorTranslator.FromOle(INIFile.OHD.Colours.Item("CustomMessage.Subtitle"))
        ctlFontCustomSubtitle.DoShow = False
        ctlFontCustomSubtitle.FontInfo = INIFile.OHD.Fonts.Item("CustomMessage.Subtitle")
        ctlFontCustomSubtitle.DoShow = True
        chkBackgroundDefaults.Checked = INIFile.OHD.Backgrounds.Item("CustomMessage").UseDefault
        ctlBack.BackgroundColor = INIFile.OHD.Backgrounds.Item("CustomMessage").BackColor
        ctlBack.GradientColor = INIFile.OHD.Backgrounds.Item("CustomMessage").GradientColor
        ctlBack.GradientDirection = INIFile.OHD.Backgrounds.Item("CustomMessage").GradientDirection
        ctlBack.ImageFile = INIFile.OHD.Backgrounds.Item("CustomMessage").ImageFile
        ErrorProvider1.Clear()
        ' The defaults just loaded do not count as edits, so an untouched new message never
        ' triggers a save prompt.
        formControls.SaveRequired = False
        formControls.SaveWarningMessage = "(unsaved custom message)"
        mintMsgID = 0
        SetMessageToolbar()
        ' SetMessageToolbar disables Save whenever mintMsgID is 0, so Save is turned back on here
        ' to let the new message be stored.
        cmdSave.Enabled = True
        txtName.Focus()
        mblnLoading = False
        ClearPreview()
    End Sub

    ''' <summary>
    ''' A message with no name is refused and an error icon is shown beside txtName. After a
    ''' successful save, RefreshList reselects the row by its new ID.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        ErrorProvider1.Clear()
        If txtName.Text = "" Then
            ErrorProvider1.SetError(txtName, "You must enter the name of this custom message before it can be saved.")
            ErrorProvider1.SetIconAlignment(txtName, ErrorIconAlignment.MiddleLeft)
            Exit Sub
        End If
        UpdateMessageDetails()
        RefreshList()
        SetMessageToolbar()
    End Sub

    ''' <summary>
    ''' Starts from the stored record when an ID is known, so any fields this form does not edit
    ''' keep their saved values; with ID 0 the record is new. After SaveRecord the ID assigned by
    ''' the record becomes the current one, so a first save turns a new message into an existing
    ''' one.
    ''' </summary>
    Private Sub UpdateMessageDetails()
        Dim objMsg As New clsCustomMessage
        If mintMsgID <> 0 Then objMsg.LoadRecord(mintMsgID)
        objMsg.Name = txtName.Text.Trim
        objMsg.Title = txtTitle.Text.Trim
        objMsg.SubTitle = txtSubTitle.Text.Trim
        objMsg.BackgroundImages = txtBackgrounds.Text
        objMsg.Content = txtMessage.Text.Trim
        objMsg.FontContent = ctlFontCustom.FontInfo
        objMsg.ColorContent = ColorTranslator.ToOle(pbColourCustom.BackColor)
        objMsg.FontTitle = ctlFontCustomTitle.FontInfo
        objMsg.ColorTitle = ColorTranslator.ToOle(pbColourCustomTitle.BackColor)
        objMsg.FontSubtitle = ctlFontCustomSubtitle.FontInfo
        objMsg.ColorSubtitle = ColorTranslator.ToOle(pbColourCustomSubtitle.BackColor)
        objMsg.Animate = ctlOptions.Animate
        objMsg.Loop = ctlOptions.Loop
        objMsg.AutoAdvance = ctlOptions.AutoAdvance
        objMsg.AutoAdvanceTime = ctlOptions.AutoAdvanceTime
        objMsg.Background.UseDefault = chkBackgroundDefaults.Checked
        objMsg.Background.BackColor = ctlBack.BackgroundColor
        objMsg.Background.GradientColor = ctlBack.GradientColor
        objMsg.Background.GradientDirection = ctlBack.GradientDirection
        objMsg.Background.ImageFile = ctlBack.ImageFile
        objMsg.Include = chkInclude.Checked
        ' The include rule is "RuleType~MeetingType", followed by "|Frequency|ItemType" only for
        ' rule types at position 2 or later. For example, the third rule type with no meeting
        ' type, "3rd" and item "Hymn" gives "<rule>~{any}|3rd|Hymn". With no rule type selected
        ' the rule is "". When chkInclude is clear, IncludeRule keeps whatever the loaded record
        ' had.
        If chkInclude.Checked Then
            Dim strText As String = ""
            If cboRuleType.SelectedIndex >= 0 Then
                strText = cboRuleType.SelectedItem.ToString
                If cboMeetingTypes.SelectedIndex = -1 Then strText = strText & "~" & "{any}"
                If cboMeetingTypes.SelectedIndex >= 0 Then strText = strText & "~" & cboMeetingTypes.SelectedItem.ToString
                If cboRuleType.SelectedIndex > 1 Then
                    strText = strText & "|"
                    If cboFreq.SelectedIndex >= 0 Then strText = strText & cboFreq.SelectedItem.ToString
                    strText = strText & "|"
                    If cboItems.SelectedIndex >= 0 Then strText = strText & cboItems.SelectedItem.ToString
                End If
            End If
            objMsg.IncludeRule = strText
        End If
        objMsg.SaveRecord()
        mblnUpdated = True
        mintMsgID = objMsg.MessageID
        formControls.SaveRequired = False
    End Sub

    ''' <summary>
    ''' Fills every control from the stored record while mblnLoading blocks per-control previews,
    ''' then clears SaveRequired so loading does not count as an edit. It finishes by rebuilding the
    ''' preview from the top, with no scroll position kept.
    ''' </summary>
    Private Sub DisplayMessageDetails(ByVal pintMsgID As Integer)
        Dim objMsg As New clsCustomMessage
        mblnLoading = True
        objMsg.LoadRecord(pintMsgID)
        mintMsgID = pintMsgID
        txtName.Text = objMsg.Name
        txtTitle.Text = objMsg.Title
        txtSubTitle.Text = objMsg.SubTitle
        txtMessage.Text = objMsg.Content
        txtBackgrounds.Text = objMsg.BackgroundImages
        ctlFontCustom.DoShow = False
        ctlFontCustom.FontInfo = objMsg.FontContent
        ctlFontCustom.DoShow = True
        pbColourCustom.BackColor = ColorTranslator.FromOle(objMsg.ColorContent)
        ctlFontCustomTitle.DoShow = False
        ctlFontCustomTitle.FontInfo = objMsg.FontTitle
        ctlFontCustomTitle.DoShow = True
        pbColourCustomTitle.BackColor = ColorTranslator.FromOle(objMsg.ColorTitle)
        ctlFontCustomSubtitle.DoShow = False
        ctlFontCustomSubtitle.FontInfo = objMsg.FontSubtitle
        ctlFontCustomSubtitle.DoShow = True
        pbColourCustomSubtitle.BackColor = ColorTranslator.FromOle(objMsg.ColorSubtitle)
        ctlOptions.Animate = objMsg.Animate
        ctlOptions.Loop = objMsg.Loop
        ctlOptions.AutoAdvance = objMsg.AutoAdvance
        ctlOptions.AutoAdvanceTime = objMsg.AutoAdvanceTime
        chkBackgroundDefaults.Checked = objMsg.Background.UseDefault
        ctlBack.BackgroundColor = objMsg.Background.BackColor
        ctlBack.GradientColor = objMsg.Background.GradientColor
        ctlBack.GradientDirection = objMsg.Background.GradientDirection
        ctlBack.ImageFile = objMsg.Background.ImageFile
        chkInclude.Checked = objMsg.Include
        If objMsg.Include Then
            ' The rule lists are reset first, so parts missing from the stored rule stay
            ' unselected instead of keeping the previous message's choices.
            cboRuleType.SelectedIndex = -1
            cboMeetingTypes.SelectedIndex = -1
            cboFreq.SelectedIndex = -1
            cboItems.SelectedIndex = -1
            Dim objRule As New clsRule(objMsg.IncludeRule)
            Dim i As Integer
            For i = 0 To cboRuleType.Items.Count - 1
                If cboRuleType.Items(i).ToString = objRule.RuleType Then
                    cboRuleType.SelectedIndex = i
                    Exit For
                End If
            Next i
            ' Unlike the other two searches this loop does not exit early, so the last matching
            ' meeting type wins.
            For i = 0 To cboMeetingTypes.Items.Count - 1
                If cboMeetingTypes.Items(i).ToString = objRule.MeetingType Then
                    cboMeetingTypes.SelectedIndex = i
                End If
            Next i
            ' Frequency maps to a list position by subtracting one: a frequency of 3 selects "3rd"
            ' at position 2. A frequency of 0 gives -1, which leaves nothing selected.
            cboFreq.SelectedIndex = objRule.Frequency - 1
            For i = 0 To cboItems.Items.Count - 1
                If cboItems.Items(i).ToString = objRule.ItemType Then
                    cboItems.SelectedIndex = i
                    Exit For
                End If
            Next i
        End If
        formControls.EnableControls()
        formControls.SaveRequired = False
        formControls.SaveWarningMessage = "Custom Message: " & txtName.Text
        SetMessageToolbar()
        mblnLoading = False
        ClearPreview()
        DisplayPreview(False)
    End Sub


    ''' <summary>
    ''' Finds the swatch that belongs to the clicked button by the button's name. Only these three
    ''' buttons are wired to this handler, so pic is always set. The preview is rebuilt only when
    ''' the dialog is confirmed.
    ''' </summary>
    Private Sub SelectColor(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdColourCustomSubtitle.Click, cmdColourCustomTitle.Click, cmdColourCustom.Click
        Dim pic As PictureBox = Nothing
        Select Case CType(eventSender, Button).Name
            Case "cmdColourCustom"
                pic = pbColourCustom
            Case "cmdColourCustomTitle"
                pic = pbColourCustomTitle
            Case "cmdColourCustomSubtitle"
                pic = pbColourCustomSubtitle
        End Select
        Using colorDialog1 As New ColorDialog
            With colorDialog1
                .Color = pic.BackColor
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    pic.BackColor = .Color
                    DisplayPreview(True)
                End If
            End With
        End Using
    End Sub


    ''' <summary>
    ''' Deselection is ignored. Otherwise the prompt to save runs while mintMsgID still points at
    ''' the message being left, so any save goes to that message before the new row is loaded.
    ''' </summary>
    Private Sub lstItems_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstItems.SelectedIndexChanged
        If lstItems.SelectedItem Is Nothing Then Return
        If formControls.SaveRequired Then
            If formControls.ConfirmSave Then UpdateMessageDetails()
        End If
        DisplayMessageDetails(CType(lstItems.SelectedItem, clsListItem).IntegerValue)
    End Sub

    ''' <summary>
    ''' Nothing on the form changes unless DeleteRecord reports success. On success the ID is
    ''' cleared before RefreshList, so the list is not reselected by ID.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Dim objMsg As New clsCustomMessage
        If objMsg.DeleteRecord(mintMsgID, False) Then
            mintMsgID = 0
            RefreshList()
            mblnUpdated = True
            mblnLoading = True
            formControls.ClearControls()
            formControls.DisableControls()
            ClearPreview()
            mblnLoading = False
            formControls.SaveRequired = False
            SetMessageToolbar()
        End If
    End Sub

    ''' <summary>
    ''' Walks the panel's children backwards because RemoveAt shifts the later indices. Only
    ''' ctlDisplay tiles are removed, so the header and highlight labels stay. Handlers are detached
    ''' before each tile is disposed.
    ''' </summary>
    Private Sub ClearPreview()
        Dim i As Integer
        lblItemSelection.Visible = False
        For i = pnlPreview.Controls.Count - 1 To 0 Step -1
            If TypeOf pnlPreview.Controls(i) Is ctlDisplay Then
                Dim ctl As ctlDisplay = CType(pnlPreview.Controls(i), ctlDisplay)
                RemoveHandler ctl.DisplayMouseEnter, AddressOf PreviewItemMouseEnter
                RemoveHandler ctl.DisplayMouseLeave, AddressOf PreviewItemMouseLeave
                pnlPreview.Controls.RemoveAt(i)
                ctl.Dispose()
            End If
        Next
        scrPreview.Value = 0
        scrPreview.Visible = False
        pnlPreview.Refresh()
    End Sub

    ''' <summary>
    ''' Builds a throwaway message from the current controls and a placeholder song from the message
    ''' text, then adds one ctlDisplay tile for each page of that song that has text.
    ''' </summary>
    Private Sub DisplayPreview(pblnKeepPosition As Boolean)
        Dim objSong As New clsSong
        Dim objMessage As New clsCustomMessage
        Dim j As Integer
        ' The scroll value is read before ClearPreview, which resets the scrollbar to 0, so it can
        ' be restored once the tiles are rebuilt.
        Dim dblPosition As Integer = scrPreview.Value
        If mblnLoading Then Exit Sub
        miPos = lblSampleHeader.Height + 2
        pnlPreview.Visible = False
        ClearPreview()
        objMessage.Name = txtName.Text.Trim
        objMessage.Title = txtTitle.Text.Trim
        objMessage.SubTitle = txtSubTitle.Text.Trim
        objMessage.Content = txtMessage.Text.Trim
        objMessage.FontContent = ctlFontCustom.FontInfo
        objMessage.ColorContent = ColorTranslator.ToOle(pbColourCustom.BackColor)
        objMessage.FontTitle = ctlFontCustomTitle.FontInfo
        objMessage.ColorTitle = ColorTranslator.ToOle(pbColourCustomTitle.BackColor)
        objMessage.FontSubtitle = ctlFontCustomSubtitle.FontInfo
        objMessage.ColorSubtitle = ColorTranslator.ToOle(pbColourCustomSubtitle.BackColor)
        objMessage.Animate = ctlOptions.Animate
        objMessage.Loop = ctlOptions.Loop
        objMessage.AutoAdvance = ctlOptions.AutoAdvance
        objMessage.AutoAdvanceTime = ctlOptions.AutoAdvanceTime
        objMessage.Background.UseDefault = chkBackgroundDefaults.Checked
        objMessage.Background.BackColor = ctlBack.BackgroundColor
        objMessage.Background.GradientColor = ctlBack.GradientColor
        objMessage.Background.GradientDirection = ctlBack.GradientDirection
        objMessage.Background.ImageFile = ctlBack.ImageFile
        ' The placeholder song carries the message title in BibleReference and the subtitle in
        ' AuthorMusic. PopulateVerseHoldingArea splits Words into pages, and UniqueVerses lists
        ' their references separated by commas.
        objSong.SongID = 999999
        objSong.Words = txtMessage.Text
        objSong.Title = "#CustomMessage#"
        objSong.BibleReference = txtTitle.Text
        objSong.AuthorMusic = txtSubTitle.Text
        objSong.Copyright = ""
        objSong.CCLINumber = 0
        objSong.PopulateVerseHoldingArea()
        Dim aryVerses() As String = objSong.UniqueVerses.Split(CChar(","))

        For j = 0 To aryVerses.Length - 1
            If objSong.GetVerse(aryVerses(j)) <> "" Then
                mtINI.OHD.BGImage = ""

                Dim ctl As New ctlDisplay
                ctl.Size = New System.Drawing.Size(miPreviewWidth, miPreviewHeight)
                ctl.DisplayType = DisplayTypes.Sample
                ctl.Settings = mtINI
                ctl.SetSong(objSong)
                ctl.SetMessage(objMessage)
                ctl.BackgroundType = BackgroundImageType.Custom
                Dim strImage As String = ""

                ' Looks up this page's image in the per-page list. When the message does not use
                ' the default background, a result equal to the lookup made with an empty list is
                ' treated as no image, so the ctlBack settings show instead.
                strImage = modGeneral.GetImageName(ctl.BackgroundType, aryVerses(j), txtBackgrounds.Text).Trim

                If Not objMessage.Background.UseDefault Then
                    If strImage = modGeneral.GetImageName(ctl.BackgroundType, aryVerses(j), "") Then
                        strImage = ""
                    End If
                End If

                ' Stored image names are relative and are joined to the settings' image folder
                ' here.
                If strImage <> "" Then strImage = IO.Path.Combine(modGeneral.INIFile.ImagePath, strImage)

                ctl.DisplayPage = aryVerses(j)
                pnlPreview.Controls.Add(ctl)

                ctl.Visible = True
                ' Tiles are placed at x = 2 and at increasing y. With a header 20 pixels high, the
                ' first tile sits at 22 and the second at 22 + 213 = 235.
                ctl.Location = New Point(2, miPos)

                ctl.DrawSongLyrics(strImage)
                ' The page reference in Tag is what the background context menu reads from
                ' SourceControl to know which page was clicked.
                ctl.Tag = aryVerses(j)
                ctl.ContextMenuStrip = mnuBackgrounds
                AddHandler ctl.DisplayMouseEnter, AddressOf PreviewItemMouseEnter
                AddHandler ctl.DisplayMouseLeave, AddressOf PreviewItemMouseLeave
                miPos += miPreviewHeight + 2
            End If
        Next
        ' Recomputes the scrollbar for the new stack height. The panel stays hidden during the
        ' rebuild so the tiles are not drawn one at a time.
        pnlPreview_Resize(Nothing, Nothing)

        If pblnKeepPosition Then
            ' The old position is clamped to the range 0 to Maximum − LargeChange + 1, the highest
            ' value a user can scroll to. The direct scroll call then moves the tiles to match.
            If miPos > pnlPreview.Height Then scrPreview.Value = Math.Max(0, Math.Min(dblPosition, scrPreview.Maximum - scrPreview.LargeChange + 1))
            scrPreview_Scroll(Nothing, Nothing)
        End If
        pnlPreview.Visible = True
    End Sub

    ''' <summary>
    ''' Places each tile at its stacked position minus the scroll value. Tiles are visited in the
    ''' order they were added, and drawing is suspended so the moves repaint once.
    ''' </summary>
    Private Sub scrPreview_Scroll(sender As System.Object, e As System.Windows.Forms.ScrollEventArgs) Handles scrPreview.Scroll
        Dim currentY As Integer = lblSampleHeader.Height + 2
        DisableDrawing(pnlPreview)

        For Each ctl As Control In pnlPreview.Controls
            If TypeOf ctl Is ctlDisplay Then
                ctl.Location = New System.Drawing.Point(ctl.Location.X, currentY - scrPreview.Value)
                currentY += (miPreviewHeight + 2)
            End If
        Next
        EnableDrawing(pnlPreview)
    End Sub

    ''' <summary>
    ''' The scroll range makes the last tile's bottom reachable. With three tiles and a 20-pixel
    ''' header, miPos is 661; in a 400-pixel panel Maximum is 661 + 211 − 400 = 472, and the
    ''' reachable value 472 − 213 + 1 = 260 brings the last tile's bottom (659) up to 399.
    ''' </summary>
    Private Sub pnlPreview_Resize(sender As Object, e As System.EventArgs) Handles pnlPreview.Resize
        If miPos > pnlPreview.Height Then
            scrPreview.Visible = True
            scrPreview.Maximum = miPos + miPreviewHeight - pnlPreview.Height
            scrPreview.LargeChange = miPreviewHeight + 2
        Else
            scrPreview.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Draws a frame 2 pixels larger than the hovered tile on every side. The label is sent to the
    ''' back so only its edge shows around the tile.
    ''' </summary>
    Private Sub PreviewItemMouseEnter(sender As Object, eventArgs As EventArgs)
        Dim pt As System.Drawing.Point = CType(sender, ctlDisplay).Location
        pt.X -= 2
        pt.Y -= 2
        lblItemSelection.SendToBack()
        lblItemSelection.Location = pt
        lblItemSelection.Height = CType(sender, ctlDisplay).Height + 4
        lblItemSelection.Width = CType(sender, ctlDisplay).Width + 4
        lblItemSelection.Visible = True
    End Sub

    Private Sub PreviewItemMouseLeave(sender As Object, eventArgs As EventArgs)
        If Not mblnSelectionPopup Then
            lblItemSelection.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' txtBackgrounds holds "page~image" entries joined by "|". A matching entry is replaced, or
    ''' blanked when pstrImage is empty, and the empty slots are then merged. For example, clearing
    ''' page 2 in "1~a.jpg|2~b.jpg|3~c.jpg" gives "1~a.jpg|3~c.jpg". Setting page 2 to "x.jpg" on
    ''' empty text splits to one empty item, appends, and gives "|2~x.jpg".
    ''' </summary>
    Private Sub SetImageName(ByVal pstrPageRef As String, ByVal pstrImage As String)
        Dim aryImages() As String = txtBackgrounds.Text.Split(CChar("|"))
        Dim i As Integer
        Dim blnFound As Boolean = False
        For i = 0 To aryImages.Length - 1
            If aryImages(i).Split(CChar("~"))(0) = pstrPageRef Then
                If pstrImage = "" Then
                    aryImages(i) = ""
                Else
                    aryImages(i) = pstrPageRef & "~" & pstrImage
                End If
                blnFound = True
            End If
        Next
        If Not blnFound And pstrImage <> "" Then
            ReDim Preserve aryImages(aryImages.Length)
            aryImages(aryImages.Length - 1) = pstrPageRef & "~" & pstrImage
        End If
        txtBackgrounds.Text = Join(aryImages, "|").Replace("||", "|")
    End Sub

    ''' <summary>
    ''' New, Import and Export are always available. Save, Delete, Email and "export current" need a
    ''' stored message, although cmdNew turns Save back on for a new message.
    ''' </summary>
    Private Sub SetMessageToolbar()
        cmdNew.Enabled = True
        cmdImport.Enabled = True
        cmdExport.Enabled = True
        mnuExportCurrent.Enabled = False
        If mintMsgID <> 0 Then
            cmdSave.Enabled = True
            cmdDelete.Enabled = True
            mnuExportCurrent.Enabled = True
            cmdEmail.Enabled = True
        Else
            cmdSave.Enabled = False
            cmdDelete.Enabled = False
            cmdEmail.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Font changes can fire before Load creates formControls, hence the Nothing check.
    ''' </summary>
    Private Sub Fonts_Changed() Handles ctlFontCustom.Changed, ctlFontCustomTitle.Changed, ctlFontCustomSubtitle.Changed
        If formControls IsNot Nothing Then formControls.SaveRequired = True
        DisplayPreview(True)
    End Sub

    ''' <summary>
    ''' Animation is allowed only while both the title and the subtitle are empty.
    ''' </summary>
    Private Sub ContentChanged(sender As Object, e As EventArgs) Handles txtTitle.TextChanged, _
        txtSubTitle.TextChanged, txtMessage.TextChanged
        If CType(sender, Control).Name = "txtTitle" Or CType(sender, Control).Name = "txtSubTitle" Then
            If txtTitle.Text & txtSubTitle.Text <> "" Then
                ctlOptions.AnimateEnabled = False
            Else
                ctlOptions.AnimateEnabled = True
            End If
        End If
        DisplayPreview(True)
    End Sub

    ''' <summary>
    ''' The custom background editor is shown only when the message does not use the default
    ''' background.
    ''' </summary>
    Private Sub chkBackgroundDefaults_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkBackgroundDefaults.CheckedChanged
        ctlBack.Visible = Not chkBackgroundDefaults.Checked
        DisplayPreview(True)
    End Sub

    Private Sub ctlBack_Changed() Handles ctlBack.Changed
        If formControls IsNot Nothing Then formControls.SaveRequired = True
        DisplayPreview(True)
    End Sub

    ''' <summary>
    ''' Asks for an image for the page whose tile opened the menu. The preview is rebuilt even if
    ''' the dialog is cancelled.
    ''' </summary>
    Private Sub mnuBackgroundSet_Click(sender As System.Object, e As System.EventArgs) Handles mnuBackgroundSet.Click
        Dim strPageRef = mnuBackgrounds.SourceControl.Tag.ToString
        Using dlgImage As New frmThumbnailViewer
            If dlgImage.ShowDialog = Windows.Forms.DialogResult.OK Then
                SetImageName(strPageRef, dlgImage.Filename)
            End If
        End Using
        DisplayPreview(True)
    End Sub

    ''' <summary>
    ''' When the clicked page has no entry of its own but a page "0" entry exists, the "0" entry is
    ''' cleared instead. The test looks for "|" + page + "~", so it matches only entries that have a
    ''' pipe before them.
    ''' </summary>
    Private Sub mnuBackgroundClear_Click(sender As System.Object, e As System.EventArgs) Handles mnuBackgroundClear.Click
        Dim strPageRef = mnuBackgrounds.SourceControl.Tag.ToString
        Dim backText = txtBackgrounds.Text
        If Not backText.Contains("|" & strPageRef & "~") And backText.Contains("|0~") Then
            strPageRef = "0"
        End If
        SetImageName(strPageRef, "")
        DisplayPreview(True)
    End Sub

    ''' <summary>
    ''' Chooses the global default image when the CustomMessage background uses defaults or has no
    ''' image of its own. Otherwise the CustomMessage image is used. The result is stored for the
    ''' clicked page only.
    ''' </summary>
    Private Sub mnuBackgroundDefault_Click(sender As System.Object, e As System.EventArgs) Handles mnuBackgroundDefault.Click
        Dim strPageRef = mnuBackgrounds.SourceControl.Tag.ToString
        If INIFile.OHD.Backgrounds.Item("CustomMessage").UseDefault Then
            SetImageName(strPageRef, INIFile.OHD.Backgrounds.Item("Default").ImageFile)
        Else
            If INIFile.OHD.Backgrounds.Item("CustomMessage").ImageFile = "" Then
                SetImageName(strPageRef, INIFile.OHD.Backgrounds.Item("Default").ImageFile)
            Else
                SetImageName(strPageRef, INIFile.OHD.Backgrounds.Item("CustomMessage").ImageFile)
            End If
        End If
        DisplayPreview(True)
    End Sub

    ''' <summary>
    ''' Moves the image currently resolved for the clicked page to the page "0" entry and removes
    ''' the page's own entry.
    ''' </summary>
    Private Sub mnuBackgroundMessageDefault_Click(sender As System.Object, e As System.EventArgs) Handles mnuBackgroundMessageDefault.Click
        Dim intType As Integer = 4
        Dim strPageRef = mnuBackgrounds.SourceControl.Tag.ToString
        Dim strImage = GetImageName(intType, strPageRef, txtBackgrounds.Text)
        SetImageName(strPageRef, "")
        SetImageName("0", strImage)
        DisplayPreview(True)
    End Sub

    ''' <summary>
    ''' Drops every per-page image entry for this message.
    ''' </summary>
    Private Sub mnuBackgroundMessageClear_Click(sender As System.Object, e As System.EventArgs) Handles mnuBackgroundMessageClear.Click
        Dim strPageRef = CType(mnuBackgrounds.SourceControl.Tag.ToString, Integer)
        txtBackgrounds.Text = ""
        DisplayPreview(True)
    End Sub

    ''' <summary>
    ''' Stores the clicked page's resolved image as the CustomMessage background in the global
    ''' INIFile settings, turns off its UseDefault, and removes the page's own entry.
    ''' </summary>
    Private Sub mnuBackgroundAllDefault_Click(sender As System.Object, e As System.EventArgs) Handles mnuBackgroundAllDefault.Click
        Dim intType As Integer = 4
        Dim strPageRef = mnuBackgrounds.SourceControl.Tag.ToString
        Dim strImage = GetImageName(intType, strPageRef, txtBackgrounds.Text)
        SetImageName(strPageRef, "")
        If intType = 4 Then
            INIFile.OHD.Backgrounds.Item("CustomMessage").UseDefault = False
            INIFile.OHD.Backgrounds.Item("CustomMessage").ImageFile = strImage
        End If
        DisplayPreview(True)
    End Sub

    ''' <summary>
    ''' These two handlers blank background images in the global INIFile settings, not in this
    ''' message.
    ''' </summary>
    Private Sub mnuBackgroundClearDefault_Click(sender As System.Object, e As System.EventArgs) Handles mnuBackgroundClearDefault.Click
        If INIFile.OHD.Backgrounds.Item("CustomMessage").ImageFile <> "" Then
            INIFile.OHD.Backgrounds.Item("CustomMessage").UseDefault = False
            INIFile.OHD.Backgrounds.Item("CustomMessage").ImageFile = ""
        End If
        DisplayPreview(True)
    End Sub

    Private Sub mnuBackgroundClearGlobal_Click(sender As System.Object, e As System.EventArgs) Handles mnuBackgroundClearGlobal.Click
        If INIFile.OHD.Backgrounds.Item("Default").ImageFile <> "" Then
            INIFile.OHD.Backgrounds.Item("Default").ImageFile = ""
        End If
        DisplayPreview(True)
    End Sub

    ''' <summary>
    ''' The frequency and item panel appears only for rule types at position 2 or later, matching
    ''' where UpdateMessageDetails writes those parts of the rule.
    ''' </summary>
    Private Sub chkInclude_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkInclude.CheckedChanged
        If chkInclude.Checked Then
            lblRule.Visible = True
            lblDescription.Visible = True
            cboRuleType.Visible = True
            lblMeetingType.Visible = True
            cboMeetingTypes.Visible = True
            If cboRuleType.SelectedIndex >= 2 Then
                pnlItemRules.Visible = True
            End If
        Else
            lblRule.Visible = False
            lblDescription.Visible = False
            cboRuleType.Visible = False
            pnlItemRules.Visible = False
            lblMeetingType.Visible = False
            cboMeetingTypes.Visible = False
        End If
    End Sub

    Private Sub cboRuleType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboRuleType.SelectedIndexChanged
        If cboRuleType.SelectedIndex >= 2 Then
            pnlItemRules.Visible = True
            lblMeetingType.Text = "in meeting type"
        Else
            pnlItemRules.Visible = False
            lblMeetingType.Text = "of meeting type"
        End If
    End Sub

    ''' <summary>
    ''' Writes a hand-built XML document with the database version followed by the XML that
    ''' CustomMessageXML produces for each record. Records are read back from the database, so only
    ''' saved data is exported. Returns False without writing when the list is empty. A single
    ''' export uses mintMsgID, and because zero IDs are skipped, a blank form produces a file with
    ''' no messages.
    ''' </summary>
    Private Function ExportCustomMessage(pstrFile As String, pblnAll As Boolean) As Boolean
        Dim sb As New StringBuilder, objRamFile As StreamWriter
        Dim i As Integer, intCount As Integer
        Dim aryMessages() As Integer = New Integer(0) {}
        Dim objMsg As clsCustomMessage
        Dim blnOK As Boolean
        If lstItems.Items.Count = 0 Then
            MessageBox.Show("There are no messages to export.", "Export custom messages", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        End If
        intCount = 0
        If pblnAll Then
            For i = 0 To lstItems.Items.Count - 1
                ReDim Preserve aryMessages(intCount)
                aryMessages(intCount) = CType(lstItems.Items(i), clsListItem).IntegerValue
                intCount += 1
            Next i
        Else
            aryMessages(0) = mintMsgID
        End If
        objRamFile = New StreamWriter(pstrFile)
        objRamFile.WriteLine("<?xml version=""1.0""?>")
        objRamFile.WriteLine("<customMessages>")
        objRamFile.WriteLine("<dbVersion>" & modDB.GetDBVersion.ToString & "</dbVersion>")
        For i = 0 To aryMessages.Length - 1
            If aryMessages(i) <> 0 Then
                objMsg = New clsCustomMessage
                If objMsg.LoadRecord(aryMessages(i)) Then objMsg.CustomMessageXML(objRamFile)
                objMsg = Nothing
            End If
        Next
        objRamFile.WriteLine("</customMessages>")
        objRamFile.Flush()
        objRamFile.Close()
        objRamFile.Dispose()
        blnOK = True
        If mstrExportFile = "" Then
            If Not gblnSuppressMessages Then MessageBox.Show("File exported successfully!", "Export custom messages", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Return blnOK
    End Function

    ''' <summary>
    ''' Offers to save first so the export reads current data. The target is ExportFile when set,
    ''' otherwise a save dialog that defaults to XML. A blank file name shows a warning, strFile
    ''' stays "" and nothing is written; cancelling the dialog returns at once.
    ''' </summary>
    Private Sub SetupExport(pblnAll As Boolean)
        Dim strFile As String = ""
        If formControls.SaveRequired Then
            If formControls.ConfirmSave Then
                UpdateMessageDetails()
                RefreshList()
            End If
        End If
        If mstrExportFile = "" Then
            Dim dlgSave As New SaveFileDialog
            dlgSave.Title = "Export File"
            dlgSave.AutoUpgradeEnabled = True
            dlgSave.OverwritePrompt = True
            dlgSave.CheckPathExists = True
            dlgSave.DefaultExt = ".xml"
            dlgSave.Filter = "All Files (*.*)|*.*|XML Files (*.xml)|*.xml"
            dlgSave.FilterIndex = 2
            dlgSave.FileName = "exportfile"
            If dlgSave.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                If dlgSave.FileName <> "" Then
                    strFile = dlgSave.FileName
                Else
                    MessageBox.Show("No file specified. You must specify the export file.", "Export custom messages", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                Exit Sub
            End If
            dlgSave.Dispose()
            dlgSave = Nothing
        Else
            strFile = mstrExportFile
        End If
        ' Lets the closed dialog repaint away before the wait cursor is shown.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        If strFile <> "" Then
            ExportCustomMessage(strFile, pblnAll)
        End If
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mnuExportCurrent_Click(sender As System.Object, e As System.EventArgs) Handles mnuExportCurrent.Click
        SetupExport(False)
    End Sub

    Private Sub mnuExportAll_Click(sender As System.Object, e As System.EventArgs) Handles mnuExportAll.Click
        SetupExport(True)
    End Sub

    ''' <summary>
    ''' Import runs through the main window's import menu entry whose shortcut text is "Ctrl+I". The
    ''' list is refreshed afterwards so imported messages appear.
    ''' </summary>
    Private Sub cmdImport_Click(sender As System.Object, e As System.EventArgs) Handles cmdImport.Click
        If formControls.SaveRequired Then
            If formControls.ConfirmSave Then
                UpdateMessageDetails()
                RefreshList()
            End If
        End If
        For Each itm As ToolStripMenuItem In frmMDIMain.mnuFileImport.DropDownItems
            If itm.ShortcutKeyDisplayString = "Ctrl+I" Then
                itm.PerformClick()
                Exit For
            End If
        Next
        RefreshList()
    End Sub

    ''' <summary>
    ''' Exports the current message to a fixed file in the temp "LANBEZA\Email" folder and attaches
    ''' it to the email dialog. Setting mstrExportFile makes SetupExport skip its dialog and success
    ''' message; it is cleared afterwards so later exports ask for a path again.
    ''' </summary>
    Private Sub cmdEmail_Click(sender As System.Object, e As System.EventArgs) Handles cmdEmail.Click
        Dim strWorkDir As String
        If formControls.SaveRequired Then
            If formControls.ConfirmSave Then
                UpdateMessageDetails()
                RefreshList()
            End If
        End If

        CheckTempFolder("Email")

        strWorkDir = Path.Combine(Path.GetTempPath(), "LANBEZA", "Email")

        mstrExportFile = Path.Combine(strWorkDir, "custommessage_export.xml")
        SetupExport(False)

        Using dlg As New frmEmail()
            dlg.AttachFile = mstrExportFile
            dlg.ShowDialog()
        End Using
        mstrExportFile = ""
    End Sub

    ''' <summary>
    ''' Adds a dot to the Details caption while there are unsaved changes.
    ''' </summary>
    Private Sub formControls_SaveStateChanged(pblnRequired As Boolean) Handles formControls.SaveStateChanged
        Me.lblDetails.Text = "Details" & IIf(pblnRequired, " ●", "").ToString
    End Sub
End Class
