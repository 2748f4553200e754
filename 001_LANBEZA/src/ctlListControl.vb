''' <summary>
''' Wraps a record list box (lstItems) in toolbars for sorting, bookmarks, grouping, extra display
''' columns and simple or advanced search, and re-raises the list's activity as its own events,
''' mostly with Me as sender. Setting ListType drives setup: it rebuilds the display-column,
''' search-field and grouping drop-downs from per-type column strings and the saved INIFile choices.
''' Each toolbar action changes state on lstItems.RecordList (search clauses, sort, grouping,
''' bookmark filter) and then calls lstItems.LoadData to requery and redraw. The mblnUpdating flag
''' is raised while grouping menus are changed in code, so those changes skip reloads and the None
''' handler.
''' </summary>
Public Class ctlListControl

#Region " Delegates "

    Public Delegate Sub BookmarkViewEventHandler(ByVal sender As Object, ByVal pblnValue As Boolean)
    Public Delegate Sub BookmarkAddedEventHandler(ByVal sender As Object, ByVal pintRecordID As Integer)
    Public Delegate Sub BookmarkRemovedEventHandler(ByVal sender As Object, ByVal pintRecordID As Integer)
    Public Delegate Sub ListItemChangedEventHandler(ByVal sender As Object, ByVal pintIndex As Integer)
    Public Delegate Sub SimpleSearchFieldChangedEventHandler(ByVal sender As Object, ByVal pstrField As String)
    Public Delegate Sub DisplayOptionChangedEventHandler(ByVal sender As Object, ByVal pblnState As Boolean, ByVal pstrOption As String)
    ''' <summary>
    ''' Carries only status text with no sender; raised with "Searching..." just before a search
    ''' reloads the list.
    ''' </summary>
    Public Delegate Sub MessageEventHandler(ByVal pstrText As String)
    Public Delegate Sub ClearDetailsEventHandler(ByVal sender As Object)
    Public Delegate Sub SearchIsActiveEventHandler(ByVal sender As Object, ByVal pblnValue As Boolean)
    Public Delegate Sub ResetCriteriaEventHandler(ByVal sender As Object)
    Public Delegate Sub ListDoubleClickEventHandler(ByVal sender As Object, ByVal pintIndex As Integer)
    Public Delegate Sub ListKeyUpEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Delegate Sub ListRecordCountChangedEventHandler(ByVal sender As Object, ByVal RecCount As Integer)

#End Region

#Region " Events "

    ''' <summary>
    ''' Carries the bookmark button's new checked state and is raised before the list is refiltered
    ''' to bookmarked records.
    ''' </summary>
    Public Event BookmarkView As BookmarkViewEventHandler
    Public Event BookmarkAdded As BookmarkAddedEventHandler
    Public Event BookmarkRemoved As BookmarkRemovedEventHandler
    Public Event ListItemChanged As ListItemChangedEventHandler
    Public Event SimpleSearchFieldChanged As SimpleSearchFieldChangedEventHandler
    Public Event DisplayOptionChanged As DisplayOptionChangedEventHandler
    Public Event Message As MessageEventHandler
    Public Event ClearDetails As ClearDetailsEventHandler
    Public Event SearchIsActive As SearchIsActiveEventHandler
    Public Event ResetCriteria As ResetCriteriaEventHandler
    Public Event ListDoubleClick As ListDoubleClickEventHandler
    ''' <summary>
    ''' Unlike the other relayed events, this one passes the list box's own sender rather than this
    ''' control.
    ''' </summary>
    Public Event ListKeyUp As ListKeyUpEventHandler
    Public Event ListRecordCountChanged As ListRecordCountChangedEventHandler

#End Region

#Region "Variables"
    ''' <summary>
    ''' Starts as NoList, so SetupMenus hides the option toolbar until a real list type is assigned.
    ''' </summary>
    Private mintListType As ListTypes = modDeclares.ListTypes.NoList
    ''' <summary>
    ''' Text of the previous Enter-key search; only used to decide where focus goes after Enter, and
    ''' cleared when the search field changes.
    ''' </summary>
    Private mstrLastSearch As String = ""
    ''' <summary>
    ''' True while grouping menu checks are set in code; SelectNoGroups_Click and mnuListGroup_Click
    ''' check it to skip their own work or reload.
    ''' </summary>
    Private mblnUpdating As Boolean

#End Region
#Region "Properties"
    Public Overloads Property Toolbar() As ToolStrip
        Get
            Return tbrListOptions
        End Get
        Set(ByVal Value As ToolStrip)
            tbrListOptions = Value
        End Set
    End Property
    Public Overloads Property List() As ctlListBoxPlus
        Get
            Return lstItems
        End Get
        Set(ByVal Value As ctlListBoxPlus)
            lstItems = Value
        End Set
    End Property
    ''' <summary>
    ''' Assigning a type reconfigures the whole control, so it should be set before the control is
    ''' used and again whenever the list switches type.
    ''' </summary>
    Friend Property ListType() As modDeclares.ListTypes
        Get
            Return mintListType
        End Get
        Set(ByVal Value As modDeclares.ListTypes)
            mintListType = Value

            ' The list box needs the same type as this control before SetupMenus adds tabs to it.
            lstItems.ListType = mintListType

            ' Rebuilds the display, search-field and grouping drop-downs for the new type,
            ' dropping the old type's items and handlers.
            SetupMenus()

            ' A fresh type starts with no active search and no bookmark filter shown on the
            ' buttons.
            cmdReset.Enabled = False
            cmdBookmarks.Checked = False

        End Set
    End Property
    Public Overloads Property ResetButton() As ToolStripButton
        Get
            Return cmdReset
        End Get
        Set(ByVal Value As ToolStripButton)
            cmdReset = Value
        End Set
    End Property
    Public Overloads Property SortButton() As ToolStripButton
        Get
            Return cmdSort
        End Get
        Set(ByVal Value As ToolStripButton)
            cmdSort = Value
        End Set
    End Property
    Public Overloads Property BookmarkButton() As ToolStripButton
        Get
            Return cmdBookmarks
        End Get
        Set(ByVal Value As ToolStripButton)
            cmdBookmarks = Value
        End Set
    End Property
    Public Overloads Property SearchButton() As ToolStripButton
        Get
            Return cmdSearch
        End Get
        Set(ByVal Value As ToolStripButton)
            cmdSearch = Value
        End Set
    End Property
    Public Overloads Property SearchBox() As ToolStripTextBox
        Get
            Return txtSearch
        End Get
        Set(ByVal Value As ToolStripTextBox)
            txtSearch = Value
        End Set
    End Property
    Public Overloads Property AdvancedSearchButton() As ToolStripButton
        Get
            Return cmdSearchAdv
        End Get
        Set(ByVal Value As ToolStripButton)
            cmdSearchAdv = Value
        End Set
    End Property
    ''' <summary>
    ''' Reflects the search toolbar that cmdSearch_Click toggles.
    ''' </summary>
    Public ReadOnly Property SearchBarVisible() As Boolean
        Get
            Return tbrSearch.Visible
        End Get
    End Property
#End Region
#Region "Methods"
    ''' <summary>
    ''' Toggles the search toolbar and keeps the button's checked state in step with it, moving
    ''' focus to the text box when it opens.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click
        tbrListOptions.SendToBack()
        tbrSearch.Visible = Not tbrSearch.Visible
        cmdSearch.Checked = tbrSearch.Visible
        If tbrSearch.Visible Then txtSearch.Focus()
    End Sub
    Private Sub cmdSort_Click(sender As System.Object, e As System.EventArgs) Handles cmdSort.Click
        ' The sort dialog edits the shared RecordList directly; DisplayType tells it which list
        ' type's fields to offer.
        Using frmCriteriaSort As New frmSort
            frmCriteriaSort.RecordList = lstItems.RecordList
            frmCriteriaSort.DisplayType = mintListType

            ' Only OK requeries; a cancelled dialog leaves the list as it was.
            If frmCriteriaSort.ShowDialog = Windows.Forms.DialogResult.OK Then
                lstItems.LoadData()
            End If
        End Using
    End Sub
    Private Sub cmdReset_Click(sender As System.Object, e As System.EventArgs) Handles cmdReset.Click
        ' After ResetClass the reset button takes whatever SearchActive now reports rather than
        ' being forced off.
        lstItems.RecordList.ResetClass()
        cmdReset.Enabled = lstItems.RecordList.SearchActive
        txtSearch.Text = ""
        ' Grouping is cleared along with the search criteria, and None is then re-checked because
        ' SetNoGroupList unchecks every grouping item.
        SetNoGroupList()
        mnuListGroupNone.Checked = True
        lstItems.LoadData()
        ' Raised last, after the list has already been reloaded with no criteria.
        RaiseEvent ResetCriteria(Me)
    End Sub
    Private Sub cmdBookmarks_Click(sender As System.Object, e As System.EventArgs) Handles cmdBookmarks.Click
        ' The button's Checked value is read after the click has toggled it, so true means show
        ' bookmarked records only.
        RaiseEvent BookmarkView(Me, cmdBookmarks.Checked)
        lstItems.RecordList.BookmarkedOnly = cmdBookmarks.Checked
        lstItems.LoadData()
        lstItems.Focus()
    End Sub
    Private Sub lstItems_BookmarkAdded(ByVal pintRecordID As Integer) Handles lstItems.BookmarkAdded
        RaiseEvent BookmarkAdded(Me, pintRecordID)
    End Sub
    Private Sub lstItems_BookmarkRemoved(ByVal pintRecordID As Integer) Handles lstItems.BookmarkRemoved
        RaiseEvent BookmarkRemoved(Me, pintRecordID)
    End Sub
    Private Sub lstItems_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstItems.DoubleClick
        RaiseEvent ListDoubleClick(Me, lstItems.SelectedIndex)
    End Sub
    Private Sub lstItems_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstItems.KeyUp
        RaiseEvent ListKeyUp(sender, e)
    End Sub
    Private Sub lstItems_RecordCountChanged(ByVal RecCount As Integer) Handles lstItems.RecordCountChanged
        RaiseEvent ListRecordCountChanged(Me, RecCount)
    End Sub
    ''' <summary>
    ''' Keeps the reset button enabled exactly while the list reports an active search, then relays
    ''' the state.
    ''' </summary>
    Private Sub lstItems_SearchIsActive(ByVal Status As Boolean) Handles lstItems.SearchIsActive
        If Status Then
            cmdReset.Enabled = True
        Else
            cmdReset.Enabled = False
        End If
        RaiseEvent SearchIsActive(Me, Status)
    End Sub
    Private Sub lstItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstItems.SelectedIndexChanged
        RaiseEvent ListItemChanged(Me, lstItems.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Handler attached in SetupMenus to each "Display ..." item; it behaves like a radio group
    ''' that can also be cleared entirely.
    ''' </summary>
    Private Sub ListDisplayOption_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim x As Integer

        ' Every other item is unchecked by comparing names, which are unique because SetupMenus
        ' numbers them cmdListOption0, cmdListOption1 and so on.
        For x = 0 To cmdListOptions.DropDownItems.Count - 1
            If cmdListOptions.DropDownItems.Item(x).Name <> CType(sender, System.Windows.Forms.ToolStripMenuItem).Name Then
                CType(cmdListOptions.DropDownItems.Item(x), System.Windows.Forms.ToolStripMenuItem).Checked = False
            End If
        Next

        ' Toggling rather than forcing on lets a second click on the checked column turn the extra
        ' column off.
        CType(sender, System.Windows.Forms.ToolStripMenuItem).Checked = Not CType(sender, System.Windows.Forms.ToolStripMenuItem).Checked

        If CType(sender, System.Windows.Forms.ToolStripMenuItem).Checked = False Then
            ' An empty ListDisplayExtra means no extra column; otherwise the item's Tag, the plain
            ' column name without "Display ", is used.
            lstItems.ListDisplayExtra = ""
        Else
            lstItems.ListDisplayExtra = CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag.ToString
        End If

        lstItems.LoadData()
        ' Listeners receive both the new state and the column name, and can persist the choice.
        RaiseEvent DisplayOptionChanged(Me, CType(sender, System.Windows.Forms.ToolStripMenuItem).Checked, CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag.ToString)
    End Sub
    ''' <summary>
    ''' Handler for the simple-search field items; one field is always checked, since the clicked
    ''' item is set on rather than toggled.
    ''' </summary>
    Private Sub SimpleSearchOption_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim x As Integer

        For x = 0 To cmdSimpleSearchField.DropDownItems.Count - 1
            ' The separator added after "All" is not a ToolStripMenuItem and is skipped here.
            If TypeOf (cmdSimpleSearchField.DropDownItems.Item(x)) Is System.Windows.Forms.ToolStripMenuItem Then
                If cmdSimpleSearchField.DropDownItems.Item(x).Name <> CType(sender, System.Windows.Forms.ToolStripMenuItem).Name Then
                    CType(cmdSimpleSearchField.DropDownItems.Item(x), System.Windows.Forms.ToolStripMenuItem).Checked = False
                End If
            End If
        Next

        CType(sender, System.Windows.Forms.ToolStripMenuItem).Checked = True
        ' Clearing the last search text makes the next Enter on the same text count as new, so
        ' focus stays in the search box.
        mstrLastSearch = ""
        ' The Tag holds the record-list field name, such as "Title" or "All", not the caption
        ' shown.
        RaiseEvent SimpleSearchFieldChanged(Me, CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag.ToString)
    End Sub
    ''' <summary>
    ''' Opens the advanced search form matching the list type, which writes its criteria straight
    ''' into lstItems.RecordList; NoList matches no case and nothing happens.
    ''' </summary>
    Private Sub cmdSearchAdv_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearchAdv.Click
        Dim blnSearched As Boolean = False

        Select Case mintListType
            Case ListTypes.SongList
                Using frmCriteria As New frmSongSearch()
                    frmCriteria.SongList = lstItems.RecordList
                    If frmCriteria.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' The reset button and SearchIsActive follow what the form left in the
                        ' record list, which may be no active search.
                        cmdReset.Enabled = lstItems.RecordList.SearchActive()
                        RaiseEvent SearchIsActive(Me, lstItems.RecordList.SearchActive)
                        blnSearched = True
                    End If
                End Using
            Case ListTypes.MeetingList
                Using frmCriteria As New frmMeetingSearch()
                    frmCriteria.MeetingList = lstItems.RecordList
                    If frmCriteria.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        cmdReset.Enabled = lstItems.RecordList.SearchActive
                        RaiseEvent SearchIsActive(Me, lstItems.RecordList.SearchActive)
                        blnSearched = True
                    End If
                End Using
            Case ListTypes.ContactList
                Using frmCriteria As New frmContactSearch
                    frmCriteria.ContactList = lstItems.RecordList
                    If frmCriteria.ShowDialog = Windows.Forms.DialogResult.OK Then
                        cmdReset.Enabled = lstItems.RecordList.SearchActive
                        RaiseEvent SearchIsActive(Me, lstItems.RecordList.SearchActive())
                        blnSearched = True
                    End If
                End Using
            Case ListTypes.ResourceList
                Using frmCriteria As New frmResourceSearch
                    frmCriteria.ResourceList = lstItems.RecordList
                    If frmCriteria.ShowDialog = Windows.Forms.DialogResult.OK Then
                        cmdReset.Enabled = lstItems.RecordList.SearchActive
                        RaiseEvent SearchIsActive(Me, lstItems.RecordList.SearchActive)
                        blnSearched = True
                    End If
                End Using
        End Select

        ' Requery only after an OK; cancelling any form leaves the list and search box untouched.
        If blnSearched = True Then
            ' The simple search text no longer describes the list once advanced criteria apply.
            txtSearch.Text = ""
            Cursor.Current = Cursors.WaitCursor

            RaiseEvent Message("Searching...")

            ' Lets the "Searching..." message and wait cursor paint before the LoadData call.
            Application.DoEvents()
            lstItems.LoadData()
            ' The previously shown record may no longer be in the list, so listeners clear their
            ' detail view.
            RaiseEvent ClearDetails(Me)

            Cursor.Current = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Turns the search box text into LIKE clauses on the checked field, or on every field when
    ''' "All" is checked, then reloads the list.
    ''' </summary>
    Private Sub cmdSearchBasic_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearchBasic.Click

        Dim blnQuote As Boolean
        Dim blnALL As Boolean
        Dim i As Integer
        Dim x As Integer
        Dim strTemp As String
        Dim strSearchProperty() As String = New String(0) {}
        Dim strSearchTerm() As String = New String(0) {}

        ' If more than one item were checked the last one would win; the option handler keeps at
        ' most one checked.
        For Each mnuItem As ToolStripItem In cmdSimpleSearchField.DropDownItems
            If TypeOf (mnuItem) Is ToolStripMenuItem Then
                If CType(mnuItem, ToolStripMenuItem).Checked Then
                    strSearchProperty(0) = mnuItem.Tag.ToString
                End If
            End If
        Next

        ' For "All" the array is resized to Count-2 elements: the drop-down holds the "All" item,
        ' one separator and the real fields. Resource lists have 5 items, so ReDim(2) gives 3
        ' slots for Description, SerialNumber and Notes.
        If strSearchProperty(0) = "All" Then
            'Add all values to the list
            ReDim strSearchProperty(cmdSimpleSearchField.DropDownItems.Count - 3)
            blnALL = True
            i = 0
            For Each mnuItem As ToolStripItem In cmdSimpleSearchField.DropDownItems
                If TypeOf (mnuItem) Is System.Windows.Forms.ToolStripMenuItem Then
                    If mnuItem.Tag.ToString <> "All" Then
                        strSearchProperty(i) = mnuItem.Tag.ToString
                        i = i + 1
                    End If
                End If
            Next
        End If

        'Clear group lists
        SetNoGroupList()
        mnuListGroupNone.Checked = True

        ' Replace * with % as user wildcard is for compatibility with other systems
        strTemp = txtSearch.Text
        ' The user types * as a wildcard, and it is turned into the % that LIKE clauses use.
        strTemp = strTemp.Replace("*", "%")

        'Run through once, inside quotes change spaces to _ and commas to a placeholder; outside quotes change commas to spaces
        Dim aChar() As Char = strTemp.ToCharArray
        ' A quote character flips blnQuote before the checks below, so characters between a pair
        ' of quotes are treated as one phrase. For example "red sea",moses becomes "red_sea" moses
        ' here, then red_sea moses once quotes are removed, and finally the terms "red sea" and
        ' "moses".
        For i = 0 To strTemp.Length - 1
            If strTemp.Substring(i, 1) = Convert.ToChar(34).ToString Then
                If blnQuote = False Then
                    blnQuote = True
                Else
                    blnQuote = False
                End If
            End If

            If strTemp.Substring(i, 1) = " " And blnQuote Then
                aChar(i) = Convert.ToChar("_") ' substitute the character we want in the array
            End If

            If strTemp.Substring(i, 1) = "," And blnQuote Then
                ' Character 255 stands in for a quoted comma so it survives the space split below
                ' and is turned back into a comma per term.
                aChar(i) = Convert.ToChar(Byte.MaxValue) ' substitute the character we want in the array
            End If

            If strTemp.Substring(i, 1) = "," And blnQuote = False Then
                aChar(i) = Convert.ToChar(32) ' substitute the character we want in the array
            End If
        Next i
        strTemp = New String(aChar) ' convert the array back into the new string

        ' Quotes are removed only after the pass, because the pass needs them to find phrase
        ' boundaries.
        strTemp = strTemp.Replace(Convert.ToChar(34).ToString, "") ' remove the "

        ' Existing criteria and sort are dropped, so each simple search replaces rather than
        ' narrows the previous one.
        lstItems.RecordList.ClearSearch(blnALL)
        lstItems.RecordList.Sort.Clear()

        lstItems.RecordList.SimpleSearch = True

        ' With "All" a match in any field is enough, so clauses are joined with OR; a single field
        ' keeps the record list's current operator.
        If blnALL Then lstItems.RecordList.Operator = "OR"

        For x = 0 To strSearchProperty.Length - 1
            ' A Bible reference is searched as one whole term, so its spaces are not split into
            ' separate words.
            If strSearchProperty(x) = "BibleReference" Then
                ReDim strSearchTerm(0)
                strSearchTerm(0) = strTemp
            Else
                ' Split on spaces for words
                strSearchTerm = strTemp.Split(" ")
            End If

            ' Every term gets its own LIKE clause, so two words on one field produce two clauses;
            ' consecutive spaces yield empty terms, which are added too.
            Select Case mintListType
                Case ListTypes.SongList
                    For i = 0 To strSearchTerm.Length - 1
                        strSearchTerm(i) = strSearchTerm(i).Replace(Convert.ToChar(Byte.MaxValue).ToString, ",") ' change the placeholder back to ,
                        strSearchTerm(i) = strSearchTerm(i).Replace("_", " ")
                        ' Song word searches pad the term with spaces on both sides.
                        If strSearchProperty(x) = "WordSearch" Then
                            lstItems.RecordList.AddSearchClause(strSearchProperty(x), "LIKE", " " & strSearchTerm(i) & " ", True)
                        Else
                            lstItems.RecordList.AddSearchClause(strSearchProperty(x), "LIKE", strSearchTerm(i), True)
                        End If
                    Next i
                Case ListTypes.ContactList, ListTypes.MeetingList, ListTypes.ResourceList
                    For i = 0 To strSearchTerm.Length - 1
                        strSearchTerm(i) = strSearchTerm(i).Replace(Convert.ToChar(Byte.MaxValue).ToString, ",") ' change the placeholder back to ,
                        strSearchTerm(i) = strSearchTerm(i).Replace("_", " ")
                        lstItems.RecordList.AddSearchClause(strSearchProperty(x), "LIKE", strSearchTerm(i), True)
                    Next i
            End Select
        Next

        ' Same status, repaint and reload sequence as the advanced search, but focus then moves to
        ' the list.
        Cursor.Current = Cursors.WaitCursor
        RaiseEvent Message("Searching...")
        Application.DoEvents()
        lstItems.LoadData()
        RaiseEvent ClearDetails(Me)
        lstItems.Focus()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub txtSearch_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress

        ' Enter runs the basic search, and e.Handled stops the key from reaching the text box.
        If e.KeyChar = Convert.ToChar(13) Then
            cmdSearchBasic.PerformClick()

            ' Pressing return repeatedly in the same AND the search string hasn't changed no requery wanted so just throw the focus back to the list...
            e.Handled = True

            ' The search has already run at this point; the comparison only decides focus.
            ' Repeating Enter on unchanged text sends focus to the list, while new text keeps
            ' focus in the box for editing.
            If txtSearch.Text = mstrLastSearch Then
                lstItems.Focus()
            Else
                txtSearch.Focus()
            End If

            mstrLastSearch = txtSearch.Text

        End If
    End Sub
    ''' <summary>
    ''' Toggles "All" and applies its new state to every group item, adding or removing each group
    ''' on the record list, then reloads once.
    ''' </summary>
    Private Sub SelectAllGroups_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuListGroupAll.Click
        Dim cmbButton As ToolStripDropDownButton = cmdListGrouping
        Dim nextMenu As Object

        ' Suppresses the None handler and per-item reloads while checks change in code.
        mblnUpdating = True

        CType(sender, System.Windows.Forms.ToolStripMenuItem).Checked = Not CType(sender, System.Windows.Forms.ToolStripMenuItem).Checked
        ' None and All are kept opposite after an All click.
        mnuListGroupNone.Checked = Not mnuListGroupAll.Checked

        For Each nextMenu In cmbButton.DropDownItems

            ' Separators are excluded before the cast; group items are found by the "GroupItem"
            ' fragment that UpdateListGroupingMenus puts in their names.
            If Not TypeOf (nextMenu) Is ToolStripSeparator AndAlso CType(nextMenu, ToolStripMenuItem).Name.ToString.Contains("GroupItem") Then
                ' Change its checked property to..
                CType(nextMenu, ToolStripMenuItem).Checked = CType(sender, ToolStripMenuItem).Checked
                If CType(sender, ToolStripMenuItem).Checked = False Then
                    ' Menu text escapes & as &&, so it is turned back before being used as the
                    ' group name.
                    lstItems.RecordList.Grouping.DeleteGroup(CType(nextMenu, ToolStripMenuItem).Text.Replace("&&", "&"))
                Else
                    lstItems.RecordList.Grouping.AddGroup(CType(nextMenu, ToolStripMenuItem).Text.Replace("&&", "&"))
                End If
            End If
        Next

        mblnUpdating = False
        ' And update the sort order
        lstItems.LoadData()

        lstItems.Focus()
    End Sub
    ''' <summary>
    ''' Choosing None clears all grouping; clicking an already checked None, or a click during a
    ''' code update, does nothing.
    ''' </summary>
    Private Sub SelectNoGroups_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuListGroupNone.Click
        If Not CType(sender, System.Windows.Forms.ToolStripMenuItem).Checked AndAlso Not mblnUpdating Then

            mblnUpdating = True
            SetNoGroupList()
            CType(sender, System.Windows.Forms.ToolStripMenuItem).Checked = True
            mblnUpdating = False

            ' And update the sort order
            lstItems.LoadData()

            lstItems.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Unchecks every grouping menu item, None included, and removes all groups from the record
    ''' list; callers re-check None afterwards.
    ''' </summary>
    Private Sub SetNoGroupList()
        Dim nextMenu As Object
        Dim cmbButton As ToolStripDropDownButton = Nothing

        mnuListGroupAll.Checked = False
        cmbButton = cmdListGrouping

        lstItems.RecordList.Grouping.ClearGroups()

        For Each nextMenu In cmbButton.DropDownItems
            If TypeOf (nextMenu) Is ToolStripMenuItem Then
                CType(nextMenu, ToolStripMenuItem).Checked = False
            End If
        Next
    End Sub
    Private Sub SetupMenus()
        Dim i As Integer
        Dim strColumnsExtra As String = ""
        Dim strColumnsDisplay As String = ""
        Dim strColumnsVariable() As String = Nothing
        Dim strColumns() As String

        ' Tabs from the previous list type are removed; only meeting lists add one back below.
        lstItems.ClearTabs()

        cmdSort.Visible = True
        tbrListOptions.Visible = True

        ' Items are removed from the end so removal does not shift indexes still to visit, and
        ' each Click handler is detached so rebuilding adds no duplicate handlers.
        For i = cmdListOptions.DropDownItems.Count - 1 To 0 Step -1
            RemoveHandler cmdListOptions.DropDownItems.Item(i).Click, AddressOf ListDisplayOption_Click
            cmdListOptions.DropDownItems.RemoveAt(i)
        Next

        ' This drop-down also holds a separator, which has no handler to detach but must still be
        ' removed.
        For i = cmdSimpleSearchField.DropDownItems.Count - 1 To 0 Step -1
            If TypeOf (cmdSimpleSearchField.DropDownItems.Item(i)) Is ToolStripMenuItem Then
                RemoveHandler cmdSimpleSearchField.DropDownItems.Item(i).Click, AddressOf SimpleSearchOption_Click
            End If
            cmdSimpleSearchField.DropDownItems.RemoveAt(i)
        Next

        ' NoList hides the option toolbar and exits before any menus are built.
        Select Case mintListType
            Case ListTypes.NoList
                tbrListOptions.Visible = False
                Exit Sub
            Case ListTypes.SongList
                UpdateListGroupingMenus()
                ' Per type, the extra-column captions are split on "|", while the search captions
                ' and field names must keep equal counts because they are paired by index.
                strColumnsExtra = "Source|Song Number|Overhead Number|Authors|Beat|Key|Bible Reference|CCLI Number"
                strColumnsDisplay = "All|Title|Author Words|Author Music|Arranger|Source|Copyright|Lyrics|Themes|Bible Reference|CCLI Number|Notes"
                strColumnsVariable = "All,Title,AuthorWords,AuthorMusic,Arranged,Source,Copyright,WordSearch,Themes,BibleReference,CCLI,Notes".Split(",")
            Case ListTypes.MeetingList
                UpdateListGroupingMenus()
                strColumnsExtra = "Description|Theme|Bible Reference"
                strColumnsDisplay = "All|Description|Theme|Bible Reference|Other Information"
                strColumnsVariable = "All,Meetings.Description,Theme,BibleReference,Other".Split(",")
                cmdSort.Visible = False
                ' Meeting lists get one tab stop of 70 or 90 pixels, chosen by font size and
                ' scaled by DPI/96; for example, size 9 at 144 DPI gives 90 × 1.5 = 135.
                Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromHwndInternal(Me.Handle)
                    lstItems.AddTab((CInt(IIf(INIFile.FontSize <= 8.25, 70, 90)) * (g.DpiX / 96)))
                End Using
            Case ListTypes.ContactList
                UpdateListGroupingMenus()
                strColumnsExtra = "Phone|Mobile|Email|Preferred Role"
                strColumnsDisplay = "All|First Name|Surname|Address Line 1|Address Line 2|Suburb|State|Phone|Mobile|Email|Notes"
                strColumnsVariable = "All,FirstName,Surname,Address1,Address2,Suburb,State,Phone,Mobile,Email,Info".Split(",")
            Case ListTypes.ResourceList
                UpdateListGroupingMenus()
                strColumnsExtra = "Resource Type|Purchased Date|Last Maintenance Date|Next Maintenance Date"
                strColumnsDisplay = "All|Description|Serial Number|Notes"
                strColumnsVariable = "All,Description,SerialNumber,Notes".Split(",")
        End Select

        strColumns = strColumnsExtra.Split("|")
        For i = 0 To strColumns.Length - 1
            ' Caption is "Display " plus the column, while the Tag keeps the plain column name
            ' that ListDisplayOption_Click passes on.
            Dim mnuItem As New System.Windows.Forms.ToolStripMenuItem("Display " & strColumns(i))
            mnuItem.Name = "cmdListOption" & i.ToString
            mnuItem.Tag = strColumns(i)
            mnuItem.Margin = New Padding(0, INIFile.ToolStripPadding, 0, INIFile.ToolStripPadding)

            Select Case mintListType
                Case ListTypes.SongList
                    ' The saved extra column for this type is pre-checked, and matched on the
                    ' plain column name.
                    If INIFile.SongDisplayExtra = strColumns(i) Then mnuItem.Checked = True
                Case ListTypes.MeetingList
                    If INIFile.MeetingDisplayExtra = strColumns(i) Then mnuItem.Checked = True
                Case ListTypes.ContactList
                    If INIFile.ContactDisplayExtra = strColumns(i) Then mnuItem.Checked = True
                Case ListTypes.ResourceList
                    If INIFile.ResourceDisplayExtra = strColumns(i) Then mnuItem.Checked = True
            End Select

            AddHandler mnuItem.Click, AddressOf ListDisplayOption_Click
            cmdListOptions.DropDownItems.Add(mnuItem)
        Next

        strColumns = strColumnsDisplay.Split("|")
        For i = 0 To strColumns.Length - 1
            Dim mnuItem As New System.Windows.Forms.ToolStripMenuItem(strColumns(i))
            mnuItem.Name = "cmdSearchOption" & i.ToString
            ' Tag takes the field name at the same index, such as "Lyrics" to "WordSearch", which
            ' cmdSearchBasic_Click uses as the search property.
            mnuItem.Tag = strColumnsVariable(i)
            mnuItem.Margin = New Padding(0, INIFile.ToolStripPadding, 0, INIFile.ToolStripPadding)
            Select Case mintListType
                Case ListTypes.SongList
                    ' The saved search field is matched against the field name, not the caption.
                    If INIFile.SongSimpleSearchField = strColumnsVariable(i) Then mnuItem.Checked = True
                Case ListTypes.MeetingList
                    If INIFile.MeetingSimpleSearchField = strColumnsVariable(i) Then mnuItem.Checked = True
                Case ListTypes.ContactList
                    If INIFile.ContactSimpleSearchField = strColumnsVariable(i) Then mnuItem.Checked = True
                Case ListTypes.ResourceList
                    If INIFile.ResourceSimpleSearchField = strColumnsVariable(i) Then mnuItem.Checked = True
            End Select
            AddHandler mnuItem.Click, AddressOf SimpleSearchOption_Click
            cmdSimpleSearchField.DropDownItems.Add(mnuItem)
            ' The separator directly after "All" is what cmdSearchBasic_Click relies on when
            ' sizing its "All" field array.
            If strColumns(i) = "All" Then cmdSimpleSearchField.DropDownItems.Add(New ToolStripSeparator)
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the grouping items from GroupTitles for the current type, keeping checks on titles
    ''' that were checked before, and resets All/None to None. SetupMenus calls it only for the four
    ''' real list types.
    ''' </summary>
    Public Sub UpdateListGroupingMenus()
        Dim cmbButton As ToolStripDropDownButton = cmdListGrouping
        Dim arrGroupTitles() As String = Nothing
        Dim i As Integer
        Dim strGroups As String = "|"
        Dim nextMenu As Object
        Dim currGroupItem As ToolStripMenuItem

        ' Held for the whole rebuild so any handler reached during these changes neither reloads
        ' nor resets the menus.
        mblnUpdating = True
        mnuListGroupAll.Checked = False
        mnuListGroupNone.Checked = True

        Select Case mintListType
            Case modDeclares.ListTypes.SongList
                arrGroupTitles = GroupTitles("SONG")
            Case modDeclares.ListTypes.MeetingList
                arrGroupTitles = GroupTitles("MEETING")
            Case modDeclares.ListTypes.ContactList
                arrGroupTitles = GroupTitles("CONTACT")
            Case modDeclares.ListTypes.ResourceList
                arrGroupTitles = GroupTitles("RESOURCE")
        End Select

        nextMenu = Nothing

        ' First pass: hides items named with "GroupSep" and records the checked group captions as
        ' "|a|b|", so a whole title can be matched without also matching one that merely contains
        ' it.
        For Each nextMenu In cmbButton.DropDownItems
            If TypeOf (nextMenu) Is ToolStripMenuItem Then
                If CType(nextMenu, ToolStripMenuItem).Name.ToString.Contains("GroupSep") Then CType(nextMenu, ToolStripMenuItem).Visible = False

                If CType(nextMenu, ToolStripMenuItem).Name.ToString.Contains("GroupItem") Then
                    If CType(nextMenu, ToolStripMenuItem).Checked Then
                        strGroups = strGroups & (CType(nextMenu, ToolStripMenuItem).Text) & "|"
                    End If
                End If
            End If
        Next

        ' Second pass removes the old group items from the end, detaching each handler so old
        ' items keep no reference to mnuListGroup_Click.
        For i = cmbButton.DropDownItems.Count - 1 To 0 Step -1
            If TypeOf (nextMenu) Is ToolStripMenuItem Then
                If cmbButton.DropDownItems(i).Name.ToString.Contains("GroupItem") Then

                    nextMenu = cmbButton.DropDownItems(i)
                    RemoveHandler CType(nextMenu, ToolStripMenuItem).Click, AddressOf mnuListGroup_Click
                    cmbButton.DropDownItems.Remove(CType(nextMenu, ToolStripMenuItem))
                End If
            End If
        Next

        ' Empty titles are skipped; the first real title makes the drop-down's separators visible.
        For i = 0 To arrGroupTitles.Length - 1
            If arrGroupTitles(i) <> "" Then
                ' Display the ToolStripSeparator once a field has been added
                For Each nextMenu In cmbButton.DropDownItems
                    If TypeOf (nextMenu) Is ToolStripSeparator Then
                        ' Make the ToolStripSeparator visible
                        CType(nextMenu, ToolStripSeparator).Visible = True
                    End If
                Next

                ' Create the dropdown item 
                currGroupItem = New ToolStripMenuItem(arrGroupTitles(i).Replace("&", "&&"))
                ' Name carries "GroupItem" so the All, None and rebuild loops can find these
                ' items; ChooseItem picks the word from the list type's number.
                currGroupItem.Name = "mnu" & ChooseItem(Convert.ToInt32(mintListType), "Song", "Meeting", "Contact", "Resource") & "ListGroupItem"
                currGroupItem.Tag = ChooseItem(Convert.ToInt32(mintListType), "SONG", "MEETING", "CONTACT", "RESOURCE")
                currGroupItem.Visible = True
                ' Restores the earlier check when the same title existed before the rebuild.
                If strGroups.Contains("|" & arrGroupTitles(i) & "|") Then currGroupItem.Checked = True
                AddHandler currGroupItem.Click, AddressOf mnuListGroup_Click
                cmbButton.DropDownItems.Add(currGroupItem)
            End If
        Next i

        mblnUpdating = False

    End Sub
    ''' <summary>
    ''' Toggles one group item, keeps All and None consistent with the resulting checks, updates the
    ''' record list's grouping and reloads unless menus are being changed in code.
    ''' </summary>
    Private Sub mnuListGroup_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim cmbButton As ToolStripDropDownButton = cmdListGrouping
        Dim nextMenu As Object
        Dim mnuGroupAll As ToolStripMenuItem = Nothing
        Dim mnuGroupNone As ToolStripMenuItem = Nothing
        Dim intTotalTicked As Integer
        Dim intTotalUnTicked As Integer

        ' Toggled first, so the counts below include this item's new state.
        CType(sender, System.Windows.Forms.ToolStripMenuItem).Checked = Not CType(sender, System.Windows.Forms.ToolStripMenuItem).Checked

        ' All and None are found by name fragments "GroupAll" and "GroupNone" rather than through
        ' the designer fields.
        For Each nextMenu In cmbButton.DropDownItems
            If TypeOf (nextMenu) Is ToolStripMenuItem Then
                If CType(nextMenu, ToolStripMenuItem).Name.ToString.Contains("GroupAll") Then mnuGroupAll = CType(nextMenu, ToolStripMenuItem)
                If CType(nextMenu, ToolStripMenuItem).Name.ToString.Contains("GroupNone") Then mnuGroupNone = CType(nextMenu, ToolStripMenuItem)

                If CType(nextMenu, ToolStripMenuItem).Name.ToString.Contains("GroupItem") Then
                    If CType(nextMenu, ToolStripMenuItem).Checked Then
                        intTotalTicked = intTotalTicked + 1
                    Else
                        intTotalUnTicked = intTotalUnTicked + 1
                    End If
                End If
            End If
        Next

        ' Checking any group always turns None off.
        If CType(sender, System.Windows.Forms.ToolStripMenuItem).Checked = True And mnuGroupNone.Checked Then
            ' We always make None not checked
            mnuGroupNone.Checked = False
        End If

        ' Unticking the last group brings None back, so one of them is always shown as active.
        If intTotalTicked = 0 And mnuGroupNone.Checked = False Then
            ' If no groups are ticked we make None ticked
            mnuGroupNone.Checked = True
        End If

        ' If there are no UNCHECKED groups we make All ticked
        If intTotalUnTicked = 0 Then mnuGroupAll.Checked = True

        ' If there are 1 or more UNTICKED groups we make All NOT ticked
        If intTotalUnTicked > 0 And mnuGroupAll.Checked = True Then mnuGroupAll.Checked = False

        ' The record list's grouping follows the item's new state, with the menu's && turned back
        ' into &.
        If CType(sender, System.Windows.Forms.ToolStripMenuItem).Checked = False Then
            lstItems.RecordList.Grouping.DeleteGroup(CType(sender, System.Windows.Forms.ToolStripMenuItem).Text.Replace("&&", "&"))
        Else
            ' Add the Grouping field to the listcontrol record list
            lstItems.RecordList.Grouping.AddGroup(CType(sender, System.Windows.Forms.ToolStripMenuItem).Text.Replace("&&", "&"))
        End If

        ' During a code update the caller reloads once at the end instead.
        If mblnUpdating = False Then
            ' And update the sort order
            lstItems.LoadData()
        End If
    End Sub
#End Region

End Class
