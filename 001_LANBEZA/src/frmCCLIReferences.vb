' Matches songs from the local database against the CCLI song search website and writes the
' reference numbers it finds back to the songs. Songs picked from the side list go into
' mintSongList and are shown in grdSongs. Start loads the search page in an embedded browser.
' Processing, StartSearching, WebBrowser1_DocumentCompleted, ExtractSongList and AnalyseData then
' form a loop driven by page-load events, one grid row at a time, with NextSearchType retrying a
' row by title and first line. mintStage, mintCurrent, the search flags and the parallel result
' arrays carry the state between those events, so each step relies on the one before having set
' them. Clicking a row's details cell runs the same search for that row alone and lets the user
' choose in frmCCLIDetails, and Update saves the ticked numbers.
Imports System.IO
Imports System.Windows.Forms

Public Class frmCCLIReferences

    ''' <summary>
    ''' Set by Cancel and cleared only by Start; the browser handler, ExtractSongList and Processing
    ''' all check it, so pages still arriving after a cancel are ignored.
    ''' </summary>
    Private mblnAbort As Boolean
    ''' <summary>
    ''' Index of the grid row being searched; Start sets it to -1 so the first Processing call moves
    ''' it to row 0.
    ''' </summary>
    Private mintCurrent As Integer
    ''' <summary>
    ''' 1 while the opening search page is loading, 2 once it has loaded and row searches run;
    ''' DocumentCompleted branches on it.
    ''' </summary>
    Private mintStage As Integer

    ''' <summary>
    ''' Parallel arrays filled by ExtractSongList: index i in each holds the title, song number,
    ''' authors and catalogue of the same search result.
    ''' </summary>
    Private mstrTitle() As String
    Private mintID() As Integer
    Private mstrAuthors() As String
    Private mstrCatalog() As String
    ''' <summary>
    ''' Score per result, with the same indexing as mstrTitle, rebuilt by AnalyseData.
    ''' </summary>
    Private mintResults() As Integer
    ''' <summary>
    ''' Results gathered for the current search across all its pages, and also the next free index
    ''' in the result arrays.
    ''' </summary>
    Private mintItems As Integer
    ''' <summary>
    ''' Number of next-page links followed for the current search.
    ''' </summary>
    Private mintPagesFound As Integer

    ''' <summary>
    ''' Which searches have been tried for the current row; NextSearchType reads them to pick the
    ''' next one.
    ''' </summary>
    Private mblnSearchTitle As Boolean
    Private mblnSearchFirstLine As Boolean
    Private mblnSearchCCLI As Boolean

    ''' <summary>
    ''' True while one row is reviewed through the details dialog, False during a full run.
    ''' </summary>
    Private mblnSingle As Boolean
    Private mblnUpdateMain As Boolean

    ''' <summary>
    ''' IDs of the songs chosen for the grid; a 0 marks a blank or removed slot.
    ''' </summary>
    Private mintSongList() As Integer

    ''' <summary>
    ''' Two characters taken from the search site's URL once it loads, handed on to the details
    ''' form.
    ''' </summary>
    Private mstrRegion As String

    Private mblnDebug As Boolean = False
    ''' <summary>
    ''' Body HTML of the last results page, checked by ExtractSongList for its no-results and paging
    ''' markers.
    ''' </summary>
    Private mstrHTML As String = ""

    ''' <summary>
    ''' True once cmdUpdate has saved a song whose ID equals the one open in the main song form.
    ''' </summary>
    Public ReadOnly Property UpdateMain As Boolean
        Get
            Return mblnUpdateMain
        End Get
    End Property

#Region " Properties "

    Public Property CurrentLine As Integer
        Get
            Return mintCurrent
        End Get
        Set(value As Integer)
            mintCurrent = value
        End Set
    End Property

    Public Property SingleReport As Boolean
        Get
            Return mblnSingle
        End Get
        Set(value As Boolean)
            mblnSingle = value
        End Set
    End Property

    Public ReadOnly Property PagesFound As Integer
        Get
            Return mintPagesFound
        End Get
    End Property

#End Region

#Region " Base Form Stuff "

    Private Sub AddItemsToList(ByVal pintType As Integer)
        '// Add song(s) to the list

        Dim lngID As Integer

        ' Result columns stay hidden until a full run reaches its last row, since the grid is
        ' rebuilt below and any earlier results are lost.
        colFoundCCLI.Visible = False
        colDetails.Visible = False
        colUpdate.Visible = False

        '// Can be
        '// pintType = 0 (Individual item)
        '//            1 (All items in the list)
        '//		       2 (All items with no CCLI number)
        '//            3 (All items with CCLI number)
        Select Case pintType

            Case 0

                AddSongToArray(CType(ctlList.List.SelectedItem, clsListItem).IntegerValue)

            Case 1

                For lngID = 0 To ctlList.List.Items.Count - 1
                    '// Only add song to array if it isn't there already
                    AddSongToArray(CType(ctlList.List.Items(lngID), clsListItem).IntegerValue)
                Next lngID

            ' Read from the database rather than the side list, so the side list's filter has no
            ' effect on these two choices.
            Case 2

                Dim dtrSongs As System.Data.SQLite.SQLiteDataReader
                dtrSongs = modDB.DBDataReader("SELECT Songs.ID as ID FROM Songs WHERE CCLI = 0 order by lower(Title)", False)
                Do While dtrSongs.Read

                    '// Only add song to array if it isn't there already
                    AddSongToArray(CType(dtrSongs("ID"), Integer))

                Loop
                dtrSongs.Close()
                dtrSongs = Nothing

            Case 3

                Dim dtrSongs As System.Data.SQLite.SQLiteDataReader
                dtrSongs = modDB.DBDataReader("SELECT Songs.ID as ID FROM Songs WHERE CCLI <> 0 order by lower(Title)", False)
                Do While dtrSongs.Read

                    '// Only add song to array if it isn't there already
                    AddSongToArray(CType(dtrSongs("ID"), Integer))

                Loop
                dtrSongs.Close()
                dtrSongs = Nothing

        End Select

        '// Get songs from song array
        Dim dtrAllSongs As System.Data.SQLite.SQLiteDataReader

        ' The grid is rebuilt from the whole of mintSongList, not only the songs added by this
        ' call, and sorted by lowercase title.
        dtrAllSongs = modDB.DBDataReader("select * from Songs where ID in (" + JoinIntArray(mintSongList, ",") + ")" + " order by lower(Title)", False)
        Dim intCount As Integer

        grdSongs.Rows.Clear()
        Dim strFirstLine As String

        Try
            Do While dtrAllSongs.Read
                intCount += 1
                Dim strWords As String
                strFirstLine = ""
                strWords = dtrAllSongs("Words").ToString
                If strWords.Trim <> "" Then
                    ' The first line is computed only when the song has words; otherwise it stays
                    ' blank, and NextSearchType then skips the first-line search.
                    strFirstLine = SongFirstLine(strWords, dtrAllSongs("Title").ToString)
                End If
                ' Values follow the column order: each row starts with found number 0, an empty
                ' details cell at index 7 and an unticked update box at index 8, the indexes
                ' grdSongs_CellContentClick tests.
                grdSongs.Rows.Add(dtrAllSongs("ID"), dtrAllSongs("Title").ToString, dtrAllSongs("AuthorWords").ToString, dtrAllSongs("AuthorMusic").ToString, strFirstLine, dtrAllSongs("CCLI").ToString, 0, "", False)

            Loop
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        dtrAllSongs.Close()
        dtrAllSongs = Nothing

        lblRecords.Text = intCount.ToString + " record(s) found."

        ' Processing sets the bar to the row index, so its range matches the row count.
        pbrProgress.Maximum = intCount

    End Sub

    Private Sub AddSongToArray(ByVal pintSongID As Integer)
        '// Add item to song list (unless already there)

        Dim intLoop As Integer
        Dim blnFound As Boolean
        Dim intInsert As Integer = 0

        '// Check for empty array
        If mintSongList Is Nothing Then
            ' A new list starts as the single placeholder {0}.
            ReDim mintSongList(0)
        End If

        '// See if song is already in array
        For intLoop = 0 To mintSongList.Length - 1
            If mintSongList(intLoop) = pintSongID Then
                blnFound = True
            End If
        Next intLoop

        '// Only add song to array if it isn't there already
        If Not blnFound Then

            intInsert = mintSongList.Length

            '// Eliminate any "Blank" rows
            If mintSongList.Length = 1 And mintSongList(0) = 0 Then
                intInsert = 0
            End If

            '// If we get here, song is not in the array, so needs adding
            ReDim Preserve mintSongList(intInsert)
            mintSongList(intInsert) = pintSongID

        End If

    End Sub

    Private Sub grdSongs_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdSongs.MouseDown
        '// Look for right-mouse clicks in grid (song selector)
        Dim intID As Integer

        '// Make sure it's a right-click
        If e.Button = Windows.Forms.MouseButtons.Right Then

            Dim hti As System.Windows.Forms.DataGridView.HitTestInfo
            hti = grdSongs.HitTest(e.X, e.Y)

            ' HitTest gives -1 for points outside the rows; those pass 0, so the popup refers to
            ' no song.
            If hti.RowIndex >= 0 And hti.RowIndex <= grdSongs.Rows.Count - 1 Then
                intID = ValInt(grdSongs.Rows(hti.RowIndex).Cells("colID").Value.ToString)
                frmMDIMain.SetSongPopupID(intID, False, "")
            Else
                frmMDIMain.SetSongPopupID(0, False, "")
            End If

        End If

    End Sub

    Private Sub AddItem(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If ctlList.List.SelectedIndex <> -1 Then
            ' Runs for double-click and keyboard calls (sender Nothing or not a split button), and
            ' for the split button only when its main part, not the drop-down arrow, was pressed.
            If sender Is Nothing OrElse sender.GetType.ToString.Contains("ToolStripSplitButton") = False OrElse _
                CType(sender, ToolStripSplitButton).ButtonPressed Then
                AddItemsToList(0)
            End If
        End If

    End Sub

    Private Sub AddAllItems(ByVal sender As System.Object, ByVal e As System.EventArgs)

        AddItemsToList(1)

    End Sub

    Private Sub AddNoCCLI(ByVal sender As System.Object, ByVal e As System.EventArgs)

        AddItemsToList(2)

    End Sub

    Private Sub AddCCLI(ByVal sender As System.Object, ByVal e As System.EventArgs)

        AddItemsToList(3)

    End Sub

    Private Sub frmCCLIReferences_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FontChanged
        '// Do nowt
    End Sub

#End Region

#Region " Form Loading / Unloading "

    Private Sub frmCCLIReferences_Load(sender As Object, e As EventArgs) Handles Me.Load

        '// Add song to list
        ctlList.Toolbar.Items.Insert(6, New System.Windows.Forms.ToolStripSeparator)

        '// Default button
        Dim cmdAdd As ToolStripSplitButton

        ' Clicking the main part of this button goes through AddItem, which adds the selected item
        ' only.
        cmdAdd = New ToolStripSplitButton("", imlIcons.Images.Item(0), AddressOf AddItem, "cmdAddItem")
        cmdAdd.DropDownItems.Add("Add item to selected list", imlIcons.Images.Item(1), AddressOf AddItem)
        cmdAdd.DropDownItems.Add("Add all items to selected list", imlIcons.Images.Item(2), AddressOf AddAllItems)
        cmdAdd.DropDownItems.Add("Add all songs without CCLI number", Nothing, AddressOf AddNoCCLI)
        cmdAdd.DropDownItems.Add("Add all songs with CCLI number", Nothing, AddressOf AddCCLI)

        ' Position 7 matters: cmdAllSongs_Click, cmdCurrentlListing_Click and ctlList_ListKeyUp
        ' all fetch Toolbar.Items(7) as this split button.
        ctlList.Toolbar.Items.Insert(7, cmdAdd)
        ctlList.Toolbar.Items(7).ToolTipText = "Add items to list"

        '// Display list of all songs by default
        cmdAllSongs.PerformClick()

        '// Right-click menu
        grdSongs.ContextMenuStrip = frmMDIMain.mnuSongPopup

    End Sub

#End Region

    ''' <summary>
    ''' Locks the list and controls for a run, leaving only Cancel usable, and resets the progress
    ''' bar.
    ''' </summary>
    Private Sub DisableDisplay()

        pnlListHolder.Enabled = False

        cmdDeleteItem.Enabled = False
        cmdClearList.Enabled = False
        cmdUpdate.Enabled = False
        cmdCancel.Visible = True

        grdSongs.Enabled = False
        pbrProgress.Value = 0
        pbrProgress.Visible = True

    End Sub

    ''' <summary>
    ''' Undoes DisableDisplay at the end or cancel of a run and clears the status labels.
    ''' </summary>
    Private Sub EnableDisplay()

        pnlListHolder.Enabled = True

        cmdDeleteItem.Enabled = True
        cmdClearList.Enabled = True
        cmdCancel.Visible = False
        cmdUpdate.Enabled = True

        grdSongs.Enabled = True
        pbrProgress.Visible = False

        lblStatus.Text = ""
        lblCurrent.Text = ""

    End Sub

    ''' <summary>
    ''' Advances a run to the next grid row; it is called once when the search page first loads and
    ''' again after each row is resolved.
    ''' </summary>
    Private Sub Processing()

        ' Lets the form repaint and handle a Cancel click between rows, since the run has no other
        ' idle point.
        System.Windows.Forms.Application.DoEvents()

        If mblnAbort = False Then
            If mintStage = 2 Then
                mintCurrent += 1
                ' Past the last row, the run ends and the result columns are shown.
                If mintCurrent > grdSongs.Rows.Count - 1 Then
                    EnableDisplay()
                    colFoundCCLI.Visible = True
                    colDetails.Visible = True
                    colUpdate.Visible = True

                Else
                    ' A title search is used unless the row's CCLI cell has more than one
                    ' character. Example: "0" gives a title search, "12345" a CCLI-number search.
                    mblnSearchTitle = True
                    mblnSearchFirstLine = False
                    mblnSearchCCLI = False
                    If grdSongs.Rows(mintCurrent).Cells("colCCLI").Value.ToString.Length > 1 Then
                        mblnSearchCCLI = True
                        mblnSearchTitle = False
                    End If
                    pbrProgress.Value = mintCurrent
                    StartSearching()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the page's search box for the current row and clicks its search button; results arrive
    ''' later through DocumentCompleted, not as a return value.
    ''' </summary>
    Public Sub StartSearching()

        ' These counters are reset per search. The result arrays are overwritten from index 0 as new
        ' items arrive.
        mintItems = 0
        mintPagesFound = 0

        lblCurrent.Text = (mintCurrent + 1).ToString + "/" + grdSongs.Rows.Count.ToString + ": " + grdSongs.Rows(mintCurrent).Cells("colTitle").Value.ToString
        If mblnSearchTitle = True Then
            lblStatus.Text = "Searching for title..."
            Me.WebBrowser1.Document.GetElementById("SearchText").SetAttribute("Value", grdSongs.Rows(mintCurrent).Cells("colTitle").Value.ToString)
        End If

        If mblnSearchCCLI = True Then
            lblStatus.Text = "Searching for CCLI #..."
            Me.WebBrowser1.Document.GetElementById("SearchText").SetAttribute("Value", grdSongs.Rows(mintCurrent).Cells("colCCLI").Value.ToString)
        End If

        ' The button is the first one whose HTML mentions "#SearchText". The search page must
        ' already be in the browser, which stage 1 of a run provides.
        Me.WebBrowser1.Document.GetElementsByTagName("button")(GetElementIndexByKey("button", "#SearchText")).InvokeMember("Click")

    End Sub

