''' <summary>
''' Drives the meeting editing pane of an MDI child window: it shows a selected meeting's fields,
''' items and team, writes them back through clsMeeting, and keeps the toolbar in step. Selecting a
''' meeting in the parent's list leads to DisplayMeetingDetails, which fills this form's controls
''' and the parent's item and team lists. Saving runs the reverse path in UpdateMeetingDetails,
''' which rebuilds the meeting's items and team from those same lists. The field mintMeetingID is
''' the shared state most handlers test, with zero meaning no stored meeting, while MeetingControls
''' tracks unsaved edits across this form and the parent's panels. Copy and paste work through a
''' detached clsMeeting snapshot kept in mcMeetingCopy.
''' </summary>
Public Class frmMeeting

#Region "Parent window"
    ''' <summary>
    ''' Casts the MDI parent on each access; the pane reaches the parent's meeting list, item and
    ''' team lists and shared toolbar buttons through it.
    ''' </summary>
    Private ReadOnly Property MyParent() As frmMDIMain
        Get
            Return CType(Me.MdiParent, frmMDIMain)
        End Get
    End Property
#End Region

#Region "Public properties"
    ''' <summary>
    ''' Identifier of the meeting being shown; zero means no stored meeting, whether from no
    ''' selection, a failed load, a deletion or a new unsaved meeting.
    ''' </summary>
    Private mintMeetingID As Integer
    Public Property MeetingID() As Integer
        Get
            Return mintMeetingID
        End Get
        Set(ByVal pintID As Integer)
            mintMeetingID = pintID
        End Set
    End Property
#End Region

#Region "Toolbar and save status control"
    ''' <summary>
    ''' Groups this form's panel with the parent's two split-container panels so that clearing,
    ''' enabling and the unsaved-changes flag cover all of them together; it is built once, in Load
    ''' or InitDefaults.
    ''' </summary>
    Public WithEvents MeetingControls As ControlsCollection
    ''' <summary>
    ''' Only switches buttons on, apart from clearing the bookmark check, so any disabling has to
    ''' happen before the call. Buttons that act on a stored record need a non-zero ID. Copy also
    ''' works for an unsaved meeting with pending edits, and paste only once a snapshot exists.
    ''' </summary>
    Public Sub SetMeetingToolbar()
        cmdMeetingNew.Enabled = True
        cmdMeetingBookmark.Checked = False
        If mintMeetingID <> 0 Then
            cmdMeetingSave.Enabled = True
            cmdMeetingDelete.Enabled = True
            cmdMeetingEmail.Enabled = True
            cmdMeetingPrint.Enabled = True
            cmdMeetingDisplay.Enabled = True
            cmdMeetingSpellCheck.Enabled = True
            MyParent.cmdEnhanced.Enabled = True
            MyParent.cmdMeetingItemsSave.Enabled = True
            MyParent.cmdMeetingTeamSave.Enabled = True
            MyParent.cmdTemplate.Enabled = True
            cmdMeetingGrouping.Enabled = True
            cmdMeetingAttach.Enabled = True
            cmdMeetingBookmark.Enabled = True
            ' The check was cleared at the top, so a meeting that is not in the bookmark list
            ' shows unchecked and a marked one shows checked.
            If gcBookmarks.IsMeetingMarked(mintMeetingID) Then
                cmdMeetingBookmark.Checked = True
            End If
        End If
        If MeetingControls.SaveRequired Or mintMeetingID <> 0 Then
            cmdMeetingCopy.Enabled = True
        End If
        If mcMeetingCopy IsNot Nothing Then cmdMeetingPaste.Enabled = True
        ' Also refreshes the song and contact panes' toolbars through the parent's shared form
        ' instances.
        frmMDIMain.SongForm.SetSongToolbar()
        frmMDIMain.ContactForm.SetContactToolbar()
    End Sub
#End Region

