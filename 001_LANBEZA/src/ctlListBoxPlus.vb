' Owner-drawn list box that fills itself from a record list object, colours each row by bookmark,
' inactive, highlight and selection state, and offers a right-click bookmark or record menu.
' LoadData pulls records through RecordList, turns each into a list item and restores the
' selection, and RefreshList wraps it to keep the scroll position. MeasureItem and DrawItem share
' one split rule: text before the first '|' is the main line, text after it is a grey second line,
' and tab characters place columns at stops added with AddTab. ListType and PopupType steer
' loading, painting and the mouse handlers, so they should be set before the list is loaded or
' shown.
Imports System.Text.RegularExpressions

#Region "List Box Control"
Partial Public Class ctlListBoxPlus

    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As IntPtr, _
                                                                ByVal wMsg As Integer, _
                                                                ByVal wParam As Integer, _
                                                                ByVal lParam As Integer _
                                                               ) As Integer

    ''' <summary>
    ''' Win32 list box message codes, compared in WndProc and used with SendMessage when item
    ''' heights are pushed back to the native control.
    ''' </summary>
    Private Shared ReadOnly LB_ADDSTRING As Int32 = &H180
    Private Shared ReadOnly LB_INSERTSTRING As Int32 = &H181
    Private Shared ReadOnly LB_DELETESTRING As Int32 = &H182
    Private Shared ReadOnly LB_RESETCONTENT As Int32 = &H184
    Private Shared ReadOnly LB_SETITEMHEIGHT As Int32 = &H1A0

    Private Shared ReadOnly WM_VSCROLL As Int32 = 277   ' vertical scroll message

    ''' <summary>
    ''' Tab stop pixel offsets used by DrawItem; index 0 holds -1 when no stops are set, and the
    ''' array always has at least one element.
    ''' </summary>
    Private miTabs() As Integer

    Private mintListType As ListTypes = ListTypes.NoList
    ''' <summary>
    ''' Index drawn in black with "&gt; &lt;" markers; -1 means no item is highlighted.
    ''' </summary>
    Private mintHighlight As Integer = -1
    Private mintPopupType As Integer = PopupTypes.None

    ''' <summary>
    ''' Type-ahead buffer built by KeyPress and emptied by the timer tick or Escape.
    ''' </summary>
    Private mstrListBoxKeys As String

    Private mblnLyricEditing As Boolean

    ''' <summary>
    ''' Last measured height per item index, grown on demand by MeasureItem and read by
    ''' ListItemHeight.
    ''' </summary>
    Private mintItemHeight() As Integer

    ''' <summary>
    ''' Menu chosen by PopupType, kept so MouseDown can put it back after a right-click on empty
    ''' space cleared ContextMenuStrip.
    ''' </summary>
    Private mnuPopupHold As ContextMenuStrip

    Private mstrExtraField As String = ""
    ''' <summary>
    ''' Upper bound in pixels for a measured item height, so a very long wrapped string cannot make
    ''' one row fill the list.
    ''' </summary>
    Private miMaxItemHeight As Integer = 160

#Region "Events"

#Region "'ItemsChanged' Event"
    Public Event ItemsChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raises ItemsChanged for add, insert, delete and reset messages and ListScrolled for vertical
    ''' scrolling. Both events fire before MyBase.WndProc runs, so a handler sees the native list
    ''' before the message has been applied.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        If (m.Msg = LB_ADDSTRING) OrElse (m.Msg = LB_INSERTSTRING) _
           OrElse (m.Msg = LB_DELETESTRING) OrElse (m.Msg = LB_RESETCONTENT) Then
            RaiseEvent ItemsChanged(Me, EventArgs.Empty)
        End If
        If m.Msg = WM_VSCROLL Then
            RaiseEvent ListScrolled(Me, EventArgs.Empty)
        End If
        MyBase.WndProc(m)
    End Sub
#End Region

#Region "'ListScrolled' Event"
    Public Event ListScrolled(ByVal sender As Object, ByVal e As EventArgs)
#End Region

#Region "'BookmarkAdded' Event"
    Public Event BookmarkAdded(ByVal pintRecordID As Integer)
#End Region

#Region "'BookmarkRemoved' Event"
    Public Event BookmarkRemoved(ByVal pintRecordID As Integer)
#End Region

#Region "'SearchActive' Event"
    Public Event SearchIsActive(ByVal Status As Boolean)
#End Region

#Region "'RecordCountChanged' Event"
    Public Event RecordCountChanged(ByVal RecCount As Integer)
#End Region

#End Region

#Region "List Property Procedures"

#Region "'RecordList' Property"
    Public Property RecordList() As clsRecordList
        Get
            RecordList = mcRecordList
        End Get
        Set(ByVal value As clsRecordList)
            mcRecordList = value
        End Set
    End Property
    Private mcRecordList As clsRecordList
#End Region

