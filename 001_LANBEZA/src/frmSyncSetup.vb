''' <summary>
''' A six-page wizard that gathers settings for turning the open database into a synchronised one,
''' then runs the upgrade and can email contacts afterwards. mintPage holds the current page. Next
''' and Previous change it and then call ResetPages, which redraws the whole display from that value
''' alone. Next checks the page being left (pages 3, 4 and 5) before moving on, and leaving page 5
''' builds the summary shown on page 6. Finish passes the chosen options to mcSyncDB, lists its
''' progress messages in lstProgress, and on success may open frmEmail before setting the form's
''' DialogResult to OK.
''' </summary>
Public Class frmSyncSetup
    Inherits LANBEZA.frmBaseForm

    ''' <summary>
    ''' Current page, from 1 to 6. It starts at 1 so the ResetPages call in Load shows the first
    ''' page.
    ''' </summary>
    Private mintPage As Integer = 1
    ''' <summary>
    ''' Fonts from the most recent ResetPages call, kept so the next call can dispose them once the
    ''' labels use the new pair.
    ''' </summary>
    Private mBodyFont As Font
    Private mHeaderFont As Font
    ''' <summary>
    ''' Declared WithEvents so mcSyncDB_ProcessMessage receives the messages this object raises.
    ''' </summary>
    Private WithEvents mcSyncDB As New LANBEZA.modCreateDB.clsUpdateSyncDB

    ''' <summary>
    ''' The page only advances when the check for it passes. A failed check exits before the
    ''' increment, so the user stays on the same page with the error icon shown.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        If mintPage < 6 Then
            ' Clears earlier errors so a field that has been corrected no longer shows its icon.
            ErrorProvider1.Clear()
            Select Case mintPage
                Case 3
                    ' Trim makes a value of only spaces count as empty.
                    If txtReplicationFolder.Text.Trim = "" Then
                        ErrorProvider1.SetError(txtReplicationFolder, "You must specify a sync folder before continuing.")
                        ErrorProvider1.SetIconAlignment(txtReplicationFolder, ErrorIconAlignment.MiddleLeft)
                        Exit Sub
                    End If
                Case 4
                    If txtBaselineDB.Text.Trim = "" Then
                        ErrorProvider1.SetError(txtBaselineDB, "You must specify a Baseline DB filename before continuing.")
                        ErrorProvider1.SetIconAlignment(txtBaselineDB, ErrorIconAlignment.MiddleLeft)
                        Exit Sub
                    End If
                Case 5
                    ' The body is required only when sending is checked. An empty body with the
                    ' box unchecked passes.
                    If txtEmailBody.Text.Trim = "" And chkSendEmail.Checked Then
                        ErrorProvider1.SetError(txtEmailBody, "If you want to send an email, you must specify some email text.")
                        ErrorProvider1.SetIconAlignment(txtEmailBody, ErrorIconAlignment.TopLeft)
                        Exit Sub
                    End If
                    ' The summary is rebuilt each time page 5 is left, so going back, changing the
                    ' folder and pressing Next again shows the new folder.
                    Label16.Text = "We're now ready to finish the setup!" & Environment.NewLine & Environment.NewLine & _
                                   "Summary of actions:" & Environment.NewLine & Environment.NewLine & _
                                   vbTab & "● Backup current database" & Environment.NewLine & _
                                   vbTab & "● Update DB with synchronisation tables and fields" & Environment.NewLine & _
                                   vbTab & "● Create a Baseline DB and copy it to the """ & txtReplicationFolder.Text & """ folder." & Environment.NewLine
                    ' The email bullet appears only when sending is chosen.
                    If chkSendEmail.Checked Then Label16.Text &= vbTab & "● Send email to all active contacts with email addresses" & Environment.NewLine
                    Label16.Text &= Environment.NewLine & "Click 'Finish' to complete this Wizard."
            End Select
            mintPage += 1
            ResetPages()

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds panels, fonts, icons, title and buttons from mintPage alone, so callers only need
    ''' to set mintPage before calling it.
    ''' </summary>
    Private Sub ResetPages()
        'get rid of all of them
        pnlPage1.Visible = False
        pnlPage2.Visible = False
        pnlPage3.Visible = False
        pnlPage4.Visible = False
        pnlPage5.Visible = False
        pnlPage6.Visible = False

        ' Both fonts take lblPage1Text's current name and size. Since lblPage1Text then gets the
        ' regular font, the next call still reads a non-bold base font.
        Dim bodyFont As New Font(lblPage1Text.Font.Name, lblPage1Text.Font.Size)
        Dim headerFont As New Font(lblPage1Text.Font.Name, lblPage1Text.Font.Size, FontStyle.Bold)

        'reset all bullet items too
        lblPage1Text.Font = bodyFont
        lblPage2Text.Font = bodyFont
        lblPage3Text.Font = bodyFont
        lblPage4Text.Font = bodyFont
        lblPage5Text.Font = bodyFont
        lblPage6Text.Font = bodyFont
        ' The old pair is disposed only after the labels have been moved onto the new fonts.
        If mBodyFont IsNot Nothing Then mBodyFont.Dispose()
        If mHeaderFont IsNot Nothing Then mHeaderFont.Dispose()
        mBodyFont = bodyFont
        mHeaderFont = headerFont

        'completed items first
        If mintPage > 1 Then lblPage1Icon.ImageKey = "complete"
        If mintPage > 2 Then lblPage2Icon.ImageKey = "complete"
        If mintPage > 3 Then lblPage3Icon.ImageKey = "complete"
        If mintPage > 4 Then lblPage4Icon.ImageKey = "complete"
        If mintPage > 5 Then lblPage5Icon.ImageKey = "complete"
        If mintPage > 6 Then lblPage6Icon.ImageKey = "complete"
        If mintPage < 2 Then lblPage2Icon.ImageKey = ""
        If mintPage < 3 Then lblPage3Icon.ImageKey = ""
        If mintPage < 4 Then lblPage4Icon.ImageKey = ""
        If mintPage < 5 Then lblPage5Icon.ImageKey = ""
        If mintPage < 6 Then lblPage6Icon.ImageKey = ""

        ' Default button states. Page 1 then disables Previous, and page 6 swaps Next for Finish.
        cmdFinish.Enabled = False
        cmdPrevious.Enabled = True
        cmdNext.Enabled = True

        'now show the current page
        Select Case mintPage
            Case 1
                lblPage1Icon.ImageKey = "current"
                lblPage1Text.Font = headerFont
                cmdPrevious.Enabled = False
                ' The title comes from the panel's Tag, so each panel's Tag must be set or
                ' ToString on Nothing fails.
                lblTitle.Text = pnlPage1.Tag.ToString()
                pnlPage1.Visible = True
                ' Docking to Fill and bringing the panel to the front make it cover the content
                ' area above the hidden panels.
                pnlPage1.Dock = DockStyle.Fill
                pnlPage1.BringToFront()

            Case 2
                lblPage2Icon.ImageKey = "current"
                lblPage2Text.Font = headerFont
                lblTitle.Text = pnlPage2.Tag.ToString()
                pnlPage2.Visible = True
                pnlPage2.Dock = DockStyle.Fill
                pnlPage2.BringToFront()

            Case 3
                lblPage3Icon.ImageKey = "current"
                lblPage3Text.Font = headerFont
                lblTitle.Text = pnlPage3.Tag.ToString()
                pnlPage3.Visible = True
                pnlPage3.Dock = DockStyle.Fill
                pnlPage3.BringToFront()

            Case 4
                lblPage4Icon.ImageKey = "current"
                lblPage4Text.Font = headerFont
                lblTitle.Text = pnlPage4.Tag.ToString()
                pnlPage4.Visible = True
                pnlPage4.Dock = DockStyle.Fill
                pnlPage4.BringToFront()

            Case 5
                lblPage5Icon.ImageKey = "current"
                lblPage5Text.Font = headerFont
                lblTitle.Text = pnlPage5.Tag.ToString()
                pnlPage5.Visible = True
                pnlPage5.Dock = DockStyle.Fill
                pnlPage5.BringToFront()

            Case 6
                lblPage6Icon.ImageKey = "current"
                lblPage6Text.Font = headerFont
                cmdNext.Enabled = False
                cmdFinish.Enabled = True
                lblTitle.Text = pnlPage6.Tag.ToString()
                pnlPage6.Visible = True
                pnlPage6.Dock = DockStyle.Fill
                pnlPage6.BringToFront()

        End Select
    End Sub

    ''' <summary>
    ''' Going back does no checks, so values entered on later pages are kept.
    ''' </summary>
    Private Sub cmdPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        If mintPage > 1 Then
            mintPage -= 1
            ResetPages()
        End If
    End Sub

    Private Sub cmdFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFolder.Click
        ' Repositions this form before the dialog opens. Only an OK result replaces the folder
        ' text, so Cancel keeps what was there.
        CenterToParent()
        Dim dlgOpen As New FolderBrowserDialog
        dlgOpen.Description = "Select folder where sync files will be saved"
        Dim result As DialogResult = dlgOpen.ShowDialog(Me)
        dlgOpen.Dispose()
        If result = Windows.Forms.DialogResult.OK Then
            txtReplicationFolder.Text = dlgOpen.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Shows page 1 and fills in a default email body. The &lt;filename&gt; placeholder is left in
    ''' the text as written.
    ''' </summary>
    Private Sub frmSyncSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ResetPages()

        txtEmailBody.Text = "We are implementing a synchronised database on Church Music Organiser to make it easier to distribute changes to everyone. If you want to be part of this you need to follow a couple of steps:" & Environment.NewLine & Environment.NewLine & _
        "1. Download and install the latest version of Church Music Organiser. You can get it from http://www.product-site.example/downloads." & Environment.NewLine & _
        "2. You should have received an email inviting you to join our shared folder on DropBox. Follow the steps in that email to connect to DropBox and establish a connection to the shared folder." & Environment.NewLine & _
        "3. Copy the Baseline database file from the shared folder to your local computer. This file is called <filename>. You can rename the file on your local computer if you want." & Environment.NewLine & _
        "4. Open the database in Church Music Organiser by going to the 'File' menu and selecting 'Open Database'. When you open this file, you will be asked to select the shared folder. Select the Dropbox folder you have set." & Environment.NewLine & Environment.NewLine & _
        "And that's it! You will need to sync your database regularly, probably every day, to keep it up to date. To do this, go to the 'File' menu, select 'Synchronisation' and then click 'Sync DB' (or press Ctrl+Shift+S)." & Environment.NewLine & Environment.NewLine & _
        "If you have any problems please let me know."
    End Sub

    Private Sub chkSendEmail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSendEmail.CheckedChanged
        ' The subject and body controls show only while sending is chosen, which matches the page
        ' 5 check.
        txtEmailBody.Visible = chkSendEmail.Checked
        lblEmailBody.Visible = chkSendEmail.Checked
        lblEmailSubject.Visible = chkSendEmail.Checked
        txtEmailSubject.Visible = chkSendEmail.Checked
    End Sub

    ''' <summary>
    ''' Navigation is disabled while the upgrade runs. UpgradeDatabase receives the allow-updates
    ''' flag, the offline flag, the sync folder and the baseline filename.
    ''' </summary>
    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        ' Label16 changes from the summary to a progress heading above lstProgress.
        Label16.Text = "Progress:"
        lstProgress.Visible = True
        cmdPrevious.Enabled = False
        cmdFinish.Enabled = False

        'first, run the main update 
        If mcSyncDB.UpgradeDatabase(chkAllowUpdates.Checked, chkOfflineSync.Checked, txtReplicationFolder.Text, txtBaselineDB.Text) = False Then
            MessageBox.Show("The synchronisation setup wizard encountered an error. No changes have been made.", _
                      "Errors encountered", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' On failure Previous and Finish are enabled again, so the user can change settings
            ' and retry.
            cmdPrevious.Enabled = True
            cmdFinish.Enabled = True
        Else
            If chkSendEmail.Checked Then
                ' The properties are set on the frmEmail default instance before it is shown as a
                ' dialog.
                frmEmail.Subject = txtEmailSubject.Text
                frmEmail.Body = txtEmailBody.Text
                frmEmail.AllContacts = True
                ' Cancelling the email only shows a notice; the upgrade already done still counts
                ' as success.
                If frmEmail.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    MessageBox.Show("Sending the email was aborted.", "Email", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            'success. Inform user and finish wizard
            MessageBox.Show("The synchronisation setup wizard has completed successfully!", _
                      "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Setting DialogResult on a modal form closes it and gives OK to the caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub mcSyncDB_ProcessMessage(ByVal pstrMessage As String) Handles mcSyncDB.ProcessMessage
        ' Each message is added in the order received. DoEvents lets the list repaint before
        ' control goes back to the code that raised the event.
        lstProgress.Items.Add(pstrMessage)
        Application.DoEvents()
    End Sub

End Class