#Region " Web Browser Handling "

    ''' <summary>
    ''' Fires for every completed page load, including result pages and next pages; mintStage
    ''' decides what happens.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted

        If mblnAbort = True Then

            Return

        End If

        '// Log what is being downloaded for test purposes ..
        If mblnDebug = True And e.Url.ToString.Contains("ccli") = True Then
            ' Files are named only by stage, so each later page overwrites the previous dump.
            File.WriteAllText("c:\temp\ccliRefCheck_" + mintStage.ToString + ".txt", Me.WebBrowser1.Document.Body.OuterHtml)
        End If

        '// Log what is being downloaded for test purposes ..
        If mblnDebug = True And e.Url.ToString.Contains("ccli") = False Then
            File.WriteAllText("c:\temp\ccliRefCheckX_" + mintStage.ToString + ".txt", Me.WebBrowser1.Document.Body.OuterHtml)
        End If

        If mintStage = 1 Then

            '// Check we got the correct page

            If Me.WebBrowser1.Document.GetElementById("SearchText") Is Nothing Then
                '// Page not found
                MessageBox.Show("Unable to load the CCLI Song Search page. Please check your Internet connection and try again.", "Page not found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                EnableDisplay()
            Else

                '// Got it ok
                mintStage = 2
                mstrRegion = WebBrowser1.Url.ToString.Substring(7, 2)
                ' Starts the first row; later rows are started from AnalyseData or
                ' ExtractSongList.
                Processing()
            End If
            Return
        End If

        ' Pages without the "song-result" marker are passed over, and the run waits for the next
        ' load.
        If mintStage = 2 And Me.WebBrowser1.Document.Body.OuterHtml.Contains("song-result") Then
            mstrHTML = Me.WebBrowser1.Document.Body.OuterHtml
            ExtractSongList()
        End If

    End Sub
    
    '// Needed to bring up popup window inside this one
    Private Sub WebBrowser1_NewWindowExtended(ByVal sender As Object, ByVal e As WebBrowserNewWindowExtendedEventArgs) Handles WebBrowser1.NewWindowExtended
        '// Make popup load in main instance of IE
        WebBrowser1.Navigate(e.Url)
        ' Keeps the popup in this control instead of a separate window.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Pulls the results from the loaded page into the result arrays. It then follows a next-page
    ''' link, scores the results, or opens the details dialog. It is reached only from a stage-2
    ''' page load.
    ''' </summary>
    Private Sub ExtractSongList()

        Dim strHTML As String
        Dim strTitle As String
        Dim strID As String
        Dim strAuthors As String
        Dim strCatalog As String
        Dim intStart As Integer = 0

        If mblnAbort = True Then
            '// DO nowt
            Return
        End If

        lblStatus.Text = "Extracting song information..."

        If mstrHTML.Contains("No Search Results") Then
            ' With no results, try the next search type. If none remain, a run goes on to the next
            ' song and a single review ends.
            If NextSearchType() = False Then
                ' In a run, Processing moves on to the next row and leaves this row's found number
                ' as it was.
                If mblnSingle = True Then grdSongs.Enabled = True Else Processing()
            End If
        Else

            ' A search with one hit shows the song's own page instead of a list, so its fields are
            ' read from fixed headings.
            If mstrHTML.Contains("<h4>Song Number</h4>") Then
                '// Bloody CCLI has single result redirect !!!!

                '// Bump up array sizes
                ReDim Preserve mstrTitle(mintItems)
                ReDim Preserve mintID(mintItems)
                ReDim Preserve mstrAuthors(mintItems)
                ReDim Preserve mstrCatalog(mintItems)

                '// Need title from two locations ...
                strTitle = Me.WebBrowser1.Document.GetElementsByTagName("h1")(0).InnerText
                strHTML = Me.WebBrowser1.Document.GetElementsByTagName("div")(GetElementIndexByKey("div", "class=""panel""")).InnerHtml

                ' Each offset added to a heading's position is the heading's length plus one; the
                ' 20-character "<h4>Song Number</h4>" gives 21. The number is the text between the
                ' next "<div>" and "</div>".
                intStart = strHTML.IndexOf("<h4>Song Number</h4>", intStart, StringComparison.OrdinalIgnoreCase) + 21
                strID = strHTML.Substring(strHTML.IndexOf("<div>", intStart, StringComparison.OrdinalIgnoreCase) + 5, _
                                          strHTML.IndexOf("</div>", intStart, StringComparison.OrdinalIgnoreCase) - (strHTML.IndexOf("<div>", intStart, StringComparison.OrdinalIgnoreCase) + 5))

                intStart = strHTML.IndexOf("<h4>Authors</h4>", intStart, StringComparison.OrdinalIgnoreCase) + 17
                ' Authors are the text of the first link after the heading, between its ">" and
                ' "</a>".
                strAuthors = strHTML.Substring(strHTML.IndexOf(">", intStart) + 1, _
                                               strHTML.IndexOf("</a>", intStart, StringComparison.OrdinalIgnoreCase) - (strHTML.IndexOf(">", intStart) + 1))

                ' The catalogue heading is searched for in the whole body, not only the panel.
                strHTML = Me.WebBrowser1.Document.Body.InnerHtml

                intStart = strHTML.IndexOf("<h4>Catalogues</h4>", StringComparison.OrdinalIgnoreCase) + 20

                strCatalog = strHTML.Substring(strHTML.IndexOf(">", intStart) + 1, _
                                               strHTML.IndexOf("</a>", intStart, StringComparison.OrdinalIgnoreCase) - (strHTML.IndexOf(">", intStart) + 1))

                mstrTitle(mintItems) = strTitle
                mintID(mintItems) = CInt(strID)
                mstrAuthors(mintItems) = strAuthors
                mstrCatalog(mintItems) = strCatalog
                mintItems += 1

            End If

            ' A results list can span several pages; results build up because mintItems is reset
            ' only when a new search starts.
            If Not Me.WebBrowser1.Document.GetElementById("searchResults") Is Nothing Then

                Dim intEnd As Integer

                strHTML = Me.WebBrowser1.Document.GetElementById("searchResults").InnerHtml
                intStart = 0
                Do
                    ' Each result begins at a song title div; the loop ends when none is found
                    ' after intStart.
                    intStart = strHTML.IndexOf("<div class=""songTitle"">", intStart, StringComparison.OrdinalIgnoreCase)
                    If intStart >= 0 Then
                        '// Bump up array sizes
                        ReDim Preserve mstrTitle(mintItems)
                        ReDim Preserve mintID(mintItems)
                        ReDim Preserve mstrAuthors(mintItems)
                        ReDim Preserve mstrCatalog(mintItems)

                        ' The number is the path segment after "/songs/" (7 characters) up to the
                        ' next slash; the title is the link text after the following ">".
                        intEnd = strHTML.IndexOf("/songs/", intStart, StringComparison.OrdinalIgnoreCase) + 7
                        strID = strHTML.Substring(intEnd, strHTML.IndexOf("/", intEnd) - intEnd)

                        intEnd = strHTML.IndexOf(">", intEnd) + 1
                        strTitle = strHTML.Substring(intEnd, strHTML.IndexOf("<", intEnd) - intEnd)
                        strTitle = strTitle.Replace("&nbsp;", " ").Trim

                        ' Offsets 21 and 52 are again the marker length plus one; intStart moves
                        ' forward each time, so the next title search begins after this result.
                        intStart = strHTML.IndexOf("<div class=""author"">", intStart, StringComparison.OrdinalIgnoreCase) + 21
                        strAuthors = strHTML.Substring(intStart, strHTML.IndexOf("<", intStart) - intStart)
                        strAuthors = strAuthors.Replace("&nbsp;", " ").Trim
                        strAuthors = strAuthors.Replace(vbCrLf, "").Trim

                        intStart = strHTML.IndexOf("<div class=""three columns catalog  hide-for-small"">", intStart, StringComparison.OrdinalIgnoreCase) + 52
                        intEnd = strHTML.IndexOf(">", intStart) + 1
                        strCatalog = strHTML.Substring(intEnd, strHTML.IndexOf("<", intEnd) - intEnd)
                        strCatalog = strCatalog.Replace("&nbsp;", " ").Trim

                        mstrTitle(mintItems) = strTitle
                        mintID(mintItems) = CInt(strID)
                        mstrAuthors(mintItems) = strAuthors
                        mstrCatalog(mintItems) = strCatalog
                        mintItems += 1

                    End If
                Loop Until intStart < 0

                ' Look for more pages
                If mstrHTML.Contains("class="" ss-next""") Then

                    ' A run follows at most 10 next links, so a search reads up to 11 pages; a
                    ' single review follows them all. Trace: after page 11 the count is 11 and
                    ' analysis starts.
                    mintPagesFound += 1
                    If mintPagesFound <= 10 Or mblnSingle = True Then
                        WebBrowser1.Document.GetElementsByTagName("a")(GetElementIndexByKey("a", "ss-next")).InvokeMember("Click")
                        ' Waits for the next page, whose load comes back here and adds to the
                        ' results so far.
                        Return
                    End If
                End If
            End If

            If mblnSingle = False Then
                ' AnalyseData itself starts the next search or the next row.
                AnalyseData()
            End If

            If mblnSingle = True Then
                Dim frmDetails As frmCCLIDetails
                frmDetails = New frmCCLIDetails()
                Try
                    frmDetails.WebRegion = mstrRegion
                    frmDetails.SongID = grdSongs.Rows(mintCurrent).Cells("colID").Value
                    ' Arrays are reference types, so the dialog receives these same arrays rather
                    ' than copies.
                    frmDetails.TitleList = mstrTitle
                    frmDetails.AuthorList = mstrAuthors
                    frmDetails.CatalogList = mstrCatalog
                    frmDetails.IDList = mintID

                    '// Load details
                    If frmDetails.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        ' Accepting the dialog writes its chosen number and ticks update;
                        ' cancelling leaves the row unchanged.
                        grdSongs.Rows(mintCurrent).Cells("colFoundCCLI").Value = frmDetails.CCLI
                        grdSongs.Rows(mintCurrent).Cells("colUpdate").Value = True
                    End If
                Finally
                    If Not frmDetails Is Nothing Then
                        frmDetails.Dispose()
                    End If
                End Try
                grdSongs.Enabled = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Starts the next untried search for the current row, in the order CCLI number (if any),
    ''' title, then first line.
    ''' </summary>
    Private Function NextSearchType() As Boolean

        ' Only true after a CCLI-number search, which clears mblnSearchTitle. Returning True means
        ' a new search was submitted and the caller must stop and wait for the page.
        ' The next search's results start again from index 0.
        mintItems = 0
        mintPagesFound = 0
        ' Both flags are clear only when the row began with a CCLI-number search.
        If mblnSearchTitle = False And mblnSearchFirstLine = False Then
            '// A search for the title has yet to be done, so let's add that ..
            mblnSearchTitle = True
            lblStatus.Text = "Searching for title..."
            Me.WebBrowser1.Document.GetElementById("SearchText").SetAttribute("Value", grdSongs.Rows(mintCurrent).Cells("colTitle").Value.ToString)
            Me.WebBrowser1.Document.GetElementsByTagName("button")(GetElementIndexByKey("button", "#SearchText")).InvokeMember("Click")
            Return True

        ElseIf mblnSearchTitle = True And mblnSearchFirstLine = False Then
            mblnSearchFirstLine = True
            '// Search by First Line ...
            If grdSongs.Rows(mintCurrent).Cells("colFirstLine").Value.ToString.ToLower <> grdSongs.Rows(mintCurrent).Cells("colTitle").Value.ToString.ToLower And _
                grdSongs.Rows(mintCurrent).Cells("colFirstLine").Value.ToString.Trim <> "" Then
                lblStatus.Text = "Searching for first line..."
                Me.WebBrowser1.Document.GetElementById("SearchText").SetAttribute("Value", grdSongs.Rows(mintCurrent).Cells("colFirstLine").Value.ToString)
                Me.WebBrowser1.Document.GetElementsByTagName("button")(GetElementIndexByKey("button", "#SearchText")).InvokeMember("Click")
                Return True
            End If
        End If
        ' False means every search type for this row is used up.
        Return False

    End Function

    ''' <summary>
    ''' Scores each collected result against the current row and records a number when a single
    ''' result holds the top score.
    ''' </summary>
    Private Sub AnalyseData()

        Dim strTitle As String
        Dim strAuthor As String
        Dim strCCLI As String
        Dim intLoop As Integer
        Dim strResult As String
        Dim intBestMatch As Integer
        Dim intBestMatchItem As Integer
        Dim intBestMatches As Integer

        strTitle = grdSongs.Rows(mintCurrent).Cells("colTitle").Value.ToString
        strAuthor = grdSongs.Rows(mintCurrent).Cells("colAuthorWords").Value.ToString + " " + grdSongs.Rows(mintCurrent).Cells("colAuthorMusic").Value.ToString
        strCCLI = grdSongs.Rows(mintCurrent).Cells("colCCLI").Value.ToString

        ' One score per result, all starting at 0; mstrTitle's length equals the results gathered
        ' for this search.
        ReDim mintResults(mstrTitle.Length - 1)

        '// Find the best matches

        For intLoop = 0 To mstrTitle.Length - 1

            '// Check for exact title match
            If mstrTitle(intLoop) = strTitle Then
                ' An exact title scores 10; otherwise the score is 10 times the share of title
                ' words found, rounded by CInt. Example: row "How Great Thou Art" against "How
                ' Great Is Our God" finds How and Great but not Thou or Art, so 2|4 gives 5.
                mintResults(intLoop) += 10
            Else
                strResult = CheckContents(mstrTitle(intLoop), strTitle)
                mintResults(intLoop) += CInt(10 * CDbl(strResult.Split("|".ToCharArray)(0)) / CDbl(strResult.Split("|".ToCharArray)(1)))
            End If
            If mstrAuthors(intLoop) = strAuthor Then
                ' Exact author text scores 20 and a partial match at most 10. The row's author
                ' text is the words author, a space, then the music author.
                mintResults(intLoop) += 20
            Else
                strResult = CheckContents(mstrAuthors(intLoop), strAuthor)
                mintResults(intLoop) += CInt(10 * CDbl(strResult.Split("|".ToCharArray)(0)) / CDbl(strResult.Split("|".ToCharArray)(1)))
            End If

            ' "0" or blank means the row had no number; a matching number adds 40, more than title
            ' and author together can reach (30).
            If strCCLI <> "0" And strCCLI <> "" Then
                If mintID(intLoop) = ValInt(strCCLI) Then
                    mintResults(intLoop) += 40
                End If
            End If

            '// Has character match score
            If mintResults(intLoop) = intBestMatch Then
                intBestMatches += 1
            End If

            If mintResults(intLoop) > intBestMatch Then
                intBestMatch = mintResults(intLoop)
                intBestMatchItem = intLoop
                intBestMatches = 0
            End If

        Next intLoop

        '// End of search results

        If intBestMatches = 0 Then

            ' A lone best of 12 or less is recorded but another search type is still tried; if one
            ' starts, a later analysis may replace this value.
            If mintResults(intBestMatchItem) <= 12 Then

                '// Only one matching item at 25% match or more
                grdSongs.Rows(mintCurrent).Cells("colFoundCCLI").Value = mintID(intBestMatchItem)

                If NextSearchType() = True Then Return
            Else
                '// Only one matching item that is a good match - take it
                grdSongs.Rows(mintCurrent).Cells("colFoundCCLI").Value = mintID(intBestMatchItem).ToString
                ' A lone best above 12 is taken, and the row is ticked for update only when it
                ' differs from the row's current number.
                If mintID(intBestMatchItem).ToString <> grdSongs.Rows(mintCurrent).Cells("colCCLI").Value.ToString Then
                    grdSongs.Rows(mintCurrent).Cells("colUpdate").Value = True
                End If
            End If

        Else

            '// Multiple items at same match score - display
            '// See if there is another place to search ..
            If NextSearchType() = True Then Return

        End If

        '// Stop cycle if no matches found
        Processing()

    End Sub

    ''' <summary>
    ''' Counts how many words of pstrFind appear in pstrSearch and returns "found|total".
    ''' Punctuation, quotes and digits first become spaces, and double spaces are collapsed in a
    ''' single pass.
    ''' </summary>
    Private Function CheckContents(ByVal pstrSearch As String, ByVal pstrFind As String) As String

        Dim intLoop As Integer
        Dim intFound As Integer
        Dim strResult As String

        pstrFind = pstrFind.Replace(",", " ")
        pstrFind = pstrFind.Replace(":", " ")
        pstrFind = pstrFind.Replace("!", " ")
        pstrFind = pstrFind.Replace("?", " ")
        pstrFind = pstrFind.Replace(".", " ")
        pstrFind = pstrFind.Replace(";", " ")
        pstrFind = pstrFind.Replace(Convert.ToChar(34).ToString, " ")
        pstrFind = pstrFind.Replace("(", " ")
        pstrFind = pstrFind.Replace(")", " ")
        pstrFind = pstrFind.Replace("-", " ")
        pstrFind = pstrFind.Replace("0", " ")
        pstrFind = pstrFind.Replace("1", " ")
        pstrFind = pstrFind.Replace("2", " ")
        pstrFind = pstrFind.Replace("3", " ")
        pstrFind = pstrFind.Replace("4", " ")
        pstrFind = pstrFind.Replace("5", " ")
        pstrFind = pstrFind.Replace("6", " ")
        pstrFind = pstrFind.Replace("7", " ")
        pstrFind = pstrFind.Replace("8", " ")
        pstrFind = pstrFind.Replace("9", " ")
        pstrFind = pstrFind.Replace("  ", " ")

        Dim strList() As String

        strList = pstrFind.Split(" ".ToCharArray)

        For intLoop = 0 To strList.Length - 1
            If pstrSearch.Contains(strList(intLoop)) And strList(intLoop).Length > 1 Then
                intFound += 1
            End If
        Next intLoop
        strResult = intFound.ToString + "|" + strList.Length.ToString

        Return strResult

    End Function

    ''' <summary>
    ''' Column 7 starts a single-row search whose results go to the details dialog; column 8 toggles
    ''' the update tick by hand.
    ''' </summary>
    Private Sub grdSongs_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdSongs.CellContentClick

        If e.ColumnIndex = 7 Then
            '// Display details
            mblnSingle = True
            mintCurrent = e.RowIndex
            mblnSearchTitle = True
            mblnSearchFirstLine = False
            mblnSearchCCLI = False
            ' The same choice of search type as in Processing.
            If grdSongs.Rows(mintCurrent).Cells("colCCLI").Value.ToString.Length > 1 Then
                mblnSearchCCLI = True
                mblnSearchTitle = False
            End If
            ' The grid stays disabled until ExtractSongList either shows the dialog or finds
            ' nothing.
            grdSongs.Enabled = False
            StartSearching()
        End If

        If e.ColumnIndex = 8 Then
            grdSongs.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Not CBool(grdSongs.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
        End If

    End Sub

    ''' <summary>
    ''' Returns the index within the tag's collection of the first element whose outer HTML contains
    ''' pstrName, or -1 when none does; callers index the collection with the result directly.
    ''' </summary>
    Private Function GetElementIndexByKey(ByVal pstrType As String, ByVal pstrName As String) As Integer
        '// Don't trust GetElementByName !!
        Dim intLoop As Integer
        Dim intResult As Integer = -1

        For intLoop = 0 To Me.WebBrowser1.Document.GetElementsByTagName(pstrType).Count - 1
            If Me.WebBrowser1.Document.GetElementsByTagName(pstrType)(intLoop).OuterHtml.Contains(pstrName) Then
                intResult = intLoop
                Exit For
            End If
        Next intLoop
        Return intResult
    End Function

#End Region

#Region " Overrides "

    ''' <summary>
    ''' Loads every song into the side list and re-enables the add-all-items menu entry.
    ''' </summary>
    Private Sub cmdAllSongs_Click(sender As Object, e As EventArgs) Handles cmdAllSongs.Click
        '// load checklist ctl

        Dim recList As New clsSongList
        ctlList.ListType = ListTypes.SongList
        ctlList.List.RecordList = recList
        ctlList.List.PopupType = 2
        ctlList.List.LoadData()
        Try
            ' Any error is ignored, for example if item 7 is not the split button.
            CType(ctlList.Toolbar.Items(7), ToolStripSplitButton).DropDownItems(1).Enabled = True
        Catch
        End Try
        cmdCurrentlListing.Checked = False

    End Sub

    Private Sub cmdCurrentlListing_Click(sender As Object, e As EventArgs) Handles cmdCurrentlListing.Click

        '// load checklist ctl
        Dim recList As New clsSongList
        ' An empty current listing filters on ID -1 instead of building an empty "in" list.
        If gcSongList.Records.Count <> 0 Then
            recList.AddSearchClause("ID", "in", gcSongList.RecordIDList)
        Else
            recList.AddSearchClause("ID", "=", "-1")
        End If

        ctlList.ListType = ListTypes.SongList
        ctlList.List.RecordList = recList
        ctlList.List.PopupType = 2
        ctlList.List.LoadData()
        Try
            CType(ctlList.Toolbar.Items(7), ToolStripSplitButton).DropDownItems(1).Enabled = True
        Catch
        End Try
        cmdAllSongs.Checked = False

    End Sub


    ''' <summary>
    ''' Saves each ticked row whose found number is longer than one character, so "0" is skipped,
    ''' then closes the form.
    ''' </summary>
    Private Sub cmdUpdate_Click(sender As Object, e As EventArgs) Handles cmdUpdate.Click

        ' One record object is reloaded for each row saved.
        Dim recSong As New clsSong
        Dim intLoop As Integer

        For intLoop = 0 To grdSongs.Rows.Count - 1
            If Not grdSongs.Rows(intLoop).Cells("colUpdate").Value Is Nothing Then
                If CBool(grdSongs.Rows(intLoop).Cells("colUpdate").Value) = True Then
                    If grdSongs.Rows(intLoop).Cells("colFoundCCLI").Value.ToString.Length > 1 Then
                        '// if main song is being edited, force an update to
                        '// stop an override
                        If frmMDIMain.SongForm.SongID = CInt(grdSongs.Rows(intLoop).Cells("colID").Value) Then
                            mblnUpdateMain = True
                        End If
                        recSong.LoadRecord(grdSongs.Rows(intLoop).Cells("colID").Value)
                        recSong.CCLINumber = ValInt(grdSongs.Rows(intLoop).Cells("colFoundCCLI").Value.ToString)
                        recSong.SaveRecord()
                    End If
                End If
            End If
        Next intLoop

        MessageBox.Show("CCLI reference numbers have been updated!", "CCLI Update complete", MessageBoxButtons.OK, MessageBoxIcon.Information)

        '// close up form
        Close()
    End Sub


    ''' <summary>
    ''' Needs at least one row; when navigation completes, the run continues in DocumentCompleted at
    ''' stage 1.
    ''' </summary>
    Private Sub cmdStart_Click(sender As Object, e As EventArgs) Handles cmdStart.Click
        If grdSongs.Rows.Count = 0 Then
            Exit Sub
        End If
        mblnAbort = False
        mblnSingle = False
        DisableDisplay()
        mintStage = 1
        ' Set to -1 so Processing's first increment lands on row 0.
        mintCurrent = -1

        URLSecurityZoneAPI.InternetSetFeatureEnabled(URLSecurityZoneAPI.InternetFeaturelist.DISABLE_NAVIGATION_SOUNDS, URLSecurityZoneAPI.SetFeatureOn.PROCESS, True)

        lblStatus.Text = "Opening CCLI SongSearch website..."
        Me.WebBrowser1.Navigate("http://songselect.ccli.com")
    End Sub


    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Pages already requested still load, but the handlers return early while the flag stays
        ' set.
        mblnAbort = True
        EnableDisplay()
    End Sub


    ''' <summary>
    ''' Rows leave the grid and their IDs are zeroed in mintSongList, so a later rebuild in
    ''' AddItemsToList leaves them out.
    ''' </summary>
    Private Sub cmdDeleteItem_Click(sender As Object, e As EventArgs) Handles cmdDeleteItem.Click
        '// Remove selected song(s) from the list

        Dim dgrRow As DataGridViewRow
        Dim intSongID As Integer, intLoop As Integer
        Dim intTotal As Integer = 0
        Dim intDeleteRow() As Integer

        ReDim intDeleteRow(0)

        If grdSongs.SelectedRows.Count <> 0 Then

            For Each dgrRow In grdSongs.SelectedRows
                '// Remember row to delete
                ReDim Preserve intDeleteRow(intTotal)
                intDeleteRow(intTotal) = dgrRow.Index
                intTotal += 1

                '// Remove song from array
                intSongID = dgrRow.Cells(0).Value
                For intLoop = 0 To mintSongList.Length - 1
                    If mintSongList(intLoop) = intSongID Then
                        '// Null it out as we loop round
                        mintSongList(intLoop) = 0
                    End If
                Next intLoop
            Next

            '// Delete from the highest row down
            Array.Sort(intDeleteRow)

            '// Go round deleting

            For intLoop = intDeleteRow.Length - 1 To 0 Step -1
                grdSongs.Rows.RemoveAt(intDeleteRow(intLoop))
            Next

        End If
    End Sub

    Private Sub cmdClearList_Click(sender As Object, e As EventArgs) Handles cmdClearList.Click
        ' Back to the single placeholder, which AddSongToArray overwrites first.
        ReDim mintSongList(0)
        mintSongList(0) = 0
        grdSongs.Rows.Clear()
    End Sub

    Private Sub grdSongs_RowStateChanged(sender As Object, e As DataGridViewRowStateChangedEventArgs) Handles grdSongs.RowStateChanged
        '// User clicked on something in the list
        If e.StateChanged = DataGridViewElementStates.Selected Then
            cmdDeleteItem.Enabled = True
        Else
            cmdDeleteItem.Enabled = True
        End If
    End Sub

#End Region

#Region " Drag and Drop Code "

    ''' <summary>
    ''' Double-clicking a list item adds it, the same as the button's main part.
    ''' </summary>
    Private Sub ctlList_ListDoubleClick(ByVal sender As Object, ByVal pintIndex As Integer) Handles ctlList.ListDoubleClick

        AddItem(Nothing, Nothing)

    End Sub

    Private Sub ctlList_ListKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ctlList.ListKeyUp

        If e.KeyCode = Keys.A And e.Shift = False And e.Control = True Then

            ' Ctrl+A without Shift adds the selected item; passing drop-down item 0 as sender gets
            ' past AddItem's split-button check.
            AddItem(CType(ctlList.Toolbar.Items(7), ToolStripSplitButton).DropDownItems(0), Nothing)
            e.Handled = True
            e.SuppressKeyPress = True

        End If

    End Sub

#End Region

End Class
