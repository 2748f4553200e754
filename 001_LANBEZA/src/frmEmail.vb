' Composes and sends one email about meetings and songs, with its recipients, subject, body and
' attachments collected in form lists. Callers set the write-only properties before the form
' loads, and frmEmail_Load uses them to prefill the form. cmdOK_Click validates the message and
' then starts SendEmailMessage on tSend. That thread turns each attachment entry into a file in a
' temp folder, optionally zips the files, splits the recipients into batches and sends one copy
' per batch. Timer1 animates progress until the thread ends, and then Timer2 cleans up and either
' closes the form or unlocks it again.
Imports System.Text.RegularExpressions
Imports System.Net.Mail
Imports System.Threading
Imports System.IO
Imports Ionic.Zip
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.RtfRendering
Imports MigraDoc.Rendering

''' <summary>
''' Attachment items hold a display text, a Value and sometimes an ExtraText. The Value is a full
''' path, a numeric stored-file ID, or a key such as "songbook-pdf:meeting:12" or "xml:song:7" that
''' SendEmailMessage turns into a file at send time. Recipient items show "To:", "Cc:" or "Bcc:", a
''' tab, the name, a tab and the address, and the address is the Value.
''' </summary>
Public Class frmEmail
    Inherits frmBaseForm

    ''' <summary>
    ''' When True, frmEmail_Load adds every listed contact that has an address as a To recipient,
    ''' after cboName has been filled.
    ''' </summary>
    Private mblnAllContacts As Boolean = False
    ''' <summary>
    ''' These inputs are read only in frmEmail_Load, so the write-only properties below must be set
    ''' before the form is shown. Zero or empty means not given.
    ''' </summary>
    Private mintMeetingID As Integer
    Private mintContactID As Integer
    Private mintEmailID As Integer
    ''' <summary>
    ''' Expected as the name, a "|" and the address. frmEmail_Load splits the value at the "|" and
    ''' uses the second part as the recipient address.
    ''' </summary>
    Private mstrEmail As String
    Private mstrSubject As String
    Private mstrBody As String
    ''' <summary>
    ''' mintMonitor is the progress bar position and mintMonAdd is its step of +1 or -1, so Timer1
    ''' sweeps the bar back and forth between 0 and 100.
    ''' </summary>
    Private mintMonitor As Integer
    Private mintMonAdd As Integer = 1
    ''' <summary>
    ''' Set by the send thread on success or failure, and read by Timer2_Tick to choose between
    ''' closing the form and unlocking it.
    ''' </summary>
    Private mblnMailSent As Boolean
    ''' <summary>
    ''' A "|" separated list of results from generated song documents. When it is non-empty after a
    ''' successful send, Timer2_Tick shows frmUpdateCCLI.
    ''' </summary>
    Private mstrSongList As String
    ''' <summary>
    ''' Nothing until cmdOK_Click starts a send. Timer1 only runs after that, but cmdCancel_Click
    ''' can see Nothing and so wraps its check in Try.
    ''' </summary>
    Private tSend As Thread
    ''' <summary>
    ''' Holds the answer to the XML attachment question in cmdOK_Click, and the send thread passes
    ''' it to MeetingXML and SongXML.
    ''' </summary>
    Private mblnIncludeAttachments As Boolean
    ''' <summary>
    ''' A path given by the caller. frmEmail_Load lists it as an attachment, showing only the file
    ''' name.
    ''' </summary>
    Private mstrAttachFile As String = ""
    ''' <summary>
    ''' Raised from the send thread at the end of SendEmailMessage after both success and failure,
    ''' so handlers run on that thread and not on the UI thread.
    ''' </summary>
    Public Event SendComplete()

    Public WriteOnly Property MeetingID() As Integer
        Set(ByVal Value As Integer)
            mintMeetingID = Value
        End Set
    End Property

    Public WriteOnly Property ContactID() As Integer
        Set(value As Integer)
            mintContactID = value
        End Set
    End Property

    Public WriteOnly Property EmailID() As Integer
        Set(value As Integer)
            mintEmailID = value
        End Set
    End Property

    Public WriteOnly Property EmailAddress() As String
        Set(ByVal Value As String)
            mstrEmail = Value
        End Set
    End Property

    Public WriteOnly Property Subject() As String
        Set(ByVal Value As String)
            mstrSubject = Value
        End Set
    End Property

    Public WriteOnly Property Body() As String
        Set(ByVal Value As String)
            mstrBody = Value
        End Set
    End Property

    Public WriteOnly Property AllContacts() As Boolean
        Set(ByVal Value As Boolean)
            mblnAllContacts = Value
        End Set
    End Property

    Public WriteOnly Property AttachFile() As String
        Set(value As String)
            mstrAttachFile = value
        End Set
    End Property

    Private Sub cboName_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboName.SelectedIndexChanged

        Dim pclsContact As New clsContact

        ' With no contact selected, the address box is left as typed. Otherwise it takes the
        ' chosen contact's stored address.
        If cboName.SelectedIndex <> -1 Then
            pclsContact.LoadRecord(CType(cboName.SelectedItem, clsListItem).IntegerValue)
            txtEmail.Text = pclsContact.Email
            pclsContact = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Adds recipients with the prefix of whichever To, Cc or Bcc option is checked. Holding Shift
    ''' adds every contact in cboName that has an address, loading each record in turn; otherwise
    ''' only the typed name and address are added. In both cases an address that FindStringInList
    ''' already finds is skipped, so repeated clicks do not duplicate entries.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click

        Dim pblnAddAll As Boolean = False
        Dim pintLoop As Integer
        Dim pclsContact As clsContact
        Dim pstrPrefix As String = ""

        If optTo.Checked = True Then pstrPrefix = "To:"
        If optCc.Checked = True Then pstrPrefix = "Cc:"
        If optBcc.Checked = True Then pstrPrefix = "Bcc:"

        ' This is an equality test, so Shift held together with Ctrl or Alt counts as a single
        ' add.
        If ModifierKeys = Keys.Shift Then pblnAddAll = True

        If pblnAddAll = True Then

            Cursor.Current = Cursors.WaitCursor

            For pintLoop = 0 To cboName.Items.Count - 1

                pclsContact = New clsContact
                pclsContact.LoadRecord(CType(cboName.Items.Item(pintLoop), clsListItem).IntegerValue)

                If pclsContact.Email <> "" Then
                    If lstRecipients.FindStringInList(pclsContact.Email) = -1 Then
                        ' The display text and Value follow the tab layout that
                        ' ChangeRecipientType, SaveEmail and LoadEmail depend on.
                        lstRecipients.Items.Add(New clsListItem(pstrPrefix & ControlChars.Tab & cboName.Items.Item(pintLoop).ToString & ControlChars.Tab & pclsContact.Email, pclsContact.Email))
                    End If
                End If

                pclsContact = Nothing

            Next

            Cursor.Current = Cursors.Default

        Else

            ' Both the name and the address must be non-blank. The name is only displayed; the
            ' address becomes the Value used when sending.
            If Not (cboName.Text.Trim = "" Or txtEmail.Text.Trim = "") Then

                If lstRecipients.FindStringInList(txtEmail.Text) = -1 Then

                    lstRecipients.Items.Add(New clsListItem(pstrPrefix & ControlChars.Tab & cboName.Text & ControlChars.Tab & txtEmail.Text, txtEmail.Text))

                    ' The boxes are cleared only after a successful add, so a duplicate address
                    ' stays in the boxes for editing.
                    cboName.Text = ""
                    txtEmail.Text = ""

                End If

                cboName.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Stops a running send and stores the ZIP and individual-file choices for next time. tSend is
    ''' Nothing when no send has started, so the IsAlive check can throw; the empty Catch absorbs
    ''' that case and any failure of Abort.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Try
            If tSend.IsAlive = True Then tSend.Abort()
        Catch
        End Try

        ' The choices are saved even when nothing was sent.
        INIFile.EmailZipAttachments = chkZIP.Checked
        INIFile.EmailIndividualFiles = chkCreateIndividual.Checked

    End Sub

    ''' <summary>
    ''' Asks for the SMTP settings when no server is set. False when there is still none, so
    ''' nothing can be sent. Also used by frmRosterEmail.
    ''' </summary>
    Friend Shared Function SMTPSettingsReady() As Boolean
        ' Only an empty server name opens the settings dialog. After the dialog closes the server
        ' is checked again, because the dialog can be closed without one being entered.
        If INIFile.SMTP.Server = "" Then
            MessageBox.Show("Your SMTP settings have not been set. Click OK to view these settings and make changes.", _
                            "SMTP settings", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            Using pfrmSMTP As New frmSMTPSettings
                pfrmSMTP.ShowDialog()
            End Using
            If INIFile.SMTP.Server = "" Then
                MessageBox.Show("No SMTP settings are available. Mail cannot be sent at this time.", "No SMTP settings", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If
        ' A zero port is treated as unset and replaced with 25, the standard SMTP port, before any
        ' client is built.
        If INIFile.SMTP.Port = 0 Then INIFile.SMTP.Port = 25
        Return True
    End Function

    ''' <summary>
    ''' A client for the server of the SMTP settings. Also used by frmRosterEmail.
    ''' </summary>
    Friend Shared Function NewSMTPClient() As SmtpClient
        ' In this form SMTPSettingsReady runs first in cmdOK_Click, so by the time a client is
        ' built the server is set and the port is not zero.
        Dim pclsSMTP As New SmtpClient(INIFile.SMTP.Server)

        pclsSMTP.Port = INIFile.SMTP.Port
        ' EmailTimeout is in minutes and SmtpClient.Timeout is in milliseconds. For example, 2
        ' minutes gives 2 * 60000 = 120000.
        pclsSMTP.Timeout = INIFile.EmailTimeout * 60000

        ' Credentials are set only when a password is stored, with the settings address as the
        ' user name. With no password the client keeps its default credential behaviour.
        If INIFile.SMTP.Password <> "" Then
            pclsSMTP.UseDefaultCredentials = False
            pclsSMTP.Credentials = New Net.NetworkCredential(INIFile.SMTP.Email, Decrypt(INIFile.SMTP.Password))
        End If
        If INIFile.SMTP.UseSSL = True Then
            pclsSMTP.EnableSsl = True
        Else
            pclsSMTP.EnableSsl = False
        End If
        Return pclsSMTP
    End Function

    ''' <summary>
    ''' Validates, asks for confirmation, then hands the send to a background thread. All errors go
    ''' to the single ErrorProvider slot on cmdOK, so each later SetError replaces the earlier
    ''' message. With neither a subject nor a body, only the body message is shown.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim pblnErrors As Boolean
        Dim pintLoop As Integer
        Dim pblnToAvailable As Boolean

        ErrorProvider1.Clear()

        If lstRecipients.Items.Count = 0 Then
            ErrorProvider1.SetError(cmdOK, "You must add at least one repicient to the email before it can be sent.")
            ErrorProvider1.SetIconAlignment(cmdOK, ErrorIconAlignment.MiddleLeft)
            pblnErrors = True
        Else
            For pintLoop = 0 To lstRecipients.Items.Count - 1
                ' Relies on each recipient's string form starting with its prefix, as built by
                ' cmdAdd_Click, GetEmailList and the load paths.
                If lstRecipients.Items.Item(pintLoop).ToString.StartsWith("To:") = True Then pblnToAvailable = True
            Next
            If pblnToAvailable = False Then
                ErrorProvider1.SetError(cmdOK, "You must add at least one 'To:' repicient before it can be sent.")
                ErrorProvider1.SetIconAlignment(cmdOK, ErrorIconAlignment.MiddleLeft)
                pblnErrors = True
            End If
        End If

        If txtSubject.Text.Trim = "" Then
            ErrorProvider1.SetError(cmdOK, "You must enter a subject for the email before it can be sent.")
            ErrorProvider1.SetIconAlignment(cmdOK, ErrorIconAlignment.MiddleLeft)
            pblnErrors = True
        End If

        If txtBody.Text.Trim = "" Then
            ErrorProvider1.SetError(cmdOK, "You must enter some body text to the email before it can be sent.")
            ErrorProvider1.SetIconAlignment(cmdOK, ErrorIconAlignment.MiddleLeft)
            pblnErrors = True
        End If

        ' Every check runs before this exit, so pblnErrors covers every rule, even though only the
        ' last message stays visible.
        If pblnErrors = True Then Exit Sub

        ' If no server is available the handler ends here, and the form stays editable.
        If Not SMTPSettingsReady() Then Exit Sub

        If MessageBox.Show("Do you want to send this email now?", _
                            "Send Email", _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' The question is asked once for each XML item in the list, and each answer overwrites
        ' mblnIncludeAttachments. The last answer is therefore the one used for every XML export.
        For pintLoop = 0 To lstAttachments.Items.Count - 1
            If CType(lstAttachments.Items.Item(pintLoop), clsListItem).Value.StartsWith("xml:") = True Then
                Dim pmsgResponse As DialogResult = MessageBox.Show("When creating XML files, do you want to include any file attachments?", _
                                                                    "Include file attachments in XML", _
                                                                    MessageBoxButtons.YesNo, _
                                                                    MessageBoxIcon.Question)
                mblnIncludeAttachments = False
                If pmsgResponse = Windows.Forms.DialogResult.Yes Then mblnIncludeAttachments = True
            End If
        Next

        ' The choices are saved before sending, so they persist even if the send fails.
        INIFile.EmailZipAttachments = chkZIP.Checked
        INIFile.EmailIndividualFiles = chkCreateIndividual.Checked

        ' Inputs are locked before the thread starts so the lists and text cannot change while
        ' SendEmailMessage reads them. Timer2_Tick unlocks them after a failed send.
        DisableForm()
        lblSend.Visible = True
        pbrSend.Visible = True
        Me.Refresh()

        ' SendEmailMessage runs on its own thread so the form keeps painting while Timer1 animates
        ' pbrSend.
        tSend = New Thread(AddressOf SendEmailMessage)
        tSend.Start()

        ' Timer1 polls tSend.IsAlive on each tick, so it must start after the thread has been
        ' created.
        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Builds the initial form state from the properties the caller set. The order matters: the
    ''' meeting is selected before its text and team are added, then a saved email and the caller's
    ''' values follow, and cboName is filled before the all-contacts loop reads its items.
    ''' </summary>
    Private Sub frmEmail_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim pintLoop As Integer
        Dim pclsContact As clsContact

        ' Tab stops for the prefix, name and address columns are given for 96 DPI and scaled to
        ' the screen. At 144 DPI they become 75 and 315.
        lstRecipients.AddTab(CInt(50 * (Graphics.FromHwndInternal(Me.Handle).DpiX / 96)))
        lstRecipients.AddTab(CInt(210 * (Graphics.FromHwndInternal(Me.Handle).DpiX / 96)))

        LoadMeetingList(cboMeetings)
        LoadSongList(cboSong, "")

        ' Meeting mode is set before cmdAddMeetingText is clicked, because that handler only
        ' appends meeting text when optSelectMeeting is checked.
        optSelectMeeting.Checked = True

        If mintMeetingID <> 0 Then

            ' The meeting is selected by matching IntegerValue. Without a match this loop changes
            ' nothing.
            For pintLoop = 0 To cboMeetings.Items.Count - 1
                If CType(cboMeetings.Items.Item(pintLoop), clsListItem).IntegerValue = mintMeetingID Then
                    cboMeetings.SelectedIndex = pintLoop
                    Exit For
                End If
            Next

            cmdAddMeetingText.PerformClick()

            Dim pclsMtg = New clsMeeting
            pclsMtg.LoadRecord(mintMeetingID)
            txtSubject.Text = "Service outline: " & pclsMtg.DisplayName
            pclsMtg = Nothing

            ' Reads the selected meeting, so it depends on the loop above having found it.
            GetEmailList()

        End If

        If mintContactID <> 0 Then
            pclsContact = New clsContact
            pclsContact.LoadRecord(mintContactID)
            If pclsContact.Email.Length <> 0 Then lstRecipients.Items.Add(New clsListItem("To:" & ControlChars.Tab & pclsContact.DisplayName & ControlChars.Tab & pclsContact.Email, pclsContact.Email))
            pclsContact = Nothing
        End If

        ' A saved email replaces the subject and body and appends its stored recipients and
        ' attachments. If the email was sent, the form becomes read-only.
        If mintEmailID <> 0 Then LoadEmail(mintEmailID)

        ' The value must contain "|" because index 1 is read. For example, "Ann|address" lists Ann
        ' as a To recipient, with the part after "|" as the address.
        If Me.mstrEmail <> "" Then lstRecipients.Items.Add(New clsListItem("To:" & ControlChars.Tab & Me.mstrEmail.Split("|"c)(0) & ControlChars.Tab & Me.mstrEmail.Split("|"c)(1), Me.mstrEmail.Split("|"c)(1)))

        If Me.mstrSubject <> "" Then txtSubject.Text = Me.mstrSubject

        If Me.mstrBody <> "" Then txtBody.Text = Me.mstrBody

        If Me.mstrAttachFile <> "" Then lstAttachments.Items.Add(New clsListItem(System.IO.Path.GetFileName(Me.mstrAttachFile), Me.mstrAttachFile))

        ' Only active contacts are listed, sorted by lower-case surname. The display name comes
        ' from the ContactListNameDisplay setting and ID is the value.
        PopulateList("select " & INIFile.ContactListNameDisplay & " as ContactName, ID from Contacts where Active = -1 order by lower(Surname)", cboName, "ID")

        ' Places pnlContent under pnlNewEmails at its current height before the form is shown.
        AdjustPanels()

        ' Runs after PopulateList, so cboName holds every active contact. Each contact is loaded,
        ' and those with an address not already listed are added as To.
        If mblnAllContacts = True Then

            For pintLoop = 0 To cboName.Items.Count - 1

                pclsContact = New clsContact
                pclsContact.LoadRecord(CType(cboName.Items.Item(pintLoop), clsListItem).IntegerValue)

                If pclsContact.Email <> "" Then
                    If lstRecipients.FindStringInList(pclsContact.Email) = -1 Then
                        lstRecipients.Items.Add(New clsListItem("To:" & ControlChars.Tab & cboName.Items.Item(pintLoop).ToString & ControlChars.Tab & pclsContact.Email, pclsContact.Email))
                    End If
                End If

                pclsContact = Nothing

            Next

        End If

        ' These run after LoadEmail, so the stored settings override the ZIP choice that a saved
        ' email restored.
        chkZIP.Checked = INIFile.EmailZipAttachments
        chkCreateIndividual.Checked = INIFile.EmailIndividualFiles

        txtSubject.Focus()

    End Sub

    ''' <summary>
    ''' Adds the selected meeting's team members who have an address as To recipients. One
    ''' clsContact is reused for every member, and unlike cmdAdd_Click it does not look for
    ''' addresses already in the list.
    ''' </summary>
    Private Sub GetEmailList()

        Dim pclsContact As New clsContact
        Dim pclsMeeting As New clsMeeting

        If cboMeetings.SelectedIndex < 0 Then Exit Sub

        pclsMeeting.LoadRecord(CType(cboMeetings.SelectedItem, clsListItem).IntegerValue)

        For Each pclsTeamMember As clsTeamMember In pclsMeeting.MeetingTeam
            pclsContact.LoadRecord(pclsTeamMember.ContactID)
            If pclsContact.Email.Length <> 0 Then lstRecipients.Items.Add(New clsListItem("To:" & ControlChars.Tab & pclsContact.DisplayName & ControlChars.Tab & pclsContact.Email, pclsContact.Email))
        Next

        pclsContact = Nothing
        pclsMeeting = Nothing

    End Sub

    ''' <summary>
    ''' Runs on tSend. It builds one MailMessage, adds every attachment either directly or inside a
    ''' zip, splits the recipients into batches no larger than MaxRecipients, and sends the same
    ''' message once per batch. A successful send is saved as Sent. Either way, mblnMailSent and
    ''' SendComplete report the outcome, and Timer2_Tick acts on it.
    ''' </summary>
    Private Sub SendEmailMessage()
        Dim pintLoop As Integer
        Dim pintLoop2 As Integer
        Dim plngTotalSent As Integer = 0
        Dim pintTos As Integer = 0
        Dim pintCcs As Integer = 0
        Dim pintBccs As Integer = 0
        Dim pintNumRecipients As Integer = 0
        Dim pstrTos As String()
        Dim pstrCcs As String()
        Dim pstrBccs As String()
        Dim pstrCombined As String()
        ' Created before the Try so that the Catch can still dispose it and its attachments after
        ' a failure.
        Dim pmlMessage As New MailMessage
        Dim pstrSendList As String()

        Cursor.Current = Cursors.WaitCursor

        Try
            pmlMessage.From = New MailAddress(INIFile.SMTP.Email)
            pmlMessage.Subject = txtSubject.Text
            ' A body of plain ASCII text is sent as before; any other character needs UTF-8.
            pmlMessage.BodyEncoding = If(System.Text.Encoding.UTF8.GetByteCount(txtBody.Text) = txtBody.Text.Length, System.Text.Encoding.ASCII, New System.Text.UTF8Encoding(False))

            ' A closing anchor tag is the only test for HTML. The HTML view turns CRLF into <br/>
            ' and each tab into four non-breaking spaces, and the plain view is the same text
            ' passed through StripTags. Body is left unset, so the two alternate views carry all
            ' the content.
            If txtBody.Text.Contains("</a>") = True Then

                pmlMessage.IsBodyHtml = True

                Dim PlainView As AlternateView = AlternateView.CreateAlternateViewFromString(StripTags(txtBody.Text), Nothing, "text/plain")
                Dim HtmlView As AlternateView = AlternateView.CreateAlternateViewFromString("<html><body>" & txtBody.Text.Replace(vbCrLf, "<br/>").Replace(ControlChars.Tab, "&nbsp;&nbsp;&nbsp;&nbsp;") & "</body></html>", Nothing, "text/html")
                pmlMessage.AlternateViews.Add(HtmlView)
                pmlMessage.AlternateViews.Add(PlainView)

            Else

                pmlMessage.IsBodyHtml = False

                pmlMessage.Body = txtBody.Text

            End If

            ' Every generated or copied attachment is written to an Email folder inside a LANBEZA
            ' folder under the system temp path, after CheckTempFolder is called with "Email".
            ' Timer2_Tick deletes the files in that folder after the send.
            If (lstAttachments.Items.Count > 0) Then

                Dim pzipFiles As ZipFile = Nothing
                Dim pclsFile As New clsFile
                Dim pstrResult As String = ""
                Dim pintFileID As Integer
                Dim pstrFolder As String = Path.Combine(Path.GetTempPath, "LANBEZA", "Email")
                Dim pstrFile As String
                Dim pstrExtra As String
                Dim pstrFullFile As String
                Dim pstrDesc As String = ""

                ' With ZIP checked, every file goes into this one archive and only the archive is
                ' attached at the end. Otherwise each file is attached separately.
                If chkZIP.Checked = True Then pzipFiles = New ZipFile()

                CheckTempFolder("Email")

                For pintLoop = 0 To lstAttachments.Items.Count - 1

                    pstrFile = CType(lstAttachments.Items.Item(pintLoop), clsListItem).Value
                    pstrExtra = CType(lstAttachments.Items.Item(pintLoop), clsListItem).ExtraText

                    ' For generated documents, the file name uses the song title from the display
                    ' text when it contains "for song". For example, "Song book (PDF) for song
                    ' Amazing Grace" skips the 8 characters of "for song" and gives "Amazing
                    ' Grace" after CleanFileName. Meeting items get "" and so use the ID instead.
                    If pstrFile.Contains("-pdf:") = True Or pstrFile.Contains("-rtf:") Then
                        pstrDesc = CType(lstAttachments.Items.Item(pintLoop), clsListItem).DisplayText
                        If pstrDesc.Contains("for song") = True Then
                            pstrDesc = CleanFileName((pstrDesc.Substring(pstrDesc.IndexOf("for song") + 8, pstrDesc.Length - (pstrDesc.IndexOf("for song") + 8))).Trim)
                        Else
                            pstrDesc = ""
                        End If
                    End If

                    ' A value containing a directory separator is a path picked from disk. It is
                    ' attached only if the file still exists; otherwise it is skipped without an
                    ' error.
                    If pstrFile.Contains(Path.DirectorySeparatorChar.ToString) Then

                        If File.Exists(pstrFile) Then
                            If chkZIP.Checked = True Then
                                pzipFiles.AddFile(pstrFile, "")
                            Else
                                pmlMessage.Attachments.Add(New Attachment(pstrFile))
                            End If
                        End If

                    ElseIf pstrFile.StartsWith("songbook-rtf:") Or pstrFile.StartsWith("songbook-pdf:") Then

                        ' Keys have the form "songbook-pdf:meeting:12". Part 1 is meeting or song,
                        ' and part 2 is the record ID, read with ValInt.
                        Dim pstrType As String = pstrFile.Split(CType(":", Char))(1)
                        Dim pintTypeID As Integer = ValInt(pstrFile.Split(CType(":", Char))(2))

                        ' For example, meeting 12 as PDF becomes "meeting_songbook_12.pdf", and a
                        ' song titled Abide With Me as RTF becomes "song_songbook_Abide With
                        ' Me.rtf".
                        pstrFullFile = Path.Combine(pstrFolder, pstrType & "_songbook_" & IIf(pstrDesc = "", pintTypeID.ToString, pstrDesc).ToString & IIf(pstrFile.Contains("-rtf:"), ".rtf", ".pdf").ToString)

                        Select Case pstrType
                            Case "meeting"
                                If pstrFile.Contains("-rtf:") Then
                                    ' The page-break flag stored in ExtraText as "True" or "False"
                                    ' is converted with CBool and passed to the document builder.
                                    CreateRTFDocument(pstrFullFile, CreateDocumentFromMeeting(pintTypeID, DocumentStyles.SongBook, CBool(pstrExtra), pstrResult))
                                Else
                                    CreatePDFDocument(pstrFullFile, CreateDocumentFromMeeting(pintTypeID, DocumentStyles.SongBook, CBool(pstrExtra), pstrResult))
                                End If
                            Case "song"
                                Dim plngID(0) As Integer
                                plngID(0) = pintTypeID
                                If pstrFile.Contains("-rtf:") Then
                                    CreateRTFDocument(pstrFullFile, CreateSongDocument(plngID, DocumentStyles.SongBook, CBool(pstrExtra), INIFile.DocumentSettings, INIFile.DocumentOutputFullSequence))
                                Else
                                    CreatePDFDocument(pstrFullFile, CreateSongDocument(plngID, DocumentStyles.SongBook, CBool(pstrExtra), INIFile.DocumentSettings, INIFile.DocumentOutputFullSequence))
                                End If
                                ' For a single song the ID becomes the result. The meeting case
                                ' sets nothing here and instead passes pstrResult to
                                ' CreateDocumentFromMeeting.
                                pstrResult = pintTypeID.ToString
                        End Select

                        ' The document is attached, and mstrSongList extended, only when the
                        ' result is non-empty. mstrSongList later triggers frmUpdateCCLI.
                        If pstrResult <> "" Then
                            mstrSongList &= IIf(mstrSongList = "", "", "|").ToString & pstrResult
                            If chkZIP.Checked = True Then
                                pzipFiles.AddFile(pstrFullFile, "")
                            Else
                                pmlMessage.Attachments.Add(New Attachment(pstrFullFile))
                            End If
                        End If

                    ElseIf pstrFile.StartsWith("overhead-rtf:") Or pstrFile.StartsWith("overhead-pdf:") Then

                        ' Follows the same steps as the song book branch, using the Overhead style
                        ' and "_overhead_" in the file name.
                        Dim pstrType As String = pstrFile.Split(CType(":", Char))(1)
                        Dim pintTypeID As Integer = ValInt(pstrFile.Split(CType(":", Char))(2))

                        pstrFullFile = Path.Combine(pstrFolder, pstrType & "_overhead_" & IIf(pstrDesc = "", pintTypeID.ToString, pstrDesc).ToString & IIf(pstrFile.Contains("-rtf:"), ".rtf", ".pdf").ToString)

                        Select Case pstrType
                            Case "meeting"
                                If pstrFile.Contains("-rtf:") Then
                                    CreateRTFDocument(pstrFullFile, CreateDocumentFromMeeting(pintTypeID, DocumentStyles.Overhead, CBool(pstrExtra), pstrResult))
                                Else
                                    CreatePDFDocument(pstrFullFile, CreateDocumentFromMeeting(pintTypeID, DocumentStyles.Overhead, CBool(pstrExtra), pstrResult))
                                End If
                            Case "song"
                                Dim plngID(0) As Integer
                                plngID(0) = pintTypeID
                                If pstrFile.Contains("-rtf:") Then
                                    CreateRTFDocument(pstrFullFile, CreateSongDocument(plngID, DocumentStyles.Overhead, CBool(pstrExtra), INIFile.DocumentSettings, INIFile.DocumentOutputFullSequence))
                                Else
                                    CreatePDFDocument(pstrFullFile, CreateSongDocument(plngID, DocumentStyles.Overhead, CBool(pstrExtra), INIFile.DocumentSettings, INIFile.DocumentOutputFullSequence))
                                End If
                                pstrResult = pintTypeID.ToString
                        End Select

                        If pstrResult <> "" Then
                            mstrSongList &= IIf(mstrSongList = "", "", "|").ToString & pstrResult
                            If chkZIP.Checked = True Then
                                pzipFiles.AddFile(pstrFullFile, "")
                            Else
                                pmlMessage.Attachments.Add(New Attachment(pstrFullFile))
                            End If
                        End If

                    ElseIf pstrFile.StartsWith("chords-rtf:") Or pstrFile.StartsWith("chords-pdf:") Then

                        ' Chord sheets always pass True for the flag instead of reading ExtraText,
                        ' so meeting-level chord items need no ExtraText.
                        Dim pstrType As String = pstrFile.Split(CType(":", Char))(1)
                        Dim pintTypeID As Integer = ValInt(pstrFile.Split(CType(":", Char))(2))

                        pstrFullFile = Path.Combine(pstrFolder, pstrType & "_songchords_" & IIf(pstrDesc = "", pintTypeID.ToString, pstrDesc).ToString & IIf(pstrFile.Contains("-rtf:"), ".rtf", ".pdf").ToString)

                        Select Case pstrType
                            Case "meeting"
                                If pstrFile.Contains("-rtf:") Then
                                    CreateRTFDocument(pstrFullFile, CreateDocumentFromMeeting(pintTypeID, DocumentStyles.ChordSheet, True, pstrResult))
                                Else
                                    CreatePDFDocument(pstrFullFile, CreateDocumentFromMeeting(pintTypeID, DocumentStyles.ChordSheet, True, pstrResult))
                                End If
                            Case "song"
                                Dim plngID(0) As Integer
                                plngID(0) = pintTypeID
                                If pstrFile.Contains("-rtf:") Then
                                    CreateRTFDocument(pstrFullFile, CreateSongDocument(plngID, DocumentStyles.ChordSheet, True, INIFile.DocumentSettings, INIFile.DocumentOutputFullSequence))
                                Else
                                    CreatePDFDocument(pstrFullFile, CreateSongDocument(plngID, DocumentStyles.ChordSheet, True, INIFile.DocumentSettings, INIFile.DocumentOutputFullSequence))
                                End If
                                pstrResult = pintTypeID.ToString
                        End Select

                        If pstrResult <> "" Then
                            mstrSongList &= IIf(mstrSongList = "", "", "|").ToString & pstrResult
                            If chkZIP.Checked = True Then
                                pzipFiles.AddFile(pstrFullFile, "")
                            Else
                                pmlMessage.Attachments.Add(New Attachment(pstrFullFile))
                            End If
                        End If

                    ElseIf pstrFile.StartsWith("xml:") Then

                        Dim pblnXMLData As Boolean = False
                        Dim pstrType As String = pstrFile.Split(CType(":", Char))(1)
                        Dim pintTypeID As Integer = ValInt(pstrFile.Split(CType(":", Char))(2))
                        pstrFullFile = Path.Combine(pstrFolder, pstrType & "_export_" & pintTypeID.ToString & ".xml")
                        ' The root element is the type in plural, such as <meetings>, and it opens
                        ' with the database version.
                        Using XMLfile As New StreamWriter(pstrFullFile)

                        XMLfile.WriteLine("<?xml version=""1.0""?>")
                        XMLfile.WriteLine("<" & pstrType & "s>")
                        XMLfile.WriteLine("<dbVersion>" & GetDBVersion().ToString & "</dbVersion>")

                        Select Case pstrType

                            Case "meeting"

                                Dim pclsMeeting As New clsMeeting

                                If pclsMeeting.LoadRecord(pintTypeID) = True Then
                                    pclsMeeting.MeetingXML(XMLfile, mblnIncludeAttachments)
                                    pblnXMLData = True
                                End If

                                pclsMeeting = Nothing

                            Case "song"

                                Dim pclsSong As New clsSong

                                If pclsSong.LoadRecord(pintTypeID) = True Then
                                    pclsSong.SongXML(XMLfile, mblnIncludeAttachments)
                                    pblnXMLData = True
                                End If

                                pclsSong = Nothing

                        End Select

                        ' The closing tag, the close and the attach all happen only when the
                        ' record loaded; otherwise the file stays incomplete in the temp folder
                        ' and nothing is attached. Closing first flushes the writer's buffer, so
                        ' the Attachment, which opens the file, sees the whole text.
                        If pblnXMLData = True Then
                            XMLfile.WriteLine("</" & pstrType & "s>")
                            XMLfile.Close()
                            XMLfile.Dispose()
                            If chkZIP.Checked = True Then
                                pzipFiles.AddFile(pstrFullFile, "")
                            Else
                                pmlMessage.Attachments.Add(New Attachment(pstrFullFile))
                            End If
                        End If
                        End Using

                    Else

                        ' Any other value is taken as a stored file record ID. A value that is not
                        ' a number makes this conversion throw, which ends the send in the Catch.
                        pintFileID = CType(pstrFile, Integer)

                        ' The record is written out and attached only when LoadRecord succeeds.
                        If pclsFile.LoadRecord(pintFileID, True) = True Then

                            Dim pblnAdd As Boolean = False
                            Dim pstrRecordFile As String = Path.Combine(pstrFolder, pintFileID.ToString, pclsFile.Filename)

                            ' Each record's data is saved into its own folder under the temp
                            ' folder, replacing any copy left there earlier.
                            Directory.CreateDirectory(Path.GetDirectoryName(pstrRecordFile))
                            If File.Exists(pstrRecordFile) Then File.Delete(pstrRecordFile)
                            ' The file is attached only when SaveFile reports success.
                            pblnAdd = pclsFile.SaveFile(pstrRecordFile)

                            If pblnAdd = True Then
                                If chkZIP.Checked = True Then
                                    pzipFiles.AddFile(pstrRecordFile, "")
                                Else
                                    pmlMessage.Attachments.Add(New Attachment(pstrRecordFile))
                                End If
                            End If

                        End If
                    End If

                Next

                ' The zip is named files_1.zip unless that file exists, in which case the first
                ' free number is used. With files_1 and files_2 present, the archive becomes
                ' files_3.zip.
                If chkZIP.Checked = True Then

                    Dim intZip As Integer = 1
                    Dim strZip As String = "files_1.zip"

                    If File.Exists(Path.Combine(pstrFolder, strZip)) Then

                        Do While File.Exists(Path.Combine(pstrFolder, "files_" & intZip.ToString & ".zip"))
                            intZip += 1
                        Loop

                        strZip = "files_" & intZip.ToString & ".zip"

                    End If

                    ' AddFile was given an empty archive folder, so every entry sits at the root
                    ' of the zip.
                    pzipFiles.Save(Path.Combine(pstrFolder, strZip))
                    pzipFiles.Dispose()
                    pmlMessage.Attachments.Add(New Attachment(Path.Combine(pstrFolder, strZip)))

                End If

            End If

            '
            ' The first step is to sort the email addresses
            ' into the recpient type they were intended for
            ' placing into some sort of tempory array for
            ' this purpose.
            '
            ' The resulting output of the combining process
            ' should result in an array which contains all
            ' of the Tos, Ccs and Bccs to be placed into
            ' each batch of emails.
            '

            plngTotalSent = 0
            pintTos = 0
            pintCcs = 0
            pintBccs = 0
            pintLoop2 = 0

            ' Each prefix array starts as one empty slot and grows with ReDim Preserve for each
            ' match. With no Cc or Bcc entries, the array still holds one Nothing element, which
            ' the later <> "" tests skip.
            ReDim pstrTos(0)
            ReDim pstrCcs(0)
            ReDim pstrBccs(0)

            For pintLoop = 0 To lstRecipients.Items.Count - 1

                ' The prefixes exclude each other, so each recipient lands in at most one array
                ' and the three counts together never exceed the list size.
                If lstRecipients.Items.Item(pintLoop).ToString.StartsWith("To:") Then
                    ReDim Preserve pstrTos(pintTos)
                    pstrTos(pintTos) = CType(lstRecipients.Items.Item(pintLoop), clsListItem).Value
                    pintTos += 1
                End If

                If lstRecipients.Items.Item(pintLoop).ToString.StartsWith("Cc:") Then
                    ReDim Preserve pstrCcs(pintCcs)
                    pstrCcs(pintCcs) = CType(lstRecipients.Items.Item(pintLoop), clsListItem).Value
                    pintCcs += 1
                End If

                If lstRecipients.Items.Item(pintLoop).ToString.StartsWith("Bcc:") Then
                    ReDim Preserve pstrBccs(pintBccs)
                    pstrBccs(pintBccs) = CType(lstRecipients.Items.Item(pintLoop), clsListItem).Value
                    pintBccs += 1
                End If

            Next

            ' There is one batch unless the recipient total exceeds MaxRecipients. A MaxRecipients
            ' of 0 uses the list size as the limit, which the total cannot exceed, so it always
            ' means one batch.
            pintNumRecipients = 1

            If pintTos + pintCcs + pintBccs > IIf(INIFile.SMTP.MaxRecipients = 0, lstRecipients.Items.Count, INIFile.SMTP.MaxRecipients) Then
                Dim pintBatches As Integer
                Dim pintFill As Integer = 0
                ' The division gives a Double that CType rounds to the nearest even number, and
                ' the next line adds one when that fell short, so the result is the ceiling. At a
                ' limit of 10, 25 recipients gives 2.5, rounded to 2, then raised to 3; 35 gives
                ' 3.5, rounded to 4, which is kept.
                pintBatches = CType((pintTos + pintCcs + pintBccs) / CType(IIf(INIFile.SMTP.MaxRecipients = 0, lstRecipients.Items.Count, INIFile.SMTP.MaxRecipients), Integer), Integer)
                If pintBatches * INIFile.SMTP.MaxRecipients < pintTos + pintCcs + pintBccs Then pintBatches = pintBatches + 1
                ' Every batch needs a To address. When there are fewer To addresses than batches,
                ' the sender's own address fills the gap and the count is redone with those
                ' fillers. For example, 1 To and 25 Bcc at a limit of 10: 26 gives 3 batches, and
                ' 2 fillers make 28, which is still 3.
                If pintTos < pintBatches Then
                    pintFill = pintBatches - pintTos
                    pintBatches = CType((pintTos + pintFill + pintCcs + pintBccs) / CType(IIf(INIFile.SMTP.MaxRecipients = 0, lstRecipients.Items.Count, INIFile.SMTP.MaxRecipients), Integer), Integer)
                    If pintBatches * INIFile.SMTP.MaxRecipients < pintTos + pintFill + pintCcs + pintBccs Then pintBatches = pintBatches + 1
                End If
                pintNumRecipients = pintBatches
            End If

            ReDim pstrCombined(pintNumRecipients - 1)
            pintLoop2 = 0

            ' Recipients are dealt round-robin across the batches, each as a line such as
            ' "To:address" joined by line breaks. pintLoop2 carries on from To through the
            ' fillers, Cc and Bcc. In the 1 To and 25 Bcc case, batch 0 gets the real To and 9
            ' Bcc, and batches 1 and 2 each get a filler To and 8 Bcc.
            For pintLoop = 0 To pstrTos.Length - 1
                pstrCombined(pintLoop2) &= IIf(pstrCombined(pintLoop2) = "", "", Environment.NewLine).ToString & "To:" & pstrTos(pintLoop)
                pintLoop2 += 1
                If pintLoop2 > pstrCombined.Length - 1 Then
                    pintLoop2 = 0
                End If
            Next

            ' Fillers go into the batches after the last real To. Those batches are still empty
            ' because the To loop never wrapped around.
            If pstrTos.Length - 1 < pstrCombined.Length - 1 Then
                For pintLoop = pstrTos.Length To pstrCombined.Length - 1
                    pstrCombined(pintLoop) = "To:" & INIFile.SMTP.Email
                    pintLoop2 += 1
                    If pintLoop2 > pstrCombined.Length - 1 Then
                        pintLoop2 = 0
                    End If
                Next
            End If

            For pintLoop = 0 To pstrCcs.Length - 1
                If pstrCcs(pintLoop) <> "" Then
                    pstrCombined(pintLoop2) &= IIf(pstrCombined(pintLoop2) = "", "", Environment.NewLine).ToString & "Cc:" & pstrCcs(pintLoop)
                    pintLoop2 += 1
                    If pintLoop2 > pstrCombined.Length - 1 Then
                        pintLoop2 = 0
                    End If
                End If
            Next

            For pintLoop = 0 To pstrBccs.Length - 1
                If pstrBccs(pintLoop) <> "" Then
                    pstrCombined(pintLoop2) &= IIf(pstrCombined(pintLoop2) = "", "", Environment.NewLine).ToString & "Bcc:" & pstrBccs(pintLoop)
                    pintLoop2 += 1
                    If pintLoop2 > pstrCombined.Length - 1 Then
                        pintLoop2 = 0
                    End If
                End If
            Next

            ' The same MailMessage, with its body and attachments, is sent once per batch. The
            ' address lists are cleared first so no batch keeps the previous batch's recipients.
            For pintLoop = 0 To pstrCombined.Length - 1

                pmlMessage.To.Clear()
                pmlMessage.CC.Clear()
                pmlMessage.Bcc.Clear()

                pstrSendList = SplitEx(pstrCombined(pintLoop), Environment.NewLine)

                For pintLoop2 = 0 To pstrSendList.Length - 1
                    ' Each line is split at ":" and part 1, the text after the prefix, is taken as
                    ' the address.
                    If pstrSendList(pintLoop2).StartsWith("To:") Then pmlMessage.To.Add(pstrSendList(pintLoop2).Split(CType(":", Char))(1))
                    If pstrSendList(pintLoop2).StartsWith("Cc:") Then pmlMessage.CC.Add(pstrSendList(pintLoop2).Split(CType(":", Char))(1))
                    If pstrSendList(pintLoop2).StartsWith("Bcc:") Then pmlMessage.Bcc.Add(pstrSendList(pintLoop2).Split(CType(":", Char))(1))
                Next

                ' A new client is built for every batch from the current settings.
                Dim pclsSMTP As SmtpClient = NewSMTPClient()
                pclsSMTP.Send(pmlMessage)
                pclsSMTP = Nothing
                plngTotalSent += INIFile.SMTP.MaxRecipients + 1
            Next

            ' Releasing the attachments after the last batch frees the temp files before
            ' Timer2_Tick deletes them.
            If pmlMessage.Attachments.Count <> 0 Then
                pmlMessage.Attachments.Dispose()
            End If
            pmlMessage = Nothing
            Cursor.Current = Cursors.Default

            ' Saved under mintEmailID, so a draft that is being sent becomes its Sent record.
            ' After cmdResend_Click the ID is 0.
            SaveEmail("Sent", mintEmailID)

            mblnMailSent = True
            RaiseEvent SendComplete()

            MessageBox.Show("Messages sent successfully.", _
                        "Messages sent", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)

        Catch ex As Exception
            ' Releases the message and its attachment files on failure as well, before reporting
            ' the error. SendComplete is still raised so listeners learn that the send ended.
            If Not pmlMessage Is Nothing Then
                If pmlMessage.Attachments.Count <> 0 Then
                    pmlMessage.Attachments.Dispose()
                End If
                pmlMessage.Dispose()
                pmlMessage = Nothing
            End If
            MessageBox.Show("An error has occurred: " & ex.Message & Environment.NewLine & _
                                Environment.NewLine & "Click OK to continue.", _
                            "MAPI Error", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            Cursor.Current = Cursors.Default
            mblnMailSent = False
            RaiseEvent SendComplete()
        End Try

    End Sub

    ''' <summary>
    ''' Removes the selected recipient and keeps a neighbour selected so Delete can be pressed
    ''' repeatedly. Removing index 2 of 3 selects the new last item, index 1. Removing the only item
    ''' sets -1, which leaves nothing selected.
    ''' </summary>
    Private Sub cmdDeleteItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeleteItem.Click

        Dim pintItem As Integer

        If lstRecipients.SelectedIndex = -1 Then Exit Sub

        pintItem = lstRecipients.SelectedIndex
        lstRecipients.Items.RemoveAt(pintItem)
        If lstRecipients.Items.Count - 1 < pintItem Then pintItem -= 1
        lstRecipients.SelectedIndex = pintItem

    End Sub

    Private Sub cmdClearList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClearList.Click
        lstRecipients.Items.Clear()
    End Sub

    Private Sub lstItems_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstRecipients.KeyUp
        ' Delete and Backspace both remove the selected recipient through the button's own
        ' handler.
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then cmdDeleteItem.PerformClick()
    End Sub
    ''' <summary>
    ''' The combo index plus one picks the AddAttachments case, so the entry order in
    ''' optSelectMeeting_CheckedChanged must match cases 1 to 5. With Shift held, nothing is added.
    ''' </summary>
    Private Sub cmdAddAttachment_Click(sender As Object, e As System.EventArgs) Handles cmdAddAttachment.Click

        Dim pblnAddAll As Boolean

        If ModifierKeys = Keys.Shift Then pblnAddAll = True

        If pblnAddAll = False Then
            If Me.cboAddAttachments.SelectedIndex <> -1 Then
                AddAttachments(Me.cboAddAttachments.SelectedIndex + 1)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds attachment items whose Value decides what SendEmailMessage will produce; nothing is
    ''' generated here. Every path checks IsFileListed on the Value first, so the same file, record
    ''' or document key is never listed twice.
    ''' </summary>
    Private Sub AddAttachments(ByVal pintType As Integer)

        Dim strType As String = ""
        Dim pdlgOpenFile As OpenFileDialog
        Dim pstrOpenFiles() As String
        Dim pclsMeeting As clsMeeting
        Dim pclsSong As clsSong
        Dim pstrFile As String
        Dim pclsItem As clsMeetingItem
        Dim pclsFile As clsFile

        Select Case pintType

            Case 1  'Add attachment...

                pdlgOpenFile = New OpenFileDialog
                pdlgOpenFile.Title = "Select File Attachment"
                pdlgOpenFile.CheckFileExists = True
                pdlgOpenFile.CheckPathExists = True
                pdlgOpenFile.AutoUpgradeEnabled = True
                pdlgOpenFile.Filter = "All files (*.*)|*.*"
                ' Several files may be picked. Each is keyed by its full path, which
                ' SendEmailMessage recognizes by its directory separator.
                pdlgOpenFile.Multiselect = True
                If pdlgOpenFile.ShowDialog = Windows.Forms.DialogResult.OK Then

                    pstrOpenFiles = pdlgOpenFile.FileNames

                    For Each pstrFile In pstrOpenFiles

                        If IsFileListed(pstrFile) = False Then lstAttachments.Items.Add(New clsListItem(Path.GetFileName(pstrFile), pstrFile))

                    Next

                End If

                pdlgOpenFile.Dispose()

            Case 2  'Add any meeting file attachments

                ' Works only in meeting mode with a meeting selected. Stored files are keyed by
                ' record ID and shown by file name.
                If optSelectMeeting.Checked = True AndAlso cboMeetings.SelectedIndex >= 0 Then

                    pclsMeeting = New clsMeeting
                    pclsMeeting.LoadRecord(CType(cboMeetings.SelectedItem, clsListItem).IntegerValue)

                    If pclsMeeting.Files.Count <> 0 Then

                        For Each pclsFile In pclsMeeting.Files

                            If IsFileListed(pclsFile.ID.ToString) = False Then lstAttachments.Items.Add(New clsListItem(pclsFile.Filename, pclsFile.ID.ToString))

                        Next

                    End If

                End If

            Case 3  'Add any song file attachments

                ' In meeting mode this gathers the files of every song in the meeting's items,
                ' skipping items without a song. In song mode it takes only the selected song's
                ' files.
                If optSelectMeeting.Checked = True Then

                    If cboMeetings.SelectedIndex < 0 Then Exit Sub

                    pclsMeeting = New clsMeeting
                    pclsMeeting.LoadRecord(CType(cboMeetings.SelectedItem, clsListItem).IntegerValue)

                    For Each pclsItem In pclsMeeting.MeetingItems

                        If pclsItem.SongID <> 0 Then
                            pclsSong = New clsSong
                            pclsSong.LoadRecord(pclsItem.SongID)

                            If pclsSong.Files.Count <> 0 Then
                                For Each pclsFile In pclsSong.Files
                                    If IsFileListed(pclsFile.ID.ToString) = False Then lstAttachments.Items.Add(New clsListItem(pclsFile.Filename, pclsFile.ID.ToString))
                                Next
                            End If
                        End If

                    Next

                End If

                If optSelectSong.Checked = True Then

                    If cboSong.SelectedIndex < 0 Then Exit Sub

                    pclsSong = New clsSong
                    pclsSong.LoadRecord(CType(cboSong.SelectedItem, clsListItem).IntegerValue)

                    If pclsSong.Files.Count <> 0 Then
                        For Each pclsFile In pclsSong.Files
                            If IsFileListed(pclsFile.ID.ToString) = False Then lstAttachments.Items.Add(New clsListItem(pclsFile.Filename, pclsFile.ID.ToString))
                        Next
                    End If

                End If

            Case 4  'Add a document from selected meeting or song type (selection 4)...

                ' The format is "pdf" or "rtf", taken from the option buttons. The key is style,
                ' "-", format, ":", meeting or song, ":", ID. Overhead and song book items carry
                ' the page-break choice as ExtraText.
                If optDocPDF.Checked Then strType = "pdf"
                If optDocRTF.Checked Then strType = "rtf"

                If optSelectMeeting.Checked Then

                    If cboMeetings.SelectedIndex = -1 OrElse cboMeetings.SelectedItem Is Nothing Then Exit Sub
                    Select Case cboDocStyle.SelectedIndex

                        Case 0  'Overhead document

                            ' When unchecked, one document covers the whole meeting. When checked,
                            ' one item is added for each song in the meeting whose words are not
                            ' blank, each keyed by song ID.
                            If chkCreateIndividual.Checked = False Then
                                If IsFileListed("overhead-" & strType & ":meeting" & ":" & CType(cboMeetings.SelectedItem, clsListItem).Value) = False Then
                                    lstAttachments.Items.Add(New clsListItem("Overhead document (" & strType.ToUpper & ") for meeting " & cboMeetings.SelectedItem.ToString, "overhead-" & strType & ":meeting" & ":" & CType(cboMeetings.SelectedItem, clsListItem).Value, chkDocPageBreak.Checked.ToString))
                                End If
                            Else
                                pclsMeeting = New clsMeeting
                                pclsMeeting.LoadRecord(CType(cboMeetings.SelectedItem, clsListItem).IntegerValue)

                                For Each pclsItem In pclsMeeting.MeetingItems
                                    If pclsItem.SongID <> 0 Then
                                        pclsSong = New clsSong
                                        pclsSong.LoadRecord(pclsItem.SongID)
                                        If pclsSong.Words.Trim <> "" Then
                                            If IsFileListed("overhead-" & strType & ":song:" & pclsItem.SongID.ToString) = False Then
                                                lstAttachments.Items.Add(New clsListItem("Overhead document (" & strType.ToUpper & ") for song " & pclsSong.Title, "overhead-" & strType & ":song:" & pclsItem.SongID.ToString, chkDocPageBreak.Checked.ToString))
                                            End If
                                        End If
                                    End If
                                Next
                            End If

                        Case 1  'Song book document

                            If chkCreateIndividual.Checked = False Then
                                If IsFileListed("songbook-" & strType & ":meeting" & ":" & CType(cboMeetings.SelectedItem, clsListItem).Value) = False Then
                                    lstAttachments.Items.Add(New clsListItem("Song book (" & strType.ToUpper & ") for meeting " & cboMeetings.SelectedItem.ToString, "songbook-" & strType & ":meeting" & ":" & CType(cboMeetings.SelectedItem, clsListItem).Value, chkDocPageBreak.Checked.ToString))
                                End If
                            Else
                                pclsMeeting = New clsMeeting
                                pclsMeeting.LoadRecord(CType(cboMeetings.SelectedItem, clsListItem).IntegerValue)

                                For Each pclsItem In pclsMeeting.MeetingItems
                                    If pclsItem.SongID <> 0 Then
                                        pclsSong = New clsSong
                                        pclsSong.LoadRecord(pclsItem.SongID)
                                        If pclsSong.Words.Trim <> "" Then
                                            If IsFileListed("songbook-" & strType & ":song:" & pclsItem.SongID.ToString) = False Then
                                                lstAttachments.Items.Add(New clsListItem("Song book (" & strType.ToUpper & ") for song " & pclsSong.Title, "songbook-" & strType & ":song:" & pclsItem.SongID.ToString, chkDocPageBreak.Checked.ToString))
                                            End If
                                        End If
                                    End If
                                Next
                            End If

                        Case 2  'Chord sheet document

                            If chkCreateIndividual.Checked = False Then
                                If IsFileListed("chords-" & strType & ":meeting" & ":" & CType(cboMeetings.SelectedItem, clsListItem).Value) = False Then
                                    lstAttachments.Items.Add(New clsListItem("Chord charts (" & strType.ToUpper & ") for meeting " & cboMeetings.SelectedItem.ToString, "chords-" & strType & ":meeting" & ":" & CType(cboMeetings.SelectedItem, clsListItem).Value))
                                End If
                            Else
                                pclsMeeting = New clsMeeting
                                pclsMeeting.LoadRecord(CType(cboMeetings.SelectedItem, clsListItem).IntegerValue)

                                For Each pclsItem In pclsMeeting.MeetingItems
                                    If pclsItem.SongID <> 0 Then
                                        pclsSong = New clsSong
                                        pclsSong.LoadRecord(pclsItem.SongID)
                                        ' Chord sheets test the song's chords instead of its
                                        ' words, so songs without chords are left out.
                                        If pclsSong.Chords.Trim <> "" Then
                                            If IsFileListed("chords-" & strType & ":song:" & pclsItem.SongID.ToString) = False Then
                                                lstAttachments.Items.Add(New clsListItem("Chord charts (" & strType.ToUpper & ") for song " & pclsSong.Title, "chords-" & strType & ":song:" & pclsItem.SongID.ToString, chkDocPageBreak.Checked.ToString))
                                            End If
                                        End If
                                    End If
                                Next
                            End If

                    End Select

                End If

                If optSelectSong.Checked = True Then

                    ' Song mode makes a single item for the selected song in the chosen style,
                    ' with no per-song breakdown.
                    If cboSong.SelectedIndex = -1 OrElse cboSong.SelectedItem Is Nothing Then Exit Sub
                    Select Case cboDocStyle.SelectedIndex

                        Case 0  'Overhead document

                            If IsFileListed("overhead-" & strType & ":song:" & CType(cboSong.SelectedItem, clsListItem).Value) = False Then
                                lstAttachments.Items.Add(New clsListItem("Overhead document (" & strType.ToUpper & ") for song " & cboSong.SelectedItem.ToString, "overhead-" & strType & ":song:" & CType(cboSong.SelectedItem, clsListItem).Value, chkDocPageBreak.Checked.ToString))
                            End If

                        Case 1  'Song book document

                            If IsFileListed("songbook-" & strType & ":song:" & CType(cboSong.SelectedItem, clsListItem).Value) = False Then
                                lstAttachments.Items.Add(New clsListItem("Song book (" & strType.ToUpper & ") for song " & cboSong.SelectedItem.ToString, "songbook-" & strType & ":song:" & CType(cboSong.SelectedItem, clsListItem).Value, chkDocPageBreak.Checked.ToString))
                            End If

                        Case 2  'Chord sheet document

                            If IsFileListed("chords-" & strType & ":song:" & CType(cboSong.SelectedItem, clsListItem).Value) = False Then
                                lstAttachments.Items.Add(New clsListItem("Chord charts (" & strType.ToUpper & ") for song " & cboSong.SelectedItem.ToString, "chords-" & strType & ":song:" & CType(cboSong.SelectedItem, clsListItem).Value))
                            End If

                    End Select

                End If

            Case 5  'Add XML form of selected meeting or song type (selection 5)...

                ' XML keys have no format or style part, only "xml:meeting:ID" or "xml:song:ID".
                If optSelectMeeting.Checked = True AndAlso cboMeetings.SelectedIndex >= 0 Then

                    If IsFileListed("xml:meeting" & ":" & CType(cboMeetings.SelectedItem, clsListItem).Value) = False Then lstAttachments.Items.Add(New clsListItem("Export XML for meeting " & cboMeetings.SelectedItem.ToString, "xml:meeting" & ":" & CType(cboMeetings.SelectedItem, clsListItem).Value))

                End If

                If optSelectSong.Checked = True AndAlso cboSong.SelectedIndex >= 0 Then

                    If IsFileListed("xml:song:" & CType(cboSong.SelectedItem, clsListItem).Value) = False Then lstAttachments.Items.Add(New clsListItem("Export XML for song " & cboSong.SelectedItem.ToString, "xml:song" & ":" & CType(cboSong.SelectedItem, clsListItem).Value))

                End If

        End Select

    End Sub

    Private Sub cmdDeleteAttachment_Click(sender As Object, e As System.EventArgs) Handles cmdDeleteAttachment.Click

        Dim pintItem As Integer = lstAttachments.SelectedIndex

        ' Uses the same reselection rule as the recipient list, except that SelectedIndex is set
        ' only when items remain.
        If lstAttachments.SelectedIndex < 0 Then Exit Sub

        lstAttachments.Items.RemoveAt(pintItem)

        If pintItem > lstAttachments.Items.Count - 1 Then pintItem = lstAttachments.Items.Count - 1
        If lstAttachments.Items.Count > 0 Then lstAttachments.SelectedIndex = pintItem

    End Sub

    Private Sub cmdClearAttachments_Click(sender As Object, e As System.EventArgs) Handles cmdClearAttachments.Click
        lstAttachments.Items.Clear()
    End Sub

    ''' <summary>
    ''' Compares the Value of every item with the key using exact, case-sensitive string equality;
    ''' display text plays no part. Returns True if any item matches.
    ''' </summary>
    Private Function IsFileListed(pstrFile As String) As Boolean

        Dim pintLoop As Integer

        IsFileListed = False

        For pintLoop = 0 To lstAttachments.Items.Count - 1
            If CType(lstAttachments.Items.Item(pintLoop), clsListItem).Value = pstrFile Then IsFileListed = True
        Next

    End Function

    Private Sub lblNewAddress_Click(sender As Object, e As System.EventArgs) Handles lblNewAddress.Click

        ' The collapsed height is the label height plus 3 (19 + 3 = 22). Expanded height reaches 5
        ' below txtEmail (65 + 21 + 5 = 91). The entry controls are disabled while collapsed, so
        ' they cannot take focus; that, not the scaled pixel height, tells which state it is in.
        If Not Me.cmdAdd.Enabled Then
            'Panel is closed. Open Panel.
            Me.pnlNewEmails.Height = Me.txtEmail.Top + Me.txtEmail.Height + 5
            ' Tag records the expanded state, and the label shows image index 2 when the panel is
            ' open and 3 when it is closed.
            CType(sender, Label).Image = Me.imlGlyphs.Images(2)
            CType(sender, Label).Tag = True
            Me.optTo.Enabled = True
            Me.optCc.Enabled = True
            Me.optBcc.Enabled = True
            Me.cboName.Enabled = True
            Me.txtEmail.Enabled = True
            Me.cmdAdd.Enabled = True
        Else
            'Panel is opened. Close Panel.
            Me.pnlNewEmails.Height = Me.lblNewAddress.Height + 3
            CType(sender, Label).Image = Me.imlGlyphs.Images(3)
            CType(sender, Label).Tag = False
            Me.optTo.Enabled = False
            Me.optCc.Enabled = False
            Me.optBcc.Enabled = False
            Me.cboName.Enabled = False
            Me.txtEmail.Enabled = False
            Me.cmdAdd.Enabled = False
        End If

        ' The content panel must follow the new panel height.
        AdjustPanels()

    End Sub

    Private Sub AdjustPanels()

        ' Puts pnlContent directly under pnlNewEmails and ends it 8 pixels above cmdOK. With
        ' pnlNewEmails at top 0 and height 22, and cmdOK at 400, pnlContent starts at 22 and is
        ' 400 - 5 - 25 = 370 high.
        Me.pnlContent.Top = Me.pnlNewEmails.Top + Me.pnlNewEmails.Height
        Me.pnlContent.Height = Me.cmdOK.Top - 5 - (Me.pnlNewEmails.Top + Me.pnlNewEmails.Height + 3)
        Me.pnlContent.Refresh()

    End Sub
    ''' <summary>
    ''' Appends to the body instead of replacing it: the selected meeting's text in meeting mode, or
    ''' the selected song's overhead text in song mode.
    ''' </summary>
    Private Sub cmdAddMeetingText_Click(sender As Object, e As System.EventArgs) Handles cmdAddMeetingText.Click
        Dim pclsMeeting As clsMeeting

        If optSelectMeeting.Checked = True Then
            If cboMeetings.SelectedIndex < 0 Then Exit Sub
            pclsMeeting = New clsMeeting
            pclsMeeting.LoadRecord(CType(cboMeetings.SelectedItem, clsListItem).IntegerValue)
            txtBody.Text &= pclsMeeting.MeetingText
            pclsMeeting = Nothing
        End If

        If optSelectSong.Checked = True AndAlso cboSong.SelectedIndex >= 0 Then txtBody.Text &= SongOverheadText(CType(cboSong.SelectedItem, clsListItem).IntegerValue)

    End Sub

    Private Sub cmdClearText_Click(sender As Object, e As System.EventArgs) Handles cmdClearText.Click
        txtBody.Text = ""
    End Sub

    ''' <summary>
    ''' Opens the SMTP settings on demand. Sending reads the settings only when the client is built,
    ''' so changes made here apply to the next send.
    ''' </summary>
    Private Sub lnkSMTP_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSMTP.LinkClicked

        Using pfrmSMTP As New frmSMTPSettings
            pfrmSMTP.ShowDialog()
        End Using

    End Sub
    ''' <summary>
    ''' Handles both option buttons, so it also runs for the one being unchecked; only the checked
    ''' button's branch runs. The attachment choices are rebuilt for the mode at the same index,
    ''' since AddAttachments maps index plus one to the same five cases. In song mode, entry 1 leads
    ''' to case 2, which needs meeting mode and so adds nothing.
    ''' </summary>
    Private Sub optSelectMeeting_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optSelectMeeting.CheckedChanged, optSelectSong.CheckedChanged

        Dim pintID As Integer

        If optSelectMeeting.Checked = True Then
            cboMeetings.Visible = True
            cboSong.Visible = False
            ' Clearing the items resets SelectedIndex to -1, so the index is saved first and
            ' restored once the five entries are back. Index 3 then shows pnlDocument again.
            pintID = cboAddAttachments.SelectedIndex
            cboAddAttachments.Items.Clear()
            cboAddAttachments.Items.Add("Add attachment...")
            cboAddAttachments.Items.Add("Add any meeting file attachments from selected meeting")
            cboAddAttachments.Items.Add("Add any song file attachments from selected meeting")
            cboAddAttachments.Items.Add("Add a document of songs from selected meeting")
            cboAddAttachments.Items.Add("Add export XML of selected meeting")
            cboAddAttachments.SelectedIndex = pintID
        End If
        If optSelectSong.Checked = True Then
            cboMeetings.Visible = False
            cboSong.Visible = True
            pintID = cboAddAttachments.SelectedIndex
            cboAddAttachments.Items.Clear()
            cboAddAttachments.Items.Add("Add attachment...")
            cboAddAttachments.Items.Add("(option disabled)")
            cboAddAttachments.Items.Add("Add any file attachments from selected song")
            cboAddAttachments.Items.Add("Add a document for selected song")
            cboAddAttachments.Items.Add("Add export XML of selected song")
            cboAddAttachments.SelectedIndex = pintID
        End If
    End Sub


    ''' <summary>
    ''' The menu item's own text becomes the new prefix, so it must read "To:", "Cc:" or "Bcc:" for
    ''' validation and sending to recognize it. Everything before the first tab is replaced, so
    ''' "To:", a tab, the name, a tab and the address becomes "Bcc:" followed by the same tab, name
    ''' and address.
    ''' </summary>
    Private Sub ChangeRecipientType(sender As System.Object, e As System.EventArgs) Handles mnuRecipBCC.Click, mnuRecipCC.Click, mnuRecipTo.Click

        If lstRecipients.SelectedIndex < 0 Then Exit Sub
        If lstRecipients.SelectedItem.ToString.StartsWith(CType(sender, ToolStripMenuItem).Text) Then Exit Sub

        CType(lstRecipients.Items.Item(lstRecipients.SelectedIndex), clsListItem).DisplayText = CType(sender, ToolStripMenuItem).Text & CType(lstRecipients.Items.Item(lstRecipients.SelectedIndex), clsListItem).DisplayText.Substring(CType(lstRecipients.Items.Item(lstRecipients.SelectedIndex), clsListItem).DisplayText.IndexOf(vbTab))
        ' Redraws the list so the changed prefix is shown.
        lstRecipients.Refresh()

    End Sub
    ''' <summary>
    ''' A right click selects the item under the pointer so the recipient-type menu acts on that
    ''' item. Outside any item IndexFromPoint returns -1 and the selection stays as it was.
    ''' </summary>
    Private Sub lstRecipients_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles lstRecipients.MouseDown

        Dim pintX As Integer

        If e.Button = Windows.Forms.MouseButtons.Right Then

            pintX = lstRecipients.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))

            If pintX >= 0 And pintX <= lstRecipients.Items.Count - 1 Then
                lstRecipients.SelectedIndex = pintX
            End If

        End If

    End Sub

    ''' <summary>
    ''' Restores a saved clsEmail into the form. Recipients are stored as full display lines, with
    ''' the address in the third tab field. File list lines are "display|value|extra" as SaveEmail
    ''' writes them; two-part lines are also accepted and lines with any other number of parts are
    ''' skipped.
    ''' </summary>
    Private Sub LoadEmail(ByVal pintID As Integer)

        Dim pstrArray As String()
        Dim pintLoop As Integer
        Dim pclsEmail As New clsEmail

        pclsEmail.LoadRecord(pintID)

        txtSubject.Text = pclsEmail.Subject
        txtBody.Text = pclsEmail.Body

        If pclsEmail.Recipients <> "" Then
            pstrArray = SplitEx(pclsEmail.Recipients, Environment.NewLine)
            For pintLoop = 0 To pstrArray.Length - 1
                ' Blank lines are skipped. Each remaining line needs at least two tabs, because
                ' index 2 is read.
                If pstrArray(pintLoop) <> "" Then lstRecipients.Items.Add(New clsListItem(pstrArray(pintLoop), pstrArray(pintLoop).Split(ControlChars.Tab)(2)))
            Next
        End If

        If pclsEmail.FileList <> "" Then
            pstrArray = SplitEx(pclsEmail.FileList, Environment.NewLine)
            Dim pstrFiles As String()
            For pintLoop = 0 To pstrArray.Length - 1
                pstrFiles = pstrArray(pintLoop).Split("|"c)
                If pstrFiles.Length - 1 = 1 Then
                    lstAttachments.Items.Add(New clsListItem(pstrFiles(0), pstrFiles(1)))
                End If
                If pstrFiles.Length - 1 = 2 Then
                    lstAttachments.Items.Add(New clsListItem(pstrFiles(0), pstrFiles(1), pstrFiles(2)))
                End If
            Next
        End If

        chkZIP.Checked = pclsEmail.ZipFiles

        ' A sent email opens read-only, with Resend shown in place of Save, so it is not edited or
        ' saved over as a draft.
        If pclsEmail.Status = "Sent" Then
            DisableForm()
            cmdResend.Visible = True
            cmdSave.Visible = False
        End If

        pclsEmail = Nothing

    End Sub

    ''' <summary>
    ''' Locks every input used to build the message. It serves both for viewing a sent email and for
    ''' the time while tSend is sending.
    ''' </summary>
    Private Sub DisableForm()
        lstRecipients.Enabled = False
        tbrList.Enabled = False
        cmdAdd.Enabled = False
        txtSubject.ReadOnly = True
        txtBody.ReadOnly = True
        lstAttachments.Enabled = False
        tbrAttachments.Enabled = False
        chkZIP.Enabled = False
        cmdAddAttachment.Enabled = False
        pnlDocument.Enabled = False
        cmdOK.Enabled = False
    End Sub

    ''' <summary>
    ''' Reverses DisableForm control by control. It is used after Resend and after a failed send.
    ''' </summary>
    Private Sub EnableForm()
        lstRecipients.Enabled = True
        tbrList.Enabled = True
        cmdAdd.Enabled = True
        txtSubject.ReadOnly = False
        txtBody.ReadOnly = False
        lstAttachments.Enabled = True
        tbrAttachments.Enabled = True
        chkZIP.Enabled = True
        cmdAddAttachment.Enabled = True
        pnlDocument.Enabled = True
        cmdOK.Enabled = True
    End Sub
    Private Sub cmdResend_Click(sender As System.Object, e As System.EventArgs) Handles cmdResend.Click

        ' With the ID cleared, the next save or send does not load the earlier record, so the sent
        ' email is kept and a new one is stored.
        mintEmailID = 0
        EnableForm()
        Me.cmdResend.Visible = False
        Me.cmdSave.Visible = True
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As System.EventArgs) Handles cmdSave.Click

        ' Saves under the current ID, then sets DialogResult, which closes the form when it is
        ' shown as a dialog.
        SaveEmail("Draft", mintEmailID)
        MessageBox.Show("The message has been saved.", "Message saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' This status-only overload always saves without loading an existing record.
    ''' </summary>
    Private Sub SaveEmail(ByVal pstrStatus As String)
        SaveEmail(pstrStatus, 0)
    End Sub

    ''' <summary>
    ''' When an ID is given the record is loaded first, so saving updates it; with 0 the fields go
    ''' into a new clsEmail. Drafts get gdteNull as the sent date, and any other status gets the
    ''' current time.
    ''' </summary>
    Private Sub SaveEmail(ByVal pstrStatus As String, ByVal pintID As Integer)

        Dim pclsEmail As New clsEmail
        Dim pintLoop As Integer
        Dim pstrCollection As String = ""

        If pintID <> 0 Then pclsEmail.LoadRecord(pintID)

        pclsEmail.Subject = txtSubject.Text
        pclsEmail.Body = txtBody.Text
        If pstrStatus = "Draft" Then
            pclsEmail.DateSent = gdteNull
        Else
            pclsEmail.DateSent = Now
        End If
        pclsEmail.Status = pstrStatus

        For pintLoop = 0 To lstRecipients.Items.Count - 1
            ' Recipients are saved as their display lines joined by line breaks, which is the form
            ' LoadEmail splits apart again.
            pstrCollection &= IIf(pstrCollection = "", "", Environment.NewLine).ToString & lstRecipients.Items(pintLoop).ToString
        Next

        pclsEmail.Recipients = pstrCollection

        pstrCollection = ""

        For pintLoop = 0 To lstAttachments.Items.Count - 1
            ' Each attachment becomes "display|value|extra", the three-part form LoadEmail reads
            ' back.
            pstrCollection &= IIf(pstrCollection = "", "", Environment.NewLine).ToString & lstAttachments.Items(pintLoop).ToString & "|" & CType(lstAttachments.Items(pintLoop), clsListItem).Value & "|" & CType(lstAttachments.Items(pintLoop), clsListItem).ExtraText
        Next

        pclsEmail.FileList = pstrCollection

        pclsEmail.ZipFiles = chkZIP.Checked

        pclsEmail.SaveRecord()

    End Sub

    ''' <summary>
    ''' Bounces the progress bar: the value rises by 1 each tick up to 100, turns, falls to 0 and
    ''' turns again. Once tSend has ended, it starts Timer2, which does the cleanup and stops both
    ''' timers.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick

        mintMonitor += mintMonAdd
        If mintMonitor >= 100 Then
            mintMonitor = 100
            mintMonAdd = -1
        End If
        If mintMonitor <= 0 Then
            mintMonitor = 0
            mintMonAdd = 1
        End If

        pbrSend.Value = mintMonitor

        If tSend.IsAlive = False Then
            Timer2.Enabled = True
        End If

    End Sub
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick

        ' Both timers are stopped first so the cleanup runs only once.
        Timer1.Enabled = False
        Timer2.Enabled = False
        lblSend.Visible = False
        pbrSend.Visible = False

        ' Temp files are deleted only when there were attachments, and any failure to delete is
        ' ignored.
        If lstAttachments.Items.Count > 0 Then

            Try
                DeleteFilesInFolder(Path.Combine(Path.Combine(Path.GetTempPath, "LANBEZA"), "Email"))
            Catch
            End Try
        End If

        ' On success, a non-empty mstrSongList shows frmUpdateCCLI before DialogResult closes the
        ' form. On failure, the form is unlocked for another try.
        If mblnMailSent = True Then

            If mstrSongList <> "" Then
                Using pfrmCCLI As New frmUpdateCCLI
                    pfrmCCLI.TextMessage = "The song book document has been generated and included in the meeting email."
                    pfrmCCLI.ShowDialog()
                End Using
            End If

            Me.DialogResult = Windows.Forms.DialogResult.OK

        Else

            EnableForm()

        End If

    End Sub

    Private Sub cboAddAttachments_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboAddAttachments.SelectedIndexChanged

        ' Index 3 is the document entry in both modes, so only that entry shows the format and
        ' style panel.
        If cboAddAttachments.SelectedIndex = 3 Then
            pnlDocument.Visible = True
        Else
            pnlDocument.Visible = False
        End If

    End Sub
    Private Sub txtEmail_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtEmail.KeyDown

        ' Enter in the address box adds the recipient just as the Add button does.
        ' SuppressKeyPress stops the text box from also processing the key.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            e.SuppressKeyPress = True
            cmdAdd.PerformClick()
        End If

    End Sub
    ''' <summary>
    ''' The pattern "&lt;.*?&gt;" is lazy, so each tag is removed on its own and the text between
    ''' tags remains. Because "." does not match line breaks, a tag split across lines is left in
    ''' place.
    ''' </summary>
    Public Function StripTags(ByVal html As String) As String
        ' StripTags also turns <br/> back into line breaks and &nbsp; back into spaces before
        ' removing tags. For example, "<a href=...>here</a>" becomes "here".
        Return Regex.Replace(html.Replace("<br/>", Environment.NewLine).Replace("&nbsp;", " "), "<.*?>", "")
    End Function

End Class