#Region "'ListDisplayExtra' Property"
    Public Property ListDisplayExtra() As String
        Get
            Return mstrListExtra
        End Get
        Set(ByVal Value As String)
            mstrListExtra = Value
            ' Pushes the new value straight into the record list; the list text changes only after
            ' the next LoadData.
            Call UpdateListExtra(mstrListExtra)
        End Set
    End Property
    Private mstrListExtra As String
#End Region

#Region "'ExtraField' Property"
    Public Property ExtraField() As String
        Get
            Return mstrExtraField
        End Get
        Set(ByVal Value As String)
            mstrExtraField = Value
        End Set
    End Property
#End Region

#Region "'AddTab' Method"
    ''' <summary>
    ''' Appends a tab stop. After ClearTabs the array is {-1}, so AddTab(100) overwrites the
    ''' sentinel giving {100}, and AddTab(200) then grows it to {100, 200}.
    ''' </summary>
    Public Sub AddTab(ByVal piTabStop As Integer)

        If miTabs(0) = -1 Then
            miTabs(0) = piTabStop
            Exit Sub
        End If
        ' ReDim to the current length adds exactly one slot, because VB bounds are upper indexes.
        ReDim Preserve miTabs(miTabs.Length)
        miTabs(miTabs.Length - 1) = piTabStop
    End Sub
#End Region

#Region "'ClearTabs' Method"
    Public Sub ClearTabs()

        ' Resets to the one-element sentinel form that DrawItem tests through miTabs(0) = -1.
        ReDim miTabs(0)
        miTabs(0) = -1
    End Sub
#End Region

#Region "'LyricEdit' Property"
    Public Property LyricEdit() As Boolean

        Get
            Return mblnLyricEditing
        End Get
        Set(ByVal Value As Boolean)
            mblnLyricEditing = Value
        End Set
    End Property
#End Region

#Region "'ListItemHeight' Method"
    ''' <summary>
    ''' Reads the cached height from MeasureItem; an index that was never measured past the array's
    ''' end raises IndexOutOfRangeException.
    ''' </summary>
    Public Function ListItemHeight(ByVal Index As Integer) As Integer
        Return mintItemHeight(Index)
    End Function
#End Region

#Region "'PopupType' Property"
    Public Property PopupType() As Integer
        Get
            Return mintPopupType
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the menu here also makes it the one MouseDown restores. A value outside
            ' the listed cases leaves the current menu in place, but it is still copied into the
            ' held menu.
            mintPopupType = Value

            Select Case mintPopupType
                Case PopupTypes.None
                    Me.ContextMenuStrip = Nothing
                Case PopupTypes.Bookmarks
                    Me.ContextMenuStrip = Me.mnuBookmarkPopup
                Case PopupTypes.SongLists
                    Me.ContextMenuStrip = frmMDIMain.mnuSongPopup
                Case PopupTypes.ContactLists
                    Me.ContextMenuStrip = frmMDIMain.mnuContactPopup
                Case PopupTypes.MeetingLists
                    Me.ContextMenuStrip = frmMDIMain.mnuMeetingPopup
            End Select
            mnuPopupHold = Me.ContextMenuStrip
        End Set
    End Property
#End Region

#Region "'ListType' Property"
    Friend Property ListType() As ListTypes

        Get
            Return mintListType
        End Get
        Set(ByVal Value As ListTypes)

            mintListType = Value
        End Set
    End Property
#End Region

#Region "'HighlightItem' Property"
    Public Property HighlightItem() As Integer
        Get
            Return mintHighlight
        End Get
        Set(ByVal Value As Integer)
            ' Values past the last item are ignored; negative values are accepted and match no row
            ' when painting.
            If Value <= Me.Items.Count - 1 Then
                mintHighlight = Value
            End If
        End Set
    End Property
#End Region

#End Region

#Region "'ItemData' Method"

    Public Function ItemData(ByVal Index As Integer) As Integer

        ' Every item must be a clsListItem or the cast throws; the returned number is what the
        ' bookmark checks and menu handlers treat as the record ID.
        Return CType(Me.Items(Index), clsListItem).IntegerValue
    End Function
#End Region

