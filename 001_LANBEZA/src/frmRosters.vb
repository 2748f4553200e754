''' <summary>
''' Edits meeting rosters in a grid where each row is one date and meeting type, columns 0 and 1
''' hold the date and type, and each further column holds either the contacts for one role or the
''' group titles. Picking a roster in cboRosters loads its items through clsRoster into the grid.
''' The add, remove, copy and paste actions change only the grid and set mblnSaveRequired.
''' SaveRoster rebuilds the roster's item list from the grid cells and writes it back. The dirty
''' flag is checked before switching rosters, closing, exporting, importing and emailing, so the
''' user can save, discard or cancel. Printing runs through prnDoc and a DataGridViewPrinter, with
''' the font size and centring taken from the preview dialog.
''' </summary>
Public Class frmRosters

    ''' <summary>
    ''' Dirty flag for the grid. Every edit action sets it and SaveRoster and PopulateGrid clear it.
    ''' SaveRequiredAlert must be called after each change so the label marker matches the flag.
    ''' </summary>
    Private mblnSaveRequired As Boolean
    ''' <summary>
    ''' Name of the roster now shown in the grid. It is used in the save prompts and print title,
    ''' and the Cancel branch of the selection handler uses it to restore the combo text.
    ''' </summary>
    Private mstrRoster As String
    ''' <summary>
    ''' ID of the roster now shown. A value of 0 means none is loaded, and the add actions check for
    ''' 0 before changing the grid.
    ''' </summary>
    Private mintRosterID As Integer
    ''' <summary>
    ''' Set only while the selection handler puts the combo text back after Cancel, so the selection
    ''' event that this raises again is ignored.
    ''' </summary>
    Private pblnLoading As Boolean

    ''' <summary>
    ''' Declared WithEvents so that prnDoc_BeginPrint and prnDoc_PrintPage receive this document's
    ''' events.
    ''' </summary>
    Private WithEvents prnDoc As New Printing.PrintDocument
    ''' <summary>
    ''' Rebuilt by SetupThePrinting on each print request. The print event handlers then use it to
    ''' lay out and draw grdRoster.
    ''' </summary>
    Private grdPrinter As DataGridViewPrinter
    ''' <summary>
    ''' Holds the items taken by cmdCopy_Click, with their original dates, roles and contact IDs,
    ''' until cmdPaste_Click shifts them onto new dates. It stays Nothing until the first copy.
    ''' </summary>
    Private maRosterCopy As List(Of clsRoster.RosterItem)
    ''' <summary>
    ''' Body font size for printing. It starts from the INI setting and then follows the preview
    ''' dialog's ChangeFontSize event.
    ''' </summary>
    Private mfFontSize As Single = INIFile.FontSize
    ''' <summary>
    ''' Set by FontSizeChanged only when the size really changes, so BeginPrint builds a new font
    ''' just in that case.
    ''' </summary>
    Private mblnFontChanged As Boolean = False
    Private mbCentered As Boolean = False
    ''' <summary>
    ''' Today at midnight, taken once when the form is created. Rows dated before it are greyed and
    ''' can be hidden as historic.
    ''' </summary>
    Private mdteCurrent As Date = New Date(Now.Year, Now.Month, Now.Day)

    ''' <summary>
    ''' Opens the add-roster dialog and, on OK, adds and selects the new roster without reloading
    ''' the list from the database.
    ''' </summary>
    Private Sub cmdNewRoster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewRoster.Click

        Using frmAdd As New frmAddRoster

            If frmAdd.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The new entry is appended at the end, not in RosterName order. Setting
                ' SelectedIndex on the next line raises SelectedIndexChanged, which first offers
                ' to save any unsaved edits to the previous roster and then loads the new one.
                cboRosters.Items.Add(New clsListItem(frmAdd.RosterName, frmAdd.RosterID.ToString))
                cboRosters.SelectedIndex = cboRosters.Items.Count - 1
            End If

        End Using

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the selected roster's stored items. Consecutive items with the same
    ''' date and meeting type share one row. Each contact goes into a role column named RoleID_ plus
    ''' the role ID, and each group title goes into the _Group_ column. Columns are created the
    ''' first time a role or group appears.
    ''' </summary>
    Private Sub PopulateGrid()

        Dim intRosterID As Integer
        Dim oRoster As clsRoster
        Dim oItem As clsRoster.RosterItem
        Dim dtePrev As Date
        Dim intPrevMeetingType As Integer
        Dim intCol As Integer
        Dim intColumnIndex As Integer

        ' With nothing selected the grid is left exactly as it was.
        If cboRosters.SelectedIndex = -1 Then
            Exit Sub
        End If

        intRosterID = DirectCast(cboRosters.SelectedItem, clsListItem).IntegerValue
        oRoster = New clsRoster
        ' gdteNull acts as the "no previous row" marker, so the first item always starts a new
        ' row.
        dtePrev = gdteNull
        intPrevMeetingType = 0

        ' The items are used in the order LoadRecords returns them. Items for one date and type
        ' only merge into a single row if they arrive next to each other.
        oRoster.LoadRecords(intRosterID)

        ' Rows are cleared first. The loop below then removes columns from the right end down to
        ' index 2, so the indices still to be visited do not shift, and the fixed date and
        ' meeting-type columns stay.
        grdRoster.Rows.Clear()

        ' Remove previous columns
        For intCol = grdRoster.Columns.Count - 1 To 2 Step -1
            grdRoster.Columns.RemoveAt(intCol)
        Next

        For Each oItem In oRoster.RosterItems
            ' A new row starts whenever the date or meeting type differs from the previous item.
            ' For example, items (1 Mar, type 2, contact 5, role 3) and then (1 Mar, type 2,
            ' contact 8, role 3) give one row whose RoleID_3 cell shows both names, while a
            ' following type 4 item on 1 Mar opens a second row.
            If dtePrev = gdteNull Or dtePrev <> oItem.MeetingDate Or intPrevMeetingType <> oItem.MeetingTypeID Then
                grdRoster.Rows.Add(1)
                grdRoster.Rows(grdRoster.Rows.Count - 1).Cells("colDate").Value = oItem.MeetingDate
                grdRoster.Rows(grdRoster.Rows.Count - 1).Cells("colMeetingType").Value = oItem.MeetingTypeName
                grdRoster.Rows(grdRoster.Rows.Count - 1).Cells("colMeetingType").Tag = oItem.MeetingTypeID.ToString

                ' Past meetings get a grey row background. The date and type cells are then set to
                ' steel blue, so those two cells keep that colour on every row.
                If oItem.MeetingDate < mdteCurrent Then
                    grdRoster.Rows(grdRoster.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGray
                End If

                grdRoster.Rows(grdRoster.Rows.Count - 1).Cells("colDate").Style.BackColor = Color.LightSteelBlue
                grdRoster.Rows(grdRoster.Rows.Count - 1).Cells("colMeetingType").Style.BackColor = Color.LightSteelBlue
                dtePrev = oItem.MeetingDate
                intPrevMeetingType = oItem.MeetingTypeID

            End If

            ' Reset for each item, so the column searches below start fresh.
            intColumnIndex = -1

            ' Items with ContactID 0 carry no contact and add nothing to a role column. They may
            ' still carry a group title, handled further down.
            If oItem.ContactID <> 0 Then

                ' Find the column for the role
                ' First check to see if that role already has a column
                For intCol = 0 To grdRoster.Columns.Count - 1
                    ' The loop has no early exit, so if two columns had the same name the last one
                    ' would win.
                    If grdRoster.Columns.Item(intCol).Name = "RoleID_" & oItem.RoleID Then
                        intColumnIndex = intCol
                    End If
                Next
                ' Column not found so create it
                If intColumnIndex = -1 Then
                    ' The header shows the role name and the column Tag keeps the role ID.
                    ' SaveRoster and cmdCopy_Click read that ID back with CInt.
                    grdRoster.Columns.Add("RoleID_" & oItem.RoleID, oItem.RoleName)
                    grdRoster.Columns.Item(grdRoster.Columns.Count - 1).Tag = oItem.RoleID.ToString
                    intColumnIndex = grdRoster.Columns.Count - 1
                End If

                Dim oContact As New clsContact
                oContact.LoadRecord(oItem.ContactID)

                ' A cell that already holds IDs gets the new name on a new line and the ID after a
                ' "|". For example, Tag "5" becomes "5|8". An empty tag, or one that is exactly
                ' GROUPTITLE, is treated as empty and overwritten.
                If IfDBNull(grdRoster.Rows.Item(grdRoster.Rows.Count - 1).Cells(intColumnIndex).Tag, "") <> "" AndAlso _
                    grdRoster.Rows.Item(grdRoster.Rows.Count - 1).Cells(intColumnIndex).Tag.ToString <> "GROUPTITLE" Then

                    grdRoster.Rows.Item(grdRoster.Rows.Count - 1).Cells(intColumnIndex).Value = grdRoster.Rows.Item(grdRoster.Rows.Count - 1).Cells(intColumnIndex).Value.ToString & Environment.NewLine & oContact.DisplayName
                    grdRoster.Rows.Item(grdRoster.Rows.Count - 1).Cells(intColumnIndex).Tag = grdRoster.Rows.Item(grdRoster.Rows.Count - 1).Cells(intColumnIndex).Tag.ToString & "|" & oItem.ContactID.ToString
                Else
                    grdRoster.Rows(grdRoster.Rows.Count - 1).Cells(intColumnIndex).Value = oContact.DisplayName
                    grdRoster.Rows(grdRoster.Rows.Count - 1).Cells(intColumnIndex).Tag = oItem.ContactID.ToString
                End If

            End If

            ' Group titles are kept only as text in the cell Value, one per line, and the group
            ' column has no Tag.
            If oItem.GroupTitle <> "" Then

                ' Check column
                For intCol = 0 To grdRoster.Columns.Count - 1
                    If grdRoster.Columns.Item(intCol).Name = "_Group_" Then
                        intColumnIndex = intCol
                    End If
                Next
                ' Column not found so create it
                If intColumnIndex = -1 Then
                    grdRoster.Columns.Add("_Group_", "Group")
                    intColumnIndex = grdRoster.Columns.Count - 1
                End If

                ' Titles for the same row are joined with Environment.NewLine. SaveRoster later
                ' splits on that same separator.
                If IfDBNull(grdRoster.Rows.Item(grdRoster.Rows.Count - 1).Cells(intColumnIndex).Value, "").ToString <> "" Then
                    grdRoster.Rows.Item(grdRoster.Rows.Count - 1).Cells(intColumnIndex).Value = grdRoster.Rows.Item(grdRoster.Rows.Count - 1).Cells(intColumnIndex).Value.ToString & Environment.NewLine & oItem.GroupTitle
                Else
                    grdRoster.Rows.Item(grdRoster.Rows.Count - 1).Cells(intColumnIndex).Value = oItem.GroupTitle
                End If

            End If

        Next

        ' Fits the date column, applies the historic hide rule to the new rows, and then shows
        ' them in ascending date order.
        grdRoster.AutoResizeColumn(0)
        HistoricRows()
        grdRoster.Sort(grdRoster.Columns("colDate"), System.ComponentModel.ListSortDirection.Ascending)

        ' The grid now matches the stored roster, so it is not dirty.
        mblnSaveRequired = False
        SaveRequiredAlert()

    End Sub

    ''' <summary>
    ''' Writes the grid back as the full item list of the given roster. It loads the roster and then
    ''' empties its items, so whatever was stored before is replaced by exactly what the grid holds
    ''' now.
    ''' </summary>
    Private Sub SaveRoster(ByVal pintRosterID As Integer)

        Dim intGroup As Integer
        Dim intContact As Integer
        Dim intArray As Integer
        Dim oRoster As clsRoster
        Dim strArray() As String

        oRoster = New clsRoster

        ' The roster is loaded before its items are cleared, and the items are rebuilt from
        ' scratch below.
        oRoster.LoadRecords(pintRosterID)
        oRoster.RosterItems.Clear()

        ' With only the date and type columns there are no cells to read, so an empty item list is
        ' saved.
        If grdRoster.Columns.Count > 2 Then
            For intGroup = 0 To grdRoster.Rows.Count - 1
                For intContact = 2 To grdRoster.Columns.Count - 1
                    ' The group cell is split on line breaks and each title becomes a separate
                    ' item for that row's date and meeting type.
                    If grdRoster.Columns(intContact).Name = "_Group_" Then
                        strArray = SplitEx(IfDBNull(grdRoster.Rows(intGroup).Cells(intContact).Value, "").ToString, Environment.NewLine)
                        For intArray = 0 To strArray.Length - 1
                            oRoster.AddItem(Convert.ToDateTime(grdRoster.Rows(intGroup).Cells("colDate").Value), grdRoster.Rows(intGroup).Cells("colMeetingType").Tag, strArray(intArray))
                        Next
                    End If
                    ' Role cells turn each "|"-separated ID in the Tag into one item. For example,
                    ' Tag "5|8" in column RoleID_3 gives two items with contacts 5 and 8 and role
                    ' 3. A row whose role and group cells are all empty adds no items at all.
                    If IfDBNull(grdRoster.Rows(intGroup).Cells(intContact).Tag, "") <> "" And grdRoster.Columns(intContact).Name <> "_Group_" Then
                        strArray = grdRoster.Rows(intGroup).Cells(intContact).Tag.ToString.Split(CChar("|"))
                        For intArray = 0 To strArray.Length - 1
                            oRoster.AddItem(Convert.ToDateTime(grdRoster.Rows(intGroup).Cells("colDate").Value), grdRoster.Rows(intGroup).Cells("colMeetingType").Tag, CInt(strArray(intArray)), CInt(grdRoster.Columns(intContact).Tag))
                        Next
                    End If
                Next
            Next
        End If

        ' SaveRecords receives only what was added above, since the list was cleared after
        ' loading.
        oRoster.SaveRecords()

        mblnSaveRequired = False
        SaveRequiredAlert()

    End Sub

    ''' <summary>
    ''' Runs on every roster choice. It first offers to save pending edits to the roster being left,
    ''' then reloads the grid and records the new current roster.
    ''' </summary>
    Private Sub cboRosters_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboRosters.SelectedIndexChanged

        ' Ignores the nested event raised while the Cancel branch restores the old selection.
        If pblnLoading Then Exit Sub

        If mblnSaveRequired = True Then

            Select Case MessageBox.Show("The roster '" & mstrRoster & "' has been changed." & Environment.NewLine & _
                                            "Do you want to save changes before closing this record?", _
                                            "Save Changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, _
                                            MessageBoxDefaultButton.Button1)

                Case System.Windows.Forms.DialogResult.Yes
                    ' mintRosterID still refers to the old roster here, so the grid's edits are
                    ' saved against the roster they belong to.
                    SaveRoster(mintRosterID)

                Case System.Windows.Forms.DialogResult.No
                    ' Do nothing

                Case System.Windows.Forms.DialogResult.Cancel
                    ' Putting the old text back may select the old item again and re-raise this
                    ' event. The flag makes that nested call return at once, and the grid is left
                    ' untouched.
                    pblnLoading = True
                    cboRosters.Text = mstrRoster
                    pblnLoading = False
                    Exit Sub

            End Select

        End If

        ' PopulateGrid runs before the current name and ID are updated. Both then refer to the
        ' roster whose data is now in the grid.
        PopulateGrid()

        mstrRoster = cboRosters.Text
        mintRosterID = DirectCast(cboRosters.SelectedItem, clsListItem).IntegerValue

    End Sub

    Private Sub cmdSaveRoster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveRoster.Click
        SaveRoster(mintRosterID)
    End Sub


    ''' <summary>
    ''' Deletes the current roster, reloads the list and selects the entry next to where the deleted
    ''' one was, or empties the grid if no rosters remain.
    ''' </summary>
    Private Sub cmdDeleteRoster_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDeleteRoster.Click

        Dim oRoster As New clsRoster
        Dim ctlCombo As ToolStripComboBox
        Dim intOldIndex As Integer

        ctlCombo = Me.cboRosters
        ' The rest only runs when DeleteRecord reports success.
        If oRoster.DeleteRecord(mintRosterID, False) = True Then
            intOldIndex = ctlCombo.SelectedIndex
            ' Selects the entry just before the deleted one. Deleting index 2 selects index 1, and
            ' deleting index 0 is turned into 1 so the new first entry, index 0, is selected.
            If intOldIndex = 0 Then intOldIndex = 1
            mblnSaveRequired = False
            ' The flag is cleared and the ID reset before the reload, so the selection change
            ' below does not prompt to save the deleted roster.
            mintRosterID = 0
            SaveRequiredAlert()
            LoadRosterList()
            If cboRosters.Items.Count > 0 Then
                ctlCombo.SelectedIndex = intOldIndex - 1
            Else
                grdRoster.Rows.Clear()
            End If
        End If

    End Sub

    Private Sub LoadRosterList()
        ' The roster list shows names in alphabetical order with each roster's ID as the item
        ' value.
        PopulateList("select RosterName, ID from Rosters order by RosterName", cboRosters, "ID")
    End Sub

    Private Sub frmRosters_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Refresh dependent forms
        frmMDIMain.RosterMaintenanceCompleted()
    End Sub

    ''' <summary>
    ''' Offers to save unsaved edits when the form closes. Choosing Cancel keeps the form open.
    ''' </summary>
    Private Sub frmRosters_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If mblnSaveRequired = True Then
            Select Case MessageBox.Show("The roster '" & mstrRoster & "' has been changed." & Environment.NewLine & _
                                            "Do you want to save changes before closing this record?", _
                                            "Save Changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, _
                                            MessageBoxDefaultButton.Button1)

                Case System.Windows.Forms.DialogResult.Yes
                    SaveRoster(mintRosterID)

                Case System.Windows.Forms.DialogResult.No
                    ' Do nothing

                Case System.Windows.Forms.DialogResult.Cancel
                    ' Setting e.Cancel stops the close, so the edits stay in the grid.
                    e.Cancel = True

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Maps keyboard shortcuts onto the toolbar buttons through PerformClick, so each shortcut goes
    ''' through the same checks and prompts as a click. Handled and SuppressKeyPress stop the key
    ''' from being processed further.
    ''' </summary>
    Private Sub frmRosters_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.D And e.Shift = False And e.Control = True Then
            ' Ctrl+D = Delete roster
            cmdDeleteRoster.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        End If
        If e.KeyCode = Keys.S And e.Shift = False And e.Control = True Then
            ' Ctrl+S = Save roster
            cmdSaveRoster.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        End If
        If e.KeyCode = Keys.N And e.Shift = False And e.Control = True Then
            ' Ctrl+N = New roster
            cmdNewRoster.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        End If
        If e.KeyCode = Keys.F6 And e.Shift = False And e.Control = False Then
            ' F6 = Print roster
            cmdPrintRoster.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        End If
        If e.KeyCode = Keys.F8 And e.Shift = False And e.Control = False Then
            ' F8 = Email roster
            cmdEmailRosters.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the contact picker, the group menu and the role, meeting-type and roster lists. It
    ''' selects a roster automatically only when exactly one exists.
    ''' </summary>
    Private Sub frmRosters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Populate the contact list
        ctlList.ListType = ListTypes.ContactList
        ctlList.List.RecordList = New clsContactList
        ctlList.List.LoadData()
        ctlList.List.PopupType = ListPopupTypes.RosterContact

        ' Must run before any group can be added, because the group menu items and their click
        ' handlers are created there.
        SetupGroups()

        PopulateList("Select Description, ID from RoleTypes", cboRoleType, "ID")
        ' The single-date and date-range meeting type lists are filled from the same query but
        ' kept as separate controls.
        PopulateList("select Description, ID from MeetingTypes order by lower(Description)", cboSingleMeetingType, "ID")
        PopulateList("select Description, ID from MeetingTypes order by lower(Description)", cboMultiMeetingType, "ID")

        LoadRosterList()

        ' With several rosters nothing is selected, and the grid stays empty until the user
        ' chooses one.
        If cboRosters.Items.Count = 1 Then
            cboRosters.SelectedIndex = 0
        End If

        ' Types the date column as Date, matching the Date values that every add path stores in
        ' it.
        grdRoster.Columns("colDate").ValueType = GetType(Date)

        SetToolbarPadding(INIFile.ToolStripPadding)

    End Sub

    ''' <summary>
    ''' Adds one row for the picked date and meeting type unless a row with that same pair already
    ''' exists, then re-sorts and marks the roster dirty.
    ''' </summary>
    Private Sub cmdAddSingleMeeting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddSingleMeeting.Click

        Dim intRow As Integer

        ' Ensure a roster is selected and a meeting type is selected before proceeding
        If mintRosterID = 0 Then
            MessageBox.Show("No roster selected. Create or select a roster before adding dates.", "No roster selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If cboSingleMeetingType.SelectedIndex = -1 Then
            MessageBox.Show("No meeting type selected. Select a meeting type before adding dates.", "No meeting type selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Ensure the date is not already in the grid
        For intRow = 0 To grdRoster.Rows.Count - 1
            ' The picker value is formatted as yyyy-MM-dd and parsed back, which drops the time of
            ' day. For example, 14:30 on a given day becomes that day at 00:00 and so matches
            ' stored dates. Meeting types are compared as ID strings, the cell Tag against the
            ' list item Value.
            If Convert.ToDateTime(grdRoster.Rows(intRow).Cells("colDate").Value) = Convert.ToDateTime(dtpMeetingDate.Value.ToString("yyyy-MM-dd")) And _
                        IfDBNull(grdRoster.Rows(intRow).Cells("colMeetingType").Tag, "") = DirectCast(cboSingleMeetingType.SelectedItem, clsListItem).Value Then
                MessageBox.Show("The date and meeting type selected have already been added to the roster.", "Date and meeting already in roster", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next

        ' Date not already in grid, so just add it
        With grdRoster
            .Rows.Add(1)
            .Rows(.Rows.Count - 1).Cells("colDate").Value = Convert.ToDateTime(dtpMeetingDate.Value.ToString("yyyy-MM-dd"))
            .Rows(.Rows.Count - 1).Cells("colMeetingType").Value = cboSingleMeetingType.Text
            .Rows(.Rows.Count - 1).Cells("colMeetingType").Tag = DirectCast(cboSingleMeetingType.SelectedItem, clsListItem).Value

            ' The past-date test uses the raw picker value, including its time, against today at
            ' midnight.
            If dtpMeetingDate.Value < mdteCurrent Then
                .Rows(.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGray
            End If

            .Rows(.Rows.Count - 1).Cells("colDate").Style.BackColor = Color.LightSteelBlue
            .Rows(.Rows.Count - 1).Cells("colMeetingType").Style.BackColor = Color.LightSteelBlue
            ' Marking the new row selected makes it a target for the next Add Contact or Add
            ' Group, because those act on selected rows.
            .Rows(.Rows.Count - 1).Selected = True
        End With

        ' Re-applies the grid's current sort column so the new row falls into place. Any order
        ' other than ascending takes the descending branch.
        If grdRoster.SortOrder = SortOrder.Ascending Then
            grdRoster.Sort(grdRoster.SortedColumn, System.ComponentModel.ListSortDirection.Ascending)
        Else
            grdRoster.Sort(grdRoster.SortedColumn, System.ComponentModel.ListSortDirection.Descending)
        End If

        mblnSaveRequired = True
        SaveRequiredAlert()

    End Sub

    ''' <summary>
    ''' Adds one row for every day from the From date to the To date, inclusive, that matches the
    ''' day filter, skipping any date and meeting-type pair already in the grid. The range check
    ''' compares the full picker values, so equal dates pass.
    ''' </summary>
    Private Sub cmdAddMultiMeetings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddMultiMeetings.Click

        Dim intRow As Integer
        Dim dteCurrentDate As Date
        Dim blnIncludeCurrentDate As Boolean
        Dim blnAlreadyAdded As Boolean

        ' Ensure a roster is selected before proceeding
        If mintRosterID = 0 Then
            MessageBox.Show("No roster selected. Create or select a roster before adding dates.", "No roster selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Ensure the dates are valid before proceeding
        If dtpFrom.Value > dtpTo.Value Then
            MessageBox.Show("Invalid date range. The 'From' date must be less than the 'To' date.", "Invalid date range", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If cboIncludeDays.SelectedIndex = -1 Then
            MessageBox.Show("No days included. Select the days in the date range to be included.", "No days included", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Ensure a meeting type is selected before proceeding
        If cboMultiMeetingType.SelectedIndex = -1 Then
            MessageBox.Show("No meeting type selected. Select a meeting type before adding dates.", "No meeting type selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Both ends are cut to midnight the same way as for single dates, so times on the pickers
        ' do not drop the last day.
        dteCurrentDate = Convert.ToDateTime(dtpFrom.Value.ToString("yyyy-MM-dd"))

        ' Steps one day at a time. The loop runs once per calendar day in the range, whatever the
        ' filter.
        While dteCurrentDate <= Convert.ToDateTime(dtpTo.Value.ToString("yyyy-MM-dd"))

            ' First, check to see if the current date should be included
            blnIncludeCurrentDate = False
            blnAlreadyAdded = False

            ' Weekday with vbSunday as first day gives 1 for Sunday up to 7 for Saturday, matched
            ' against the vb day constants. For example, a two-week range starting on a Monday
            ' with "Sundays" chosen adds only days 7 and 14. A filter text not listed adds
            ' nothing.
            Select Case cboIncludeDays.Text
                Case "[All days]"
                    blnIncludeCurrentDate = True
                Case "Sundays"
                    If Weekday(dteCurrentDate, vbSunday) = vbSunday Then
                        blnIncludeCurrentDate = True
                    End If
                Case "Mondays"
                    If Weekday(dteCurrentDate, vbSunday) = vbMonday Then
                        blnIncludeCurrentDate = True
                    End If
                Case "Tuesdays"
                    If Weekday(dteCurrentDate, vbSunday) = vbTuesday Then
                        blnIncludeCurrentDate = True
                    End If
                Case "Wednesdays"
                    If Weekday(dteCurrentDate, vbSunday) = vbWednesday Then
                        blnIncludeCurrentDate = True
                    End If
                Case "Thursdays"
                    If Weekday(dteCurrentDate, vbSunday) = vbThursday Then
                        blnIncludeCurrentDate = True
                    End If
                Case "Fridays"
                    If Weekday(dteCurrentDate, vbSunday) = vbFriday Then
                        blnIncludeCurrentDate = True
                    End If
                Case "Saturdays"
                    If Weekday(dteCurrentDate, vbSunday) = vbSaturday Then
                        blnIncludeCurrentDate = True
                    End If
            End Select

            ' If the current date is included, then check to see if it's already added, then add it if it's NOT already added
            If blnIncludeCurrentDate Then
                ' Scans every row, with no early exit, for the same date and meeting-type ID. A
                ' single match is enough to skip the day.
                For intRow = 0 To grdRoster.Rows.Count - 1
                    If Convert.ToDateTime(grdRoster.Rows(intRow).Cells("colDate").Value) = dteCurrentDate And _
                            IfDBNull(grdRoster.Rows(intRow).Cells("colMeetingType").Tag, "") = DirectCast(cboMultiMeetingType.SelectedItem, clsListItem).Value Then
                        blnAlreadyAdded = True
                    End If
                Next
                If Not blnAlreadyAdded Then
                    ' Date not already in grid, so just add it
                    With grdRoster
                        .Rows.Add(1)
                        .Rows(.Rows.Count - 1).Cells("colDate").Value = dteCurrentDate
                        .Rows(.Rows.Count - 1).Cells("colMeetingType").Value = cboMultiMeetingType.Text
                        .Rows(.Rows.Count - 1).Cells("colMeetingType").Tag = DirectCast(cboMultiMeetingType.SelectedItem, clsListItem).Value
                        .Rows(.Rows.Count - 1).Selected = True
                        If dteCurrentDate < mdteCurrent Then
                            .Rows(.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGray
                        End If
                        .Rows(.Rows.Count - 1).Cells("colDate").Style.BackColor = Color.LightSteelBlue
                        .Rows(.Rows.Count - 1).Cells("colMeetingType").Style.BackColor = Color.LightSteelBlue
                    End With
                End If
            End If

            ' The date is advanced whether or not the day was added.
            dteCurrentDate = dteCurrentDate.AddDays(1)

        End While

        If grdRoster.SortOrder = SortOrder.Ascending Then
            grdRoster.Sort(grdRoster.SortedColumn, System.ComponentModel.ListSortDirection.Ascending)
        Else
            grdRoster.Sort(grdRoster.SortedColumn, System.ComponentModel.ListSortDirection.Descending)
        End If

        mblnSaveRequired = True
        SaveRequiredAlert()

    End Sub

    ''' <summary>
    ''' Puts the selected contact into the chosen role's column on every selected row. The role
    ''' column is created if missing, and the name and ID are appended when the cell already has
    ''' entries.
    ''' </summary>
    Private Sub cmdAddContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddContact.Click

        Dim intRow As Integer
        Dim intColumnIndex As Integer
        Dim strTitle As String

        ' Ensure a roster is selected before proceeding
        If mintRosterID = 0 Then
            MessageBox.Show("No roster selected. Create or select a roster before adding dates.", "No roster selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Ensure a date is selected before proceeding
        If grdRoster.SelectedRows.Count = 0 Then
            MessageBox.Show("No date selected. Select a date in the roster before adding a contact.", "No date selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Ensure a contact has actually been selected before proceeding
        If ctlList.List.SelectedIndex = -1 Then
            MessageBox.Show("No contact selected. You must select a contact before they can be added to the roster.", "No contact selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        intColumnIndex = -1
        ' List entries ending in ")" carry extra text after the name. For those the contact record
        ' is loaded so the cell shows DisplayName instead of the list text.
        strTitle = ctlList.List.SelectedItem.ToString
        If strTitle.EndsWith(")") Then
            Dim oContact As New clsContact
            oContact.LoadRecord(DirectCast(ctlList.List.SelectedItem, clsListItem).IntegerValue)
            strTitle = oContact.DisplayName
        End If

        If cboRoleType.SelectedIndex = -1 Then
            MessageBox.Show("No role selected. Select a role before adding a contact.", "No role selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Now check column
        For intRow = 0 To grdRoster.Columns.Count - 1
            ' Role columns are found by name, RoleID_ plus the role ID string taken from the role
            ' list item.
            If grdRoster.Columns.Item(intRow).Name = "RoleID_" & DirectCast(cboRoleType.SelectedItem, clsListItem).Value Then
                intColumnIndex = intRow
            End If
        Next
        ' Column not found so create it
        If intColumnIndex = -1 Then
            grdRoster.Columns.Add("RoleID_" & DirectCast(cboRoleType.SelectedItem, clsListItem).Value, cboRoleType.Text)
            grdRoster.Columns.Item(grdRoster.Columns.Count - 1).Tag = DirectCast(cboRoleType.SelectedItem, clsListItem).Value
            intColumnIndex = grdRoster.Columns.Count - 1
        End If

        ' Now add it to the column
        For intRow = 0 To grdRoster.Rows.Count - 1
            ' Acts only on selected rows, which may include rows hidden as historic if they are
            ' still selected.
            If grdRoster.Rows(intRow).Selected = True Then
                ' A cell that already holds IDs gets the name on a new line and the ID after "|".
                ' For example, Tag "5" becomes "5|8". Once this runs the Tag is no longer empty,
                ' so the next test does not overwrite it.
                If IfDBNull(grdRoster.Rows(intRow).Cells(intColumnIndex).Tag, "") <> "" Then
                    grdRoster.Rows(intRow).Cells(intColumnIndex).Value = grdRoster.Rows(intRow).Cells(intColumnIndex).Value.ToString & Environment.NewLine & strTitle
                    grdRoster.Rows(intRow).Cells(intColumnIndex).Tag = grdRoster.Rows(intRow).Cells(intColumnIndex).Tag.ToString & "|" & DirectCast(ctlList.List.SelectedItem, clsListItem).Value
                End If
                ' Only cells that were empty before this click take the first name and ID.
                If IfDBNull(grdRoster.Rows(intRow).Cells(intColumnIndex).Tag, "") = "" Then
                    grdRoster.Rows(intRow).Cells(intColumnIndex).Value = strTitle
                    grdRoster.Rows(intRow).Cells(intColumnIndex).Tag = DirectCast(ctlList.List.SelectedItem, clsListItem).Value
                End If
            End If
        Next

        ' Widens the role column to fit the lines just added.
        grdRoster.AutoResizeColumn(intColumnIndex)

        mblnSaveRequired = True
        SaveRequiredAlert()

    End Sub

    ''' <summary>
    ''' Click handler for every group menu item created in SetupGroups. The clicked item's Text is
    ''' the group title added to each selected row's group cell.
    ''' </summary>
    Private Sub cmdAddGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim intRow As Integer
        Dim intColumnIndex As Integer

        ' Ensure a roster is selected before proceeding
        If mintRosterID = 0 Then
            MessageBox.Show("No roster selected. Create or select a roster before adding dates.", "No roster selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Ensure a date is selected before proceeding
        If grdRoster.SelectedRows.Count = 0 Then
            MessageBox.Show("No date selected. Select a date in the roster before adding a group.", "No date selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        intColumnIndex = -1
        For intRow = 0 To grdRoster.Columns.Count - 1
            If grdRoster.Columns.Item(intRow).Name = "_Group_" Then
                intColumnIndex = intRow
            End If
        Next
        ' The group column is created on first use and sized to show all its lines.
        If intColumnIndex = -1 Then
            grdRoster.Columns.Add("_Group_", "Group")
            grdRoster.Columns.Item(grdRoster.Columns.Count - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            intColumnIndex = grdRoster.Columns.Count - 1
        End If


        For intRow = 0 To grdRoster.Rows.Count - 1
            If grdRoster.Rows(intRow).Selected = True Then

                If IfDBNull(grdRoster.Rows(intRow).Cells(intColumnIndex).Value, "").ToString <> "" Then
                    ' Titles are joined with Environment.NewLine, the separator SaveRoster splits
                    ' on.
                    grdRoster.Rows(intRow).Cells(intColumnIndex).Value = grdRoster.Rows(intRow).Cells(intColumnIndex).Value.ToString & Environment.NewLine & DirectCast(sender, ToolStripMenuItem).Text
                Else
                    grdRoster.Rows(intRow).Cells(intColumnIndex).Value = DirectCast(sender, ToolStripMenuItem).Text
                End If

            End If
        Next

        mblnSaveRequired = True
        SaveRequiredAlert()

    End Sub

    ''' <summary>
    ''' Toggles the button's checked state by hand, updates its caption to the opposite action, and
    ''' re-applies row visibility.
    ''' </summary>
    Private Sub cmdShowHistoric_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowHistoric.Click

        cmdShowHistoric.Checked = Not cmdShowHistoric.Checked

        If cmdShowHistoric.Checked = True Then
            cmdShowHistoric.Text = "Hide historic"
        End If
        If cmdShowHistoric.Checked = False Then
            cmdShowHistoric.Text = "Show historic"
        End If

        HistoricRows()

    End Sub

    ''' <summary>
    ''' Hides rows dated before today unless historic rows are shown. Hidden rows stay in the grid,
    ''' so they are still saved, copied and counted.
    ''' </summary>
    Private Sub HistoricRows()

        Dim intRow As Integer

        For intRow = 0 To grdRoster.Rows.Count - 1
            If Convert.ToDateTime(grdRoster.Rows(intRow).Cells("colDate").Value) < mdteCurrent And cmdShowHistoric.Checked = False Then
                grdRoster.Rows(intRow).Visible = False
            Else
                grdRoster.Rows(intRow).Visible = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Clears the whole cell, removing every name and ID in it, not just one entry. Columns 0 and 1
    ''' are protected by the index check.
    ''' </summary>
    Private Sub mnuPopupRemoveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupRemoveItem.Click

        If grdRoster.CurrentCell IsNot Nothing AndAlso grdRoster.CurrentCell.ColumnIndex >= 2 Then
            grdRoster.CurrentCell.Value = ""
            grdRoster.CurrentCell.Tag = ""
            mblnSaveRequired = True
            SaveRequiredAlert()
        End If

    End Sub

    ''' <summary>
    ''' Removes a role or group column together with its entries on every row. The next save drops
    ''' those items.
    ''' </summary>
    Private Sub mnuPopupRemoveColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupRemoveColumn.Click

        If grdRoster.CurrentCell IsNot Nothing AndAlso grdRoster.CurrentCell.ColumnIndex >= 2 Then
            grdRoster.Columns.RemoveAt(grdRoster.CurrentCell.ColumnIndex)
            mblnSaveRequired = True
            SaveRequiredAlert()
        End If

    End Sub

    ''' <summary>
    ''' Removes the row holding the current cell, including all its assignments.
    ''' </summary>
    Private Sub mnuPopupRemoveRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupRemoveRow.Click

        If grdRoster.CurrentCell IsNot Nothing Then
            grdRoster.Rows.RemoveAt(grdRoster.CurrentCell.RowIndex)
            mblnSaveRequired = True
            SaveRequiredAlert()
        End If

    End Sub

    ''' <summary>
    ''' Disables the cell and column removal items on the date and type columns. The menu is not
    ''' opened at all when there is no current cell.
    ''' </summary>
    Private Sub mnuPopup_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuPopup.Opening

        ' Only allow user to remove an item or column if clicked on a contact/group column (i.e. ignore date and meeting type columns)
        If grdRoster.CurrentCell IsNot Nothing Then
            If grdRoster.CurrentCell.ColumnIndex < 2 Then
                mnuPopupRemoveColumn.Enabled = False
                mnuPopupRemoveItem.Enabled = False
            Else
                mnuPopupRemoveColumn.Enabled = True
                mnuPopupRemoveItem.Enabled = True
            End If
        Else
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Writes the current roster, as stored in the database, to an XML file the user chooses.
    ''' </summary>
    Private Sub cmdExport_Click(sender As Object, e As EventArgs) Handles cmdExport.Click

        Dim strFile As String
        Dim dlgFile As SaveFileDialog

        ' The export reloads the roster from the database, so unsaved grid edits only appear in
        ' the file if the user saves here first.
        If mblnSaveRequired = True Then
            Select Case MessageBox.Show("The roster '" & mstrRoster & "' has been changed." & Environment.NewLine & _
                                            "Do you want to save changes before exporting this record?", _
                                            "Save Changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, _
                                            MessageBoxDefaultButton.Button1)

                Case System.Windows.Forms.DialogResult.Yes
                    SaveRoster(mintRosterID)

                Case System.Windows.Forms.DialogResult.No
                    ' Do nothing

                Case System.Windows.Forms.DialogResult.Cancel
                    Exit Sub

            End Select
        End If

        ' The XML filter, FilterIndex 2, is preselected and .xml is appended when no extension is
        ' typed.
        strFile = ""
        dlgFile = New SaveFileDialog
        dlgFile.Title = "Export File"
        dlgFile.AutoUpgradeEnabled = True
        dlgFile.OverwritePrompt = True
        dlgFile.CheckPathExists = True
        dlgFile.DefaultExt = ".xml"
        dlgFile.Filter = "All Files (*.*)|*.*|XML Files (*.xml)|*.xml"
        dlgFile.FilterIndex = 2

        If dlgFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            If dlgFile.FileName <> "" Then
                strFile = dlgFile.FileName
            Else
                MessageBox.Show("No file specified. You must specify the export file.", "Export roster", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            dlgFile.Dispose()
            dlgFile = Nothing

            ' DoEvents lets the window repaint where the dialog was before the wait cursor is
            ' shown.
            System.Windows.Forms.Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            If strFile <> "" Then
                Dim oRoster As New clsRoster
                ' The XML declaration is written first, then RosterXML writes the roster's content
                ' into the same stream.
                Using xmlWriter As New System.IO.StreamWriter(strFile)
                    xmlWriter.WriteLine("<?xml version=""1.0""?>")
                    oRoster.LoadRecords(mintRosterID)
                    oRoster.RosterXML(xmlWriter)
                    xmlWriter.Flush()
                    xmlWriter.Close()
                End Using
            End If

            Cursor.Current = Cursors.Default
            MessageBox.Show("File exported successfully!", "Export roster", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

    ''' <summary>
    ''' Runs the main form's import item and then reloads the roster list, reselecting the roster
    ''' that was selected before by matching its display name.
    ''' </summary>
    Private Sub cmdImport_Click(sender As Object, e As EventArgs) Handles cmdImport.Click

        Dim strCurrentImport As String = ""
        Dim intIndex As Integer

        ' The name is remembered because the list reload below clears the current selection.
        If cboRosters.SelectedIndex > -1 Then
            strCurrentImport = DirectCast(cboRosters.SelectedItem, clsListItem).DisplayText
        End If

        If mblnSaveRequired = True Then
            Select Case MessageBox.Show("The roster '" & mstrRoster & "' has been changed." & Environment.NewLine & _
                                            "Do you want to save changes before importing new rosters?", _
                                            "Save Changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, _
                                            MessageBoxDefaultButton.Button1)

                Case System.Windows.Forms.DialogResult.Yes
                    SaveRoster(mintRosterID)

                Case System.Windows.Forms.DialogResult.No
                    ' Do nothing

                Case System.Windows.Forms.DialogResult.Cancel
                    Exit Sub

            End Select
        End If

        ' The import itself runs through the main form's default import item ("Ctrl+I"). PerformClick runs its
        ' Click handler before returning, so the list reload below sees the imported rosters.
        For Each itm As ToolStripMenuItem In frmMDIMain.mnuFileImport.DropDownItems
            If itm.ShortcutKeyDisplayString = "Ctrl+I" Then itm.PerformClick() : Exit For
        Next

        ' The reload picks up any rosters added by the import.
        LoadRosterList()

        ' Matching is by display text. If the name no longer exists, nothing is selected.
        If strCurrentImport <> "" Then
            For intIndex = 0 To cboRosters.Items.Count - 1
                If DirectCast(cboRosters.Items(intIndex), clsListItem).DisplayText = strCurrentImport Then
                    cboRosters.SelectedIndex = intIndex
                    Exit Sub
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Double-clicking a contact behaves like Add Contact, with the same checks.
    ''' </summary>
    Private Sub ctlList_ListDoubleClick(ByVal sender As Object, ByVal pintIndex As Integer) Handles ctlList.ListDoubleClick

        cmdAddContact.PerformClick()

    End Sub

    ''' <summary>
    ''' Preselects the role list entry whose text equals the contact's PreferredRole. If none
    ''' matches, the current role choice stays as it is.
    ''' </summary>
    Private Sub List_SelectedIndexChanged(ByVal sender As Object, ByVal pintIndex As Integer) Handles ctlList.ListItemChanged

        Dim oContact As New clsContact
        Dim intCount As Integer

        oContact.LoadRecord(DirectCast(ctlList.List.SelectedItem, clsListItem).IntegerValue)

        For intCount = 0 To cboRoleType.Items.Count - 1
            If cboRoleType.Items(intCount).ToString = oContact.PreferredRole Then
                cboRoleType.SelectedIndex = intCount
                Exit For
            End If
        Next

        oContact = Nothing

    End Sub

    ''' <summary>
    ''' Turns itself off first so the date sort runs once each time the timer is enabled.
    ''' </summary>
    Private Sub tmrPostLoad_Tick(sender As Object, e As EventArgs) Handles tmrPostLoad.Tick

        tmrPostLoad.Enabled = False
        grdRoster.Sort(grdRoster.Columns("colDate"), System.ComponentModel.ListSortDirection.Ascending)

    End Sub

    ''' <summary>
    ''' Opens the roster email dialog for the current roster after offering to save pending edits.
    ''' </summary>
    Private Sub cmdEmailRosters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEmailRosters.Click

        ' Ensure the current roster is saved before previewing the email
        If mblnSaveRequired Then
            Select Case MessageBox.Show("The roster '" & mstrRoster & "' has been changed." & Environment.NewLine & _
                                            "Do you want to save changes before emailing this record?", _
                                            "Save Changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, _
                                            MessageBoxDefaultButton.Button1)

                Case System.Windows.Forms.DialogResult.Yes
                    SaveRoster(mintRosterID)

                Case System.Windows.Forms.DialogResult.No
                    ' Do nothing

                Case System.Windows.Forms.DialogResult.Cancel
                    Exit Sub

            End Select
        End If

        ' The email dialog is given only the roster's name and ID, not the grid, so unsaved edits
        ' reach it only if they were saved above.
        Using frmEmail As frmRosterEmail = New frmRosterEmail

            frmEmail.RosterName = mstrRoster
            frmEmail.RosterID = mintRosterID

            frmEmail.ShowDialog()

        End Using

    End Sub

    ''' <summary>
    ''' F6 maps here too. The title uses the current roster's name.
    ''' </summary>
    Private Sub cmdPrintRoster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintRoster.Click
        PrintReport("Roster Information - " & mstrRoster)
    End Sub

    ''' <summary>
    ''' Names the document, sets 40-unit margins on each side and builds a new DataGridViewPrinter
    ''' over grdRoster. It uses the current body font size and centring flag and a fixed bold 18pt
    ''' Tahoma title font.
    ''' </summary>
    Private Function SetupThePrinting(ByVal pstrReport As String) As Boolean

        prnDoc.DocumentName = pstrReport
        prnDoc.DefaultPageSettings.Margins = New Printing.Margins(40, 40, 40, 40)

        grdPrinter = New DataGridViewPrinter(grdRoster, prnDoc, New Font("Tahoma", mfFontSize, FontStyle.Regular, GraphicsUnit.Point), mbCentered, True, pstrReport, New Font("Tahoma", 18, FontStyle.Bold, GraphicsUnit.Point), Color.Black, True)

        Return True

    End Function

    ''' <summary>
    ''' Runs at the start of each pass over the document. It applies any font size or centring
    ''' chosen in the preview dialog since the last pass and then resets the grid printer's state
    ''' with ReportInit.
    ''' </summary>
    Private Sub prnDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles prnDoc.BeginPrint

        If mblnFontChanged Then
            mblnFontChanged = False
            grdPrinter.TextFont = New Font("Tahoma", mfFontSize, FontStyle.Regular, GraphicsUnit.Point)
        End If

        grdPrinter.CenteredReport = mbCentered

        grdPrinter.ReportInit()

    End Sub

    ''' <summary>
    ''' DrawDataGridView draws as much as fits on this page and returns True while rows remain,
    ''' which asks for another page.
    ''' </summary>
    Private Sub prnDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles prnDoc.PrintPage

        If grdPrinter.DrawDataGridView(e.Graphics) Then
            e.HasMorePages = True
        End If

    End Sub

    ''' <summary>
    ''' Shows a maximised preview of the grid. The preview's font size and centring events feed back
    ''' through FontSizeChanged and CenteredReport.
    ''' </summary>
    Private Sub PrintReport(ByVal sReport As String)

        Dim ppvDialog As EnhancedPrintPreviewDialog

        System.GC.Collect()

        ' Counts all rows, including those hidden as historic.
        If grdRoster.Rows.Count = 0 Then
            MessageBox.Show("Nothing to print.", "Printing", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        If SetupThePrinting(sReport) = False Then
            Exit Sub
        End If

        ppvDialog = New EnhancedPrintPreviewDialog
        ' These handlers only store the new values. BeginPrint applies them on the next pass.
        AddHandler ppvDialog.ChangeFontSize, AddressOf FontSizeChanged
        AddHandler ppvDialog.CenterReport, AddressOf CenteredReport
        ppvDialog.Document = prnDoc
        ppvDialog.WindowState = FormWindowState.Maximized
        ppvDialog.ShowDialog()
        ppvDialog.Dispose()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds one Add Group menu item per non-empty contact group title and disables the button
    ''' when there are none.
    ''' </summary>
    Private Sub SetupGroups()

        Dim strGroupList() As String
        Dim mnuGroupEntry As ToolStripMenuItem
        Dim intCount As Integer
        Dim blnGroups As Boolean

        ' Create the menu
        strGroupList = GroupTitles("CONTACT")
        For intCount = 0 To strGroupList.Length - 1
            ' Empty titles are skipped, but the item name still uses the array index, so names may
            ' skip numbers.
            If strGroupList(intCount) <> "" Then
                mnuGroupEntry = New ToolStripMenuItem(strGroupList(intCount))
                mnuGroupEntry.Name = "mnuContactAddGroup" & intCount.ToString
                mnuGroupEntry.Tag = "CONTACT"
                mnuGroupEntry.Visible = True
                mnuGroupEntry.Margin = New Padding(0, INIFile.ToolStripPadding, 0, INIFile.ToolStripPadding)
                ' All items share cmdAddGroup_Click, which reads the title from the clicked item's
                ' Text.
                AddHandler mnuGroupEntry.Click, AddressOf cmdAddGroup_Click
                cmdAddGroup.DropDownItems.Add(mnuGroupEntry)
                blnGroups = True
            End If
        Next
        ' blnGroups starts False and is set only when at least one item was added.
        If blnGroups = False Then
            cmdAddGroup.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Ctrl+A inside the contact list runs Add Contact through its button, with the same checks.
    ''' </summary>
    Private Sub ctlList_ListKeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ctlList.ListKeyUp
        If e.KeyCode = Keys.A And e.Shift = False And e.Control = True Then
            ' Ctrl+A = Add contact to roster
            cmdAddContact.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' A dot after the label marks unsaved edits, and three spaces take its place otherwise.
    ''' </summary>
    Private Sub SaveRequiredAlert()
        lblRoster.Text = "Current Roster" & IIf(mblnSaveRequired, " ●", "   ").ToString
    End Sub

    ''' <summary>
    ''' Turns the selected rows into roster items, using the same cell rules as SaveRoster, and
    ''' keeps them in maRosterCopy for Paste. Nothing is written to the database.
    ''' </summary>
    Private Sub cmdCopy_Click(sender As Object, e As EventArgs) Handles cmdCopy.Click

        Dim intRow As Integer
        Dim intColumn As Integer
        Dim strArray() As String
        Dim intArray As Integer
        Dim oRoster As clsRoster

        ' Ensure that at least one row is selected
        If grdRoster.SelectedRows.Count = 0 Then
            MessageBox.Show("No rows selected to copy. Select one or more rows and try again.", "No rows selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        oRoster = New clsRoster

        ' Add each selected row to the copy object
        If grdRoster.Columns.Count > 2 Then
            ' Only selected rows are read. Each "|"-separated ID in a role cell and each line in
            ' the group cell becomes one item.
            For intRow = 0 To grdRoster.Rows.Count - 1
                If grdRoster.Rows(intRow).Selected = True Then
                    For intColumn = 2 To grdRoster.Columns.Count - 1
                        ' Process for groups
                        If grdRoster.Columns(intColumn).Name = "_Group_" Then
                            strArray = SplitEx(IfDBNull(grdRoster.Rows(intRow).Cells(intColumn).Value, "").ToString, Environment.NewLine)
                            For intArray = 0 To strArray.Length - 1
                                oRoster.AddItem(Convert.ToDateTime(grdRoster.Rows(intRow).Cells("colDate").Value), grdRoster.Rows(intRow).Cells("colMeetingType").Tag, strArray(intArray))
                            Next
                        End If
                        ' Process for contacts
                        If IfDBNull(grdRoster.Rows(intRow).Cells(intColumn).Tag, "") <> "" And grdRoster.Columns(intColumn).Name <> "_Group_" Then
                            strArray = grdRoster.Rows(intRow).Cells(intColumn).Tag.ToString.Split(CChar("|"))
                            For intArray = 0 To strArray.Length - 1
                                oRoster.AddItem(Convert.ToDateTime(grdRoster.Rows(intRow).Cells("colDate").Value), grdRoster.Rows(intRow).Cells("colMeetingType").Tag, CInt(strArray(intArray)), CInt(grdRoster.Columns(intColumn).Tag))
                            Next
                        End If
                    Next
                End If
            Next
        End If

        ' Finally, copy the roster object to the object used for cloning (if necessary)
        If maRosterCopy Is Nothing Then
            maRosterCopy = New List(Of clsRoster.RosterItem)
        Else
            maRosterCopy.Clear()
        End If
        ' The items are moved from the temporary roster into the list that survives this method,
        ' replacing any earlier copy.
        For intRow = 0 To oRoster.RosterItems.Count - 1
            maRosterCopy.Add(oRoster.RosterItems(intRow))
        Next

        ' Enable the paste option
        cmdPaste.Enabled = True

        ' Report
        MessageBox.Show("Roster items copied to clipboard.", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Pastes the copied items onto dates shifted so that the earliest copied date lands on the
    ''' chosen start date. It reuses matching rows, optionally clears them first, and adds contacts
    ''' and group titles not already present.
    ''' </summary>
    Private Sub cmdPaste_Click(sender As Object, e As EventArgs) Handles cmdPaste.Click

        Dim dteDate As Date = Date.Now
        Dim intRow As Integer
        Dim blnOverwrite As Boolean = False
        Dim blnAppend As Boolean = False
        Dim dteLow As Date
        Dim intDaysDiff As Integer
        Dim lngCurrentRow As Integer
        Dim dteCurrentDate As Date
        Dim intTargetRow As Integer
        Dim blnAdd As Boolean
        Dim intColIndex As Integer
        Dim lstAddedRows As List(Of Integer)

        ' Use the first selected row's date as the default start date
        If grdRoster.SelectedRows.Count > 0 Then
            ' Without a selection the dialog starts from the current date and time.
            dteDate = Convert.ToDateTime(grdRoster.SelectedRows(0).Cells("colDate").Value)
        End If

        Using frmPaste As New frmRosterPaste
            With frmPaste
                .StartDate = dteDate
                If .ShowDialog() = DialogResult.OK Then
                    dteDate = .StartDate
                    blnOverwrite = .Overwrite
                    blnAppend = .Append

                    ' Next, find the earliest date in the copy object and work out the
                    ' days' difference between it and the chosen date
                    dteLow = dteDate.AddYears(100)
                    ' The search starts 100 years after the chosen date so that any copied date is
                    ' lower, and then keeps the smallest MeetingDate found.
                    For Each ro As clsRoster.RosterItem In maRosterCopy
                        If ro.MeetingDate < dteLow Then
                            dteLow = ro.MeetingDate
                        End If
                    Next

                    ' Example: if the earliest copied item is seven days before the chosen start
                    ' date, intDaysDiff is 7 and every copied date moves forward a week, keeping
                    ' the gaps between them. Both dates are taken at midnight, so a time of day
                    ' on the chosen date does not change the offset.
                    intDaysDiff = Convert.ToInt32((dteDate.Date - dteLow.Date).TotalDays)

                    ' Cycle through each date in the copy object, adding the number of days derived
                    ' above, and update the roster with the updated dates

                    lstAddedRows = New List(Of Integer)

                    ' Each copied item is placed on its shifted date and into the row for that
                    ' date and its meeting type.
                    For Each roCopy In maRosterCopy

                        ' Work out the amended date by adding the number of days
                        lngCurrentRow = -1
                        blnAdd = True
                        dteCurrentDate = roCopy.MeetingDate.AddDays(intDaysDiff)

                        ' Now check each row to see if the current date already exists. If it does, then determine whether we should replace the existing
                        ' data with the copied data or just add to the existing data. If the date doesn't exist, then just add it.
                        For intRow = 0 To grdRoster.Rows.Count - 1

                            ' Rows match on both date and meeting-type ID. The last matching row
                            ' is the one used.
                            If Convert.ToDateTime(grdRoster.Rows(intRow).Cells("colDate").Value) = dteCurrentDate And _
                                        IfDBNull(grdRoster.Rows(intRow).Cells("colMeetingType").Tag, "") = roCopy.MeetingTypeID.ToString Then

                                ' The date has already been added
                                ' Exclude dates that have already been added during a paste (e.g. from a range getting added throughout)
                                lngCurrentRow = intRow
                                ' A row cleared earlier in this same paste is not cleared again,
                                ' so items pasted into it a moment ago survive.
                                For Each intAddedRow In lstAddedRows
                                    If intAddedRow = lngCurrentRow Then
                                        blnAdd = False
                                    End If
                                Next

                            End If

                        Next
                        ' No row exists for this date and type, so one is created with the type's
                        ' description and ID, like the other add paths.
                        If lngCurrentRow = -1 Then

                            ' Date does not already exist, so just add it
                            grdRoster.Rows.Add(1)
                            grdRoster.Rows(grdRoster.Rows.Count - 1).Cells("colDate").Value = dteCurrentDate
                            grdRoster.Rows(grdRoster.Rows.Count - 1).Cells("colMeetingType").Value = MeetingTypeDescription(roCopy.MeetingTypeID)
                            grdRoster.Rows(grdRoster.Rows.Count - 1).Cells("colMeetingType").Tag = roCopy.MeetingTypeID.ToString
                            If dteCurrentDate < Date.Now Then
                                grdRoster.Rows(grdRoster.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGray
                            End If

                            grdRoster.Rows(grdRoster.Rows.Count - 1).Cells("colDate").Style.BackColor = Color.LightSteelBlue
                            grdRoster.Rows(grdRoster.Rows.Count - 1).Cells("colMeetingType").Style.BackColor = Color.LightSteelBlue

                            lngCurrentRow = grdRoster.Rows.Count - 1
                        End If

                        ' From here on every change goes to this row, whether it was found or just
                        ' created.
                        intTargetRow = lngCurrentRow

                        ' Now handle overwriting
                        If blnOverwrite Then
                            ' Overwrite clears every role and group cell of the row once, the
                            ' first time the row is reached, and records it in lstAddedRows.
                            If blnAdd Then
                                ' If overwrite set, then clear the existing data
                                For intColIndex = 2 To grdRoster.ColumnCount - 1
                                    grdRoster.Rows.Item(intTargetRow).Cells(intColIndex).Value = ""
                                    grdRoster.Rows.Item(intTargetRow).Cells(intColIndex).Tag = ""
                                Next
                                ' Add row to already overwritten (to avoid overwriting more than once as the overwrite option is executed within a loop)
                                lstAddedRows.Add(intTargetRow)
                            End If

                        End If

                        ' If not overwrite, then add data as appropriate below; if overwrite set, then the existing data should
                        ' have been cleared before we get to this stage 

                        Dim strValue As String
                        Dim oContact As clsContact
                        Dim intExistingData As Integer

                        ' Process for contacts
                        intExistingData = -1
                        ' Items without a contact skip this part and may still carry a group
                        ' title.
                        If roCopy.ContactID <> 0 Then

                            ' Get the contact name
                            strValue = ""
                            oContact = New clsContact
                            oContact.LoadRecord(roCopy.ContactID)
                            strValue = oContact.DisplayName

                            ' Find the column for the role
                            ' First check to see if that role already has a column
                            For intColIndex = 0 To grdRoster.Columns.Count - 1
                                If grdRoster.Columns.Item(intColIndex).Name = "RoleID_" & roCopy.RoleID Then
                                    intExistingData = intColIndex
                                End If
                            Next
                            ' Column not found so create it
                            If intExistingData = -1 Then
                                ' A new role column takes its header from GetRoleType and keeps
                                ' the role ID in its Tag, like columns created elsewhere.
                                grdRoster.Columns.Add("RoleID_" & roCopy.RoleID, GetRoleType(roCopy.RoleID))
                                grdRoster.Columns.Item(grdRoster.Columns.Count - 1).Tag = roCopy.RoleID.ToString
                                intExistingData = grdRoster.Columns.Count - 1
                            End If

                            ' Wrapping the Tag in "|" on both sides makes the duplicate test match
                            ' whole IDs only. For example, "|15|8|" does not contain "|5|", so
                            ' contact 5 is still added there.
                            If IfDBNull(grdRoster.Rows.Item(intTargetRow).Cells(intExistingData).Tag, "") <> "" AndAlso _
                                         Not ("|" & grdRoster.Rows.Item(intTargetRow).Cells(intExistingData).Tag.ToString & "|").Contains("|" & roCopy.ContactID.ToString & "|") Then
                                grdRoster.Rows.Item(intTargetRow).Cells(intExistingData).Value = grdRoster.Rows.Item(intTargetRow).Cells(intExistingData).Value.ToString & Environment.NewLine & strValue
                                grdRoster.Rows.Item(intTargetRow).Cells(intExistingData).Tag = grdRoster.Rows.Item(intTargetRow).Cells(intExistingData).Tag.ToString & "|" & roCopy.ContactID.ToString
                            End If

                            ' An empty cell, including one just cleared by Overwrite, takes the
                            ' contact as its first entry.
                            If IfDBNull(grdRoster.Rows.Item(intTargetRow).Cells(intExistingData).Tag, "") = "" Then
                                grdRoster.Rows.Item(intTargetRow).Cells(intExistingData).Value = strValue
                                grdRoster.Rows.Item(intTargetRow).Cells(intExistingData).Tag = roCopy.ContactID.ToString
                            End If

                        End If

                        ' Process for groups
                        If roCopy.GroupTitle <> "" Then

                            ' Check column
                            For intColIndex = 0 To grdRoster.Columns.Count - 1
                                If grdRoster.Columns.Item(intColIndex).Name = "_Group_" Then
                                    intExistingData = intColIndex
                                End If
                            Next
                            ' Column not found so create it
                            If intExistingData = -1 Then
                                grdRoster.Columns.Add("_Group_", "Group")
                                grdRoster.Columns.Item(grdRoster.Columns.Count - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                                intExistingData = grdRoster.Columns.Count - 1
                            End If

                            ' Surrounding the cell text with line breaks makes the test match
                            ' whole titles only, so an existing title is not repeated.
                            If IfDBNull(grdRoster.Rows.Item(intTargetRow).Cells(intExistingData).Value, "").ToString <> "" Then
                                ' Only add if not already added
                                If Not (Environment.NewLine & grdRoster.Rows.Item(intTargetRow).Cells(intExistingData).Value.ToString & Environment.NewLine).Contains(Environment.NewLine & roCopy.GroupTitle & Environment.NewLine) Then
                                    grdRoster.Rows.Item(intTargetRow).Cells(intExistingData).Value = grdRoster.Rows.Item(intTargetRow).Cells(intExistingData).Value.ToString & Environment.NewLine & roCopy.GroupTitle
                                End If
                            Else
                                ' No group added so just add it
                                grdRoster.Rows.Item(intTargetRow).Cells(intExistingData).Value = roCopy.GroupTitle
                            End If

                        End If

                        ' Fits the column that was last written to for this item.
                        grdRoster.AutoResizeColumn(intExistingData)

                    Next

                    ' Sort grid as appropriate
                    If grdRoster.SortOrder = SortOrder.Ascending Then
                        grdRoster.Sort(grdRoster.SortedColumn, System.ComponentModel.ListSortDirection.Ascending)
                    Else
                        grdRoster.Sort(grdRoster.SortedColumn, System.ComponentModel.ListSortDirection.Descending)
                    End If

                    ' Mark roster as requiring save
                    mblnSaveRequired = True
                    SaveRequiredAlert()

                    ' Report
                    MessageBox.Show("Roster items pasted successfully.", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If


            End With
        End Using

    End Sub

    ''' <summary>
    ''' Called by the preview dialog. It flags a change only when the size differs, so BeginPrint
    ''' rebuilds the font only when needed.
    ''' </summary>
    Private Sub FontSizeChanged(ByVal pfSize As Single)

        If pfSize <> mfFontSize Then
            mblnFontChanged = True
        End If
        mfFontSize = pfSize

    End Sub

    ''' <summary>
    ''' Stores the preview's centring choice. BeginPrint passes it to the grid printer on the next
    ''' pass.
    ''' </summary>
    Private Sub CenteredReport(ByVal pbCenterReport As Boolean)

        mbCentered = pbCenterReport

    End Sub

End Class
