Imports System.IO
Imports ValraVo

''' <summary>
''' The help viewer's jobs, through frmHelp as the viewer starts it. The WebBrowser has no engine
''' under Mono, so the tests check what the form computes: the tree, the lists and temp.htm.
''' </summary>
Public Class ValraVoTests

    Private Shared ReadOnly HelpFolder As String = Path.Combine(Path.GetDirectoryName(GetType(frmHelp).Assembly.Location), "help")

    ''' <summary>The viewer as it starts, with its help folder where the exe keeps it.</summary>
    Private Shared Function OpenViewer() As frmHelp
        Dim frm As New frmHelp()
        SetPrivate(frm, "mstrHelpPath", HelpFolder)
        SetPrivate(frm, "mstrHelpNav", HelpFolder.Replace(Path.DirectorySeparatorChar, "/"c))
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    <Fact>
    Public Sub StartOpensFirstItemAndKeywordsSelectTabsAndTopics()
        Using frm = OpenViewer()
            Assert.Equal("LANBEZA Help", frm.Text)
            ' Load opens the first contents item; Mono drops a tree selection made before the tree
            ' is shown, so the page is opened again the way Load does it.
            Assert.Equal("Welcome", GetPrivate(frm, "mstrInitialPage"))
            frm.OpenKeyword(GetPrivate(frm, "mstrInitialPage"))
            Assert.Equal("index.htm", frm.tvwContents.SelectedNode.Name)
            frm.OpenKeyword("open:search")
            Assert.Equal(2, frm.tabMenu.SelectedIndex)
            frm.OpenKeyword("open:index")
            Assert.Equal(1, frm.tabMenu.SelectedIndex)
            frm.OpenKeyword("open:contents")
            Assert.Equal(0, frm.tabMenu.SelectedIndex)
            frm.OpenKeyword("Contact details")
            Assert.Equal("contact_details.htm", frm.tvwContents.SelectedNode.Name)
            frm.OpenKeyword("No such topic")
            Assert.Equal("contact_details.htm", frm.tvwContents.SelectedNode.Name)
        End Using
    End Sub

    <Fact>
    Public Sub ContentsTreeIconsFollowExpandAndCollapse()
        Using frm = OpenViewer()
            Dim objRoot As TreeNode = frm.tvwContents.Nodes(0)
            Assert.Equal(9, objRoot.Nodes.Count)
            Assert.Equal(1, objRoot.ImageIndex)
            objRoot.Expand()
            Assert.Equal(2, objRoot.ImageIndex)
            objRoot.Collapse()
            Assert.Equal(1, objRoot.ImageIndex)
        End Using
    End Sub

    <Fact>
    Public Sub IndexTypingSelectsFirstEntryStartingWithText()
        Using frm = OpenViewer()
            Assert.Equal(10, frm.lstIndex.Items.Count)
            frm.txtIndex.Text = "synch"
            CallPrivate(frm, "txtIndex_KeyUp", frm.txtIndex, New KeyEventArgs(Keys.H))
            Assert.Equal("Synchronisation conflict - Changed records", frm.lstIndex.SelectedItem.ToString())
        End Using
    End Sub

    <Fact>
    Public Sub SearchListsPagesIgnoringCaseAndHighlightsHits()
        Using frm = OpenViewer()
            frm.txtSearch.Text = "BOTH COMPUTERS"
            CallPrivate(frm, "txtSearch_KeyDown", frm.txtSearch, New KeyEventArgs(Keys.Enter))
            Assert.Equal(1, frm.lstSearch.Items.Count)
            Assert.Equal("Synchronisation conflict - Changed records", frm.lstSearch.Items(0).ToString())
            frm.lstSearch.SelectedIndex = 0
            CallPrivate(frm, "SearchClick", frm.lstSearch, EventArgs.Empty)
            Dim strTemp As String = File.ReadAllText(Path.Combine(HelpFolder, "temp.htm"))
            Assert.Contains("<span style=""background-color:#FFFF00;"">both computers</span>", strTemp)
            Assert.Contains("<title>Synchronisation conflict - Changed records</title>", strTemp)
            Assert.Equal("sync_changed.htm", GetPrivate(frm, "mstrSearchDest"))
        End Using
    End Sub

    <Fact>
    Public Sub EscapeClosesTheViewer()
        Dim frm = OpenViewer()
        CallPrivate(frm, "frmHelp_KeyUp", frm, New KeyEventArgs(Keys.Escape))
        Assert.True(frm.IsDisposed)
    End Sub
    <Fact>
    Public Sub SecondStartHandsTopicToRunningViewer()
        Dim strExe As String = GetType(frmHelp).Assembly.Location
        ' The first viewer on an X server of its own that ends, as others reset, when its last client leaves.
        Dim objXvfb As Process = Process.Start(New ProcessStartInfo("Xvfb", "-displayfd 1 -terminate") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim objStart As New ProcessStartInfo("mono", """" & strExe & """") With {.UseShellExecute = False}
        objStart.EnvironmentVariables("DISPLAY") = ":" & objXvfb.StandardOutput.ReadLine()
        Using objFirst As Process = Process.Start(objStart)
            Try
                Threading.Thread.Sleep(8000)
                Assert.False(objFirst.HasExited)
                Using objSecond As Process = Process.Start(New ProcessStartInfo("mono", """" & strExe & """ Song page") With {.UseShellExecute = False})
                    Assert.True(objSecond.WaitForExit(30000))
                    Assert.Equal(0, objSecond.ExitCode)
                End Using
                Assert.False(objFirst.HasExited)
            Finally
                If Not objFirst.HasExited Then objFirst.Kill()
                If Not objXvfb.HasExited Then objXvfb.Kill()
            End Try
        End Using
    End Sub
End Class
