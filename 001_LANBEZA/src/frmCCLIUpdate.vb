' Reports the songs that still have outstanding copy counts to the CCLI online reporting portal,
' one song at a time, by driving an embedded WebBrowser. LoadData fills the grid from the SQLite
' Songs table, and Start navigates to the portal. Each fully loaded page that arrives while not
' aborted arms tmrNextProcess, and its tick calls NextProcess. NextProcess is a state machine
' keyed on mintStage that reads the page HTML, fills and clicks form elements, and picks the next
' stage. Each submission reduces the grid row and the song's database record and appends
' tab-separated lines to CCLILog.txt. All helpers act on the grid row in mintCurrent, so they rely
' on it pointing at a valid row.
Imports System.Data.SQLite
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Public Class frmCCLIUpdate

    ''' <summary>
    ''' Current step of NextProcess: 1 shows the login page, 2 checks the login result, 3 moves to
    ''' the next row, 4 reads search results, 5 and 6 finish a music report, and 0 means halted
    ''' after a page it could not interpret.
    ''' </summary>
    Private mintStage As Integer
    ''' <summary>
    ''' Grid row being reported. It starts at -1 so that the first advance in stage 3 lands on row
    ''' 0.
    ''' </summary>
    Private mintCurrent As Integer = -1
    ''' <summary>
    ''' Count of rows that could not be reported. It is shown in the completion message and is not
    ''' reset when a new run starts.
    ''' </summary>
    Private mintErrors As Integer
    ''' <summary>
    ''' When set, a completed page load no longer schedules NextProcess, which lets Cancel or a
    ''' log-write failure stop the sequence.
    ''' </summary>
    Private mblnAbort As Boolean
    Private mblnUpdateMain As Boolean
    ''' <summary>
    ''' Set by LoadData when a photocopy row has a source other than a website or SongSelect, which
    ''' means it will need a songbook choice.
    ''' </summary>
    Private mblnPhotocopy As Boolean
    ''' <summary>
    ''' Source-to-publisher pairs searched by FindPublisher. If it is Nothing, only website and
    ''' SongSelect sources resolve.
    ''' </summary>
    Private marPublishers As List(Of clsPublisher)
    ''' <summary>
    ''' Last DocumentCompleted arguments, kept so that NextProcess can replay the event and re-arm
    ''' the timer without a new page load.
    ''' </summary>
    Private meHold As WebBrowserDocumentCompletedEventArgs
    ''' <summary>
    ''' Ensures the completion message box is shown only once per run. cmdStart_Click resets it.
    ''' </summary>
    Private mblnFinishMessage As Boolean = False
    ''' <summary>
    ''' Opening of the span the portal uses to mark public domain songs. It is matched as a raw
    ''' substring of the page HTML.
    ''' </summary>
    Private mstrPBText As String = "<span title=""Public Domain Song"""