#Region "'Disposed' Event"

    ''' <summary>
    ''' Drops the menu references and resets the record list so it does not outlive the control.
    ''' </summary>
    Private Sub clsListBoxPlus_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        mnuBookmarkPopup = Nothing
        mnuBookmarkMark = Nothing
        mnuBookmarkUnmark = Nothing
        If mcRecordList IsNot Nothing Then
            mcRecordList.ResetClass()
            mcRecordList = Nothing

        End If
    End Sub
#End Region

#Region "'MeasureItem' Event"
    ''' <summary>
    ''' Sets a variable row height for owner-drawn items and caches it in mintItemHeight.
    ''' SizeChanged also calls it directly with a throwaway Graphics to recompute every row.
    ''' </summary>
    Private Sub clsListBoxPlus_MeasureItem(ByVal sender As Object, ByVal e As System.Windows.Forms.MeasureItemEventArgs) Handles Me.MeasureItem
        Dim strTMP As String
        Dim iTmpHt As Integer
        Dim iTmpFontHt As Integer

        ' A sited control, as in a designer, keeps the default height and caches nothing.
        If Me.Site IsNot Nothing Then Exit Sub

        If e.Index > -1 Then
            If UBound(mintItemHeight) < e.Index Then
                ReDim Preserve mintItemHeight(e.Index)
            End If

            'Get the string, and use it to calculate the height when
            'word wrapped on the current font
            strTMP = Me.Items(e.Index).ToString
            ' The one pixel is trimmed from each measurement, and the result is then capped at
            ' miMaxItemHeight.
            iTmpHt = CInt(e.Graphics.MeasureString(strTMP, Font).Height - 1)
            If iTmpHt > miMaxItemHeight Then
                iTmpHt = miMaxItemHeight
            End If
            iTmpFontHt = CInt(e.Graphics.MeasureString("X", Font).Height - 1)

            ' A row with text after the '|' that measured only one line high is doubled so the
            ' second line fits. With a line height of 15, "Title|note" measures 15, which is not
            ' above 15, so the row becomes 30. A multi-line row keeps its measured height.
            If strTMP.Contains("|") Then
                ' A string containing '|' always splits into at least two parts, so index 1
                ' exists; both sides of this And are evaluated.
                If Regex.Split(strTMP, "\|", RegexOptions.IgnoreCase)(1) <> "" _
                And iTmpHt <= iTmpFontHt Then
                    iTmpHt = iTmpHt * 2
                End If
            End If

            e.ItemHeight = iTmpHt
            e.ItemWidth = Me.Width

            mintItemHeight(e.Index) = e.ItemHeight

        End If

    End Sub
#End Region

#Region "'MouseDown' Event"
    ''' <summary>
    ''' Only a right click does anything. It decides whether a context menu appears and prepares its
    ''' contents for the item under the pointer.
    ''' </summary>
    Private Sub clsListBoxPlus_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Dim blnIsMarked As Boolean
        Dim intIndex As Integer
        Dim intID As Integer

        If e.Button = System.Windows.Forms.MouseButtons.Right Then

            intIndex = Me.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))

            ' A click on empty space, or on an empty list, clears ContextMenuStrip so no menu
            ' opens. The held copy brings it back on the next click that lands on an item.
            If intIndex >= 0 And intIndex <= Me.Items.Count - 1 Then
                If Me.Items.Count > 0 Then

                    If Me.ContextMenuStrip Is Nothing Then
                        Me.ContextMenuStrip = mnuPopupHold
                    End If

                    If mintPopupType = PopupTypes.Bookmarks Then
                        ' The mark check uses the record ID of the clicked row and the bookmark
                        ' set for the current ListType. Any other list type leaves blnIsMarked
                        ' False, so Mark is offered.
                        Select Case mintListType
                            Case ListTypes.SongList
                                If modGeneral.gcBookmarks.IsSongMarked(ItemData(intIndex)) Then
                                    blnIsMarked = True
                                End If
                            Case ListTypes.MeetingList
                                If modGeneral.gcBookmarks.IsMeetingMarked(ItemData(intIndex)) Then
                                    blnIsMarked = True
                                End If
                            Case ListTypes.ContactList
                                If modGeneral.gcBookmarks.IsContactMarked(ItemData(intIndex)) Then
                                    blnIsMarked = True
                                End If
                            Case ListTypes.ResourceList
                                If modGeneral.gcBookmarks.IsResourceMarked(ItemData(intIndex)) Then
                                    blnIsMarked = True
                                End If
                        End Select
                        ' A separator row leaves both menu items as they were from the previous
                        ' click.
                        If Me.Items(intIndex).ToString = "-" Then Exit Sub
                        If blnIsMarked Then
                            mnuBookmarkMark.Visible = False
                            mnuBookmarkUnmark.Visible = True
                            ' The row index is stored in the Tag, and the Click handlers read it
                            ' back to find the record.
                            mnuBookmarkUnmark.Tag = intIndex
                        Else
                            mnuBookmarkMark.Visible = True
                            mnuBookmarkUnmark.Visible = False
                            mnuBookmarkMark.Tag = intIndex
                        End If

                    End If

                    ' The record popups live on the main form, so the clicked record's ID is
                    ' handed over before the menu opens.
                    If mintPopupType = PopupTypes.SongLists Then
                        intID = CType(Me.Items(intIndex), clsListItem).IntegerValue
                        frmMDIMain.SetSongPopupID(intID, mblnLyricEditing, "")
                    End If

                    If mintPopupType = PopupTypes.ContactLists Then
                        intID = CType(Me.Items(intIndex), clsListItem).IntegerValue
                        frmMDIMain.SetContactPopupID(intID)
                    End If

                    If mintPopupType = PopupTypes.MeetingLists Then
                        intID = CType(Me.Items(intIndex), clsListItem).IntegerValue
                        frmMDIMain.SetMeetingPopupID(intID)
                    End If

                Else
                    Me.ContextMenuStrip = Nothing
                End If
            Else
                Me.ContextMenuStrip = Nothing

            End If

        End If

    End Sub
#End Region

#Region "'MouseMove' Event"
    ''' <summary>
    ''' Shows the main text of the row under the pointer as a tooltip, but only when it is wider
    ''' than the list's display area.
    ''' </summary>
    Private Sub MouseOverList(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) _
    Handles Me.MouseMove

        Dim intIndex As Integer
        Dim g As Graphics
        Dim strText As String

        ' A Graphics for the control is created on each move, used only for measuring, and
        ' disposed at the end.
        g = Graphics.FromHwnd(Me.Handle)

        intIndex = Me.IndexFromPoint(New System.Drawing.Point(eventArgs.X, eventArgs.Y))

        If intIndex >= 0 And intIndex <= Me.Items.Count Then

            strText = Me.Items(intIndex).ToString

            If strText.Contains("|") Then
                ' Only the text before the first '|' is measured and shown, matching the first
                ' line that DrawItem paints.
                strText = Regex.Split(strText, "\|", RegexOptions.IgnoreCase)(0)
            End If

            If g.MeasureString(strText, Me.Font).Width > Me.DisplayRectangle.Width Then
                ' The tip is set only when it differs, so moving within the same long row does not
                ' reset it on every event.
                If Me.ToolTip1.GetToolTip(Me) <> strText Then
                    Me.ToolTip1.SetToolTip(Me, strText)
                End If
            Else
                Me.ToolTip1.SetToolTip(Me, "")
            End If
        Else ' no list item
            Me.ToolTip1.SetToolTip(Me, "")
        End If

        g.Dispose()
    End Sub
#End Region

#Region "'DrawItem' Event"
    ''' <summary>
    ''' Paints one row. Colour is decided in rising priority: marked rows get light green, inactive
    ''' contacts get grey text, the highlighted row is black on white, and selection overrides them
    ''' all. A row that is both marked and selected is drawn in system highlight colours.
    ''' </summary>
    Private Sub DrawListItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Me.DrawItem
        Dim brush As Brush

        ' Nothing is painted while the control is sited, matching MeasureItem.
        If Me.Site Is Nothing Then
            e.DrawBackground()

            Dim bkcolor As Color = Color.FromKnownColor(KnownColor.Window)
            Dim fgcolor As Color = Color.FromKnownColor(KnownColor.ControlText)
            Dim fg2color As Color = Color.Gray

            Dim fnt As Font = Font
            Dim blnMarked As Boolean = False
            Dim blnDeleted As Boolean = False
            Dim blnCurrent As Boolean = False
            Dim strTMP As String = ""
            Dim strSec As String = ""
            Dim iItmHt As Integer = 0

            If e.Index >= 0 Then

                Select Case mintListType
                    Case ListTypes.SongList
                        If modGeneral.gcBookmarks.IsSongMarked(Me.ItemData(e.Index)) Then
                            blnMarked = True
                        End If
                    Case ListTypes.MeetingList
                        If modGeneral.gcBookmarks.IsMeetingMarked(Me.ItemData(e.Index)) Then
                            blnMarked = True
                        End If
                    Case ListTypes.ContactList
                        If modGeneral.gcBookmarks.IsContactMarked(Me.ItemData(e.Index)) Then
                            blnMarked = True
                        End If
                        ' Only contact lists check the database for inactive records; those are
                        ' greyed but still listed.
                        If Not modDB.IsContactActive(Me.ItemData(e.Index)) Then
                            blnDeleted = True
                        End If
                    Case ListTypes.ResourceList
                        If modGeneral.gcBookmarks.IsResourceMarked(Me.ItemData(e.Index)) Then
                            blnMarked = True
                        End If

                End Select

            End If

            If blnMarked Then
                bkcolor = Color.FromKnownColor(KnownColor.LightGreen)
                fgcolor = Color.FromKnownColor(KnownColor.Black)
            End If

            If blnDeleted Then
                fgcolor = Color.FromKnownColor(KnownColor.DarkGray)
            End If

            If e.Index = Me.HighlightItem Then
                bkcolor = Color.FromKnownColor(KnownColor.Black)
                fgcolor = Color.FromKnownColor(KnownColor.White)
                ' blnCurrent adds "> " before and " <" after the row text when it is drawn.
                blnCurrent = True
            End If

            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                bkcolor = Color.FromKnownColor(KnownColor.Highlight)
                fgcolor = Color.FromKnownColor(KnownColor.HighlightText)
                fg2color = Color.FromKnownColor(KnownColor.DarkSlateGray)
            End If

            '--Fill the bounds (as determined by DrawMode and ItemHeight) 
            '  of the item with color depending on whether the item has 
            '  been selected
            brush = New SolidBrush(bkcolor)
            e.Graphics.FillRectangle(brush, e.Bounds)
            brush.Dispose()
            brush = New SolidBrush(fgcolor)

            '--Draw the text within the given bounds using the chosen foreground
            'color

            If e.Index >= 0 Then

                strTMP = Me.Items(e.Index).ToString

                ' A row whose whole text is "-" is drawn as a black line across the middle of its
                ' bounds, which is the separator LoadData inserts in meeting lists.
                If strTMP = "-" Then
                    e.Graphics.DrawLine(System.Drawing.Pens.Black, _
                        e.Bounds.X, e.Bounds.Y + e.Bounds.Height \ 2, _
                        e.Bounds.X + e.Bounds.Width, e.Bounds.Y + e.Bounds.Height \ 2)
                Else

                    If strTMP.Contains("|") Then
                        ' Only the part after the first '|' becomes the second line; text after
                        ' any further '|' is dropped.
                        strSec = Regex.Split(strTMP, "\|", RegexOptions.IgnoreCase)(1)
                        strTMP = Regex.Split(strTMP, "\|", RegexOptions.IgnoreCase)(0)
                    End If

                    iItmHt = CInt(e.Graphics.MeasureString(strTMP, fnt).Height - 1)
                    ' A measured height of zero becomes -1 after the trim, and 18 pixels is used
                    ' in its place.
                    If iItmHt = -1 Then iItmHt = 18

                    ' Tab columns are used only when the text has a tab and at least one stop
                    ' exists; otherwise the row is drawn as one string from the left edge.
                    If strTMP.Contains(vbTab) And Not miTabs(0) = -1 Then

                        Dim strTabs() As String = Regex.Split(strTMP, vbTab)
                        Dim i As Integer
                        Dim iTab As Integer = 0
                        Dim itmr As Integer = 0
                        Dim Offset As Integer = 0

                        ' Column i starts at stop i-1, and columns past the last stop step 30
                        ' pixels beyond the previous one. itmr accumulates the stop values used so
                        ' far, and a column is pushed right until its stop is at least that total.
                        ' With stops {100, 200} and "a\tb\tc\td", the columns start at 0, 100, 200
                        ' and then 320, because 230 is raised in 30-pixel steps until it passes
                        ' the running total of 300.
                        For i = 0 To strTabs.Length - 1
                            Offset = i
                            If i <= 0 Then                      'first item, don't tab
                            ElseIf i <= miTabs.Length Then      'if within list of tab stops, use it
                                iTab = miTabs(i - 1)
                            Else                                'if beyond list of tab stops, use the last one +30
                                iTab = iTab + 30
                            End If
                            While itmr > iTab
                                If miTabs.Length - 1 > Offset + 1 Then
                                    Offset += 1
                                    iTab = miTabs(Offset)
                                Else
                                    iTab = iTab + 30
                                End If
                            End While
                            itmr = itmr + iTab
                            ' With a second line, each column is limited to the first line's
                            ' height so it does not overlap the grey text below.
                            TextRenderer.DrawText(e.Graphics, IIf(blnCurrent And i = 0, "> ", "").ToString & strTabs(i) & _
                                      IIf(blnCurrent And i = strTabs.Length - 1, " <", "").ToString, fnt, _
                                      New Drawing.Rectangle(e.Bounds.X + iTab, e.Bounds.Y, e.Bounds.Width, _
                                      IIf(strSec <> "", iItmHt, e.Bounds.Height)), _
                                      fgcolor, TextFormatFlags.NoPrefix)
                        Next

                    Else

                        TextRenderer.DrawText(e.Graphics, IIf(blnCurrent, "> ", "").ToString & strTMP & _
                            IIf(blnCurrent, " <", "").ToString, fnt, _
                            New Drawing.Rectangle(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, _
                            IIf(strSec <> "", iItmHt, e.Bounds.Height)), _
                            fgcolor, TextFormatFlags.NoPrefix)

                    End If


                    If strSec <> "" Then
                        Dim intItmHeight As Integer
                        ' The second line takes the rest of the row, but gets twice the first
                        ' line's height if less than one line is left. A 30-pixel row with a
                        ' 15-pixel first line gives 15, while a 20-pixel row gives 30.
                        intItmHeight = e.Bounds.Height - iItmHt
                        If intItmHeight < iItmHt Then
                            intItmHeight = iItmHt * 2
                        End If

                        ' The second line is indented by the first tab stop and word-wrapped in
                        ' grey, or in dark slate grey when the row is selected.
                        TextRenderer.DrawText(e.Graphics, strSec, fnt, _
                            New Drawing.Rectangle(e.Bounds.X + miTabs(0), e.Bounds.Y + iItmHt, e.Bounds.Width - miTabs(0), intItmHeight), _
                            fg2color, TextFormatFlags.NoPrefix Or TextFormatFlags.WordBreak)
                    End If
                End If

            End If

            brush.Dispose()

            e.DrawFocusRectangle()

        End If
    End Sub