#Region "Meeting title gradient drawn"
    ''' <summary>
    ''' Owner-draws the title label: a horizontal gradient from the label's back colour at x=0 to
    ''' black at its right edge, then the label text left-aligned and vertically centred over the
    ''' label's rectangle.
    ''' </summary>
    Private Sub TitleGradient(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles lblMeetingTitle.Paint

        Dim lblSender As Label = CType(sender, Label)

        Dim objBrush As System.Drawing.Drawing2D.LinearGradientBrush = Nothing

        ' The start and end points span the label width, so on a 200-pixel label the colour
        ' reaches pure black at x=200.
        objBrush = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(lblSender.Width, 0), lblSender.BackColor, Color.Black)

        ' painting
        e.Graphics.FillRectangle(objBrush, Me.ClientRectangle)
        objBrush.Dispose()

        ' drawing text
        Dim sf As New StringFormat

        ' text alignment
        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Center

        ' display text
        Using objTextBrush As New SolidBrush(lblSender.ForeColor)
            ' The text is drawn with the label's own font and fore colour inside a rectangle the
            ' size of the label.
            e.Graphics.DrawString(lblSender.Text, lblSender.Font, objTextBrush, New RectangleF(0, 0, lblSender.Width, lblSender.Height), sf)
        End Using
        sf.Dispose()
    End Sub
#End Region

#Region "Pane initialisation"
    ''' <summary>
    ''' Applies the shared date format and builds MeetingControls only if it does not yet exist;
    ''' InitDefaults holds the same guard, so whichever runs first builds it and the other reuses
    ''' it.
    ''' </summary>
    Private Sub frmMeeting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtpMeetingDate.CustomFormat = gsDateFormat
        If MeetingControls Is Nothing Then
            MeetingControls = New ControlsCollection(Me.pnlMeeting, False)
            MeetingControls.ManualAddition(MyParent.SplitContainer3.Panel1, False)
            ' The second panel is added with a different flag and a pipe-separated list of
            ' item-editing control names, passed through to ControlsCollection.
            MeetingControls.ManualAddition(MyParent.SplitContainer3.Panel2, True, "txtItem|cboItemType|txtItemEdit|txtItemNotes")
        End If
    End Sub

    ''' <summary>
    ''' Loads the meeting selected in the parent's list into this form and into the parent's item
    ''' and team lists. With no list selection it only clears the controls and the unsaved flag. If
    ''' the record fails to load, the pane is reset to an empty, disabled state with ID zero.
    ''' </summary>
    Public Sub DisplayMeetingDetails()
        Dim objMeeting As New clsMeeting()
        Dim intIndex As Integer
        Dim objMeetingItem As clsMeetingItem
        Dim objTeamMember As clsTeamMember
        Dim strMeeting As String
        Dim strTypeKey As String
        Dim objSong As New clsSong
        Dim objMessage As clsCustomMessage
        Dim strStartup As String = ""

        MeetingControls.ClearControls()
        ErrorProvider1.Clear()
        MeetingControls.SaveRequired = False
        If MyParent.ctlMeetingControl.List.SelectedIndex <> -1 Then
            ' The selected list item's integer value is the meeting ID to load.
            If objMeeting.LoadRecord(CType(MyParent.ctlMeetingControl.List.SelectedItem, clsListItem).IntegerValue) Then
                ' Load form control values
                txtMeeting.Text = objMeeting.Description
                dtpMeetingDate.Value = objMeeting.MeetingDate
                txtOther.Text = objMeeting.Notes
                txtTheme.Text = objMeeting.Theme
                txtBibleReference.Text = objMeeting.BibleReference
                MyParent.cmdEnhanced.Checked = objMeeting.EnhancedMeeting
                MyParent.PopulateItemGroupingMenu(objMeeting.Grouping, cmdMeetingGrouping)

                ' Adjust control
                MyParent.AdjustMeetingItemList()

                ' Select correct meeting type
                For intIndex = 0 To cboMeetingType.Items.Count - 1
                    ' Matches the combo entry by type ID rather than by text; if no entry matches,
                    ' no index is set here.
                    If CType(cboMeetingType.Items(intIndex), clsListItem).IntegerValue = objMeeting.MeetingTypeID Then
                        cboMeetingType.SelectedIndex = intIndex
                        Exit For
                    End If
                Next

                ' Load meeting items and team
                MyParent.lstMeetingItems.Items.Clear()
                MyParent.lstMeetingTeam.Items.Clear()
                ' Each stored item becomes a clsListItemEnhanced whose Value holds the item type
                ' ID; the type name returned by GetItemType decides how the display text is built
                ' and whether the row is shown at all.
                For Each objMeetingItem In objMeeting.MeetingItems
                    Dim objTempItem As New clsListItemEnhanced
                    objTempItem.Enhanced = objMeeting.EnhancedMeeting
                    objTempItem.Time = objMeetingItem.Time
                    objTempItem.Notes = objMeetingItem.Notes
                    strTypeKey = GetItemType(objMeetingItem.TypeID)
                    Select Case strTypeKey
                        Case "Song"
                            ' A song row is added only when its song record still loads; its Value
                            ' is forced to "1", which is what cmdMeetingDisplay later tests for to
                            ' find songs.
                            If objSong.LoadRecord(objMeetingItem.SongID) Then
                                strMeeting = "Song: " & objSong.Title
                                objTempItem.ID = objMeetingItem.SongID
                                objTempItem.DisplayText = strMeeting
                                objTempItem.Value = "1" 'This is to ensure that Image Index is 1 whenver you display custom type icons
                                MyParent.lstMeetingItems.Items.Add(objTempItem)
                            End If
                        ' The stored media path is split into file name and folder for the row;
                        ' UpdateMeetingDetails joins them again with Path.Combine when saving.
                        ' Rows without a media file are dropped.
                        Case "PowerPoint", "Media"
                            strMeeting = objMeetingItem.Description
                            objTempItem.DisplayText = strMeeting
                            objTempItem.File = IO.Path.GetFileName(objMeetingItem.MediaFile)
                            objTempItem.Path = IO.Path.GetDirectoryName(objMeetingItem.MediaFile)
                            objTempItem.StartPoint = objMeetingItem.MediaStart
                            objTempItem.EndPoint = objMeetingItem.MediaEnd
                            objTempItem.Value = objMeetingItem.TypeID.ToString
                            If objMeetingItem.MediaFile <> "" Then
                                MyParent.lstMeetingItems.Items.Add(objTempItem)
                            End If
                        Case "Custom Message"
                            objMessage = New clsCustomMessage
                            ' Custom messages reuse the SongID field as the message record ID.
                            If objMessage.LoadRecord(objMeetingItem.SongID) Then
                                strMeeting = "Custom Message: " & objMessage.Name
                                objTempItem.ID = objMeetingItem.SongID
                                objTempItem.DisplayText = strMeeting
                                objTempItem.Value = objMeetingItem.TypeID.ToString
                                MyParent.lstMeetingItems.Items.Add(objTempItem)
                            End If
                            objMessage = Nothing
                        Case Else
                            ' For other types the type name becomes a prefix unless it begins with
                            ' "(" or already appears in the description. Example: a type "Prayer"
                            ' with description "Opening" shows "PrayerOpening", while description
                            ' "Prayer time" stays "Prayer time". Rows with an empty description
                            ' are dropped.
                            strStartup = GetItemType(objMeetingItem.TypeID)
                            If strStartup.StartsWith("(") Then strStartup = ""
                            If objMeetingItem.Description.Contains(strStartup) Then strStartup = ""
                            strMeeting = strStartup & objMeetingItem.Description
                            objTempItem.DisplayText = strMeeting
                            objTempItem.Value = objMeetingItem.TypeID.ToString
                            If objMeetingItem.Description <> "" Then
                                MyParent.lstMeetingItems.Items.Add(objTempItem)
                            End If
                    End Select
                Next
                MyParent.lstMeetingTeam.Items.Clear()
                ' Team rows carry "Role<tab>Name" as text and the contact ID as value;
                ' UpdateMeetingDetails splits that text on the tab. Members with no contact name
                ' are skipped.
                If objMeeting.MeetingTeam.Count <> 0 Then
                    For Each objTeamMember In objMeeting.MeetingTeam
                        If objTeamMember.ContactName <> "" Then
                            strStartup = objTeamMember.Role & vbTab & objTeamMember.ContactName
                            MyParent.lstMeetingTeam.Items.Add(New clsListItem(strStartup, objTeamMember.ContactID.ToString))
                        End If
                    Next
                End If

                ' The ID must be set before the attachment menu is built, because that method
                ' loads the files by mintMeetingID.
                mintMeetingID = objMeeting.MeetingID
                PopulateMeetingFileAttachmentsMenu()
                Cursor.Current = Cursors.Default

                ' Display the meeting title in the report panel
                MyParent.lblMeetingTitle1.Tag = MyParent.ctlMeetingControl.List.SelectedItem.ToString.Replace(vbTab, " ")
                MyParent.lblMeetingTitle2.Tag = MyParent.ctlMeetingControl.List.SelectedItem.ToString.Replace(vbTab, " ")
                MyParent.AdjustMeetingLabels()

                ' SaveRequired is cleared again after every control is filled, so that filling
                ' them leaves the meeting marked as unchanged.
                MeetingControls.EnableControls()
                MeetingControls.SaveRequired = False
                ' IIf returns Object, hence the ToString; the description is appended after a
                ' comma only when it is not empty.
                MeetingControls.SaveWarningMessage = "Meeting: " & dtpMeetingDate.Value.ToString(gsDateFormat) & "  " & cboMeetingType.Text & IIf(txtMeeting.Text = "", "", ", " & txtMeeting.Text).ToString()

                'Set the state of the meeting list toolbar
                SetMeetingToolbar()

                ' Calculate the total time
                MyParent.CalculateTotalTime()
            Else
                ' Load failure: leave the pane empty and disabled, with no meeting ID.
                mintMeetingID = 0
                MyParent.lblMeetingTitle1.Text = ""
                MyParent.lblMeetingTitle2.Text = ""
                MeetingControls.DisableControls()
                MeetingControls.SaveRequired = False
                SetMeetingToolbar()
                MyParent.CalculateTotalTime()
            End If
            objMeeting = Nothing
            objSong = Nothing
            ' Keeps the reference button off when no Bible reference is loaded; the TextChanged
            ' handler turns it on again once text appears.
            If txtBibleReference.Text = "" Then
                cmdMeetingReference.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the form and the parent's lists into a clsMeeting and saves it. An existing meeting
    ''' is loaded first, so fields not set here keep their stored values; items and team are then
    ''' rebuilt entirely from the lists. pblnSkip goes to the list refresh and also skips the title
    ''' update. A meeting type must be selected, which cmdMeetingSave checks.
    ''' </summary>
    Public Sub UpdateMeetingDetails(ByVal pblnSkip As Boolean)
        Dim intIndex As Integer
        Dim strName As String
        Dim strRole As String
        Dim intContactID As Integer
        Dim intRoleID As Integer

        Dim objMeeting As New clsMeeting
        If mintMeetingID <> 0 Then
            objMeeting.LoadRecord(mintMeetingID)
        Else
            ' For a new meeting, an empty team is seeded from rosters for the chosen date and
            ' type, the enhanced flag follows the INI default, and an empty item list is filled
            ' from the type's template; lists already holding rows are left alone.
            If MyParent.lstMeetingTeam.Items.Count = 0 Then
                ' Formatting to yyyy-MM-dd and converting back drops the time of day, so 10:30 on
                ' a given day becomes midnight of that day before the roster comparison.
                AddRosterTeamMembers(Convert.ToDateTime(dtpMeetingDate.Value.ToString("yyyy-MM-dd")), CType(cboMeetingType.SelectedItem, clsListItem).IntegerValue)
            End If
            If INIFile.EnhancedMeetings Then MyParent.cmdEnhanced.Checked = True
            If MyParent.lstMeetingItems.Items.Count = 0 Then AddTemplateItems()
        End If

        ' Set property values
        objMeeting.Description = txtMeeting.Text
        objMeeting.MeetingTypeID = CType(cboMeetingType.SelectedItem, clsListItem).IntegerValue
        objMeeting.MeetingDate = dtpMeetingDate.Value
        objMeeting.Theme = txtTheme.Text
        objMeeting.BibleReference = txtBibleReference.Text
        objMeeting.Notes = txtOther.Text
        objMeeting.EnhancedMeeting = MyParent.cmdEnhanced.Checked

        ' Update meeting items
        objMeeting.MeetingItems.Clear()
        ' Only song and custom message rows keep their record ID; every other type is saved with
        ' 0. The media path and start and end points are passed for every row.
        For intIndex = 0 To MyParent.lstMeetingItems.Items.Count - 1
            Dim objItem As clsListItemEnhanced
            objItem = CType(MyParent.lstMeetingItems.Items(intIndex), clsListItemEnhanced)
            Select Case GetItemType(objItem.IntegerValue)
                Case "Song", "Custom Message"
                    objMeeting.AddItem(objItem.DisplayText, objItem.ID, objItem.IntegerValue, objItem.Time, objItem.Notes, IO.Path.Combine(objItem.Path, objItem.File), objItem.StartPoint, objItem.EndPoint)
                Case Else
                    objMeeting.AddItem(objItem.DisplayText, 0, objItem.IntegerValue, objItem.Time, objItem.Notes, IO.Path.Combine(objItem.Path, objItem.File), objItem.StartPoint, objItem.EndPoint)
            End Select
        Next

        ' Update meeting team
        objMeeting.MeetingTeam.Clear()
        For intIndex = 0 To MyParent.lstMeetingTeam.Items.Count - 1
            ' Each team row's text is split on the tab into role and name, and the role's type ID
            ' is looked up from the role text.
            strRole = MyParent.lstMeetingTeam.Items(intIndex).ToString.Split(vbTab)(0)
            strName = MyParent.lstMeetingTeam.Items(intIndex).ToString.Split(vbTab)(1)
            intContactID = CType(MyParent.lstMeetingTeam.Items(intIndex), clsListItem).IntegerValue
            intRoleID = LookForRoleType(strRole)
            objMeeting.AddTeamMember(strName, intContactID, strRole, intRoleID)
        Next

        ' Save details
        If Not objMeeting.SaveRecord() Then Exit Sub
        mintMeetingID = objMeeting.MeetingID
        objMeeting = Nothing
        ' The flag is cleared only after a successful save; the list is then refreshed with the
        ' saved meeting's ID.
        MeetingControls.SaveRequired = False

        ' Update meeting list 
        MyParent.ctlMeetingControl.List.RefreshList(mintMeetingID.ToString, pblnSkip)

        ' Adjust labels
        If Not pblnSkip Then
            ' Titles come from the list's selected item, with tabs replaced by spaces.
            MyParent.lblMeetingTitle1.Text = MyParent.ctlMeetingControl.List.SelectedItem.ToString.Replace(vbTab, " ")
            MyParent.lblMeetingTitle2.Text = MyParent.ctlMeetingControl.List.SelectedItem.ToString.Replace(vbTab, " ")
            MyParent.AdjustMeetingLabels()
        End If
    End Sub

    ''' <summary>
    ''' Resets the pane to an empty, disabled state with no meeting, leaving the New button usable;
    ''' builds MeetingControls first if Load has not yet done so.
    ''' </summary>
    Public Sub InitDefaults()
        ' Reset controls collection for this form
        If MeetingControls Is Nothing Then
            MeetingControls = New ControlsCollection(Me.pnlMeeting, False)
            MeetingControls.ManualAddition(MyParent.SplitContainer3.Panel1, False)
            MeetingControls.ManualAddition(MyParent.SplitContainer3.Panel2, True, "txtItem|cboItemType|txtItemEdit|txtItemNotes")
        End If
        MeetingControls.ClearControls()
        MeetingControls.DisableControls()
        MeetingControls.SaveRequired = False

        mintMeetingID = 0
        cmdMeetingNew.Enabled = True
    End Sub

    Public Sub PopulateDataLists()
        ' Refills the meeting types without keeping the current choice.
        PopulateDataLists(False)
    End Sub

    ''' <summary>
    ''' Reloads the meeting-type combo from the MeetingTypes table, sorted case-insensitively by
    ''' description. With pblnKeepItem the chosen type ID and the unsaved flag are captured first
    ''' and restored after. Example: with type 7 selected and unsaved edits, the refilled combo
    ''' reselects ID 7 and SaveRequired stays True.
    ''' </summary>
    Public Sub PopulateDataLists(ByVal pblnKeepItem As Boolean)
        Dim intMeetingTypeID As Integer
        Dim blnNeedToSave As Boolean
        Dim intIndex As Integer

        If pblnKeepItem Then
            If cboMeetingType.SelectedItem IsNot Nothing Then
                intMeetingTypeID = CType(cboMeetingType.SelectedItem, clsListItem).IntegerValue
            End If
            blnNeedToSave = MeetingControls.SaveRequired
        End If

        PopulateList("select Description, ID from MeetingTypes order by lower(Description)", cboMeetingType, "ID")

        If pblnKeepItem Then
            ' Zero means nothing was selected. The loop has no exit, so if two entries shared an
            ' ID the last one would be selected.
            If intMeetingTypeID <> 0 Then
                For intIndex = 0 To cboMeetingType.Items.Count - 1
                    If CType(cboMeetingType.Items(intIndex), clsListItem).IntegerValue = intMeetingTypeID Then
                        cboMeetingType.SelectedIndex = intIndex
                    End If
                Next
            End If
            MeetingControls.SaveRequired = blnNeedToSave
        End If
    End Sub
#End Region

#Region "Certain controls double-clicked/clicked"
    ''' <summary>
    ''' Double-clicking the reference box or clicking its label opens the picker, but only while the
    ''' box is enabled; the box text is replaced only when the dialog returns OK.
    ''' </summary>
    Private Sub txtBibleReference_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBibleReference.DoubleClick, lblInfo33.Click
        If txtBibleReference.Enabled Then
            ' Create a form to edit
            Using frmSelectBibleReference As New frmSelectBibleReference
                frmSelectBibleReference.BibleReference = txtBibleReference.Text
                If frmSelectBibleReference.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Set the new value
                    txtBibleReference.Text = frmSelectBibleReference.BibleReference
                End If
            End Using
        End If
    End Sub
#End Region

#Region "Bible reference added/removed"
    ''' <summary>
    ''' Keeps the reference viewer button available exactly when there is reference text.
    ''' </summary>
    Private Sub txtBibleReference_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBibleReference.TextChanged
        If txtBibleReference.Text = "" Then
            cmdMeetingReference.Enabled = False
        Else
            cmdMeetingReference.Enabled = True
        End If
    End Sub
