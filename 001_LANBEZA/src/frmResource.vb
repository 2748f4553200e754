' Shows and edits one resource record inside the MDI parent, with the record chosen from the
' parent's ctlResourceControl list. DisplayResourceDetails loads a clsResource into the fields,
' and UpdateResourceDetails writes the fields back through SaveRecord and then refreshes that
' list. ResourceControls tracks unsaved changes through SaveRequired, and its SaveStateChanged
' event marks the title label. mintResourceID is the shared state: 0 means no stored record is
' shown, and SetResourceToolbar uses it to decide which buttons to enable. ResourceControls must
' be created, either by Load or by InitDefaults, before the other methods use it.
Imports System.Drawing.Drawing2D

Public Class frmResource
    ''' <summary>
    ''' ID of the displayed resource, where 0 means nothing stored is shown. DisplayResourceDetails
    ''' and UpdateResourceDetails set it, and New, Delete and InitDefaults reset it to 0.
    ''' </summary>
    Private mintResourceID As Integer
    ''' <summary>
    ''' Declared WithEvents so ResourceControls_SaveStateChanged receives its SaveStateChanged
    ''' event. It is created lazily, so it stays Nothing until Load or InitDefaults runs.
    ''' </summary>
    Public WithEvents ResourceControls As ControlsCollection
    ''' <summary>
    ''' In-memory snapshot filled by the Copy button and read by Paste. It is never saved itself;
    ''' any non-Nothing value lets SetResourceToolbar enable Paste.
    ''' </summary>
    Public mcResourceCopy As clsResource = Nothing

    Private ReadOnly Property MyParent() As frmMDIMain
        Get
            ' If the form has no MDI parent this returns Nothing, and every MyParent call below
            ' would then fail.
            Return CType(Me.MdiParent, frmMDIMain)
        End Get
    End Property

    Public Property ResourceID() As Integer
        Get
            Return mintResourceID
        End Get
        Set(ByVal Value As Integer)
            mintResourceID = Value
        End Set
    End Property

    Private Sub frmResource_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lstResourceContacts.PopupType = ctlListBoxPlus.PopupTypes.ResourceContacts
        ' Same construction as in InitDefaults, so whichever of Load and InitDefaults runs first
        ' creates the collection and the other skips it. lnkEditHeldBy is registered through
        ' ManualControlAddition in addition to the panel's controls.
        If ResourceControls Is Nothing Then
            ResourceControls = New ControlsCollection(pnlResource, True, "lstResourceContacts")
            ResourceControls.ManualControlAddition(lnkEditHeldBy)
        End If
    End Sub

    Private Sub ShowHideMeetingDetails(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblHideMeetingDetails3.Click
        MyParent.ShowHideMeetingDetails()
    End Sub

    ''' <summary>
    ''' Repaints the title label as a horizontal gradient with its text drawn on top. The text is
    ''' left aligned and vertically centred in the label's bounds.
    ''' </summary>
    Private Sub TitleGradient(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles lblResourceTitle.Paint
        Dim lblSender As Label = CType(sender, Label)
        Dim objBrush As LinearGradientBrush = Nothing

        ' Colour runs from the label's BackColor at x = 0 to black at x = label width, so on a 400
        ' pixel label the midpoint at x = 200 is halfway between the two.
        objBrush = New LinearGradientBrush(New Point(0, 0), New Point(lblSender.Width, 0), lblSender.BackColor, Color.Black)

        ' The fill rectangle is the form's client area, so the whole label is covered whatever its
        ' size. The paint Graphics clips anything beyond the label.
        e.Graphics.FillRectangle(objBrush, Me.ClientRectangle)

        ' Set format of string.
        Dim drawFormat As New StringFormat
        drawFormat.Alignment = StringAlignment.Near
        drawFormat.LineAlignment = StringAlignment.Center

        ' Draw string to screen.
        Using objTextBrush As New SolidBrush(lblSender.ForeColor)
            e.Graphics.DrawString(lblSender.Text, lblSender.Font, objTextBrush, New RectangleF(0, 0, lblSender.Width, lblSender.Height), drawFormat)
        End Using
        drawFormat.Dispose()
        objBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Puts the form into its "no resource" state: fields empty, controls disabled, nothing
    ''' pending, and only New enabled.
    ''' </summary>
    Public Sub InitDefaults()
        If ResourceControls Is Nothing Then
            ResourceControls = New ControlsCollection(pnlResource, True, "lstResourceContacts")
            ResourceControls.ManualControlAddition(lnkEditHeldBy)
        End If
        ResourceControls.ClearControls()
        ResourceControls.DisableControls()
        ' Reset after clearing, so any change flagged while the fields were emptied is not treated
        ' as pending.
        ResourceControls.SaveRequired = False
        mintResourceID = 0
        cmdResourceNew.Enabled = True
    End Sub

    Public Sub PopulateDataLists()
        ' call the other one...
        PopulateDataLists(False)
    End Sub

    ''' <summary>
    ''' With pblnKeepItem True the selected type and the dirty flag are remembered, the type list is
    ''' reloaded, and both are restored. Refreshing the list therefore neither loses the choice nor
    ''' marks the form dirty. ResourceControls must already exist in that case.
    ''' </summary>
    Public Sub PopulateDataLists(ByVal pblnKeepItem As Boolean)
        ' this is fine as it can be called at any time
        ' the populate data list function stores the current item, refreshes its contents
        ' then tries to reselect the previously selected item
        Dim intCurrentType As Integer
        Dim intCount As Integer
        Dim blnSaveRequired As Boolean

        If pblnKeepItem Then
            ' get the current type
            If Me.cboResourceType.SelectedItem IsNot Nothing Then
                ' intCurrentType stays 0 when nothing is selected, and 0 later means "nothing to
                ' reselect".
                intCurrentType = CType(Me.cboResourceType.SelectedItem, clsListItem).IntegerValue
            End If
            blnSaveRequired = ResourceControls.SaveRequired
        End If

        ' Replaces the combo's items with every resource type, sorted by description without
        ' regard to case.
        PopulateList("select Description, ID from ResourceTypes order by lower(Description)", cboResourceType, "ID")

        If pblnKeepItem Then
            If intCurrentType <> 0 Then
                ' re-select the current type
                For intCount = 0 To cboResourceType.Items.Count - 1
                    ' The loop does not stop at a match, so if two items share an ID the later one
                    ' ends up selected.
                    If CType(Me.cboResourceType.Items(intCount), clsListItem).IntegerValue = intCurrentType Then
                        Me.cboResourceType.SelectedIndex = intCount
                    End If
                Next
            End If
            ' sometimes, the box will end up empty
            ' we've just (re)validated the current resource (through saving it, or just choosing a different item)
            ' so we should have an ID number
            If cboResourceType.SelectedIndex = -1 And ResourceID <> 0 Then
                Dim objResource As New clsResource
                objResource.LoadRecord(ResourceID)
                ' lets try again...
                For intCount = 0 To cboResourceType.Items.Count - 1
                    If CType(Me.cboResourceType.Items(intCount), clsListItem).IntegerValue = objResource.ResourceTypeID Then
                        Me.cboResourceType.SelectedIndex = intCount
                    End If
                Next
                objResource = Nothing
            End If
            ' Restores the dirty state captured above, since reselecting the type may have changed
            ' it.
            ResourceControls.SaveRequired = blnSaveRequired
        End If
    End Sub

    ''' <summary>
    ''' Shows the item currently selected in the parent's resource list. If nothing is selected the
    ''' fields are cleared and nothing else happens. If LoadRecord returns False, the cleared fields
    ''' are still enabled and marked clean.
    ''' </summary>
    Public Sub DisplayResourceDetails()
        Dim objResource As New clsResource
        Dim intCount As Integer
        Dim objContact As clsContact

        ResourceControls.ClearControls()
        ErrorProvider1.Clear()

        If MyParent.ctlResourceControl.List.SelectedIndex <> -1 Then
            If objResource.LoadRecord(CType(MyParent.ctlResourceControl.List.SelectedItem, clsListItem).IntegerValue) = True Then
                ' we've got the resource - display it
                mintResourceID = objResource.ResourceID
                txtResourceDescription.Text = objResource.Description
                For intCount = 0 To cboResourceType.Items.Count - 1
                    If CType(cboResourceType.Items(intCount), clsListItem).IntegerValue = objResource.ResourceTypeID Then
                        cboResourceType.SelectedIndex = intCount
                    End If
                Next
                txtResourceNotes.Text = objResource.Notes
                txtSerial.Text = objResource.SerialNumber
                txtCost.Text = objResource.Cost.ToString
                ' The three-section format prints zero as a space, which Trim removes. So 0 copies
                ' shows as blank, 3 shows "3", and -2 shows "2" because the negative section
                ' carries no sign.
                txtCopies.Text = objResource.Copies.ToString("0;0; ").Trim
                dtpPurchased.Value = objResource.Purchased
                ' gdteNull stands for "no date". The picker cannot be empty, so it shows today
                ' with its box unchecked, and UpdateResourceDetails reads Checked back to restore
                ' gdteNull.
                If objResource.LastMaintenance = gdteNull Then
                    dtpLastMaint.Value = Now
                    dtpLastMaint.Checked = False
                Else
                    dtpLastMaint.Checked = True
                    dtpLastMaint.Value = objResource.LastMaintenance
                End If
                If objResource.NextMaintenance = gdteNull Then
                    dtpNextMaint.Value = Now
                    dtpNextMaint.Checked = False
                Else
                    dtpNextMaint.Checked = True
                    dtpNextMaint.Value = objResource.NextMaintenance
                End If

                lstResourceContacts.Items.Clear()

                If objResource.Contacts.Count <> 0 Then
                    ' work down through the item's contacts
                    For Each objContact In objResource.Contacts
                        ' Each list item keeps the contact's display name plus its ID as text.
                        ' UpdateResourceDetails, Copy and the held-by editor read that ID back.
                        lstResourceContacts.Items.Add(New clsListItem(objContact.DisplayName, objContact.ContactID.ToString))
                    Next
                End If

                MyParent.PopulateItemGroupingMenu(objResource.Grouping, cmdResourceGrouping)
                PopulateResourceFileAttachmentsMenu()
            End If
            objResource = Nothing
            ' Controls are enabled even when LoadRecord failed. The record just loaded counts as
            ' clean, and its description labels any later save prompt.
            ResourceControls.EnableControls()
            ResourceControls.SaveRequired = False
            ResourceControls.SaveWarningMessage = "Resource: " & txtResourceDescription.Text
            SetResourceToolbar()
        End If
    End Sub

    ''' <summary>
    ''' Builds a clsResource from the fields and saves it. A stored record is loaded first so that
    ''' properties this form does not show keep their values; with ID 0 a new record is created.
    ''' pblnSkip is only passed through to RefreshList.
    ''' </summary>
    Public Sub UpdateResourceDetails(ByVal pblnSkip As Boolean)
        Dim objResource As New clsResource

        If mintResourceID <> 0 Then
            objResource.LoadRecord(mintResourceID)
        End If
        objResource.Description = txtResourceDescription.Text
        ' Precondition: a type must be selected, otherwise SelectedItem is Nothing.
        ' cmdResourceSave_Click checks this before calling.
        objResource.ResourceTypeID = CType(cboResourceType.SelectedItem, clsListItem).IntegerValue
        objResource.SerialNumber = txtSerial.Text
        ' A blank Copies box leaves Copies as loaded, or at the new object's default. Any other
        ' text must be numeric for CInt.
        If txtCopies.Text = "" Then
        Else
            objResource.Copies = CInt(txtCopies.Text)
        End If
        objResource.Notes = txtResourceNotes.Text
        objResource.Cost = ValSng(txtCost.Text)
        objResource.Purchased = dtpPurchased.Value
        If dtpLastMaint.Checked Then
            objResource.LastMaintenance = dtpLastMaint.Value
        Else
            objResource.LastMaintenance = gdteNull
        End If
        If dtpNextMaint.Checked Then
            objResource.NextMaintenance = dtpNextMaint.Value
        Else
            objResource.NextMaintenance = gdteNull
        End If
        ' save all the contacts for this item
        ' do this by clearing all existing contacts and re-adding the ones we've got
        objResource.ClearContacts()
        For intCount As Integer = 0 To lstResourceContacts.Items.Count - 1
            objResource.AddContact(CType(lstResourceContacts.Items(intCount), clsListItem).IntegerValue)
        Next
        objResource.SaveRecord()
        ' Read back after SaveRecord, so a newly created record's ID becomes the form's ID and
        ' later saves go to that same record.
        mintResourceID = objResource.ResourceID
        objResource = Nothing
        ResourceControls.SaveRequired = False
        MyParent.ctlResourceControl.List.RefreshList(mintResourceID.ToString, pblnSkip)
    End Sub

    ''' <summary>
    ''' Only ever enables buttons, plus resetting the bookmark check and the held-by link. With ID
    ''' 0, Save, Delete and the like keep whatever state they had, which is why cmdResourceNew_Click
    ''' enables Save itself afterwards.
    ''' </summary>
    Public Sub SetResourceToolbar()
        ' this function can also be called directly, so don't just assume that
        ' everything is disabled
        cmdResourceNew.Enabled = True
        cmdResourceBookmark.Checked = False
        lnkEditHeldBy.Enabled = False
        If mintResourceID = 0 Then
            ' dealing with a fresh item
        Else
            ' dealing with an existing item
            cmdResourceSave.Enabled = True
            cmdResourceDelete.Enabled = True
            cmdResourceSpellCheck.Enabled = True
            If mintResourceID = 0 Then
                cmdResourceAdd.Enabled = False
                cmdResourceAddBookmarked.Enabled = False
            Else
                cmdResourceAdd.Enabled = True
                ' Add Bookmarked is available only when gcBookmarks reports resources bookmarked.
                cmdResourceAddBookmarked.Enabled = gcBookmarks.ResourcesBookmarked
            End If
            cmdResourceBookmark.Enabled = True
            If gcBookmarks.IsResourceMarked(mintResourceID) Then
                cmdResourceBookmark.Checked = True
            End If
            cmdResourceAttach.Enabled = True
            cmdResourceGrouping.Enabled = True
            lnkEditHeldBy.Enabled = True
        End If

        ' Copy needs either unsaved edits or a stored record. Paste needs a snapshot in
        ' mcResourceCopy. Neither is disabled here.
        If ResourceControls.SaveRequired Or mintResourceID <> 0 Then cmdResourceCopy.Enabled = True
        If mcResourceCopy IsNot Nothing Then cmdResourcePaste.Enabled = True
    End Sub

    Private Sub cmdResourceNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResourceNew.Click
        ' clear the contents of the form
        If ResourceControls.SaveRequired = True And mintResourceID <> 0 Then
            ' item modified but not yet saved - save item
            If ResourceControls.ConfirmSave() = True Then
                ' Only a stored, modified record triggers the prompt. Edits to a new unsaved item
                ' are dropped without asking.
                UpdateResourceDetails(False)
            End If
        End If
        ' Deselects the list so the blank form no longer matches a list entry.
        MyParent.ctlResourceControl.List.SelectedIndex = -1
        ResourceControls.ClearControls()
        ResourceControls.DisableControls()
        ResourceControls.EnableControls()
        ErrorProvider1.Clear()
        ResourceControls.SaveRequired = False
        ResourceControls.SaveWarningMessage = "(unsaved resource)"
        mintResourceID = 0
        SetResourceToolbar()
        ' Needed because SetResourceToolbar does not enable Save when mintResourceID is 0.
        cmdResourceSave.Enabled = True
        txtResourceDescription.Focus()
    End Sub

    Private Sub cmdResourceSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdResourceSave.Click
        Dim blnError As Boolean
        ErrorProvider1.Clear()
        ' Both checks run before deciding, so a missing description and a missing type are flagged
        ' together.
        If txtResourceDescription.Text.Trim = "" Then
            ErrorProvider1.SetError(txtResourceDescription, "You must enter a description before the resource can be saved.")
            ErrorProvider1.SetIconAlignment(txtResourceDescription, ErrorIconAlignment.MiddleLeft)
            blnError = True
        End If
        If cboResourceType.SelectedIndex < 0 Then
            ErrorProvider1.SetError(cboResourceType, "You must select a resource type before the resource can be saved.")
            ErrorProvider1.SetIconAlignment(cboResourceType, ErrorIconAlignment.MiddleLeft)
            blnError = True
        End If
        If blnError = False Then
            UpdateResourceDetails(False)
            SetResourceToolbar()
            MyParent.ctlResourceControl.List.Focus()
        End If
    End Sub

    Private Sub cmdResourceDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResourceDelete.Click
        If mintResourceID <> 0 Then
            Dim objResource As New clsResource
            ' The list is refreshed and the form reset only when DeleteRecord reports success. If
            ' the refreshed list still has a selection, that item is displayed in place of the
            ' deleted one.
            If objResource.DeleteRecord(mintResourceID, False) = True Then
                MyParent.ctlResourceControl.List.RefreshList("", False)
                ResourceControls.ClearControls()
                ResourceControls.DisableControls()
                mintResourceID = 0
                If MyParent.ctlResourceControl.List.SelectedIndex >= 0 Then
                    DisplayResourceDetails()
                End If
                ResourceControls.SaveRequired = False
                SetResourceToolbar()
            End If
            MyParent.ctlResourceControl.List.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the attachments drop-down for the current resource. The "add new" entry and the
    ''' separator stay; every other entry is replaced by one item per stored file. Image 2 is shown
    ''' with no files and image 3 when there is at least one.
    ''' </summary>
    Public Sub PopulateResourceFileAttachmentsMenu()
        Dim objResource As New clsResource
        Dim objFile As clsFile
        Dim objMenuItem As ToolStripMenuItem
        Dim objMenuRemove As ToolStripMenuItem
        Dim intCount As Integer

        ' don't affect the add new item 
        mnuResourceAttachSep.Visible = False
        cmdResourceAttach.Image = MyParent.imlAttach.Images(2)
        ' Walks backwards so that removing an entry does not shift the entries still to be
        ' visited.
        For intCount = cmdResourceAttach.DropDownItems.Count - 1 To 0 Step -1
            If cmdResourceAttach.DropDownItems(intCount).Name <> "mnuResourceAttachAddNew" And cmdResourceAttach.DropDownItems(intCount).Name <> "mnuResourceAttachSep" Then
                ' take a copy of the object for later destruction
                objMenuRemove = CType(cmdResourceAttach.DropDownItems(intCount), ToolStripMenuItem)
                cmdResourceAttach.DropDownItems.Remove(objMenuRemove)
            End If
        Next
        objResource.LoadRecord(mintResourceID)
        If objResource.Files.Count <> 0 Then
            For Each objFile In objResource.Files
                mnuResourceAttachSep.Visible = True
                cmdResourceAttach.Image = MyParent.imlAttach.Images(3)
                objMenuItem = New ToolStripMenuItem(objFile.Filename)
                ' Tag carries the file ID. The parent's click, save-as and delete handlers are
                ' attached to this item and its sub-items.
                objMenuItem.Tag = objFile.ID
                objMenuItem.Visible = True
                objMenuItem.Margin = New System.Windows.Forms.Padding(0, INIFile.ToolStripPadding, 0, INIFile.ToolStripPadding)
                objMenuItem.DropDownItems.Add("Save as...", MyParent.imlAttach.Images(0), AddressOf MyParent.mnuAttachSaveAs)
                objMenuItem.DropDownItems.Add("Delete", MyParent.imlAttach.Images(1), AddressOf MyParent.mnuAttachDelete)
                AddHandler objMenuItem.Click, AddressOf MyParent.mnuAttachItem_Click
                cmdResourceAttach.DropDownItems.Add(objMenuItem)
            Next
        End If
        objResource = Nothing
    End Sub

    ''' <summary>
    ''' Attachments can only be added to a stored resource, so with ID 0 nothing happens. Only
    ''' ResourceID is set on the object, not the whole record, before AddFile.
    ''' </summary>
    Private Sub mnuResourceAttachAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuResourceAttachAddNew.Click
        Dim objResource As clsResource
        Dim filDialog As OpenFileDialog

        If mintResourceID <> 0 Then
            objResource = New clsResource
            objResource.ResourceID = mintResourceID
            filDialog = New OpenFileDialog
            filDialog.Title = "Select File Attachment"
            filDialog.CheckFileExists = True
            filDialog.CheckPathExists = True
            filDialog.AutoUpgradeEnabled = True
            filDialog.Filter = "All files (*.*)|*.*|Microsoft Word files (*.doc)|*.doc|PDF files (*.pdf)|*.pdf"
            filDialog.FilterIndex = 0
            filDialog.Multiselect = False
            If filDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Refuses the file open as the current database, compared by the full path text
                ' from gstrDBPath and gstrDBName.
                If filDialog.FileName = System.IO.Path.Combine(gstrDBPath, gstrDBName) Then
                    MessageBox.Show("You can't add the active database as an attachment.", "Incorrect file", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    objResource.AddFile(filDialog.FileName)
                    PopulateResourceFileAttachmentsMenu()
                End If
            End If
            filDialog.Dispose()
            objResource = Nothing
        End If
    End Sub

    Private Sub cmdResourceBookmark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResourceBookmark.Click
        ' Checked is read after the click, so the button's new state decides between adding and
        ' removing the bookmark.
        If cmdResourceBookmark.Checked = True Then
            MyParent.ctlResourceControl.List.AddBookmark(mintResourceID)
        Else
            MyParent.ctlResourceControl.List.RemoveBookmark(mintResourceID)
        End If
        MyParent.ctlResourceControl.List.Focus()
    End Sub

    Private Sub AddGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuResourceGroupAdd.Click
        ' add a new group/grouping
        Using dlgGroup As New frmAddGroup
            dlgGroup.Section = ListTypes.ResourceList
            ' After a new grouping, the list and item grouping menus for songs, meetings, contacts
            ' and resources are all rebuilt. The new group is then applied to this resource's
            ' grouping menu.
            If dlgGroup.ShowDialog = DialogResult.OK Then
                ' the OK button is only visible if a new grouping was actually added
                ' now update all ctls to include the extra grouping
                ' song
                MyParent.ctlSongControl.UpdateListGroupingMenus()
                MyParent.UpdateItemGroupMenus(ListTypes.SongList)
                ' meeting
                MyParent.ctlMeetingControl.UpdateListGroupingMenus()
                MyParent.UpdateItemGroupMenus(ListTypes.MeetingList)
                ' contact
                MyParent.ctlContactControl.UpdateListGroupingMenus()
                MyParent.UpdateItemGroupMenus(ListTypes.ContactList)
                ' resource
                MyParent.ctlResourceControl.UpdateListGroupingMenus()
                MyParent.UpdateItemGroupMenus(ListTypes.ResourceList)
                ' select new grouping in current item
                MyParent.AddNewGroupToItem(dlgGroup.NewGroup, cmdResourceGrouping)
            End If
        End Using
        MyParent.ctlResourceControl.List.Focus()
    End Sub

    ''' <summary>
    ''' Adds a dot to the title while changes are pending, for example "Resource ●", and plain
    ''' "Resource" otherwise.
    ''' </summary>
    Private Sub ResourceControls_SaveStateChanged(ByVal pblnRequired As Boolean) Handles ResourceControls.SaveStateChanged
        ' update the label to show that this page is dirty
        Me.lblResourceTitle.Text = "Resource" & IIf(pblnRequired, " ●", "").ToString
    End Sub

    Private Sub frmResource_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the title label as wide as the form so the gradient spans it.
        Me.lblResourceTitle.Width = Me.Width
    End Sub

    Private Sub cmdResourceSpellCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResourceSpellCheck.Click
        ' Spell checking runs only for a stored resource whose notes are not empty.
        If mintResourceID <> 0 Then
            If txtResourceNotes.Text.Length <> 0 Then
                Dim objSpell As New clsSpellChecker

                objSpell.SpellCheck(txtResourceNotes)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes the same field-to-property mapping as UpdateResourceDetails but keeps the result in
    ''' memory only. Like that method, it needs a selected type and numeric or blank Copies text.
    ''' </summary>
    Private Sub cmdResourceCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResourceCopy.Click
        ' copy the details currently displayed for use in a 'paste' function later
        Dim intCount As Integer

        mcResourceCopy = New clsResource
        mcResourceCopy.Description = txtResourceDescription.Text
        mcResourceCopy.ResourceTypeID = CType(cboResourceType.SelectedItem, clsListItem).IntegerValue
        mcResourceCopy.SerialNumber = txtSerial.Text
        If txtCopies.Text = "" Then
        Else
            mcResourceCopy.Copies = CInt(txtCopies.Text)
        End If
        mcResourceCopy.Notes = txtResourceNotes.Text
        mcResourceCopy.Cost = ValSng(txtCost.Text)
        mcResourceCopy.Purchased = dtpPurchased.Value
        If dtpLastMaint.Checked Then
            mcResourceCopy.LastMaintenance = dtpLastMaint.Value
        Else
            mcResourceCopy.LastMaintenance = gdteNull
        End If
        If dtpNextMaint.Checked Then
            mcResourceCopy.NextMaintenance = dtpNextMaint.Value
        Else
            mcResourceCopy.NextMaintenance = gdteNull
        End If
        mcResourceCopy.ClearContacts()
        For intCount = 0 To lstResourceContacts.Items.Count - 1
            mcResourceCopy.AddContact(CType(lstResourceContacts.Items(intCount), clsListItem).IntegerValue)
        Next

        cmdResourcePaste.Enabled = True

        MessageBox.Show("Resource details copied to clipboard.", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Information)
        MyParent.ctlResourceControl.List.Focus()
    End Sub

    ''' <summary>
    ''' Three paths. A stored resource on display offers Yes to overwrite it in place, No to save it
    ''' and paste into a fresh blank resource, or Cancel. An enabled but unsaved form asks OK or
    ''' Cancel. A disabled form first runs New. The snapshot is then written into the fields using
    ''' the same mappings as DisplayResourceDetails.
    ''' </summary>
    Private Sub cmdResourcePaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResourcePaste.Click
        Dim objReturn As DialogResult
        Dim objContact As clsContact
        Dim intCount As Integer

        If mcResourceCopy IsNot Nothing Then
            If mintResourceID <> 0 Then
                objReturn = MessageBox.Show("Pasting the resource will overwrite whatever resource details are currently being displayed." & System.Environment.NewLine & System.Environment.NewLine & "To continue to paste and overwrite these details, click 'Yes'" & System.Environment.NewLine & _
                    "To " & IIf(ResourceControls.SaveRequired, "save current changes to the displayed resource then ", "").ToString & "create a new, blank resource which will receive the pasted resource details, click 'No'" & System.Environment.NewLine & "To cancel the pasting function, click 'Cancel'", _
                    "Paste Target", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
                Select Case objReturn
                    Case DialogResult.Cancel
                        ' abort
                        Exit Sub
                    Case DialogResult.Yes
                        ' continue on, do nothing here
                    Case DialogResult.No
                        ' need to clear the current resource, and possibly save it before we go further
                        UpdateResourceDetails(False)
                        cmdResourceNew.PerformClick()
                End Select
            Else
                If txtResourceDescription.Enabled Then
                    ' current, empty resource, asked to confirm overwrite of details
                    objReturn = MessageBox.Show("Pasting the resource will overwrite whatever resource details are currently being displayed." & System.Environment.NewLine & System.Environment.NewLine & "To continue to paste and overwrite these details, click 'OK'" & System.Environment.NewLine & _
                        "To cancel the pasting function, click 'Cancel'", "Paste Target", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    Select Case objReturn
                        Case DialogResult.Cancel
                            ' abort
                            Exit Sub
                        Case DialogResult.OK
                            ' continue on
                    End Select
                Else
                    ' no resource on display, so create a resource first
                    cmdResourceNew.PerformClick()
                End If
            End If
            ' paste the resource details from the control
            txtResourceDescription.Text = mcResourceCopy.Description
            For intCount = 0 To cboResourceType.Items.Count - 1
                If CType(cboResourceType.Items(intCount), clsListItem).IntegerValue = mcResourceCopy.ResourceTypeID Then
                    cboResourceType.SelectedIndex = intCount
                End If
            Next
            txtResourceNotes.Text = mcResourceCopy.Notes
            txtSerial.Text = mcResourceCopy.SerialNumber
            txtCost.Text = mcResourceCopy.Cost.ToString
            ' Same format as in DisplayResourceDetails, so a zero copy count pastes as a blank
            ' box.
            txtCopies.Text = mcResourceCopy.Copies.ToString("0;0; ").Trim
            dtpPurchased.Value = mcResourceCopy.Purchased
            If mcResourceCopy.LastMaintenance = gdteNull Then
                dtpLastMaint.Value = Now
                dtpLastMaint.Checked = False
            Else
                dtpLastMaint.Checked = True
                dtpLastMaint.Value = mcResourceCopy.LastMaintenance
            End If
            If mcResourceCopy.NextMaintenance = gdteNull Then
                dtpNextMaint.Value = Now
                dtpNextMaint.Checked = False
            Else
                dtpNextMaint.Checked = True
                dtpNextMaint.Value = mcResourceCopy.NextMaintenance
            End If

            lstResourceContacts.Items.Clear()

            If mcResourceCopy.Contacts.Count <> 0 Then
                ' work down through the item's contacts
                For Each objContact In mcResourceCopy.Contacts
                    lstResourceContacts.Items.Add(New clsListItem(objContact.DisplayName, objContact.ContactID.ToString))
                Next
            End If

            SetResourceToolbar()
            MessageBox.Show("Resource details pasted successfully.", "Paste", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtResourceDescription.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Drops the snapshot. Paste stays enabled if it already was, because SetResourceToolbar only
    ''' ever enables it.
    ''' </summary>
    Public Sub ClearCopy()
        mcResourceCopy = Nothing
    End Sub

    ''' <summary>
    ''' Passes the current contact IDs to the selection dialog as newline-separated text and
    ''' rebuilds the list from the IDs it returns. If the dialog is cancelled, the list is left
    ''' untouched.
    ''' </summary>
    Private Sub lnkEditHeldBy_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEditHeldBy.LinkClicked
        Dim strList As String = ""
        Dim strArray() As String
        Dim intCount As Integer

        ' we're not dealing with groups etc...
        For intCount = 0 To lstResourceContacts.Items.Count - 1
            strList &= IIf(strList <> "", System.Environment.NewLine, "").ToString & CType(lstResourceContacts.Items(intCount), clsListItem).Value
        Next
        Using dlgSelectContact As New frmSelectContact
            dlgSelectContact.SelectedContacts = strList
            If dlgSelectContact.ShowDialog = Windows.Forms.DialogResult.OK Then
                strList = dlgSelectContact.SelectedContacts
                ' we now have a newline delimited list of contact IDs
                strArray = SplitEx(strList, System.Environment.NewLine)
                ' now update the list of contacts
                lstResourceContacts.Items.Clear()
                ' Set as soon as OK is pressed, even if the returned selection matches the old
                ' list.
                ResourceControls.SaveRequired = True
                For intCount = 0 To strArray.Length - 1
                    ' Empty entries, such as those left by trailing newlines, are skipped. Every
                    ' other entry must be numeric for CInt and is loaded as a contact to get its
                    ' display name.
                    If strArray(intCount) <> "" Then
                        Dim objContact As New clsContact
                        objContact.LoadRecord(CInt(strArray(intCount)))
                        lstResourceContacts.Items.Add(New clsListItem(objContact.DisplayName, objContact.ContactID.ToString))
                        objContact = Nothing
                    End If
                Next
            End If
        End Using
    End Sub
End Class