#End Region

#Region "'RefreshList' Method"

    ''' <summary>
    ''' Reloads the list while keeping the scroll position. Unless pblnNoIndex is True, it reselects
    ''' the previous index, and then the first item whose Value equals pstrSelectValue, which wins
    ''' if found.
    ''' </summary>
    Public Sub RefreshList(ByVal pstrSelectValue As String, ByVal pblnNoIndex As Boolean)
        Dim Index As Integer
        Dim SelectedIndex As Integer

        Index = TopIndex
        SelectedIndex = Me.SelectedIndex
        LoadData()
        Me.TopIndex = Index                    'reset position same as before reload

        If Not pblnNoIndex Then

            If SelectedIndex >= 0 Then
                ' The old index is restored only when at least one item follows it in the reloaded
                ' list.
                If Me.Items.Count > SelectedIndex + 1 Then
                    Me.SelectedIndex = SelectedIndex   'reset to previously selected item
                End If
            End If

            If pstrSelectValue <> "" Then                 'otherwise reselect the previous selected value
                For Index = 0 To Me.Items.Count - 1
                    If CType(Me.Items(Index), clsListItem).Value = pstrSelectValue Then
                        Me.SelectedIndex = Index
                        Exit For
                    End If
                Next
            End If

        End If

    End Sub
#End Region

#Region "'LoadData' Method"
    ''' <summary>
    ''' Rebuilds Items from mcRecordList for the current ListType, raising RecordCountChanged and
    ''' SearchIsActive with the fresh counts before the items are added. It does nothing while the
    ''' global database name or path is empty, and it leaves the list untouched for NoList.
    ''' </summary>
    Public Sub LoadData()
        Dim intLoop As Integer
        Dim blnMtgPastMarked As Boolean = False
        Dim intCurIndex As Integer = -1
        Dim strCurValue As String = ""

        If gstrDBName = "" Or gstrDBPath = "" Then Exit Sub

        ' The selected index and value are saved so selection can be put back only if the same
        ' value is still at the same index.
        If Me.SelectedIndex >= 0 Then
            intCurIndex = Me.SelectedIndex
            strCurValue = CType(Me.SelectedItem, clsListItem).Value

        End If

        ' Drawing is suspended for the whole rebuild and resumed at the end, so the list is not
        ' repainted after each Add.
        modGeneral.DisableDrawing(Me)


        Select Case mintListType
            Case ListTypes.SongList

                ' The extra field must reach the record list before GetList so the fetched song
                ' records carry it.
                mcRecordList.ExtraField = Me.ExtraField

                mcRecordList.GetList()

                RaiseEvent RecordCountChanged(mcRecordList.Records.Count)
                RaiseEvent SearchIsActive(mcRecordList.SearchActive)

                Me.Items.Clear()
                For intLoop = 0 To mcRecordList.Records.Count - 1

                    If Me.ExtraField <> "" Then
                        ' When an extra field is set, each song record must be a SongRecord,
                        ' because its ExtraField becomes the item's third value.
                        Me.Items.Add(New clsListItem(mcRecordList.RecordText(intLoop), _
                            mcRecordList.Records(intLoop).RecordID.ToString, _
                            CType(mcRecordList.Records(intLoop), clsSongList.SongRecord).ExtraField))
                    Else
                        Me.Items.Add(New clsListItem(mcRecordList.RecordText(intLoop), _
                            mcRecordList.Records(intLoop).RecordID.ToString))
                    End If
                Next

            Case ListTypes.MeetingList

                mcRecordList.GetList()

                RaiseEvent RecordCountChanged(mcRecordList.Records.Count)
                RaiseEvent SearchIsActive(mcRecordList.SearchActive)

                Me.Items.Clear()
                For intLoop = 0 To mcRecordList.Records.Count - 1

                    If Not blnMtgPastMarked Then
                        ' The text before the first tab of each meeting record must parse as a
                        ' date, or ToDateTime throws. The first record dated before now gets a "-"
                        ' separator inserted ahead of it, once only, and not when it would be the
                        ' first row. Dates future, future, past, past give F, F, -, P, P.
                        If Convert.ToDateTime(LeftStr(mcRecordList.Records(intLoop).RecordText, _
                            mcRecordList.Records(intLoop).RecordText.IndexOf(Convert.ToChar(9).ToString))) < Now Then
                            If Me.Items.Count <> 0 Then
                                Me.Items.Add(New clsListItem("-", "0"))
                            End If
                            blnMtgPastMarked = True
                        End If
                    End If

                    Me.Items.Add(New clsListItem(mcRecordList.RecordText(intLoop), _
                        mcRecordList.Records(intLoop).RecordID.ToString))
                Next

            Case ListTypes.ContactList, ListTypes.ResourceList
                mcRecordList.GetList()

                RaiseEvent RecordCountChanged(mcRecordList.Records.Count)
                RaiseEvent SearchIsActive(mcRecordList.SearchActive)

                Me.Items.Clear()
                For intLoop = 0 To mcRecordList.Records.Count - 1
                    Me.Items.Add(New clsListItem(mcRecordList.RecordText(intLoop), _
                        mcRecordList.Records(intLoop).RecordID.ToString))
                Next

        End Select


        If intCurIndex <> -1 Then
            If Me.Items.Count - 1 >= intCurIndex Then
                ' The old index is reselected only if it still holds the same Value, so a reload
                ' that shifted rows leaves nothing selected.
                If CType(Me.Items(intCurIndex), clsListItem).Value = strCurValue Then
                    Me.SelectedIndex = intCurIndex
                End If
            End If
        End If

        modGeneral.EnableDrawing(Me)

    End Sub
