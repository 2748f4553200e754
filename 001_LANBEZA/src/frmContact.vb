''' <summary>
''' Contact pane shown as an MDI child of frmMDIMain. A ContactID of 0 means no saved contact is
''' shown. The ID is tested as a Boolean throughout, so any nonzero ID counts as a saved contact.
''' </summary>
Public Class frmContact

    Inherits frmBaseForm

    Private mintContactID As Integer

    Public WithEvents ContactControls As ControlsCollection                      ' Collection of affected controls

    ''' <summary>
    ''' Details held by Copy for Paste; Nothing means there is nothing to paste.
    ''' </summary>
    Private mcContactCopy As clsContact = Nothing

#Region "Parent Access"

    Private ReadOnly Property MyParent As frmMDIMain
        Get
            ' Nothing when the form has no MDI parent, so members using MyParent need the form
            ' hosted in frmMDIMain.
            Return CType(Me.MdiParent, frmMDIMain)
        End Get
    End Property

#End Region

    Public Property ContactID() As Integer
        Get
            Return mintContactID
        End Get
        Set(ByVal value As Integer)
            mintContactID = value
        End Set
    End Property

    Private Sub frmContact_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If ContactControls Is Nothing Then
            ' Created here or in InitDefaults, whichever runs first. The pipe-separated names
            ' single out cboSelectRole and lstActivity from the other controls under pnlContact.
            ContactControls = New ControlsCollection(Me.pnlContact, True, "cboSelectRole|lstActivity")
        End If

        lstActivity.ListType = ListTypes.MeetingList
        ' Sets the tab stop for the activity list: 70 for a font of 8.25 pt or less, 90 otherwise,
        ' scaled by DpiX/96. At 120 DPI with the default font, 70 × 1.25 = 87.5, which CInt rounds
        ' to 88.
        Using g As Graphics = Me.CreateGraphics
            lstActivity.AddTab(CInt(CInt(IIf(Me.Font.Size <= 8.25, 70, 90)) * (g.DpiX / 96)))
        End Using

    End Sub

    Private Sub ShowHideMeetingDetails(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblHideMeetingDetails2.Click
        ' Call main form to hide meeting details
        MyParent.ShowHideMeetingDetails()
    End Sub

    Private Sub TitleGradient(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles lblContactTitle.Paint
        ' Manage the title band for the meeting - with a gradient to enhance the appearance
        Dim scale As Drawing2D.LinearGradientBrush = Nothing

        scale = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(CType(sender, Label).Width, 0), CType(sender, Label).BackColor, Color.Black)
        ' The gradient runs from the label's BackColor at its left edge to black at its right.
        ' Filling the form's client rectangle is clipped to the label by the Paint graphics. The
        ' text is then drawn by hand, left-aligned and vertically centred.
        e.Graphics.FillRectangle(scale, Me.ClientRectangle)
        Dim drawFormat As New StringFormat()
        drawFormat.Alignment = StringAlignment.Near
        drawFormat.LineAlignment = StringAlignment.Center
        Using textBrush As New SolidBrush(CType(sender, Label).ForeColor)
            e.Graphics.DrawString(CType(sender, Label).Text, CType(sender, Label).Font, textBrush, New RectangleF(0, 0, CType(sender, Label).Width, CType(sender, Label).Height), drawFormat)
        End Using
        drawFormat.Dispose()
        scale.Dispose()

    End Sub

    ''' <summary>
    ''' Leaves the form blank and disabled, with ID 0 and no pending save. New stays enabled.
    ''' </summary>
    Public Sub InitDefaults()
        ' Initialises a blank form
        If ContactControls Is Nothing Then
            ContactControls = New ControlsCollection(Me.pnlContact, True, "cboSelectRole|lstActivity")
        End If

        ' Clear all controls
        ContactControls.ClearControls()
        ContactControls.DisableControls()

        ' Reset save required marker
        ContactControls.SaveRequired = False

        ' Ensure no contact ID is set
        mintContactID = 0

        cmdContactNew.Enabled = True

    End Sub

    ''' <summary>
    ''' Refills both role lists from RoleTypes. With pblnKeepItem, the selected role IDs and the
    ''' save flag are captured first and put back afterwards, so a refresh neither loses the choice
    ''' nor leaves the contact marked as changed. IDs are kept rather than indexes because the
    ''' refill can shift positions.
    ''' </summary>
    Public Sub PopulateDataLists(ByVal pblnKeepItem As Boolean)
        ' Populate role list data
        Dim mintRole As Integer
        Dim mintSelectRole As Integer
        Dim i As Integer
        Dim mblnSaveState As Boolean

        If pblnKeepItem = True Then
            ' Get ID for currently selected combo boxes
            If cboPreferredRole.SelectedItem IsNot Nothing Then mintRole = CType(cboPreferredRole.SelectedItem, clsListItem).IntegerValue
            If cboSelectRole.SelectedItem IsNot Nothing Then mintSelectRole = CType(cboSelectRole.SelectedItem, clsListItem).IntegerValue

            ' Remember current save required marker
            mblnSaveState = ContactControls.SaveRequired
        End If

        ' Now repopulate the list box
        PopulateList("Select Description, ID from RoleTypes", cboPreferredRole, "ID")
        PopulateList("Select Description, ID from RoleTypes", cboSelectRole, "ID")

        ' An ID of 0 counts as nothing selected and is not restored. The loops have no Exit For,
        ' so if an ID appears twice the last match wins.
        If pblnKeepItem = True Then
            ' Reselect the indexes
            If mintRole Then
                ' Using the ID, restore the previous index
                For i = 0 To cboPreferredRole.Items.Count - 1
                    If CType(cboPreferredRole.Items(i), clsListItem).IntegerValue = mintRole Then
                        cboPreferredRole.SelectedIndex = i
                    End If
                Next
            End If

            ' The select role is restored after the preferred role. Setting the preferred role
            ' copies its index into the select role, so restoring the select role second keeps the
            ' user's override.
            If mintSelectRole Then
                ' Using the ID, restore the previous index
                For i = 0 To cboSelectRole.Items.Count - 1
                    If CType(cboSelectRole.Items(i), clsListItem).IntegerValue = mintSelectRole Then
                        cboSelectRole.SelectedIndex = i
                    End If
                Next
            End If

            ' Reset save required marker
            ContactControls.SaveRequired = mblnSaveState
        End If

    End Sub


    Public Sub DisplayContactDetails()
        ' Display contact detail controls on contact tab
        Dim udtContact As New clsContact
        Dim i As Integer

        ' Clear all controls before loading values
        ContactControls.ClearControls()
        ErrorProvider1.Clear()

        ' Check if we have a selected item
        If Me.MyParent.ctlContactControl.List.SelectedIndex <> -1 Then

            ' Only the item selected in the main contact list is shown. With no selection the
            ' controls are cleared and nothing else changes.
            If udtContact.LoadRecord(CType(Me.MyParent.ctlContactControl.List.SelectedItem, clsListItem).IntegerValue) Then

                ' Populate fields
                With Me
                    .txtName.Text = udtContact.Surname
                    .txtFirstName.Text = udtContact.FirstName
                    .txtAddress.Text = udtContact.Address1
                    .txtAddress2.Text = udtContact.Address2
                    .txtSuburb.Text = udtContact.Suburb
                    .txtState.Text = udtContact.State
                    .txtPostcode.Text = udtContact.Postcode
                    .txtPhone.Text = udtContact.Phone
                    .txtMobile.Text = udtContact.Mobile
                    .txtEmail.Text = udtContact.Email

                    ' Populate role field
                    If udtContact.PreferredRole <> "" Then
                        For i = 0 To cboPreferredRole.Items.Count - 1
                            ' Roles are matched by display text, not ID. If no item matches, the
                            ' selection is left as it is.
                            If cboPreferredRole.Items.Item(i).ToString = udtContact.PreferredRole Then
                                cboPreferredRole.SelectedIndex = i
                                Exit For
                            End If
                        Next
                    Else
                        cboPreferredRole.SelectedIndex = -1
                    End If

                    .chkActive.CheckState = CType(IIf(udtContact.Active, CheckState.Checked, CheckState.Unchecked), CheckState)
                    .txtContactInfo.Text = udtContact.Notes
                    .mintContactID = udtContact.ContactID

                    ' Show image thumbnail  if it exists
                    If Not (udtContact.ContactImage.FileData Is Nothing) AndAlso udtContact.ContactImage.FileData.Length <> 0 Then
                        Dim cvt As New System.Drawing.ImageConverter
                        Me.pbContactImage.Image = CType(cvt.ConvertFrom(udtContact.ContactImage.FileData), System.Drawing.Image)
                        ' pbContactImage.Tag is a state flag read on save. "LOADED" is an image
                        ' from the record. "BLANK" is the placeholder with nothing stored. "RESET"
                        ' is an image changed here, whose bytes are written on the next save.
                        ' "CLEAR" is a removal that empties the stored bytes on the next save.
                        Me.pbContactImage.Tag = "LOADED"
                    Else
                        Me.pbContactImage.Image = My.Resources.contact_image
                        Me.pbContactImage.Tag = "BLANK"
                    End If

                    PopulateContactFileAttachmentsMenu()

                    ' Setup grouping menu
                    MyParent.PopulateItemGroupingMenu(udtContact.Grouping, cmdContactGrouping)

                    ' Populate meeting history box
                    lstActivity.Items.Clear()

                    ' A nonzero Count is taken as True.
                    If udtContact.Activity.Count Then
                        For Each udActivity As clsActivity In udtContact.Activity
                            ' Each line is date, tab, role, lining up with the tab stop set on
                            ' load. The item's value is the meeting ID.
                            lstActivity.Items.Add(New clsListItem(udActivity.ActivityDate.ToString(gsDateFormat) & vbTab & udActivity.Role, udActivity.MeetingID.ToString))
                        Next
                    End If

                End With

            End If

            udtContact = Nothing

            ' Now initialise save required marker
            ContactControls.EnableControls()
            ' The flag is reset only after the fields are filled, so nothing set while loading
            ' counts as an unsaved edit. These steps run even when LoadRecord fails, leaving
            ' cleared, enabled controls.
            ContactControls.SaveRequired = False

            ' Set warning variable
            ContactControls.SaveWarningMessage = "Contact: " & Me.txtFirstName.Text & " " & Me.txtName.Text

            ' Update toolbar to reflect status
            SetContactToolbar()

        End If

    End Sub

    ''' <summary>
    ''' Writes the form's fields into a clsContact and saves it whether or not SaveRequired is set.
    ''' Afterwards the save flag is cleared and the main contact list is refreshed.
    ''' </summary>
    Public Sub UpdateContactDetails(ByVal pblnSkip As Boolean)
        ' Update contact record with control data (if there is any data to update
        Dim cContact As New clsContact

        ' If we are updating an existing record then load current data
        If mintContactID Then
            ' A ContactID of 0 means a new record. For an existing one the stored record is loaded
            ' first, so properties this form does not set keep their loaded values when it is
            ' saved.
            cContact.LoadRecord(mintContactID)
        End If

        ' Update data in existing object
        With cContact
            .Surname = Me.txtName.Text
            .FirstName = Me.txtFirstName.Text
            .Address1 = Me.txtAddress.Text
            .Address2 = Me.txtAddress2.Text
            .Suburb = Me.txtSuburb.Text
            .State = Me.txtState.Text
            .Postcode = Me.txtPostcode.Text
            .Phone = Me.txtPhone.Text
            .Mobile = Me.txtMobile.Text
            .Email = Me.txtEmail.Text
            .PreferredRole = Me.cboPreferredRole.Text
            .Active = CBool(IIf(Me.chkActive.CheckState = CheckState.Checked, True, False))
            .Notes = Me.txtContactInfo.Text

            ' Save contact image
            If Me.pbContactImage.Tag.ToString = "RESET" Then
                Dim cvt As New System.Drawing.ImageConverter
                .ContactImage.FileData = CType(cvt.ConvertTo(Me.pbContactImage.Image, GetType(Byte())), Byte())
                Me.pbContactImage.Tag = "LOADED"
            End If
            If Me.pbContactImage.Tag.ToString = "CLEAR" Then
                .ContactImage.FileData = Nothing
                Me.pbContactImage.Tag = "BLANK"
            End If

            ' Update database
            Call .SaveRecord(0)
            ' Read back after SaveRecord so the form holds the record's ID, which the list refresh
            ' below uses to select the saved item.
            Me.ContactID = .ContactID

        End With

        cContact = Nothing

        ' Clear save required marker
        ContactControls.SaveRequired = False

        ' Refresh the main form's list with the new item included
        Call Me.MyParent.ctlContactControl.List.RefreshList(Me.ContactID.ToString, pblnSkip)

    End Sub


    ''' <summary>
    ''' Buttons are only switched on here, apart from the three meeting add buttons and the bookmark
    ''' check. A button enabled earlier is not turned off by this call.
    ''' </summary>
    Public Sub SetContactToolbar()
        ' Configure buttons according to availability

        ' Disable buttons unless they are required
        cmdContactNew.Enabled = True
        ' Unchecked first so the bookmark state of a previously shown contact never carries over.
        cmdContactBookmark.Checked = False

        If Me.ContactID Then
            cmdContactSave.Enabled = True
            cmdContactDelete.Enabled = True
            cmdContactSpellCheck.Enabled = True

            ' Enable email button if email address exists
            If txtEmail.Text <> "" Then
                cmdContactEmail.Enabled = True
            End If

            If Me.ContactID Then
                cmdContactAdd.Enabled = True
                cmdContactAddGroup.Enabled = True
                cmdContactAddBookmarked.Enabled = gcBookmarks.ContactsBookmarked()
                cboSelectRole.Enabled = True
            Else
                cmdContactAdd.Enabled = False
                cmdContactAddGroup.Enabled = False
                cmdContactAddBookmarked.Enabled = False
                cboSelectRole.Enabled = False
            End If

            ' This block overrides the add buttons set just above, so in the end they are enabled
            ' only while a meeting is open. cboSelectRole stays enabled either way.
            If frmMDIMain.MeetingForm.MeetingID Then
                cmdContactAdd.Enabled = True
                cmdContactAddBookmarked.Enabled = gcBookmarks.ContactsBookmarked()
                cmdContactAddGroup.Enabled = True            ' Add toolbar icons for meeting if active
            Else
                cmdContactAdd.Enabled = False
                cmdContactAddBookmarked.Enabled = False
                cmdContactAddGroup.Enabled = False
            End If

            cmdContactBookmark.Enabled = True
            cmdContactGrouping.Enabled = True

            If gcBookmarks.IsContactMarked(Me.ContactID) Then
                Me.cmdContactBookmark.Checked = True
            End If

            Me.cmdContactAttach.Enabled = True
            Me.cmdContactPerformed.Enabled = True
            Me.cmdContactResources.Enabled = True
        End If

        ' Copy is offered for a saved contact and also for unsaved typed data.
        If Me.ContactControls.SaveRequired Or Me.ContactID <> 0 Then
            Me.cmdContactCopy.Enabled = True
        End If

        If Not Me.mcContactCopy Is Nothing Then
            Me.cmdContactPaste.Enabled = True
        End If

    End Sub

    Private Sub cmdContactNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContactNew.Click
        ' Initialise for new contact

        ' Check if we have unsaved data - if so the ask if we should save it before creating a new instance
        If ContactControls.SaveRequired And Me.ContactID <> 0 Then
            ' Only an existing contact with unsaved changes prompts. Typed data for a contact not
            ' yet saved is dropped without asking.
            If ContactControls.ConfirmSave Then
                UpdateContactDetails(False)
            End If
        End If

        ' Clear current selection in the main form
        MyParent.ctlContactControl.List.SelectedIndex = -1

        ' Clear all controls
        ContactControls.ClearControls()
        ContactControls.DisableControls()
        ContactControls.EnableControls()
        ErrorProvider1.Clear()

        ' Reset save required marker
        ContactControls.SaveRequired = False
        ContactControls.SaveWarningMessage = "(unsaved contact)"

        ' Ensure no contact ID is set
        mintContactID = 0

        SetContactToolbar()

        ' A new contact starts as active.
        chkActive.Checked = True
        ' Save is enabled here because SetContactToolbar enables it only for a saved contact.
        cmdContactSave.Enabled = True

        ' Set focus to first name
        txtFirstName.Focus()

    End Sub

    Private Sub cmdContactSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContactSave.Click
        ' Check we have valid data and save record
        Dim mblnErrored As Boolean

        ErrorProvider1.Clear()

        ' Both names are checked before leaving, so both errors show at once. Only empty text is
        ' refused; a name of spaces passes.
        If txtFirstName.Text = "" Then
            ErrorProvider1.SetError(txtFirstName, "You must enter a first name before the contact can be saved.")
            ErrorProvider1.SetIconAlignment(txtFirstName, ErrorIconAlignment.MiddleLeft)
            mblnErrored = True
        End If

        If txtName.Text = "" Then
            ErrorProvider1.SetError(txtName, "You must enter a surname before the contact can be saved.")
            ErrorProvider1.SetIconAlignment(txtName, ErrorIconAlignment.MiddleLeft)
            mblnErrored = True
        End If

        ' Exit if an error has been found
        If mblnErrored Then Exit Sub

        ' Update record
        UpdateContactDetails(False)

        ' Setup toolbar to reflect change
        SetContactToolbar()

        ' After saving shift focus to list so speaking the first letter of the name reveals matching entries
        MyParent.ctlContactControl.List.Focus()

    End Sub


    Private Sub cmdContactDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContactDelete.Click
        ' Delete active item (if we have one)
        If Me.ContactID Then
            Dim cContact As New clsContact

            ' Delete record
            If cContact.DeleteRecord(mintContactID, False) Then
                ' If we are attending the current meeting then remove this contact from the team
                If frmMDIMain.MeetingForm.MeetingID <> 0 Then
                    ' This contact is removed from the team only while a meeting is open.
                    If frmMDIMain.ContactInTeam(mintContactID) Then
                        frmMDIMain.ClearContactFromTeam(mintContactID)
                    End If
                End If

                ' Refresh parent list
                MyParent.ctlContactControl.List.RefreshList("", False)

                ' Now clear all controls on form - as the active record has been deleted.
                ContactControls.ClearControls()
                ContactControls.DisableControls()

                ' Reload first item in list (if it exists)
                If MyParent.ctlContactControl.List.SelectedIndex >= 0 Then
                    ' Shows whatever the refreshed list selects, if anything.
                    DisplayContactDetails()
                End If

                ' Reset save required marker
                ContactControls.SaveRequired = False

                ' Update toolbar
                SetContactToolbar()

            End If

            ' After deleting shift focus to list so speaking the first letter of the name reveals matching entries
            MyParent.ctlContactControl.List.Focus()

        End If

    End Sub

    Private Sub cmdContactAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContactAdd.Click

        Dim strItem As String

        ' Check if we have an item and add it to the meeting team if we are in meeting mode
        If Me.ContactID Then

            ' If contact is marked inactive then query the action
            If chkActive.Checked = False Then
                ' The default button is No, so pressing Enter keeps an inactive contact out.
                If MessageBox.Show("This contact is marked as inactive. Are you sure you want to add them to the meeting team?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            ' A role must be chosen. cboSelectRole starts at the contact's preferred role but may
            ' be changed for this meeting only.
            If Not (cboSelectRole.SelectedIndex >= 0) Then
                MessageBox.Show("No role specified for including contact in meeting.", "No role selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Compose fields for insertion into team box
            strItem = cboSelectRole.SelectedItem.ToString & vbTab & IIf(INIFile.ContactListNameDisplay.StartsWith("Surname"), txtName.Text & ", " & txtFirstName.Text, txtFirstName.Text & " " & txtName.Text).ToString

            ' The item text is role, tab, name. A ContactListNameDisplay value starting with
            ' "Surname" gives surname, comma, first name; any other value gives first name then
            ' surname. The item's value is the contact ID. Nothing here stops the same contact
            ' being added twice.
            MyParent.lstMeetingTeam.Items.Add(New clsListItem(strItem, Me.ContactID.ToString))
            MyParent.lstMeetingTeam.SelectedIndex = MyParent.lstMeetingTeam.Items.Count - 1

            ' Change toolbar to reflect change
            frmMDIMain.MeetingForm.SetMeetingToolbar()

            ' After adding shift focus to list so speaking the first letter of the name reveals matching entries
            MyParent.ctlContactControl.List.Focus()
        End If

    End Sub

    Private Sub cmdContactPerformed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContactPerformed.Click
        ' Show items performed by person
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The same dialog serves performed songs and held resources; ShowResources picks which.
        Using frmPerf As New frmPerformed

            ' Pass parameters
            frmPerf.ContactID = Me.ContactID
            frmPerf.ShowResources = False

            ' Now display items performed by this person
            frmPerf.ShowDialog()

        End Using

        ' After adding shift focus to list so speaking the first letter of the name reveals matching entries
        MyParent.ctlContactControl.List.Focus()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub cmdContactResources_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContactResources.Click
        ' Show resources held by person
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Using frmPerf As New frmPerformed

            ' Pass parameters
            frmPerf.ContactID = Me.ContactID
            frmPerf.ShowResources = True

            ' Now display resources held by this person
            frmPerf.ShowDialog()

        End Using

        ' After adding shift focus to list so speaking the first letter of the name reveals matching entries
        MyParent.ctlContactControl.List.Focus()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub cboPreferredRole_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPreferredRole.SelectedIndexChanged
        ' Ensure select role reflects the new preferred role
        If cboPreferredRole.SelectedIndex >= 0 Then
            ' The same index is used for both lists because both are filled from the same
            ' RoleTypes query and both are sorted, so an index names the same role in each. This
            ' also fires when a contact is loaded or pasted, so any earlier role override is
            ' replaced by the new preferred role.
            cboSelectRole.SelectedIndex = cboPreferredRole.SelectedIndex
        Else
            cboSelectRole.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Handles both the split button's own click and the menu item. With no email address nothing
    ''' happens.
    ''' </summary>
    Private Sub mnuContactEmailGeneral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContactEmail.ButtonClick, mnuContactEmailGeneral.Click

        ' Exit if no email address exists
        If Me.txtEmail.Text.Length = 0 Then
            Exit Sub
        End If

        Using frmEm As New frmEmail
            ' Pass contact ID
            frmEm.ContactID = Me.ContactID

            ' Display email editor
            frmEm.ShowDialog()
        End Using

    End Sub


    Private Sub mnuContactEmailRoster_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuContactEmailRoster.Click
        ' Exit if no email address exists
        If Me.txtEmail.Text.Length = 0 Then
            Exit Sub
        End If

        Using frmRE As New frmRosterEmail
            ' Pass contact ID
            frmRE.ContactID = Me.ContactID
            frmRE.ContactName = IIf(INIFile.ContactListNameDisplay.StartsWith("Surname"), Me.txtName.Text & ", " & Me.txtFirstName.Text, Me.txtFirstName.Text & " " & Me.txtName.Text).ToString

            ' Display email editor
            frmRE.ShowDialog()
        End Using

    End Sub

    Public Sub PopulateContactFileAttachmentsMenu()
        ' Setup file attachment menu items based on available files
        Dim mdbContact As New clsContact
        Dim i As Integer

        Me.mnuContactAttachSep.Visible = False

        Me.cmdContactAttach.Image = MyParent.imlAttach.Images(2)

        ' Remove existing menu items unless they are the standard items
        For i = Me.cmdContactAttach.DropDownItems.Count - 1 To 0 Step -1
            ' The loop walks backwards so removing an item does not shift the ones still to visit.
            ' The add-new item and the separator are kept by name.
            If Me.cmdContactAttach.DropDownItems(i).Name <> "mnuContactAttachAddNew" And Me.cmdContactAttach.DropDownItems(i).Name <> "mnuContactAttachSep" Then
                Dim oToolStripItem As ToolStripItem = Me.cmdContactAttach.DropDownItems(i)
                Me.cmdContactAttach.DropDownItems.Remove(oToolStripItem)
            End If
        Next

        Call mdbContact.LoadRecord(Me.ContactID)

        ' Images 2 and 3 of the parent's attach list mark no files and some files. The separator
        ' shows only when at least one file exists.
        If mdbContact.Files.Count Then
            ' Create a file item for each attached file
            For Each udFile As clsFile In mdbContact.Files
                Me.mnuContactAttachSep.Visible = True
                Me.cmdContactAttach.Image = MyParent.imlAttach.Images(3)

                ' Create menu item holding the file ID
                Dim menItem = New ToolStripMenuItem(udFile.Filename)
                menItem.Tag = udFile.ID
                menItem.Visible = True
                menItem.Margin = New Padding(0, INIFile.ToolStripPadding, 0, INIFile.ToolStripPadding)

                ' Add submenu items
                Call menItem.DropDownItems.Add("Save as...", MyParent.imlAttach.Images(0), AddressOf MyParent.mnuAttachSaveAs)
                Call menItem.DropDownItems.Add("Delete", MyParent.imlAttach.Images(1), AddressOf MyParent.mnuAttachDelete)

                ' Show file if clicked
                AddHandler menItem.Click, AddressOf MyParent.mnuAttachItem_Click

                ' Add to contact
                cmdContactAttach.DropDownItems.Add(menItem)
            Next
        End If

        mdbContact = Nothing

    End Sub

    ''' <summary>
    ''' The button has CheckOnClick set, so Checked already holds the new state when Click runs.
    ''' </summary>
    Private Sub cmdContactBookmark_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdContactBookmark.Click
        ' Mark as bookmarked if checked, remove otherwise
        If cmdContactBookmark.Checked Then
            MyParent.ctlContactControl.List.AddBookmark(Me.ContactID)
        Else
            MyParent.ctlContactControl.List.RemoveBookmark(Me.ContactID)
        End If

        ' Shift focus to list so up and down arrows activate the list
        ' Otherwise the event will continue and click the bookmark button
        MyParent.ctlContactControl.List.Focus()
    End Sub

    Private Sub cmdContactAddBookmarked_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdContactAddBookmarked.Click
        ' Add bookmarked contacts to the current meeting
        Dim i As Integer
        Dim mstrItem As String
        Dim mcContact As clsContact

        If Me.ContactID Then
            ' Every bookmarked contact is added, not only the displayed one. Each goes in under
            ' its own preferred role, which may be empty, and is always named first name then
            ' surname, whatever the name display setting. Inactive contacts and contacts already
            ' in the team are added without a check.
            For i = 0 To gcBookmarks.TotalContacts - 1
                mcContact = New clsContact
                mcContact.LoadRecord(gcBookmarks.GetContact(i))

                ' Compose fields for insertion into team box
                mstrItem = mcContact.PreferredRole & vbTab & mcContact.FirstName & " " & mcContact.Surname

                MyParent.lstMeetingTeam.Items.Add(New clsListItem(mstrItem, mcContact.ContactID.ToString))
            Next

            mcContact = Nothing

            ' Change toolbar to reflect change
            frmMDIMain.MeetingForm.SetMeetingToolbar()

            ' After setting focus to active control shift to list so speaking the first letter of the name reveals matching entries
            MyParent.ctlContactControl.List.Focus()
        End If
    End Sub

    Private Sub mnuContactAttachAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContactAttachAddNew.Click
        ' Add attachment to file table
        If Me.ContactID Then
            Dim udtContact As New clsContact
            ' Only ContactID is set; the record is not loaded before AddFile.
            udtContact.ContactID = Me.ContactID

            Dim dlgFile As New OpenFileDialog

            With dlgFile
                .Title = "Select File Attachment"
                .CheckFileExists = True
                .CheckPathExists = True
                .AutoUpgradeEnabled = True
                .Filter = "All files (*.*)|*.*|Microsoft Word files (*.doc)|*.doc|PDF files (*.pdf)|*.pdf"
                .FilterIndex = 0
                .Multiselect = False
            End With

            If dlgFile.ShowDialog() = DialogResult.OK Then
                ' Throw and error if the player attempts to add the songdb file.
                If dlgFile.FileName = System.IO.Path.Combine(gstrDBPath, gstrDBName) Then
                    ' The open database file is refused by comparing the chosen path with its full
                    ' path.
                    MessageBox.Show("You can't add the active database as an attachment.", "Incorrect file", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    ' Add item to database and update current form
                    udtContact.AddFile(dlgFile.FileName)
                    PopulateContactFileAttachmentsMenu()
                End If

            End If

            dlgFile.Dispose()

            udtContact = Nothing

        End If

    End Sub

    Private Sub AddGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuContactGroupAdd.Click
        ' Add new group for active list, or default list if we have no items
        Using frmGrp As New frmAddGroup

            ' Display group form
            frmGrp.Section = ListTypes.ContactList

            If frmGrp.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' Add new group to list and change group for current item
                MyParent.ctlSongControl.UpdateListGroupingMenus()
                ' Group menus for all four list types are rebuilt, not only the contacts' menus,
                ' before the new group is applied to this contact.
                MyParent.UpdateItemGroupMenus(ListTypes.SongList)

                MyParent.ctlMeetingControl.UpdateListGroupingMenus()
                MyParent.UpdateItemGroupMenus(ListTypes.MeetingList)

                MyParent.ctlContactControl.UpdateListGroupingMenus()
                MyParent.UpdateItemGroupMenus(ListTypes.ContactList)

                MyParent.ctlResourceControl.UpdateListGroupingMenus()
                MyParent.UpdateItemGroupMenus(ListTypes.ResourceList)

                MyParent.AddNewGroupToItem(frmGrp.NewGroup, cmdContactGrouping)
            End If
        End Using

        ' After adding shift focus to list so speaking the first letter of the name reveals matching entries
        MyParent.ctlContactControl.List.Focus()

    End Sub

    ''' <summary>
    ''' The marker " ●" shows in the title while changes are unsaved. TitleGradient draws the
    ''' label's Text, so the marker appears in the painted band.
    ''' </summary>
    Private Sub ContactControls_SaveStateChanged(ByVal pblnRequired As Boolean) Handles ContactControls.SaveStateChanged
        ' Update title when save state changes
        Me.lblContactTitle.Text = "Contact" & IIf(pblnRequired, " ●", "").ToString
    End Sub

    Private Sub frmContact_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Make label width match form width
        Me.lblContactTitle.Width = Me.Width
    End Sub

    Private Sub cmdContactSpellCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdContactSpellCheck.Click
        ' Spell check contact notes (if we have any)
        Dim udtSpell As clsSpellChecker

        ' Spell check runs only for a saved contact that has notes.
        If Me.ContactID Then
            ' Check that we have notes to check...
            If txtContactInfo.Text.Length Then
                udtSpell = New clsSpellChecker
                udtSpell.SpellCheck(txtContactInfo)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the displayed fields, unsaved edits included, into mcContactCopy. The image, ID,
    ''' activity, files and grouping are not copied. The copy is held in this form only, not on the
    ''' Windows clipboard.
    ''' </summary>
    Private Sub cmdContactCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdContactCopy.Click
        ' Make a copy of the contact
        mcContactCopy = New clsContact
        With mcContactCopy
            .Surname = txtName.Text
            .FirstName = txtFirstName.Text
            .Address1 = txtAddress.Text
            .Address2 = txtAddress2.Text
            .Suburb = txtSuburb.Text
            .State = txtState.Text
            .Postcode = txtPostcode.Text
            .Phone = txtPhone.Text
            .Mobile = txtMobile.Text
            .Email = txtEmail.Text
            .PreferredRole = cboPreferredRole.Text
            .Active = CBool(IIf(chkActive.CheckState = CheckState.Checked, True, False))
            .Notes = txtContactInfo.Text
        End With

        ' Enable paste command
        cmdContactPaste.Enabled = True

        ' Inform user
        MessageBox.Show("Contact details copied to clipboard.", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' Set focus on list
        MyParent.ctlContactControl.List.Focus()

    End Sub

    ''' <summary>
    ''' There are three paste targets. With a saved contact shown, Yes overwrites it, No saves it
    ''' and pastes into a new blank contact, and Cancel stops. With no saved contact, an enabled
    ''' first name box means a blank contact is already open and is overwritten after OK. Otherwise
    ''' a new blank contact is started first.
    ''' </summary>
    Private Sub cmdContactPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdContactPaste.Click
        ' Paste copied contact data (if we have any)

        ' Exit if we have no copy
        If mcContactCopy Is Nothing Then Exit Sub

        ' Check that the user really wants to paste the copied data (if we are displaying a contact)
        If Me.ContactID Then
            Dim iResponse = MessageBox.Show("Pasting the contact will overwrite whatever contact details are currently being displayed." & Environment.NewLine & Environment.NewLine & _
                                                                   "To continue to paste and overwrite these details, click 'Yes'" & Environment.NewLine & _
                                                                   "To " & IIf(ContactControls.SaveRequired, "save current changes to the displayed contact then ", "").ToString & "create a new, blank contact which will receive the pasted contact details, click 'No'" & Environment.NewLine & _
                                                                   "To cancel the pasting function, click 'Cancel'", "Paste Target", _
                MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)

            Select Case iResponse
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
                Case Windows.Forms.DialogResult.No
                    ' No saves the displayed contact whether or not it changed, then starts a
                    ' blank one. The save clears the flag, so the New handler asks nothing.
                    UpdateContactDetails(False)
                    cmdContactNew.PerformClick()
                ' Yes keeps the displayed contact's ID, so the next save overwrites that record.
                Case Windows.Forms.DialogResult.Yes
                    ' Do nothing - continue with the process
            End Select
        Else
            ' If we have no active contact, then check if we have any typed data
            If txtFirstName.Enabled Then
                ' The text box is enabled - so we already have a blank contact (possibly started by typing).
                ' Give option to continue overwriting
                Select Case MessageBox.Show("Pasting the contact will overwrite whatever contact details are currently being displayed." & Environment.NewLine & Environment.NewLine & _
                                                                   "To continue to paste and overwrite these details, click 'OK'" & Environment.NewLine & _
                                                                   "To cancel the pasting function, click 'Cancel'", "Paste Target", _
                        MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    Case Windows.Forms.DialogResult.Cancel
                        Exit Sub
                End Select
            Else
                ' We have no text controls enabled - so begin creating a new contact first
                cmdContactNew.PerformClick()
            End If
        End If

        ' Paste details
        With mcContactCopy
            txtName.Text = .Surname
            txtFirstName.Text = .FirstName
            txtAddress.Text = .Address1
            txtAddress2.Text = .Address2
            txtSuburb.Text = .Suburb
            txtState.Text = .State
            txtPostcode.Text = .Postcode
            txtPhone.Text = .Phone
            txtMobile.Text = .Mobile
            txtEmail.Text = .Email

            ' Populate role field
            If .PreferredRole <> "" Then
                ' The role is matched by text, as on load. The displayed image is left as it is.
                For i As Integer = 0 To cboPreferredRole.Items.Count - 1
                    If cboPreferredRole.Items.Item(i).ToString = .PreferredRole Then
                        cboPreferredRole.SelectedIndex = i
                        Exit For
                    End If
                Next
            Else
                cboPreferredRole.SelectedIndex = -1
            End If

            chkActive.CheckState = CType(IIf(.Active, CheckState.Checked, CheckState.Unchecked), CheckState)
            ' The activity belongs to the other contact, so the list is emptied.
            txtContactInfo.Text = .Notes

            ' Clear activilty box
            lstActivity.Items.Clear()

            ' Setup toolbar for paste
            SetContactToolbar()

        End With

        ' Report success
        MessageBox.Show("Contact details pasted successfully.", "Paste", MessageBoxButtons.OK, MessageBoxIcon.Information)
        txtFirstName.Focus()

    End Sub

    Public Sub ClearCopy()
        ' Clears the copy variable and disables the paste button
        mcContactCopy = Nothing
    End Sub

    Private Sub mnuContactImage_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContactImage_Add.Click
        ' Select and attach image to contact
        Dim dlgFile As New OpenFileDialog
        Dim strExtensions() As String = New String() {".jpg", ".jpeg", ".bmp", ".png", ".gif"}

        With dlgFile
            .Title = "Select Image"
            .CheckFileExists = True
            .CheckPathExists = True
            .AutoUpgradeEnabled = True
            .Filter = "Image Files (*.jpg;*.jpeg;*.bmp;*.png;*.gif)|*.jpg;*.bmp;*.png;*.gif;*.jpeg|All Files (*.*)|*.*"
            .FilterIndex = 0
            .Multiselect = False
        End With

        If dlgFile.ShowDialog() = DialogResult.OK Then

            ' Throw and error if the player attempts to add a non-image file.
            Dim blnResult As Boolean = False

            For Each strExtension As String In strExtensions
                ' The extension test ignores case. A file without one of these extensions, picked
                ' through All Files, is ignored without a message.
                If dlgFile.FileName.ToLower.EndsWith(strExtension) Then blnResult = True
            Next

            If blnResult Then
                ' Set image and tag to indicate that the picture needs to be resaved
                Dim oldImage As System.Drawing.Image = pbContactImage.Image
                pbContactImage.Image = System.Drawing.Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(dlgFile.FileName)))
                If oldImage IsNot Nothing Then oldImage.Dispose()
                pbContactImage.Tag = "RESET"

                ' Set save required flag
                ContactControls.SaveRequired = True
            End If
        End If

    End Sub

    Private Sub mnuContactImage_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContactImage_Clear.Click
        ' Clears the displayed image and marks the record for removal if the record is saved
        Me.pbContactImage.Image = My.Resources.contact_image

        ' The save flag is raised only when a stored image existed. The tag becomes "CLEAR" either
        ' way, so the next save empties the stored bytes.
        If Me.pbContactImage.Tag.ToString = "LOADED" Then
            ' Set save required flag since we have a change
            ContactControls.SaveRequired = True
        End If
        Me.pbContactImage.Tag = "CLEAR"
    End Sub

    Private Sub mnuContactImage_RotateLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContactImage_RotateLeft.Click
        ' Rotate the current image left
        Me.pbContactImage.Image.RotateFlip(RotateFlipType.Rotate270FlipNone)
        ' RotateFlip changes the bitmap in place, so the box must be redrawn. Rotate270 turns the
        ' image 90 degrees left, and "RESET" makes the next save store the rotated image.
        Me.pbContactImage.Refresh()
        Me.pbContactImage.Tag = "RESET"

        ' Set save required flag since we have a change
        ContactControls.SaveRequired = True

    End Sub

    Private Sub mnuContactImage_RotateRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContactImage_RotateRight.Click
        ' Rotate the current image right
        Me.pbContactImage.Image.RotateFlip(RotateFlipType.Rotate90FlipNone)
        ' Works like rotate left, but Rotate90 turns the image 90 degrees right.
        Me.pbContactImage.Refresh()
        Me.pbContactImage.Tag = "RESET"

        ' Set save required flag since we have a change
        ContactControls.SaveRequired = True

    End Sub

End Class