#Region "Properties"

    ''' <summary>
    ''' True once any reported row has the same ID as the song open in the main song form, so the
    ''' caller can tell that form's record was changed underneath it.
    ''' </summary>
    Public ReadOnly Property UpdateMain() As Boolean
        Get
            Return mblnUpdateMain
        End Get
    End Property

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Loads every song with a CCLI number and at least one non-zero count into the grid, in
    ''' case-insensitive title order. Grid cells hold the values as strings, so later checks compare
    ''' against "0".
    ''' </summary>
    Private Sub LoadData()

        Dim objDR As SQLiteDataReader
        Dim intCount As Integer

        ' The music (photocopy) count only counts as outstanding when the photocopy licence is
        ' enabled. Without it, a song whose only non-zero count is CCLIMusic is not listed.
        objDR = DBDataReader("select * from Songs where CCLI <> 0 and (CCLIPrint<>0 or CCLIRecord<>0 or CCLIDigital<>0 or CCLITranslation<>0" & (IIf(INIFile.CCLI.PhotocopyLicence, " or CCLIMusic<>0", "").ToString) & ")" & " order by lower(Title)", False)

        ' Clearing first makes repeated calls replace the grid contents rather than append to
        ' them.
        grdSongs.Rows.Clear()

        Do While objDR.Read

            intCount += 1

            ' Cell order must match the grid's column order. Later code reads the cells by column
            ' name (colID, colCCLI, colMusic, colSource and so on).
            grdSongs.Rows.Add({objDR("ID"), objDR("CCLI").ToString, objDR("Title").ToString, objDR("AuthorWords").ToString, objDR("AuthorMusic").ToString, objDR("CCLIDigital").ToString, objDR("CCLIPrint").ToString, objDR("CCLIRecord").ToString, objDR("CCLITranslation").ToString, objDR("CCLIMusic").ToString, objDR("Source").ToString, objDR("CCLIReported").ToString})

            If INIFile.CCLI.PhotocopyLicence AndAlso (objDR("CCLIMusic").ToString.Trim <> "0" And Not objDR("Source").ToString.Trim.StartsWith("www.") And Not objDR("Source").ToString.ToLower.Trim.Contains("songselect")) Then
                mblnPhotocopy = True
            End If

        Loop

        If INIFile.CCLI.PhotocopyLicence Then
            grdSongs.Columns("colMusic").Visible = True
        End If

        objDR.Close()
        objDR = Nothing

        ' intCount is also used as the progress bar maximum, because NextProcess sets the bar's
        ' value to the current row index.
        lblRecords.Text = intCount.ToString & " record(s) found."

        pbrProgress.Maximum = intCount

    End Sub

    Private Sub frmCCLIUpdate_FontChanged(sender As Object, e As EventArgs) Handles Me.FontChanged

    End Sub

    ''' <summary>
    ''' Signs out of the portal if the loaded page shows a signed-in session, by clicking the link
    ''' whose HTML carries the signOut class.
    ''' </summary>
    Private Sub frmCCLIUpdate_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Checking Document first avoids touching Body when nothing was ever loaded, for example
        ' when the form closes before Start is pressed.
        If (WebBrowser1.Document IsNot Nothing) AndAlso WebBrowser1.Document.Body.OuterHtml.Contains("Sign Out") Then

            ' Sign out of CCLI when finished
            WebBrowser1.Document.GetElementsByTagName("a")(GetElementIndexByKey("a", "button signOut")).InvokeMember("click")

        End If

    End Sub

    ''' <summary>
    ''' Applies the configured delay before opening the form. The setting is in seconds and the
    ''' timer interval is in milliseconds, so a value of 2 gives 2000.
    ''' </summary>
    Private Sub frmCCLIUpdate_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        tmrNextProcess.Interval = INIFile.CCLI.ControlDelay * 1000

        LoadData()

        ' Shares the main window's song pop-up menu with this grid. grdSongs_MouseDown tells that
        ' menu which song was clicked.
        grdSongs.ContextMenuStrip = frmMDIMain.mnuSongPopup

    End Sub

    ''' <summary>
    ''' On a right click, passes the ID of the song under the pointer to the main window's pop-up
    ''' menu, or 0 when the click is not on a data row.
    ''' </summary>
    Private Sub grdSongs_MouseDown(sender As Object, e As MouseEventArgs) Handles grdSongs.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then

            Dim anInfo As DataGridView.HitTestInfo
            Dim intID As Integer

            anInfo = grdSongs.HitTest(e.X, e.Y)
            ' RowIndex is -1 for headers and empty space, so this range test separates real rows
            ' from clicks elsewhere.
            If anInfo.RowIndex >= 0 And anInfo.RowIndex <= (grdSongs.Rows.Count - 1) Then

                intID = CInt((grdSongs.Rows(anInfo.RowIndex).Cells("colID").Value))

                frmMDIMain.SetSongPopupID(intID, False, "")

            Else

                frmMDIMain.SetSongPopupID(0, False, "")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens links that would spawn a new window in this browser instead, so the page-completed
    ''' handler still sees every page.
    ''' </summary>
    Private Sub WebBrowser1_NewWindowExtended(ByVal sender As Object, ByVal e As WebBrowserNewWindowExtendedEventArgs) Handles WebBrowser1.NewWindowExtended

        WebBrowser1.Navigate(e.Url)
        e.Cancel = True

    End Sub

    ''' <summary>
    ''' Does not act on the page directly. It only arms the timer, so NextProcess runs after the
    ''' configured delay instead of inside the browser event.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted

        ' DocumentCompleted can fire for each frame. Requiring the browser's overall ReadyState to
        ' be Complete schedules one step per full page.
        If Me.WebBrowser1.ReadyState = WebBrowserReadyState.Complete AndAlso Not mblnAbort Then

            meHold = e
            tmrNextProcess.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Returns the index, within all elements of the given tag, of the first one whose outer HTML
    ''' contains the key text, or -1 when none does. Keys are raw HTML fragments such as
    ''' name="PrintCount, so they match attribute text as well as content.
    ''' </summary>
    Private Function GetElementIndexByKey(pstrType As String, pstrName As String) As Integer

        Dim intCount As Integer = -1

        ' The collection is fetched again on each pass, so the scan reflects the live document.
        For intLoop As Integer = 0 To WebBrowser1.Document.GetElementsByTagName(pstrType).Count - 1

            If WebBrowser1.Document.GetElementsByTagName(pstrType)(intLoop).OuterHtml.Contains(pstrName) Then
                intCount = intLoop
                Exit For
            End If

        Next

        Return intCount

    End Function

    ''' <summary>
    ''' Stops the run by setting the abort flag. The next page load then does not schedule another
    ''' step, and the buttons return to their idle state.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click

        mblnAbort = True
        cmdStart.Enabled = True
        cmdCancel.Visible = False
        pbrProgress.Visible = False
        lblMessages.Text = ""

    End Sub

    ''' <summary>
    ''' Starts a run from stage 1 at row -1. All further work happens in NextProcess, once the
    ''' portal page has finished loading.
    ''' </summary>
    Private Sub cmdStart_Click(sender As Object, e As EventArgs) Handles cmdStart.Click

        pbrProgress.Visible = True

        mblnAbort = False

        cmdCancel.Visible = True
        cmdStart.Enabled = False

        mblnFinishMessage = False

        ' Turns off the navigation click sound for the whole process, because the run triggers
        ' many page loads.
        URLSecurityZoneAPI.InternetSetFeatureEnabled(URLSecurityZoneAPI.InternetFeaturelist.DISABLE_NAVIGATION_SOUNDS, URLSecurityZoneAPI.SetFeatureOn.PROCESS, True)

        mintStage = 1
        mintCurrent = -1

        lblMessages.Text = "Connecting to CCLI web portal..."
        ' The resulting DocumentCompleted starts the timer, and the first NextProcess call then
        ' handles the login page.
        WebBrowser1.Navigate("https://olr.ccli.com/")

    End Sub

    ''' <summary>
    ''' Returns "OK" for website and SongSelect sources, which need no publisher. Otherwise it
    ''' returns the publisher paired with the trimmed source in marPublishers, or an empty string
    ''' when there is no match or no list.
    ''' </summary>
    Private Function FindPublisher(pstrSource As String) As String

        FindPublisher = ""

        If pstrSource.ToLower.StartsWith("www.") Or pstrSource.ToLower.Contains("songselect") Then

            FindPublisher = "OK"

        ElseIf marPublishers IsNot Nothing Then

            For Each aPub As clsPublisher In marPublishers

                If aPub.Source = pstrSource.Trim Then
                    FindPublisher = aPub.Publisher
                    Exit For
                End If

            Next

        End If

    End Function

    ''' <summary>
    ''' Submits the music report form already filled in for the current row, then clears that row's
    ''' music count in the grid and in the database.
    ''' </summary>
    Private Sub PressSubmitMRL()

        ' The one-second pauses give the page time to settle before the click and to process it
        ' afterwards.
        Pause(1)
        WebBrowser1.Document.GetElementsByTagName("button")(GetElementIndexByKey("button", "submitMRL")).InvokeMember("Click")
        Pause(1)

        ' A status of "OK" marks the row as reported. Any music count is cleared completely,
        ' unlike the print and other counts, which are reduced by at most 9.
        grdSongs.Rows(mintCurrent).Cells("colMusic").Value = 0
        grdSongs.Rows(mintCurrent).Cells("colStatus").Value = "OK"
        ' Flags that the record open in the main song form has been changed here.
        If frmMDIMain.SongForm.SongID = CInt(grdSongs.Rows(mintCurrent).Cells("colID").Value) Then
            mblnUpdateMain = True
        End If

        Dim aSong As New clsSong()
        aSong.LoadRecord(CInt(grdSongs.Rows(mintCurrent).Cells("colID").Value))
        ' Logs only a non-zero count, as the fields user, timestamp, "MRL Music", title, CCLI
        ' number and count joined by tabs, for example "user<TAB>yyyy-MM-dd HH:mm:ss<TAB>MRL
        ' Music<TAB>Title<TAB>12345<TAB>3".
        If aSong.CCLIMusic <> 0 Then
            LogMessage(INIFile.CCLI.User & Chr(9) & Now.ToString("yyyy-MM-dd HH:mm:ss") & Chr(9) & "MRL Music" & Chr(9) & aSong.Title & Chr(9) & aSong.CCLINumber.ToString & Chr(9) & aSong.CCLIMusic.ToString)
        End If
        ' The record is reloaded from the database, so the saved value is 0 even if the grid and
        ' the stored record differed.
        aSong.CCLIMusic = 0
        aSong.SaveRecord()
        aSong = Nothing

    End Sub

    ''' <summary>
    ''' Submits the filled copy report for the current row, then reduces each of the four counts by
    ''' up to 9 in both the grid and the database, logging each non-zero count before the reduction.
    ''' </summary>
    Private Sub PressSubmitCCL()

        ' The button is found by its visible text, so the key includes the surrounding angle
        ' brackets of the label.
        WebBrowser1.Document.GetElementsByTagName("button")(GetElementIndexByKey("button", ">Add to Report<")).InvokeMember("Click")
        Pause(1)

        ' Each count loses at most 9 per submission. For example, 12 becomes 3 and stays
        ' outstanding for a later run, while 7 becomes 0.
        If CInt(grdSongs.Rows(mintCurrent).Cells("colRecord").Value) > 9 Then
            grdSongs.Rows(mintCurrent).Cells("colRecord").Value = CInt(grdSongs.Rows(mintCurrent).Cells("colRecord").Value) - 9
        Else
            grdSongs.Rows(mintCurrent).Cells("colRecord").Value = 0
        End If
        If CInt(grdSongs.Rows(mintCurrent).Cells("colPrint").Value) > 9 Then
            grdSongs.Rows(mintCurrent).Cells("colPrint").Value = CInt(grdSongs.Rows(mintCurrent).Cells("colPrint").Value) - 9
        Else
            grdSongs.Rows(mintCurrent).Cells("colPrint").Value = 0
        End If
        If CInt(grdSongs.Rows(mintCurrent).Cells("colDigital").Value) > 9 Then
            grdSongs.Rows(mintCurrent).Cells("colDigital").Value = CInt(grdSongs.Rows(mintCurrent).Cells("colDigital").Value) - 9
        Else
            grdSongs.Rows(mintCurrent).Cells("colDigital").Value = 0
        End If
        If CInt(grdSongs.Rows(mintCurrent).Cells("colTranslation").Value) > 9 Then
            grdSongs.Rows(mintCurrent).Cells("colTranslation").Value = CInt(grdSongs.Rows(mintCurrent).Cells("colTranslation").Value) - 9
        Else
            grdSongs.Rows(mintCurrent).Cells("colTranslation").Value = 0
        End If

        ' The status is set even though a count above 9 leaves the row partly outstanding.
        grdSongs.Rows(mintCurrent).Cells("colStatus").Value = "OK"

        If frmMDIMain.SongForm.SongID = CInt(grdSongs.Rows(mintCurrent).Cells("colID").Value) Then
            mblnUpdateMain = True
        End If

        Dim aSong As New clsSong()
        aSong.LoadRecord(CInt(grdSongs.Rows(mintCurrent).Cells("colID").Value))
        ' Log lines carry the counts before reduction, so 12 is logged as 12 even though only 9
        ' were taken off.
        If aSong.CCLIPrint <> 0 Then
            LogMessage(INIFile.CCLI.User & Chr(9) & Now.ToString("yyyy-MM-dd HH:mm:ss") & Chr(9) & "CCL Print" & Chr(9) & aSong.Title & Chr(9) & aSong.CCLINumber.ToString & Chr(9) & aSong.CCLIPrint.ToString)
        End If
        If aSong.CCLIDigital <> 0 Then
            LogMessage(INIFile.CCLI.User & Chr(9) & Now.ToString("yyyy-MM-dd HH:mm:ss") & Chr(9) & "CCL Digital" & Chr(9) & aSong.Title & Chr(9) & aSong.CCLINumber.ToString & Chr(9) & aSong.CCLIDigital.ToString)
        End If
        If aSong.CCLIRecord <> 0 Then
            LogMessage(INIFile.CCLI.User & Chr(9) & Now.ToString("yyyy-MM-dd HH:mm:ss") & Chr(9) & "CCL Record" & Chr(9) & aSong.Title & Chr(9) & aSong.CCLINumber.ToString & Chr(9) & aSong.CCLIRecord.ToString)
        End If
        If aSong.CCLITranslation <> 0 Then
            LogMessage(INIFile.CCLI.User & Chr(9) & Now.ToString("yyyy-MM-dd HH:mm:ss") & Chr(9) & "CCL Translation" & Chr(9) & aSong.Title & Chr(9) & aSong.CCLINumber.ToString & Chr(9) & aSong.CCLITranslation.ToString)
        End If

        ' The same reduction as in the grid, applied to the stored record. The grid and the
        ' database therefore agree only if they started equal.
        If aSong.CCLIPrint > 9 Then
            aSong.CCLIPrint = aSong.CCLIPrint - 9
        Else
            aSong.CCLIPrint = 0
        End If
        If aSong.CCLIDigital > 9 Then
            aSong.CCLIDigital = aSong.CCLIDigital - 9
        Else
            aSong.CCLIDigital = 0
        End If
        If aSong.CCLIRecord > 9 Then
            aSong.CCLIRecord = aSong.CCLIRecord - 9
        Else
            aSong.CCLIRecord = 0
        End If
        If aSong.CCLITranslation > 9 Then
            aSong.CCLITranslation = aSong.CCLITranslation - 9
        Else
            aSong.CCLITranslation = 0
        End If
        aSong.SaveRecord()
        aSong = Nothing

    End Sub

    ''' <summary>
    ''' Appends one line to CCLILog.txt in the user data folder. On failure, it warns the user and
    ''' sets the abort flag, so the run stops at the next page load instead of carrying on with
    ''' reports that are not logged.
    ''' </summary>
    Private Sub LogMessage(pstrMessage As String)

        Try

            IO.File.AppendAllText(IO.Path.Combine(gstrUserDataPath, "CCLILog.txt"), pstrMessage & Environment.NewLine)

        Catch ex As Exception

            MessageBox.Show("There was an error while trying to write to the CCLI log file (" & IO.Path.Combine(gstrUserDataPath, "CCLILog.txt") & ")" & Environment.NewLine & ex.Message & Environment.NewLine & "Process aborting", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            mblnAbort = True

        End Try

    End Sub

    ''' <summary>
    ''' Runs one step of the reporting sequence for the page now loaded, chosen by mintStage. Most
    ''' branches end by clicking something that loads a new page, which schedules the next call
    ''' through DocumentCompleted. Branches that expect no page load re-arm the timer themselves.
    ''' </summary>
    Private Sub NextProcess()
        'Stage 1 - Login

        If mintStage = 1 And WebBrowser1.Document.Body.OuterHtml.Contains("Sign Out") Then
            mintStage = 3
            lblMessages.Text = "Updating Copy Report..."
        End If

        ' The login branch runs for stage 1, or for any stage whenever the page carries the email
        ' field, so reaching the login form later in a run sends it through login again.
        If mintStage = 1 Or WebBrowser1.Document.Body.OuterHtml.Contains("id=""EmailAddress") Then

            Dim strUserID As String = ""
            Dim strPassword As String = ""

            ' A missing email field at stage 1 means the portal page did not load as expected, so
            ' the run is reset to idle without changing the stage.
            If WebBrowser1.Document.GetElementById("EmailAddress") Is Nothing Then
                MessageBox.Show("Unable to load the CCLI web portal. Please check your Internet connection and try again.", "Page not found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cmdCancel.Visible = False
                cmdStart.Enabled = True
                pbrProgress.Visible = False
                lblMessages.Text = ""
                Exit Sub

            End If

            lblMessages.Text = "Logging into CCLI portal..."

            ' Asks for the user's details each time. If the dialog is cancelled, the user ID stays
            ' empty and nothing is submitted, leaving the run waiting on the login page.
            Using frmLogin As New frmCCLILogin

                If frmLogin.ShowDialog = Windows.Forms.DialogResult.OK Then
                    strUserID = frmLogin.UserID
                    strPassword = frmLogin.Password
                End If

            End Using

            If strUserID <> "" Then

                mintStage = 2

                WebBrowser1.Document.GetElementById("EmailAddress").SetAttribute("Value", strUserID)
                WebBrowser1.Document.GetElementById("Password").SetAttribute("Value", strPassword)
                ' The first button on the login page is taken to be the submit button. The
                ' resulting page load brings control back here at stage 2.
                WebBrowser1.Document.GetElementsByTagName("button")(0).InvokeMember("Click")
            End If

        Else

            ' Stage 2 classifies the page shown after login as rejected credentials, a signed-in
            ' search page, or something unrecognised.
            If mintStage = 2 Then

                ' The two message texts cover the portal's wording for rejected credentials.
                If WebBrowser1.Document.Body.OuterHtml.Contains("Please enter a valid username/password (Passwords are case sensitive)") Or WebBrowser1.Document.Body.OuterHtml.Contains("Email or password not found") Then
                    MessageBox.Show("An error occurred while attempting to login. Invalid login response returned. " & _
                                                                      "Please check your user ID and password and try again.", _
                                                                      "Invalid login", _
                                                                      MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    mintStage = 1
                    ' Replays the last completed-page event to re-arm the timer. The login page is
                    ' still loaded, so stage 1 asks for the details again.
                    WebBrowser1_DocumentCompleted(Nothing, meHold)
                    Exit Sub
                ElseIf WebBrowser1.Document.Body.OuterHtml.Contains("name=""SearchTerm") Then

                    ' It worked, we're in!

                    mintStage = 3

                    lblMessages.Text = "Updating Copy Report..."

                Else

                    ' There was an error in processing web page information

                    mintStage = 0
                    ' Unrecognised page: stage 0 matches none of the later branches, so the run
                    ' stops here and the buttons are reset.
                    cmdCancel.Visible = False
                    cmdStart.Enabled = True
                    pbrProgress.Visible = False
                    lblMessages.Text = ""
                    MessageBox.Show("An error occurred during the login process. Unable to interpret web information." & Environment.NewLine & _
                            "This could mean that CCLI have changed their web pages and therefore they no longer look the way this program expects them to look." & Environment.NewLine & _
                            "Please try again, but it may mean that an update the this program is required. Please check for updates to make sure you are running the latest version of the program.", "Web page error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub

                End If

            End If

            ' Stages 5 and 6 were set when a website or SongSelect source was chosen and the timer
            ' re-armed. This later tick submits the music report and moves to the next row.
            If mintStage = 5 Then
                PressSubmitMRL()
                mintStage = 3
            End If

            If mintStage = 6 Then
                PressSubmitMRL()
                mintStage = 3
            End If

            ' Stage 4 reads the search results for the current row's CCLI number and reports
            ' whatever counts it can.
            If mintStage = 4 Then

                ' A public domain song needs no report, so its four counts are cleared in the grid
                ' and the database and the row is marked Skipped. The music count is left as it
                ' is.
                If WebBrowser1.Document.Body.OuterHtml.Contains("This a public domain song and no reporting needed.") Or WebBrowser1.Document.Body.OuterHtml.Contains(mstrPBText) Then
                    grdSongs.Rows(mintCurrent).Cells("colRecord").Value = 0
                    grdSongs.Rows(mintCurrent).Cells("colPrint").Value = 0
                    grdSongs.Rows(mintCurrent).Cells("colDigital").Value = 0
                    grdSongs.Rows(mintCurrent).Cells("colTranslation").Value = 0
                    grdSongs.Rows(mintCurrent).Cells("colStatus").Value = "Skipped"

                    Dim aSong As New clsSong()
                    aSong.LoadRecord(CInt(grdSongs.Rows(mintCurrent).Cells("colID").Value))
                    aSong.CCLIPrint = 0
                    aSong.CCLIDigital = 0
                    aSong.CCLIRecord = 0
                    aSong.CCLITranslation = 0
                    aSong.SaveRecord()

                    mintStage = 3

                ElseIf WebBrowser1.Document.Body.OuterHtml.Contains("No Search Results Found") Then

                    ' Nothing is submitted for a failed search. The counts stay non-zero, so the
                    ' song is listed again next time.
                    grdSongs.Rows(mintCurrent).Cells("colStatus").Value = "Error - not found"
                    mintErrors += 1
                    mintStage = 3

                ElseIf Not WebBrowser1.Document.Body.OuterHtml.Contains("</span>" & grdSongs.Rows(mintCurrent).Cells("colCCLI").Value.ToString) Then

                    ' The result page must contain a closing span immediately followed by the
                    ' row's CCLI number. Otherwise it is treated as the wrong song and counted as
                    ' an error.
                    grdSongs.Rows(mintCurrent).Cells("colStatus").Value = "Error"
                    mintErrors += 1
                    mintStage = 3

                Else

                    ' blnChanged records whether any count field was filled, so the copy report is
                    ' submitted only when there is something to report.
                    Dim intCount As Integer
                    Dim blnChanged As Boolean = False

                    ' Each of the four blocks fills one input field, found through its name
                    ' attribute, with the row's count, and skips counts of "0". A field missing
                    ' from the page is left alone rather than raising an error.
                    If grdSongs.Rows(mintCurrent).Cells("colDigital").Value.ToString <> "0" Then

                        intCount = GetElementIndexByKey("input", "name=""DigitalCount")

                        Dim e As HtmlElement = Nothing
                        If intCount >= 0 Then e = WebBrowser1.Document.GetElementsByTagName("input")(intCount)

                        If e IsNot Nothing Then
                            e.SetAttribute("value", grdSongs.Rows(mintCurrent).Cells("colDigital").Value.ToString)
                            blnChanged = True
                        End If

                    End If

                    If grdSongs.Rows(mintCurrent).Cells("colPrint").Value.ToString <> "0" Then

                        intCount = GetElementIndexByKey("input", "name=""PrintCount")

                        Dim e As HtmlElement = Nothing
                        If intCount >= 0 Then e = WebBrowser1.Document.GetElementsByTagName("input")(intCount)

                        If e IsNot Nothing Then
                            e.SetAttribute("value", grdSongs.Rows(mintCurrent).Cells("colPrint").Value.ToString)
                            blnChanged = True
                        End If

                    End If

                    If grdSongs.Rows(mintCurrent).Cells("colRecord").Value.ToString <> "0" Then

                        intCount = GetElementIndexByKey("input", "name=""RecordingCount")

                        Dim e As HtmlElement = Nothing
                        If intCount >= 0 Then e = WebBrowser1.Document.GetElementsByTagName("input")(intCount)

                        If e IsNot Nothing Then
                            e.SetAttribute("value", grdSongs.Rows(mintCurrent).Cells("colRecord").Value.ToString)
                            blnChanged = True
                        End If

                    End If

                    If grdSongs.Rows(mintCurrent).Cells("colTranslation").Value.ToString <> "0" Then

                        intCount = GetElementIndexByKey("input", "name=""TranslationCount")

                        Dim e As HtmlElement = Nothing
                        If intCount >= 0 Then e = WebBrowser1.Document.GetElementsByTagName("input")(intCount)

                        If e IsNot Nothing Then
                            e.SetAttribute("value", grdSongs.Rows(mintCurrent).Cells("colTranslation").Value.ToString)
                            blnChanged = True
                        End If

                    End If

                    ' The copy report is submitted before the music report, and both work on the
                    ' same results page.
                    If blnChanged Then
                        PressSubmitCCL()
                    End If

                    ' A music report needs both a non-zero count and a source. Rows lacking a
                    ' source are marked "Source missing" below instead.
                    If grdSongs.Rows(mintCurrent).Cells("colMusic").Value.ToString <> "0" And grdSongs.Rows(mintCurrent).Cells("colSource").Value.ToString <> "" Then

                        ' Need to update a music (MRL) report for this song

                        Dim strSource As String = grdSongs.Rows(mintCurrent).Cells("colSource").Value.ToString

                        ' The first input whose HTML contains "Yes" is clicked to open the music
                        ' section, and then the number of copies is entered.
                        WebBrowser1.Document.GetElementsByTagName("input")(GetElementIndexByKey("input", "Yes")).InvokeMember("Click")

                        WebBrowser1.Document.GetElementsByTagName("input")(GetElementIndexByKey("input", "name=""Copies")).SetAttribute("value", grdSongs.Rows(mintCurrent).Cells("colMusic").Value.ToString)

                        If Not strSource.ToLower.StartsWith("www.") And Not strSource.ToLower.Contains("songselect") Then

                            ' Handle SongBook publications

                            WebBrowser1.Document.GetElementsByTagName("input")(GetElementIndexByKey("input", "rbgSheetMusicSouceSB")).InvokeMember("Click")
                            Pause(1)

                            If GetPublisherList() Then     ' Will display a form to indicate which publisher
                                PressSubmitMRL()
                            Else
                                mintErrors += 1
                                ' When no songbook was chosen, the form is cancelled through the
                                ' link with tab index 8 and the row counts as an error.
                                WebBrowser1.Document.GetElementsByTagName("a")(GetElementIndexByKey("a", "tabIndex=""8""")).InvokeMember("Click") ' The cancel button
                            End If

                            mintStage = 3

                        End If

                        ' Website sources pick the portal's website option whose HTML contains the
                        ' source text, then wait one timer tick at stage 5 before submitting.
                        If strSource.ToLower.StartsWith("www.") Then

                            ' Handle website publications

                            mintStage = 5

                            WebBrowser1.Document.GetElementsByTagName("input")(GetElementIndexByKey("input", "rbgSheetMusicSouceWS")).InvokeMember("Click")
                            Pause(1)

                            If GetElementIndexByKey("option", grdSongs.Rows(mintCurrent).Cells("colSource").Value.ToString) >= 0 Then

                                ' Copies the matching option's value into the WebsiteID select and
                                ' fires its onchange handler, because the page reacts to that
                                ' event rather than to the value alone.
                                WebBrowser1.Document.GetElementsByTagName("select")(GetElementIndexByKey("select", "WebsiteID")).SetAttribute("value", WebBrowser1.Document.GetElementsByTagName("option")(GetElementIndexByKey("option", grdSongs.Rows(mintCurrent).Cells("colSource").Value.ToString)).GetAttribute("value"))
                                WebBrowser1.Document.GetElementsByTagName("select")(GetElementIndexByKey("select", "WebsiteID")).InvokeMember("onchange")

                                ' Re-arms the timer directly, because selecting an option is not
                                ' expected to load a new page and so would not schedule the next
                                ' step.
                                tmrNextProcess.Enabled = True

                                Exit Sub

                            Else

                                ' The source must appear among the portal's listed websites.
                                ' Otherwise the row is marked and counted as an error, and no
                                ' music report is sent.
                                grdSongs.Rows(mintCurrent).Cells("colStatus").Value = "URL not listed"
                                mintErrors += 1
                                mintStage = 3

                            End If

                        End If

                        ' SongSelect sources only need the SongSelect option. Submission happens
                        ' on the next tick at stage 6.
                        If strSource.ToLower.Contains("songselect") Then

                            ' Handle SongSelect publications

                            mintStage = 6

                            WebBrowser1.Document.GetElementsByTagName("input")(GetElementIndexByKey("input", "rbgSheetMusicSouceSS")).InvokeMember("Click")

                            tmrNextProcess.Enabled = True

                            Exit Sub

                        End If

                    ElseIf grdSongs.Rows(mintCurrent).Cells("colMusic").Value.ToString <> "0" And grdSongs.Rows(mintCurrent).Cells("colSource").Value.ToString = "" Then

                        ' This row gets no music report. Its copy report, if any, has already been
                        ' handled above.
                        grdSongs.Rows(mintCurrent).Cells("colStatus").Value = "Source missing"

                    End If

                    ' Every other outcome of stage 4 moves on to the next row in this same call.
                    mintStage = 3

                End If

            End If

            ' Stage 3 moves to the next row. Past the last row, the run finishes and reports the
            ' total error count. Otherwise it searches the portal for the row's CCLI number, and
            ' that page load brings control back at stage 4.
            If mintStage = 3 Then

                mintCurrent += 1
                If mintCurrent > (grdSongs.Rows.Count - 1) Then

                    pbrProgress.Visible = False
                    cmdCancel.Visible = False
                    cmdStart.Enabled = True
                    lblMessages.Text = ""

                    ' This guard keeps the completion message to one per run, even if stage 3 is
                    ' reached again after the last row.
                    If Not mblnFinishMessage Then
                        mblnFinishMessage = True

                        If mintErrors = 0 Then
                            MessageBox.Show("CCLI Copy Reporting updates completed!", "Completed", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show("CCLI Copy Reporting updates completed with " & mintErrors.ToString & " errors.", "Complete with errors", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End If

                Else

                    ' The bar's maximum is the row count, so the last row shows one step short of
                    ' full.
                    pbrProgress.Value = mintCurrent

                    mintStage = 4

                    ' Enters the row's CCLI number in the search box and clicks the search button,
                    ' found through its onclick script text.
                    WebBrowser1.Document.GetElementById("SearchTerm").SetAttribute("Value", grdSongs.Rows(mintCurrent).Cells("colCCLI").Value.ToString)
                    WebBrowser1.Document.GetElementsByTagName("button")(GetElementIndexByKey("button", "onclick=""return $('#SearchTerm')")).InvokeMember("Click")

                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Disables the timer before working, so each page load or re-arm runs NextProcess exactly
    ''' once.
    ''' </summary>
    Private Sub tmrNextProcess_Tick(sender As Object, e As EventArgs) Handles tmrNextProcess.Tick

        tmrNextProcess.Enabled = False
        NextProcess()

    End Sub

    ''' <summary>
    ''' Offers the songbooks listed on the music report form and selects the user's choice. It
    ''' returns False, and sets the row status, when no list is available or the user cancels.
    ''' </summary>
    Private Function GetPublisherList() As Boolean

        ' Need to get the list of publishers

        Dim strPublisherList As String = WebBrowser1.Document.GetElementById("SongbookID").InnerHtml

        ' An empty SongbookID list means the portal has no songbook to choose, so the row is
        ' marked and the caller counts it as an error.
        If strPublisherList <> "" Then

            ' Splitting the raw HTML on closing option tags leaves one piece per option, with text
            ' after the final tag as a last piece.
            Dim items() As String = System.Text.RegularExpressions.Regex.Split(strPublisherList, "</option>")
            Dim anItem As String
            Dim arItems As New List(Of String)

            For intLoop As Integer = 0 To items.Length - 1
                ' Keeps only the text after the first ">", which is the option's visible label.
                ' For example, <option value="4">Hymns</option> gives "Hymns".
                anItem = items(intLoop).Substring(items(intLoop).IndexOf(">") + 1).Trim
                ' Drops the portal's placeholder entry, so list position 0 in the dialog is the
                ' select's entry at index 1.
                If anItem <> "Select a Songbook" Then arItems.Add(anItem)
            Next

            Using frm As New frmCCLIPublisher
                frm.SetSource = grdSongs.Rows(mintCurrent).Cells("colSource").Value.ToString
                frm.SetSongbooks = arItems
                frm.SetSong = "Title: " & grdSongs.Rows(mintCurrent).Cells("colTitle").Value.ToString & Environment.NewLine & _
                              "Source: " & grdSongs.Rows(mintCurrent).Cells("colSource").Value.ToString

                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Adds 1 to allow for the placeholder. For example, picking the first songbook
                    ' sets selectedIndex "1". The onchange call then lets the page react as if the
                    ' user had chosen it.
                    WebBrowser1.Document.GetElementsByTagName("select")(GetElementIndexByKey("select", "SongbookID")).SetAttribute("selectedIndex", (frm.SelectedSongbookIndex + 1).ToString)
                    WebBrowser1.Document.GetElementsByTagName("select")(GetElementIndexByKey("select", "SongbookID")).InvokeMember("onchange")
                    Return True
                Else
                    grdSongs.Rows(mintCurrent).Cells("colStatus").Value = "No publisher selected"
                    Return False
                End If
            End Using

        Else

            grdSongs.Rows(mintCurrent).Cells("colStatus").Value = "No publisher available"
            Return False

        End If


    End Function

#End Region

End Class