#End Region

#Region "'KeyPress' Event"
    ''' <summary>
    ''' Implements type-ahead: letters, digits, space, apostrophe and comma build a prefix that
    ''' FindString looks up and selects. Pressing "a" then "m" quickly selects the first item
    ''' starting with "am", and a failed lookup clears the selection. Every key is marked handled,
    ''' so the base list box does no keystroke search of its own.
    ''' </summary>
    Private Sub lstItems_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim Key As Integer
        Dim i As Integer

        Key = modGeneral.AscStr(eventArgs.KeyChar)

        ' Alt and Ctrl combinations are swallowed without touching the buffer.
        If My.Computer.Keyboard.AltKeyDown Or My.Computer.Keyboard.CtrlKeyDown Then
            eventArgs.Handled = True
            Exit Sub
        End If

        ' ToUpper lets lower-case letters pass the check, but the character is appended in its
        ' original case.
        If "1234567890ABCDEFGHIJKLMNOPQRSTUVWXYZ ',".Contains(eventArgs.KeyChar.ToString.ToUpper) Then
            mstrListBoxKeys = mstrListBoxKeys & eventArgs.KeyChar
            i = Me.FindString(mstrListBoxKeys)
            Me.SelectedIndex = i
            ' Zeroing Key keeps the Escape test below from firing for a key already used for the
            ' search.
            Key = 0
            ' Turning the timer off and on restarts its interval, so the buffer is cleared only
            ' after a pause in typing.
            tmrListBoxKeyPress.Enabled = False
            tmrListBoxKeyPress.Enabled = True
        End If

        If Key = System.Convert.ToInt32(System.Windows.Forms.Keys.Escape) Then
            mstrListBoxKeys = ""
            tmrListBoxKeyPress.Stop()
            tmrListBoxKeyPress.Start()
        End If

        eventArgs.Handled = True
    End Sub