#End Region

#Region "Toolstrip button clicks"
    ''' <summary>
    ''' Starts a blank meeting. Pending edits to a stored meeting are offered for saving first;
    ''' pending edits to an unsaved new meeting are discarded without a prompt.
    ''' </summary>
    Private Sub cmdMeetingNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMeetingNew.Click
        If MeetingControls.SaveRequired And mintMeetingID <> 0 Then
            If MeetingControls.ConfirmSave Then
                UpdateMeetingDetails(False)
            End If
        End If

        ' Stops item from being selected in list and autosaved
        MyParent.ctlMeetingControl.List.SelectedIndex = -1

        'clear controls and disable then enable. Means user can just type without clicking new first
        MeetingControls.ClearControls()
        MeetingControls.DisableControls()
        MeetingControls.EnableControls()

        ErrorProvider1.Clear()
        MeetingControls.SaveRequired = False
        ' The text used in later save prompts names this as an unsaved meeting.
        MeetingControls.SaveWarningMessage = "(unsaved meeting)"
        mintMeetingID = 0

        'set labels for printing
        MyParent.lblMeetingTitle1.Text = ""
        MyParent.lblMeetingTitle2.Text = ""

        'Set the meeting toolbar state
        SetMeetingToolbar()

        'Nb. the lists will be cleared in order of service clear
        MyParent.cmdEnhanced.Checked = False
        ' Save is enabled explicitly because SetMeetingToolbar only enables it for a non-zero ID.
        cmdMeetingSave.Enabled = True


        ' Defaults the date to the next Sunday, or today if today is Sunday, keeping the current
        ' time of day. Weekday counted from Sunday returns 1 for Sunday, the same value as
        ' FirstDayOfWeek.Sunday; from a Wednesday (4) the loop adds four days.
        Dim dteNow As Date = Now
        While Weekday(dteNow, FirstDayOfWeek.Sunday) <> Convert.ToInt32(FirstDayOfWeek.Sunday)
            dteNow = DateAdd(DateInterval.Day, 1, dteNow)
        End While
        dtpMeetingDate.Value = dteNow

        ' Focus goes to the type combo, since a type is required before saving.
        cboMeetingType.Focus()
    End Sub

    ''' <summary>
    ''' A meeting type is required because UpdateMeetingDetails casts the selected type item;
    ''' without one an error icon is shown beside the combo and nothing is saved.
    ''' </summary>
    Private Sub cmdMeetingSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMeetingSave.Click
        ErrorProvider1.Clear()
        If cboMeetingType.Text = "" Then
            ErrorProvider1.SetError(cboMeetingType, "You must select a meeting type before the meeting can be saved.")
            ErrorProvider1.SetIconAlignment(cboMeetingType, ErrorIconAlignment.MiddleLeft)
        Else
            UpdateMeetingDetails(False)
            ' Update meeting list toolbar state
            SetMeetingToolbar()
            MyParent.ctlMeetingControl.List.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the stored meeting, refreshes the list without a target ID and clears the pane; if
    ''' the refreshed list still has a selection, that meeting is displayed instead.
    ''' </summary>
    Private Sub cmdMeetingDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMeetingDelete.Click
        Dim objMeeting As clsMeeting

        If mintMeetingID <> 0 Then
            objMeeting = New clsMeeting
            If objMeeting.DeleteRecord(mintMeetingID, False) Then
                mintMeetingID = 0
                MyParent.ctlMeetingControl.List.RefreshList("", False)
                MeetingControls.ClearControls()
                MeetingControls.DisableControls()
                If MyParent.ctlMeetingControl.List.SelectedIndex >= 0 Then DisplayMeetingDetails()
                ' Set after the optional display, so the pane ends up unmarked either way.
                MeetingControls.SaveRequired = False

                ' Update meeting list toolbar state
                SetMeetingToolbar()
            End If
            MyParent.ctlMeetingControl.List.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the overhead display for this meeting, but only for a stored meeting with at least one
    ''' song row, found by Value 1 and a non-zero ID. Any open display window is closed and disposed
    ''' first, so only one is bound to a meeting at a time.
    ''' </summary>
    Private Sub cmdMeetingDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMeetingDisplay.Click
        Dim blnHaveSongs As Boolean

        If mintMeetingID = 0 Then Exit Sub
        If MyParent.lstMeetingItems.Items.Count = 0 Then Exit Sub

        For Each strItem As clsListItemEnhanced In MyParent.lstMeetingItems.Items
            ' The loop carries on after a match; one song is enough to set the flag.
            If strItem.IntegerValue = 1 And strItem.ID <> 0 Then
                blnHaveSongs = True
            End If
        Next

        If blnHaveSongs Then
            If frmMDIMain.OverheadDisplayForm IsNot Nothing Then
                frmMDIMain.OverheadDisplayForm.Close()
                frmMDIMain.OverheadDisplayForm.Dispose()
                frmMDIMain.OverheadDisplayForm = Nothing
            End If
            frmMDIMain.OverheadDisplayForm = New frmOverheadDisplay()
            frmMDIMain.OverheadDisplayForm.chkBlack.CheckState = CheckState.Unchecked
            'reset blanked
            frmMDIMain.OverheadDisplayForm.LoadMeetingID = mintMeetingID
            frmMDIMain.OverheadDisplayForm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Passes the current ID to the document form; unlike email, no save prompt runs first.
    ''' </summary>
    Private Sub cmdMeetingPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMeetingPrint.Click
        Using frmCreateDocument As New frmCreateDocument
            frmCreateDocument.LoadMeeting(mintMeetingID)
            frmCreateDocument.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Offers to save pending edits to a stored meeting before the email form opens, since that
    ''' form is given only the meeting ID.
    ''' </summary>
    Private Sub cmdMeetingEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMeetingEmail.Click
        If MeetingControls.SaveRequired And mintMeetingID <> 0 Then
            If MeetingControls.ConfirmSave Then UpdateMeetingDetails(False)
        End If
        Using frmEmail As New frmEmail
            frmEmail.MeetingID = mintMeetingID
            frmEmail.ShowDialog()
        End Using
        MyParent.ctlMeetingControl.List.Focus()
    End Sub

    Private Sub cmdMeetingReference_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMeetingReference.Click
        ' Only a reference with non-space text opens the viewer; whitespace alone does nothing.
        If txtBibleReference.Text.Trim <> "" Then
            Using frmBibleReference As New frmBibleReference
                frmBibleReference.BibleReference = txtBibleReference.Text
                frmBibleReference.ShowDialog()
            End Using
        End If
    End Sub

