Imports System.IO
Imports LANBEZA

''' <summary>
''' Meetings, contacts, resources, rosters, custom messages and e-mail. Records are made
''' through the program's own classes in the database StartProgram creates; e-mail goes to a local
''' aiosmtpd server that each e-mail test starts itself.
''' </summary>
<Collection("LANBEZA")>
Public Class MeetingsTests
    Implements IDisposable

    ''' <summary>
    ''' Set only by the e-mail tests, each of which starts its own catcher before anything is sent;
    ''' the other tests leave it Nothing. xUnit builds a new instance of this class for every test,
    ''' so the field never holds a catcher from another test.
    ''' </summary>
    Private mobjMail As MailCatcher

    ''' <summary>
    ''' Every test starts with a freshly started program, and Dispose closes it again. The shared
    ''' "LANBEZA" collection makes xUnit run these tests one after another rather than in parallel,
    ''' so only one test uses the program, its database and its forms at a time.
    ''' </summary>
    Public Sub New()
        StartProgram()
    End Sub

    ''' <summary>
    ''' xUnit calls this after every test, whether it passed or failed. The order is: clear the
    ''' panes' unsaved-change flags, stop any mail catcher, and only then close the program.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' a failed test may leave a pane with unsaved changes, whose question would block the close
        For Each objControls In {MainForm.MeetingForm.MeetingControls, MainForm.ContactForm.ContactControls, MainForm.ResourceForm.ResourceControls} : objControls.SaveRequired = False : Next
        ' Only the e-mail tests set the catcher; for every other test this line does nothing.
        If mobjMail IsNot Nothing Then mobjMail.Dispose()
        CloseProgram()
    End Sub

    ''' <summary>
    ''' All the tests reach panes, lists and buttons through this one default instance from
    ''' My.Forms, so they act on the same window the running program shows.
    ''' </summary>
    Private Shared ReadOnly Property MainForm As frmMDIMain
        Get
            Return Global.LANBEZA.My.MyProject.Forms.frmMDIMain
        End Get
    End Property

    ''' <summary>
    ''' Saves an active contact and returns the ID it was given. The assertion fails the test at
    ''' once if SaveRecord returns False, so callers can rely on the ID belonging to a stored row.
    ''' An empty e-mail string is passed by the tests that send no mail.
    ''' </summary>
    Private Shared Function AddContact(ByVal pstrFirst As String, ByVal pstrSurname As String, ByVal pstrEmail As String) As Integer
        Dim objContact As New clsContact With {.FirstName = pstrFirst, .Surname = pstrSurname, .Email = pstrEmail, .Active = True}
        Assert.True(objContact.SaveRecord())
        Return objContact.ContactID
    End Function

    ''' <summary>
    ''' Returns the smallest ID in the table. The tests use it to pick a meeting type or resource
    ''' type that already exists, so the table must hold at least one row. The table name is joined
    ''' into the SQL text, so it must be a plain table name.
    ''' </summary>
    Private Shared Function FirstID(ByVal pstrTable As String) As Integer
        Return CInt(ReturnKeyValue("select min(ID) from " & pstrTable))
    End Function

    ''' <summary>Runs pobjOpen, which shows a T modally, and pobjAction on that T once it is shown.</summary>
    Private Shared Sub WithDialog(Of T As Form)(ByVal pobjOpen As Action, ByVal pobjAction As Action(Of T))
        ' An exception thrown inside the Tick handler would be raised from the dialog's message
        ' loop rather than in this method. It is therefore kept here and raised again once
        ' pobjOpen has returned.
        Dim excAction As Exception = Nothing
        ' A Windows Forms timer ticks on the UI thread through the message loop. The modal loop
        ' that ShowDialog runs keeps pumping messages, so the Tick handler still runs while
        ' pobjOpen is blocked waiting for the dialog to close.
        Using tmrWait As New Windows.Forms.Timer With {.Interval = 200}
            AddHandler tmrWait.Tick, Sub()
                                         ' Polls every 200 ms for the first visible open form of
                                         ' type T, and returns quietly until one appears.
                                         Dim frmFound As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                                         If frmFound Is Nothing Then Exit Sub
                                         ' Stopped before the action runs, so the action runs at
                                         ' most once, even if it pumps messages or takes longer
                                         ' than one interval.
                                         tmrWait.Stop()
                                         Try
                                             pobjAction(frmFound)
                                         Catch ex As Exception
                                             excAction = ex
                                         End Try
                                         ' Setting DialogResult on a modally shown form closes it.
                                         ' If the action threw, or clicked nothing that closes the
                                         ' dialog, the dialog is closed with Cancel here, so
                                         ' pobjOpen returns and the test does not hang.
                                         If frmFound.DialogResult = DialogResult.None Then frmFound.DialogResult = DialogResult.Cancel
                                     End Sub
            ' Started before pobjOpen, because pobjOpen does not return until the dialog has
            ' closed. If pobjOpen never shows a T, the action never runs and no error comes from
            ' here; the test's later asserts must catch that.
            tmrWait.Start()
            pobjOpen()
        End Using
        ' The wrapper names the dialog type, and the action's exception is kept as the inner
        ' exception, so a failure report shows which window it happened in.
        If excAction IsNot Nothing Then Throw New Exception("in " & GetType(T).Name, excAction)
    End Sub

    <Fact>
    Public Sub MeetingItemsAndTeamKeepTheirOrderThroughSaveAndLoad()
        Dim intAnn As Integer = AddContact("Ann", "Smith", ""), intBob As Integer = AddContact("Bob", "Jones", "")
        ' A week ahead of today, so the meeting has a date.
        Dim objMeeting As New clsMeeting With {.Description = "Morning", .MeetingTypeID = FirstID("MeetingTypes"), .MeetingDate = Today.AddDays(7), .Theme = "Grace"}
        objMeeting.AddItem("Welcome", 0, GetUnspecifiedItemTypeID(), "", "", "", 0, 0)
        objMeeting.AddItem("Notices", 0, GetUnspecifiedItemTypeID(), "", "", "", 0, 0)
        ' Bob before Ann: the reverse of their IDs, so only Sequence can give this order back
        objMeeting.AddTeamMember("Jones, Bob", intBob, "Leader", LookForRoleType("Leader"))
        objMeeting.AddTeamMember("Smith, Ann", intAnn, "Piano", LookForRoleType("Piano"))
        ' Saved, then read into a separate object, so every value checked below comes back from
        ' the database rather than from the object that was built.
        Assert.True(objMeeting.SaveRecord())
        Dim objLoaded As New clsMeeting
        Assert.True(objLoaded.LoadRecord(objMeeting.MeetingID))
        Assert.Equal({"Morning", "Grace"}, {objLoaded.Description, objLoaded.Theme})
        Assert.Equal({"Welcome", "Notices"}, objLoaded.MeetingItems.Select(Function(i) i.Description))
        Assert.Equal({intBob, intAnn}, objLoaded.MeetingTeam.Select(Function(m) m.ContactID))
        ' Sequence is numbered from 1 in the order the members were added: Bob gets 1 and Ann gets
        ' 2.
        Assert.Equal({1, 2}, objLoaded.MeetingTeam.Select(Function(m) m.Sequence))
        ' Index 1 is the second member, Ann, whose role was given as Piano.
        Assert.Equal("Piano", objLoaded.MeetingTeam(1).Role)
    End Sub

    <Fact>
    Public Sub MeetingSearchWithOrCriteriaLeavesOutUndatedMeetings()
        For Each strDescription In {"Harvest Praise", "Harvest Supper"}
            ' Both dated meetings are saved with the first meeting type and today's date.
            Assert.True(New clsMeeting With {.Description = strDescription, .MeetingTypeID = FirstID("MeetingTypes"), .MeetingDate = Today}.SaveRecord())
        Next
        ' no date: the meeting lists never show it
        Assert.True(New clsMeeting With {.Description = "Undated Supper", .MeetingTypeID = FirstID("MeetingTypes")}.SaveRecord())
        ' With OR, a meeting is listed if it matches any one clause. "Harvest Praise" matches only
        ' the first clause and "Harvest Supper" only the second, yet the assertion expects both.
        Dim objList As New clsMeetingList With {.[Operator] = "OR"}
        objList.AddSearchClause("Meetings.Description", "LIKE", "Praise", True)
        objList.AddSearchClause("Meetings.Description", "LIKE", "Supper", True)
        objList.GetList()
        ' The results are sorted before comparing, because the list's own order is not what is
        ' being tested. "Undated Supper" also contains "Supper", so its absence comes from the
        ' missing date, not from the search text.
        Assert.Equal({"Harvest Praise", "Harvest Supper"}, objList.Records.Cast(Of clsMeetingList.MeetingRecord).Select(Function(r) r.Description).OrderBy(Function(d) d))
    End Sub

    <Fact>
    Public Sub MeetingPanelButtonsAreEnabledWhileItsListsHoldRows()
        ' These tests select index 1 before working with the meeting pane, 2 before the contact
        ' pane and 3 before the resource pane. DoEvents lets the switch finish before controls are
        ' used.
        MainForm.StackView1.SelectItem(1)
        Application.DoEvents()
        ' Each tuple pairs a list box with its four buttons. The items are changed directly
        ' through Items.Add, RemoveAt, Insert and Clear, not through the form's buttons, so the
        ' enabled state must follow any change to the item count.
        For Each objPanel In {(MainForm.lstMeetingItems, {MainForm.cmdDeleteItem, MainForm.cmdClearItems, MainForm.cmdMoveItemUp, MainForm.cmdMoveItemDown}),
                              (MainForm.lstMeetingTeam, {MainForm.cmdDeleteTeamMember, MainForm.cmdClearTeamList, MainForm.cmdMoveTeamMemberUp, MainForm.cmdMoveTeamMemberDown})}
            objPanel.Item1.Items.Add(New clsListItemEnhanced With {.DisplayText = "Welcome", .Value = "0"})
            Assert.True(objPanel.Item2.All(Function(b) b.Enabled))
            objPanel.Item1.Items.RemoveAt(0)
            Assert.False(objPanel.Item2.Any(Function(b) b.Enabled))
            objPanel.Item1.Items.Insert(0, New clsListItemEnhanced With {.DisplayText = "Notices", .Value = "0"})
            Assert.True(objPanel.Item2.All(Function(b) b.Enabled))
            objPanel.Item1.Items.Clear()
            Assert.False(objPanel.Item2.Any(Function(b) b.Enabled))
        Next
    End Sub

    <Fact>
    Public Sub MeetingWithALongTitleIsSavedAndCancelOnItsDuplicateLeavesTheCopyUnsaved()
        MainForm.StackView1.SelectItem(1)
        Application.DoEvents()
        Dim frmPane As frmMeeting = MainForm.MeetingForm
        ' A global that is still set for the rest of this test when the pane saves.
        gcMeetingList.ListDisplayExtra = "Description"
        ' The phrase is 31 characters long; five copies joined by four spaces give a 159-character
        ' title.
        Dim strTitle As String = String.Join(" ", Enumerable.Repeat("Morning worship with the choirs", 5))
        ' Fills a new meeting with the same type, date and title each time it runs, so the second
        ' save meets a meeting identical to the first.
        Dim objNew As Action = Sub()
                                   frmPane.cmdMeetingNew.PerformClick()
                                   frmPane.cboMeetingType.SelectedIndex = 0
                                   frmPane.dtpMeetingDate.Value = New Date(2030, 1, 6)
                                   frmPane.txtMeeting.Text = strTitle
                               End Sub
        objNew()
        frmPane.cmdMeetingSave.PerformClick()
        ' the title label shortens the title with an ellipsis
        Assert.EndsWith(ChrW(8230), MainForm.lblMeetingTitle1.Text)
        ' The same data entered a second time; saving it must raise frmDataConflict, where Cancel
        ' is clicked.
        objNew()
        WithDialog(Of frmDataConflict)(Sub() frmPane.cmdMeetingSave.PerformClick(), Sub(f) f.cmdCancel.PerformClick())
        ' Still one row, so Cancel stored nothing. The pane keeps the typed title and its unsaved
        ' flag, which Dispose clears so the program can close.
        Assert.Equal("1", ReturnKeyValue("select count(*) from Meetings"))
        Assert.Equal(strTitle, frmPane.txtMeeting.Text)
        Assert.True(frmPane.MeetingControls.SaveRequired)
    End Sub

    <Fact>
    Public Sub BibleReferenceWindowAddsJohnAfterFirstJohnAndClearsAChosenChapter()
        MainForm.StackView1.SelectItem(1)
        Application.DoEvents()
        Dim frmPane As frmMeeting = MainForm.MeetingForm
        frmPane.cmdMeetingNew.PerformClick()
        ' Preset text, so the reference chosen in the window must be added after "1 John 3:16"
        ' with "; " between them.
        frmPane.txtBibleReference.Text = "1 John 3:16"
        ' CallPrivate calls the form's private double-click handler directly, with Nothing as the
        ' sender.
        WithDialog(Of frmSelectBibleReference)(Sub() CallPrivate(frmPane, "txtBibleReference_DoubleClick", Nothing, EventArgs.Empty),
                                               Sub(f)
                                                   ' FindStringExact picks the book named exactly
                                                   ' "John" and not "1 John", whose name also contains
                                                   ' it.
                                                   f.lstBooks.SelectedIndex = f.lstBooks.FindStringExact("John")
                                                   ' The first chapter and the first verse, which the
                                                   ' final text shows as "John 1:1".
                                                   f.lstChapters.SelectedIndex = 0
                                                   f.lstVerses.SetSelected(0, True)
                                                   f.cmdAdd.PerformClick()
                                                   ' a chosen chapter, then Clear; Add then holds nothing to add
                                                   f.lstBooks.SelectedIndex = f.lstBooks.FindStringExact("John")
                                                   f.lstChapters.SelectedIndex = 2
                                                   f.cmdClear.PerformClick()
                                                   f.cmdAdd.PerformClick()
                                                   ' OK writes the chosen references back to the pane.
                                                   ' The expected text holds one John entry only, so
                                                   ' the Add after Clear added nothing.
                                                   f.cmdOK.PerformClick()
                                               End Sub)
        Assert.Equal("1 John 3:16; John 1:1", frmPane.txtBibleReference.Text)
    End Sub

    <Fact>
    Public Sub NewMeetingTakesTheCustomMessageOfItsTypesTemplateWithItsLink()
        Dim objMessage As New clsCustomMessage With {.Name = "Welcome", .Title = "Welcome title"}
        Assert.True(objMessage.SaveRecord())
        Dim intType As Integer = FirstID("MeetingTypes")
        ' a template is the type's meeting dated 0001-01-01; custom messages keep their ID in SongID
        Dim objTemplate As New clsMeeting With {.Description = "Meeting Template", .MeetingTypeID = intType}
        ' The ID of the "Custom Message" row is looked up by description; the message's ID is
        ' passed as the second argument, which comes back as SongID.
        objTemplate.AddItem("Custom Message: Welcome", objMessage.MessageID, CInt(ReturnKeyValue("select ID from ItemTypes where Description = 'Custom Message'")), "", "", "", 0, 0)
        Assert.True(objTemplate.SaveRecord())
        MainForm.StackView1.SelectItem(1)
        Application.DoEvents()
        Dim frmPane As frmMeeting = MainForm.MeetingForm
        frmPane.cmdMeetingNew.PerformClick()
        ' Selects the entry whose IntegerValue is the type the template was saved with. FindIndex
        ' returns -1 if no entry matches, which would leave the combo box with no selection.
        frmPane.cboMeetingType.SelectedIndex = frmPane.cboMeetingType.Items.Cast(Of clsListItem).ToList.FindIndex(Function(i) i.IntegerValue = intType)
        frmPane.dtpMeetingDate.Value = New Date(2030, 2, 3)
        ' Saving the new meeting of that type copies the template's items, so the loaded meeting
        ' should hold exactly the one item that links to the message.
        frmPane.cmdMeetingSave.PerformClick()
        Dim objLoaded As New clsMeeting
        Assert.True(objLoaded.LoadRecord(frmPane.MeetingID))
        Assert.Equal({objMessage.MessageID}, objLoaded.MeetingItems.Select(Function(i) i.SongID))
    End Sub

    <Fact>
    Public Sub RosterEmailSendsEachContactTheirOwnDatesWithThePdfRoster()
        mobjMail = New MailCatcher
        Dim intAnn As Integer = AddContact("Ann", "Smith", "ann@church.example"), intBob As Integer = AddContact("Bob", "Jones", "bob@church.example")
        ' Different dates, 7 and 14 days ahead, so each body can be checked for its own date
        ' alone.
        Dim dteAnn As Date = Today.AddDays(7), dteBob As Date = Today.AddDays(14)
        Dim objRoster As New clsRoster With {.RosterName = "Music team"}
        objRoster.AddItem(dteAnn, FirstID("MeetingTypes"), intAnn, LookForRoleType("Piano"))
        objRoster.AddItem(dteBob, FirstID("MeetingTypes"), intBob, LookForRoleType("Leader"))
        Assert.True(objRoster.SaveRecords())
        ' RosterID is set before Show, so the form opens on this roster and its two contacts.
        Using frmSend As New frmRosterEmail With {.RosterID = objRoster.RosterID}
            frmSend.Show()
            ' With this box checked, the roster is attached as a PDF.
            frmSend.chkAttach.Checked = True
            Application.DoEvents()
            ' If fewer than two contacts are checked, the failure message lists the contacts and
            ' the date range to show why.
            Assert.True(frmSend.lstContacts.CheckedItems.Count = 2, String.Join("|", frmSend.lstContacts.Items.Cast(Of Object)) & "|" & frmSend.dtpStartDate.Value & "|" & frmSend.dtpEndDate.Value)
            ' Returns the number of e-mails sent, which must be two, with no send errors recorded.
            Assert.Equal(2, frmSend.SendRosterEmails())
            Assert.Equal("", frmSend.SendErrors)
        End Using
        ' Asks the catcher for two messages; if fewer arrive, the failure shows the catcher's
        ' output.
        Dim astrMessages() As String = mobjMail.ReceivedMessages(2)
        Assert.True(astrMessages.Length = 2, String.Join(vbLf, mobjMail.Output))
        For Each objCase In {New With {.Mail = "ann@church.example", .Mine = dteAnn, .Role = "Piano", .Other = "Leader"},
                             New With {.Mail = "bob@church.example", .Mine = dteBob, .Role = "Leader", .Other = "Piano"}}
            ' Single fails unless exactly one message has a "To: " header and this contact's
            ' address.
            Dim strMessage As String = astrMessages.Single(Function(m) m.Contains("To: ") AndAlso m.Contains(objCase.Mail))
            Dim strBody As String = MailCatcher.MimePart(strMessage, "text/plain")
            ' The body must hold the contact's own date in gsDateFormat, a space, and the
            ' description of the first meeting type.
            Assert.Contains(objCase.Mine.ToString(gsDateFormat) & " " & ReturnKeyValue("select Description from MeetingTypes where ID = @ID", "@ID", FirstID("MeetingTypes")), strBody)
            Assert.Contains(objCase.Role, strBody)
            ' Ann's body must not mention Leader and Bob's must not mention Piano, so each contact
            ' is sent only their own rows.
            Assert.DoesNotContain(objCase.Other, strBody)
            ' The attachment is named after the roster, and its content must begin with the PDF
            ' header.
            Assert.StartsWith("%PDF", MailCatcher.MimePart(strMessage, "Music team.pdf"))
        Next
        ' Each sent e-mail is logged in the Emails table, so two rows must have the status 'Sent'.
        Assert.Equal("2", ReturnKeyValue("select count(*) from Emails where Status = 'Sent'"))
    End Sub

    <Fact>
    Public Sub ResourceHolderChosenInSelectContactIsSavedAndFoundByTypeAndContactSearch()
        Dim intAnn As Integer = AddContact("Ann", "Smith", ""), intBob As Integer = AddContact("Bob", "Jones", "")
        Dim intType As Integer = FirstID("ResourceTypes")
        ' A second resource of the same type, also held by Ann, so a search on the type alone
        ' would list both resources. gdteNull marks maintenance dates that are not set.
        Dim objOther As New clsResource With {.Description = "Hymn books", .ResourceTypeID = intType, .Purchased = Today, .LastMaintenance = gdteNull, .NextMaintenance = gdteNull}
        objOther.AddContact(intAnn)
        Assert.True(objOther.SaveRecord())
        Dim objResource As New clsResource With {.Description = "Projector", .ResourceTypeID = intType, .Purchased = Today, .LastMaintenance = gdteNull, .NextMaintenance = gdteNull}
        objResource.AddContact(intAnn)
        Assert.True(objResource.SaveRecord())
        ' held by: Ann -> Bob through frmSelectContact, then saved from the resource pane
        MainForm.StackView1.SelectItem(3)
        ' Refreshing the list with the projector's ID shows that record in the pane, and the
        ' held-by link edits that record.
        MainForm.ctlResourceControl.List.RefreshList(objResource.ResourceID.ToString, False)
        Dim astrTicked() As String = Nothing
        WithDialog(Of frmSelectContact)(Sub() CallPrivate(MainForm.ResourceForm, "lnkEditHeldBy_LinkClicked", Nothing, Nothing),
                                        Sub(f)
                                           ' SelectedContacts holds the IDs of the contacts ticked
                                           ' when the window opens, one per line; empty entries
                                           ' are dropped.
                                           astrTicked = f.SelectedContacts.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
                                           For intItem As Integer = 0 To f.lstContacts.Items.Count - 1
                                               ' Ticks Bob and unticks everyone else, Ann included,
                                               ' so the holder is replaced rather than added to.
                                               f.lstContacts.SetItemChecked(intItem, CType(f.lstContacts.Items(intItem), clsListItem).IntegerValue = intBob)
                                           Next
                                           f.cmdOK.PerformClick()
                                       End Sub)
        Assert.Equal({intAnn.ToString}, astrTicked)
        ' Calls the pane's private save handler directly, without going through its button.
        CallPrivate(MainForm.ResourceForm, "cmdResourceSave_Click", Nothing, EventArgs.Empty)
        Dim objLoaded As New clsResource
        Assert.True(objLoaded.LoadRecord(objResource.ResourceID))
        ' Only Bob is left, so the choice in the window replaced Ann.
        Assert.Equal({intBob}, objLoaded.Contacts.Select(Function(c) c.ContactID))
        ' advanced search with a type and a contact chosen
        WithDialog(Of frmResourceSearch)(Sub() CallPrivate(MainForm.ctlResourceControl, "cmdSearchAdv_Click", Nothing, EventArgs.Empty),
                                         Sub(f)
                                            f.cboType.SelectedIndex = f.cboType.Items.Cast(Of clsListItem).ToList.FindIndex(Function(i) i.IntegerValue = intType)
                                            f.cboContacts.SelectedIndex = f.cboContacts.Items.Cast(Of clsListItem).ToList.FindIndex(Function(i) i.IntegerValue = intBob)
                                            f.cmdOK_Click(Nothing, EventArgs.Empty)
                                        End Sub)
        ' The type matches both resources, but only the projector is held by Bob.
        Assert.Equal({objResource.ResourceID}, MainForm.ctlResourceControl.List.Items.Cast(Of clsListItem).Select(Function(i) i.IntegerValue))
    End Sub

    <Fact>
    Public Sub ContactSearchClearedThenConfirmedListsInactiveContactsToo()
        Dim intAnn As Integer = AddContact("Ann", "Smith", "")
        ' An inactive contact, which the search must still find once the criteria are cleared.
        Dim objBob As New clsContact With {.FirstName = "Bob", .Surname = "Jones", .Active = False}
        Assert.True(objBob.SaveRecord())
        MainForm.StackView1.SelectItem(2)
        WithDialog(Of frmContactSearch)(Sub() CallPrivate(MainForm.ctlContactControl, "cmdSearchAdv_Click", Nothing, EventArgs.Empty),
                                        Sub(f)
                                            f.cmdClear.PerformClick()
                                            f.cmdOK_Click(Nothing, EventArgs.Empty)
                                        End Sub)
        ' Sorted first, because only which contacts appear is tested, not their order.
        Assert.Equal({intAnn, objBob.ContactID}, MainForm.ctlContactControl.List.Items.Cast(Of clsListItem).Select(Function(i) i.IntegerValue).OrderBy(Function(i) i))
    End Sub

    <Fact>
    Public Sub SmtpSettingsWithALetterInThePortSaveNothing()
        ' Known values to compare against after the failed OK.
        With INIFile.SMTP : .Server = "mail.church.example" : .Port = 587 : End With
        Dim lstMessages As New List(Of String)
        Using frmSettings As New frmSMTPSettings
            frmSettings.Show()
            Application.DoEvents()
            frmSettings.txtServer.Text = "smtp.church.example"
            ' "58a" is not a whole number.
            frmSettings.txtPort.Text = "58a"
            ' Clicks OK while Dialogs.Answering handles the message boxes; the texts of the boxes
            ' it meets are collected in lstMessages.
            Dialogs.Answering(Sub() frmSettings.cmdOK.PerformClick(), "", Nothing, lstMessages)
        End Using
        ' The server is unchanged too, although "smtp.church.example" was valid, so a bad port
        ' stops the whole save.
        Assert.Equal("mail.church.example:587", INIFile.SMTP.Server & ":" & INIFile.SMTP.Port)
        Assert.Single(lstMessages)
    End Sub

    <Fact>
    Public Sub ResourceSearchReopensWithTheChosenTypeAndContactAndKeepsThem()
        Dim intAnn As Integer = AddContact("Ann", "Smith", "")
        Dim intType As Integer = FirstID("ResourceTypes")
        Dim objOther As New clsResource With {.Description = "Hymn books", .ResourceTypeID = intType, .Purchased = Today, .LastMaintenance = gdteNull, .NextMaintenance = gdteNull}
        Assert.True(objOther.SaveRecord())
        Dim objResource As New clsResource With {.Description = "Projector", .ResourceTypeID = intType, .Purchased = Today, .LastMaintenance = gdteNull, .NextMaintenance = gdteNull}
        objResource.AddContact(intAnn)
        Assert.True(objResource.SaveRecord())
        MainForm.StackView1.SelectItem(3)
        WithDialog(Of frmResourceSearch)(Sub() CallPrivate(MainForm.ctlResourceControl, "cmdSearchAdv_Click", Nothing, EventArgs.Empty),
                                         Sub(f)
                                            f.cboType.SelectedIndex = f.cboType.Items.Cast(Of clsListItem).ToList.FindIndex(Function(i) i.IntegerValue = intType)
                                            f.cboContacts.SelectedIndex = f.cboContacts.Items.Cast(Of clsListItem).ToList.FindIndex(Function(i) i.IntegerValue = intAnn)
                                            f.cmdOK_Click(Nothing, EventArgs.Empty)
                                        End Sub)
        ' reopened, the search shows the chosen type and contact, and OK keeps both
        Dim aintShown() As Integer = Nothing
        WithDialog(Of frmResourceSearch)(Sub() CallPrivate(MainForm.ctlResourceControl, "cmdSearchAdv_Click", Nothing, EventArgs.Empty),
                                         Sub(f)
                                            ' If either combo box had no selection, SelectedItem
                                            ' would be Nothing and this line would throw;
                                            ' WithDialog would then raise it again, naming
                                            ' frmResourceSearch.
                                            aintShown = {CType(f.cboType.SelectedItem, clsListItem).IntegerValue, CType(f.cboContacts.SelectedItem, clsListItem).IntegerValue}
                                            f.cmdOK_Click(Nothing, EventArgs.Empty)
                                        End Sub)
        Assert.Equal({intType, intAnn}, aintShown)
        ' After OK in the reopened window, the list still shows only the projector; the hymn books
        ' are of the same type but have no holder.
        Assert.Equal({objResource.ResourceID}, MainForm.ctlResourceControl.List.Items.Cast(Of clsListItem).Select(Function(i) i.IntegerValue))
    End Sub

    <Fact>
    Public Sub ResourcePaneKeepsTheNextMaintenanceDateOfARecordShownAfterOneWithout()
        Dim intType As Integer = FirstID("ResourceTypes")
        Dim objNone As New clsResource With {.Description = "Hymn books", .ResourceTypeID = intType, .Purchased = Today, .LastMaintenance = gdteNull, .NextMaintenance = gdteNull}
        Assert.True(objNone.SaveRecord())
        Dim objDated As New clsResource With {.Description = "Projector", .ResourceTypeID = intType, .Purchased = Today, .LastMaintenance = gdteNull, .NextMaintenance = New Date(2031, 3, 4)}
        Assert.True(objDated.SaveRecord())
        MainForm.StackView1.SelectItem(3)
        ' The undated record is shown first and then the dated one, so anything left over from the
        ' first record would affect the save.
        MainForm.ctlResourceControl.List.RefreshList(objNone.ResourceID.ToString, False)
        MainForm.ctlResourceControl.List.RefreshList(objDated.ResourceID.ToString, False)
        ' Saves the record now shown, the projector.
        CallPrivate(MainForm.ResourceForm, "cmdResourceSave_Click", Nothing, EventArgs.Empty)
        Dim objLoaded As New clsResource
        Assert.True(objLoaded.LoadRecord(objDated.ResourceID))
        ' Only the date part is compared, so any time of day stored with it does not matter.
        Assert.Equal(New Date(2031, 3, 4), objLoaded.NextMaintenance.Date)
    End Sub

    <Fact>
    Public Sub MeetingEmailAddsTypedRecipientWithEnterAndItsXmlExportImportsBack()
        mobjMail = New MailCatcher
        Dim intAnn As Integer = AddContact("Ann", "Smith", "ann@church.example")
        Dim objMeeting As New clsMeeting With {.Description = "Evening", .MeetingTypeID = FirstID("MeetingTypes"), .MeetingDate = Today.AddDays(3)}
        objMeeting.AddItem("Opening prayer", 0, GetUnspecifiedItemTypeID(), "", "", "", 0, 0)
        objMeeting.AddTeamMember("Smith, Ann", intAnn, "Piano", LookForRoleType("Piano"))
        Assert.True(objMeeting.SaveRecord())
        Dim strXml As String
        Using frmMail As New frmEmail With {.MeetingID = objMeeting.MeetingID}
            frmMail.Show()
            Application.DoEvents()
            ' Opens the new-address entry through the form's private click handler, with the label
            ' as the sender.
            CallPrivate(frmMail, "lblNewAddress_Click", frmMail.lblNewAddress, EventArgs.Empty)
            ' Cc must be chosen before Enter, so the typed recipient is added as Cc.
            frmMail.optCc.Checked = True
            frmMail.cboName.Text = "Treasurer"
            frmMail.txtEmail.Text = "treasurer@church.example"
            ' Enter in the e-mail box adds the typed recipient. The expected list shows Ann, who
            ' comes from the meeting's team, as To, followed by the typed Cc, each line split by
            ' tabs.
            CallPrivate(frmMail, "txtEmail_KeyDown", frmMail.txtEmail, New KeyEventArgs(Keys.Enter))
            Assert.Equal({"To:" & vbTab & "Smith, Ann" & vbTab & "ann@church.example", "Cc:" & vbTab & "Treasurer" & vbTab & "treasurer@church.example"},
                         frmMail.lstRecipients.Items.Cast(Of Object).Select(Function(i) i.ToString))
            ' The attachment entry at index 4 adds the meeting's XML export, whose list value is
            ' "xml:meeting:" followed by the meeting ID.
            frmMail.cboAddAttachments.SelectedIndex = 4
            CallPrivate(frmMail, "cmdAddAttachment_Click", Nothing, EventArgs.Empty)
            Assert.Equal("xml:meeting:" & objMeeting.MeetingID, CType(frmMail.lstAttachments.Items(0), clsListItem).Value)
            ' With ZIP off, the export is sent as its own named XML part, which MimePart can find
            ' below.
            frmMail.chkZIP.Checked = False
            ' Send as the user does: Yes to every question, OK to the "sent" box of the send thread
            Using tmrAnswer As New Windows.Forms.Timer With {.Interval = 200}
                AddHandler tmrAnswer.Tick, Sub()
                                               ' Every 200 ms while the block runs, any open form
                                               ' whose type name contains "MessageBox" is given the
                                               ' result Yes, which closes it.
                                               For Each frmBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.FullName.Contains("MessageBox")).ToList
                                                   frmBox.DialogResult = DialogResult.Yes
                                               Next
                                           End Sub
                tmrAnswer.Start()
                frmMail.cmdOK.PerformClick()
                ' Asks the catcher for one message, which must include the Cc address.
                Dim astrMessages() As String = mobjMail.ReceivedMessages(1)
                Assert.Single(astrMessages)
                Assert.Contains("treasurer@church.example", astrMessages(0))
                strXml = MailCatcher.MimePart(astrMessages(0), "meeting_export_" & objMeeting.MeetingID & ".xml")
                ' Waits up to 20 seconds for the form to close with OK. DoEvents keeps the timer
                ' ticking so it can answer the send thread's "sent" box.
                Dim dteEnd As Date = Now.AddSeconds(20)
                Do Until frmMail.DialogResult = DialogResult.OK OrElse Now > dteEnd
                    Application.DoEvents()
                    Threading.Thread.Sleep(100)
                Loop
                Assert.Equal(DialogResult.OK, frmMail.DialogResult)
            End Using
        End Using
        ' well-formed, rooted in <meetings>, and read back by the meeting importer
        Dim xmlDoc As New Xml.XmlDocument
        ' LoadXml throws if the attachment is not well-formed XML.
        xmlDoc.LoadXml(strXml)
        Assert.Equal("meetings", xmlDoc.DocumentElement.Name)
        ' Deletes the original meeting, so the only "Evening" meeting found afterwards is the one
        ' the importer creates.
        Assert.True(objMeeting.DeleteRecord(objMeeting.MeetingID, True))
        ' A random file name in the temp folder; the "N" format writes the GUID as 32 hex digits
        ' without hyphens.
        Dim strFile As String = Path.Combine(Path.GetTempPath, "lanbeza-meeting-" & Guid.NewGuid.ToString("N") & ".xml")
        File.WriteAllText(strFile, strXml)
        ' Messages are suppressed only while the import runs; Finally turns them back on and
        ' deletes the file even if an assertion fails.
        gblnSuppressMessages = True
        Try
            Dim objImport As New clsImportMeetingLANBEZA
            ' Points the importer at the written file by setting its private field.
            SetPrivate(objImport, "mstrFile", strFile)
            Using lstEntries As New CheckedListBox
                objImport.ListEntries(lstEntries)
                ' The export holds one meeting, so one entry must be listed and checked for
                ' import.
                Assert.Equal(1, lstEntries.CheckedItems.Count)
                objImport.ImportData(lstEntries)
            End Using
            Assert.False(objImport.Abort)
        Finally
            gblnSuppressMessages = False
            File.Delete(strFile)
        End Try
        Dim objImported As New clsMeeting
        ' The imported meeting is found by its description and must carry the item and team member
        ' it was exported with.
        Assert.True(objImported.LoadRecord(CInt(ReturnKeyValue("select ID from Meetings where Description = 'Evening'"))))
        Assert.Equal({"Opening prayer"}, objImported.MeetingItems.Select(Function(i) i.Description))
        Assert.Equal({intAnn}, objImported.MeetingTeam.Select(Function(m) m.ContactID))
    End Sub

    <Fact>
    Public Sub MeetingEmailKeepsAccentedWordsAndSendsEachSameNamedFileWithItsOwnContent()
        mobjMail = New MailCatcher
        Dim intAnn As Integer = AddContact("Ann", "Smith", "ann@church.example")
        Dim objMeeting As New clsMeeting With {.Description = "Morning", .MeetingTypeID = FirstID("MeetingTypes"), .MeetingDate = Today.AddDays(2)}
        objMeeting.AddTeamMember("Smith, Ann", intAnn, "Piano", LookForRoleType("Piano"))
        Assert.True(objMeeting.SaveRecord())
        ' Two folders, each holding a notes.txt with different text, so the two files share a name
        ' but not their content.
        Dim strFolder As String = Path.Combine(Path.GetTempPath, "lanbeza-mailfiles-" & Guid.NewGuid.ToString("N"))
        For Each strSub In {"first", "second"}
            Directory.CreateDirectory(Path.Combine(strFolder, strSub))
            File.WriteAllText(Path.Combine(strFolder, strSub, "notes.txt"), strSub & " copy of the notes")
            ' AddFile must return True for each file, so the meeting holds two files.
            Assert.True(objMeeting.AddFile(Path.Combine(strFolder, strSub, "notes.txt")))
        Next
        Using frmMail As New frmEmail With {.MeetingID = objMeeting.MeetingID}
            frmMail.Show()
            Application.DoEvents()
            frmMail.txtSubject.Text = "Notes"
            ' Accented words that the plain-text part must return unchanged.
            frmMail.txtBody.Text = "Grâce à vous, café après"
            ' The attachment entry at index 1 adds the meeting's files; both notes.txt files must
            ' be listed.
            frmMail.cboAddAttachments.SelectedIndex = 1
            CallPrivate(frmMail, "cmdAddAttachment_Click", Nothing, EventArgs.Empty)
            Assert.Equal(2, frmMail.lstAttachments.Items.Count)
            frmMail.chkZIP.Checked = False
            Using tmrAnswer As New Windows.Forms.Timer With {.Interval = 200}
                AddHandler tmrAnswer.Tick, Sub()
                                               For Each frmBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.FullName.Contains("MessageBox")).ToList
                                                   frmBox.DialogResult = DialogResult.Yes
                                               Next
                                           End Sub
                tmrAnswer.Start()
                frmMail.cmdOK.PerformClick()
                Dim strMessage As String = mobjMail.ReceivedMessages(1).Single()
                ' Trim drops whitespace around the body before it is compared.
                Assert.Equal("Grâce à vous, café après", MailCatcher.MimePart(strMessage, "text/plain").Trim)
                For Each strSub In {"first", "second"}
                    ' "first copy of the notes" is 23 bytes and "second copy of the notes" 24;
                    ' each encodes to 32 Base64 characters, short enough to appear whole. Finding
                    ' both shows each file was sent with its own content.
                    Assert.Contains(Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(strSub & " copy of the notes")), strMessage)
                Next
                ' Lets the send thread finish and the form close before it is disposed; unlike the
                ' export test, the result is not asserted here.
                Dim dteEnd As Date = Now.AddSeconds(20)
                Do Until frmMail.DialogResult = DialogResult.OK OrElse Now > dteEnd
                    Application.DoEvents()
                    Threading.Thread.Sleep(100)
                Loop
            End Using
        End Using
        Directory.Delete(strFolder, True)
    End Sub

    <Fact>
    Public Sub ClearAllFormDataDropsTheMainWindowsMeetingCopy()
        Dim frmMeetingPane As frmMeeting = MainForm.MeetingForm
        ' A meeting copy is put in the pane's private field, so there is something for
        ' ClearAllFormData to drop.
        SetPrivate(frmMeetingPane, "mcMeetingCopy", New clsMeeting)
        CallPrivate(MainForm, "ClearAllFormData")
        ' The field must be Nothing after the main window's private ClearAllFormData runs.
        Assert.Null(GetPrivate(frmMeetingPane, "mcMeetingCopy"))
    End Sub

    <Fact>
    Public Sub CustomMessageSavedFromItsWindowLoadsBack()
        Using frmMessages As New frmCustomMessages
            frmMessages.Show()
            ' Starts a new message through the private handler before the fields are filled.
            CallPrivate(frmMessages, "cmdNew_Click", Nothing, EventArgs.Empty)
            frmMessages.txtName.Text = "Welcome"
            frmMessages.txtTitle.Text = "Welcome to church"
            frmMessages.txtSubTitle.Text = "Glad you are here"
            frmMessages.txtMessage.Text = "Please turn off your phones."
            CallPrivate(frmMessages, "cmdSave_Click", Nothing, EventArgs.Empty)
            Dim objMessage As New clsCustomMessage
            ' mintMsgID holds the ID of the saved message; loading it into a new object shows that
            ' all four fields reached the database.
            Assert.True(objMessage.LoadRecord(CInt(GetPrivate(frmMessages, "mintMsgID"))))
            Assert.Equal({"Welcome", "Welcome to church", "Glad you are here", "Please turn off your phones."},
                         {objMessage.Name, objMessage.Title, objMessage.SubTitle, objMessage.Content})
        End Using
    End Sub
End Class
