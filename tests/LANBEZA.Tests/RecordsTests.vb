Imports System.IO
Imports LANBEZA

''' <summary>
''' Record pieces and database: the schema and default data of a new database, file
''' attachments (clsFile), groups (clsGrouping), the list controls of the main window, and
''' File &gt; New Database / Open with the recent files list.
''' </summary>
<Collection("LANBEZA")>
Public Class RecordsTests

    ''' <summary>
    ''' The main window is the project's default form instance, so each test here reads the same
    ''' object that StartProgram shows and CloseProgram ends.
    ''' </summary>
    Private Shared ReadOnly Property MainForm As frmMDIMain
        Get
            Return Global.LANBEZA.My.MyProject.Forms.frmMDIMain
        End Get
    End Property

    ''' <summary>Saves a new song the way the song form does, and returns its ID.</summary>
    Private Shared Function AddSong(ByVal pstrTitle As String, ParamArray pastrGroups() As String) As Integer
        Dim objSong As New clsSong
        objSong.Title = pstrTitle
        For Each strGroup As String In pastrGroups
            ' The group is first added to the SONG group table and then named on the song's
            ' grouping. The song list's group menu is rebuilt from that table, so a group left out
            ' of it would have no menu entry to filter by.
            AddNewGroup("SONG", strGroup)
            objSong.Grouping.AddGroup(strGroup)
        Next
        ' The ID is read only after a save that succeeded, and callers use it to reload the song
        ' or to find it in a list.
        Assert.True(objSong.SaveRecord())
        Return objSong.SongID
    End Function

    Private Shared Function MenuItemByTag(ByVal pobjButton As ToolStripDropDownItem, ByVal pstrTag As String) As ToolStripMenuItem
        ' First throws when no item carries the tag, so a missing menu option fails the test
        ' instead of clicking nothing. Calling Equals on the tag string lets an item whose Tag is
        ' Nothing be compared without an error.
        Return pobjButton.DropDownItems.OfType(Of ToolStripMenuItem)().First(Function(m) pstrTag.Equals(m.Tag))
    End Function

    <Fact>
    Public Sub NewDatabaseHoldsDefaultListsAndReportsAndNeedsNoChangesOnConnect()
        ' The checks below run against the new database that StartProgram makes, with only its
        ' default data in it.
        StartProgram()
        Try
            Dim xmlData As New Xml.XmlDocument
            xmlData.Load(Path.Combine(Application.StartupPath, "DefaultData.xml"))
            ' The item counts in the default data file give the expected row counts, so the checks
            ' follow the XML instead of fixed numbers, apart from the eight reports.
            Dim intReports As Integer = xmlData.SelectNodes("/defaultData/tableData[@table='Reports']/item").Count
            Dim intItemTypes As Integer = xmlData.SelectNodes("/defaultData/tableData[@table='ItemTypes']/item").Count
            ' a new database is at the last db_changes version, so no change block runs on it
            Dim intLastChange As Integer = Global.LANBEZA.My.Resources.db_changes.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries) _
                .Where(Function(s) s.StartsWith("--Version:")).Max(Function(s) CInt(s.Split(":"c)(1)))
            ' The stored version must equal the highest "--Version:n" marker in db_changes. For
            ' example, markers 1, 2 and 7 give 7.
            Assert.Equal(intLastChange, GetDBVersion())
            Assert.Equal("Song", ReturnKeyValue("select Description from ItemTypes where ID = 1"))
            Assert.True(GetUnspecifiedItemTypeID() > 0)
            Assert.Equal(8, intReports)
            Assert.Equal(intReports, GetTableCount("Reports"))
            ' a list filled with an ID array hands the IDs back to its caller
            Dim astrIDs(0) As String
            ' astrIDs goes in with one slot. On return its length equals the number of ItemTypes
            ' items, and its first entry is the ID of the first row by ID, which is 1.
            PopulateList("select Description, ID from ItemTypes order by ID", New ListBox, "ID", 1S, vbTab, astrIDs)
            Assert.Equal({intItemTypes, 1}, {astrIDs.Length, CInt(astrIDs(0))})
            ' every report the Reports window lists runs on the schema
            Dim rsReports = DBDataReader("select ReportName, [SQL] from Reports", False)
            ' All report rows are read and the reader is closed before any report query runs, so
            ' the report readers below open one at a time.
            Dim lstReports As New List(Of String())
            While rsReports.Read
                lstReports.Add({rsReports("ReportName").ToString, rsReports("SQL").ToString})
            End While
            rsReports.Close()
            ' A report whose SQL column holds the word SongListing instead of a query is passed
            ' over.
            For Each astrReport In lstReports.Where(Function(r) r(1) <> "SongListing")
                ' Each placeholder is removed or given a plain value, so the text is complete SQL
                ' before it runs.
                Dim strSQL As String = astrReport(1).Replace("%ccli%", "").Replace("%year%", "2026").Replace("%meettype%", "1").Replace("%month%", "12").Replace("%MTColumns%", "")
                Dim rsReport = DBDataReader(strSQL, True)
                ' A failed query gives Nothing, and the message joins the report name to
                ' gstrError, so a failure names the report and the error.
                Assert.True(rsReport IsNot Nothing, astrReport(0) & ": " & gstrError)
                rsReport.Close()
            Next
            ' connecting again (as every start does) changes nothing
            UpdateSongDatabase()
            ' UpdateSongDatabase is the start-up upgrade. Run on a database already at the last
            ' change, it leaves the version and the row counts of ItemTypes and Reports as they
            ' were.
            Assert.Equal(intLastChange, GetDBVersion())
            Assert.Equal(intItemTypes, GetTableCount("ItemTypes"))
            Assert.Equal(intReports, GetTableCount("Reports"))
        Finally
            ' CloseProgram runs in Finally, so a failed assert still ends the program before the
            ' next test in the collection starts.
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub FileAttachedToSongIsWrittenBackByteForByte()
        StartProgram()
        ' A folder with a GUID name keeps this run's files apart from any other run's; Finally
        ' deletes it with its contents.
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "lanbeza-files-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strFolder)
        Try
            ' The array holds 70001 bytes (0 To 70000), each set to (i * 7) Mod 256, so the values
            ' vary. For example, byte 37 is 259 Mod 256 = 3, and any shifted or lost byte makes
            ' the comparisons below fail.
            Dim abytData(70000) As Byte
            For intLoop As Integer = 0 To abytData.Length - 1
                abytData(intLoop) = CByte((intLoop * 7) Mod 256)
            Next
            File.WriteAllBytes(Path.Combine(strFolder, "score.pdf"), abytData)
            Dim objSong As New clsSong With {.Title = "Attached"}
            ' The song is saved before the file is added, so the file has a song ID to record as
            ' its SourceID.
            Assert.True(objSong.SaveRecord())
            Assert.True(objSong.AddFile(Path.Combine(strFolder, "score.pdf")))

            ' the song lists its file without the data; Save as loads it by ID
            Dim objReloaded As New clsSong
            Assert.True(objReloaded.LoadRecord(objSong.SongID))
            Assert.Equal(1, objReloaded.Files.Count)
            Assert.Equal("score.pdf", objReloaded.Files(0).Filename)
            Dim objFile As New clsFile
            ' Passing True loads the file data as well. The song's Files list only gives the name
            ' and ID used here.
            Assert.True(objFile.LoadRecord(objReloaded.Files(0).ID, True))
            Assert.Equal("SONG", objFile.SourceIDType)
            Assert.Equal(objSong.SongID, objFile.SourceID)
            Assert.True(objFile.SaveFile(Path.Combine(strFolder, "out.pdf")))
            Assert.Equal(abytData, File.ReadAllBytes(Path.Combine(strFolder, "out.pdf")))
            ' a file known only by ID loads its data when written out
            Assert.True(objReloaded.Files(0).SaveFile(Path.Combine(strFolder, "out2.pdf")))
            Assert.Equal(abytData, File.ReadAllBytes(Path.Combine(strFolder, "out2.pdf")))

            ' Once the row is deleted, loading the same ID gives False. Saving a new clsFile with
            ' an empty path also gives False.
            Assert.True(objFile.DeleteRecord(objFile.ID))
            Assert.False(New clsFile().LoadRecord(objFile.ID, True))
            Assert.False(New clsFile().SaveRecord(""))
        Finally
            CloseProgram()
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub SongGroupsAreSavedSortedReplacedAndFilterTheSongList()
        StartProgram()
        Try
            ' The groups are given as "easter" then "Choir", and the reload below returns them
            ' sorted and joined by "|", with Choir first.
            Dim intFirst As Integer = AddSong("First", "easter", "Choir")
            AddSong("Second")
            AddSong("Third", "Choir")

            Dim objSong As New clsSong
            Assert.True(objSong.LoadRecord(intFirst))
            Assert.Equal("Choir|easter", objSong.Grouping.GroupList)
            ' saving again replaces the groups rather than adding to them
            objSong.Grouping.DeleteGroup("easter")
            Assert.True(objSong.SaveRecord())
            objSong = New clsSong
            objSong.LoadRecord(intFirst)
            Assert.Equal("Choir", objSong.Grouping.GroupList)

            ' the groups menu of the song list filters it
            Dim ctlList As ctlListControl = MainForm.ctlSongControl
            ' The menu is rebuilt from the database so that the Choir group made by AddSong
            ' appears as an item.
            ctlList.UpdateListGroupingMenus()
            ctlList.List.LoadData()
            Assert.Equal(3, ctlList.List.Items.Count)
            Dim mnuChoir = ctlList.cmdListGrouping.DropDownItems.OfType(Of ToolStripMenuItem)().First(Function(m) m.Text = "Choir")
            ' The private click handler is called as the menu would call it. Only First and Third
            ' carry Choir, so the list drops from 3 to 2.
            CallPrivate(ctlList, "mnuListGroup_Click", mnuChoir, EventArgs.Empty)
            Assert.Equal(2, ctlList.List.Items.Count)
            Assert.False(ctlList.mnuListGroupNone.Checked)
            ' The None entry clears the group filter, and all three songs come back.
            CallPrivate(ctlList, "SelectNoGroups_Click", ctlList.mnuListGroupNone, EventArgs.Empty)
            Assert.Equal(3, ctlList.List.Items.Count)
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub ContactSearchWithOrAndAGroupFindsOnlyTheGroupsMatches()
        StartProgram()
        Try
            ' The group is created before either contact names it.
            AddNewGroup("CONTACT", "Choir")
            For Each strName As String In {"Ann", "Bob"}
                Dim objContact As New clsContact With {.Surname = "Smith", .FirstName = strName, .Active = True}
                If strName = "Bob" Then objContact.Grouping.AddGroup("Choir")
                Assert.True(objContact.SaveRecord())
            Next
            ' Ann or Bob, in the group Choir: Ann is in no group
            Dim objList As New clsContactList
            ' ClearSearch(True) starts the list with no clauses. The two FirstName clauses are
            ' then joined by the OR operator set below.
            objList.ClearSearch(True)
            objList.AddSearchClause("FirstName", "=", "Ann")
            objList.AddSearchClause("FirstName", "=", "Bob", True)
            objList.Operator = "OR"
            ' The group filter applies on top of the OR. Ann matches a name clause but is in no
            ' group, so only Bob, shown as "Surname, FirstName", remains.
            objList.Grouping.AddGroup("Choir")
            objList.GetList()
            Assert.Equal({"Smith, Bob"}, objList.Records.Select(Function(r) r.RecordText))
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub SongListQuickSearchExtraColumnBookmarksAndReset()
        StartProgram()
        Try
            AddSong("Amazing Grace")
            AddSong("Be Thou My Vision")
            Dim intMarked As Integer = AddSong("Amazing Love")
            Dim ctlList As ctlListControl = MainForm.ctlSongControl
            ctlList.List.LoadData()
            Assert.Equal(3, ctlList.List.Items.Count)

            ' quick search on the title
            CallPrivate(ctlList, "SimpleSearchOption_Click", MenuItemByTag(ctlList.cmdSimpleSearchField, "Title"), EventArgs.Empty)
            ctlList.SearchBox.Text = "amazing"
            CallPrivate(ctlList, "cmdSearchBasic_Click", Nothing, EventArgs.Empty)
            Assert.Equal(2, ctlList.List.Items.Count)
            ' An active search enables the Reset button.
            Assert.True(ctlList.ResetButton.Enabled)

            ' the extra column
            CallPrivate(ctlList, "ListDisplayOption_Click", MenuItemByTag(ctlList.cmdListOptions, "Source"), EventArgs.Empty)
            Assert.Equal("Source", ctlList.List.ListDisplayExtra)

            ' reset brings every song back
            CallPrivate(ctlList, "cmdReset_Click", Nothing, EventArgs.Empty)
            Assert.Equal(3, ctlList.List.Items.Count)
            Assert.Equal("", ctlList.SearchBox.Text)

            ' bookmark the selected song (View > Bookmark), then view bookmarked songs only
            ctlList.List.SelectedIndex = Enumerable.Range(0, 3).First(Function(i) CType(ctlList.List.Items(i), clsListItem).IntegerValue = intMarked)
            ' The main window's bookmark command acts on the song selected in the song list.
            CallPrivate(MainForm, "mnuViewBookmarkItem_Click", Nothing, EventArgs.Empty)
            Assert.True(gcBookmarks.IsSongMarked(intMarked))
            ' The button is checked before its handler runs, because the handler filters by that
            ' state. The View menu item then shows the same state.
            ctlList.BookmarkButton.Checked = True
            CallPrivate(ctlList, "cmdBookmarks_Click", Nothing, EventArgs.Empty)
            Assert.Equal(1, ctlList.List.Items.Count)
            Assert.True(MainForm.mnuViewBookmarkShow.Checked)
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub NewDatabaseAndOpenKeepTheRecentFilesList()
        StartProgram()
        Try
            ' The first database's full path is kept before the globals are switched to the second
            ' file.
            Dim strFirst As String = Path.Combine(gstrDBPath, gstrDBName)
            Dim strSecond As String = Path.Combine(gstrDBPath, "second.db")
            AddSong("Only in the first")

            ' File > New Database: the steps of mnuFileCreate_Click, with the creation that
            ' frmCreateDBControl runs
            gcBookmarks.SaveBookmarks()
            DBConnect(False)
            AdjustRecentFiles()
            gstrDBPath = Path.GetDirectoryName(strSecond)
            gstrDBName = Path.GetFileName(strSecond)
            ' The new file is made before the program reconnects. The calls after it reload the
            ' settings and the main window for the new database.
            Assert.True(New modCreateDB.clsCreateDB().CreateSongDatabase(strSecond))
            DBConnect(False)
            AdjustRecentFiles()
            UpdateDBSettings()
            MainForm.InitialiseDatabaseConnection()
            Assert.Equal(0, GetTableCount("Songs"))
            ' The new database heads the recent files list, with the first one after it.
            Assert.Equal({strSecond, strFirst}, INIFile.RecentFiles.Cast(Of String)().ToArray)
            Assert.Equal("second.db", INIFile.DataName)

            ' File > Open the first one again: it heads the list, once
            Assert.True(ChangeDB(strFirst))
            MainForm.InitialiseDatabaseConnection()
            Assert.Equal(1, GetTableCount("Songs"))
            Assert.Equal({strFirst, strSecond}, INIFile.RecentFiles.Cast(Of String)().ToArray)
            Assert.Equal(Path.GetFileName(strFirst), INIFile.DataName)

            ' the recent files menu opens the second one
            Dim mnuSecond = MainForm.mnuFileRecent.DropDownItems.OfType(Of ToolStripMenuItem)().First(Function(m) strSecond.Equals(m.Tag))
            CallPrivate(MainForm, "RecentFileClick", mnuSecond, EventArgs.Empty)
            ' The globals now point at the second file, which has no songs.
            Assert.Equal(strSecond, Path.Combine(gstrDBPath, gstrDBName))
            Assert.Equal(0, GetTableCount("Songs"))
        Finally
            CloseProgram()
        End Try
    End Sub
End Class