#End Region

#Region "'tmrListBoxKeyPress Timer' Event & 'New' Code"
    ''' <summary>
    ''' Empties the type-ahead buffer so the next key starts a new search; the timer keeps running.
    ''' </summary>
    Private Sub tmrListBoxKeyPress_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrListBoxKeyPress.Tick
        mstrListBoxKeys = ""
    End Sub

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' One-element height cache so UBound works in the first MeasureItem call.
        mintItemHeight = New Integer() {0}
        ' The tab sentinel must exist before any row is painted, since DrawItem reads miTabs(0).
        Call ClearTabs()
        ' Mono's ListBox sends none of the LB_ messages that WndProc raises ItemsChanged for; its item
        ' collection tells of each add, insert, remove and clear through an internal event instead.
        Dim objItemsEvent As Reflection.EventInfo = Items.GetType.GetEvent("UIACollectionChanged", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If objItemsEvent IsNot Nothing Then objItemsEvent.GetAddMethod(True).Invoke(Items, New Object() {New System.ComponentModel.CollectionChangeEventHandler(Sub(sender, e) RaiseEvent ItemsChanged(Me, EventArgs.Empty))})
    End Sub


#End Region

#Region "Popup Menu Events"
    ''' <summary>
    ''' Bookmarks the record of the row saved in the Tag by MouseDown, raises BookmarkAdded with its
    ''' record ID, and reloads so the row is repainted in the marked colours.
    ''' </summary>
    Private Sub mnuBookmarkMark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBookmarkMark.Click
        Dim intStart As Integer

        intStart = CType(Me.mnuBookmarkMark.Tag, Integer)
        Select Case mintListType
            Case ListTypes.SongList
                gcBookmarks.AddSong(Me.ItemData(intStart))
            Case ListTypes.MeetingList
                gcBookmarks.AddMeeting(Me.ItemData(intStart))
            Case ListTypes.ContactList
                gcBookmarks.AddContact(Me.ItemData(intStart))
            Case ListTypes.ResourceList
                gcBookmarks.AddResource(Me.ItemData(intStart))
        End Select
        RaiseEvent BookmarkAdded(Me.ItemData(intStart))

        Call RefreshList("", False)
    End Sub

    ''' <summary>
    ''' Removes the bookmark for the row saved in the Tag by MouseDown, raises BookmarkRemoved with
    ''' its record ID, and reloads so the marked colours go away.
    ''' </summary>
    Private Sub mnuBookmarkUnmark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBookmarkUnmark.Click
        Dim intStart As Integer

        intStart = CType(Me.mnuBookmarkUnmark.Tag, Integer)
        Select Case mintListType
            Case ListTypes.SongList
                gcBookmarks.RemoveSong(Me.ItemData(intStart))
            Case ListTypes.MeetingList
                gcBookmarks.RemoveMeeting(Me.ItemData(intStart))
            Case ListTypes.ContactList
                gcBookmarks.RemoveContact(Me.ItemData(intStart))
            Case ListTypes.ResourceList
                gcBookmarks.RemoveResource(Me.ItemData(intStart))
        End Select
        RaiseEvent BookmarkRemoved(Me.ItemData(intStart))

        Call RefreshList("", False)
    End Sub
#End Region

#Region "Resize/Refresh Redraw Code"

    ''' <summary>
    ''' In variable-height owner-draw mode, remeasures every item against the current width and
    ''' sends each height to the native list with LB_SETITEMHEIGHT, where wParam is the item index.
    ''' A 1x1 bitmap supplies a Graphics for measuring, and each item starts from the fixed
    ''' ItemHeight, which stays in place if MeasureItem exits early.
    ''' </summary>
    Private Sub clsListBoxPlus_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Dim lbl As ctlListBoxPlus
        Dim item As Integer
        Dim ev As MeasureItemEventArgs

        If Not Me.DesignMode() AndAlso Me.DrawMode = Windows.Forms.DrawMode.OwnerDrawVariable Then
            lbl = DirectCast(sender, ctlListBoxPlus)
            For item = 0 To lbl.Items.Count - 1
                Using bmp As New System.Drawing.Bitmap(1, 1), gr As Graphics = System.Drawing.Graphics.FromImage(bmp)
                    ev = New MeasureItemEventArgs( _
                        gr, _
                        item, _
                        lbl.ItemHeight _
                       )
                    clsListBoxPlus_MeasureItem(sender, ev)
                    SendMessage(lbl.Handle, LB_SETITEMHEIGHT, item, ev.ItemHeight)
                End Using
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs the resize remeasure on demand, for when item text changes without a size change.
    ''' </summary>
    Public Sub ForceItemRedraw()
        Call clsListBoxPlus_SizeChanged(Me, New System.EventArgs)
    End Sub
