Imports System.Data.SQLite

''' <summary>
''' Maintains the short lookup lists: item types, meeting types, resource types, role types, themes
''' and the group titles of each section. Each list has its own tab and shares the one grid, which
''' moves to the selected tab. Column 0 (hidden) keeps the key the row was loaded with (the ID, or
''' the original title for group titles; empty for new rows), column 1 is the description, and
''' column 2 (item types only) the default timing. Changes are written when OK is pressed or when
''' the user agrees to save them before moving to another tab.
''' </summary>
Public Class frmListMaintenance

    ''' <summary>
    ''' Grouping lists are opened with 5 + the section's ListTypes value (frmMDIMain.FileAdminHelpMenus.vb), so 6 is
    ''' song groups and 9 resource groups.
    ''' </summary>
    Private Const GROUP_OFFSET As Integer = 5

    Private mintListType As Integer = ListTypes.ItemTypes
    Private mblnChanged As Boolean
    Private mblnLoading As Boolean
    Private mblnGroupsChanged As Boolean
    ''' <summary>
    ''' Keys of the rows as loaded, so that rows removed from the grid can be deleted on save.
    ''' </summary>
    Private mlstLoadedKeys As New List(Of String)
    Private mtabCurrent As TabPage

    ''' <summary>
    ''' The list to show: a ListTypes list value (item, meeting, resource or role types, themes), or
    ''' 5 + a section's ListTypes value for that section's group titles.
    ''' </summary>
    Public Property ListType() As Integer
        Get
            Return mintListType
        End Get
        Set(ByVal value As Integer)
            mintListType = value
            mblnLoading = True
            tabLists.SelectedTab = TabForList(value)
            mblnLoading = False
            LoadList()
        End Set
    End Property

    ''' <summary>
    ''' Maps a list type onto its tab. Unknown values fall back to item types.
    ''' </summary>
    Private Function TabForList(ByVal pintListType As Integer) As TabPage
        Select Case pintListType
            Case ListTypes.MeetingTypes
                Return tabMeetingTypes
            Case ListTypes.ResourceTypes
                Return tabResourceTypes
            Case ListTypes.RoleTypes
                Return tabRoleTypes
            Case ListTypes.Themes
                Return tabThemes
            Case GROUP_OFFSET + ListTypes.SongList
                Return tabSongGroups
            Case GROUP_OFFSET + ListTypes.MeetingList
                Return tabMeetingGroups
            Case GROUP_OFFSET + ListTypes.ContactList
                Return tabContactGroups
            Case GROUP_OFFSET + ListTypes.ResourceList
                Return tabResourceGroups
            Case Else
                Return tabItemTypes
        End Select
    End Function

    Private Function ListForTab(ByVal ptab As TabPage) As Integer
        If ptab Is tabMeetingTypes Then Return ListTypes.MeetingTypes
        If ptab Is tabResourceTypes Then Return ListTypes.ResourceTypes
        If ptab Is tabRoleTypes Then Return ListTypes.RoleTypes
        If ptab Is tabThemes Then Return ListTypes.Themes
        If ptab Is tabSongGroups Then Return GROUP_OFFSET + ListTypes.SongList
        If ptab Is tabMeetingGroups Then Return GROUP_OFFSET + ListTypes.MeetingList
        If ptab Is tabContactGroups Then Return GROUP_OFFSET + ListTypes.ContactList
        If ptab Is tabResourceGroups Then Return GROUP_OFFSET + ListTypes.ResourceList
        Return ListTypes.ItemTypes
    End Function

    ''' <summary>
    ''' The GroupTitles [Type] of a grouping list, or "" when the list is not a grouping list.
    ''' </summary>
    Private Function GroupType() As String
        Select Case mintListType
            Case GROUP_OFFSET + ListTypes.SongList
                Return "SONG"
            Case GROUP_OFFSET + ListTypes.MeetingList
                Return "MEETING"
            Case GROUP_OFFSET + ListTypes.ContactList
                Return "CONTACT"
            Case GROUP_OFFSET + ListTypes.ResourceList
                Return "RESOURCE"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' The table behind a type or theme list.
    ''' </summary>
    Private Function TableName() As String
        Select Case mintListType
            Case ListTypes.MeetingTypes
                Return "MeetingTypes"
            Case ListTypes.ResourceTypes
                Return "ResourceTypes"
            Case ListTypes.RoleTypes
                Return "RoleTypes"
            Case ListTypes.Themes
                Return "Themes"
            Case ListTypes.ItemTypes
                Return "ItemTypes"
            Case Else
                Return "GroupTitles"
        End Select
    End Function

    Private Sub frmListMaintenance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If mtabCurrent Is Nothing Then
            mblnLoading = True
            tabLists.SelectedTab = TabForList(mintListType)
            mblnLoading = False
            LoadList()
        End If
    End Sub

    ''' <summary>
    ''' Fills the grid with the current list, sorted by description. The item types the program
    ''' finds by ID (1, Song) or by name (Reading, PowerPoint, Media, Custom Message, (Unspecified))
    ''' are fixed, so they are not offered for editing.
    ''' </summary>
    Private Sub LoadList()
        Dim rsData As SQLiteDataReader
        Dim strSQL As String
        Dim intRow As Integer

        mblnLoading = True

        ' The one grid moves to the tab of the list being shown.
        mtabCurrent = TabForList(mintListType)
        If grdData.Parent IsNot mtabCurrent Then
            grdData.Parent = mtabCurrent
        End If

        grdData.Rows.Clear()
        mlstLoadedKeys.Clear()
        colTiming.Visible = (mintListType = ListTypes.ItemTypes)
        colDescription.HeaderText = IIf(GroupType() <> "", "Group Title", "Description").ToString

        If GroupType() <> "" Then
            strSQL = "select GroupTitle as Key, GroupTitle as Description, '' as Timing from GroupTitles where [Type] = @Type order by lower(GroupTitle)"
        ElseIf mintListType = ListTypes.ItemTypes Then
            strSQL = "select ID as Key, Description, Timing from ItemTypes where ID <> 1 and Description not in ('Reading', 'PowerPoint', 'Media', 'Custom Message', '(Unspecified)') order by lower(Description)"
        Else
            strSQL = "select ID as Key, Description, '' as Timing from " & TableName() & " order by lower(Description)"
        End If

        rsData = DBDataReader(strSQL, False, "@Type", GroupType())
        If rsData IsNot Nothing Then
            Do While rsData.Read
                intRow = grdData.Rows.Add(rsData("Key").ToString, rsData("Description").ToString, rsData("Timing").ToString)
                grdData.Rows(intRow).Tag = rsData("Description").ToString & vbTab & rsData("Timing").ToString
                mlstLoadedKeys.Add(rsData("Key").ToString)
            Loop
            rsData.Close()
        End If

        Me.Text = "List Maintenance - " & mtabCurrent.Text
        ShowFirstEntry()
        mblnChanged = False
        mblnLoading = False
    End Sub

    ''' <summary>
    ''' Scrolls the grid back to its first entry, which also keeps FirstDisplayedCell defined.
    ''' </summary>
    Private Sub ShowFirstEntry()
        If grdData.Rows.Count = 0 Then Exit Sub
        Try
            grdData.FirstDisplayedCell = grdData(colDescription.Index, 0)
        Catch
            ' The grid can't scroll yet; it opens at the top anyway.
        End Try
    End Sub

    Private Sub frmListMaintenance_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ShowFirstEntry()
    End Sub

    ''' <summary>
    ''' Asks whether to keep the changes made to the list being left. Cancel stays on it.
    ''' </summary>
    Private Sub tabLists_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabLists.Selecting
        If mblnLoading Or mtabCurrent Is Nothing Then Exit Sub
        If e.TabPage Is mtabCurrent Then Exit Sub

        grdData.EndEdit()
        If mblnChanged Then
            Select Case MessageBox.Show("Do you want to save the changes made to the " & mtabCurrent.Text.ToLower & "?", "Save changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case DialogResult.Yes
                    If Not SaveList() Then e.Cancel = True
                Case DialogResult.Cancel
                    e.Cancel = True
            End Select
        End If

        ' Mono has already shown the new tab when it raises Selecting, so a cancelled change
        ' goes back to the tab of the list still being edited.
        If e.Cancel Then Me.BeginInvoke(New MethodInvoker(AddressOf ReturnToCurrentTab))
    End Sub

    Private Sub ReturnToCurrentTab()
        If mtabCurrent Is Nothing Or tabLists.SelectedTab Is mtabCurrent Then Exit Sub
        mblnLoading = True
        tabLists.SelectedTab = mtabCurrent
        mblnLoading = False
    End Sub

    Private Sub tabLists_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabLists.SelectedIndexChanged
        If mblnLoading Then Exit Sub
        If tabLists.SelectedTab Is Nothing Or tabLists.SelectedTab Is mtabCurrent Then Exit Sub

        mintListType = ListForTab(tabLists.SelectedTab)
        LoadList()
    End Sub

    ''' <summary>
    ''' Adds an empty row at the end of the list and makes its description the current cell, ready
    ''' to be typed in.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim intRow As Integer

        grdData.EndEdit()
        intRow = grdData.Rows.Add("", "", "")
        grdData.Rows(intRow).Tag = Nothing
        grdData.CurrentCell = grdData(colDescription.Index, intRow)
        mblnChanged = True
        grdData.Focus()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim lstRows As New List(Of DataGridViewRow)

        grdData.EndEdit()
        For Each objCell As DataGridViewCell In grdData.SelectedCells
            If Not lstRows.Contains(objCell.OwningRow) Then lstRows.Add(objCell.OwningRow)
        Next
        For Each objRow As DataGridViewRow In grdData.SelectedRows
            If Not lstRows.Contains(objRow) Then lstRows.Add(objRow)
        Next
        If lstRows.Count = 0 Then Exit Sub

        If MessageBox.Show("Delete the " & lstRows.Count.ToString & " selected " & IIf(lstRows.Count = 1, "entry", "entries").ToString & " from the " & mtabCurrent.Text.ToLower & "?" & Environment.NewLine & _
                           "Records that use them lose the reference when the changes are saved.", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            For Each objRow As DataGridViewRow In lstRows
                If Not objRow.IsNewRow Then grdData.Rows.Remove(objRow)
            Next
            mblnChanged = True
        End If
    End Sub

    Private Sub grdData_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdData.CellValueChanged
        Dim strValue As String

        If Not mblnLoading Then mblnChanged = True

        ' A value set in code while its cell is being edited is copied into the editor, so that
        ' ending the edit keeps it instead of the text the editor started with.
        If grdData.IsCurrentCellInEditMode AndAlso grdData.EditingControl IsNot Nothing AndAlso grdData.CurrentCell IsNot Nothing Then
            If grdData.CurrentCell.RowIndex = e.RowIndex And grdData.CurrentCell.ColumnIndex = e.ColumnIndex Then
                strValue = ""
                If grdData.CurrentCell.Value IsNot Nothing Then strValue = grdData.CurrentCell.Value.ToString
                If grdData.EditingControl.Text <> strValue Then grdData.EditingControl.Text = strValue
            End If
        End If
    End Sub

    Private Sub grdData_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles grdData.RowsRemoved
        If Not mblnLoading Then mblnChanged = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        grdData.EndEdit()
        If mblnChanged Then
            If Not SaveList() Then Exit Sub
        End If
        ' OK tells the grouping caller that its menus need rebuilding.
        If mblnGroupsChanged Or GroupType() = "" Then
            Me.DialogResult = DialogResult.OK
        Else
            Me.DialogResult = DialogResult.Cancel
        End If
        If Not Me.Modal Then Me.Close()
    End Sub

    Private Function CellText(ByVal pobjRow As DataGridViewRow, ByVal pintColumn As Integer) As String
        If pobjRow.Cells(pintColumn).Value Is Nothing Then Return ""
        Return pobjRow.Cells(pintColumn).Value.ToString.Trim
    End Function

    ''' <summary>
    ''' Writes the grid back to the database: rows removed from the grid are deleted, new rows are
    ''' added and renamed rows are updated. Returns False, with nothing written, when a description
    ''' is missing or used twice.
    ''' </summary>
    Private Function SaveList() As Boolean
        Dim lstNames As New List(Of String)
        Dim lstKeys As New List(Of String)
        Dim strDescription As String
        Dim strKey As String
        Dim strOriginal As String
        Dim strTiming As String
        Dim strOldTiming As String

        ' Check first, so that nothing is written for a list that can't be saved
        For Each objRow As DataGridViewRow In grdData.Rows
            If objRow.IsNewRow Then Continue For
            strDescription = CellText(objRow, colDescription.Index)
            strKey = CellText(objRow, colKey.Index)
            If strDescription = "" And strKey = "" Then Continue For
            If strDescription = "" Then
                MessageBox.Show("Each entry needs a description. Delete the entry instead of clearing it.", "List Maintenance", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                grdData.CurrentCell = objRow.Cells(colDescription.Index)
                Return False
            End If
            If lstNames.Contains(strDescription.ToLower) Then
                MessageBox.Show("""" & strDescription & """ appears more than once in the list.", "List Maintenance", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                grdData.CurrentCell = objRow.Cells(colDescription.Index)
                Return False
            End If
            If mintListType = ListTypes.ItemTypes Then
                strTiming = CellText(objRow, colTiming.Index)
                strOldTiming = ""
                If objRow.Tag IsNot Nothing Then strOldTiming = objRow.Tag.ToString.Split(CChar(vbTab))(1)
                ' Only a timing typed in here is checked; stored ones are kept as they are.
                If strTiming <> "" AndAlso strTiming <> strOldTiming AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strTiming, "^\d{1,2}:\d{2}(:\d{2})?$") Then
                    MessageBox.Show("The timing of """ & strDescription & """ must be given as hh:mm:ss.", "List Maintenance", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    grdData.CurrentCell = objRow.Cells(colTiming.Index)
                    Return False
                End If
            End If
            lstNames.Add(strDescription.ToLower)
            If strKey <> "" Then lstKeys.Add(strKey)
        Next

        Cursor.Current = Cursors.WaitCursor
        Try
            ' Deletions
            For Each strKey In mlstLoadedKeys
                If Not lstKeys.Contains(strKey) Then
                    DeleteEntry(strKey)
                End If
            Next

            ' Additions and changes
            For Each objRow As DataGridViewRow In grdData.Rows
                If objRow.IsNewRow Then Continue For
                strDescription = CellText(objRow, colDescription.Index)
                strKey = CellText(objRow, colKey.Index)
                strTiming = CellText(objRow, colTiming.Index)
                If strDescription = "" Then Continue For

                If strKey = "" Then
                    AddEntry(strDescription, strTiming)
                Else
                    strOriginal = ""
                    strOldTiming = ""
                    If objRow.Tag IsNot Nothing Then
                        strOriginal = objRow.Tag.ToString.Split(CChar(vbTab))(0)
                        strOldTiming = objRow.Tag.ToString.Split(CChar(vbTab))(1)
                    End If
                    If strDescription <> strOriginal Or (mintListType = ListTypes.ItemTypes And strTiming <> strOldTiming) Then
                        UpdateEntry(strKey, strOriginal, strDescription, strTiming)
                    End If
                End If
            Next
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show("An error occurred while saving the list." & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
        Cursor.Current = Cursors.Default

        If GroupType() <> "" Then mblnGroupsChanged = True
        mblnChanged = False
        If Not Me.IsDisposed Then LoadList()
        Return True
    End Function

    ''' <summary>
    ''' Adds an entry through the program's own look-up routines, which also stamp the sync fields.
    ''' </summary>
    Private Sub AddEntry(ByVal pstrDescription As String, ByVal pstrTiming As String)
        Dim intID As Integer

        Select Case mintListType
            Case ListTypes.ItemTypes
                intID = LookForItemType(pstrDescription)
                If pstrTiming <> "" Then
                    ExecuteSQL("update ItemTypes set Timing = @Timing where ID = @ID", "@Timing", pstrTiming, "@ID", intID)
                End If
            Case ListTypes.MeetingTypes
                LookForMeetingType(pstrDescription)
            Case ListTypes.ResourceTypes
                LookForResourceType(pstrDescription)
            Case ListTypes.RoleTypes
                LookForRoleType(pstrDescription)
            Case ListTypes.Themes
                AddNewTheme(pstrDescription)
            Case Else
                AddNewGroup(GroupType(), pstrDescription)
        End Select
    End Sub

    ''' <summary>
    ''' Renames an entry, and carries the new name into the records that hold it as text: songs'
    ''' themes, contacts' preferred role, and the group items (and roster entries for contact groups)
    ''' of a group title. With sync on, the row's change date is stamped.
    ''' </summary>
    Private Sub UpdateEntry(ByVal pstrKey As String, ByVal pstrOriginal As String, ByVal pstrDescription As String, ByVal pstrTiming As String)
        Dim objSync As New clsSync
        Dim rsData As SQLiteDataReader
        Dim strSync As String
        Dim intType As IDTypes

        Select Case mintListType
            Case ListTypes.ItemTypes
                intType = IDTypes.ItemType
            Case ListTypes.MeetingTypes
                intType = IDTypes.MeetingType
            Case ListTypes.ResourceTypes
                intType = IDTypes.ResourceType
            Case ListTypes.RoleTypes
                intType = IDTypes.RoleType
            Case ListTypes.Themes
                intType = IDTypes.Theme
            Case Else
                intType = IDTypes.GroupTitle
        End Select

        ' The row's own sync data is loaded first, so that an existing SyncID is kept.
        If GroupType() <> "" Then
            rsData = DBDataReader("select * from GroupTitles where [Type] = @Type and GroupTitle = @Title", False, "@Type", GroupType(), "@Title", pstrKey)
        Else
            rsData = DBDataReader("select * from " & TableName() & " where ID = @ID", False, "@ID", ValInt(pstrKey))
        End If
        If rsData IsNot Nothing Then
            If rsData.Read Then objSync.LoadSyncData(rsData)
            rsData.Close()
        End If
        strSync = objSync.SaveExistingRecord(intType)

        Select Case mintListType
            Case ListTypes.ItemTypes
                ExecuteSQL("update ItemTypes set Description = @Description, Timing = @Timing" & strSync & " where ID = @ID", "@Description", pstrDescription, "@Timing", pstrTiming, "@ID", ValInt(pstrKey))
            Case ListTypes.MeetingTypes, ListTypes.ResourceTypes
                ExecuteSQL("update " & TableName() & " set Description = @Description" & strSync & " where ID = @ID", "@Description", pstrDescription, "@ID", ValInt(pstrKey))
            Case ListTypes.RoleTypes
                ExecuteSQL("update Contacts set PreferredRole = @Description where PreferredRole = @Original", "@Description", pstrDescription, "@Original", pstrOriginal)
                ExecuteSQL("update RoleTypes set Description = @Description" & strSync & " where ID = @ID", "@Description", pstrDescription, "@ID", ValInt(pstrKey))
            Case ListTypes.Themes
                ' Themes are kept in the song, one per line
                ExecuteSQL("update Songs set Themes = replace(Themes, @Original, @Description) where Themes like '%' || @Original || '%'", "@Description", pstrDescription, "@Original", pstrOriginal)
                ExecuteSQL("update Themes set Description = @Description" & strSync & " where ID = @ID", "@Description", pstrDescription, "@ID", ValInt(pstrKey))
            Case Else
                ExecuteSQL("update GroupItems set GroupTitle = @Description where GroupTitle = @Original and [Type] = @Type", "@Description", pstrDescription, "@Original", pstrKey, "@Type", GroupType())
                If GroupType() = "CONTACT" Then
                    ExecuteSQL("update RosterItems set GroupTitle = @Description where GroupTitle = @Original", "@Description", pstrDescription, "@Original", pstrKey)
                End If
                ExecuteSQL("update GroupTitles set GroupTitle = @Description" & strSync & " where GroupTitle = @Original and [Type] = @Type", "@Description", pstrDescription, "@Original", pstrKey, "@Type", GroupType())
        End Select

        ' Change and sync dates are kept to the second, and a sync sends only rows changed after
        ' their sync date: a rename made in the same second as the last sync must still be newer.
        If INIFile.SyncDBSettings.SyncDB And Not INIFile.SyncDBSettings.SyncInProgress Then
            If GroupType() <> "" Then
                ExecuteSQL("update GroupTitles set ChangeDate = datetime(SyncDate, '+1 second') where GroupTitle = @Description and [Type] = @Type and ChangeDate <= SyncDate", "@Description", pstrDescription, "@Type", GroupType())
            Else
                ExecuteSQL("update " & TableName() & " set ChangeDate = datetime(SyncDate, '+1 second') where ID = @ID and ChangeDate <= SyncDate", "@ID", ValInt(pstrKey))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes an entry the same way a sync deletion does (clsSyncProcess): the deletion is logged
    ''' for sync first, then the records that refer to it are cleared.
    ''' </summary>
    Private Sub DeleteEntry(ByVal pstrKey As String)
        Dim objSync As New clsSync
        Dim intID As Integer = ValInt(pstrKey)
        Dim strDescription As String = ""

        If GroupType() = "" Then
            strDescription = ReturnKeyValue("select Description from " & TableName() & " where ID = @ID", "@ID", intID)
        End If

        Select Case mintListType
            Case ListTypes.ItemTypes
                objSync.DeleteItemType(strDescription)
                ExecuteSQL("delete from MeetingItems where ItemTypeID = @ID", "@ID", intID)
                ExecuteSQL("delete from ItemTypes where ID = @ID", "@ID", intID)
            Case ListTypes.MeetingTypes
                objSync.DeleteMeetingType(strDescription)
                ExecuteSQL("update Meetings set MeetingTypeID = 0 where MeetingTypeID = @ID", "@ID", intID)
                ExecuteSQL("delete from MeetingTypes where ID = @ID", "@ID", intID)
            Case ListTypes.ResourceTypes
                objSync.DeleteResourceType(strDescription)
                ExecuteSQL("update Resources set TypeID = 1 where TypeID = @ID", "@ID", intID)
                ExecuteSQL("delete from ResourceTypes where ID = @ID", "@ID", intID)
            Case ListTypes.RoleTypes
                objSync.DeleteRoleType(strDescription)
                ExecuteSQL("delete from MeetingTeam where RoleID = @ID", "@ID", intID)
                ExecuteSQL("update Contacts set PreferredRole = '' where PreferredRole = @Description", "@Description", strDescription)
                ExecuteSQL("delete from RoleTypes where ID = @ID", "@ID", intID)
            Case ListTypes.Themes
                objSync.DeleteTheme(strDescription)
                ExecuteSQL("update Songs set Themes = replace(Themes, @Description, '') where Themes like '%' || @Description || '%'", "@Description", strDescription)
                ExecuteSQL("delete from Themes where ID = @ID", "@ID", intID)
            Case Else
                objSync.DeleteGroupTitle(pstrKey, GroupType())
                ExecuteSQL("delete from GroupItems where GroupTitle = @Title and [Type] = @Type", "@Title", pstrKey, "@Type", GroupType())
                If GroupType() = "CONTACT" Then
                    ExecuteSQL("delete from RosterItems where GroupTitle = @Title", "@Title", pstrKey)
                End If
                ExecuteSQL("delete from GroupTitles where GroupTitle = @Title and [Type] = @Type", "@Title", pstrKey, "@Type", GroupType())
        End Select
    End Sub

    ''' <summary>
    ''' Runs a statement on the open database with its values passed as parameters, given as
    ''' name/value pairs.
    ''' </summary>
    Private Function ExecuteSQL(ByVal pstrSQL As String, ByVal ParamArray pobjParameters() As Object) As Integer
        Dim intLoop As Integer

        DBConnect(True)
        Using sdcCmd As New SQLiteCommand(pstrSQL, ConnectionObject())
            For intLoop = 0 To pobjParameters.Length - 2 Step 2
                sdcCmd.Parameters.AddWithValue(pobjParameters(intLoop).ToString, pobjParameters(intLoop + 1))
            Next
            Return sdcCmd.ExecuteNonQuery()
        End Using
    End Function

End Class
