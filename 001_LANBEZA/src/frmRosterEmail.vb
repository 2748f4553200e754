Imports System.IO
Imports System.Net.Mail
Imports System.Text.RegularExpressions
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables

''' <summary>
''' E-mails each contact their own roster for a period. Opened from the rosters window (RosterName,
''' RosterID: every contact on that roster, directly or through a group) or from the contact pane
''' (ContactID, ContactName: that contact, with their items from every roster). The message text
''' comes from INIFile.RosterEmailText ("~" = line break), where &lt;firstname&gt;, &lt;enddate&gt; and
''' &lt;roster&gt; are replaced for each contact; subject and the "attach the full roster" choice come
''' from INIFile.RosterEmailSubject/RosterEmailAttach and are stored back there on close.
''' Messages go out one per contact through the SMTP settings, as frmEmail sends, and each is
''' recorded in the e-mail history.
''' </summary>
Public Class frmRosterEmail

#Region " Private class-level variables "
    Private mintContactID As Integer = 0
    Private mstrContactName As String = ""
    Private mintRosterID As Integer = 0
    Private mstrRosterName As String = ""
    Private mcRoster As clsRoster
    Private mblnLoading As Boolean = False
    Private mstrErrors As String = ""
#End Region

    ''' <summary>
    ''' Contact whose roster is sent (contact pane). 0 when opened from the rosters window.
    ''' </summary>
    Public Property ContactID() As Integer
        Get
            Return mintContactID
        End Get
        Set(ByVal value As Integer)
            mintContactID = value
        End Set
    End Property

    ''' <summary>
    ''' Name shown for the contact in the heading.
    ''' </summary>
    Public Property ContactName() As String
        Get
            Return mstrContactName
        End Get
        Set(ByVal value As String)
            mstrContactName = value
        End Set
    End Property

    ''' <summary>
    ''' Roster whose contacts are sent their part (rosters window). 0 when opened from a contact.
    ''' </summary>
    Public Property RosterID() As Integer
        Get
            Return mintRosterID
        End Get
        Set(ByVal value As Integer)
            mintRosterID = value
        End Set
    End Property

    Public Property RosterName() As String
        Get
            Return mstrRosterName
        End Get
        Set(ByVal value As String)
            mstrRosterName = value
        End Set
    End Property

    ''' <summary>
    ''' The errors of the last SendRosterEmails, one line per contact that failed ("" when none).
    ''' </summary>
    Public ReadOnly Property SendErrors() As String
        Get
            Return mstrErrors
        End Get
    End Property

    Private Sub frmRosterEmail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dteEnd As Date = Today.AddMonths(3)

        mblnLoading = True

        txtSubject.Text = INIFile.RosterEmailSubject
        txtText.Text = INIFile.RosterEmailText.Replace("~", Environment.NewLine)
        chkAttach.Checked = INIFile.RosterEmailAttach

        If mintRosterID <> 0 Then
            mcRoster = New clsRoster
            mcRoster.LoadRecords(mintRosterID)
            If mstrRosterName = "" Then mstrRosterName = mcRoster.RosterName
            ' The period runs to the roster's last date when that is still ahead.
            If mcRoster.LastDate > Today Then dteEnd = mcRoster.LastDate
            lblHeading.Text = "E-mail roster '" & mstrRosterName & "' to its contacts"
        Else
            lblHeading.Text = "E-mail roster to " & mstrContactName
        End If

        dtpStartDate.CustomFormat = gsDateFormat
        dtpEndDate.CustomFormat = gsDateFormat
        dtpStartDate.Value = Today
        dtpEndDate.Value = dteEnd

        mblnLoading = False

        PopulateContacts()

    End Sub

    Private Sub frmRosterEmail_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The wording, subject and attach choice are kept for next time (written to the INI on exit).
        INIFile.RosterEmailSubject = txtSubject.Text
        INIFile.RosterEmailText = txtText.Text.Replace(Environment.NewLine, "~")
        INIFile.RosterEmailAttach = chkAttach.Checked
    End Sub

    ''' <summary>
    ''' Lists the contacts to e-mail: every contact of the roster (clsRoster.ContactIDList), or the
    ''' one contact. Contacts with an address and with items in the period are ticked.
    ''' </summary>
    Private Sub PopulateContacts()
        Dim intIDs() As Integer

        If mblnLoading Then Exit Sub

        lstContacts.Items.Clear()

        If mintRosterID <> 0 Then
            intIDs = mcRoster.ContactIDList
        Else
            intIDs = New Integer() {mintContactID}
        End If

        For Each intID As Integer In intIDs
            If intID <> 0 Then
                Dim objContact As New clsContact
                If objContact.LoadRecord(intID) Then
                    Dim strRoster As String = CompileRoster(objContact)
                    Dim strDisplay As String = objContact.DisplayName & "  <" & IIf(objContact.Email = "", "no e-mail address", objContact.Email).ToString & ">" & _
                                               IIf(strRoster = "", "  (nothing in this period)", "").ToString
                    lstContacts.Items.Add(New clsListItem(strDisplay, intID.ToString, objContact.Email), objContact.Email <> "" And strRoster <> "")
                End If
                objContact = Nothing
            End If
        Next

        If lstContacts.Items.Count > 0 Then lstContacts.SelectedIndex = 0
        ShowPreview()

    End Sub

    ''' <summary>
    ''' The contact's roster lines for the chosen period (both dates included).
    ''' </summary>
    Private Function CompileRoster(ByVal pobjContact As clsContact) As String
        If mintRosterID <> 0 Then
            Return mcRoster.CompileIndividualRoster(pobjContact.ContactID, dtpStartDate.Value.Date, dtpEndDate.Value.Date)
        Else
            Return pobjContact.CompileIndividualRoster(dtpStartDate.Value.Date, dtpEndDate.Value.Date)
        End If
    End Function

    ''' <summary>
    ''' The message for one contact: the text with &lt;firstname&gt;, &lt;enddate&gt; and &lt;roster&gt;
    ''' filled in (tags in any case).
    ''' </summary>
    Public Function MessageText(ByVal pintContactID As Integer) As String
        Dim objContact As New clsContact
        Dim strResult As String = txtText.Text

        objContact.LoadRecord(pintContactID)
        strResult = Regex.Replace(strResult, "<firstname>", objContact.FirstName.Replace("$", "$$"), RegexOptions.IgnoreCase)
        strResult = Regex.Replace(strResult, "<enddate>", dtpEndDate.Value.ToString(gsDateFormat).Replace("$", "$$"), RegexOptions.IgnoreCase)
        strResult = Regex.Replace(strResult, "<roster>", Environment.NewLine & CompileRoster(objContact).TrimEnd.Replace("$", "$$"), RegexOptions.IgnoreCase)
        objContact = Nothing

        Return strResult
    End Function

    Private Sub ShowPreview()
        If lstContacts.SelectedIndex = -1 Then
            txtPreview.Text = ""
        Else
            txtPreview.Text = MessageText(CType(lstContacts.SelectedItem, clsListItem).IntegerValue)
        End If
    End Sub

    Private Sub lstContacts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContacts.SelectedIndexChanged
        ShowPreview()
    End Sub

    Private Sub txtText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.TextChanged
        If Not mblnLoading Then ShowPreview()
    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStartDate.ValueChanged, dtpEndDate.ValueChanged
        PopulateContacts()
    End Sub

    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        Dim intSent As Integer

        ErrorProvider1.Clear()

        If lstContacts.CheckedItems.Count = 0 Then
            ErrorProvider1.SetError(cmdSend, "Tick at least one contact to send the roster to.")
            ErrorProvider1.SetIconAlignment(cmdSend, ErrorIconAlignment.MiddleLeft)
            Exit Sub
        End If
        If dtpEndDate.Value.Date < dtpStartDate.Value.Date Then
            ErrorProvider1.SetError(cmdSend, "The end date must not be before the start date.")
            ErrorProvider1.SetIconAlignment(cmdSend, ErrorIconAlignment.MiddleLeft)
            Exit Sub
        End If
        If txtSubject.Text.Trim = "" Then
            ErrorProvider1.SetError(cmdSend, "You must enter a subject for the email before it can be sent.")
            ErrorProvider1.SetIconAlignment(cmdSend, ErrorIconAlignment.MiddleLeft)
            Exit Sub
        End If

        If Not frmEmail.SMTPSettingsReady() Then Exit Sub

        If MessageBox.Show("Do you want to send the roster to " & lstContacts.CheckedItems.Count.ToString & " contact(s) now?", _
                           "Send Email", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        intSent = SendRosterEmails()

        If mstrErrors = "" Then
            MessageBox.Show(intSent.ToString & " message(s) sent successfully.", "Messages sent", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            MessageBox.Show(intSent.ToString & " message(s) sent. These could not be sent:" & Environment.NewLine & mstrErrors, _
                            "MAPI Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Sends one message to every ticked contact and returns how many went out. Each sent message
    ''' is saved as a sent e-mail (history); failures are listed in SendErrors.
    ''' </summary>
    Public Function SendRosterEmails() As Integer
        Dim intSent As Integer = 0
        Dim strAttachment As String = ""
        Dim strFolder As String = Path.Combine(Path.GetTempPath, "LANBEZA", "Email")

        mstrErrors = ""

        Cursor.Current = Cursors.WaitCursor
        cmdSend.Enabled = False
        CheckTempFolder("Email")

        For intCount As Integer = 0 To lstContacts.CheckedItems.Count - 1
            Dim objItem As clsListItem = CType(lstContacts.CheckedItems(intCount), clsListItem)
            Dim objContact As New clsContact

            objContact.LoadRecord(objItem.IntegerValue)
            lblStatus.Text = "Sending to " & objContact.DisplayName & "..."
            lblStatus.Refresh()

            Try
                If objContact.Email = "" Then Throw New Exception("no e-mail address")

                ' The full roster is the same for every contact of one roster; from a contact it
                ' covers the rosters that contact is on.
                If chkAttach.Checked And (strAttachment = "" Or mintRosterID = 0) Then
                    strAttachment = Path.Combine(strFolder, CleanFileName(IIf(mintRosterID <> 0, mstrRosterName, "roster_" & objContact.DisplayName).ToString) & ".pdf")
                    If Not CreateRosterDocument(strAttachment, objContact.ContactID) Then strAttachment = ""
                End If

                Using pmlMessage As New MailMessage
                    pmlMessage.From = New MailAddress(INIFile.SMTP.Email)
                    pmlMessage.To.Add(New MailAddress(objContact.Email, objContact.DisplayName))
                    pmlMessage.Subject = txtSubject.Text
                    pmlMessage.BodyEncoding = New System.Text.UTF8Encoding(False)
                    pmlMessage.IsBodyHtml = False
                    pmlMessage.Body = MessageText(objContact.ContactID)
                    If strAttachment <> "" Then pmlMessage.Attachments.Add(New Attachment(strAttachment))

                    Dim pclsSMTP As SmtpClient = frmEmail.NewSMTPClient()
                    pclsSMTP.Send(pmlMessage)
                    pclsSMTP = Nothing

                    ' Recorded like frmEmail records a sent e-mail, so it shows in the history.
                    Dim pclsEmail As New clsEmail
                    pclsEmail.Subject = pmlMessage.Subject
                    pclsEmail.Body = pmlMessage.Body
                    pclsEmail.DateSent = Now
                    pclsEmail.Status = "Sent"
                    pclsEmail.Recipients = "To:" & ControlChars.Tab & objContact.DisplayName & ControlChars.Tab & objContact.Email
                    If strAttachment <> "" Then pclsEmail.FileList = Path.GetFileName(strAttachment) & "|" & strAttachment & "|"
                    pclsEmail.ZipFiles = False
                    pclsEmail.SaveRecord()
                End Using

                intSent += 1
            Catch ex As Exception
                mstrErrors &= objContact.DisplayName & ": " & ex.Message & Environment.NewLine
            End Try

            objContact = Nothing
        Next

        lblStatus.Text = intSent.ToString & " message(s) sent."
        cmdSend.Enabled = True
        Cursor.Current = Cursors.Default

        Return intSent
    End Function

    ''' <summary>
    ''' Writes the full roster for the period as a PDF matrix: one row per meeting date and type,
    ''' one column per role (and one for groups), each cell naming who is rostered. From a contact,
    ''' every roster that contact has items on in the period gets its own table. Returns False when
    ''' there is nothing to write.
    ''' </summary>
    Private Function CreateRosterDocument(ByVal pstrFilename As String, ByVal pintContactID As Integer) As Boolean
        Dim docRoster As New Document
        Dim secRoster As Section = docRoster.AddSection
        Dim blnAny As Boolean = False

        docRoster.Info.Title = IIf(mintRosterID <> 0, mstrRosterName, "Roster").ToString
        docRoster.Styles(StyleNames.Normal).Font.Name = "Arial"
        docRoster.Styles(StyleNames.Normal).Font.Size = 9
        secRoster.PageSetup.PageFormat = PageFormat.A4
        secRoster.PageSetup.Orientation = MigraDoc.DocumentObjectModel.Orientation.Landscape
        secRoster.PageSetup.LeftMargin = Unit.FromCentimeter(1.5)
        secRoster.PageSetup.RightMargin = Unit.FromCentimeter(1.5)

        If mintRosterID <> 0 Then
            blnAny = AddRosterTable(secRoster, mcRoster)
        Else
            For Each strRoster As String In GetRosterList(False)
                If strRoster <> "" Then
                    Dim objRoster As New clsRoster
                    If objRoster.LoadRecords(strRoster) Then
                        If objRoster.CompileIndividualRoster(pintContactID, dtpStartDate.Value.Date, dtpEndDate.Value.Date) <> "" Then
                            If AddRosterTable(secRoster, objRoster) Then blnAny = True
                        End If
                    End If
                End If
            Next
        End If

        If blnAny Then CreatePDFDocument(pstrFilename, docRoster)

        Return blnAny AndAlso File.Exists(pstrFilename)
    End Function

    Private Function AddRosterTable(ByVal psecRoster As Section, ByVal pobjRoster As clsRoster) As Boolean
        Dim dteStart As Date = dtpStartDate.Value.Date
        Dim dteEnd As Date = dtpEndDate.Value.Date
        Dim lstRoles As New List(Of String)
        Dim lstRows As New List(Of String)
        Dim blnGroups As Boolean = False
        Dim tblRoster As Table
        Dim rowRoster As Row
        Dim parText As Paragraph
        Dim sngWidth As Single

        ' Columns and rows in use within the period; rows keep the roster's date/type order.
        For Each ri As clsRoster.RosterItem In pobjRoster.RosterItems
            If ri.MeetingDate >= dteStart And ri.MeetingDate <= dteEnd Then
                If ri.ContactID <> 0 And Not lstRoles.Contains(ri.RoleName) Then lstRoles.Add(ri.RoleName)
                If ri.GroupTitle <> "" Then blnGroups = True
                If Not lstRows.Contains(ri.MeetingDate.ToString("yyyy-MM-dd") & "|" & ri.MeetingTypeID.ToString) Then lstRows.Add(ri.MeetingDate.ToString("yyyy-MM-dd") & "|" & ri.MeetingTypeID.ToString)
            End If
        Next
        If lstRows.Count = 0 Then Return False
        lstRoles.Sort()
        lstRows.Sort()

        parText = psecRoster.AddParagraph(pobjRoster.RosterName)
        parText.Format.Font.Size = 14
        parText.Format.Font.Bold = True
        parText = psecRoster.AddParagraph(dteStart.ToString(gsDateFormat) & " - " & dteEnd.ToString(gsDateFormat))
        parText.Format.SpaceAfter = Unit.FromPoint(6)

        tblRoster = psecRoster.AddTable
        tblRoster.Borders.Width = 0.5
        sngWidth = CSng(24.0 / (2 + lstRoles.Count + IIf(blnGroups, 1, 0)))
        tblRoster.AddColumn(Unit.FromCentimeter(sngWidth))
        tblRoster.AddColumn(Unit.FromCentimeter(sngWidth))
        For intCount As Integer = 1 To lstRoles.Count + IIf(blnGroups, 1, 0)
            tblRoster.AddColumn(Unit.FromCentimeter(sngWidth))
        Next

        rowRoster = tblRoster.AddRow
        rowRoster.HeadingFormat = True
        rowRoster.Format.Font.Bold = True
        rowRoster.Shading.Color = Colors.LightGray
        rowRoster.Cells(0).AddParagraph("Date")
        rowRoster.Cells(1).AddParagraph("Meeting")
        For intCount As Integer = 0 To lstRoles.Count - 1
            rowRoster.Cells(2 + intCount).AddParagraph(lstRoles(intCount))
        Next
        If blnGroups Then rowRoster.Cells(2 + lstRoles.Count).AddParagraph("Group")

        For Each strRow As String In lstRows
            Dim strCells(lstRoles.Count) As String
            Dim strMeetingType As String = ""
            Dim dteRow As Date = Date.ParseExact(strRow.Split("|"c)(0), "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)

            For Each ri As clsRoster.RosterItem In pobjRoster.RosterItems
                If ri.MeetingDate.ToString("yyyy-MM-dd") & "|" & ri.MeetingTypeID.ToString = strRow Then
                    strMeetingType = ri.MeetingTypeName
                    If ri.ContactID <> 0 Then
                        Dim objContact As New clsContact
                        objContact.LoadRecord(ri.ContactID)
                        Dim intCol As Integer = lstRoles.IndexOf(ri.RoleName)
                        strCells(intCol) &= IIf(strCells(intCol) = "", "", Environment.NewLine).ToString & objContact.DisplayName
                        objContact = Nothing
                    End If
                    If ri.GroupTitle <> "" Then
                        strCells(lstRoles.Count) &= IIf(strCells(lstRoles.Count) = "", "", Environment.NewLine).ToString & ri.GroupTitle
                    End If
                End If
            Next

            rowRoster = tblRoster.AddRow
            rowRoster.Cells(0).AddParagraph(dteRow.ToString(gsDateFormat))
            rowRoster.Cells(1).AddParagraph(strMeetingType)
            For intCount As Integer = 0 To lstRoles.Count - 1
                rowRoster.Cells(2 + intCount).AddParagraph(IIf(strCells(intCount) Is Nothing, "", strCells(intCount)).ToString)
            Next
            If blnGroups Then rowRoster.Cells(2 + lstRoles.Count).AddParagraph(IIf(strCells(lstRoles.Count) Is Nothing, "", strCells(lstRoles.Count)).ToString)
        Next

        psecRoster.AddParagraph("").Format.SpaceAfter = Unit.FromPoint(12)

        Return True
    End Function

End Class