#End Region

#Region "Bookmark Methods"
    ''' <summary>
    ''' Bookmarks a record by ID for the current list type and reloads. Unlike the menu handler, it
    ''' raises no BookmarkAdded event.
    ''' </summary>
    Public Sub AddBookmark(ByVal pintRecordID As Integer)
        Select Case mintListType
            Case ListTypes.SongList
                gcBookmarks.AddSong(pintRecordID)
            Case ListTypes.MeetingList
                gcBookmarks.AddMeeting(pintRecordID)
            Case ListTypes.ContactList
                gcBookmarks.AddContact(pintRecordID)
            Case ListTypes.ResourceList
                gcBookmarks.AddResource(pintRecordID)
        End Select
        Call RefreshList("", False)
    End Sub

    ''' <summary>
    ''' Removes a record's bookmark for the current list type and reloads. Unlike the menu handler,
    ''' it raises no BookmarkRemoved event.
    ''' </summary>
    Public Sub RemoveBookmark(ByVal pintRecordID As Integer)
        Select Case mintListType
            Case ListTypes.SongList
                gcBookmarks.RemoveSong(pintRecordID)
            Case ListTypes.MeetingList
                gcBookmarks.RemoveMeeting(pintRecordID)
            Case ListTypes.ContactList
                gcBookmarks.RemoveContact(pintRecordID)
            Case ListTypes.ResourceList
                gcBookmarks.RemoveResource(pintRecordID)
        End Select
        Call RefreshList("", False)
    End Sub