#End Region

#Region "Meeting file attachment handling"
    ''' <summary>
    ''' Rebuilds the attachment drop-down from the meeting's stored files. Every entry except Add
    ''' New and the separator is removed, walking backwards so removals do not shift indexes still
    ''' to be visited. The button image switches from index 2 to 3, and the separator appears, only
    ''' when at least one file exists.
    ''' </summary>
    Public Sub PopulateMeetingFileAttachmentsMenu()
        Dim objMeeting As New clsMeeting
        Dim objFile As clsFile
        Dim intIndex As Integer
        Dim mnuNew As ToolStripMenuItem
        Dim mnuRemove As ToolStripMenuItem

        mnuMeetingAttachSep.Visible = False
        cmdMeetingAttach.Image = MyParent.imlAttach.Images(2)
        For intIndex = cmdMeetingAttach.DropDownItems.Count - 1 To 0 Step -1
            If cmdMeetingAttach.DropDownItems(intIndex).Name <> "mnuMeetingAttachAddNew" And cmdMeetingAttach.DropDownItems(intIndex).Name <> "mnuMeetingAttachSep" Then
                mnuRemove = CType(cmdMeetingAttach.DropDownItems(intIndex), ToolStripMenuItem)
                cmdMeetingAttach.DropDownItems.Remove(mnuRemove)
            End If
        Next
        objMeeting.LoadRecord(mintMeetingID)
        If objMeeting.Files.Count > 0 Then
            For Each objFile In objMeeting.Files
                mnuMeetingAttachSep.Visible = True
                cmdMeetingAttach.Image = MyParent.imlAttach.Images(3)
                ' Each file entry keeps its file ID in Tag for the parent's click, save-as and
                ' delete handlers, which are wired to each new entry here.
                mnuNew = New ToolStripMenuItem(objFile.Filename)
                mnuNew.Tag = objFile.ID
                mnuNew.Visible = True
                ' Vertical padding comes from the INI setting.
                mnuNew.Margin = New Padding(0, INIFile.ToolStripPadding, 0, INIFile.ToolStripPadding)

                mnuNew.DropDownItems.Add("Save as...", MyParent.imlAttach.Images(0), AddressOf MyParent.mnuAttachSaveAs)
                mnuNew.DropDownItems.Add("Delete", MyParent.imlAttach.Images(1), AddressOf MyParent.mnuAttachDelete)

                AddHandler mnuNew.Click, AddressOf MyParent.mnuAttachItem_Click

                cmdMeetingAttach.DropDownItems.Add(mnuNew)
            Next
        End If
        objMeeting = Nothing

    End Sub

    ''' <summary>
    ''' Adds a file to the stored meeting, so it does nothing while the ID is zero. The chosen file
    ''' is refused when its full path equals the open database file; otherwise it is added and the
    ''' menu is rebuilt to show it.
    ''' </summary>
    Private Sub mnuMeetingAttachAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMeetingAttachAddNew.Click
        Dim objMeeting As clsMeeting
        Dim dlgFileOpen As OpenFileDialog

        If Not mintMeetingID = 0 Then
            objMeeting = New clsMeeting
            objMeeting.MeetingID = mintMeetingID

            dlgFileOpen = New OpenFileDialog()
            dlgFileOpen.Title = "Select File Attachment"
            dlgFileOpen.CheckFileExists = True
            dlgFileOpen.CheckPathExists = True
            dlgFileOpen.AutoUpgradeEnabled = True

            dlgFileOpen.Filter = "All files (*.*)|*.*" & "|Microsoft Word files (*.doc)|*.doc" & "|PDF files (*.pdf)|*.pdf"
            dlgFileOpen.FilterIndex = 0
            dlgFileOpen.Multiselect = False

            If dlgFileOpen.ShowDialog() = DialogResult.OK Then
                If dlgFileOpen.FileName = IO.Path.Combine(gstrDBPath, gstrDBName) Then
                    MessageBox.Show("You can't add the active database as an attachment.", "Incorrect file", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    objMeeting.AddFile(dlgFileOpen.FileName)
                    PopulateMeetingFileAttachmentsMenu()
                End If
            End If
            dlgFileOpen.Dispose()

            objMeeting = Nothing
            MyParent.ctlMeetingControl.List.Focus()
        End If
    End Sub
#End Region

#Region "Handle bookmarking of meetings"
    ''' <summary>
    ''' Reads the button's checked state after the click and adds or removes this meeting's bookmark
    ''' in the parent list to match.
    ''' </summary>
    Private Sub cmdMeetingBookmark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMeetingBookmark.Click
        If cmdMeetingBookmark.Checked Then
            MyParent.ctlMeetingControl.List.AddBookmark(mintMeetingID)
        Else
            MyParent.ctlMeetingControl.List.RemoveBookmark(mintMeetingID)
        End If
        MyParent.ctlMeetingControl.List.Focus()
    End Sub

#End Region

#Region "Roster implementation"
    ''' <summary>
    ''' Fills the parent's team list from every roster with entries for the given date and meeting
    ''' type. A roster item with a contact adds that contact under the item's role; one with a group
    ''' title adds each group member under the member's preferred role. Rows are appended without
    ''' checking existing ones, so a contact reached both ways appears twice.
    ''' </summary>
    Public Sub AddRosterTeamMembers(ByVal pdteMeetingDate As Date, ByVal pintMeetingType As Integer)
        Dim strList As String
        Dim objRoster As clsRoster
        Dim objRosterItem As clsRoster.RosterItem

        For Each strList In GetRosterList(True)
            ' Blank or Nothing roster names are skipped.
            If strList IsNot Nothing AndAlso strList.Trim() <> "" Then
                objRoster = New clsRoster
                If objRoster.LoadRecords(strList) Then
                    If objRoster.HasItemsForMeeting(pdteMeetingDate, pintMeetingType) Then
                        For Each objRosterItem In objRoster.RosterItems
                            ' Both date and type must match exactly; the date comparison includes
                            ' the time of day, so the caller passes a midnight value.
                            If objRosterItem.MeetingDate = pdteMeetingDate And objRosterItem.MeetingTypeID = pintMeetingType Then
                                If objRosterItem.ContactID <> 0 Then
                                    Dim objContact As New clsContact
                                    objContact.LoadRecord(objRosterItem.ContactID)
                                    Dim strMember As String = objRosterItem.RoleName & vbTab & objContact.DisplayName
                                    MyParent.lstMeetingTeam.Items.Add(New clsListItem(strMember, objRosterItem.ContactID.ToString))
                                End If
                                If objRosterItem.GroupTitle <> "" Then
                                    Dim objGroupList As New clsContactList
                                    ' A contact list filtered to this one group supplies the
                                    ' members.
                                    objGroupList.Grouping.AddGroup(objRosterItem.GroupTitle)
                                    objGroupList.GetList()
                                    For roleCount As Integer = 0 To objGroupList.Records.Count - 1
                                        Dim objContact As New clsContact
                                        objContact.LoadRecord(objGroupList.Records(roleCount).RecordID)
                                        Dim strMember As String = objContact.PreferredRole & vbTab & objContact.DisplayName
                                        MyParent.lstMeetingTeam.Items.Add(New clsListItem(strMember, objContact.ContactID.ToString))
                                    Next
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        Next
        SetMeetingToolbar()
    End Sub
#End Region

    ''' <summary>
    ''' Opens the add-group dialog for meeting lists. After a group is added, the grouping menus of
    ''' the song, meeting, contact and resource lists are rebuilt, and the new group is added to
    ''' this meeting's grouping button.
    ''' </summary>
    Private Sub AddGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMeetingGroupAdd.Click
        Using frmAddGroup As New frmAddGroup
            frmAddGroup.Section = ListTypes.MeetingList
            If frmAddGroup.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Update menu list
                MyParent.ctlSongControl.UpdateListGroupingMenus()
                MyParent.UpdateItemGroupMenus(ListTypes.SongList)
                MyParent.ctlMeetingControl.UpdateListGroupingMenus()
                MyParent.UpdateItemGroupMenus(ListTypes.MeetingList)
                MyParent.ctlContactControl.UpdateListGroupingMenus()
                MyParent.UpdateItemGroupMenus(ListTypes.ContactList)
                MyParent.ctlResourceControl.UpdateListGroupingMenus()
                MyParent.UpdateItemGroupMenus(ListTypes.ResourceList)
                ' Add new group to combo box
                MyParent.AddNewGroupToItem(frmAddGroup.NewGroup, cmdMeetingGrouping)
            End If
        End Using
        MyParent.ctlMeetingControl.List.Focus()
    End Sub

