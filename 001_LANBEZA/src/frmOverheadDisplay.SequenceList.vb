' Manages the running list of overheads (lstOverheads) for the overhead display form. It finds
' monitor panels, labels and combo boxes by their Tag numbers, and fills the list from the
' selected song or from a whole meeting, inserting rule-driven custom messages as it goes. It
' deletes, moves and clears entries while keeping mlngSelected, the index of the entry being
' shown, pointing at the same entry. It also forwards paging and stop commands to the display and
' media forms, maps keyboard and mouse shortcuts, and drives the preview panel. Index arithmetic
' throughout depends on chkBlack, and Option Compare Text makes every string "=" comparison here
' case-insensitive, including rule names, "{any}" and mstrBlackPage.
Option Compare Text

Imports System.Data.SQLite

Partial Public Class frmOverheadDisplay
    Inherits frmBaseForm


    ' - Returns a reference to the frame that holds a given monitor number
    Private Function GetMonitorPanel(ByVal Index As Integer) As Panel
        ' Scans only the direct children of pbMonitorSelect and compares Tag as text, so a Tag of
        ' "2" and an Index of 2 match. Any panel whose name has the prefix must carry a Tag,
        ' because its ToString is read once the name matches.
        For Each ctlItem As Object In Me.pbMonitorSelect.Controls
            If TypeOf ctlItem Is Panel Then
                With CType(ctlItem, Panel)
                    If .Name.StartsWith("pbMonitorContainer") AndAlso .Tag.ToString = Index.ToString Then
                        GetMonitorPanel = ctlItem
                        Exit Function
                    End If
                End With
            End If
        Next

        ' No panel with both the prefix and the Tag was found, so callers must handle Nothing.
        GetMonitorPanel = Nothing
    End Function

    ' - Returns the index of the highest numbered panel
    Private Function MaxMonitorPanel() As Integer
        ' Starts at 0 and keeps the largest Tag, so the result is 0 both when no panel exists and
        ' when all Tags are 0 or negative. Each prefixed panel's Tag must convert with CInt.
        Dim lngHighest As Integer = 0

        For Each ctlItem As Object In Me.pbMonitorSelect.Controls
            If TypeOf ctlItem Is Panel Then
                With CType(ctlItem, Panel)
                    If .Name.StartsWith("pbMonitorContainer") Then
                        If CInt(.Tag) > lngHighest Then lngHighest = CInt(.Tag)
                    End If
                End With
            End If
        Next

        MaxMonitorPanel = lngHighest
    End Function

    ' - Returns a reference to the label that reports a given monitor
    Private Function GetMonitorLabel(ByVal Index As Integer) As Label
        ' Same lookup as GetMonitorPanel, but over the labels directly inside cControls whose
        ' names begin "lblMonitor".
        For Each ctlItem As Object In Me.cControls.Controls
            If TypeOf ctlItem Is Label Then
                With CType(ctlItem, Label)
                    If .Name.StartsWith("lblMonitor") AndAlso .Tag.ToString = Index.ToString Then
                        GetMonitorLabel = ctlItem
                        Exit Function
                    End If
                End With
            End If
        Next

        GetMonitorLabel = Nothing
    End Function

    ' - Returns the index of the highest numbered label
    Private Function MaxMonitorLabel() As Integer
        ' Highest numeric Tag among "lblMonitor" labels in cControls, or 0 if there are none. Each
        ' such Tag must convert with CInt.
        Dim lngHighest As Integer = 0

        For Each ctlItem As Object In Me.cControls.Controls
            If TypeOf ctlItem Is Label Then
                With CType(ctlItem, Label)
                    If .Name.StartsWith("lblMonitor") Then
                        If CInt(.Tag) > lngHighest Then lngHighest = CInt(.Tag)
                    End If
                End With
            End If
        Next

        MaxMonitorLabel = lngHighest
    End Function

    ' - Returns a reference to the display type combo box for a given monitor
    Private Function GetMonitorCombo(ByVal Index As Integer) As ComboBox
        ' Finds the "cboDisplayType" combo box in cControls whose Tag text equals Index, or
        ' returns Nothing.
        For Each ctlItem As Object In Me.cControls.Controls
            If TypeOf ctlItem Is ComboBox Then
                With CType(ctlItem, ComboBox)
                    If .Name.StartsWith("cboDisplayType") AndAlso .Tag.ToString = Index.ToString Then
                        GetMonitorCombo = ctlItem
                        Exit Function
                    End If
                End With
            End If
        Next

        GetMonitorCombo = Nothing
    End Function

    ' - Returns the index of the highest numbered display type combo box
    Private Function MaxMonitorCombo() As Integer
        ' Highest numeric Tag among "cboDisplayType" combo boxes, with the same 0 floor as the
        ' other Max functions.
        Dim lngHighest As Integer = 0

        For Each ctlItem As Object In Me.cControls.Controls
            If TypeOf ctlItem Is ComboBox Then
                With CType(ctlItem, ComboBox)
                    If .Name.StartsWith("cboDisplayType") Then
                        If CInt(.Tag) > lngHighest Then lngHighest = CInt(.Tag)
                    End If
                End With
            End If
        Next

        MaxMonitorCombo = lngHighest
    End Function

    Private Function TrimString(ByVal pstrText As String) As String
        Dim lngCounter As Integer

        ' Returns the text before the first character for which AscStr gives 0. For "abc" followed
        ' by that character and "xyz", the result is "abc". If no such character occurs, the
        ' result stays the empty string set here.
        TrimString = ""
        For lngCounter = 0 To pstrText.Length - 1
            If AscStr(pstrText.Substring(lngCounter, 1)) = 0 Then
                TrimString = LeftStr(pstrText, lngCounter)
                Exit For
            End If
        Next
    End Function

    Private Sub cmdAddAllItems_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lngCounter As Integer
        Dim litem As clsListItem

        ' Acts only when the source list shows songs. Every song is appended in list order through
        ' the same AddItemToList path that single adds use.
        Select Case ctlList.ListType
            Case ListTypes.SongList
                If ctlList.List.Items.Count > 0 Then
                    For lngCounter = 0 To ctlList.List.Items.Count - 1
                        litem = CType(ctlList.List.Items(lngCounter), clsListItem)
                        AddItemToList(-1, litem)
                    Next
                    ctlList.List.Focus()
                    ' The foldback list is rebuilt once after the whole batch rather than once per
                    ' song.
                    ResetFoldbackItemList()
                End If
        End Select
    End Sub

    Private Sub cmdAddItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lngSelectedID As Integer
        Dim lngCounter As Integer
        Dim litem As clsListItem
        Dim blnAddSequence As Boolean = True
        Dim lngCustomMessageOffset As Integer = 1

        ' - When called from a split button, only act on the button itself, not its drop-down
        If sender IsNot Nothing AndAlso sender.GetType.ToString.Contains("ToolStripSplitButton") Then
            ' sender may be Nothing, which the check allows. A split-button click on its drop-down
            ' arrow leaves ButtonPressed False and so adds nothing.
            If Not CType(sender, ToolStripSplitButton).ButtonPressed Then
                Exit Sub
            End If
        End If

        Select Case ctlList.ListType
            Case ListTypes.SongList
                ' The non-short-circuit And exits only when there is no selection and no current
                ' song ID. If an ID is set but nothing is selected, the Nothing check below stops
                ' the add.
                If ctlList.List.SelectedIndex = -1 And mlngSongID = 0 Then Exit Sub
                    ' - Get item and check whether it has a number at the end
                    litem = CType(ctlList.List.SelectedItem, clsListItem)
                    If litem Is Nothing Then Exit Sub
                    ' When extra song details are configured, a trailing "(...)" suffix is cut
                    ' from the display text. For example, "Amazing Grace (123)" becomes "Amazing
                    ' Grace". A "(" at position 0 is not stripped, and the change is made to the
                    ' source list's item itself.
                    If INIFile.SongDisplayExtra <> "" And litem.DisplayText.IndexOf("(") > 0 And litem.DisplayText.EndsWith(")") Then
                        litem.DisplayText = litem.DisplayText.Substring(0, litem.DisplayText.IndexOf("(")).Trim
                    End If

                    ' - Find the originally selected item and remember its number
                    lngSelectedID = litem.IntegerValue
                    ' The ID is read before the add so the new entry can be found afterwards.
                    AddItemToList(-1, litem)

                    ' - Rescan list for the selected item
                    If lngSelectedID > 0 Then
                        ' Scans from the end so the newest copy of a song is selected when it
                        ' appears more than once.
                        For lngCounter = Me.lstOverheads.Items.Count - 1 To 0 Step -1
                            If CType(Me.lstOverheads.Items(lngCounter), clsListItem).IntegerValue = lngSelectedID Then
                                lstOverheads.SelectedIndex = lngCounter
                                Exit For
                            End If
                        Next
                    End If

                    ctlList.List.Focus()
                    ResetFoldbackItemList()

            Case ListTypes.MeetingList
                ' - Ignore this if nothing is selected
                If Not (ctlList.List.SelectedIndex = -1 And mlngMeetingID = 0) Then
                    ' Fills the running list from every item of one meeting, using either the
                    ' remembered meeting ID or the Value of the selected meeting.
                    Dim lngItemPointer As Integer
                    Cursor.Current = Cursors.WaitCursor

                    ' - Find current selected Meeting ID
                    Dim dbData As SQLiteDataReader
                    Dim strMeetingID As String
                    If mlngMeetingID <> 0 Then
                        strMeetingID = mlngMeetingID.ToString
                    Else
                        strMeetingID = CType(ctlList.List.SelectedItem, clsListItem).Value
                    End If

                    ' maList collects a display line for each added entry, but only while
                    ' blnAddSequence is True.
                    maList.Clear()

                    ' - Items to be inserted after this
                    If lstOverheads.Items.Count > 0 Then
                        ' If the running list already has entries, new ones are appended and no
                        ' sequence is recorded.
                        blnAddSequence = False
                    Else
                        blnAddSequence = True
                        If chkBlack.Checked Then
                            ' With chkBlack on, the text of a newly added entry is read from the
                            ' second-last row, not the last. For example, with 7 rows it reads row
                            ' 5.
                            lngCustomMessageOffset = 2
                        Else
                            lngCustomMessageOffset = 1
                        End If
                    End If

                    ' - Add all custom messages set to "At start"
                    Dim strMeetingType As String = MeetingTypeDescription(modDB.GetMeetingTypeFromMeeting(CInt(strMeetingID)))
                    ' Each rule is parsed from the custom message's ExtraText. Meeting types are
                    ' compared as descriptions, with "{any}" as a wildcard.
                    Dim lstAll As List(Of clsListItem) = modDB.GetListOfCustomMessages(CustomMessageTypes.OnOverhead)

                    ' Holds one counter per custom message, matched by position in lstAll. Each
                    ' counter counts the meeting items that have so far matched that rule's
                    ' meeting and item type. An empty lstAll gives an empty array.
                    Dim lngCounters(lstAll.Count - 1) As Integer

                    For Each litem In lstAll
                        ' "At start" messages go in before any meeting item, so they come first in
                        ' the list.
                        Dim c As New clsRule(litem.ExtraText)
                        If (c.RuleType = "At start") AndAlso _
                            ((c.MeetingType = strMeetingType) OrElse (c.MeetingType = "{any}")) Then
                            AddCustomMessage(-1, litem.IntegerValue)
                        End If
                    Next

                    ' - Add all fonts (previously labels) and hymns (from stanzas)
                    dbData = DBDataReader("SELECT MeetingItems.ItemTypeID, ItemTypes.Description as TypeDescription, " &
                        "MeetingItems.[Description] as ItemDescription, " &
                        "MeetingItems.SongID as RefID, Songs.Title as Title, " &
                        "Songs.BackgroundImages as BackgroundImages, MeetingItems.Sequence, " &
                        "MeetingItems.FileName as FileName, MeetingItems.StartPoint as StartPoint, " &
                        "MeetingItems.EndPoint as EndPoint " &
                        "FROM (Meetings INNER JOIN MeetingItems ON Meetings.ID = MeetingItems.MeetingID) " &
                        "LEFT JOIN Songs ON MeetingItems.SongID = Songs.ID " &
                        "LEFT JOIN ItemTypes on MeetingItems.ItemTypeID = ItemTypes.ID " &
                        "WHERE Meetings.ID=" & CInt(strMeetingID).ToString & " ORDER BY MeetingItems.Sequence", False)

                    ' Reads the meeting's items in Sequence order. The LEFT JOINs keep items that
                    ' have no song or no type row. The meeting ID passes through CInt, so only an
                    ' integer reaches the SQL text.
                    While dbData.Read
                        Dim strItem As String = dbData.Item("ItemDescription").ToString

                        ' - Add custom messages set to appear before this item (uses one rule)
                        lngItemPointer = 0
                        ' lngItemPointer advances with the For Each, so
                        ' lngCounters(lngItemPointer) always belongs to the current message.
                        For Each litem In lstAll
                            Dim ConditionDetail As New clsRule(litem.ExtraText)

                            ' - Scan for an item of the right type, and matching meeting type (or all), to allow for offsetting
                            If (ConditionDetail.MeetingType = strMeetingType) OrElse (ConditionDetail.MeetingType = "{any}") Then
                                ' The counter goes up for every matching item before Before or
                                ' After is tested. A rule therefore fires only when the count
                                ' equals Frequency. For example, Frequency 3 with item type "Song"
                                ' fires at the third song only.
                                If (ConditionDetail.ItemType = dbData.Item("TypeDescription").ToString) OrElse
                                    (ConditionDetail.ItemType = "{any}") Then lngCounters(lngItemPointer) += 1

                                ' - Handle the Before rule - add the message here
                                If ConditionDetail.RuleType.Contains("Before") AndAlso
                                    ((ConditionDetail.ItemType = dbData.Item("TypeDescription").ToString) OrElse
                                    (ConditionDetail.ItemType = "{any}")) AndAlso
                                    (ConditionDetail.Frequency = lngCounters(lngItemPointer)) Then

                                    ' - Add message here and remember the line(s) so that we can have them back in the list view as one item
                                    AddCustomMessage(-1, litem.IntegerValue)
                                    ' The Before message is added before the item itself, so it is
                                    ' the entry just added.
                                    If blnAddSequence Then maList.Add(CType(lstOverheads.Items(lstOverheads.Items.Count - lngCustomMessageOffset), clsListItem).DisplayText)
                                End If
                            End If

                            lngItemPointer += 1
                        Next

                        ' Each item type becomes a list entry with a marker value: -4 for
                        ' PowerPoint and -5 for media. The mouse handler below uses -5 to offer
                        ' the media menu.
                        Select Case dbData.Item("TypeDescription").ToString
                            Case "PowerPoint"
                                ' For a presentation, the file name is carried in ExtraText.
                                AddItemToList(-1, New clsListItem(strItem, "-4", dbData.Item("FileName").ToString))
                                If blnAddSequence Then maList.Add(CType(lstOverheads.Items(lstOverheads.Items.Count - lngCustomMessageOffset), clsListItem).DisplayText)
                            Case "Media"
                                ' Media ExtraText packs file, start, end and the current volume
                                ' setting with "|". lstOverheads_MouseDown later splits this text
                                ' on "|".
                                AddItemToList(-1, New clsListItem(strItem, "-5", dbData.Item("FileName").ToString & "|" &
                                    dbData.Item("StartPoint").ToString & "|" & dbData.Item("EndPoint").ToString & "|" &
                                    INIFile.OHD.MediaVolume.ToString))
                                If blnAddSequence Then maList.Add(CType(lstOverheads.Items(lstOverheads.Items.Count - lngCustomMessageOffset), clsListItem).DisplayText)
                            Case "Reading"
                                If INIFile.OHD.DisplayBibleReadings And modBible.BiblesPresent Then
                                    ' A single Bible reading to be presented as a set of verses
                                    Dim strReference As String = strItem.Substring(strItem.IndexOf(":") + 1).Trim
                                    ' The reference is the text after the first colon. For
                                    ' example, "Reading: John 3:16" gives "John 3:16". With no
                                    ' colon, IndexOf returns -1, and adding 1 keeps the whole
                                    ' string.
                                    AddBibleReferenceItem(-1, strReference)
                                    If blnAddSequence Then maList.Add(CType(lstOverheads.Items(lstOverheads.Items.Count - lngCustomMessageOffset), clsListItem).DisplayText)
                                Else
                                    ' Just the reference itself
                                    If Not INIFile.OHD.DisplayBibleReadings Then
                                        ' With reading display switched off, only the reference
                                        ' goes into the sequence and nothing is added to the
                                        ' running list. With the option on but no Bibles present,
                                        ' neither happens.
                                        If blnAddSequence Then maList.Add("Reading: " & strItem.Substring(strItem.IndexOf(":") + 1).Trim)
                                    End If
                                End If
                            Case "Custom Message"
                                ' For custom-message items, the SongID column (RefID) holds the
                                ' message ID.
                                AddCustomMessage(-1, CType(dbData.Item("RefID"), Integer))
                                If blnAddSequence Then maList.Add(CType(lstOverheads.Items(lstOverheads.Items.Count - lngCustomMessageOffset), clsListItem).DisplayText)
                            Case "Song"
                                ' For songs, the song ID is the entry's value and the song's
                                ' background image list is its ExtraText.
                                AddItemToList(-1, New clsListItem("Song: " & dbData.Item("Title").ToString, dbData.Item("RefID").ToString, dbData.Item("BackgroundImages").ToString))
                                If blnAddSequence Then maList.Add(CType(lstOverheads.Items(lstOverheads.Items.Count - lngCustomMessageOffset), clsListItem).DisplayText)
                            Case Else
                                ' Any other item type adds no overhead and only records its
                                ' description in the sequence.
                                If blnAddSequence Then maList.Add(strItem)
                        End Select

                        ' - Add custom messages set to appear after this item (uses one rule)
                        lngItemPointer = 0
                        ' After rules reuse the counter already raised for this item in the Before
                        ' pass, so they compare against the same count.
                        For Each litem In lstAll
                            Dim CondDetail As New clsRule(litem.ExtraText)

                            ' All four conditions must hold: meeting type, an "After" rule type,
                            ' item type, and the count reaching Frequency.
                            If ((CondDetail.MeetingType = strMeetingType) OrElse (CondDetail.MeetingType = "{any}")) AndAlso
                                (CondDetail.RuleType.Contains("After")) AndAlso
                                ((CondDetail.ItemType = dbData.Item("TypeDescription").ToString) OrElse
                                    (CondDetail.ItemType = "{any}")) AndAlso
                                (CondDetail.Frequency = lngCounters(lngItemPointer)) Then

                                AddCustomMessage(-1, litem.IntegerValue)
                                If blnAddSequence Then maList.Add(CType(lstOverheads.Items(lstOverheads.Items.Count - lngCustomMessageOffset), clsListItem).DisplayText)
                            End If

                            lngItemPointer += 1
                        Next
                    End While
                    ' The reader is closed only after the last row, so every row is handled while
                    ' it stays open.
                    dbData.Close()
                    dbData = Nothing

                    ' - Add all custom messages set to "At end"
                    For Each AtEndItem As clsListItem In lstAll
                        Dim EndingDetail As New clsRule(AtEndItem.ExtraText)
                        ' "At end" messages follow the last meeting item and its After messages.
                        If (EndingDetail.RuleType = "At end") AndAlso
                            ((EndingDetail.MeetingType = strMeetingType) OrElse (EndingDetail.MeetingType = "{any}")) Then
                            AddCustomMessage(-1, AtEndItem.IntegerValue)
                            If blnAddSequence Then maList.Add(CType(lstOverheads.Items(lstOverheads.Items.Count - lngCustomMessageOffset), clsListItem).DisplayText)
                        End If
                    Next
                    ' The foldback list is rebuilt here only when entries were appended to an
                    ' existing list.
                    If Not blnAddSequence Then ResetFoldbackItemList()

                    ' Restores the wait cursor set at the start of the meeting branch.
                    Cursor.Current = Cursors.Default
                End If

            Case Else
                ' - No action for other list types
                Exit Sub
        End Select

    End Sub

    Private Sub cmdDeleteItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeleteItem.Click
        Dim lngSelected As Integer

        ' - Ignore if nothing selected
        If lstOverheads.SelectedIndex = -1 Then Exit Sub
        ' - Ignore if black page selected
        If lstOverheads.SelectedItem.ToString = mstrBlackPage Then Exit Sub

        ' Deleting is refused for the black page and, while displaying, for the entry on screen.
        lngSelected = lstOverheads.SelectedIndex

        If mblnDisplaying Then
            ' - Return if we're trying to delete the item currently displaying
            If mlngSelected = lngSelected Then Exit Sub

            ' - Using the mlngSelected value, look back through the list of items and find the counterpart
            If mlngSelected >= lngSelected Then
                ' An entry removed above the shown one shifts it up by one, or by two with
                ' chkBlack on. For example, deleting row 3 while row 7 shows gives 6, or 5 with
                ' chkBlack on.
                mlngSelected -= 1
                If chkBlack.Checked Then mlngSelected -= 1
            End If
        End If

        ' - Remove the item
        RemoveItemFromList(lngSelected)
        ' The preview belonged to the removed selection, so it is cleared.
        ClearPreview()

        ' - If in black page mode, check that this is not the last item on the list
        If chkBlack.Checked Then
            ' If only the black page is left, it is removed too, leaving an empty list.
            If lstOverheads.Items.Count = 1 And lstOverheads.Items(0).ToString = mstrBlackPage Then
                ' The black page shows the last item
                lstOverheads.Items.Clear()
            End If
        End If

        If lstOverheads.Items.Count > 0 Then
            ' - Move to the selected item
            If lngSelected > lstOverheads.Items.Count - 1 Then
                ' Past the end, the selection moves to the last row, or one row earlier with
                ' chkBlack on. For example, with 5 rows left, index 5 becomes 4, or 3 with
                ' chkBlack on.
                lngSelected = lstOverheads.Items.Count - 1
                If chkBlack.Checked Then lngSelected -= 1
            End If
            ' Setting SelectedIndex raises SelectedIndexChanged, which refreshes the buttons and
            ' the preview.
            lstOverheads.SelectedIndex = lngSelected
        End If

        ' - Set right-click popup menu
        ResetFoldbackItemList()
    End Sub

    Private Sub cmdClearList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClearList.Click
        Dim lngCounter As Integer

        ' Removes rows from the end so the remaining indexes do not shift during the loop.
        For lngCounter = Me.lstOverheads.Items.Count - 1 To 0 Step -1
            Me.lstOverheads.Items.RemoveAt(lngCounter)
        Next

        ClearPreview()
        ResetFoldbackItemList()
        ' -1 means nothing is shown; CheckForBackgroundImage tests for it.
        mlngSelected = -1
    End Sub

    Private Sub cmdMoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMoveUp.Click
        Dim strText As String
        Dim lngValue As Integer
        Dim lngIndex As Integer
        Dim strExtra As String

        ' Row 0, and row 1 with chkBlack on, are already the top movable positions.
        If lstOverheads.SelectedIndex = -1 Then Exit Sub
        If lstOverheads.SelectedIndex = 0 Then Exit Sub
        If lstOverheads.SelectedIndex = 1 And chkBlack.Checked Then Exit Sub

        strText = lstOverheads.SelectedItem.ToString
        lngValue = CType(lstOverheads.SelectedItem, clsListItem).IntegerValue
        Dim lngInsertAt As Integer
        lngIndex = lstOverheads.SelectedIndex
        strExtra = CType(lstOverheads.SelectedItem, clsListItem).ExtraText

        lngInsertAt = lstOverheads.SelectedIndex

        ' - If this is currently displayed, hunt for the appopriate Back page
        If mblnDisplaying Then
            If mlngSelected = lngIndex Then
                ' If the moving entry is on screen, mlngSelected follows it up one step, or two
                ' with chkBlack on. For example, with chkBlack on, 5 becomes 3.
                mlngSelected = CInt(lngIndex - 1 - CInt(IIf(chkBlack.Checked, 1, 0)))
            ElseIf (chkBlack.Checked And mlngSelected = lngIndex - 2) Or (Not chkBlack.Checked And mlngSelected = lngIndex - 1) Then
                ' If the neighbour it swaps with is on screen, that neighbour moves down the same
                ' step. For example, with chkBlack off and row 4 selected, 3 becomes 4.
                mlngSelected += CInt(CInt(IIf(chkBlack.Checked, 1, 0)) + 1)
            End If
        End If

        ' The entry is rebuilt from its text, value and ExtraText only, so no other clsListItem
        ' state survives the move.
        RemoveItemFromList(lngInsertAt)

        ' IIf returns Object, hence the CInt around it. The new position is one row up, or two
        ' with chkBlack on.
        AddItemToList(CInt(lngInsertAt - (1 + CInt(IIf(chkBlack.Checked, 1, 0)))), New clsListItem(strText, lngValue.ToString, strExtra))

        ' - Set right-click popup menu
        ResetFoldbackItemList()

        ' - Reselect the item
        lstOverheads.SelectedIndex = CInt(lngIndex - CInt(IIf(chkBlack.Checked, 2, 1)))
        lstOverheads.Focus()
        ' The marker is repositioned after the move so it stays on the displayed entry.
        RepositionMarker()
    End Sub

    Private Sub cmdMoveDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMoveDown.Click
        Dim strText As String
        Dim lngValue As Integer
        Dim lngIndex As Integer
        Dim strExtra As String
        Dim lngInsertAt As Integer

        If lstOverheads.SelectedIndex = -1 Then Exit Sub
        ' The last row, or the second-last with chkBlack on, cannot move further down.
        If lstOverheads.SelectedIndex = lstOverheads.Items.Count - 1 And chkBlack.Checked = False Then Exit Sub
        If lstOverheads.SelectedIndex = lstOverheads.Items.Count - 2 And chkBlack.Checked Then Exit Sub

        strText = lstOverheads.SelectedItem.ToString
        lngValue = CType(lstOverheads.SelectedItem, clsListItem).IntegerValue
        lngIndex = lstOverheads.SelectedIndex
        strExtra = CType(lstOverheads.SelectedItem, clsListItem).ExtraText
        lngInsertAt = lstOverheads.SelectedIndex

        ' - If this is currently displayed, hunt for the appropriate Back page
        If mblnDisplaying Then
            If mlngSelected = lngIndex Then
                ' If the moving entry is on screen, mlngSelected follows it down one step, or two
                ' with chkBlack on.
                mlngSelected = lngIndex + 1 + CInt(IIf(chkBlack.Checked, 1, 0))
            ElseIf (chkBlack.Checked And mlngSelected = lngIndex + 2) Or (Not chkBlack.Checked And mlngSelected = lngIndex + 1) Then
                ' If the neighbour below was on screen, it moves up by the same step.
                mlngSelected = CInt(mlngSelected - 1 - CInt(IIf(chkBlack.Checked, 1, 0)))
            End If
        End If

        RemoveItemFromList(lngInsertAt)

        ' Re-inserts one row lower, or two lower with chkBlack on, mirroring cmdMoveUp.
        AddItemToList(CInt(lngInsertAt + (1 + CInt(IIf(chkBlack.Checked, 1, 0)))), New clsListItem(strText, lngValue.ToString, strExtra))

        ' - Set right-click popup menu
        ResetFoldbackItemList()

        ' - Reselect the item
        lstOverheads.SelectedIndex = CInt(lngIndex + CInt(IIf(chkBlack.Checked, 2, 1)))
        lstOverheads.Focus()
        RepositionMarker()
    End Sub

    Private Sub cmdNextPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNextPage.Click
        Dim objFrm As frmDisplay
        ' Paging is sent only to the first display form. When media is visible, the paging key
        ' goes to the media form instead.
        objFrm = maDisplay(0)

        If mblnDisplaying Then
            If frmMedia IsNot Nothing AndAlso frmMedia.Visible Then
                Me.frmMedia.frmDisplayMedia_KeyDown(sender, New KeyEventArgs(Keys.Down))
            Else
                ' Next page is sent as Keys.Next here and Up in cmdPreviousPage. The media form
                ' receives Down and Up.
                objFrm.PassKeyDown(Keys.Next, False, False, False, False)
            End If
        End If
    End Sub

    Private Sub cmdPreviousPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPreviousPage.Click
        Dim objFrm As frmDisplay
        objFrm = maDisplay(0)

        If mblnDisplaying Then
            If frmMedia IsNot Nothing AndAlso frmMedia.Visible Then
                Me.frmMedia.frmDisplayMedia_KeyDown(sender, New KeyEventArgs(Keys.Up))
            Else
                objFrm.PassKeyDown(Keys.Up, False, False, False, False)
            End If
        End If
    End Sub

    Private Sub cmdStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        Dim lngCounter As Integer

        If mblnDisplaying Then
            ' - Hide overheads
            For lngCounter = maDisplay.Count - 1 To 0 Step -1
                ' The bound is re-checked on each pass so the loop stays within range if maDisplay
                ' shrinks while forms are hidden.
                If lngCounter <= maDisplay.Count - 1 Then
                    maDisplay(lngCounter).PassKeyDown(Keys.X, False, True, False)
                End If
            Next

            ' - Stop media playback and remove the associated form
            If frmMedia IsNot Nothing AndAlso frmMedia.Visible Then
                ' Playback is stopped before the media form is closed and disposed. The reference
                ' is then cleared so later visibility checks see Nothing.
                frmMedia.AbortPlayback()
                frmMedia.Close()
                frmMedia.Dispose()
                frmMedia = Nothing
                Me.HideMediaControls()
            End If

            ' - Close any presentation currently displaying
            If Not cPP Is Nothing Then
                cPP.AbortPresentation()
                cPP = Nothing
            End If

            ' - Blank the background image
            Dim cMonitor As New Bitmap(pbCanvas.Bounds.Width, pbCanvas.Bounds.Height)
            ' Replaces the canvas background with a white bitmap of the canvas's current size. The
            ' Graphics object is disposed once drawing ends.
            Dim g As Graphics = Graphics.FromImage(cMonitor)
            g.Clear(Color.White)
            pbCanvas.BackgroundImage = cMonitor
            g.Dispose()

            ' - Cleanup
            GC.Collect()
        End If
    End Sub

    Private Sub cmdNextSong_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNextSong.Click
        ' Song stepping is ignored unless a display is running. -1 is passed on unchanged to
        ' ProcessNextSong.
        If mblnDisplaying Then ProcessNextSong(-1)
    End Sub

    Private Sub cmdPreviousSong_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPreviousSong.Click
        If mblnDisplaying Then ProcessPreviousSong(-1)
    End Sub

    Private Sub lstOverheads_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstOverheads.DoubleClick
        cmdDisplay.PerformClick()
    End Sub

    Private Sub lstOverheads_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstOverheads.KeyDown
        ' Delete and Backspace both delete. Handled and SuppressKeyPress stop the ListBox from
        ' acting on the key as well.
        If (e.KeyCode = Keys.Delete) Or (e.KeyCode = Keys.Back) Then
            cmdDeleteItem.PerformClick()
            e.Handled = 1
            e.SuppressKeyPress = 1
        End If

        ' - Move item over by using shift or alt with the up key
        If (e.KeyCode = Keys.Up) And (e.Modifiers = Keys.Alt Or e.Modifiers = Keys.Shift Or e.Modifiers = Keys.Control) Then
            ' The modifier must be exactly one of Alt, Shift or Control. Combinations such as
            ' Ctrl+Shift+Up do not match, and the arrow then moves the selection normally.
            cmdMoveUp.PerformClick()
            e.Handled = 1
            e.SuppressKeyPress = 1
        End If

        ' - Move item over by using shift or alt with the down key
        If (e.KeyCode = Keys.Down) And (e.Modifiers = Keys.Alt Or e.Modifiers = Keys.Shift Or e.Modifiers = Keys.Control) Then
            cmdMoveDown.PerformClick()
            e.Handled = 1
            e.SuppressKeyPress = 1
        End If
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ctlList.List.LoadData()
    End Sub

    Private Sub frmOverheadDisplay_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' F5 alone starts the display. F5 with Shift or Control does nothing here.
        If (e.KeyCode = Keys.F5) And Not e.Shift And Not e.Control Then
            cmdDisplay.PerformClick()
            e.Handled = 1
            e.SuppressKeyPress = 1
        End If

        ' Ctrl+F12 opens the overhead options. Ctrl+M only makes the mouse cursor visible again.
        If (e.KeyCode = Keys.F12) And e.Control Then
            cmdOverheadOptions.PerformClick()
            e.Handled = 1
            e.SuppressKeyPress = 1
        End If

        If (e.KeyCode = Keys.M) And e.Control Then
            Cursor.Show()
        End If
    End Sub

    Private Sub lstOverheads_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstOverheads.KeyUp
        ' Ctrl+D deletes the selected entry unless Shift is also held.
        If (e.KeyCode = Keys.D) And (Not e.Shift) And e.Control Then
            cmdDeleteItem.PerformClick()
            e.Handled = 1
            e.SuppressKeyPress = 1
        End If
    End Sub

    Private Sub lstOverheads_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstOverheads.MouseDown
        Dim c As clsListItem, lngItem As Integer, strMediaDetails() As String

        ' - If there are no items in the list or the right button hasn't been pressed, exit
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        ' Right-clicks on an empty list are ignored.
        If lstOverheads.Items.Count = 0 Then Exit Sub

        ' - Find clicked item from mouse co-ordinates and get item data
        lngItem = lstOverheads.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
        ' IndexFromPoint returns a negative value below the last row, so the menu is removed and
        ' no popup appears.
        If lngItem < 0 Then
            lstOverheads.ContextMenuStrip = Nothing
            Exit Sub
        End If
        c = CType(lstOverheads.Items(lngItem), clsListItem)

        ' Only media entries (value -5) get a context menu. It is set here in MouseDown so it
        ' belongs to the row under the pointer before the menu opens.
        If c.IntegerValue = -5 Then
            ' - Media item, code up the pop-up menu
            SetMediaPopup(lngItem, c.ExtraText)
            strMediaDetails = c.ExtraText.Split("|"c)

            ' - Set control to display pop-up menu
            lstOverheads.ContextMenuStrip = Me.mnuMediaPopup
        Else
            ' - Reset to blank for all non-media items
            lstOverheads.ContextMenuStrip = Nothing
        End If
    End Sub

    Private Sub lstOverheads_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstOverheads.SelectedIndexChanged
        If Me.lstOverheads.SelectedIndex >= 0 Then
            ' The black page cannot be deleted or moved, and it clears the preview instead of
            ' showing one.
            If lstOverheads.SelectedItem.ToString = mstrBlackPage Then
                cmdDeleteItem.Enabled = False
                cmdMoveUp.Enabled = False
                cmdMoveDown.Enabled = False
                If lstOverheads.SelectedItem.ToString <> mstrBlackPage Then
                    DisplayPreview(CType(lstOverheads.SelectedItem, clsListItem).IntegerValue)
                Else
                    ClearPreview()
                End If
            Else
                cmdDeleteItem.Enabled = True
                cmdMoveUp.Enabled = True
                cmdMoveDown.Enabled = True
                ' Any other entry re-enables editing and previews by the entry's IntegerValue.
                DisplayPreview(CType(lstOverheads.SelectedItem, clsListItem).IntegerValue)
            End If
        End If
    End Sub

    Public Sub CheckForBackgroundImage(ByVal piBkType As BackgroundImageType, ByVal pstrPageRef As String)
        Dim strImage As String

        ' Nothing changes when no entry is shown. Otherwise the image is chosen from the shown
        ' entry's ExtraText.
        If mlngSelected <> -1 Then
            strImage = CStr(GetImageName(piBkType, pstrPageRef, CType(lstOverheads.Items(mlngSelected), clsListItem).ExtraText)).Trim
            If strImage <> "" Then
                ' A non-blank name is resolved under ImagePath. A blank one clears the background
                ' image setting.
                INIFile.OHD.BGImage = IO.Path.Combine(INIFile.ImagePath, strImage)
            Else
                INIFile.OHD.BGImage = ""
            End If
        End If
    End Sub

    Private Sub ClearPreview()
        Dim lngCounter As Integer

        Me.lblItemSelection.Visible = False

        ' Walks backwards because RemoveAt shifts later controls down. Only ctlDisplay children
        ' are removed.
        For lngCounter = pnlPreview.Controls.Count - 1 To 0 Step -1
            If TypeOf pnlPreview.Controls(lngCounter) Is ctlDisplay Then
                With CType(pnlPreview.Controls(lngCounter), ctlDisplay)
                    ' Handlers are detached before each control is disposed so the form keeps no
                    ' event links to them.
                    RemoveHandler .DisplayMouseEnter, AddressOf PreviewItemMouseEnter
                    RemoveHandler .DisplayMouseLeave, AddressOf PreviewItemMouseLeave
                    pnlPreview.Controls.RemoveAt(lngCounter)
                    .Dispose()
                End With
            End If
        Next

        ' The scrollbar is reset and hidden for the next preview.
        scrPreview.Value = 0
        scrPreview.Visible = False

        pnlPreview.Refresh()
    End Sub

    Private Sub DisplayPreview(ByVal pintSongID As Integer)
        ' Single-argument form that passes False as the second argument.
        DisplayPreview(pintSongID, False)
    End Sub
End Class
