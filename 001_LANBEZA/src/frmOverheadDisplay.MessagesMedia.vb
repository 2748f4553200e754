Option Compare Text
Option Explicit On
Imports System.IO

Partial Public Class frmOverheadDisplay
    Inherits frmBaseForm

    ''' <summary>
    ''' Tag holds the expanded flag for each panel. CBool of an unset Tag is False, so such a panel
    ''' stays collapsed to just its header label.
    ''' </summary>
    Private Sub AlignPanels()
        ' Adjust the positions of the panels
        If Not CBool(lblBibleReference.Tag) Then
            ' Bible reference panel is hidden
            pnlBibleReference.Height = Me.lblBibleReference.Height + 1
            lblBibleReference.Image = Me.imlGlyphs.Images(3)
        Else
            ' Bible reference panel is visible
            pnlBibleReference.Height = txtBibleReference.Top + txtBibleReference.Height + 10
            lblBibleReference.Image = Me.imlGlyphs.Images(2)
        End If
        If Not CBool(lblMedia.Tag) Then
            ' Media panel is hidden
            pnlMedia.Height = Me.lblMedia.Height + 4
            lblMedia.Image = Me.imlGlyphs.Images(3)
        Else
            ' Media panel is visible
            pnlMedia.Height = txtEnd.Top + txtEnd.Height + 5
            lblMedia.Image = Me.imlGlyphs.Images(2)
        End If
    End Sub

    Private Sub lblMedia_Click(sender As Object, e As EventArgs) Handles lblMedia.Click
        lblMedia.Tag = Not CBool(lblMedia.Tag)
        AlignPanels()
    End Sub

    Private Sub lblBibleReference_Click(sender As Object, e As EventArgs) Handles lblBibleReference.Click
        ' Without Bibles the reference panel cannot be expanded.
        If BiblesPresent Then
            lblBibleReference.Tag = Not CBool(lblBibleReference.Tag)
            AlignPanels()
        End If
    End Sub

    Private Sub cmdBibleReference_Click(sender As Object, e As EventArgs) Handles cmdBibleReference.Click
        ' The text is cleared only after a successful add, so a faulty reference stays in place
        ' for correcting.
        If txtBibleReference.Text <> "" And BiblesPresent Then
            ' Parse the reference to check for errors
            ExtractReferences(txtBibleReference.Text)
            If ReferenceErrors Then
                ' Errors were found
                MessageBox.Show("Errors were found in the Bible reference. Either the book name is unclear, or the chapter and verses specified do not match any chapters or verses in the Bible." & _
                                Environment.NewLine & Environment.NewLine & _
                                "Please check the Bible reference before attempting to add it.", _
                                "Reference Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                ' No errors
                AddBibleReferenceItem(lstOverheads.Items.Count, txtBibleReference.Text)
                txtBibleReference.Text = ""
            End If
        End If
    End Sub

    Private Sub tmrDisplayDouble_Tick(sender As Object, e As EventArgs) Handles tmrDisplayDouble.Tick
        ' Disabled first so the timer fires once per start.
        tmrDisplayDouble.Enabled = False
        DisplayDouble()
    End Sub

    Private Sub EnableDisplayControls()
        ' Enable display controls
        cmdNextPage.Enabled = True
        cmdNextSong.Enabled = True
        cmdPreviousPage.Enabled = True
        cmdPreviousSong.Enabled = True
        cmdStop.Enabled = True
        cmdBlackMulti.Enabled = True
    End Sub

    Private Sub DisableDisplayControls()
        ' Disable display controls
        cmdNextPage.Enabled = False
        cmdNextSong.Enabled = False
        cmdPreviousPage.Enabled = False
        cmdPreviousSong.Enabled = False
        cmdStop.Enabled = False
        cmdBlackMulti.Enabled = False
    End Sub

    Private Sub cmdAllSongs_Click(sender As Object, e As EventArgs) Handles cmdAllSongs.Click
        Dim pobjList As New clsSongList

        ctlList.ListType = ListTypes.SongList
        ctlList.List.ExtraField = "BackgroundImages"
        ctlList.List.RecordList = pobjList
        ctlList.List.PopupType = 2
        ctlList.List.LoadData()
        Try
            ' Count >= 9 guarantees that index 8 exists. The Catch covers an item 8 that is not a
            ' split button or has fewer than two drop-down items.
            If ctlList.Toolbar.Items.Count >= 9 Then CType(ctlList.Toolbar.Items(8), ToolStripSplitButton).DropDownItems(1).Enabled = True
        Catch
        End Try
        ' The two list buttons act as a pair, so only one stays checked.
        cmdMeetings.Checked = False
    End Sub

    Private Sub cmdMeetings_Click(sender As Object, e As EventArgs) Handles cmdMeetings.Click
        Dim pobjList As New clsMeetingList

        ctlList.ListType = ListTypes.MeetingList
        ctlList.List.RecordList = pobjList
        ctlList.List.PopupType = 5
        ctlList.List.LoadData()
        Try
            ' The same drop-down item is disabled while meetings are listed.
            If ctlList.Toolbar.Items.Count >= 9 Then CType(ctlList.Toolbar.Items(8), ToolStripSplitButton).DropDownItems(1).Enabled = False
        Catch
        End Try
        cmdAllSongs.Checked = False
    End Sub

    Private Sub ctlList_ListDoubleClick(sender As Object, pintIndex As Integer) Handles ctlList.ListDoubleClick
        ' Double-clicking an item adds it to the end of the list
        cmdAddItem_Click(Nothing, Nothing)
    End Sub

    Private Sub ctlList_ListKeyUp(sender As Object, e As KeyEventArgs) Handles ctlList.ListKeyUp
        ' Press Ctrl+A to add the selected item(s)
        If e.KeyCode = Keys.A And e.Shift = False And e.Control = True Then
            cmdAddItem_Click(Nothing, Nothing)
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub cmdInterrupt_Click(sender As Object, e As EventArgs) Handles cmdInterrupt.Click
        ' A second click only brings the existing window forward, so the handlers below are never
        ' attached twice.
        If Not frmOverheadInterrupt Is Nothing Then
            If Not frmOverheadInterrupt.Visible Then
                frmOverheadInterrupt.Visible = True
            End If
            frmOverheadInterrupt.Focus()
            Exit Sub
        End If

        ' Interrupt button clicked. Create the window if it doesn't exist
        frmOverheadInterrupt.Show()

        ' These handlers are attached only when the window is first shown.
        ' frmOverheadInterrupt_Closing removes them, so showing the window again attaches one
        ' fresh set.
        AddHandler frmOverheadInterrupt.InitiateInterruptMessage, AddressOf Me.InitiateInterruptMessage
        AddHandler frmOverheadInterrupt.StopInterruptMessage, AddressOf Me.StopInterruptMessage
        AddHandler frmOverheadInterrupt.FormClosing, AddressOf Me.frmOverheadInterrupt_Closing
    End Sub

    Public Sub InitiateInterruptMessage()
        ' Display a message on the specified monitor
        If maInterrupt Is Nothing Then
            maInterrupt = New List(Of frmInterruptMessage)
        Else
            maInterrupt.Clear()
        End If

        ' The loop includes MaxMonitorCombo. Only monitors whose combo selection is 0 or 1 get a
        ' message window.
        For intMonitor As Integer = 0 To MaxMonitorCombo()
            If GetMonitorCombo(intMonitor).SelectedIndex = 0 Or GetMonitorCombo(intMonitor).SelectedIndex = 1 Then
                ' Display to this monitor
                Dim frmTemp As New frmInterruptMessage
                frmTemp.WindowState = FormWindowState.Normal
                frmTemp.DisplayInterruptMessage(intMonitor, True)
                frmTemp.Show()
                maInterrupt.Add(frmTemp)
            End If
        Next
    End Sub

    Public Sub StopInterruptMessage()
        ' Hide a message on the specified monitor
        If Not maInterrupt Is Nothing Then
            For Each frmTemp As frmInterruptMessage In maInterrupt
                frmTemp.StopInterruptMessage()
            Next
            maInterrupt.Clear()
            ' Set to Nothing, so a repeated stop does nothing and the next start builds a new
            ' list.
            maInterrupt = Nothing
        End If
    End Sub

    Private Sub frmOverheadInterrupt_Closing(sender As Object, e As FormClosingEventArgs)
        RemoveHandler frmOverheadInterrupt.InitiateInterruptMessage, AddressOf Me.InitiateInterruptMessage
        RemoveHandler frmOverheadInterrupt.StopInterruptMessage, AddressOf Me.StopInterruptMessage
        RemoveHandler frmOverheadInterrupt.FormClosing, AddressOf Me.frmOverheadInterrupt_Closing
    End Sub

    Private Sub cmdMessageOptions_Click(sender As Object, e As EventArgs) Handles cmdMessageOptions.Click
        cMessageOptionsPopup.Show()
    End Sub

    Private Sub ShowMediaControls()
        pnlMediaControls.Visible = True
        pnlMediaControls.BringToFront()
        ' The default icon is set first so the button is correct even when there is no media
        ' window or reading it fails.
        cmdMute.Image = imlIcons.Images("Audio")
        Try
            If Not frmMedia Is Nothing Then
                gtbVolume.Value = frmMedia.Volume
                If frmMedia.Mute Then
                    cmdMute.Image = imlIcons.Images("AudioMute")
                Else
                    cmdMute.Image = imlIcons.Images("Audio")
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub HideMediaControls()
        pnlMediaControls.Visible = False
    End Sub

    ''' <summary>
    ''' psMedia is "file|start|end" with an optional "|volume". A start or end of "0" means the
    ''' beginning or the end of the file. The Tag keeps "index,media" for AdjustMediaItem. Example:
    ''' "clip.mp4|15|0" shows "Start point: 15 secs", "End point: End of file", and the INI volume.
    ''' </summary>
    Public Sub SetMediaPopup(pintIndex As Integer, psMedia As String)
        ' Store the index in the tag and the media string
        If psMedia <> "" AndAlso psMedia.Contains("|") Then
            mnuMediaPopup.Tag = pintIndex.ToString & "," & psMedia
            Dim astrItems() As String = psMedia.Split("|")
            ' Set the menu item details
            Dim strStart As String = astrItems(1)
            Dim strEnd As String = astrItems(2)
            Dim strVolume As String = INIFile.OHD.MediaVolume.ToString
            ' With only three fields the stored default volume is shown.
            If astrItems.Length > 3 Then strVolume = astrItems(3)
            mnuMediaPopupStart.Text = "Start point: " & IIf(strStart = "0", "From beginning", strStart & " secs").ToString
            mnuMediaPopupEnd.Text = "End point: " & IIf(strEnd = "0", "End of file", strEnd & " secs").ToString
            mnuMediaPopupVolume.Text = "Volume: " & strVolume
        End If
    End Sub

    Private Sub AdjustMediaItem(sender As Object, e As EventArgs) Handles mnuMediaPopupStart.Click, mnuMediaPopupEnd.Click, mnuMediaPopupVolume.Click
        ' Adjust media parameters
        Dim intIndex As Integer = CInt(CType(mnuMediaPopup.Tag.ToString.Split(",")(0), String))
        Using media As New frmSelectMedia
            ' The media string follows the first comma of the Tag; a volume is added when it has none.
            Dim strMedia As String = mnuMediaPopup.Tag.ToString.Substring(mnuMediaPopup.Tag.ToString.IndexOf(",") + 1)
            If strMedia.Split("|"c).Length = 3 Then strMedia &= "|" & INIFile.OHD.MediaVolume.ToString
            media.Populate(strMedia, True)
            If media.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Update the list item
                ' Build the media item
                Dim pstrMedia As String = media.Filename & "|" & media.StartPoint.ToString & "|" & media.EndPoint.ToString & "|" & media.Volume.ToString
                CType(lstOverheads.Items(intIndex), clsListItem).ExtraText = pstrMedia
            End If
        End Using
    End Sub

    Private Sub cmdPause_Click(sender As Object, e As EventArgs) Handles cmdPause.Click
        Try
            frmMedia.Pause()
            ' The buttons are swapped only if the media call did not throw.
            cmdPause.Visible = False
            cmdContinue.Visible = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdContinue_Click(sender As Object, e As EventArgs) Handles cmdContinue.Click
        Try
            frmMedia.Play()
            cmdContinue.Visible = False
            cmdPause.Visible = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdGotoStart_Click(sender As Object, e As EventArgs) Handles cmdGotoStart.Click
        Try
            frmMedia.Position = 0
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdGotoEnd_Click(sender As Object, e As EventArgs) Handles cmdGotoEnd.Click
        Try
            frmMedia.Position = frmMedia.LengthOfMedia
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies screen pixels over the media window's client area, so anything covering the window is
    ''' captured too. The caller owns the returned Bitmap.
    ''' </summary>
    Private Function ScreenShot() As Bitmap
        Dim bmpShot As Bitmap

        'Create a new Bitmap object
        bmpShot = New Bitmap(frmMedia.ClientSize.Width, frmMedia.ClientSize.Height)

        Using MyGraphics As Graphics = Graphics.FromImage(bmpShot)

            'Take the screenshot from the upper left corner to the size of the form.
            MyGraphics.CopyFromScreen(frmMedia.PointToScreen(frmMedia.ClientRectangle.Location),
              Point.Empty,
              frmMedia.ClientRectangle.Size
            )

        End Using

        'return the image
        Return bmpShot
    End Function

    Private Sub cmdAddCustomMessage_Click(sender As Object, e As EventArgs) Handles cmdAddCustomMessage.Click
        ' Saving first means the custom message that gets added matches what is on screen. cmdSave
        ' leaves the flag set when the name is blank, and that stops the add here.
        If mblnMsgChanged Then
            Call cmdSave.PerformClick()
            If mblnMsgChanged Then Exit Sub ' Still not saved - stop
        End If

        ' An ID of 0 means the message has never been saved, so there is no record to add.
        If mintMsgID = 0 Then
            ' Nothing to save
            Exit Sub
        End If

        AddCustomMessage(lstOverheads.Items.Count, mintMsgID)

    End Sub

#Region "Custom messages and List Class removal"
    Private Sub RemoveItemFromList(pintIndex As Integer)
        ' After this removal the item that followed has moved into pintIndex, so a later
        ' RemoveAt(pintIndex) takes the item that came after. mlngSelected is still compared as an
        ' index from before the removal.
        lstOverheads.Items.RemoveAt(pintIndex)

        ' NOTE: This function is not used if a normal message item has not been added to the list

        ' If 'Black between items' is enabled, remove both the item to be removed and the '-1' either side of it (if it exists)
        If chkBlack.Checked Then
            If mblnDisplaying And (mlngSelected = pintIndex + 1 Or mlngSelected = pintIndex - 1) Then
                ' The list is displaying or paused, and this item is the current item, the one before, or after the current item.
                ' Only remove the current item (and the item if it is foolowed by black), and only if the list isn't showing black.
                If mlngSelected = pintIndex + 1 Then
                    ' This item is the one before, so remove the one after, and the one after that, and the one preceding the one removed
                    lstOverheads.Items.RemoveAt(pintIndex - 1)
                    ' mlngSelected will need decrementing (done outside)
                Else
                    ' This item is the one after, so remove the one before
                    lstOverheads.Items.RemoveAt(pintIndex)
                    ' mlngSelected doesn't need decrementing (done outside)
                End If
            Else
                ' The list is not displaying
                lstOverheads.Items.RemoveAt(pintIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Inserts the item, then keeps a black page on each side of it when 'Black between items' is
    ''' on. An index of -1 appends. Black items carry the value "-1" and are recognised by their
    ''' text matching mstrBlackPage.
    ''' </summary>
    Private Sub AddItemToList(pintIndex As Integer, pclsItem As clsListItem)
        ' Add the item
        If pintIndex = -1 Then
            lstOverheads.Items.Add(pclsItem)
            pintIndex = lstOverheads.Items.Count - 1
        Else
            lstOverheads.Items.Insert(pintIndex, pclsItem)
            If pintIndex > lstOverheads.Items.Count - 1 Then pintIndex = lstOverheads.Items.Count - 1
        End If

        ' Add black between items if this feature is enabled and the item is not a black page
        If chkBlack.Checked And pclsItem.DisplayText <> mstrBlackPage Then
            ' Add "Black page" items between recips and reset current position afterwards
            ' Put black before this new one if it is first, or if the item before is not black
            If pintIndex = 0 OrElse lstOverheads.Items(pintIndex - 1).ToString <> mstrBlackPage Then
                lstOverheads.Items.Insert(pintIndex, New clsListItem(mstrBlackPage, "-1"))
                ' Inserting the black page pushed the new item down one place, so the index
                ' follows it.
                pintIndex += 1
            End If

            ' Put black after this new one if it is last, or if the item after is not black
            If pintIndex = lstOverheads.Items.Count - 1 OrElse lstOverheads.Items(pintIndex + 1).ToString <> mstrBlackPage Then
                If pintIndex = lstOverheads.Items.Count - 1 Then
                    ' On the end
                    lstOverheads.Items.Add(New clsListItem(mstrBlackPage, "-1"))
                Else
                    ' Not on the end
                    lstOverheads.Items.Insert(pintIndex + 1, New clsListItem(mstrBlackPage, "-1"))
                End If
            End If
        End If
    End Sub


#End Region

#Region "Custom Messages"
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        ' Only a saved message that has been changed prompts. Yes saves, No discards the edits,
        ' and Cancel leaves everything untouched.
        If mintMsgID <> 0 And mblnMsgChanged Then
            ' First check if the message has changed and prompt to save
            Dim dg As DialogResult
            dg = MessageBox.Show("The current message has been changed. Do you want to save it first?", "Save changes", _
                                        MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If dg = Windows.Forms.DialogResult.Yes Then Call cmdSave.PerformClick()
            If dg = Windows.Forms.DialogResult.Cancel Then Exit Sub
        End If

        Call ClearMessage()
        Call EnableMessage()
        Call SetMessageToolbar()
        txtName.Text = GetNewCustomMessageName("CustMsg_")
        cmdSave.Enabled = True
        txtName.Focus()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Save the new message to the database and select in the list
        If txtName.Text = "" Then
            MessageBox.Show("You must provide a name for this custom message before it can be saved.", "Name missing", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Create a new custom message record
        Dim objMsg As New clsCustomMessage

        ' Set default colours
        objMsg.ColorContent = INIFile.OHD.Colours.Item("CustomMessage")
        objMsg.ColorSubtitle = INIFile.OHD.Colours.Item("CustomMessage.Subtitle")
        objMsg.ColorTitle = INIFile.OHD.Colours.Item("CustomMessage.Title")

        ' Load the old record if an existing message is being updated
        If mintMsgID <> 0 Then
            Call objMsg.LoadRecord(mintMsgID)
        End If

        ' Update the properties and save
        objMsg.Name = txtName.Text.Trim
        objMsg.Title = txtTitle.Text.Trim
        objMsg.SubTitle = txtSubTitle.Text.Trim
        objMsg.Content = txtMessage.Text
        objMsg.Animate = mcMessageOptions.Animate
        objMsg.AutoAdvance = mcMessageOptions.AutoAdvance
        objMsg.AutoAdvanceTime = mcMessageOptions.AutoAdvanceTime
        objMsg.Loop = mcMessageOptions.Loop

        ' Save
        objMsg.SaveRecord()

        ' Refresh the list and store the new ID
        mintMsgID = objMsg.MessageID
        Call UpdateMessageList()
        ' Cleared after the list refresh, because reselecting the item reloads the fields and
        ' their TextChanged handlers set the flag again.
        mblnMsgChanged = False
    End Sub

    Private Sub cmdRefreshCustomMessages_Click(sender As Object, e As EventArgs) Handles cmdRefreshCustomMessages.Click
        UpdateMessageList()
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Dim objDeleter As New clsCustomMessage

        ' Check that a message has been saved
        If mintMsgID = 0 Then
            MessageBox.Show("Message has not been saved. Nothing to delete", "Nothing to delete", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Delete
        If objDeleter.DeleteRecord(mintMsgID, False) Then
            ' Deletion was confirmed and successful
            ClearMessage()
            UpdateMessageList()
            DisableMessage()
            SetMessageToolbar()
        End If
    End Sub

    Private Sub lstItems_DoubleClick(sender As Object, e As EventArgs) Handles lstItems.DoubleClick
        ' Add the highlighted item to the end of the list
        cmdAddCustomMessage.PerformClick()
    End Sub

    Private Sub lstItems_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstItems.SelectedIndexChanged
        If lstItems.SelectedItem Is Nothing = False Then
            Call DisplayMessageDetails(CType(lstItems.SelectedItem, clsListItem).IntegerValue)
        End If
    End Sub

    ''' <summary>
    ''' Adding a custom message needs a non-blank name. Animation is turned off whenever a title or
    ''' subtitle is present.
    ''' </summary>
    Private Sub MessageChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged, txtTitle.TextChanged, txtSubTitle.TextChanged, txtMessage.TextChanged
        If CType(sender, Control).Name = "txtName" Then
            If txtName.Text.Trim <> "" Then
                cmdAddCustomMessage.Enabled = True
            Else
                cmdAddCustomMessage.Enabled = False
            End If
        End If
        If CType(sender, Control).Name = "txtTitle" Or CType(sender, Control).Name = "txtSubTitle" Then
            If txtTitle.Text & txtSubTitle.Text <> "" Then
                mcMessageOptions.AnimateEnabled = False
            Else
                mcMessageOptions.AnimateEnabled = True
            End If
        End If

        ' A message was changed
        mblnMsgChanged = True
    End Sub

    Private Sub mcMessageOptions_DataChanged() Handles mcMessageOptions.DataChanged
        ' A message was changed
        mblnMsgChanged = True
    End Sub

    Private Sub UpdateMessageList()
        PopulateList("select [Name], ID from CustomMessages order by [Name]", lstItems, "ID")

        ' Selects by ID when the message is saved, and otherwise by name. There is no early exit,
        ' so with duplicates the last match wins. Under Option Compare Text the name match ignores
        ' case.
        If mintMsgID <> 0 Then
            ' Find the item in the list
            For intItem = 0 To lstItems.Items.Count - 1
                If CType(lstItems.Items(intItem), clsListItem).IntegerValue = mintMsgID Then
                    lstItems.SelectedIndex = intItem
                End If
            Next
        Else
            ' Find the item by name
            If txtName.Text <> "" Then
                For intItem = 0 To lstItems.Items.Count - 1
                    If CType(lstItems.Items(intItem), clsListItem).DisplayText = txtName.Text Then
                        lstItems.SelectedIndex = intItem
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub SetMessageToolbar()
        ' Set toolbar buttons as appropriate for a new/existing message
        cmdNew.Enabled = True
        cmdSave.Enabled = False
        cmdDelete.Enabled = False
        cmdAddCustomMessage.Enabled = False

        ' New is always available. Save, Delete and Add stay disabled until a saved message is
        ' loaded.
        If mintMsgID <> 0 Then
            ' Message selected
            cmdSave.Enabled = True
            cmdDelete.Enabled = True
            cmdAddCustomMessage.Enabled = True
        End If
    End Sub

    Private Sub ClearMessage()
        ' Clear the message fields
        txtName.Text = ""
        txtTitle.Text = ""
        txtSubTitle.Text = ""
        txtMessage.Text = ""
        mcMessageOptions.Animate = False
        mcMessageOptions.AutoAdvance = False
        mcMessageOptions.AutoAdvanceTime = 10
        mcMessageOptions.Loop = False
        mintMsgID = 0
        ' Clearing the text boxes fires MessageChanged, so the flag is reset last.
        mblnMsgChanged = False
    End Sub

    Private Sub DisplayMessageDetails(pintMsgID As Integer)
        ' Display the details for this item
        Dim objMsg As New clsCustomMessage

        ' Enable the fields first, so that they can be updated
        Call EnableMessage()

        Call objMsg.LoadRecord(pintMsgID)
        mintMsgID = pintMsgID
        txtName.Text = objMsg.Name
        txtTitle.Text = objMsg.Title
        txtSubTitle.Text = objMsg.SubTitle
        txtMessage.Text = objMsg.Content
        mcMessageOptions.Animate = objMsg.Animate
        mcMessageOptions.Loop = objMsg.Loop
        mcMessageOptions.AutoAdvance = objMsg.AutoAdvance
        mcMessageOptions.AutoAdvanceTime = objMsg.AutoAdvanceTime
        ' Loading the fields fires MessageChanged, so the flag is reset only after all of them are
        ' set.
        mblnMsgChanged = False

        ' Set toolbar buttons
        Call SetMessageToolbar()
    End Sub

    Private Sub EnableMessage()
        ' Enable all fields
        txtName.Enabled = True
        txtTitle.Enabled = True
        txtSubTitle.Enabled = True
        txtMessage.Enabled = True
        cmdMessageOptions.Enabled = True
    End Sub

    Private Sub DisableMessage()
        ' Disable all fields
        txtName.Enabled = False
        txtTitle.Enabled = False
        txtSubTitle.Enabled = False
        txtMessage.Enabled = False
        cmdMessageOptions.Enabled = False
    End Sub
#End Region

#Region "Media functions"
    Private Sub cmdStretch_Click(sender As Object, e As EventArgs) Handles cmdStretch.Click
        If frmMedia IsNot Nothing Then
            frmMedia.StretchToFit = True
            cmdStretch.Visible = False
            cmdUnstretch.Visible = True
        End If
    End Sub

    Private Sub cmdUnstretch_Click(sender As Object, e As EventArgs) Handles cmdUnstretch.Click
        If frmMedia IsNot Nothing Then
            frmMedia.StretchToFit = False
            cmdStretch.Visible = True
            cmdUnstretch.Visible = False
        End If
    End Sub

    Private Sub cmdMute_Click(sender As Object, e As EventArgs) Handles cmdMute.Click
        If frmMedia IsNot Nothing Then
            Dim startValue As Boolean = frmMedia.Mute
            If Not startValue Then
                ' Mute the media window
                frmMedia.Mute = True
            Else
                ' Un-mute the media window
                frmMedia.Mute = False
            End If
            ' The mute state is read back, and the button only changes when the media window
            ' actually switched.
            Dim endValue As Boolean = frmMedia.Mute
            If endValue <> startValue Then
                ' The Mute value has changed - in case the user has changed the mute value in VLC
                If endValue Then
                    ' Mute - show which state will happen
                    cmdMute.Image = imlIcons.Images("AudioMute")
                    cmdMute.FlatStyle = FlatStyle.Flat
                Else
                    cmdMute.Image = imlIcons.Images("Audio")
                    cmdMute.FlatStyle = FlatStyle.Standard
                    ' Update the volume in case it has changed
                    frmMedia.Volume = gtbVolume.Value
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Automatic position updates are paused while dragging, so the timer cannot pull the thumb
    ''' back under the mouse.
    ''' </summary>
    Private Sub gtbPosition_MouseDown(sender As Object, e As MouseEventArgs) Handles gtbPosition.MouseDown
        ' Stop the automated updating of the position control
        If frmMedia IsNot Nothing Then
            frmMedia.PositionUpdater = False
        End If
    End Sub

    Private Sub gtbPosition_MouseUp(sender As Object, e As MouseEventArgs) Handles gtbPosition.MouseUp
        ' Restart the automated updating of the position control
        If frmMedia IsNot Nothing Then
            frmMedia.PositionUpdater = True
        End If
    End Sub

    Private Sub gtbPosition_ValueChanged(sender As Object, e As EventArgs) Handles gtbPosition.ValueChanged
        ' Change the media position from a gradient slider. The update timer will continue the updates
        If frmMedia IsNot Nothing Then
            ' While mblnNoMediaChange is set the slider moves without seeking the media.
            If Not mblnNoMediaChange Then
                frmMedia.Position = gtbPosition.Value
                UpdateMediaLabels()
            End If
        End If
    End Sub

    Private Sub gtbVolume_ValueChanged(sender As Object, e As EventArgs) Handles gtbVolume.ValueChanged
        ' Change the media volume from a gradient slider
        Try
            ' And evaluates both sides, so with no media window the Mute read throws and the Catch
            ' absorbs it. The volume is only applied and stored while the media is not muted.
            If frmMedia IsNot Nothing And Not frmMedia.Mute Then
                frmMedia.Volume = gtbVolume.Value
                ' Store a new volume level
                INIFile.OHD.MediaVolume = frmMedia.Volume
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

    Private Sub txtBibleReference_KeyUp(sender As Object, e As KeyEventArgs) Handles txtBibleReference.KeyUp
        If e.KeyCode = Keys.Enter Then
            cmdBibleReference.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub frmOverheadDisplay_FontChanged(sender As Object, e As EventArgs) Handles Me.FontChanged
        mnuBackgrounds.Font = Font
        mnuMediaPopup.Font = Font
        ' Value box widths by font size: below 9 gets 22, 9 up to 10 gets 27, 10 up to 11 gets 33,
        ' and 11 or more gets 38.
        If Font.Size < 9 Then
            ' Small text
            gtbVolume.ValueBoxSize = New Size(22, 20)
        End If
        If Font.Size >= 9 And Font.Size < 10 Then
            ' Default text
            gtbVolume.ValueBoxSize = New Size(27, 20)
        End If
        If Font.Size >= 10 And Font.Size < 11 Then
            gtbVolume.ValueBoxSize = New Size(33, 20)
        End If
        If Font.Size >= 11 Then
            gtbVolume.ValueBoxSize = New Size(38, 20)
        End If

        Call AdjustLyricDisplay()
    End Sub

#Region "Timed preview (and image link underline) mouse-events"
    Private Sub lnkGlobalImage_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkGlobalImage.LinkClicked
        ' Select a new global background image
        Using frmImage As New frmThumbnailViewer
            If frmImage.ShowDialog = Windows.Forms.DialogResult.OK Then
                INIFile.OHD.Backgrounds.Item("Default").ImageFile = frmImage.Filename

                ' Update the preview if the selected one is already global
                If lstOverheads.SelectedIndex <> -1 Then DisplayPreview(CType(lstOverheads.Items(lstOverheads.SelectedIndex), clsListItem).IntegerValue, True)
            End If
        End Using
    End Sub

    Private Sub lnkGlobalImage_MouseHover(sender As Object, e As EventArgs) Handles lnkGlobalImage.MouseHover
        ' Display the image on hover
        If INIFile.OHD.Backgrounds.Item("Default").ImageFile <> "" Then
            ' The hover image is created once per hover and removed on MouseLeave. Its position is
            ' worked out in form coordinates from the containing panels.
            If mcImage Is Nothing Then
                mcImage = New ImageControl(Path.Combine(INIFile.ImagePath, INIFile.OHD.Backgrounds.Item("Default").ImageFile))
                Me.Controls.Add(mcImage)
            End If
            ' Locate in the correct place on the form
            Dim ptNew As New Point
            ptNew.X = Panel2.Left + lnkGlobalImage.Left + lnkGlobalImage.Width + 2
            ptNew.Y = Panel2.Top + pnlPreview.Top + lnkGlobalImage.Top + Splitter3.Height
            mcImage.ShowLabels = False
            mcImage.Image = ThumbnailBitmap(Path.Combine(INIFile.ImagePath, INIFile.OHD.Backgrounds.Item("Default").ImageFile))
            mcImage.Height = 103
            mcImage.Width = 100
            mcImage.Location = ptNew
            mcImage.BorderStyle = BorderStyle.FixedSingle
            mcImage.Visible = True
            mcImage.BringToFront()
        End If
    End Sub

    Private Sub lnkGlobalImage_MouseLeave(sender As Object, e As EventArgs) Handles lnkGlobalImage.MouseLeave
        ' Clear image
        If mcImage IsNot Nothing Then
            mcImage.Visible = False
            Me.Controls.Remove(mcImage)
            mcImage = Nothing
        End If
    End Sub

    Private Sub tmrShowMediaControls_Tick(sender As Object, e As EventArgs) Handles tmrShowMediaControls.Tick
        ' Timer elapsed - show the controls
        Me.tmrShowMediaControls.Enabled = False
        Me.ShowMediaControls()
    End Sub

    Private Sub cmdShowMediaThumbnail_Click(sender As Object, e As EventArgs) Handles cmdShowMediaThumbnail.Click
        ' Toggle media thumbnail setting
        INIFile.MediaThumbnail = Not INIFile.MediaThumbnail
        CType(sender, ToolStripButton).Checked = INIFile.MediaThumbnail
        If CType(sender, ToolStripButton).Checked Then
            ' On
            CType(sender, ToolStripButton).Text = "Snapshot on"
        Else
            ' Off
            CType(sender, ToolStripButton).Text = "Snapshot off"
        End If
    End Sub

#End Region

#Region "Foldback Display"
    ''' <summary>
    ''' Requires frmMedia to be set. CInt rounds, so 0.4 s left shows "--:--:--" but 0.6 s left
    ''' shows "00:00:00". A negative remainder, with the position past the length, also shows
    ''' dashes.
    ''' </summary>
    Private Sub UpdateFoldbackDisplayTimeRemaining(pos As Double)
        ' Update foldback display of time rmeaining
        Dim strTime As String = "--:--:--"
        Dim dblTimeRemaining As Double = frmMedia.LengthOfMedia - pos
        If CInt(dblTimeRemaining) > 0 Then
            ' The time is added to the zero date and formatted, e.g. 200.0 - 75.5 = 124.5 s gives
            ' "00:02:04". Because HH is the hour of the day, a remainder of 24 hours or more wraps
            ' round.
            Dim dtRemaining As Date = (New Date).AddSeconds(dblTimeRemaining)
            strTime = dtRemaining.ToString("HH:mm:ss")
        End If

        ' Update the display(s)
        For intDisplay = 0 To maDisplay.Count - 1
            If maDisplay.Item(intDisplay).DisplayType = DisplayTypes.Foldback Then
                maDisplay.Item(intDisplay).TimeRemaining = strTime
            End If
        Next
    End Sub

    Private Sub UpdateFoldbackDisplayNextItem(pstrItem As String)
        For intDisplay As Integer = 0 To maDisplay.Count - 1
            If maDisplay.Item(intDisplay).DisplayType = DisplayTypes.Foldback Then
                maDisplay.Item(intDisplay).NextItem = pstrItem
            End If
        Next
    End Sub

#End Region

End Class
