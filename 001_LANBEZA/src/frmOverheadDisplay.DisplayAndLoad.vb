' Runs the operator console that puts a list of overheads onto one or more monitors. On load it
' builds one combo box and label per screen from Screen.AllScreens and restores their saved
' choices. cmdDisplay_Click then creates a frmDisplay for each screen set to front of house or
' foldback, wires its events back to this form and keeps it in maDisplay. Display forms call
' DisplayDouble so this form mirrors their background, lyrics and sequence in pbCanvas, rtfLyrics
' and pbSequenceBox. Closing saves settings in general mode, detaches the same handlers and closes
' every display, interrupt, media and presentation object. With Option Compare Text, string "="
' and "<>" here ignore case.
Option Compare Text

Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Imports System.Net.Mail
Imports AxWMPLib
Imports AxVLC
Imports System.Threading

Partial Public Class frmOverheadDisplay
    Inherits frmBaseForm
    ''' <summary>
    ''' Forwards the key to every display form in maDisplay in list order. Before the displays are
    ''' created the list is empty, so nothing happens.
    ''' </summary>
    Public Sub ReturnKeyDown(ByVal KeyCode As System.Windows.Forms.Keys, ByRef Shift As Boolean, ByRef Control As Boolean, ByRef Alt As Boolean)
        'Use this to pass master keypress from primary display using the remote mouse control to the slaves
        For Each disp As frmDisplay In maDisplay
            disp.PassKeyDown(KeyCode, Shift, Control, Alt)
        Next
    End Sub
    ''' <summary>
    ''' Keeps "Control window" on at most one monitor combo. When the sender shows it, every other
    ''' combo showing it is cleared to SelectedIndex -1. Names are compared so that the sender keeps
    ''' its own choice.
    ''' </summary>
    Private Sub cboDisplayType_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDisplayType.TextChanged
        Dim I As Integer
        Dim _Name As String
        _Name = CType(eventSender, System.Windows.Forms.ComboBox).Name
        If CType(eventSender, System.Windows.Forms.ComboBox).SelectedText = "Control window" Then
            For I = 0 To MaxMonitorCombo()
                If GetMonitorCombo(I).SelectedText = "Control window" And GetMonitorCombo(I).Name <> _Name Then
                    GetMonitorCombo(I).SelectedIndex = -1
                End If
            Next
        End If
    End Sub
    Private Sub chkBlack_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBlack.CheckStateChanged
        Dim intToAdd As Integer
        Dim booBlackLast As Boolean = False
        If lstOverheads.Items.Count = 0 Then Exit Sub
        ' mblnBlackChanging is set while black pages are being inserted, so change events raised
        ' during that work return here at once.
        If mblnBlackChanging Then Exit Sub
        'If the black is already selected then do nothing
        If mblnDisplaying And Not mblnChanging Then
            If lstOverheads.Items(mlngSelected).ToString = mstrBlackPage Then
                chkBlack.Checked = True
                Exit Sub
            End If
        End If
        If chkBlack.Checked = True Then
            mblnBlackChanging = True
            ' Walks backwards so that each insert only shifts items already visited. A black page
            ' (value -1) goes before every item whose IntegerValue is above 0 or below -3. Items
            ' valued 0 to -3, including existing black pages, get none.
            For intToAdd = lstOverheads.Items.Count - 1 To 0 Step -1
                'System songs can only be verses or choruses
                If CType(lstOverheads.Items(intToAdd), clsListItem).IntegerValue > 0 Or CType(lstOverheads.Items(intToAdd), clsListItem).IntegerValue < -3 Then
                    lstOverheads.Items.Insert(intToAdd, New clsListItem(mstrBlackPage, "-1"))
                    booBlackLast = True
                End If
            Next
            ' A closing black page is appended after the last item, but only if at least one black
            ' page was inserted.
            If booBlackLast Then lstOverheads.Items.Add(New clsListItem(mstrBlackPage, "-1"))
            ' Remaps the selection into the new list. If every item gained a black page, A,B,C
            ' becomes K,A,K,B,K,C,K, so B at index 1 moves to 1*2+1 = 3.
            If mblnDisplaying And Not mblnChanging Then mlngSelected = mlngSelected * 2 + 1
            mblnBlackChanging = False
        Else
            ' Removes every item whose text equals mstrBlackPage, going backwards so that RemoveAt
            ' does not skip the next item.
            For intToAdd = lstOverheads.Items.Count - 1 To 0 Step -1
                If lstOverheads.Items(intToAdd).ToString = mstrBlackPage Then
                    lstOverheads.Items.RemoveAt(intToAdd)
                End If
            Next
            ' Reverses the mapping with integer division, so index 3 returns to (3-1)\2 = 1.
            If mblnDisplaying And Not mblnChanging Then mlngSelected = (mlngSelected - 1) \ 2
        End If
        ' The marker is only repositioned when no change is already in progress (mblnChanging).
        If Not mblnChanging Then RepositionMarker()
    End Sub
    Private Sub cmdDisplay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDisplay.Click
        Dim intToAdd As Integer
        Dim frmDisp As frmDisplay
        cmdDisplay.BackColor = System.Drawing.SystemColors.Control
        ' Displaying starts at the selected item, or at index 0 if nothing is selected.
        If lstOverheads.Items.Count = 0 Then Exit Sub
        If lstOverheads.SelectedIndex <> -1 Then
            mlngSelected = lstOverheads.SelectedIndex
        Else
            mlngSelected = 0
        End If
        RepositionMarker()
        ' Display forms are only built on the first click. Later clicks reuse maDisplay and just
        ' show them again and redraw.
        If mblnDisplaying = False Then
            PowerManager.PowerSaveOff()
            EnableDisplayControls()
            pbCanvas.BackColor = System.Drawing.ColorTranslator.FromOle(INIFile.OHD.Backgrounds("Song").BackColor)
            ' Combo i belongs to Screen.AllScreens(i), because Load added the monitors in that
            ' order. Index 0 is front of house, 1 is foldback, 2 is control window and 3 is none.
            For intToAdd = 0 To MaxMonitorCombo()
                If GetMonitorCombo(intToAdd).SelectedIndex = 0 Or GetMonitorCombo(intToAdd).SelectedIndex = 1 Then
                    frmDisp = New frmDisplay
                    Select Case GetMonitorCombo(intToAdd).SelectedIndex
                        Case 0
                            frmDisp.DisplayType = DisplayTypes.Normal
                        Case 1
                            frmDisp.DisplayType = DisplayTypes.Foldback
                    End Select
                    frmDisp.MainDisplay = GetDisplayScreen()
                    If Not mlngSongID = 0 Then frmDisp.SingleSong = True
                    With frmDisp
                        ' These nine handlers must match the RemoveHandler calls in
                        ' frmOverheadDisplay_FormClosed.
                        AddHandler .CheckForBackgroundImage, AddressOf CheckForBackgroundImage
                        AddHandler .SongBack, AddressOf ProcessSongBack
                        AddHandler .SongEnd, AddressOf ProcessSongEnd
                        AddHandler .PreviousSong, AddressOf ProcessPreviousSong
                        AddHandler .NextSong, AddressOf ProcessNextSong
                        AddHandler .SelectSong, AddressOf ProcessSelectSong
                        AddHandler .Abort, AddressOf ProcessAbort
                        AddHandler .PageChange, AddressOf ProcessPageChange
                        AddHandler .DisplayDouble, AddressOf DisplayDouble
                        ' NonMainDisplay is set whenever more than one monitor combo exists,
                        ' whichever screen this display goes to.
                        If MaxMonitorCombo() > 0 Then .NonMainDisplay = True
                    End With
                    ' On a non-primary screen the form is moved to that screen's top-left while
                    ' Normal, so that Maximized then fills that screen rather than the primary
                    ' one.
                    If Not System.Windows.Forms.Screen.AllScreens(intToAdd).DeviceName = System.Windows.Forms.Screen.PrimaryScreen.DeviceName Then
                        frmDisp.WindowState = FormWindowState.Normal
                        frmDisp.Location = New Point(System.Windows.Forms.Screen.AllScreens(intToAdd).Bounds.X, System.Windows.Forms.Screen.AllScreens(intToAdd).Bounds.Y)
                        frmDisp.WindowState = FormWindowState.Maximized
                    Else
                        frmDisp.WindowState = FormWindowState.Maximized
                    End If
                    frmDisp.ScreenIndex = intToAdd
                    maDisplay.Add(frmDisp)
                End If
                ' Choosing "Control window" moves this form to that screen's origin. On the
                ' primary screen it stays where it is.
                If GetMonitorCombo(intToAdd).SelectedIndex = 2 Then
                    If Not System.Windows.Forms.Screen.AllScreens(intToAdd).DeviceName = System.Windows.Forms.Screen.PrimaryScreen.DeviceName Then
                        Location = New Point(System.Windows.Forms.Screen.AllScreens(intToAdd).Bounds.X, System.Windows.Forms.Screen.AllScreens(intToAdd).Bounds.Y)
                    End If
                End If
            Next
        End If
        mblnDisplaying = True
        ' Every click shows all displays and calls ProcessDisplay to render the item at
        ' mlngSelected.
        For Each frmDisp In maDisplay
            frmDisp.Show()
        Next
        ProcessDisplay()
    End Sub
    ''' <summary>
    ''' Builds a hidden clsSong holding the text of every passage in the reference. It is saved so
    ''' that it gets a SongID, and the list item stores that SongID as its value. An empty reference
    ''' adds nothing.
    ''' </summary>
    Private Sub AddBibleReferenceItem(ByVal piListPoint As Integer, ByVal pstrReference As String)
        Dim strReference() As String
        Dim lngLoop As Integer
        Dim item As clsSong
        item = New clsSong
        If pstrReference <> "" Then
            item.BibleReference = pstrReference
            strReference = modBible.ExtractReferences(pstrReference)
            For lngLoop = 0 To strReference.Length - 1
                ' A blank line separates passages, but only after the first one. Two references
                ' give "A", NewLine, NewLine, "B".
                item.Words &= IIf(item.Words <> "", Environment.NewLine & Environment.NewLine, "").ToString & modBible.ProcessReference(strReference(lngLoop), True, False, "", False, True)
            Next
            item.Title = "#BibleReference#"
            item.Hidden = True
            ' The record must be saved before AddItemToList, because the list item is built from
            ' item.SongID.
            item.SaveRecord(3)
            AddItemToList(piListPoint, New clsListItem("Reading: " & pstrReference, item.SongID.ToString))
            item = Nothing
        End If
    End Sub
    Private Sub AddCustomMessage(ByVal piListPoint As Integer, ByVal pintMsgID As Integer)
        Dim Song As clsSong
        Dim message As clsCustomMessage
        Song = New clsSong
        message = New clsCustomMessage
        message.LoadRecord(pintMsgID)
        Song.BibleReference = message.Title
        Song.AuthorWords = message.SubTitle
        Song.Words = message.Content
        Song.BackgroundImages = message.BackgroundImages
        Song.Copyright = pintMsgID.ToString
        Song.Title = "#CustomMessage#"
        Song.Hidden = True
        Song.SaveRecord(3)
        AddItemToList(piListPoint, New clsListItem("Custom Message: " & message.Name, Song.SongID.ToString, Song.BackgroundImages))
        Song = Nothing
    End Sub
    Private Sub cmdPPExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPPExport.Click
        Dim intLoop As Integer
        Dim intCount As Integer = 0
        Dim intStarts() As Integer = New Integer() {0}
        Dim strNames() As String = New String() {""}
        Dim Answer As DialogResult

        If lstOverheads.Items.Count = 0 Then Exit Sub

        ' Builds parallel arrays of each list item's IntegerValue and ExtraText. ReDim Preserve
        ' grows both by one per item, and the single starting slot is overwritten by the first
        ' item.
        For intLoop = 0 To lstOverheads.Items.Count - 1
            ReDim Preserve intStarts(intCount)
            ReDim Preserve strNames(intCount)
            intStarts(intCount) = CType(lstOverheads.Items(intLoop), clsListItem).IntegerValue
            strNames(intCount) = CType(lstOverheads.Items(intLoop), clsListItem).ExtraText
            intCount += 1
        Next

        ' Yes gives widescreen, No gives the standard layout and Cancel exports nothing. The
        ' default button is No.
        Answer = MessageBox.Show("Do you want to use widescreen (16:9) format?", "Powerpoint Layout", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If Answer <> DialogResult.Cancel Then

            ' This cPP is declared locally, so it is separate from the form-level cPP that
            ' frmOverheadDisplay_FormClosed aborts.
            Dim cPP As clsPowerpoint = New clsPowerpoint

            cPP.CreatePPTXFile(intStarts, strNames, CBool(IIf(Answer = DialogResult.Yes, True, False)))

        End If
    End Sub
    Private Sub frmOverheadDisplay_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
        ' mblnNoReactivate stops the auto-start below from running again on later Activated or
        ' Shown events.
        If mblnNoReactivate Then Exit Sub
        AdjustLyricDisplay()
        ' When the form was opened for a specific song or meeting and is not yet displaying, it
        ' presses Display itself. A single song is shown without black pages.
        If (mlngSongID <> 0 Or mlngMeetingID <> 0) And Not mblnDisplaying Then
            'Stop sequence of events then re-entering this form
            mblnNoReactivate = True
            If mlngSongID <> 0 Then chkBlack.Checked = False
            cmdDisplay.PerformClick()
        End If
    End Sub
    Private Sub frmOverheadDisplay_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Not mblnDisplaying Then Exit Sub
        ' Keys are only forwarded when displaying and chkKeypress is ticked. A visible media form
        ' gets the key; otherwise only the first display in maDisplay receives it.
        If chkKeypress.Checked Then
            If (frmMedia IsNot Nothing) AndAlso frmMedia.Visible Then
                'Pass the key press to the media screen
                frmMedia.frmDisplayMedia_KeyDown(eventSender, eventArgs)
            Else
                'Send the key press to the display
                If maDisplay.Count > 0 Then maDisplay(0).PassKeyDown(eventArgs.KeyCode, eventArgs.Shift, eventArgs.Control, eventArgs.Alt)
            End If
            ' Marking the key handled and suppressing it keeps it from reaching the focused
            ' control on this form.
            eventArgs.Handled = True
            eventArgs.SuppressKeyPress = True
        End If
    End Sub
    Private Sub frmOverheadDisplay_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim intCount As Integer
        Dim scrTemp As System.Windows.Forms.Screen

        intCount = 1
        Panel5.Height = tbrNavigate.Height + FontScaling(4)
        tbrCommands.Height = tbrNavigate.Height
        Panel4.Height = Panel5.Height

        ' mintMarkerHeight is the line height of pbSequenceBox's font. DisplayDouble uses it as
        ' the height of the current-sequence box.
        With System.Drawing.Graphics.FromHwnd(Handle)
            mintMarkerHeight = CInt(.MeasureString("X", pbSequenceBox.Font).Height)
            .Dispose()
        End With
        If mblnSecondary Then Text = Text & " (Secondary)"
        cmdShowMediaThumbnail.Checked = INIFile.MediaThumbnail
        mcMessageOptions = New ctlMessageOptions
        cMessageOptionsPopup = New Popup(mcMessageOptions, cmdMessageOptions)
        cMessageOptionsPopup.HorizontalPlacement = Popup.ePlacement.TopLeft
        cMessageOptionsPopup.ShowShadow = True
        ' Inserts a separator, a refresh button and an add split button at toolbar positions 6 to
        ' 8. The tooltip lines below index 7 and 8, so they depend on these positions.
        Me.ctlList.Toolbar.Items.Insert(6, New ToolStripSeparator())
        Me.ctlList.Toolbar.Items.Insert(7, New ToolStripButton("", imlIcons.Images(3), AddressOf cmdRefresh_Click, "cmdRefreshList"))
        Dim TB As ToolStripSplitButton = New ToolStripSplitButton("", imlIcons.Images(0), AddressOf cmdAddItem_Click, "cmdAddItem")
        TB.DropDownItems.Add("Add item to selected list", imlIcons.Images(1), (AddressOf Me.cmdAddItem_Click))
        TB.DropDownItems.Add("Add all items to selected list", imlIcons.Images(2), (AddressOf Me.cmdAddAllItems_Click))
        Me.ctlList.Toolbar.Items.Insert(8, TB)
        Me.ctlList.Toolbar.Items(7).ToolTipText = "Refresh list"
        Me.ctlList.Toolbar.Items(8).ToolTipText = "Add items to list"
        SetToolbarPadding(INIFile.ToolStripPadding)

        chkBlack.Checked = INIFile.OHDBlackScreen
        chkKeypress.Checked = INIFile.OHDKeystrokes
        If INIFile.MediaStretchToFit Then
            cmdStretch.Visible = False
            cmdUnstretch.Visible = True
        Else
            cmdStretch.Visible = True
            cmdUnstretch.Visible = False
        End If
        lblMedia.Tag = INIFile.MediaExpanded
        lblBibleReference.Tag = INIFile.BibleRefExpanded
        AlignPanels()
        cmdAllSongs.PerformClick()
        UpdateMessageList()
        cmdPPExport.Visible = True
        ' cControls must exist before the monitor loop, because AddMonitor registers the combos
        ' and labels it creates with it.
        cControls = New ControlsCollection(Me, False, "", True)
        maDisplay = New List(Of frmDisplay)()
        For Each scrTemp In Screen.AllScreens
            ' Each label uses the last character of the trimmed device name plus the screen size.
            ' A device name ending in 2 on a 1920x1080 screen gives "Display 2 (1920x1080)".
            AddMonitor("Display " & modGeneral.RightStr(TrimString(scrTemp.DeviceName), 1) & " (" & scrTemp.Bounds.Width.ToString & "x" & scrTemp.Bounds.Height.ToString & ")", intCount - 1)
            intCount += 1
        Next
        ' With one screen only front of house and foldback are offered, defaulting to front of
        ' house. With several screens the first defaults to Control window, the second to front of
        ' house and the rest to None.
        If MaxMonitorLabel() = 0 Then
            cboDisplayType.Items.Add("Front of house")
            cboDisplayType.Items.Add("Foldback display")
            cboDisplayType.SelectedIndex = 0
        Else
            For intCount = 0 To MaxMonitorLabel()
                GetMonitorCombo(intCount).Items.Add("Front of house")
                GetMonitorCombo(intCount).Items.Add("Foldback display")
                GetMonitorCombo(intCount).Items.Add("Control window")
                GetMonitorCombo(intCount).Items.Add("None")
                If intCount = 0 Then GetMonitorCombo(intCount).SelectedIndex = 2
                If intCount = 1 Then GetMonitorCombo(intCount).SelectedIndex = 0
                If intCount > 1 Then GetMonitorCombo(intCount).SelectedIndex = 3
            Next
        End If
        ' The container reaches one combo height past the top of the last combo. The scrollbar
        ' appears only when the container is taller than the visible area.
        pbMonitorContainer.Height = GetMonitorCombo(MaxMonitorCombo()).Top + cboDisplayType.Height
        If pbMonitorContainer.Height > pbMonitorSelect.Height Then
            scrMonitors.Visible = True
            ' A scrollbar's reachable top value is Maximum - LargeChange + 1, which here equals
            ' MaxMonitorCombo() - 2. With five combos (last index 4), scrolling stops at 2.
            scrMonitors.Maximum = MaxMonitorCombo() - 2 + scrMonitors.LargeChange - 1
        End If
        ' Saved entries are SelectedIndex + 1 as text, so "3" selects index 2 (Control window). A
        ' 0, an out-of-range value or a missing entry leaves the default. With one screen only 1
        ' and 2 fit.
        If Not INIFile.OHD.MonitorOutput Is Nothing Then
            For intCount = 0 To MaxMonitorCombo()
                If INIFile.OHD.MonitorOutput.Count - 1 >= intCount Then
                    If CInt(INIFile.OHD.MonitorOutput(intCount)) > 0 And CInt(INIFile.OHD.MonitorOutput(intCount)) <= GetMonitorCombo(intCount).Items.Count Then
                        GetMonitorCombo(intCount).SelectedIndex = CInt(INIFile.OHD.MonitorOutput(intCount)) - 1
                    End If
                End If
            Next
        End If
        ' Called directly once so the display panel is laid out before any real resize happens.
        pnlDisplaying_Resize(Nothing, Nothing)
        SetMessageToolbar()
        DisableMessage()
        txtRTFOutline.BringToFront()
        rtfLyrics.BringToFront()
    End Sub
    ''' <summary>
    ''' Index 0 uses the designer's cboDisplayType and lblMonitor. Every later call adds a combo and
    ''' label numbered after the current highest label, placed just below the previous combo with
    ''' the label 3 pixels lower. The newest label then gets the text.
    ''' </summary>
    Private Sub AddMonitor(ByVal pstrText As String, ByVal index As Integer)
        Dim cmbTemp As ComboBox
        Dim lblTemp As Label
        Dim lngCount As Integer
        If index > 0 Then
            lngCount = MaxMonitorLabel()
            cmbTemp = New ComboBox
            cmbTemp.Name = "cboDisplayType" & (lngCount + 1).ToString
            cmbTemp.Tag = lngCount + 1
            cmbTemp.Size = cboDisplayType.Size
            cmbTemp.DropDownStyle = ComboBoxStyle.DropDownList
            pbMonitorContainer.Controls.Add(cmbTemp)
            cmbTemp.Location = New Point(cboDisplayType.Location.X, GetMonitorCombo(lngCount).Location.Y + GetMonitorCombo(lngCount).Height)
            lblTemp = New Label()
            lblTemp.Name = "lblMonitor" & (lngCount + 1).ToString
            lblTemp.Tag = lngCount + 1
            lblTemp.Size = lblMonitor.Size
            pbMonitorContainer.Controls.Add(lblTemp)
            lblTemp.Location = New Point(lblMonitor.Location.X, GetMonitorCombo(lngCount).Location.Y + GetMonitorCombo(lngCount).Height + 3)
            cControls.ManualControlAddition(cmbTemp)
            cControls.ManualControlAddition(lblTemp)
        End If
        GetMonitorLabel(MaxMonitorLabel()).Text = pstrText
    End Sub
    Private Sub frmOverheadDisplay_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim intLoop As Integer
        ' Keypress, black-page and monitor choices are saved only in general mode: no song, no
        ' meeting and not the secondary form.
        If mlngSongID = 0 And mlngMeetingID = 0 And Not mblnSecondary Then
            INIFile.OHDKeystrokes = chkKeypress.Checked
            INIFile.OHDBlackScreen = chkBlack.Checked
            If INIFile.OHD.MonitorOutput Is Nothing Then
                INIFile.OHD.MonitorOutput = New Specialized.StringCollection
            Else
                INIFile.OHD.MonitorOutput.Clear()
            End If
            For intLoop = 0 To MaxMonitorCombo()
                ' Stores SelectedIndex + 1, so a combo with no selection (-1) is saved as "0",
                ' which Load then ignores.
                INIFile.OHD.MonitorOutput.Add((GetMonitorCombo(intLoop).SelectedIndex + 1).ToString)
            Next
        End If
        UpdateSongBackgroundChanges()
        CleanUpBibleReferenceSongs()
    End Sub
    Private Sub frmOverheadDisplay_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim frmDisp As frmDisplay
        Dim frmOverIP As frmInterruptMessage
        ' Each display is detached from the same nine handlers attached in cmdDisplay_Click before
        ' it is closed. The list is then cleared and displaying is switched off.
        If mblnDisplaying Then
            For Each frmDisp In maDisplay
                With frmDisp
                    RemoveHandler .CheckForBackgroundImage, AddressOf CheckForBackgroundImage
                    RemoveHandler .SongBack, AddressOf ProcessSongBack
                    RemoveHandler .SongEnd, AddressOf ProcessSongEnd
                    RemoveHandler .PreviousSong, AddressOf ProcessPreviousSong
                    RemoveHandler .NextSong, AddressOf ProcessNextSong
                    RemoveHandler .SelectSong, AddressOf ProcessSelectSong
                    RemoveHandler .Abort, AddressOf ProcessAbort
                    RemoveHandler .PageChange, AddressOf ProcessPageChange
                    RemoveHandler .DisplayDouble, AddressOf DisplayDouble
                    .Close()
                End With
            Next
            maDisplay.Clear()
            mblnDisplaying = False
            If Not maInterrupt Is Nothing Then
                For Each frmOverIP In maInterrupt
                    With frmOverIP
                        .Close()
                    End With
                Next
                maInterrupt.Clear()
            End If
        End If
        If Not frmOverheadInterrupt.IsDisposed Then
            RemoveHandler frmOverheadInterrupt.InitiateInterruptMessage, AddressOf InitiateInterruptMessage
            RemoveHandler frmOverheadInterrupt.StopInterruptMessage, AddressOf StopInterruptMessage
            frmOverheadInterrupt.Close()
            frmOverheadInterrupt = Nothing
        End If
        INIFile.MediaExpanded = CBool(lblMedia.Tag)
        INIFile.BibleRefExpanded = CBool(lblBibleReference.Tag)
        If frmMedia IsNot Nothing Then
            ' Errors while shutting down the media form are swallowed so closing carries on.
            ' HideMediaControls runs either way.
            Try
                frmMedia.AbortPlayback()
                frmMedia.Close()
                frmMedia.Dispose()
                frmMedia = Nothing
            Catch ex As Exception

            End Try
            HideMediaControls()
        End If
        If cPP IsNot Nothing Then
            cPP.AbortPresentation()
            cPP = Nothing
        End If


    End Sub
    ''' <summary>
    ''' Keeps the marker aligned with the list as it scrolls.
    ''' </summary>
    Private Sub lstOverheads_Scroll()
        RepositionMarker()
    End Sub
    ''' <summary>
    ''' Moves the container up one combo height per scroll step. A value of 2 with 21-pixel combos
    ''' gives Top = -42.
    ''' </summary>
    Private Sub scrMonitors_Change(ByVal newScrollValue As Integer)
        'Moves the monitor selector up if the number of monitors dicates it
        pbMonitorContainer.Top = (cboDisplayType.Height * newScrollValue) * -1
    End Sub
    Public Sub DisplayDouble()
        'Usually called from outside of this form, it makes this form act as a duplicate of the active display
        Dim strWords As String()
        Dim strComparer As String
        Dim DisplayOne As frmDisplay = Nothing
        Dim DisplayTwo As frmDisplay = Nothing
        Dim disp As frmDisplay
        Dim bmBackgroundImage As Bitmap
        Dim grpDrawing As Graphics
        ' The mirror source is the first Normal display, or else the first Foldback display.
        ' Nothing is done when minimized, or when there is no display and no media form.
        If WindowState = FormWindowState.Minimized Then Exit Sub
        For Each disp In maDisplay
            If disp.DisplayType = DisplayTypes.Normal And DisplayOne Is Nothing Then DisplayOne = disp
            If disp.DisplayType = DisplayTypes.Foldback And DisplayTwo Is Nothing Then DisplayTwo = disp
        Next
        If DisplayOne Is Nothing And DisplayTwo Is Nothing And frmMedia Is Nothing Then Exit Sub
        If DisplayOne Is Nothing And Not DisplayTwo Is Nothing Then DisplayOne = DisplayTwo
        'Add the background image
        If frmMedia Is Nothing OrElse Not frmMedia.Visible Then
            If DisplayOne IsNot Nothing AndAlso DisplayOne.CtlDisplay1.BackgroundImage IsNot Nothing Then
                bmBackgroundImage = New System.Drawing.Bitmap(DisplayOne.Bounds.Width, DisplayOne.Bounds.Height)
                grpDrawing = Graphics.FromImage(bmBackgroundImage)
                ' This is the letterbox case. A 1920x1080 display on a 400x300 canvas gives a
                ' height of 225, which is less than 300, so the image is drawn 400x225 at y =
                ' (300-225)\2 = 37.
                If DisplayOne.Bounds.Width > DisplayOne.Bounds.Height And CInt(pbCanvas.Width / (DisplayOne.Bounds.Width / DisplayOne.Bounds.Height)) < pbCanvas.Height Then
                    Dim dblRatio As Double = DisplayOne.Bounds.Width / DisplayOne.Bounds.Height
                    grpDrawing.DrawImage(DisplayOne.CtlDisplay1.BackgroundImage, 0, (pbCanvas.Height - CInt(pbCanvas.Width / dblRatio)) \ 2, pbCanvas.Width, CInt(pbCanvas.Width / dblRatio))
                Else
                    ' This is the pillarbox case. On a 400x200 canvas the 225 height does not fit,
                    ' so the width is 200/0.5625, rounded to 356, and x = (400-356)\2 = 22.
                    Dim dblRatio As Double = DisplayOne.Bounds.Height / DisplayOne.Bounds.Width
                    grpDrawing.DrawImage(DisplayOne.CtlDisplay1.BackgroundImage, (pbCanvas.Width - CInt(pbCanvas.Height / dblRatio)) \ 2, 0, CInt(pbCanvas.Height / dblRatio), pbCanvas.Height)
                End If
                pbCanvas.BackgroundImage = bmBackgroundImage
                grpDrawing.Dispose()
                pbCanvas.Refresh()
            End If
        Else
            ' While media is visible, the canvas shows a screenshot only if media thumbnails are
            ' enabled. The shot is redrawn onto itself at canvas size.
            If INIFile.MediaThumbnail Then
                bmBackgroundImage = ScreenShot()
                Dim grpTemp As Graphics = Graphics.FromImage(bmBackgroundImage)
                grpTemp.DrawImage(bmBackgroundImage, 0, 0, pbCanvas.Width, pbCanvas.Height)
                pbCanvas.BackgroundImage = bmBackgroundImage
                grpTemp.Dispose()
                pbCanvas.Refresh()
            End If
        End If
        ' Each call allocates new bitmaps, so a full collection is forced on every tenth call.
        miGCCounter += 1
        If miGCCounter >= 10 Then
            miGCCounter = 0
            GC.Collect()
        End If
        rtfLyrics.Clear()
        ' A selection of -1 leaves the lyric preview cleared and the sequence strip unchanged.
        If Not mlngSelected = -1 Then
            If lstOverheads.Items(mlngSelected).ToString <> mstrBlackPage And DisplayOne IsNot Nothing AndAlso DisplayOne.rtfLyrics <> "" Then
                rtfLyrics.Hide()
                rtfLyrics.Clear()
                ' Copies the display's RTF, then applies a 25-pixel tab and hanging indent to all
                ' of the text.
                rtfLyrics.Rtf = DisplayOne.rtfLyrics
                rtfLyrics.SelectAll()
                rtfLyrics.SelectionTabs = New Integer() {25}
                rtfLyrics.SelectionHangingIndent = 25
                rtfLyrics.DeselectAll()
                ' ReadOnly is lifted only while the "[*mark*]" token is selected, scrolled into
                ' view and deleted. If the token is absent, the selection is empty and nothing is
                ' removed.
                rtfLyrics.ReadOnly = False
                If rtfLyrics.Find("[*mark*]") >= 0 Then rtfLyrics.Select(rtfLyrics.Find("[*mark*]"), "[*mark*]".Length)
                rtfLyrics.ScrollToCaret()
                rtfLyrics.SelectedText = ""
                rtfLyrics.ReadOnly = True
                rtfLyrics.Show()
                If DisplayOne.HasSequence Then
                    Dim intCount As Integer
                    ' Sequence words are drawn left to right at y = 2. Each word's x is the width
                    ' of two spaces plus every earlier word, each followed by two spaces.
                    strWords = DisplayOne.SongSequence.Split(New Char() {" "c}) 'to provide an array of each word within the string
                    strComparer = "  "
                    Dim bmTemp As Bitmap
                    Dim grpTemp As Graphics
                    bmTemp = New Bitmap(pbSequenceBox.Bounds.Width, pbSequenceBox.Bounds.Height)
                    grpTemp = System.Drawing.Graphics.FromImage(bmTemp)
                    grpTemp.Clear(pbSequenceBox.BackColor)
                    strComparer = "  "
                    Dim intPos As Integer
                    For intCount = 0 To strWords.Length - 1
                        grpTemp.DrawString(strWords(intCount), pbSequenceBox.Font, New SolidBrush(Color.DarkBlue), grpTemp.MeasureString(strComparer, pbSequenceBox.Font).Width, 2)
                        ' intPos ends at the start of word CurrentSequence. With "V1 C V2" and
                        ' CurrentSequence 1, the box frames "C", starting at the width of two
                        ' spaces plus "V1" plus two spaces.
                        If intCount <= DisplayOne.CurrentSequence Then intPos = CInt(grpTemp.MeasureString(strComparer, pbSequenceBox.Font).Width)
                        strComparer &= strWords(intCount) & "  "
                    Next
                    ' The box starts 2 pixels left of the word, is 4 pixels wider than the word
                    ' and is mintMarkerHeight tall.
                    grpTemp.DrawRectangle(New Pen(Color.DarkBlue), New Rectangle(intPos - 2, 0, CInt(grpTemp.MeasureString(strWords(DisplayOne.CurrentSequence), pbSequenceBox.Font).Width) + 4, mintMarkerHeight))
                    pbSequenceBox.Tag = Join(strWords, " ")
                    pbSequenceBox.BackgroundImage = bmTemp
                    grpTemp.Dispose()
                Else
                    ' With no sequence, the strip is blanked and its Tag cleared.
                    Dim bmTemp As Bitmap
                    Dim grpTemp As Graphics
                    bmTemp = New Bitmap(pbSequenceBox.Bounds.Width, pbSequenceBox.Bounds.Height)
                    grpTemp = System.Drawing.Graphics.FromImage(bmTemp)
                    grpTemp.Clear(pbSequenceBox.BackColor)
                    pbSequenceBox.BackgroundImage = bmTemp
                    pbSequenceBox.Tag = Nothing
                    grpTemp.Dispose()
                End If
                pbCanvas.Refresh()
            Else
                ' Black pages and displays with no lyrics also get a blank strip.
                Dim bmTemp As Bitmap
                Dim grpTemp As Graphics
                bmTemp = New Bitmap(pbSequenceBox.Bounds.Width, pbSequenceBox.Bounds.Height)
                grpTemp = System.Drawing.Graphics.FromImage(bmTemp)
                grpTemp.Clear(pbSequenceBox.BackColor)
                pbSequenceBox.BackgroundImage = bmTemp
                pbSequenceBox.Tag = Nothing
                grpTemp.Dispose()
            End If
        End If
    End Sub
    Private Sub scrMonitors_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles scrMonitors.Scroll
        ' The container only moves when the scroll ends, not on each intermediate step.
        Select Case eventArgs.Type
            Case ScrollEventType.EndScroll
                scrMonitors_Change(eventArgs.NewValue)
        End Select
    End Sub
End Class
