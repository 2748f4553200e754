Imports System.IO
Imports Microsoft.VisualBasic.ApplicationServices

Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Name of the database made at the first start when the settings name none.
        ''' </summary>
        Private Const DEFAULT_DB_NAME As String = "LANBEZA.db"

        ''' <summary>
        ''' Sets up the program-wide objects before the main window is made (the splash is showing):
        ''' lyric sections, user folders, the settings (with the "adminmode" switch), bookmarks,
        ''' CCLI recorder, thumbnail cache, help launcher, the database (made from the schema when
        ''' it does not exist yet), the Bibles and the image folder.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As StartupEventArgs) Handles Me.Startup
            Dim strDBFile As String

            ' the lyric sections must exist before clsSettings: its overhead settings walk them
            gcLyric = New clsLyric

            ' settings, Bibles and images live in the user's application data folder
            gstrUserDataPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Church Music Organiser")
            If Not Directory.Exists(gstrUserDataPath) Then Directory.CreateDirectory(gstrUserDataPath)
            gstrUserDocPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            If gstrUserDocPath = "" Then gstrUserDocPath = gstrUserDataPath
            If Not Directory.Exists(gstrUserDocPath) Then Directory.CreateDirectory(gstrUserDocPath)

            INIFile = New clsSettings
            INIFile.Load()
            ' "adminmode" on the command line switches admin mode on for this run only (the main
            ' window does not save it)
            For Each strArg As String In e.CommandLine
                If strArg.TrimStart("/"c, "-"c).Equals("adminmode", StringComparison.OrdinalIgnoreCase) Then INIFile.AdminMode = True
            Next

            gcBookmarks = New clsBookmarks
            gcUpdateCCLI = New clsUpdateCCLIControl
            ' filled by the thumbnail thread while the window reads it
            gdictThumnails = Hashtable.Synchronized(New Hashtable)
            gcHelp = New clsHelp

            ' the database of the last run, or a new one in the user's data folder
            gstrDBPath = If(INIFile.DataPath, "").Trim
            gstrDBName = If(INIFile.DataName, "").Trim
            If gstrDBPath = "" Then gstrDBPath = gstrUserDataPath
            If gstrDBName = "" Then gstrDBName = DEFAULT_DB_NAME
            strDBFile = Path.Combine(gstrDBPath, gstrDBName)
            If Not File.Exists(strDBFile) Then
                CreateDatabase(strDBFile)
            End If
            UpdateDBSettings()

            ' the Bibles in the user's data folder, and the one chosen last time
            modBible.GetBibleList()
            modBible.CurrentBible = INIFile.CurrentBible

            ' the thumbnail thread reads the image folder, so it must exist
            If String.IsNullOrEmpty(INIFile.ImagePath) OrElse Not Directory.Exists(INIFile.ImagePath) Then
                Try
                    If String.IsNullOrEmpty(INIFile.ImagePath) Then Throw New DirectoryNotFoundException()
                    Directory.CreateDirectory(INIFile.ImagePath)
                Catch
                    INIFile.ImagePath = Path.Combine(gstrUserDataPath, "Images")
                    If Not Directory.Exists(INIFile.ImagePath) Then Directory.CreateDirectory(INIFile.ImagePath)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Makes a new database from the schema and the default lists (as File > New Database
        ''' does), showing its progress on the splash screen. When that fails the part-made file is
        ''' removed; the main window then reports that it cannot connect.
        ''' </summary>
        Private Sub CreateDatabase(ByVal pstrFile As String)
            Dim objCreate As New modCreateDB.clsCreateDB

            If Not Directory.Exists(Path.GetDirectoryName(pstrFile)) Then Directory.CreateDirectory(Path.GetDirectoryName(pstrFile))
            AddHandler objCreate.CreateStatusMessage, AddressOf ShowCreateStatus
            DBConnect(False)
            If objCreate.CreateSongDatabase(pstrFile) Then
                AdjustRecentFiles()
            Else
                Try
                    DBConnect(False)
                    File.Delete(pstrFile)
                Catch
                    'a file that cannot be removed stays; the connection error follows
                End Try
            End If
            RemoveHandler objCreate.CreateStatusMessage, AddressOf ShowCreateStatus
            DBConnect(False)
        End Sub

        ''' <summary>
        ''' An exception that nothing else catches is reported by UnhandledExceptionManager (log and
        ''' screen picture for Help > Send Exception Report), and the program goes on.
        ''' </summary>
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs) Handles Me.UnhandledException
            UnhandledExceptionManager.HandleException(e.Exception)
            e.ExitApplication = False
        End Sub

        Private Sub ShowCreateStatus(ByVal pstrMessage As String)
            Dim frmStart As frmSplash = TryCast(Me.SplashScreen, frmSplash)
            If frmStart IsNot Nothing Then frmStart.ShowStatus(pstrMessage)
        End Sub

    End Class

End Namespace
