Public Class frmHelp

    ''' <summary>
    ''' Uses the platform's separators, so it is the path handed to FindInFiles and to file reads
    ''' and writes.
    ''' </summary>
    Private mstrHelpPath As String = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "help") 'Path of the HTML files for Searching
    Private mstrHelpNav As String = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "help").Replace(IO.Path.DirectorySeparatorChar.ToString, "/") 'Path of the HTML files for navigating with the webbrowser
    ''' <summary>
    ''' Title/target pairs for every contents item not excluded from the index; OpenKeyword matches
    ''' on the title and the search tab matches on the file name.
    ''' </summary>
    Private mlstKeywords As List(Of Keywords)
    ''' <summary>
    ''' Text of the last search run with Enter; HighlightSearch marks this text, not whatever is in
    ''' the box now.
    ''' </summary>
    Private mstrSearch As String = ""
    ''' <summary>
    ''' File name of the page last shown with highlighting, used by F5 to reload it unmarked; every
    ''' other navigation clears it.
    ''' </summary>
    Private mstrSearchDest As String = ""
    Private mblnShutdown As Boolean = False

    ''' <summary>
    ''' Title of the first item in the contents resource, used as the fallback keyword when no other
    ''' page is asked for.
    ''' </summary>
    Private mstrInitialPage As String = ""

    ''' <summary>
    ''' Last window state other than minimized, so OpenKeyword can restore a minimized window to
    ''' maximized or normal as it was.
    ''' </summary>
    Private miDisplayState As System.Windows.Forms.FormWindowState
    ''' <summary>
    ''' True only between the end of OpenKeyword and the next focus timer tick, so just pages opened
    ''' that way get focus moved into them.
    ''' </summary>
    Private mblnDoFocus As Boolean = False

    Private Sub frmHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Must run before OpenKeyword, because it fills mstrInitialPage and mlstKeywords, which
        ' OpenKeyword reads.
        LoadContentsTab()
        'testing commands
        Dim strCommandline As String = ""
        ' Joins the arguments with single spaces, so the args Getting and Started become the
        ' keyword "Getting Started".
        For Each strItem As String In My.Application.CommandLineArgs
            strCommandline &= IIf(strCommandline = "", "", " ").ToString & strItem
        Next
        If strCommandline = "" Then strCommandline = mstrInitialPage
        OpenKeyword(strCommandline)

    End Sub


    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        If mblnDoFocus Then
            ' Delays focusing until the page has finished loading; the timer does the work.
            tmrFocus.Enabled = True
        End If
    End Sub

    Private Sub WebBrowser1_Navigated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles WebBrowser1.Navigated
        ' Keeps the address box in step with every page, including the generated temp.htm.
        txtURL.Text = e.Url.ToString
    End Sub

    Private Sub WebBrowser1_NewWindowExtended(sender As Object, e As WebBrowserNewWindowExtendedEventArgs) Handles WebBrowser1.NewWindowExtended
        ' Opens the requested link in this same browser and cancels the new window.
        WebBrowser1.Navigate(e.Url)
        e.Cancel = True
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        WebBrowser1.GoBack()
    End Sub

    Private Sub cmdForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdForward.Click
        WebBrowser1.GoForward()
    End Sub

    Private Sub txtURL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtURL.KeyPress
        ' Character 13 is Enter, so pressing it loads whatever address was typed.
        If e.KeyChar = Convert.ToChar(13) Then WebBrowser1.Navigate(txtURL.Text)
    End Sub

    Private Sub frmHelp_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.C And e.Alt Then
            tabMenu.SelectedIndex = 0
            e.Handled = True
            e.SuppressKeyPress = True
        End If

        If e.KeyCode = Keys.I And e.Alt Then
            tabMenu.SelectedIndex = 1
            e.Handled = True
            e.SuppressKeyPress = True
        End If

        If e.KeyCode = Keys.S And e.Alt Then
            tabMenu.SelectedIndex = 2
            e.Handled = True
            e.SuppressKeyPress = True
        End If

        ' Only after a search result was highlighted: reloads the original file without the yellow
        ' marks.
        If e.KeyCode = Keys.F5 And mstrSearchDest <> "" Then
            WebBrowser1.Navigate("file:///" & mstrHelpNav & "/" & mstrSearchDest)
            e.Handled = True
            e.SuppressKeyPress = True
        End If

        If e.KeyCode = Keys.F6 Then
            cmdPrint.PerformClick()
            e.Handled = True
            e.SuppressKeyPress = True
        End If

        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            e.SuppressKeyPress = True
            Me.Close()
        End If

    End Sub

    Private Sub WebBrowser1_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles WebBrowser1.PreviewKeyDown
        ' Keys pressed inside the browser are passed on to the form's shortcuts; the new arguments
        ' carry the key code alone, without modifier flags.
        frmHelp_KeyUp(sender, New KeyEventArgs(e.KeyCode))
    End Sub

    Private Sub LoadContentsTab()
        ' Reads the resource one line per entry; each tag is expected on its own line.
        Dim astrRaw As String() = System.Text.RegularExpressions.Regex.Split(My.Resources.helpcontents, Environment.NewLine)
        Dim strTitle As String = "", strTarget As String = ""
        Dim lngLoop As Integer, lngLoop2 As Integer
        Dim lngLevel As Integer = 0
        Dim blnHaveTitle As Boolean = False
        Dim blnExclude As Boolean = False
        Dim lngParentIndex As Integer


        mlstKeywords = New List(Of Keywords)

        For lngLoop = 0 To astrRaw.Length - 1
            ' The first line mentioning contents sets the window caption from its title attribute,
            ' or "Help Viewer" when it has none.
            If Not blnHaveTitle And astrRaw(lngLoop).Contains("contents") Then
                blnHaveTitle = True
                Dim strTempTitle As String = "Help Viewer"
                If astrRaw(lngLoop).Contains("title") Then strTempTitle = GetSubElement(astrRaw(lngLoop), "title=")
                Me.Text = strTempTitle
            End If
            blnExclude = False

            ' The section depth is counted before the item on the same line is read, so
            ' "<section>" followed by an item line at depth 1 gives a root node.
            If astrRaw(lngLoop).Contains("<section>") Then
                lngLevel += 1
            End If
            If astrRaw(lngLoop).Contains("</section>") Then
                lngLevel -= 1

            End If

            If astrRaw(lngLoop).Contains("<item") Then
                strTitle = GetSubElement(astrRaw(lngLoop), "text=")
                strTarget = GetSubElement(astrRaw(lngLoop), "target=")
                ' The first item seen becomes the default page.
                If mstrInitialPage = "" Then mstrInitialPage = strTitle
                If astrRaw(lngLoop).Contains("excludeFromIndex") AndAlso GetSubElement(astrRaw(lngLoop), "excludeFromIndex=") = "Yes" Then
                    blnExclude = True
                End If

            End If

            ' Title and target are cleared after each use, so an item is added once and only when
            ' both were found.
            If strTitle <> "" And strTarget <> "" Then
                If Not blnExclude Then
                    ' Items marked excludeFromIndex=Yes still go into the tree but not into the
                    ' index or the keyword list, so OpenKeyword and search cannot reach them.
                    lstIndex.Items.Add(New clsListItem(strTitle, strTarget))
                    mlstKeywords.Add(New Keywords(strTitle, strTarget))
                End If
                ' The node key is the target file, which the navigation handlers read back as
                ' Node.Name; depth 2 and 3 attach to the last root and its last child, and items
                ' at depth 0 or deeper than 3 get no node.
                If lngLevel = 1 Then
                    tvwContents.Nodes.Add(strTarget, strTitle)
                End If
                If lngLevel = 2 Then
                    tvwContents.Nodes(tvwContents.Nodes.Count - 1).Nodes.Add(strTarget, strTitle)
                End If
                If lngLevel = 3 Then
                    lngParentIndex = tvwContents.Nodes.Count - 1
                    tvwContents.Nodes(lngParentIndex).Nodes(tvwContents.Nodes(lngParentIndex).Nodes.Count - 1).Nodes.Add(strTarget, strTitle)
                End If


                strTitle = ""
                strTarget = ""
            End If

        Next


        ' Image 0 marks a page with no children, 1 a closed folder and 2 an open one; root folders
        ' also show 2 while selected.
        For lngLoop = 0 To tvwContents.Nodes.Count - 1
            If tvwContents.Nodes(lngLoop).Nodes.Count > 0 Then
                tvwContents.Nodes(lngLoop).SelectedImageIndex = 2
                tvwContents.Nodes(lngLoop).ImageIndex = 1
                For lngLoop2 = 0 To tvwContents.Nodes(lngLoop).Nodes.Count - 1
                    If tvwContents.Nodes(lngLoop).Nodes(lngLoop2).Nodes.Count > 0 Then
                        tvwContents.Nodes(lngLoop).Nodes(lngLoop2).ImageIndex = 1
                    End If
                Next
            Else
                tvwContents.Nodes(lngLoop).ImageIndex = 0
                tvwContents.Nodes(lngLoop).SelectedImageIndex = 0
            End If
        Next
    End Sub
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        WebBrowser1.ShowPrintPreviewDialog()
    End Sub

    Private Sub tvwContents_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwContents.AfterCollapse
        ' Swaps to the closed-folder image; AfterExpand swaps back to 2.
        e.Node.ImageIndex = 1
        e.Node.SelectedImageIndex = 1
    End Sub

    Private Sub tvwContents_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwContents.AfterExpand
        e.Node.ImageIndex = 2
        e.Node.SelectedImageIndex = 2
    End Sub

    ''' <summary>
    ''' Wired to KeyDown, so Enter and Escape act as soon as the key goes down.
    ''' </summary>
    Private Sub tvwContents_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tvwContents.KeyDown
        If e.KeyCode = Keys.Enter Then
            If tvwContents.SelectedNode.Nodes.Count > 0 Then
                If Not tvwContents.SelectedNode.IsExpanded Then
                    tvwContents.SelectedNode.Expand()
                Else
                    tvwContents.SelectedNode.Collapse()
                End If
            End If
            ' Enter both toggles a folder and opens its page, by reusing the double-click handler
            ' with a built left double-click.
            Dim myEventArgs As New TreeNodeMouseClickEventArgs(tvwContents.SelectedNode, MouseButtons.Left, 2, 0, 0)
            tvwContents_NodeMouseDoubleClick(sender, myEventArgs)
            e.Handled = True
            e.SuppressKeyPress = True
        End If
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            e.SuppressKeyPress = True
            Me.Close()
        End If

    End Sub

    Private Sub tvwContents_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvwContents.NodeMouseDoubleClick
        mstrSearchDest = ""
        ' The node name holds the target file set when the tree was built.
        WebBrowser1.Navigate("file:///" & mstrHelpNav & "/" & e.Node.Name)
    End Sub

    Private Sub tvwContents_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwContents.AfterSelect
        ' Only mouse selection navigates, so moving through the tree with the arrow keys does not
        ' load each page; Enter opens the page instead.
        If e.Action = TreeViewAction.ByMouse Then
            mstrSearchDest = ""
            WebBrowser1.Navigate("file:///" & mstrHelpNav & "/" & e.Node.Name)
        End If
    End Sub

    Private Sub IndexClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstIndex.Click, lstIndex.DoubleClick
        Dim strName As String = ""
        If lstIndex.SelectedItem IsNot Nothing Then
            ' Value holds the target file stored when the index was built.
            strName = DirectCast(lstIndex.SelectedItem, clsListItem).Value
            mstrSearchDest = ""
            WebBrowser1.Navigate("file:///" & mstrHelpNav & "/" & strName)
        End If

    End Sub

    Private Sub lstIndex_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstIndex.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' The handler ignores its event arguments, so Nothing is passed.
            IndexClick(sender, Nothing)
        End If
    End Sub

    Private Sub txtIndex_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIndex.KeyUp
        If txtIndex.Text <> "" Then
            ' FindString returns the first item that starts with the typed text, or -1 when none
            ' does, which clears the selection; the match is then scrolled to the top.
            lstIndex.SelectedIndex = lstIndex.FindString(txtIndex.Text)
            lstIndex.TopIndex = lstIndex.SelectedIndex

        End If
        If e.KeyCode = Keys.Enter Then
            IndexClick(sender, Nothing)
        End If
    End Sub

    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            lstSearch.Items.Clear()
            mstrSearch = txtSearch.Text
            If txtSearch.Text.Length > 0 Then
                ' Case-insensitive search of the top-level help files only; the result holds full
                ' paths of files that contain the text.
                Dim oFiles = My.Computer.FileSystem.FindInFiles(mstrHelpPath, txtSearch.Text, True, FileIO.SearchOption.SearchTopLevelOnly)
                For Each strFilename As String In oFiles
                    ' Each hit file is turned into the index titles that point to it; files with
                    ' no keyword entry, such as temp.htm, are not listed, and a file with several
                    ' titles is listed once per title.
                    For Each objKeyword As Keywords In mlstKeywords
                        If objKeyword.File = IO.Path.GetFileName(strFilename) Then
                            lstSearch.Items.Add(New clsListItem(objKeyword.Keyword, objKeyword.File))
                        End If
                    Next
                Next
            End If
        End If
    End Sub

    Private Sub SearchClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstSearch.Click, lstSearch.DoubleClick
        Dim strName As String = ""
        If lstSearch.SelectedItem IsNot Nothing Then
            strName = DirectCast(lstSearch.SelectedItem, clsListItem).Value
            ' The list stores only the file name, so the platform path is rebuilt for reading.
            HighlightSearch(IO.Path.Combine(mstrHelpPath, strName))
        End If
    End Sub

    Private Sub lstSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstSearch.KeyUp
        If e.KeyCode = Keys.Enter Then SearchClick(sender, Nothing)
    End Sub

    Public Sub OpenKeyword(ByVal pstrKeyword As String)
        mblnDoFocus = False

        ' The open: commands ignore case. For index and search an already loaded page is kept;
        ' otherwise the start page is loaded, and contents always reloads the start page.
        If pstrKeyword.ToLower() = "open:index" Then
            tabMenu.SelectTab(1)
            Me.BringToFront()
            If WebBrowser1.Url IsNot Nothing AndAlso WebBrowser1.Url.ToString <> "" Then Exit Sub
            pstrKeyword = mstrInitialPage
        End If
        If pstrKeyword.ToLower() = "open:contents" Then
            tabMenu.SelectTab(0)
            Me.BringToFront()
            pstrKeyword = mstrInitialPage
        End If
        If pstrKeyword.ToLower() = "open:search" Then
            tabMenu.SelectTab(2)
            txtSearch.Focus()
            Me.BringToFront()
            If WebBrowser1.Url IsNot Nothing AndAlso WebBrowser1.Url.ToString <> "" Then Exit Sub
            pstrKeyword = mstrInitialPage
        End If

        ' Titles are compared with exact case, and the first match wins; an unknown keyword loads
        ' nothing.
        For Each objKeyword As Keywords In mlstKeywords
            If objKeyword.Keyword = pstrKeyword Then
                mstrSearchDest = ""
                WebBrowser1.Navigate("file:///" & mstrHelpNav & "/" & objKeyword.File)
                ' Selects the target's tree node when it has one.
                Dim aNodes As TreeNode() = tvwContents.Nodes.Find(objKeyword.File, True)
                ' Find searches all levels for the node whose key is the target file.
                If aNodes.Length > 0 Then tvwContents.SelectedNode = aNodes(0)
                If Me.WindowState = FormWindowState.Minimized Then
                    If miDisplayState = FormWindowState.Maximized Then
                        Me.WindowState = FormWindowState.Maximized
                    Else
                        Me.WindowState = FormWindowState.Normal
                    End If

                End If
                ' Setting TopMost on and then off brings the window forward without keeping it
                ' above other windows.
                Me.TopMost = True
                Me.TopMost = False

                Exit For
            End If
        Next
        ' Set last, so the DocumentCompleted for the page requested above, which fires later,
        ' starts the focus timer.
        mblnDoFocus = True
    End Sub

    Private Sub tabMenu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabMenu.SelectedIndexChanged
        ' Puts the caret in the main control of each tab.
        If tabMenu.SelectedIndex = 0 Then tvwContents.Focus()
        If tabMenu.SelectedIndex = 1 Then txtIndex.Focus()
        If tabMenu.SelectedIndex = 2 Then txtSearch.Focus()
    End Sub

    Public Sub HighlightSearch(ByVal pstrFile As String)
        Dim lngIndex As Integer = 0
        Dim strText As String
        Dim strResult As String = String.Empty
        Dim strHTML As String = String.Empty
        Dim strSearchText As String = mstrSearch
        Dim lngSearchPos As Integer

        ' Walks the HTML one piece at a time: the head block and each tag are copied unchanged,
        ' and only the text between tags is searched, so words inside tags and attributes are
        ' never wrapped.
        strHTML = System.IO.File.ReadAllText(pstrFile)

        If strSearchText <> String.Empty Then
            Do Until lngIndex >= strHTML.Length
                ' The whole head block, through "</head>", is copied at once, so title and script
                ' text are not marked.
                If lngIndex + 6 < strHTML.Length AndAlso strHTML.Substring(lngIndex, 6) = "<head>" Then
                    strResult &= strHTML.Substring(lngIndex, strHTML.IndexOf("</head>", lngIndex) - lngIndex + 7)
                    lngIndex = strHTML.IndexOf("</head>", lngIndex) + 7
                ElseIf strHTML.Substring(lngIndex, 1) = "<" Then
                    'add text tag
                    strResult &= strHTML.Substring(lngIndex, strHTML.IndexOf(">", lngIndex) - lngIndex + 1)
                    lngIndex = strHTML.IndexOf(">", lngIndex) + 1
                Else
                    If strHTML.IndexOf("<", lngIndex) <> -1 Then
                        strText = strHTML.Substring(lngIndex, strHTML.IndexOf("<", lngIndex) - lngIndex)
                    Else
                        strText = strHTML.Substring(lngIndex)
                    End If
                    lngIndex += strText.Length

                    'Process Text
                    Do Until strText = String.Empty
                        ' Case-insensitive matching that keeps the page's own casing: searching
                        ' map in "Map and map" gives two yellow spans holding "Map" and "map".
                        If strText.ToLower.IndexOf(strSearchText.ToLower) > -1 Then
                            lngSearchPos = strText.ToLower.IndexOf(strSearchText.ToLower)
                            strResult &= strText.Substring(0, lngSearchPos) & "<span style=""background-color:#FFFF00;"">" & strText.Substring(lngSearchPos, strSearchText.Length) & "</span>"
                            strText = strText.Substring(lngSearchPos + strSearchText.Length)
                        Else
                            strResult &= strText
                            strText = String.Empty
                        End If
                    Loop
                End If
            Loop
        Else
            ' An empty search shows the file unchanged.
            strResult = strHTML
        End If

        mstrSearchDest = IO.Path.GetFileName(pstrFile) 'these two lines represent the setup to NOT tempory store files we opened earlier
        Try
            ' temp.htm is written next to the source page so its relative links and images still
            ' resolve; if writing fails, the original page is shown without marks.
            System.IO.File.WriteAllText(System.IO.Path.Combine(IO.Path.GetDirectoryName(pstrFile), "temp.htm"), strResult)
            WebBrowser1.Navigate("file:///" & mstrHelpNav & "/temp.htm")
        Catch ex As Exception
            WebBrowser1.Navigate("file:///" & mstrHelpNav & "/" & mstrSearchDest)
        End Try

    End Sub

    Private Sub frmHelp_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        If Me.WindowState <> FormWindowState.Minimized Then
            ' Minimized is skipped, so the stored state is what OpenKeyword restores.
            miDisplayState = Me.WindowState
        End If

    End Sub

    Private Sub mnuCopy_Click(sender As Object, e As EventArgs) Handles mnuCopy.Click
        ' Runs the browser's own Copy command on the current selection.
        WebBrowser1.Document.ExecCommand("Copy", False, 0)
    End Sub

    Private Sub mnuSelectAll_Click(sender As Object, e As EventArgs) Handles mnuSelectAll.Click
        WebBrowser1.Document.ExecCommand("SelectAll", False, 0)
    End Sub

    Private Sub tmrFocus_Tick(sender As Object, e As EventArgs) Handles tmrFocus.Tick
        ' Disabled first so each focus request runs only one tick.
        tmrFocus.Enabled = False
        ' Only pages with an element whose id is mainBody get focus; errors from focusing are
        ' ignored.
        If WebBrowser1.Document.GetElementById("mainBody") IsNot Nothing Then
            Try
                WebBrowser1.Document.GetElementById("mainBody").Focus()
            Catch ex As Exception
                'mask error so the system continues.
            End Try

        End If
        mblnDoFocus = False 'Focus is done.
    End Sub

    ''' <summary>
    ''' Pairs an index title with the target file name relative to the help folder.
    ''' </summary>
    Private Class Keywords
        Public Keyword As String
        Public File As String

        Public Sub New(ByVal pstrKeyword As String, ByVal pstrFile As String)
            Keyword = pstrKeyword
            File = pstrFile
        End Sub
    End Class
End Class
