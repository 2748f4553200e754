' Searches the SongSelect web portal through the embedded WebBrowser1, signs in when needed,
' scrapes the result list into grdResults, then loads a chosen song's details and lyrics in a
' separate browser so the user can save it to the song database. WebBrowser1 work is a stage
' machine in mintStage: cmdSubmit picks the starting stage, and each DocumentCompleted event
' advances it through home page, sign-in form, post-login or organisation page, and results
' parsing. A grid click starts a second stage machine in mintSongStage on a fresh mwebSong
' browser, which fills the edit boxes and enables the download link. Option Compare Text makes the
' VB = and <> string tests below case-insensitive, but not String.Contains or IndexOf.
Option Compare Text

Imports System.Text.RegularExpressions

''' <summary>
''' WebBrowser1 lives as long as the form, so a signed-in session carries over between searches,
''' while each selected song gets its own short-lived browser.
''' </summary>
Public Class frmCCLIDownload

    ''' <summary>
    ''' Stays True until tmrAfterLoad first ticks; while True, both Submit and the Enter key in the
    ''' search box do nothing.
    ''' </summary>
    Dim mblnLoading As Boolean = True
    ''' <summary>
    ''' 0 = idle or abandoned, 1 = home page requested, 2 = sign-in page requested, 3 = credentials
    ''' submitted or organisation choice pending, 4 = search results expected; DocumentCompleted
    ''' ignores pages while this is 0.
    ''' </summary>
    Dim mintStage As Integer = 0
    ''' <summary>
    ''' Already URL-encoded, so the paging links append it straight into the query string.
    ''' </summary>
    Dim mstrSearchTerm As String
    ''' <summary>
    ''' 0 until a results page has been parsed; the paging links treat 0 as "no results yet".
    ''' </summary>
    Dim mintPageNum As Integer
    ''' <summary>
    ''' 1 = song details page expected, 2 = lyrics page expected, 3 = lyrics handled;
    ''' WebSong_DocumentCompleted acts only when this is at least 1.
    ''' </summary>
    Dim mintSongStage As Integer
    ''' <summary>
    ''' Indexed by grid row: entry N holds the relative song link plus "/viewlyrics" for row N, and
    ''' is left Nothing for rows without a lyrics icon.
    ''' </summary>
    Dim mstrLyricsLinks() As String
    ''' <summary>
    ''' Absolute song page address taken from the grid's colLink cell; used both by the song browser
    ''' and by the View link.
    ''' </summary>
    Dim mstrSongLink As String
    Dim mstrSongLyricsLink As String
    Dim mblnGetLyrics As Boolean
    ''' <summary>
    ''' Read by the caller through UpdateMain after the form closes.
    ''' </summary>
    Dim mblnUpdateMain As Boolean   'tracks if any downloads were successful
    ''' <summary>
    ''' Created on each Display click and disposed when its pages have been processed or when
    ''' another song is picked.
    ''' </summary>
    Dim mwebSong As ExtendedWebBrowser
    ''' <summary>
    ''' Switched on only through the admin key combination in KeyUp; level 1 appends a URL trace
    ''' under c:\temp, level 2 also dumps page HTML there.
    ''' </summary>
    Dim mblnDebug As Boolean = False
    Dim mintDebugLevel As Integer = 1

    Public ReadOnly Property UpdateMain As Boolean
        Get
            Return mblnUpdateMain
        End Get
    End Property