#Region "Change display of view required"
    ''' <summary>
    ''' Appends a dot to the pane title while there are unsaved changes, giving "Meeting ●", and
    ''' removes it once the flag clears.
    ''' </summary>
    Private Sub MeetingControls_SaveStateChanged(ByVal pblnRequired As Boolean) Handles MeetingControls.SaveStateChanged
        lblMeetingTitle.Text = "Meeting" & IIf(pblnRequired, " ●", "").ToString()
    End Sub
#End Region

    ''' <summary>
    ''' Keeps the painted title as wide as the form, so the gradient spans the whole pane.
    ''' </summary>
    Private Sub frmMeeting_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        'This corrects the problem caused by changing the screen resolution and hier to recall the program. The form will only resize in the restored window.
        lblMeetingTitle.Width = Me.Width
    End Sub

    ''' <summary>
    ''' Appends the selected meeting type's template items to the parent's item list;
    ''' UpdateMeetingDetails calls it only when that list is empty for a new meeting. Rows are built
    ''' as in DisplayMeetingDetails, except that a song's own timing replaces the template time.
    ''' </summary>
    Private Sub AddTemplateItems()
        Dim objMeeting As New clsMeeting
        Dim objMeetingItem As clsMeetingItem
        Dim objSong As New clsSong
        Dim strMeeting As String
        Dim strTypeKey As String
        Dim strText As String
        Dim objTempItem As clsListItemEnhanced
        objMeeting.LoadTemplate(CType(cboMeetingType.SelectedItem, clsListItem).IntegerValue)
        ' An empty template leaves both the item list and the enhanced toggle untouched.
        If objMeeting.MeetingItems.Count <> 0 Then
            If objMeeting.EnhancedMeeting Then MyParent.cmdEnhanced.Checked = True Else MyParent.cmdEnhanced.Checked = False

            ' Load meeting items and team
            For Each objMeetingItem In objMeeting.MeetingItems
                objTempItem = New clsListItemEnhanced()
                objTempItem.Enhanced = objMeeting.EnhancedMeeting
                objTempItem.Time = objMeetingItem.Time
                objTempItem.Notes = objMeetingItem.Notes
                strTypeKey = GetItemType(objMeetingItem.TypeID)
                Select Case strTypeKey
                    Case "Song"
                        If objSong.LoadRecord(objMeetingItem.SongID) Then
                            strMeeting = "Song: " & objSong.Title
                            objTempItem.DisplayText = strMeeting
                            objTempItem.Value = "1"
                            objTempItem.ID = objMeetingItem.SongID
                            ' Example: a template time of 00:05:00 with a song timed 00:04:30
                            ' gives 00:04:30, while a song timed 00:00:00 keeps 00:05:00.
                            If objSong.Timing <> "00:00:00" Then objTempItem.Time = objSong.Timing
                            MyParent.lstMeetingItems.Items.Add(objTempItem)
                        End If

                    Case "PowerPoint", "Media"
                        strText = objMeetingItem.Description
                        objTempItem.DisplayText = strText
                        objTempItem.File = IO.Path.GetFileName(objMeetingItem.MediaFile)
                        objTempItem.Path = IO.Path.GetDirectoryName(objMeetingItem.MediaFile)
                        objTempItem.StartPoint = objMeetingItem.MediaStart
                        objTempItem.EndPoint = objMeetingItem.MediaEnd
                        objTempItem.Value = objMeetingItem.TypeID.ToString
                        If objMeetingItem.MediaFile <> "" Then
                            MyParent.lstMeetingItems.Items.Add(objTempItem)
                        End If

                    Case "Custom Message"
                        Dim objMessage As New clsCustomMessage
                        If objMessage.LoadRecord(objMeetingItem.SongID) Then
                            objTempItem.DisplayText = "Custom Message: " & objMessage.Name
                            objTempItem.ID = objMeetingItem.SongID
                            objTempItem.Value = objMeetingItem.TypeID.ToString
                            MyParent.lstMeetingItems.Items.Add(objTempItem)
                        End If

                    Case Else
                        strText = GetItemType(objMeetingItem.TypeID)
                        If strText.StartsWith("(") Then strText = ""
                        If objMeetingItem.Description.Contains(strText) Then strText = ""
                        objTempItem.DisplayText = strText & objMeetingItem.Description
                        objTempItem.Value = objMeetingItem.TypeID.ToString
                        If objMeetingItem.Description <> "" Then
                            MyParent.lstMeetingItems.Items.Add(objTempItem)
                        End If
                End Select
            Next
        End If
    End Sub

    ''' <summary>
    ''' Spell-checks description, theme and notes for a stored meeting when at least one of them has
    ''' text. FinishMessage is off for the first two, so only the last check reports completion.
    ''' </summary>
    Private Sub cmdMeetingSpellCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMeetingSpellCheck.Click
        If Not mintMeetingID = 0 Then
            If Not (txtOther.Text.Length = 0 And txtMeeting.Text.Length = 0 And txtTheme.Text.Length = 0) Then
                Dim objSpellCheck As New clsSpellChecker
                objSpellCheck.FinishMessage = False
                objSpellCheck.SpellCheck(txtMeeting)
                objSpellCheck.SpellCheck(txtTheme)
                objSpellCheck.FinishMessage = True
                objSpellCheck.SpellCheck(txtOther)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Snapshot kept by copy for paste; it is not tied to a database row and survives switching
    ''' meetings until ClearCopy.
    ''' </summary>
    Private mcMeetingCopy As clsMeeting = Nothing
    ''' <summary>
    ''' Builds the snapshot from the current controls and lists in the same way UpdateMeetingDetails
    ''' does, but without saving, and puts its MeetingText on the clipboard. A missing meeting type
    ''' is tolerated and leaves the type ID at its default.
    ''' </summary>
    Private Sub cmdMeetingCopy_Click(sender As System.Object, e As System.EventArgs) Handles cmdMeetingCopy.Click
        Dim intIndex As Integer
        Dim strName As String
        Dim strRole As String
        Dim intContactID As Integer
        Dim intRoleID As Integer

        mcMeetingCopy = New clsMeeting
        ' Set property values
        mcMeetingCopy.Description = txtMeeting.Text
        If cboMeetingType.SelectedItem IsNot Nothing Then
            mcMeetingCopy.MeetingTypeID = CType(cboMeetingType.SelectedItem, clsListItem).IntegerValue
        End If
        mcMeetingCopy.MeetingDate = dtpMeetingDate.Value
        mcMeetingCopy.Theme = txtTheme.Text
        mcMeetingCopy.BibleReference = txtBibleReference.Text
        mcMeetingCopy.Notes = txtOther.Text
        mcMeetingCopy.EnhancedMeeting = MyParent.cmdEnhanced.Checked

        ' Update meeting items
        mcMeetingCopy.MeetingItems.Clear()
        For intIndex = 0 To MyParent.lstMeetingItems.Items.Count - 1
            Dim objItem As clsListItemEnhanced
            objItem = CType(MyParent.lstMeetingItems.Items(intIndex), clsListItemEnhanced)
            Select Case GetItemType(objItem.IntegerValue)
                Case "Song", "Custom Message"
                    mcMeetingCopy.AddItem(objItem.DisplayText, objItem.ID, objItem.IntegerValue, objItem.Time, objItem.Notes, IO.Path.Combine(objItem.Path, objItem.File), objItem.StartPoint, objItem.EndPoint)
                Case Else
                    mcMeetingCopy.AddItem(objItem.DisplayText, 0, objItem.IntegerValue, objItem.Time, objItem.Notes, IO.Path.Combine(objItem.Path, objItem.File), objItem.StartPoint, objItem.EndPoint)
            End Select
        Next

        ' Update meeting team
        mcMeetingCopy.MeetingTeam.Clear()
        For intIndex = 0 To MyParent.lstMeetingTeam.Items.Count - 1
            strRole = MyParent.lstMeetingTeam.Items(intIndex).ToString.Split(vbTab)(0)
            strName = MyParent.lstMeetingTeam.Items(intIndex).ToString.Split(vbTab)(1)
            intContactID = CType(MyParent.lstMeetingTeam.Items(intIndex), clsListItem).IntegerValue
            intRoleID = LookForRoleType(strRole)
            mcMeetingCopy.AddTeamMember(strName, intContactID, strRole, intRoleID)
        Next
        Dim strText As String = mcMeetingCopy.MeetingText
        Clipboard.Clear()
        Dim objData As New DataObject
        ' Plain text with automatic format conversion allowed, set through a DataObject after the
        ' clipboard is cleared.
        objData.SetData(DataFormats.Text, True, strText)
        Clipboard.SetDataObject(objData)
        cmdMeetingPaste.Enabled = True

        MessageBox.Show("Meeting details copied to clipboard.", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Information)
        MyParent.ctlMeetingControl.List.Focus()
    End Sub

    ''' <summary>
    ''' Loads the snapshot into the pane. For a stored meeting, Yes overwrites the shown fields in
    ''' place, No saves the current meeting and starts a new one to receive the paste, and Cancel
    ''' stops. For an unsaved meeting an editable pane is confirmed first; a disabled pane is opened
    ''' with New. Nothing is written to the database here.
    ''' </summary>
    Private Sub cmdMeetingPaste_Click(sender As System.Object, e As System.EventArgs) Handles cmdMeetingPaste.Click
        Dim intIndex As Integer
        Dim objSong As clsSong
        Dim objMessage As clsCustomMessage
        Dim objMeetingItem As clsMeetingItem
        Dim objTeamMember As clsTeamMember
        Dim strMeeting As String
        Dim strTypeKey As String
        Dim strStartup As String

        If mcMeetingCopy Is Nothing Then Exit Sub
        If mintMeetingID <> 0 Then
            Select Case MessageBox.Show("Pasting the meeting will overwrite whatever meeting details are currently being displayed." & Environment.NewLine & _
            Environment.NewLine & "To continue to paste and overwrite these details, click 'Yes'" & Environment.NewLine & _
            "To " & IIf(MeetingControls.SaveRequired, "save current changes to the displayed meeting then ", "").ToString & "create a new, blank meeting which will receive the pasted meeting details, click 'No'" & Environment.NewLine & _
            "To cancel the pasting function, click 'Cancel'", _
                "Paste Target", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
                Case Windows.Forms.DialogResult.Yes
                Case Windows.Forms.DialogResult.No
                    ' This save runs whether or not there are pending edits; New then clears the
                    ' pane and sets mintMeetingID to zero.
                    UpdateMeetingDetails(False)
                    cmdMeetingNew.PerformClick()
                Case Else
                    Exit Sub
            End Select
        Else
            If txtMeeting.Enabled Then
                Select Case MessageBox.Show("Pasting the meeting will overwrite whatever meeting details are currently being displayed." & Environment.NewLine & _
            Environment.NewLine & "To continue to paste and overwrite these details, click 'OK'" & Environment.NewLine & _
            "To cancel the pasting function, click 'Cancel'", _
                "Paste Target", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    Case Windows.Forms.DialogResult.OK
                    Case Else
                        Exit Sub
                End Select
            Else
                ' A disabled pane means no meeting is open; pressing New enables the controls to
                ' receive the paste.
                cmdMeetingNew.PerformClick()
            End If
        End If
        ' Paste
        strStartup = ""
        objSong = New clsSong()

        ' Load form control values
        txtMeeting.Text = mcMeetingCopy.Description
        dtpMeetingDate.Value = mcMeetingCopy.MeetingDate
        txtOther.Text = mcMeetingCopy.Notes
        txtTheme.Text = mcMeetingCopy.Theme
        txtBibleReference.Text = mcMeetingCopy.BibleReference
        MyParent.cmdEnhanced.Checked = mcMeetingCopy.EnhancedMeeting

        ' Adjust control
        MyParent.AdjustMeetingItemList()

        ' Select correct order of service type
        For intIndex = 0 To cboMeetingType.Items.Count - 1
            If CType(cboMeetingType.Items(intIndex), clsListItem).IntegerValue = mcMeetingCopy.MeetingTypeID Then
                cboMeetingType.SelectedIndex = intIndex
                Exit For
            End If
        Next

        ' Load meeting items and team
        MyParent.lstMeetingItems.Items.Clear()
        MyParent.lstMeetingTeam.Items.Clear()
        ' Rows are rebuilt with the same rules as DisplayMeetingDetails, so songs or messages
        ' whose records no longer load, media rows without a file and other rows without a
        ' description are dropped.
        For Each objMeetingItem In mcMeetingCopy.MeetingItems
            Dim objTempItem As New clsListItemEnhanced
            objTempItem.Enhanced = mcMeetingCopy.EnhancedMeeting
            objTempItem.Time = objMeetingItem.Time
            objTempItem.Notes = objMeetingItem.Notes
            strTypeKey = GetItemType(objMeetingItem.TypeID)
            Select Case strTypeKey
                Case "Song"
                    If objSong.LoadRecord(objMeetingItem.SongID) Then
                        strMeeting = "Song: " & objSong.Title
                        objTempItem.ID = objMeetingItem.SongID
                        objTempItem.DisplayText = strMeeting
                        objTempItem.Value = "1" 'This is to ensure that Image Index is 1 whenver you display custom type icons
                        MyParent.lstMeetingItems.Items.Add(objTempItem)
                    End If
                Case "PowerPoint", "Media"
                    strMeeting = objMeetingItem.Description
                    objTempItem.DisplayText = strMeeting
                    objTempItem.File = IO.Path.GetFileName(objMeetingItem.MediaFile)
                    objTempItem.Path = IO.Path.GetDirectoryName(objMeetingItem.MediaFile)
                    objTempItem.StartPoint = objMeetingItem.MediaStart
                    objTempItem.EndPoint = objMeetingItem.MediaEnd
                    objTempItem.Value = objMeetingItem.TypeID.ToString
                    If objMeetingItem.MediaFile <> "" Then
                        MyParent.lstMeetingItems.Items.Add(objTempItem)
                    End If
                Case "Custom Message"
                    objMessage = New clsCustomMessage
                    If objMessage.LoadRecord(objMeetingItem.SongID) Then
                        strMeeting = "Custom Message: " & objMessage.Name
                        objTempItem.ID = objMeetingItem.SongID
                        objTempItem.DisplayText = strMeeting
                        objTempItem.Value = objMeetingItem.TypeID.ToString
                        MyParent.lstMeetingItems.Items.Add(objTempItem)
                    End If
                    objMessage = Nothing
                Case Else
                    strStartup = GetItemType(objMeetingItem.TypeID)
                    If strStartup.StartsWith("(") Then strStartup = ""
                    If objMeetingItem.Description.Contains(strStartup) Then strStartup = ""
                    strMeeting = strStartup & objMeetingItem.Description
                    objTempItem.DisplayText = strMeeting
                    objTempItem.Value = objMeetingItem.TypeID.ToString
                    If objMeetingItem.Description <> "" Then
                        MyParent.lstMeetingItems.Items.Add(objTempItem)
                    End If
            End Select
        Next
        MyParent.lstMeetingTeam.Items.Clear()
        If mcMeetingCopy.MeetingTeam.Count <> 0 Then
            For Each objTeamMember In mcMeetingCopy.MeetingTeam
                If objTeamMember.ContactName <> "" Then
                    strStartup = objTeamMember.Role & vbTab & objTeamMember.ContactName
                    MyParent.lstMeetingTeam.Items.Add(New clsListItem(strStartup, objTeamMember.ContactID.ToString))
                End If
            Next
        End If

        ' Only a stored meeting has a selected list item to take titles from; after No or New the
        ' ID is zero and the labels stay blank.
        If mintMeetingID <> 0 Then
            ' Display the meeting title in the report panel
            MyParent.lblMeetingTitle1.Tag = MyParent.ctlMeetingControl.List.SelectedItem.ToString.Replace(vbTab, " ")
            MyParent.lblMeetingTitle2.Tag = MyParent.ctlMeetingControl.List.SelectedItem.ToString.Replace(vbTab, " ")
            MyParent.AdjustMeetingLabels()
        End If

        'Set the state of the meeting list toolbar
        SetMeetingToolbar()

        MessageBox.Show("Meeting details pasted successfully.", "Paste", MessageBoxButtons.OK, MessageBoxIcon.Information)
        cboMeetingType.Focus()
    End Sub

    ''' <summary>
    ''' Drops the snapshot, so paste exits at once and SetMeetingToolbar no longer enables the paste
    ''' button.
    ''' </summary>
    Public Sub ClearCopy()
        mcMeetingCopy = Nothing
    End Sub
End Class
