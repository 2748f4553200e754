Imports System.IO
Imports LANBEZA

''' <summary>
''' Administration: list maintenance, options with "Apply to all songs", backup and
''' restore, clearing records, compacting, the system report, error reports and the self-test.
''' The jobs answer through message boxes and file dialogs, so a timer answers them as a user would.
''' </summary>
<Collection("LANBEZA")>
Public Class AdminTests

    ''' <summary>
    ''' Drives the program's administration windows and menu commands against a scratch database,
    ''' then checks what they did through SQL counts, reloaded settings, written files and the texts
    ''' of the message boxes they showed. Each test calls StartProgram, acts, and calls CloseProgram
    ''' in Finally, so the next test in the shared "LANBEZA" collection starts fresh even after a
    ''' failed assertion. Any step that raises a dialog runs inside Answering, which gives a file
    ''' name to file dialogs and lets an optional callback handle a form. mlstMessages collects
    ''' those texts in order for the whole test, so tests read Single or Last, or Clear it between
    ''' steps.
    ''' </summary>
    Private ReadOnly mlstMessages As New List(Of String)

    ''' <summary>Runs a job while its dialogs are answered (Dialogs.Answering), keeping the message texts.</summary>
    Private Sub Answering(ByVal pAction As Action, Optional ByVal pstrFile As String = "", Optional ByVal pfnForm As Func(Of Form, Boolean) = Nothing)
        ' The form callback returns False for a form it does not handle and True once it has
        ' handled one. Each caller below checks the form's type first and queues its OK click with
        ' BeginInvoke, so the click runs after the callback has returned.
        Dialogs.Answering(pAction, pstrFile, pfnForm, mlstMessages)
    End Sub

    ''' <summary>
    ''' Titles run "Song 1" to "Song n" and every song gets the same Themes text. For example,
    ''' AddSongs(2, "Praise" &amp; vbCrLf &amp; "Easter") saves two songs that each have two theme
    ''' lines.
    ''' </summary>
    Private Shared Sub AddSongs(ByVal pintCount As Integer, Optional ByVal pstrThemes As String = "")
        For intLoop As Integer = 1 To pintCount
            Dim objSong As New clsSong With {.Title = "Song " & intLoop.ToString, .Themes = pstrThemes}
            ' Asserting each save stops the test at the failing song, instead of surfacing later
            ' as a wrong count.
            Assert.True(objSong.SaveRecord())
        Next
    End Sub

    Private Shared Function Count(ByVal pstrSQL As String) As Integer
        ' CInt converts the single value that ReturnKeyValue gives, so this suits count(*)
        ' queries. After AddSongs(3), "select count(*) from Songs" gives 3.
        Return CInt(ReturnKeyValue(pstrSQL))
    End Function

    <Fact>
    Public Sub ListMaintenanceAddsAndRenamesThemesAndSongsFollowButRefusesDuplicates()
        ' Without the main window, since this test creates and shows the list form itself.
        StartProgram(pblnShowMain:=False)
        Try
            AddSongs(2, "Praise" & vbCrLf & "Easter")
            Using frmList As New frmListMaintenance
                frmList.ListType = ListTypes.Themes
                frmList.Show()
                Application.DoEvents()
                ' The handler is private, so CallPrivate invokes it by name with a Nothing sender.
                ' The new theme name is then written into the grid's current cell.
                CallPrivate(frmList, "cmdAdd_Click", Nothing, EventArgs.Empty)
                frmList.grdData.CurrentCell.Value = "Harp"
                ' Calling Equals on the literal returns False for an empty cell whose Value is
                ' Nothing, where calling it on the cell value would throw.
                frmList.grdData.Rows.Cast(Of DataGridViewRow).First(Function(r) "Praise".Equals(r.Cells(1).Value)).Cells(1).Value = "Adoration"
                CallPrivate(frmList, "cmdOK_Click", Nothing, EventArgs.Empty)
            End Using
            Assert.Equal(1, Count("select count(*) from Themes where Description = 'Harp'"))
            Assert.Equal(0, Count("select count(*) from Themes where Description = 'Praise'"))
            ' Songs.Themes holds one theme per line joined by CR LF, so the rename must rewrite
            ' both songs' text. SQLite's char(13, 10) builds that pair, turning "Praise" + CRLF +
            ' "Easter" into "Adoration" + CRLF + "Easter".
            Assert.Equal(2, Count("select count(*) from Songs where Themes = 'Adoration' || char(13, 10) || 'Easter'"))

            ' a name used twice is refused and nothing is written
            Using frmList As New frmListMaintenance
                frmList.ListType = ListTypes.Themes
                frmList.Show()
                Application.DoEvents()
                CallPrivate(frmList, "cmdAdd_Click", Nothing, EventArgs.Empty)
                frmList.grdData.CurrentCell.Value = "Mission"
                ' After the refusal exactly one "Mission" row must exist and nothing may be
                ' written. So the name is already in the list, and the row added here is the
                ' duplicate.
                Answering(Sub() CallPrivate(frmList, "cmdOK_Click", Nothing, EventArgs.Empty))
            End Using
            ' Single also fails if more than one message box was shown.
            Assert.Contains("more than once", mlstMessages.Single())
            Assert.Equal(1, Count("select count(*) from Themes where Description = 'Mission'"))
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub OptionsApplyToAllSongsReportsItsCountAndOptionsSurviveReload()
        StartProgram(pblnShowMain:=False)
        Try
            AddSongs(3)
            ' DBExecute returns the rows changed, 0 on an error (B1)
            Assert.Equal(3, DBExecute("update Songs set CCLIRecord = 1"))
            ' Set only around the statement that is meant to fail, and cleared again in Finally so
            ' a failing assertion cannot leave it set.
            gblnSuppressMessages = True
            Assert.Equal(0, DBExecute("update NoSuchTable set X = 1"))
            gblnSuppressMessages = False

            ' The licence values go into INIFile before frmOptions is created, so the form loads
            ' them as saved settings.
            INIFile.CCLI.Number = "12345" : INIFile.CCLI.PhotocopyLicence = True : INIFile.CCLI.MusicDefault = 4
            Using frmOpt As New frmOptions
                frmOpt.Show()
                ' WinForms reports Visible as False for a control on a tab page that is not shown.
                ' So the CCLI tab is selected and messages are pumped before txtMusic is checked.
                frmOpt.tabOptions.SelectedTab = frmOpt.tabCCLI
                Application.DoEvents()
                ' the music default is shown when the saved licence is loaded
                Assert.True(frmOpt.txtMusic.Visible)
                frmOpt.txtDigital.Text = "2"
                frmOpt.txtPrint.Text = "3"
                ' Apply writes Digital 2 and Print 3 to every song. With the three songs from
                ' AddSongs(3), the message reads "3 records updated."
                Answering(Sub() CallPrivate(frmOpt, "cmdApply_Click", Nothing, EventArgs.Empty))
                Assert.Equal("3 records updated.", mlstMessages.Single())
                Assert.Equal(3, Count("select count(*) from Songs where CCLIDigital = 2 and CCLIPrint = 3"))

                frmOpt.txtChurch.Text = "Grace Chapel"
                frmOpt.optFirstnameSurname.Checked = True
                frmOpt.cboTextEncoding.SelectedItem = "UTF8"
                ' OK saves the window's values. Two more flags are then set straight on INIFile
                ' and saved. A separate clsSettings read from the same INIFilePath shows that all
                ' of them reached the file, not just memory.
                Answering(Sub() CallPrivate(frmOpt, "cmdOK_Click", Nothing, EventArgs.Empty))
            End Using
            INIFile.DocumentOutputFullSequence = True
            INIFile.EmailIndividualFiles = True
            INIFile.Save()

            Dim objReload As New clsSettings With {.INIFilePath = INIFile.INIFilePath}
            objReload.Load()
            Assert.Equal("Grace Chapel", objReload.ChurchName)
            ' The name-order option is stored as the SQL expression used to show contact names,
            ' not as a flag.
            Assert.Equal("FirstName || ' ' || Surname", objReload.ContactListNameDisplay)
            Assert.Equal("UTF8", objReload.TextEncoding)
            Assert.True(objReload.DocumentOutputFullSequence)
            Assert.True(objReload.EmailIndividualFiles)
        Finally
            gblnSuppressMessages = False
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub OptionsOKKeepsASavedFontWhoseSizeIsNoneOfTheChoices()
        ' with the main window shown, as the options window centres itself on it for such a font
        StartProgram()
        Try
            ' The options window is shown with a size that none of its choices offer, and OK is
            ' pressed without any change.
            INIFile.FontName = "Verdana" : INIFile.FontSize = 11
            Using frmOpt As New frmOptions
                frmOpt.Show()
                Application.DoEvents()
                Answering(Sub() CallPrivate(frmOpt, "cmdOK_Click", Nothing, EventArgs.Empty))
            End Using
            ' Both values are compared in one Object array, so a failure shows both. The 11.0F
            ' must match FontSize's type, because boxed numbers of different types are never
            ' Equal.
            Assert.Equal(New Object() {"Verdana", 11.0F}, New Object() {INIFile.FontName, INIFile.FontSize})
            ' no restart is asked for, since nothing changed
            Assert.Empty(mlstMessages)
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub BackupToZipThenRestoreIntoAnotherFolderSwitchesToTheRestoredSongs()
        ' A fresh GUID in the name keeps repeated runs apart. The file outlives the first program
        ' run and is deleted in the last Finally.
        Dim strBackup As String = Path.Combine(Path.GetTempPath(), "lanbeza-backup-" & Guid.NewGuid.ToString("N") & ".bak")
        StartProgram()
        Try
            AddSongs(4)
            ' strBackup answers the save dialog. The callback handles only frmBackup, and it
            ' clicks OK through BeginInvoke once the form's own message loop runs.
            Answering(Sub() MainForm.mnuFileDataBackup.PerformClick(), strBackup,
                      Function(f)
                          If Not TypeOf f Is frmBackup Then Return False
                          f.BeginInvoke(Sub() CType(f, frmBackup).cmdOK.PerformClick())
                          Return True
                      End Function)
            Assert.Contains("Backup completed successfully.", mlstMessages)
            ' The backup is a zip holding the database under "db/" and the settings file under
            ' "settings/".
            Using zipBackup = Ionic.Zip.ZipFile.Read(strBackup)
                Assert.Contains("db/" & gstrDBName, zipBackup.EntryFileNames)
                Assert.Contains("settings/" & INIFile.INIFilename, zipBackup.EntryFileNames)
            End Using
        Finally
            CloseProgram()
        End Try

        ' A second start gets a new, empty scratch folder and returns its path. After the restore,
        ' gstrDBPath must lie inside that folder.
        Dim strConfig As String = StartProgram()
        Try
            Assert.Equal(0, Count("select count(*) from Songs"))
            Dim intRestored As Integer
            ' Only the "db" node of frmRestore's tree is ticked, and the test expects
            ' RestoreFromBackup to return 1 for it.
            Answering(Sub() intRestored = RestoreFromBackup(False), strBackup,
                      Function(f)
                          If Not TypeOf f Is frmRestore Then Return False
                          Dim frmRest As frmRestore = CType(f, frmRestore)
                          frmRest.tvwInclude.Nodes("db").Checked = True
                          f.BeginInvoke(Sub() frmRest.cmdOK.PerformClick())
                          Return True
                      End Function)
            Assert.Equal(1, intRestored)
            Assert.StartsWith(strConfig, gstrDBPath)
            ' The four songs from the first run are back, so the program now reads the restored
            ' database.
            Assert.Equal(4, Count("select count(*) from Songs"))
        Finally
            CloseProgram()
            File.Delete(strBackup)
        End Try
    End Sub

    <Fact>
    Public Sub BackupThatFailsStillLeavesTheDatabaseOpen()
        StartProgram()
        Try
            Dim strImage As String = Path.Combine(INIFile.ImagePath, "gone.png")
            ' An empty file is enough, since the backup only needs the image to be listed.
            File.WriteAllText(strImage, "")
            ' The image leaves its folder while the window lists it, so the backup fails.
            Answering(Sub() MainForm.mnuFileDataBackup.PerformClick(), Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".bak"),
                      Function(f)
                          If Not TypeOf f Is frmBackup Then Return False
                          ' Deleting it here, after frmBackup has listed the folder but before OK
                          ' runs, is the order that makes the backup fail.
                          File.Delete(strImage)
                          f.BeginInvoke(Sub() CType(f, frmBackup).cmdOK.PerformClick())
                          Return True
                      End Function)
            Assert.StartsWith("An error occurred while creating the backup.", mlstMessages.Single())
            ' Even after the failure, the connection object must not be Nothing.
            Assert.NotNull(modDB.ConnectionObject)
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub SqlConsoleAsksToSaveOnCloseAndRunsTheStatementsOpenedFromTheFile()
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "lanbeza-query-" & Guid.NewGuid.ToString("N") & ".sql")
        StartProgram(pblnShowMain:=False)
        Try
            AddSongs(2)
            ' First pass: the form is closed with unsaved text. The save prompt is answered and
            ' strFile is given to its save dialog, so the two statements are written to strFile
            ' for the second pass.
            Answering(Sub()
                          Dim frmSQL As New frmQuery
                          frmSQL.Show()
                          frmSQL.txtSQL.Text = "update Songs set CCLIPrint = 7;" & Environment.NewLine & "update Songs set CCLIRecord = 8;"
                          frmSQL.Close()
                      End Sub, strFile)
            Assert.Contains("save the changes", mlstMessages.Last())
            Answering(Sub()
                          Using frmSQL As New frmQuery
                              frmSQL.Show()
                              ' Open loads strFile, and Process runs it. The loop pumps messages
                              ' until cmdProcess is enabled again, which the test takes as the end
                              ' of the run.
                              frmSQL.cmdOpenFile.PerformClick()
                              frmSQL.cmdProcess.PerformClick()
                              Do Until frmSQL.cmdProcess.Enabled
                                  Application.DoEvents()
                              Loop
                          End Using
                      End Sub, strFile)
            ' Both statements ran, not just the first: every song has Print 7 and Record 8.
            Assert.Equal(2, Count("select count(*) from Songs where CCLIPrint = 7 and CCLIRecord = 8"))
        Finally
            CloseProgram()
            File.Delete(strFile)
        End Try
    End Sub

    <Fact>
    Public Sub SqlConsoleExportKeepsAStringWithQuotesAndATabInOneField()
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "lanbeza-export-" & Guid.NewGuid.ToString("N") & ".csv")
        StartProgram(pblnShowMain:=False)
        Try
            Answering(Sub()
                          Using frmSQL As New frmQuery
                              frmSQL.Show()
                              ' The only file the test reads is strFile, which is given to the
                              ' dialog this button raises, so the results are written there.
                              frmSQL.cmdViewFile.PerformClick()
                              frmSQL.txtSQL.Text = "select 'say ""hi""' || char(9) || 'now' as Words, 2 as Num"
                              frmSQL.cmdProcess.PerformClick()
                              Do Until frmSQL.cmdProcess.Enabled
                                  Application.DoEvents()
                              Loop
                              ' mblnChanged is cleared so that disposing the form raises no save
                              ' prompt.
                              SetPrivate(frmSQL, "mblnChanged", False)
                          End Using
                      End Sub, strFile)
            ' tab separated, strings in quotes: a quote inside is doubled and the tab becomes a space
            Assert.Equal({"""Words""" & vbTab & """Num""", """say """"hi"""" now""" & vbTab & "2"}, File.ReadAllLines(strFile))
        Finally
            CloseProgram()
            File.Delete(strFile)
        End Try
    End Sub

    <Fact>
    Public Sub BulkUpdateRaisesTheChosenCCLICountersOfTheSelectedSongsByATypedAmount()
        StartProgram()
        Try
            AddSongs(2)
            Using frmBulk As New frmBulkDBUpdates
                frmBulk.Section = ListTypes.SongList
                frmBulk.Show()
                frmBulk.cmdAllItems.PerformClick()
                ' Called by name as well, so the item list is filled before the element and fields
                ' are chosen.
                CallPrivate(frmBulk, "AddAllItems", Nothing, EventArgs.Empty)
                frmBulk.cboElement.SelectedItem = "CCLI values"
                frmBulk.cboUpdateType.SelectedIndex = 0
                ' Field index 1 is both selected and checked. The assertion shows it is the Print
                ' counter, and typing "3" leaves both new songs at Print 3.
                frmBulk.chkFields.SelectedIndex = 1
                frmBulk.chkFields.SetItemChecked(1, True)
                ' typed into the box as a user does, not set as Value
                frmBulk.udValue.Controls.OfType(Of TextBox).Single().Text = "3"
                Answering(Sub() frmBulk.cmdProcess.PerformClick())
            End Using
            Assert.Equal("CCLI Update completed successfully", mlstMessages.Single())
            Assert.Equal(2, Count("select count(*) from Songs where CCLIPrint = 3"))
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub BulkUpdateRemovesAThemeButLeavesAThemeThatEndsWithItsText()
        StartProgram()
        Try
            ' "Grace" is added to the Themes table so that chkFields offers it, and
            ' FindStringExact finds it by its whole name.
            DBExecute("insert into Themes (Description) values ('Grace')")
            AddSongs(1, "Amazing Grace" & Environment.NewLine & "Grace" & Environment.NewLine & "Hope")
            Using frmBulk As New frmBulkDBUpdates
                frmBulk.Section = ListTypes.SongList
                frmBulk.Show()
                frmBulk.cmdAllItems.PerformClick()
                CallPrivate(frmBulk, "AddAllItems", Nothing, EventArgs.Empty)
                frmBulk.cboElement.SelectedItem = "Themes"
                frmBulk.cboUpdateType.SelectedItem = "Remove theme from items"
                frmBulk.chkFields.SetItemChecked(frmBulk.chkFields.FindStringExact("Grace"), True)
                Answering(Sub() frmBulk.cmdProcess.PerformClick())
            End Using
            Assert.Equal("Theme update completed successfully", mlstMessages.Single())
            ' Only the whole "Grace" line goes, and "Amazing Grace" stays. RemoveEmptyEntries
            ' drops any blank part, so the result must be exactly two themes.
            Assert.Equal({"Amazing Grace", "Hope"}, ReturnKeyValue("select Themes from Songs").Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries))
        Finally
            CloseProgram()
        End Try
    End Sub

    Private Shared ReadOnly Property MainForm As frmMDIMain
        Get
            ' The My.Forms default instance is the main window that StartProgram shows, so its
            ' menu items can be clicked here.
            Return Global.LANBEZA.My.MyProject.Forms.frmMDIMain
        End Get
    End Property

    <Fact>
    Public Sub ClearingBookmarkedSongsKeepsTheGroupsOfTheSongsThatStay()
        StartProgram()
        Try
            Dim lstSongs As New List(Of Integer)
            For Each strTitle In {"Kept", "Cleared"}
                Dim objSong As New clsSong With {.Title = strTitle}
                objSong.Grouping.AddGroup("Choir")
                Assert.True(objSong.SaveRecord())
                lstSongs.Add(objSong.SongID)
            Next
            ' Both songs are in group "Choir", but only "Cleared" is bookmarked. Deleting
            ' bookmarked songs must remove it and its GroupItems row, and keep the other song's
            ' row.
            gcBookmarks.AddSong(lstSongs(1))
            Answering(Sub() MainForm.mnuAdminClearSongs.PerformClick(), "",
                      Function(f)
                          If Not TypeOf f Is frmClearRecords Then Return False
                          CType(f, frmClearRecords).optDeleteBookmarked.Checked = True
                          f.BeginInvoke(Sub() CType(f, frmClearRecords).cmdOK.PerformClick())
                          Return True
                      End Function)
            Assert.Equal("Kept", ReturnKeyValue("select group_concat(Title) from Songs"))
            Assert.Equal(lstSongs(0).ToString, ReturnKeyValue("select group_concat(ItemID) from GroupItems where [Type] = 'SONG'"))
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub ClearSongsCompactAndSystemReportRunFromTheAdminMenu()
        Dim strReport As String = Path.Combine(Path.GetTempPath(), "lanbeza-report-" & Guid.NewGuid.ToString("N") & ".txt")
        StartProgram()
        Try
            AddSongs(5)
            Answering(Sub() MainForm.mnuAdminClearSongs.PerformClick(), "",
                      Function(f)
                          If Not TypeOf f Is frmClearRecords Then Return False
                          CType(f, frmClearRecords).optDeleteAll.Checked = True
                          f.BeginInvoke(Sub() CType(f, frmClearRecords).cmdOK.PerformClick())
                          Return True
                      End Function)
            Assert.Equal(0, Count("select count(*) from Songs"))
            Assert.Contains("Song deletion completed successfully!", mlstMessages)

            ' Cleared here so the Last checks below see only the compact and report messages.
            mlstMessages.Clear()
            Answering(Sub() MainForm.mnuAdminCompact.PerformClick())
            Assert.Contains("Size after:", mlstMessages.Last())

            ' strReport answers the report's save dialog, and the file must name the database.
            Answering(Sub() MainForm.mnuAdminDBReport.PerformClick(), strReport)
            Assert.Contains("created successfully", mlstMessages.Last())
            Assert.Contains(gstrDBName, File.ReadAllText(strReport))
        Finally
            CloseProgram()
            File.Delete(strReport)
        End Try
    End Sub

    <Fact>
    Public Sub ExceptionIsLoggedWithAScreenshotAndFeedbackAndTheReportReachSupportByEmail()
        StartProgram()
        ' The folder where the handler writes its log and screenshot. Both files are deleted
        ' before and after, so what is checked comes from this run.
        Dim strFolder As String = UnhandledExceptionManager.GetApplicationPath()
        Dim strLog As String = Path.Combine(strFolder, "UnhandledExceptionLog.txt")
        Dim strPicture As String = Path.Combine(strFolder, "UnhandledException.png")
        Dim objMail As New MailCatcher
        Try
            File.Delete(strLog) : File.Delete(strPicture)
            ' HandleException is called directly, so the message box it shows is answered and its
            ' text must name the log file.
            Answering(Sub() UnhandledExceptionManager.HandleException(New InvalidOperationException("Scratch failure from AdminTests")))
            Assert.Contains("Scratch failure from AdminTests", File.ReadAllText(strLog))
            Assert.Contains(strLog, mlstMessages.Single())
            Using bmpScreen As New Drawing.Bitmap(strPicture)
                Assert.True(bmpScreen.Width > 0)
            End Using

            For Each mnuSend As ToolStripMenuItem In {MainForm.mnuHelpSendFeedBack, MainForm.mnuHelpSendException}
                ' Dialogs.SendEmail is the form callback that fills in and sends the mail window
                ' for each of the two menu items.
                Answering(Sub() mnuSend.PerformClick(), "", AddressOf Dialogs.SendEmail)
            Next
            ' Two messages are expected, one per menu item, and index 0 is taken to be the
            ' feedback message clicked first.
            Dim astrMessages() As String = objMail.ReceivedMessages(2)
            Assert.Equal(2, astrMessages.Length)
            Assert.All(astrMessages, Sub(m) Assert.Contains("support@songplanner.example", m))
            Assert.Contains("The song list is very helpful.", astrMessages(0))
            ' the report's two files travel zipped, and a zip keeps its entry names as they are
            Dim strZip As String = MailCatcher.MimePart(astrMessages(1), "name=files_1.zip")
            Assert.Contains("UnhandledExceptionLog.txt", strZip)
            Assert.Contains("UnhandledException.png", strZip)
        Finally
            objMail.Dispose()
            CloseProgram()
            File.Delete(strLog) : File.Delete(strPicture)
        End Try
    End Sub

    <Fact>
    Public Sub BibleImportOfAnEmptyFileSaysItIsNotABible()
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "lanbeza-bible-" & Guid.NewGuid.ToString("N") & ".xml")
        ' An empty file is not XML at all, so the import must reject it with its format message.
        File.WriteAllText(strFile, "")
        StartProgram()
        Try
            Answering(Sub() MainForm.mnuAdminBibleImportXML.PerformClick(), strFile)
            Assert.Contains("doesn't appear to be in the correct format", mlstMessages.Single())
        Finally
            CloseProgram()
            File.Delete(strFile)
        End Try
    End Sub

    <Fact>
    Public Sub UpdateCheckUpdateWindowAndSampleSongsReportThatTheSiteCannotBeReached()
        StartProgram()
        Try
            Dim datLast As Date = INIFile.LastCheckDate
            Answering(Sub() MainForm.mnuHelpUpdates.PerformClick())
            Assert.Contains("look for updates", mlstMessages.Single())
            ' The site cannot be reached, so the last check date must not move.
            Assert.Equal(datLast, INIFile.LastCheckDate)
            Dim dlgResult As DialogResult
            Using frmUpdate As New frmLANBEZAUpdate
                Answering(Sub() dlgResult = frmUpdate.ShowDialog())
            End Using
            Assert.Equal(DialogResult.Cancel, dlgResult)
            Assert.Contains("download the new version", mlstMessages.Last())
            ' a downloaded package that can't be unpacked is reported, and the program is not closed for it
            Dim strZip As String = Path.Combine(Path.GetTempPath(), "lanbeza.zip")
            ' A fixed name in the temp folder holding text that is not a zip stands for a finished
            ' download that cannot be unpacked.
            File.WriteAllText(strZip, "not a zip file")
            Using frmUpdate As New frmLANBEZAUpdate
                ' The start timer is turned off so no real download begins.
                frmUpdate.tmrStart.Enabled = False
                ' On Shown, the completion handler runs with no error and no cancel while the
                ' dialog is up, so its message box is answered inside Answering.
                AddHandler frmUpdate.Shown, Sub() CallPrivate(frmUpdate, "WC_DownloadFileCompleted", Nothing, New ComponentModel.AsyncCompletedEventArgs(Nothing, False, Nothing))
                Answering(Sub() dlgResult = frmUpdate.ShowDialog())
            End Using
            File.Delete(strZip)
            Assert.Equal(DialogResult.Cancel, dlgResult)
            Assert.Contains("launching the installation package", mlstMessages.Last())

            Answering(Sub() MainForm.mnuHelpInstallSampleSongs.PerformClick())
            Assert.Contains("download the sample songs", mlstMessages.Last())
            ' A failed sample download must add no songs.
            Assert.Equal(0, Count("select count(*) from Songs"))
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub FunctionalSelfTestPassesOnAScratchDatabase()
        StartProgram()
        Try
            Dim strResults As String = Path.Combine(Path.GetTempPath(), "test results.txt")
            ' The results file has a fixed name in the temp folder, so it is deleted first and an
            ' earlier run's file cannot count.
            File.Delete(strResults)
            ' t_42 reads the last verse of every book, so a Bible with every verse is made first
            CheckForBibleClass()
            Dim strText As String = Path.Combine(gstrUserDataPath, "every-verse.txt")
            Using swText As New StreamWriter(strText)
                ' Writes one line per verse, such as "<book name> 3:16 Verse text". Every book,
                ' chapter and verse comes from BibleStructure's counts.
                For intBook As Integer = 1 To BibleStructure.TotalBooks
                    For intChapter As Integer = 1 To BibleStructure.GetBookChapters(intBook)
                        For intVerse As Integer = 1 To BibleStructure.GetBookChapterVerses(intBook, intChapter)
                            swText.WriteLine(BibleStructure.BookName(intBook, False) & " " & intChapter & ":" & intVerse & " Verse text")
                        Next
                    Next
                Next
            End Using
            ' The text is imported as a Bible with short name "EVV". GetBibleList then refreshes
            ' the list, so "EVV" can be made the current Bible.
            Answering(Sub() ProcessBibleTextFile(Nothing, strText, "Every Verse", "EVV", "", ""))
            GetBibleList()
            CurrentBible = "EVV"
            Dim intPassed As Integer
            Dim objTests As New clsTests
            ' Complete gives the passed count as its first argument, and the second is not used.
            AddHandler objTests.Complete, Sub(s, f) intPassed = s
            Answering(Sub() objTests.DoTests())
            ' A line that starts with "t_" but does not end with " passed" is a failure, and its
            ' first word is kept. A missing file gives an empty list, and the passed-count check
            ' still applies.
            Dim astrFailed() As String = If(File.Exists(strResults), File.ReadAllLines(strResults), {}) _
                .Where(Function(l) l.StartsWith("t_") And Not l.EndsWith(" passed")).Select(Function(l) l.Split(" "c)(0)).ToArray()
            Assert.Empty(astrFailed)
            Assert.True(intPassed >= 51, intPassed.ToString & " passed")
        Finally
            ' a step that throws inside a sync leaves modDB's transaction open, and its
            ' forms' late errors show message boxes: both are answered before the program closes
            Answering(Sub()
                          If TransactionActive Then TerminateTransaction()
                          CloseProgram()
                          ' About two seconds of message pumping (20 × 100 ms) inside Answering,
                          ' so late message boxes are answered before the test ends.
                          For intLoop As Integer = 1 To 20
                              Application.DoEvents() : Threading.Thread.Sleep(100)
                          Next
                      End Sub)
        End Try
    End Sub
End Class