#Region "SongSelect page controls"
    ''' <summary>
    ''' Builds a clsSong from whatever is in the edit boxes, which the user may have changed after
    ''' the scrape, and saves it as a CCLI SongSelect song.
    ''' </summary>
    Private Sub lnkDownload_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDownload.LinkClicked
        Dim lobjSong As New clsSong

        ' A CCLI number is required; the other fields may be blank.
        If txtCCLI.Text = "" Then
            MessageBox.Show("No value has been entered in the CCLI reference box. Unable to download a song from CCLI without the CCLI reference number.", "CCLI Reference Number Missing", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        With lobjSong
            .Title = txtTitle.Text
            .AuthorMusic = txtAuthor.Text
            .Copyright = txtCopyright.Text
            .KeySignature = txtKey.Text
            .CCLINumber = ValInt(txtCCLI.Text)
            .Source = "CCLI SongSelect"
            .Words = txtLyrics.Text
            ' Both parts are tested: the group is added only when the box is ticked and a group
            ' name is present.
            If chkGroup.Checked And cboGroup.Text <> "" Then
                .Grouping.AddGroup(cboGroup.Text)
            End If
            .OHDOrder = txtOHDOrder.Text

            .SaveRecord()

            ' The bookmark takes .SongID after SaveRecord has run.
            If chkBookmark.Checked Then
                gcBookmarks.AddSong(.SongID)
            End If

        End With

        lobjSong = Nothing

        mblnUpdateMain = True

        MessageBox.Show("The song has been added to the database.", "Song downloaded", MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' ClearSong also disables the Download link, so the same entry cannot be saved twice
        ' without picking the row again.
        ClearSong()

    End Sub

    ''' <summary>
    ''' Resets the results and song panels, then chooses where the browser stage machine starts from
    ''' the state of WebBrowser1's current page.
    ''' </summary>
    Private Sub cmdSubmit_Click(sender As System.Object, e As System.EventArgs) Handles cmdSubmit.Click

        If mblnLoading Then Exit Sub

        ClearSong()
        grdResults.Rows.Clear()
        Label3.Text = "Search results"
        lnkNext.Enabled = False
        lnkPrev.Enabled = False
        lblSummary.Text = ""
        ' Submit stays disabled until DocumentCompleted finishes or abandons the flow and turns it
        ' back on.
        cmdSubmit.Enabled = False

        'Disable the navigation sound (windows sound), because it can be quite annoying unless it is genuinely needed
        URLSecurityZoneAPI.InternetSetFeatureEnabled(URLSecurityZoneAPI.InternetFeaturelist.DISABLE_NAVIGATION_SOUNDS, URLSecurityZoneAPI.SetFeatureOn.PROCESS, True)

        ' The search text is encoded for the query string, with spaces as plus signs.
        mstrSearchTerm = System.Net.WebUtility.UrlEncode(txtSearch.Text)
        ' First search of the session: no page has loaded yet, so the flow starts from the home
        ' page at stage 1.
        If WebBrowser1.Document Is Nothing And mintStage = 0 Then
            'Not logged in first time here
            mintStage = 1
            ' Cleared so the paging links stay inert until results arrive.
            mintPageNum = 0
            lblMessages.Text = "Connecting to CCLI SongSelect web portal..."
            WebBrowser1.Navigate("https://songselect.ccli.com/")
            Exit Sub
        Else
            ' The sign-out link on the current page is taken as proof that the session is still
            ' signed in.
            If Not (WebBrowser1.Document.Body.OuterHtml).Contains("/Account/SignOut") Then
                'HTML document content doesn't contain the Sign Out button, hence not logged on
                mintStage = 1
                lblMessages.Text = "Reconnecting to CCLI SongSelect web portal..."
                WebBrowser1.Navigate("https://songselect.ccli.com/")
                Exit Sub
            Else
                'Logged in already. No need to log on again...
                mintStage = 4
                lblMessages.Text = "Initiating search..."
                ' A signed-in session jumps straight to stage 4, so the next completed page is
                ' parsed as results.
                WebBrowser1.Navigate("https://songselect.ccli.com/search/results?SearchText=" & mstrSearchTerm)
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Every page load in WebBrowser1 ends up here; the stage in mintStage decides whether the page
    ''' is treated as the home page, the sign-in form, a post-login page or a results page. The
    ''' handler also calls itself, and tmrForceProgress calls it, so sender and e are never relied
    ''' on.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        ' Turned off on each entry and back on only when the document is missing, so the timer
        ' keeps retrying this handler until a document appears.
        tmrForceProgress.Enabled = False

        If mblnDebug And mintDebugLevel > 0 Then
            Try
                If Not IO.Directory.Exists("c:\temp") Then IO.Directory.CreateDirectory("c:\temp")
                IO.File.AppendAllText("c:\temp\cclidownload_trace.txt", "WebDefault" & Environment.NewLine)
                IO.File.AppendAllText("c:\temp\cclidownload_trace.txt", DirectCast(WebBrowser1, ExtendedWebBrowser).Url.ToString & Environment.NewLine)
                IO.File.AppendAllText("c:\temp\cclidownload_trace.txt", DirectCast(WebBrowser1, ExtendedWebBrowser).ReadyState.ToString & Environment.NewLine)
            Catch ex As Exception
                'do nothing here
            End Try
        End If

        ' Pages that load while idle, such as pop-ups or the page left over from an abandoned
        ' flow, are ignored.
        If mintStage < 1 Then Exit Sub
        ' With connection type 1 an Interactive or Complete page is accepted, with type 0 only
        ' Complete; for any other setting both clauses are false and the page is always processed.
        If ((INIFile.CCLI.WebBrowserConnectionType = 1 And Not WebBrowser1.ReadyState = WebBrowserReadyState.Interactive And Not WebBrowser1.ReadyState = WebBrowserReadyState.Complete) Or (INIFile.CCLI.WebBrowserConnectionType = 0 And Not WebBrowser1.ReadyState = WebBrowserReadyState.Complete)) Then Exit Sub

        If WebBrowser1.Document Is Nothing Then
            tmrForceProgress.Enabled = True
            Exit Sub
        End If

        ' Stage 1 only uses the home page load as a trigger to open the sign-in page.
        If mintStage = 1 Then
            'Not logged in first time here
            lblMessages.Text = "Logging into CCLI portal..."
            mintStage = 2
            WebBrowser1.Navigate("https://profile.ccli.com/account/signin?appContext=SongSelect&returnUrl=https%3a%2f%2fsongselect.ccli.com%2f")
            Exit Sub
        End If

        ' Only stage 2 can reach this test, since stage 1 exited above; if the sign-in request
        ' landed on a signed-in page, login is skipped and the stage 3 branch goes on to search.
        If mintStage < 3 And WebBrowser1.Document.Body.OuterHtml.Contains("/Account/SignOut") Then
            'No need to log in
            mintStage = 3
        End If

        If mintStage = 2 Then
            ' The EmailAddress field identifies the sign-in form; any other page at this stage
            ' ends the flow at stage 0.
            If Not WebBrowser1.Document.Body.InnerHtml.Contains("EmailAddress") Then
                'Unrecognised screen, maybe a lost connection or browser is not connecting at all
                lblMessages.Text = ""
                cmdSubmit.Enabled = True
                mintStage = 0
                MessageBox.Show("Unable to load the CCLI web portal. Please check your Internet connection and try again.", "Page not found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim lstrUserID As String = ""
            Dim lstrPassword As String = ""
            Using lfrmLogin As New frmCCLILogin
                If lfrmLogin.ShowDialog = Windows.Forms.DialogResult.OK Then
                    lstrUserID = lfrmLogin.UserID
                    lstrPassword = lfrmLogin.Password
                End If
            End Using
            ' A cancelled login dialog leaves the user ID empty and falls through to the reset
            ' below.
            If lstrUserID <> "" Then
                ' Set before the click so the page that follows the form post is handled by the
                ' stage 3 branch.
                mintStage = 3
                WebBrowser1.Document.GetElementById("EmailAddress").SetAttribute("Value", lstrUserID)
                WebBrowser1.Document.GetElementById("Password").SetAttribute("Value", lstrPassword)
                ' The first button on the sign-in page is clicked as the submit button.
                WebBrowser1.Document.GetElementsByTagName("button")(0).InvokeMember("click")
                Exit Sub
            End If
            lblMessages.Text = ""
            cmdSubmit.Enabled = True
            mintStage = 0
        ElseIf mintStage = 3 Then
            ' After login the portal may ask for an organisation. Buttons that are blank or offer
            ' to join one are skipped, and lobjButtonIndexes maps each dialog entry back to its
            ' button, e.g. buttons [Join, A, blank, B] give indexes [1, 3], so choosing the second
            ' entry clicks button 3.
            If WebBrowser1.Document.Body.OuterHtml.Contains("please select an organization") Then
                Dim lblnOK As Boolean = False
                Dim lintSelect As Integer = -1
                Dim lobjButtonIndexes As New List(Of Integer)
                Using lfrmSelect As New frmCCLISelectOrganisation
                    With WebBrowser1.Document.GetElementsByTagName("button")
                        For lintIndex = 0 To .Count - 1
                            If Not .Item(lintIndex).InnerText.Contains("Join an organization") And .Item(lintIndex).InnerText.Trim <> "" Then
                                lfrmSelect.AddOrganisation(.Item(lintIndex).InnerText.Trim)
                                lobjButtonIndexes.Add(lintIndex)
                            End If
                        Next
                    End With
                    If lfrmSelect.ShowDialog = Windows.Forms.DialogResult.OK Then
                        lblnOK = True
                        lintSelect = lfrmSelect.SelectedIndex
                    End If
                End Using
                If Not lblnOK Then
                    mintStage = 0
                    lblMessages.Text = ""
                    cmdSubmit.Enabled = True
                    Exit Sub
                End If
                ' The stage stays at 3, so the page after this click is checked again here and
                ' then leads to the search.
                WebBrowser1.Document.GetElementsByTagName("button")(lobjButtonIndexes(lintSelect)).InvokeMember("click")
                Exit Sub
            End If
            ' The apostrophe appears HTML-encoded because the body markup, not its text, is
            ' searched.
            If WebBrowser1.Document.Body.OuterHtml.Contains("Sorry, we couldn&#39;t find that email/password combination") Or WebBrowser1.Document.Body.OuterHtml.Contains("Email or password not found") Then
                lblMessages.Text = ""
                cmdSubmit.Enabled = True
                MessageBox.Show("An error occurred while attempting to login. Invalid login response returned. Please check your user ID and password and try again.", "Invalid login", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Rerunning at stage 1 sends the browser back to the sign-in page, so the user
                ' gets another try.
                mintStage = 1
                WebBrowser1_DocumentCompleted(Nothing, Nothing)
                Exit Sub
            End If
            mintStage = 4
            lblMessages.Text = "Initiating search..."
            WebBrowser1.Navigate("https://songselect.ccli.com/search/results?SearchText=" & mstrSearchTerm)
        ElseIf mintStage = 4 Then
            ' Stage 4 also handles pages requested by the paging links, since nothing moves the
            ' stage past 4.
            lblMessages.Text = "Extracting results..."
            Dim lobjDOC As HtmlDocument
            lobjDOC = WebBrowser1.Document
            ' Line feeds are removed so the marker searches below run over the body markup as one
            ' line.
            Dim lstrHTML As String = lobjDOC.Body.InnerHtml.Replace(vbLf, "")
            grdResults.Visible = True
            grdResults.Rows.Clear()
            Label3.Text = "Search results"

            Dim lintPos As Integer
            Dim lstrSearchResults As String
            Dim lstrResult As String
            Dim lstrCCLINumber As String
            Dim lstrLink As String
            Dim lstrTitle As String
            Dim lstrAuthors As String
            Dim lblnLyrics As Boolean
            Dim lblnLead As Boolean
            Dim lblnChord As Boolean
            Dim lblnVocal As Boolean
            Dim lintElementCount As Integer

            Try
                If mblnDebug And mintDebugLevel > 1 Then IO.File.WriteAllText("c:\temp\htmlresults.txt", lstrHTML)
            Catch ex As Exception
                'do nothing;
            End Try

            lintElementCount = 0

            ' The stage stays at 4, so a new search from Submit goes straight to the results
            ' address.
            If lstrHTML.Contains("We were unable to find results for") Then
                lblMessages.Text = ""
                cmdSubmit.Enabled = True
                MessageBox.Show("There are no results that match the search term you provided.", "No results", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf lstrHTML.Contains("This page can’t be displayed") Then
                mintStage = 1
                WebBrowser1_DocumentCompleted(sender, e)
                Exit Sub
            End If


            ' When no pagination list is found, a "Back to Search Results" link is clicked if one
            ' exists, and the page it loads is parsed by this same stage 4 branch.
            Dim lintPagination As Integer = GetElementIndexByKey("ul", "pagination")
            If lintPagination = -1 OrElse lobjDOC.GetElementsByTagName("ul")(lintPagination) Is Nothing Then
                For Each lobjElement As HtmlElement In lobjDOC.GetElementsByTagName("a")
                    If lobjElement.InnerText.Contains("Back to Search Results") Then
                        lobjElement.InvokeMember("click")
                        Exit Sub
                    End If
                Next
            End If

            Dim lstrAllPages As String = If(lintPagination = -1, "", lobjDOC.GetElementsByTagName("ul")(lintPagination).InnerHtml)
            Dim lblnNoNavigation As Boolean = False

            ' The results section and the page-controls block are cut out as strings and parsed by
            ' text search instead of through the DOM.
            lstrSearchResults = GetHTMLElement(lstrHTML, "<section class=""page-section", "</section>", lintElementCount)
            Dim lstrPageNumbers As String = GetHTMLElement(lstrHTML, "<div class=""row page-controls", "</div>", lintElementCount)
            ' The current-page item's text becomes the page number, e.g. <li
            ' class="current">3</li> gives 3; if that item holds nested markup or is missing, the
            ' results are shown as a single page with both paging links off.
            If lstrPageNumbers.Contains("<li class=""current"">") Then
                Dim lstrCurrentPage As String = GetHTMLElement(lstrPageNumbers, "<li class=""current"">", "</li>").Replace("<li class=""current"">", "").Replace("</li>", "")
                If Not lstrCurrentPage.StartsWith("<") Then
                    mintPageNum = CInt(lstrCurrentPage)
                Else
                    mintPageNum = 1
                    lblnNoNavigation = True
                End If
            Else
                mintPageNum = 1
                lblnNoNavigation = True
            End If

            If Not lblnNoNavigation Then

                ' Both links start enabled; each "arrow unavailable" item is then checked, and a
                ' "previous page" or "Next page" label inside it, before its closing </li>,
                ' disables that link.
                lintPos = 0
                lnkPrev.Enabled = True
                lnkNext.Enabled = True

                ' IndexOf returns -1 once no further disabled arrow exists, which ends the loop.
                Do Until lintPos = -1
                    lintPos = lstrPageNumbers.IndexOf("<li class=""arrow unavailable", lintPos + 1)
                    If lintPos > -1 Then
                        Dim lintLI As Integer = lstrPageNumbers.IndexOf("</li>", lintPos)
                        If lstrPageNumbers.IndexOf("previous page", lintPos) >= 0 And lstrPageNumbers.IndexOf("previous page", lintPos) < lintLI Then
                            lnkPrev.Enabled = False
                        End If
                        If lstrPageNumbers.IndexOf("Next page", lintPos) >= 0 And lstrPageNumbers.IndexOf("Next page", lintPos) < lintLI Then
                            lnkNext.Enabled = False
                        End If
                    End If
                Loop

                ' The last enabled arrow item is read as the link to the final page, and its
                ' CurrentPage= value is the page count, e.g. CurrentPage=7" gives "7" because the
                ' start is moved past the 12 characters of "CurrentPage=".
                Dim lintPosL As Integer = lstrPageNumbers.LastIndexOf("<li class=""arrow""")
                Dim lintPosR As Integer = lstrPageNumbers.IndexOf("CurrentPage=", lintPosL) + 12
                Dim lstrLastPage As String = lstrPageNumbers.Substring(lintPosR, lstrPageNumbers.IndexOf("""", lintPosR) - lintPosR)
                Label3.Text = "Search results (Page " & mintPageNum & " of " & lstrLastPage & ")"

            Else

                Label3.Text = "Search results"
                lnkPrev.Enabled = False
                lnkNext.Enabled = False

            End If

            lintElementCount = 0
            Dim lintArrayIndex As Integer = 0
            ' Resized on every results page; since the grid was cleared above, array index and
            ' grid row index advance together.
            ReDim mstrLyricsLinks(10)

            Do
                ' Each pass takes the next song-result block as lintElementCount grows; an empty
                ' result ends the loop.
                lstrResult = GetHTMLElement(lstrSearchResults, "<div class=""song-result""", "</div>", lintElementCount)
                If lstrResult <> "" Then

                    Dim lintInnerElementCount As Integer = 0
                    ' The song anchor is the first link whose href starts with /Songs/;
                    ' GetHTMLHRef then reads its address.
                    Dim lstrLinkHTML As String = GetHTMLElement(lstrResult, "<a ", "href=""/Songs/", "</a>", lintInnerElementCount)
                    lstrLink = GetHTMLHRef(lstrLinkHTML)
                    ' The CCLI number is the text between "songs/" and the next "/", found
                    ' case-insensitively; for href="/Songs/12345/title" the start lands on "1" and
                    ' the length works out to 5, giving "12345".
                    lstrCCLINumber = lstrLinkHTML.Substring(lstrLinkHTML.IndexOf("songs/", StringComparison.OrdinalIgnoreCase) + 6, (lstrLinkHTML.IndexOf("/", lstrLinkHTML.IndexOf("songs/", StringComparison.OrdinalIgnoreCase) + 6, StringComparison.OrdinalIgnoreCase) + 1) - (lstrLinkHTML.IndexOf("songs/", StringComparison.OrdinalIgnoreCase) + 7))
                    lintInnerElementCount = 1
                    lstrTitle = GetHTMLElement(lstrLinkHTML, ">", "<", lintInnerElementCount).Replace(">", "").Replace("<", "").Trim

                    lintInnerElementCount = 0
                    ' Authors come from the text of the subtitle paragraph, with any leftover
                    ' angle brackets removed.
                    lstrAuthors = GetHTMLElement(GetHTMLElement(lstrResult, "<p class=""song-result-subtitle", "</p>"), ">", "<").Replace(">", "").Replace("<", "").Trim

                    lintInnerElementCount = 0
                    ' Splitting the content block at each "</a>" leaves one piece per resource
                    ' icon, and the icon class names set the four flags.
                    Dim lstrImages() As String = Regex.Split(GetHTMLElement(lstrResult, "<div class=""song-result-content", "</div>", lintInnerElementCount), "</a>")
                    lblnLyrics = False
                    lblnChord = False
                    lblnLead = False
                    lblnVocal = False
                    For lintInner = 0 To lstrImages.Length - 1
                        If lstrImages(lintInner).Contains("icon-lyrics") Then
                            lblnLyrics = True
                            ' A lyrics link is stored only for results that show the lyrics icon.
                            mstrLyricsLinks(lintArrayIndex) = lstrLink & "/viewlyrics"
                        End If
                        If lstrImages(lintInner).Contains("icon-chord") Then
                            lblnChord = True
                        End If
                        If lstrImages(lintInner).Contains("icon-lead") Then
                            lblnLead = True
                        End If
                        If lstrImages(lintInner).Contains("icon-vocal") Then
                            lblnVocal = True
                        End If
                    Next

                    ' Column order must match the grid design; grdResults_CellContentClick reads
                    ' the colLink, colCCLI, colTitle, colAuthors and colLyrics cells back by name.
                    grdResults.Rows.Add("Display", "https://songselect.ccli.com" & lstrLink, lstrCCLINumber, lstrTitle, lstrAuthors, "", lblnLyrics, lblnLead, lblnChord, lblnVocal)

                    lintElementCount += 1
                    lintArrayIndex += 1

                End If
            Loop Until lstrResult = ""

            lblMessages.Text = ""
            cmdSubmit.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Pages that would open a new window are loaded in WebBrowser1 instead, so the stage machine
    ''' still sees them.
    ''' </summary>
    Private Sub WebBrowser1_NewWindowExtended(sender As Object, e As WebBrowserNewWindowExtendedEventArgs) Handles WebBrowser1.NewWindowExtended
        '-- Handle pop-up window
        WebBrowser1.Navigate(e.Url)
        e.Cancel = True
    End Sub

    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub lnkNext_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkNext.LinkClicked
        ' The stage is still 4, so the requested page is parsed by DocumentCompleted like the
        ' first one.
        If mstrSearchTerm = "" Or mintPageNum = 0 Then Exit Sub
        lblMessages.Text = "Requesting page..."
        WebBrowser1.Navigate("https://songselect.ccli.com/search/results?SearchText=" & mstrSearchTerm & "&CurrentPage=" & (mintPageNum + 1).ToString)
    End Sub

    Private Sub lnkPrev_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkPrev.LinkClicked
        ' Blocked on page 1, so the request never asks for page 0.
        If mstrSearchTerm = "" Or mintPageNum <= 1 Then Exit Sub
        lblMessages.Text = "Requesting page..."
        WebBrowser1.Navigate("https://songselect.ccli.com/search/results?SearchText=" & mstrSearchTerm & "&CurrentPage=" & (mintPageNum - 1).ToString)
    End Sub

    ''' <summary>
    ''' Only the Display button column starts a download of song details, and header clicks (row -1)
    ''' are ignored.
    ''' </summary>
    Private Sub grdResults_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdResults.CellContentClick
        If e.ColumnIndex = 0 And e.RowIndex >= 0 And e.RowIndex <= grdResults.RowCount - 1 Then
            ClearSong()
            mintSongStage = 1
            lblMessages.Text = "Requesting song details..."

            ' The previous song browser is detached before disposal so its late events cannot
            ' overwrite the new song's fields.
            If Not mwebSong Is Nothing Then
                RemoveHandler mwebSong.DocumentCompleted, AddressOf WebSong_DocumentCompleted
                mwebSong.Dispose()
                mwebSong = Nothing
            End If

            If mwebSong Is Nothing Then
                mwebSong = New ExtendedWebBrowser()
                mwebSong.ScriptErrorsSuppressed = True
                AddHandler mwebSong.DocumentCompleted, AddressOf WebSong_DocumentCompleted
            End If

            txtTitle.Text = grdResults.Rows(e.RowIndex).Cells("colTitle").Value.ToString
            txtAuthor.Text = grdResults.Rows(e.RowIndex).Cells("colAuthors").Value.ToString
            txtCCLI.Text = grdResults.Rows(e.RowIndex).Cells("colCCLI").Value.ToString
            mstrSongLink = grdResults.Rows(e.RowIndex).Cells("colLink").Value.ToString
            mblnGetLyrics = CBool(grdResults.Rows(e.RowIndex).Cells("colLyrics").Value)
            ' Rows without a lyrics icon have no array entry, giving just the site address, but
            ' their colLyrics flag is False, so the lyrics step is skipped.
            mstrSongLyricsLink = "https://songselect.ccli.com" & mstrLyricsLinks(e.RowIndex)

            ' Loading the song page starts the song stage machine at stage 1.
            mwebSong.Navigate(mstrSongLink)
        End If

    End Sub

    Private Sub WebSong_DocumentCompleted(sender As Object, e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        Try
            If mblnDebug And mintDebugLevel > 0 Then
                IO.File.AppendAllText("c:\temp\cclidownload_trace.txt", "WebSong" & Environment.NewLine)
                IO.File.AppendAllText("c:\temp\cclidownload_trace.txt", DirectCast(sender, ExtendedWebBrowser).Url.ToString & Environment.NewLine)
                IO.File.AppendAllText("c:\temp\cclidownload_trace.txt", DirectCast(sender, ExtendedWebBrowser).ReadyState.ToString & Environment.NewLine)
            End If
        Catch ex As Exception
            'do nothing here
        End Try

        If mintSongStage >= 1 Then
            ' Same readiness test as for WebBrowser1; And binds tighter than Or, so the
            ' unbracketed type 0 clause reads the same.
            If (INIFile.CCLI.WebBrowserConnectionType = 1 And Not DirectCast(sender, ExtendedWebBrowser).ReadyState = WebBrowserReadyState.Interactive And Not DirectCast(sender, ExtendedWebBrowser).ReadyState = WebBrowserReadyState.Complete) Or INIFile.CCLI.WebBrowserConnectionType = 0 And Not DirectCast(sender, ExtendedWebBrowser).ReadyState = WebBrowserReadyState.Complete Then Exit Sub

            Dim lstrHTML As String = DirectCast(sender, ExtendedWebBrowser).Document.Body.OuterHtml
            Dim lobjThemes As New List(Of String)
            Dim lstrLyricsHTML As String = ""

            Dim lstrTempSection As String
            Dim lintPos As Integer

            If mintSongStage = 1 Then

                Dim lstrSongDetails As String
                Dim lintElementCount As Integer = 0

                'get the details section
                lstrSongDetails = GetHTMLElement(lstrHTML, "<section class=""page-section song-info""", "</section>", lintElementCount)

                Try
                    If mblnDebug And mintDebugLevel > 1 Then IO.File.WriteAllText("c:\temp\htmlsong.txt", lstrHTML)
                Catch ex As Exception
                    'do nothing;
                End Try

                'Format should be © dddd, <Publisher>
                'Get the copyright info
                lintPos = 0
                lstrTempSection = lstrSongDetails.Substring(lstrSongDetails.IndexOf("<li>Copyrights</li>"), (lstrSongDetails.IndexOf("</ul>", lstrSongDetails.IndexOf("<li>Copyrights</li>")) - lstrSongDetails.IndexOf("<li>Copyrights</li>")))
                Dim lstrCopyright() As String = Regex.Split(lstrTempSection.Replace("<li>", ""), "</li>")
                Dim lstrYear As String = ""
                For lintPos = 0 To lstrCopyright.Length - 1
                    If txtCopyright.Text = "" And lstrCopyright(lintPos).Trim.Length > 4 Then
                        lstrYear = lstrCopyright(lintPos).Trim.Substring(0, 4)
                    End If
                    ' Option Compare Text makes this skip of the heading item case-insensitive.
                    If lstrCopyright(lintPos) <> "Copyrights" Then
                        txtCopyright.Text &= IIf(txtCopyright.Text = "", IIf(IsNumeric(lstrYear), "© ", "").ToString & "", ", ").ToString & lstrCopyright(lintPos).Trim
                    End If
                Next
                If txtCopyright.Text.ToLower.Contains("public domain") Then txtCopyright.Text = "Public Domain"


                'Get the Key
                'Check that the webpage actually holds the Original Key element
                If lstrHTML.Contains("Original Key: ") Then
                    ' The key is the list item's text with its tags removed; the Unicode flat and
                    ' sharp signs become "b" and "#", so "B♭" is stored as "Bb".
                    lstrTempSection = GetHTMLElement(lstrHTML, "<li>Original Key:", "</li>")
                    lstrTempSection = lstrTempSection.Replace("<li>Original Key:", "").Replace("</li>", "").Replace("<strong>", "").Replace("</strong>", "")
                    lstrTempSection = lstrTempSection.Replace(ChrW(&H266D), "b")
                    lstrTempSection = lstrTempSection.Replace(ChrW(&H266F), "#")
                    lstrTempSection = lstrTempSection.Replace("Unknown", "")
                    ' Runs after "Unknown" so a shortened "Unk" label also leaves the key blank.
                    lstrTempSection = lstrTempSection.Replace("Unk", "")
                    txtKey.Text = lstrTempSection.Trim
                End If

                'Get the themes
                If lstrSongDetails.Contains(">Themes<") Then
                    ' Themes are the items between the "Themes" heading and the next </ul>; each
                    ' item's text after its first ">" (the link text) is collected.
                    lstrTempSection = lstrSongDetails.Substring(lstrSongDetails.IndexOf("<li>Themes</li>"), (lstrSongDetails.IndexOf("</ul>", lstrSongDetails.IndexOf("<li>Themes</li>")) - lstrSongDetails.IndexOf("<li>Themes</li>")))
                    Dim lstrThemesList() As String = Regex.Split(lstrTempSection.Replace("<li>", "").Replace("</a>", ""), "</li>")
                    For lintPos = 0 To lstrThemesList.Length - 1
                        If lstrThemesList(lintPos) <> "Themes" Then
                            lobjThemes.Add(lstrThemesList(lintPos).Substring(lstrThemesList(lintPos).IndexOf(">") + 1))
                        End If
                    Next
                End If

                ' The lyrics box is cleared first, so only the lyrics link and the row's lyrics
                ' flag decide whether the lyrics page is fetched.
                txtLyrics.Text = ""
                If txtLyrics.Text = "" And mstrSongLyricsLink <> "" And mblnGetLyrics Then
                    lblMessages.Text = "Requesting song lyrics..."
                    ' The same browser goes on to the lyrics page, and its completion is handled
                    ' by the stage 2 branch below.
                    mintSongStage = 2
                    DirectCast(sender, ExtendedWebBrowser).Navigate(mstrSongLyricsLink)
                    Exit Sub
                End If

                lblMessages.Text = ""

            End If

            If mintSongStage = 2 Then

                ' Any page at this stage that is not the lyrics page, such as an intermediate
                ' redirect, triggers another request for the lyrics address.
                If Not DirectCast(sender, ExtendedWebBrowser).Url.ToString.Contains("viewlyrics") Then
                    DirectCast(sender, ExtendedWebBrowser).Navigate(mstrSongLyricsLink)
                    Exit Sub
                End If

                Try
                    If mblnDebug And mintDebugLevel > 1 Then IO.File.WriteAllText("c:\temp\htmllyrics.txt", lstrHTML)
                Catch ex As Exception
                    'do nothing;
                End Try


                ' Stage 3 matches neither branch, so any later event would only reach the clean-up
                ' at the end.
                mintSongStage = 3

                If lstrHTML.Contains("<div id=""LyricsText""") Then

                    lintPos = 0
                    lstrLyricsHTML = GetHTMLElement(lstrHTML, "<div id=""LyricsText""", "</div>", lintPos)

                    ' When the site withholds lyrics, its message is shown in the formatted view
                    ' and nothing is put in the edit box.
                    If lstrLyricsHTML.Contains("According to our agreement with the song owner, we do not have permission to display lyrics in SongSelect at this time.") Then
                        txtLyrics.Text = ""
                        rtfLyrics.Text = "According to our agreement with the song owner, we do not have permission to display lyrics in SongSelect at this time."
                        optLyricsView.Checked = True
                        lstrLyricsHTML = ""
                    End If

                    If lstrLyricsHTML.Contains("Lyrics for this song are unavailable at this time.") Then
                        txtLyrics.Text = ""
                        rtfLyrics.Text = "Lyrics for this song are unavailable at this time."
                        optLyricsView.Checked = True
                        lstrLyricsHTML = ""
                    End If


                    If lstrLyricsHTML <> "" Then
                        ' Line endings are normalised: CRLF pairs are parked as "~~", lone CR or
                        ' LF become CRLF, then the pairs are restored, e.g. "a<CRLF>b<LF>c"
                        ' becomes "a<CRLF>b<CRLF>c".
                        lstrLyricsHTML = lstrLyricsHTML.Replace(Environment.NewLine, "~~")
                        lstrLyricsHTML = lstrLyricsHTML.Replace(vbCr, vbLf)
                        lstrLyricsHTML = lstrLyricsHTML.Replace(vbLf, Environment.NewLine)
                        lstrLyricsHTML = lstrLyricsHTML.Replace("~~", Environment.NewLine)

                        ' Drops the first line, which holds the opening tag of the lyrics block.
                        lstrLyricsHTML = lstrLyricsHTML.Substring(lstrLyricsHTML.IndexOf(Environment.NewLine) + Environment.NewLine.Length)
                        If lstrLyricsHTML.Contains("CCLI Song") Then
                            ' Everything from the "CCLI Song" footer onward is cut off.
                            lstrLyricsHTML = lstrLyricsHTML.Substring(0, lstrLyricsHTML.IndexOf("CCLI Song"))
                        End If
                        lstrLyricsHTML = XMLUnfix(lstrLyricsHTML)
                        lstrLyricsHTML = lstrLyricsHTML.Replace(vbTab, "")

                        ' Each CCLI section marker in gcLyric is turned into that section's name.
                        ' Markers with "#" are tried with numbers 99 down to 1, so "Verse 12" is
                        ' replaced before "Verse 1" could match its first characters; sections
                        ' flagged Default get an empty name.
                        For Each lobjSection As clsLyricSection In gcLyric.Sections
                            For Each lstrMarker As String In lobjSection.CCLIMarkers
                                If lstrMarker <> "" Then
                                    If lstrMarker.Contains("#") Then
                                        For lintCtr = 99 To 1 Step -1
                                            lstrLyricsHTML = ReplaceStr(lstrLyricsHTML, lstrMarker.Replace("#", lintCtr.ToString), IIf(lobjSection.Default, "", lobjSection.Name).ToString, StringComparison.OrdinalIgnoreCase)
                                        Next
                                    Else
                                        lstrLyricsHTML = ReplaceStr(lstrLyricsHTML, lstrMarker, lobjSection.Name, StringComparison.OrdinalIgnoreCase)
                                    End If
                                End If
                            Next
                        Next

                        lstrLyricsHTML = ReplaceStr(lstrLyricsHTML, "(TAG)", "", StringComparison.OrdinalIgnoreCase)
                        ' Each pass shortens runs of blank lines, e.g. five line breaks become
                        ' four, then three, then two.
                        For lintCtr = 1 To 10
                            lstrLyricsHTML = lstrLyricsHTML.Replace(Environment.NewLine & Environment.NewLine & Environment.NewLine, Environment.NewLine & Environment.NewLine)
                        Next
                        lstrLyricsHTML = ExtraTrim(lstrLyricsHTML)

                        txtLyrics.Text = lstrLyricsHTML

                    End If

                End If

                lblMessages.Text = ""

            End If

            ' Reached after stage 1 without lyrics as well as after the lyrics page, so the song
            ' can be saved either way.
            lnkDownload.Enabled = True
            lnkView.Enabled = True

            ' The browser is released from inside its own event, so each selected song is
            ' processed by a browser created for it.
            RemoveHandler mwebSong.DocumentCompleted, AddressOf WebSong_DocumentCompleted
            mwebSong.Dispose()
            mwebSong = Nothing

        End If
    End Sub
#End Region

    ''' <summary>
    ''' Clears the song panel and disables Download and View; the formatted lyrics view and the
    ''' group list entries are left as they are.
    ''' </summary>
    Private Sub ClearSong()
        lnkDownload.Enabled = False
        lnkView.Enabled = False
        txtAuthor.Text = ""
        txtCCLI.Text = ""
        txtCopyright.Text = ""
        txtKey.Text = ""
        txtLyrics.Text = ""
        txtTitle.Text = ""
        txtOHDOrder.Text = ""
        cboGroup.SelectedIndex = -1
        chkGroup.Checked = False
        chkBookmark.Checked = False
    End Sub

    ''' <summary>
    ''' Returns the index among elements of the given tag of the first one whose markup contains the
    ''' key, or -1 when none matches.
    ''' </summary>
    Private Function GetElementIndexByKey(pstrType As String, pstrName As String) As Integer
        Dim lintCtr As Integer

        GetElementIndexByKey = -1
        For lintCtr = 0 To WebBrowser1.Document.GetElementsByTagName(pstrType).Count - 1
            If WebBrowser1.Document.GetElementsByTagName(pstrType)(lintCtr).OuterHtml.Contains(pstrName) Then
                GetElementIndexByKey = lintCtr
                Exit For
            End If
        Next

    End Function

    Private Sub frmCCLIDownload_FontChanged(sender As Object, e As System.EventArgs) Handles Me.FontChanged
    End Sub

    ''' <summary>
    ''' Admin-only keys: Ctrl+D switches debug output on for the life of the form, and Ctrl+NumPad1
    ''' or Ctrl+NumPad2 choose the trace level; nothing here switches debug off.
    ''' </summary>
    Private Sub frmCCLIDownload_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.Control And e.KeyCode = Keys.D And INIFile.AdminMode Then
            mblnDebug = True
        End If

        If e.Control And e.KeyCode = Keys.NumPad1 And INIFile.AdminMode Then
            mintDebugLevel = 1
        End If
        If e.Control And e.KeyCode = Keys.NumPad2 And INIFile.AdminMode Then
            mintDebugLevel = 2
        End If
    End Sub

    Private Sub frmCCLIDownload_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Fills the group combo with the song group titles, sorted without regard to case.
        PopulateList("SELECT GroupTitle from GroupTitles where [Type] = 'SONG' order by lower(GroupTitle)", cboGroup)
    End Sub

    ''' <summary>
    ''' Shows the selected song's page in a modal viewer; mstrSongLink stays set after the song
    ''' browser is disposed.
    ''' </summary>
    Private Sub lnkView_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkView.LinkClicked
        Using lfrmView As New frmWebViewer()
            lfrmView.WebBrowser1.Navigate(mstrSongLink)
            lfrmView.ShowDialog()
        End Using
    End Sub

    Private Sub chkGroup_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkGroup.CheckedChanged
        cboGroup.Visible = chkGroup.Checked
    End Sub

    ''' <summary>
    ''' The progress bar is shown, and reset to 0, whenever a status message is present, and hidden
    ''' when it is cleared.
    ''' </summary>
    Private Sub lblMessages_TextChanged(sender As Object, e As System.EventArgs) Handles lblMessages.TextChanged
        If lblMessages.Text = "" Then
            pbrProgress.Visible = False
        Else
            pbrProgress.Visible = True
            pbrProgress.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Renders the edit box lyrics as formatted RTF through a temporary clsSong; the line endings
    ''' are normalised the same way as in the lyrics scrape, using "~~~" as the placeholder.
    ''' </summary>
    Private Sub optLyricsView_CheckedChanged(sender As Object, e As System.EventArgs) Handles optLyricsView.CheckedChanged
        Dim lobjSong As New clsSong
        Dim lstrLyrics As String = txtLyrics.Text

        If lstrLyrics Is Nothing Then lstrLyrics = ""
        lstrLyrics = lstrLyrics.Replace(Environment.NewLine, "~~~")
        lstrLyrics = lstrLyrics.Replace(vbCr, vbLf)
        lstrLyrics = lstrLyrics.Replace(vbLf, Environment.NewLine)
        lstrLyrics = lstrLyrics.Replace("~~~", Environment.NewLine)

        lobjSong.Words = lstrLyrics

        ' Hidden while the text is replaced and formatted, then shown again.
        rtfLyrics.Hide()
        rtfLyrics.Clear()
        rtfLyrics.Rtf = lobjSong.RTFLyrics(-1)
        rtfLyrics.SelectAll()
        ' All text gets a tab stop and hanging indent of 25, so wrapped lines line up after the
        ' tab.
        rtfLyrics.SelectionTabs = {25}
        rtfLyrics.SelectionHangingIndent = 25
        rtfLyrics.DeselectAll()
        rtfLyrics.Show()

        rtfLyrics.Visible = True
        txtLyrics.Visible = False

    End Sub

    Private Sub optLyricsEdit_CheckedChanged(sender As Object, e As System.EventArgs) Handles optLyricsEdit.CheckedChanged
        txtLyrics.Visible = True
        rtfLyrics.Visible = False
    End Sub

    ''' <summary>
    ''' Returns the first element of the given tag whose class attribute equals the whole given
    ''' string, or Nothing.
    ''' </summary>
    Private Function GetElementByClassID(ByRef doc As HtmlDocument, pstrType As String, pstrClassID As String) As HtmlElement
        Dim lcolList As HtmlElementCollection
        GetElementByClassID = Nothing
        lcolList = doc.GetElementsByTagName(pstrType)
        For Each lobjElement As HtmlElement In lcolList
            If lobjElement.GetAttribute("class") = pstrClassID Then
                GetElementByClassID = lobjElement
                Exit Function
            End If
        Next
    End Function


    ''' <summary>
    ''' Enter in the search box clicks Submit and is swallowed so it makes no sound or newline; all
    ''' keys are swallowed while the form is still loading.
    ''' </summary>
    Private Sub txtSearch_KeyUp(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyUp
        If mblnLoading Then
            e.Handled = True
            e.SuppressKeyPress = True
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            e.SuppressKeyPress = True
            cmdSubmit.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Cell tooltips are switched off while the pointer is over the Display button column and back
    ''' on over the other columns.
    ''' </summary>
    Private Sub grdResults_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles grdResults.MouseMove
        Dim lobjDG As DataGridView = DirectCast(sender, DataGridView)
        Dim lobjHit As DataGridView.HitTestInfo
        lobjHit = lobjDG.HitTest(e.X, e.Y)

        If lobjHit.ColumnIndex = 0 And lobjDG.ShowCellToolTips Then
            lobjDG.ShowCellToolTips = False
        End If
        If lobjHit.ColumnIndex > 0 And Not lobjDG.ShowCellToolTips Then
            lobjDG.ShowCellToolTips = True
        End If
    End Sub

    Private Sub tmrAfterLoad_Tick(sender As Object, e As EventArgs) Handles tmrAfterLoad.Tick
        mblnLoading = False
    End Sub

    Private Sub tmrForceProgress_Tick(sender As Object, e As EventArgs) Handles tmrForceProgress.Tick
        ' Reruns the browser handler for the current address; the handler reads WebBrowser1
        ' directly, so the constructed event arguments are not used.
        WebBrowser1_DocumentCompleted(Nothing, New WebBrowserDocumentCompletedEventArgs(New Uri(WebBrowser1.Url.ToString)))
    End Sub
End Class
