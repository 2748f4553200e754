Imports System.IO
Imports LANBEZA

''' <summary>
''' LANBEZA compiles and starts. The start on a clean machine and again on the same data.
''' </summary>
<Collection("LANBEZA")>
Public Class StartTests

    <Fact>
    Public Sub FirstStartCreatesDatabaseAndSecondStartReopensItWithSettings()
        ' StartProgram returns the fresh config folder it set as XDG_CONFIG_HOME, and the next
        ' check expects the database path to begin with that folder.
        Dim strConfig As String = StartProgram()
        Dim strDB As String = Path.Combine(gstrDBPath, gstrDBName)
        Assert.StartsWith(strConfig, strDB)
        Assert.True(File.Exists(strDB))
        ' the default lists are in the new database and the song list shows the songs
        Assert.True(GetTableCount("ItemTypes") > 0)
        Assert.True(GetTableCount("Reports") > 0)
        ' A new database is filled with default item types and reports but holds no songs.
        Assert.Equal(0, GetTableCount("Songs"))
        Assert.NotNull(gcSongList)
        ' This setting is changed before closing, so the second start can only see it if closing
        ' wrote it to the INI file.
        INIFile.ChurchName = "St Test's"
        CloseProgram()
        Assert.True(File.Exists(Path.Combine(gstrUserDataPath, INIFile.INIFilename)))

        ' Passing the same folder reuses that INI file and database instead of a new temp folder.
        StartProgram(strConfig)
        Assert.Equal(strDB, Path.Combine(gstrDBPath, gstrDBName))
        Assert.Equal("St Test's", INIFile.ChurchName)
        CloseProgram()
    End Sub

    <Fact>
    Public Sub SectionSwitcherShowsEachSectionsList()
        StartProgram()
        Try
            Dim frmMain = Global.LANBEZA.My.MyProject.Forms.frmMDIMain
            Dim astrPanels() As String = {"pnlSongList", "pnlMeetingList", "pnlContactList", "pnlResourceList"}
            For intSection As Integer = 3 To 0 Step -1
                frmMain.StackView1.SelectItem(intSection)
                ' DoEvents lets the switch's events update the panels before they are checked.
                Application.DoEvents()
                For intPanel As Integer = 0 To 3
                    ' Only the panel whose index matches the selected section may be visible.
                    Assert.Equal(intPanel = intSection, CType(GetPrivate(frmMain, "_" & astrPanels(intPanel)), Control).Visible)
                Next
            Next
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub HelpMenuStartsViewerAndClosingTheProgramClosesIt()
        StartProgram()
        Dim frmMain = Global.LANBEZA.My.MyProject.Forms.frmMDIMain
        frmMain.mnuHelpContents.PerformClick()
        Dim prcViewer As Process = CType(GetPrivate(gcHelp, "mprcViewer"), Process)
        Assert.NotNull(prcViewer)
        Assert.Contains("open:contents", prcViewer.StartInfo.Arguments)
        ' The pause gives the viewer time to exit if it were going to fail at start.
        Threading.Thread.Sleep(3000)
        Assert.False(prcViewer.HasExited)
        Dim intViewerID As Integer = prcViewer.Id
        CloseProgram()
        ' GetProcessById throws ArgumentException when no process has that id, which shows that
        ' closing the program ended the viewer.
        Assert.Throws(Of ArgumentException)(Function() Process.GetProcessById(intViewerID))
    End Sub
End Class