#End Region

#Region "Search List"

    ''' <summary>
    ''' Returns the index of the first item whose text contains pstrItem, using the case-sensitive
    ''' String.Contains, or -1 if none does. An empty search string matches index 0 whenever the
    ''' list has items.
    ''' </summary>
    Public Function FindStringInList(ByVal pstrItem As String) As Integer
        Dim i As Integer
        Dim ret As Integer = -1

        With Me
            For i = 0 To .Items.Count - 1
                If .Items(i).ToString.Contains(pstrItem) Then
                    If ret = -1 Then
                        ret = i
                    End If
                End If
                If ret <> -1 Then Exit For
            Next
        End With

        Return ret
    End Function
#End Region

#Region "Custom Extra Field"
    ''' <summary>
    ''' Only the four record-list types forward the value, so mcRecordList must already be assigned
    ''' for them. NoList ignores it.
    ''' </summary>
    Private Sub UpdateListExtra(ByVal pstrField As String)

        Select Case mintListType
            Case ListTypes.SongList, ListTypes.ContactList, ListTypes.MeetingList, ListTypes.ResourceList

                mcRecordList.ListDisplayExtra = pstrField

        End Select

    End Sub
#End Region

#Region "Font Changed Event"
    Private Sub clsListBoxPlus_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FontChanged

        With mnuBookmarkPopup
            .Font = Me.Font
        End With
        ' Keeps the fixed row height in step with the font; a 9-point font gives 20 pixels, and
        ' 8.25 points gives 19.25, which is stored as 19.
        ItemHeight = Font.Size + 11

    End Sub
#End Region

End Class
#End Region
