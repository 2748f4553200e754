Imports System.IO

''' <summary>
''' Administration routines of the main window's File and Help menus: restoring a backup and
''' installing the sample songs.
''' </summary>
Partial Module modGeneral

    ''' <summary>
    ''' Where the sample list of public domain songs is published, as a LANBEZA song export.
    ''' </summary>
    Private Const SAMPLE_SONGS_URL As String = "http://www.songplanner.example/downloads/samplesongs.xml"

    ''' <summary>
    ''' Restores from a backup made by frmBackup. The user picks the backup file and chooses its
    ''' contents in frmRestore. A restored database is switched to through ChangeDB, because
    ''' frmRestore leaves the open database closed when it overwrites it.
    ''' </summary>
    ''' <param name="pblnAsk">True to warn first that restored files replace the current ones.</param>
    ''' <returns>What was restored, as bits: 1 database (the caller reconnects), 2 Bible files,
    ''' 4 settings; 0 when nothing was.</returns>
    Public Function RestoreFromBackup(ByVal pblnAsk As Boolean) As Integer
        Dim intResult As Integer = 0
        Dim strBackupFile As String = ""

        If pblnAsk Then
            If MessageBox.Show("Restoring from a backup replaces the database, settings, Bible files and images you choose with the copies held in the backup file." & Environment.NewLine & Environment.NewLine & _
                               "Do you want to continue?", "Restore", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                Return 0
            End If
        End If

        Using fdFileBrowser As New OpenFileDialog
            With fdFileBrowser
                .Title = "Select Backup File"
                .AutoUpgradeEnabled = True
                .CheckFileExists = True
                .Filter = "Backup Files (*.bak)|*.bak|All Files (*.*)|*.*"
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                If .ShowDialog() = DialogResult.OK Then
                    strBackupFile = .FileName
                End If
            End With
        End Using

        If strBackupFile = "" Then Return 0

        Using RestoreDialog As New frmRestore
            RestoreDialog.BackupFilename = strBackupFile

            If RestoreDialog.ShowDialog() = DialogResult.OK Then
                If RestoreDialog.NewDB <> "" Then
                    If gstrDBName = "" Then
                        ' The open database was overwritten and closed: open the restored one.
                        If ChangeDB(RestoreDialog.NewDB) Then intResult = intResult Or 1
                    ElseIf MessageBox.Show("The database has been restored as """ & Path.GetFileName(RestoreDialog.NewDB) & """." & Environment.NewLine & Environment.NewLine & _
                                           "Do you want to open it now?", "Restore", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        If ChangeDB(RestoreDialog.NewDB) Then intResult = intResult Or 1
                    End If
                End If
                If RestoreDialog.BiblesAdded Then intResult = intResult Or 2
                If RestoreDialog.SettingsChanged Then intResult = intResult Or 4
            End If
        End Using

        Return intResult

    End Function

    ''' <summary>
    ''' Downloads the sample songs from the program's web site and imports them into the open
    ''' database with the LANBEZA song importer. A failed download is reported to the user, as the
    ''' version check reports its own.
    ''' </summary>
    Public Sub InstallSampleSongs()
        Dim strFile As String = Path.Combine(Path.GetTempPath, "samplesongs.xml")

        Cursor.Current = Cursors.WaitCursor
        Try
            Using WC As New System.Net.WebClient
                WC.DownloadFile(SAMPLE_SONGS_URL, strFile)
            End Using
        Catch
            Cursor.Current = Cursors.Default
            MessageBox.Show("An error occurred while trying to download the sample songs. Make sure your Internet connection is active and try again.", "Network Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Try
                If File.Exists(strFile) Then File.Delete(strFile)
            Catch
            End Try
            Exit Sub
        End Try

        Try
            Dim objImport As New clsImportSongLANBEZA
            objImport.AutoRun = True
            objImport.PassControl(strFile)
            objImport = Nothing
        Catch ex As Exception
            MessageBox.Show("An error occurred while importing the sample songs." & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Cursor.Current = Cursors.Default
            Try
                File.Delete(strFile)
            Catch
            End Try
        End Try

    End Sub

End Module
