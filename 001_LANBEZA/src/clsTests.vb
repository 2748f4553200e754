' Runs the application's built-in regression suite against a throwaway database in the temp
' folder. DoTests uses reflection to find the public methods whose names start with t_ and
' switches the global database settings to test.db. It runs t_01_CreateDB first, then the other
' tests in the order reflection returns them, and then restores the original database. Each test
' returns True or False and leaves failure text in mstrError; DoTests collects this into a results
' file that it opens only when something failed. The tests share state through fields: record IDs
' stored by the create tests are reused by the edit, group and delete tests, and mblnSync gates
' the whole sync group. Many tests drive the live main window and dialogs by setting controls and
' calling PerformClick, with Application.DoEvents between steps so the queued UI work runs.
Option Strict On

Imports System.IO
Imports System.Text
Imports VB = Microsoft.VisualBasic
Imports System.Reflection

Public Class clsTests

  ''' <summary>
  ''' Raised after each test. The percentage is tests run over all t_ methods counted, times 100,
  ''' rounded by CInt. For example, 3 done of 40 gives 7.5, which CInt rounds to even, giving 8.
  ''' </summary>
  Public Event Progress(pintPercentage As Integer, pintSuccessCount As Integer, pintFailCount As Integer)
  ''' <summary>
  ''' Raised as each test begins with a short display name. The name does not always match the
  ''' method name; for example, t_56 reports "Sync_ExportFiles".
  ''' </summary>
  Public Event TestStart(pstrTestName As String)
  Public Event Complete(pintSuccessCount As Integer, pintFailCount As Integer)
  ''' <summary>
  ''' Raised once, right after t_01 succeeds, when the main window has just been attached to the new
  ''' test database.
  ''' </summary>
  Public Event DBChanged()
  ''' <summary>
  ''' Raised when PauseAfterEachTest has set PauseTests. The host must clear PauseTests to let
  ''' DoTests continue.
  ''' </summary>
  Public Event Paused()

  ''' <summary>
  ''' Starts True, is set False when the user answers No at the start, and is forced False after any
  ''' failure. It decides whether DoTests deletes test.db and whether t_60 deletes the sync folder
  ''' and the files in mstrFiles.
  ''' </summary>
  Private mblnDoCleanup As Boolean = True
  ''' <summary>
  ''' Failure text for the current test. DoTests clears it before each test and appends it to the
  ''' results after " failed: ". Most tests copy gstrError into it when a record call returns False.
  ''' </summary>
  Private mstrError As String
  ''' <summary>
  ''' The ID of the song saved by t_02. This field and the four below start at 0, which is what
  ''' Integer Nothing means, and later tests compare against Nothing to detect that the create step
  ''' did not store an ID.
  ''' </summary>
  Private mintSong As Integer
  Private mintContact As Integer
  Private mintResource As Integer
  ''' <summary>
  ''' Set by t_04. t_09 and t_18 reuse it, and t_32 deletes the meeting it identifies.
  ''' </summary>
  Private mintMeeting As Integer
  ''' <summary>
  ''' Set by t_06 from RosterID, even when the save failed. t_34 deletes by this value.
  ''' </summary>
  Private mintRoster As Integer
  ''' <summary>
  ''' Set from Path.GetTempPath at the start of DoTests. Every test database, sample file, export
  ''' and the results file are built from it, so the tests assume DoTests has run first.
  ''' </summary>
  Private mstrTempPath As String
  ''' <summary>
  ''' The sync folder under the temp path. t_50 creates or empties it, and t_60 deletes it.
  ''' </summary>
  Private mstrSyncPath As String
  ''' <summary>
  ''' True only after t_50 has built the sync baseline. When it is False, t_51 to t_60 skip their
  ''' bodies, never assign a return value and so return False, which DoTests counts as a failure.
  ''' </summary>
  Private mblnSync As Boolean = False
  ''' <summary>
  ''' Temp files that tests create, registered for deletion in t_60. Deleting a path that no longer
  ''' exists does not throw with File.Delete, so listing a file that was never made is harmless.
  ''' </summary>
  Private mstrFiles As New List(Of String)
  Public HoldStatus As String
  ''' <summary>
  ''' While True, DoTests loops on Application.DoEvents after the current test and will not start
  ''' the next one. The host clears it to resume.
  ''' </summary>
  Public PauseTests As Boolean = False
  ''' <summary>
  ''' When True, DoTests sets PauseTests and raises Paused after every test except t_01.
  ''' </summary>
  Public PauseAfterEachTest As Boolean = False

  ''' <summary>
  ''' Runs the whole suite. It saves the current database location, creates test.db in the temp
  ''' folder through t_01, and runs the other t_ methods only if everything so far passed. It then
  ''' reconnects to the original database. Results go to "test results.txt" in the temp folder, and
  ''' that file is written and opened only when at least one test failed.
  ''' </summary>
  Public Sub DoTests()
    Dim objError As New StringBuilder
    Dim intSuccessCount As Integer = 0
    Dim intFailCount As Integer = 0
    Dim intCumulative As Integer = 0
    Dim intTotal As Integer
    Dim strDBPath As String
    Dim strDBName As String
    Dim strErrorPath As String

    ' Answering No keeps test.db, the sync folder and every file in mstrFiles after the run. Any
    ' failure later has the same effect.
    If MessageBox.Show("Do you want to cleanup all temp files after tests complete?", "Cleanup Temp Files", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then
      mblnDoCleanup = False
    End If

    'Perform all t_ unit tests
    Cursor.Current = Cursors.WaitCursor

    ' GetMethods with no arguments returns only public methods. A test must be Public to be
    ' counted and run, and the private FileCompare helper is never picked up.
    Dim objMethods() As MethodInfo = Me.GetType.GetMethods

    ' intTotal counts t_01 as well. Progress therefore reaches 100 only when t_01 and every other
    ' t_ method have run.
    For Each objMethod As MethodInfo In objMethods
      If objMethod.Name.StartsWith("t_") Then
        intTotal += 1
      End If
    Next

    mstrTempPath = Path.GetTempPath

    'Save location of current database
    strDBPath = gstrDBPath
    ' The saved path and name are written back into the globals after the tests, so the user's own
    ' database is reconnected even when tests fail.
    strDBName = gstrDBName

    ' Closes the user's database before any test touches the globals. The global message flag is
    ' raised for the whole run and lowered again just before Complete is raised.
    DBConnect(False) 'disconnect from main database
    gblnSuppressMessages = True

    'First delete test DB if it exists
    Dim strDBFile As String = Path.Combine(mstrTempPath, "test.db")
    ' A leftover test.db from an earlier run has to go so that t_01 starts from nothing. If it
    ' cannot be deleted, intFailCount becomes 1 and no test runs, but the original database is
    ' still reconnected only inside the If below, so here it stays disconnected.
    Try
      If File.Exists(strDBFile) Then File.Delete(strDBFile)
    Catch ex As Exception
      objError.Append("Unable to clear test db (" & strDBFile & ")")
      intFailCount += 1
    End Try

    'Create test database
    If intFailCount = 0 Then

      'clear error string
      mstrError = ""
      ' Clearing gstrError as well ensures that any global error the test copies into mstrError
      ' comes from this test and not from an earlier call.
      gstrError = ""

      Try
        ' t_01 is called directly because it needs the database file path. The reflection loop
        ' passes no arguments, so it could not supply one.
        If Not t_01_CreateDB(strDBFile) Then
          objError.Append("t_01_CreateDB failed: " & mstrError & Environment.NewLine)
          intFailCount += 1
        Else
          objError.Append("t_01_CreateDB passed" & Environment.NewLine)
          RaiseEvent DBChanged()
          intSuccessCount += 1
        End If
      Catch ex As Exception
        objError.Append("t_01_CreateDB exception: " & ex.Message & Environment.NewLine)
        intFailCount += 1
      End Try

      intCumulative += 1
      ' Progress after t_01 alone. With 40 tests this is 1/40*100 = 2.5, which CInt rounds to
      ' even, giving 2.
      RaiseEvent Progress(CInt(intCumulative / intTotal * 100), intSuccessCount, intFailCount)

      'run through each test function and run
      If intFailCount = 0 Then
        For Each objMethod As MethodInfo In objMethods
          ' The Contains test keeps t_01 from running a second time inside the loop.
          If objMethod.Name.StartsWith("t_") AndAlso Not objMethod.Name.Contains("t_01_CreateDB") Then
            'clear error string
            mstrError = ""
            gstrError = ""

            Try
              ' The returned Object is converted with CBool. An exception thrown inside the
              ' invoked test arrives here wrapped by reflection in a TargetInvocationException, so
              ' the message logged below is the wrapper's, and the test's own exception is its
              ' InnerException.
              If Not CBool(objMethod.Invoke(Me, Nothing)) Then
                objError.Append(objMethod.Name & " failed: " & mstrError & Environment.NewLine)
                intFailCount += 1
              Else
                objError.Append(objMethod.Name & " passed" & Environment.NewLine)
                intSuccessCount += 1
              End If
            Catch ex As Exception
              objError.Append(objMethod.Name & " exception: " & ex.Message & Environment.NewLine)
              intFailCount += 1
            End Try
            intCumulative += 1
            RaiseEvent Progress(CInt(intCumulative / intTotal * 100), intSuccessCount, intFailCount)

            ' The pause is set after Progress is raised, so the host sees the counts for the test
            ' that just finished before the run stops.
            If PauseAfterEachTest Then
              PauseTests = True
              RaiseEvent Paused()
            End If

            ' This busy loop keeps the window responsive while paused. It only ends when something
            ' outside this method sets PauseTests to False during a DoEvents call.
            Do While PauseTests
              Application.DoEvents()
            Loop

          End If

          ' After the first failure, cleanup is switched off so the temp databases and files stay
          ' for inspection. The loop itself carries on with the remaining tests.
          If intFailCount <> 0 Then
            'just stop processing if there is a failure
            mblnDoCleanup = False
          End If

        Next

        'close our test db
        DBConnect(False)

      End If

      'Restore original db
      gstrDBPath = strDBPath
      ' The saved location is restored and pushed through UpdateDBSettings before DBConnect(True),
      ' so the reconnect opens the user's database and not test.db.
      gstrDBName = strDBName
      UpdateDBSettings()
      DBConnect(True)
      Application.DoEvents()

      ' test.db is deleted only after the connection has moved back to the original database. Any
      ' failure before this point leaves mblnDoCleanup False and keeps the file.
      If mblnDoCleanup Then File.Delete(strDBFile)

    End If

    gblnSuppressMessages = False

    Cursor.Current = Cursors.Default

    ' Complete carries the final counts. When every test passed, the results text is discarded
    ' without being written.
    RaiseEvent Complete(intSuccessCount, intFailCount)
    strErrorPath = Path.Combine(mstrTempPath, "test results.txt")
    ' Results are written only when something failed, so a "test results.txt" left from an earlier
    ' run can remain after a fully passing run.
    If intFailCount <> 0 Then File.WriteAllText(strErrorPath, objError.ToString)

    'Display UI
    frmMDIMain.StackView1.SelectItem(0)

    'Display test results if necessary
    If intFailCount <> 0 Then
      Try
        ' Opens the results file with its associated program, then opens Explorer on the temp
        ' folder. If either start throws, the user is told where the file is instead.
        Process.Start(strErrorPath)
        Process.Start("Explorer.exe", mstrTempPath)
      Catch ex As Exception
        MessageBox.Show("The test results are in " & strErrorPath & ".", "Test Results", MessageBoxButtons.OK, MessageBoxIcon.Information)
      End Try
    End If

  End Sub

#Region "Unit Tests"

  ''' <summary>
  ''' Points the global database path and name at the given file and shows the create-database
  ''' dialog for it. The test fails only when the dialog closes with Abort. Afterwards the settings
  ''' are saved and the main window reconnects, so every later test works on the new file.
  ''' </summary>
  Public Function t_01_CreateDB(pstrFile As String) As Boolean

    t_01_CreateDB = True

    RaiseEvent TestStart("CreateDB")

    ' The file path is split into folder and name because the rest of the program keeps the
    ' database location as these two globals.
    gstrDBPath = Path.GetDirectoryName(pstrFile)
    gstrDBName = Path.GetFileName(pstrFile)

    'This should initiate a form to create a DB
    Using objCreateDB As New frmCreateDBControl
      objCreateDB.Filename = Path.Combine(gstrDBPath, gstrDBName)
      If objCreateDB.ShowDialog = Windows.Forms.DialogResult.Abort Then
        t_01_CreateDB = False
      End If
    End Using

    ' UpdateDBSettings runs even when the dialog aborted, so the globals stay pointed at the test
    ' file either way.
    UpdateDBSettings()
    frmMDIMain.InitialiseDatabaseConnection()

  End Function

  ''' <summary>
  ''' Saves a new song with title, authors and source, and keeps its ID in mintSong. t_07, t_09,
  ''' t_17, t_23, t_24, t_26 and t_30 all reuse that ID.
  ''' </summary>
  Public Function t_02_NewSong() As Boolean
    Dim objSong As clsSong

    t_02_NewSong = True

    RaiseEvent TestStart("NewSong")

    objSong = New clsSong
    With objSong
      .Title = "A test song"
      .AuthorWords = "Some author"
      .AuthorMusic = "Some composer"
      .Source = "The Source"
      If Not .SaveRecord Then
        t_02_NewSong = False
        mstrError = gstrError
      Else
        ' SongID is read only on success. On failure mintSong stays 0, and the dependent tests
        ' report "Skipped".
        mintSong = .SongID
      End If
    End With

    objSong = Nothing

  End Function

  ''' <summary>
  ''' Creates a contact whose preferred role is Piano. t_09 uses that role to add the contact to a
  ''' meeting team, and t_11 rosters the contact in that role.
  ''' </summary>
  Public Function t_03_NewContact() As Boolean
    Dim objContact As clsContact

    t_03_NewContact = True

    RaiseEvent TestStart("NewContact")

    objContact = New clsContact()
    With objContact
      .Surname = "Smith"
      .FirstName = "John"
      .PreferredRole = "Piano"
      .Active = True
      If Not .SaveRecord Then
        t_03_NewContact = False
        mstrError = gstrError
      Else
        mintContact = .ContactID
      End If
    End With

    objContact = Nothing

  End Function

  ''' <summary>
  ''' Creates a meeting dated now of type "Sunday Morning", looked up by description, and keeps its
  ''' ID for t_09, t_18 and t_32.
  ''' </summary>
  Public Function t_04_NewMeeting() As Boolean
    Dim objMeeting As clsMeeting

    t_04_NewMeeting = True

    RaiseEvent TestStart("NewMeeting")

    objMeeting = New clsMeeting
    With objMeeting
      .MeetingDate = DateTime.Now
      .MeetingTypeID = LookForMeetingType("Sunday Morning")
      .Description = "A test meeting"
      If Not .SaveRecord Then
        t_04_NewMeeting = False
        mstrError = gstrError
      Else
        mintMeeting = .MeetingID
      End If
    End With

    objMeeting = Nothing

  End Function

  ''' <summary>
  ''' Creates a resource and keeps its ID for t_10, t_20 and t_33.
  ''' </summary>
  Public Function t_05_NewResource() As Boolean
    Dim objResource As clsResource

    t_05_NewResource = True

    RaiseEvent TestStart("NewResource")

    objResource = New clsResource
    With objResource
      .Description = "Bass Guitar"
      .ResourceType = "Musical equipment"
      If Not .SaveRecord Then
        t_05_NewResource = False
        mstrError = gstrError
      Else
        mintResource = .ResourceID
      End If
    End With

    objResource = Nothing

  End Function

  ''' <summary>
  ''' Creates a roster named "Sample" through SaveRecords. t_11 loads it back by that name, and t_34
  ''' deletes it through mintRoster.
  ''' </summary>
  Public Function t_06_NewRoster() As Boolean
    Dim objRoster As New clsRoster()

    t_06_NewRoster = True

    RaiseEvent TestStart("NewRoster")

    With objRoster
      .RosterName = "Sample"
      If Not .SaveRecords Then
        t_06_NewRoster = False
        mstrError = gstrError
      End If
      mintRoster = .RosterID
    End With

  End Function

  ''' <summary>
  ''' Saves a custom message named "Test". t_11a and t_34a find it again by that name through
  ''' GetCustomMessageID, not by a stored ID.
  ''' </summary>
  Public Function t_06a_NewCustomMessage() As Boolean
    Dim objCustomMessage As New clsCustomMessage

    t_06a_NewCustomMessage = True

    RaiseEvent TestStart("NewCustomMessage")

    With objCustomMessage
      .Name = "Test"
      .Title = "Message Title"
      .SubTitle = "Message SubTitle"
      .Content = "This is a test message" & Environment.NewLine & "No action is required"
      If Not .SaveRecord Then
        t_06a_NewCustomMessage = False
        mstrError = gstrError
      End If
    End With

  End Function

  ''' <summary>
  ''' Reloads the t_02 song and adds a reference, words and chord markup with Transpose set to -1.
  ''' t_26 later expects this exact content, shifted down by one semitone, in the rendered chord
  ''' sheet.
  ''' </summary>
  Public Function t_07_EditSong() As Boolean
    Dim objSong As clsSong

    t_07_EditSong = True

    RaiseEvent TestStart("EditSong")

    ' For an Integer field, comparing with Nothing is comparing with 0. A zero ID means t_02 did
    ' not store a song, so the test fails with "Skipped" and does not try to load anything.
    If mintSong <> Nothing Then
      objSong = New clsSong
      If Not objSong.LoadRecord(mintSong) Then
        'didn't load properly
        t_07_EditSong = False
        mstrError = gstrError
      Else
        With objSong
          .BibleReference = "John 3:16"
          .Words = "This is a new song" & Environment.NewLine & _
                   "With some new words" & Environment.NewLine
          .Chords = "[V1]{C}This {D}is {E}a {C}new {G}song" & Environment.NewLine & _
                    "{C}With {A#}some {Gm7}new {Bb}words" & Environment.NewLine
          ' t_26 depends on this value. Changing it, or changing the chord text above, means
          ' changing the expected sheet in t_26.
          .Transpose = -1
          If Not .SaveRecord Then
            t_07_EditSong = False
            mstrError = gstrError
          End If
        End With
      End If

      objSong = Nothing

    Else
      t_07_EditSong = False
      mstrError = "Skipped"
    End If

  End Function

  ''' <summary>
  ''' Loads the t_03 contact and fills in address fields. Like the other edit tests, it separates a
  ''' failed load from a failed save, but both report gstrError.
  ''' </summary>
  Public Function t_08_EditContact() As Boolean
    Dim objContact As clsContact

    t_08_EditContact = True

    RaiseEvent TestStart("EditContact")

    If mintContact <> Nothing Then
      objContact = New clsContact

      If Not objContact.LoadRecord(mintContact) Then
        'didn't load properly
        t_08_EditContact = False
        mstrError = gstrError
      Else
        With objContact
          .Address1 = "10 Example Rd"
          .Suburb = "Sampleton"
          .Postcode = "2999"
          If Not .SaveRecord Then
            t_08_EditContact = False
            mstrError = gstrError
          End If
        End With
      End If

      objContact = Nothing

    Else
      t_08_EditContact = False
      mstrError = "Skipped"
    End If

  End Function

  ''' <summary>
  ''' Reloads the t_04 meeting, sets a reference, adds the t_03 contact to its team and the t_02
  ''' song as a Song item, then saves it. Each addition is skipped when its ID is 0. A failed
  ''' contact or song load marks the test failed but still lets the meeting save run.
  ''' </summary>
  Public Function t_09_EditMeeting() As Boolean
    Dim objMeeting As clsMeeting

    t_09_EditMeeting = True

    RaiseEvent TestStart("EditMeeting")

    If mintMeeting <> Nothing Then
      objMeeting = New clsMeeting

      If Not objMeeting.LoadRecord(mintMeeting) Then
        'didn't load properly
        t_09_EditMeeting = False
        mstrError = gstrError
      Else
        With objMeeting
          .BibleReference = "John 3:16"
          If mintContact <> Nothing Then
            Dim objContact As New clsContact
            If Not objContact.LoadRecord(mintContact) Then
              t_09_EditMeeting = False
              mstrError = gstrError
            Else
              ' The team member is added with the contact's display name, ID and preferred role,
              ' plus the role type ID found for that role's description.
              .AddTeamMember(objContact.DisplayName, objContact.ContactID, objContact.PreferredRole, LookForRoleType(objContact.PreferredRole))
            End If
          End If
          If mintSong <> Nothing Then
            Dim objSong As New clsSong
            If Not objSong.LoadRecord(mintSong) Then
              t_09_EditMeeting = False
              mstrError = gstrError
            Else
              ' Only the song ID and the item type looked up for "Song" are given. The text
              ' arguments are blank and the two trailing numbers are 0.
              .AddItem("", mintSong, LookForItemType("Song"), "", "", "", 0, 0)
            End If
          End If
          If Not .SaveRecord Then
            t_09_EditMeeting = False
            mstrError = gstrError
          End If
        End With
      End If

      objMeeting = Nothing

    Else
      t_09_EditMeeting = False
      mstrError = "Skipped"
    End If


  End Function

  ''' <summary>
  ''' Loads the t_05 resource and sets cost, copies and purchase date, then saves. The date string
  ''' is parsed with the current culture's rules.
  ''' </summary>
  Public Function t_10_EditResource() As Boolean
    Dim objResource As clsResource

    t_10_EditResource = True

    RaiseEvent TestStart("EditResource")

    If mintResource <> Nothing Then
      objResource = New clsResource()

      If Not objResource.LoadRecord(mintResource) Then
        'didn't load properly
        t_10_EditResource = False
        mstrError = gstrError
      Else
        With objResource
          .Cost = 1000
          .Copies = 2
          .Purchased = DateTime.Parse("01/01/2000")
          If Not .SaveRecord Then
            t_10_EditResource = False
            mstrError = gstrError
          End If
        End With
      End If

      objResource = Nothing

    Else
      t_10_EditResource = False
      mstrError = "Skipped"
    End If

  End Function

  ''' <summary>
  ''' Loads the roster named "Sample" from t_06, marks it selected and adds one entry for tomorrow.
  ''' The entry is the Sunday Morning type with the t_03 contact in the Piano role. t_16 later
  ''' checks that a new meeting on that date picks up exactly this team member.
  ''' </summary>
  Public Function t_11_EditRoster() As Boolean
    Dim objRoster As clsRoster

    t_11_EditRoster = True

    RaiseEvent TestStart("EditRoster")

    objRoster = New clsRoster()

    If Not objRoster.LoadRecords("Sample") Then
      'didn't load properly
      t_11_EditRoster = False
      mstrError = gstrError
    Else
      objRoster.Selected = True
      ' DateTime.Now.AddDays(1) here must give the same day as the meeting date set in t_16. Both
      ' use tomorrow relative to the time each line runs.
      objRoster.AddItem(DateTime.Now.AddDays(1), LookForMeetingType("Sunday Morning"), mintContact, LookForRoleType("Piano"))
      If Not objRoster.SaveRecords Then
        t_11_EditRoster = False
        mstrError = gstrError
      End If
    End If

    objRoster = Nothing

  End Function

  ''' <summary>
  ''' Finds the "Test" message from t_06a by name and turns on auto-advance with a time of 10 and
  ''' looping, then saves.
  ''' </summary>
  Public Function t_11a_EditCustomMessage() As Boolean
    Dim objCustomMessage As clsCustomMessage

    t_11a_EditCustomMessage = True

    RaiseEvent TestStart("EditCustomMessgae")

    objCustomMessage = New clsCustomMessage

    If Not objCustomMessage.LoadRecord(GetCustomMessageID("Test")) Then
      'didn't load properly
      t_11a_EditCustomMessage = False
      mstrError = gstrError
    Else
      With objCustomMessage
        .AutoAdvance = True
        .AutoAdvanceTime = 10
        .Loop = True
        If Not .SaveRecord Then
          t_11a_EditCustomMessage = False
          mstrError = gstrError
        End If

      End With
    End If

    objCustomMessage = Nothing

  End Function

  ''' <summary>
  ''' Writes the embedded song export to the temp folder, registers the file for cleanup and imports
  ''' it with AutoRun set, then checks the total row count of Songs. The count covers the whole
  ''' table, so the expected 79 also includes songs saved by earlier tests. If the file is not found
  ''' after writing, nothing is imported or checked and the test stays True.
  ''' </summary>
  Public Function t_12_ImportSongs() As Boolean
    Dim objImport As clsImportSongLANBEZA

    t_12_ImportSongs = True

    RaiseEvent TestStart("ImportSongs")

    'pull through sample export file
    File.WriteAllText(Path.Combine(mstrTempPath, "tests song export.xml"), My.Resources.tests_song_export.ToString)
    mstrFiles.Add(Path.Combine(mstrTempPath, "tests song export.xml"))

    If File.Exists(Path.Combine(mstrTempPath, "tests song export.xml")) Then

      objImport = New clsImportSongLANBEZA
      objImport.AutoRun = True
      objImport.PassControl(Path.Combine(mstrTempPath, "tests song export.xml"))

      'check number of songs
      If ReturnKeyValue("select count(*) from Songs") <> "79" Then
        t_12_ImportSongs = False
        mstrError = "Songs not imported successfully"
      End If

    End If

    ' Forces a collection once the importer is no longer referenced, before the next test starts.
    GC.Collect()

  End Function

  ''' <summary>
  ''' Same pattern as t_12 for contacts. The expected 23 is the whole Contacts table after the
  ''' import, including the t_03 contact.
  ''' </summary>
  Public Function t_13_ImportContacts() As Boolean
    Dim objImport As clsImportContactLANBEZA

    t_13_ImportContacts = True

    RaiseEvent TestStart("ImportContacts")

    'pull through sample export file
    File.WriteAllText(Path.Combine(mstrTempPath, "tests contact export.xml"), My.Resources.tests_contact_export.ToString)
    mstrFiles.Add(Path.Combine(mstrTempPath, "tests contact export.xml"))

    If File.Exists(Path.Combine(mstrTempPath, "tests contact export.xml")) Then

      objImport = New clsImportContactLANBEZA
      objImport.AutoRun = True
      objImport.PassControl(Path.Combine(mstrTempPath, "tests contact export.xml"))

      'check number of contacts
      If ReturnKeyValue("select count(*) from Contacts") <> "23" Then
        t_13_ImportContacts = False
        mstrError = "Contacts not imported successfully"
      End If

    End If

    GC.Collect()

  End Function

  ''' <summary>
  ''' Same pattern for resources. The whole Resources table is expected to hold 3 rows after the
  ''' import.
  ''' </summary>
  Public Function t_14_ImportResources() As Boolean
    Dim objImport As clsImportResourceLANBEZA

    t_14_ImportResources = True

    RaiseEvent TestStart("ImportResources")

    'pull through sample export file
    File.WriteAllText(Path.Combine(mstrTempPath, "tests resource export.xml"), My.Resources.tests_resource_export.ToString)
    mstrFiles.Add(Path.Combine(mstrTempPath, "tests resource export.xml"))

    If File.Exists(Path.Combine(mstrTempPath, "tests resource export.xml")) Then

      objImport = New clsImportResourceLANBEZA
      objImport.AutoRun = True
      objImport.PassControl(Path.Combine(mstrTempPath, "tests resource export.xml"))

      'check number of resources
      If ReturnKeyValue("select count(*) from Resources") <> "3" Then
        t_14_ImportResources = False
        mstrError = "Resources not imported successfully"
      End If

    End If

    GC.Collect()

  End Function

  ''' <summary>
  ''' Same pattern for meetings, expecting 5 rows in Meetings. t_40, t_53 and t_57 rely on meetings
  ''' brought in by this import, such as the one dated 2009-07-05.
  ''' </summary>
  Public Function t_15_ImportMeetings() As Boolean
    Dim objImport As clsImportMeetingLANBEZA

    t_15_ImportMeetings = True

    RaiseEvent TestStart("ImportMeetings")

    'pull through sample export file
    File.WriteAllText(Path.Combine(mstrTempPath, "tests meeting export.xml"), My.Resources.tests_meeting_export.ToString)
    mstrFiles.Add(Path.Combine(mstrTempPath, "tests meeting export.xml"))

    If File.Exists(Path.Combine(mstrTempPath, "tests meeting export.xml")) Then

      objImport = New clsImportMeetingLANBEZA
      objImport.AutoRun = True
      objImport.PassControl(Path.Combine(mstrTempPath, "tests meeting export.xml"))

      'check number of meetings
      If ReturnKeyValue("select count(*) from Meetings") <> "5" Then
        t_15_ImportMeetings = False
        mstrError = "Meetings not imported successfully"
      End If

    End If

    GC.Collect()

  End Function

  ''' <summary>
  ''' Same pattern for custom messages, expecting 2 rows in CustomMessages after the import.
  ''' </summary>
  Public Function t_15a_ImportCustomMessages() As Boolean
    Dim objImport As clsImportCustomMsgLANBEZA

    t_15a_ImportCustomMessages = True

    RaiseEvent TestStart("ImportCustomMessages")

    'pull through sample export file
    File.WriteAllText(Path.Combine(mstrTempPath, "tests custommessage export.xml"), My.Resources.tests_custommsg_export.ToString)
    mstrFiles.Add(Path.Combine(mstrTempPath, "tests custommessage export.xml"))

    If File.Exists(Path.Combine(mstrTempPath, "tests custommessage export.xml")) Then

      objImport = New clsImportCustomMsgLANBEZA
      objImport.AutoRun = True
      objImport.PassControl(Path.Combine(mstrTempPath, "tests custommessage export.xml"))

      'check number of custom messages
      If ReturnKeyValue("select count(*) from CustomMessages") <> "2" Then
        t_15a_ImportCustomMessages = False
        mstrError = "CustomMessages not imported successfully"
      End If

    End If

    GC.Collect()

  End Function

  ''' <summary>
  ''' Drives the main window to create a meeting for tomorrow of type Sunday Morning, then checks
  ''' that its team list holds exactly one entry. That entry should be the rostered contact added by
  ''' t_11.
  ''' </summary>
  Public Function t_16_NewMeetingFromRoster() As Boolean

    t_16_NewMeetingFromRoster = True

    RaiseEvent TestStart("NewMeetingFromRoster")

    'switching to meeting tab to make sure we're always catching the form
    frmMDIMain.StackView1.SelectItem(1)
    Windows.Forms.Application.DoEvents()

    frmMDIMain.ctlMeetingControl.List.LoadData()

    'Create New record
    frmMDIMain.MeetingForm.cmdMeetingNew.PerformClick()
    Application.DoEvents()

    'update details to cause save to happen
    frmMDIMain.MeetingForm.dtpMeetingDate.Value = DateTime.Now.AddDays(1)
    ' Changing the date and type after New gives the form edits to save. The roster lookup needs
    ' this date and meeting type to match the t_11 entry.
    frmMDIMain.MeetingForm.cboMeetingType.Text = "Sunday Morning"

    'Save meeting details
    frmMDIMain.MeetingForm.cmdMeetingSave.PerformClick()
    Application.DoEvents()

    'check contact is in the meeting team
    If frmMDIMain.lstMeetingTeam.Items.Count <> 1 Then
      t_16_NewMeetingFromRoster = False
      mstrError = "Contact not picked up from roster"
    End If

  End Function

  ''' <summary>
  ''' Creates the group "SongGroup1" through the add-group dialog without showing it, adds the t_02
  ''' song to it, saves, and then checks GroupItems directly. Exactly one SONG row with that title
  ''' and the song's ID must exist.
  ''' </summary>
  Public Function t_17_AddSongGroup() As Boolean
    Dim objSong As clsSong

    t_17_AddSongGroup = True

    RaiseEvent TestStart("AddSongGroup")

    ' Clicking OK on a dialog that was never shown runs its OK handler, which creates the group
    ' for the chosen section. Using disposes the form afterwards.
    Using objGroup As New frmAddGroup
      objGroup.Section = ListTypes.SongList
      objGroup.txtGroupTitle.Text = "SongGroup1"
      objGroup.cmdOK.PerformClick()
    End Using

    Application.DoEvents()

    If mintSong <> Nothing Then
      objSong = New clsSong
      objSong.LoadRecord(mintSong)
      objSong.Grouping.AddGroup("SongGroup1")
      If Not objSong.SaveRecord() Then
        t_17_AddSongGroup = False
        mstrError = gstrError
      End If
      ' A save failure and a missing GroupItems row both fail the test. When both happen,
      ' mstrError keeps the later message.
      If ReturnKeyValue("select count(*) as reccount from GroupItems where GroupTitle = 'SongGroup1' and [Type] = 'SONG' and ItemID = " & mintSong.ToString) <> "1" Then
        t_17_AddSongGroup = False
        mstrError = "Group not added to song"
      End If
    Else
      t_17_AddSongGroup = False
      mstrError = "Skipped"
    End If

  End Function

  ''' <summary>
  ''' Same as t_17 for meetings, with the t_04 meeting, the group "MeetingGroup1" and a Type of
  ''' MEETING.
  ''' </summary>
  Public Function t_18_AddMeetingGroup() As Boolean
    Dim objMeeting As clsMeeting

    t_18_AddMeetingGroup = True

    RaiseEvent TestStart("AddMeetingGroup")

    Using objGroup As New frmAddGroup
      objGroup.Section = ListTypes.MeetingList
      objGroup.txtGroupTitle.Text = "MeetingGroup1"
      objGroup.cmdOK.PerformClick()
    End Using

    Application.DoEvents()

    If mintMeeting <> Nothing Then
      objMeeting = New clsMeeting
      objMeeting.LoadRecord(mintMeeting)
      objMeeting.Grouping.AddGroup("MeetingGroup1")
      If Not objMeeting.SaveRecord() Then
        t_18_AddMeetingGroup = False
        mstrError = gstrError
      End If
      If ReturnKeyValue("select count(*) as reccount from GroupItems where GroupTitle = 'MeetingGroup1' and [Type] = 'MEETING' and ItemID = " & mintMeeting.ToString) <> "1" Then
        t_18_AddMeetingGroup = False
        mstrError = "Group not added to meeting"
      End If
    Else
      t_18_AddMeetingGroup = False
      mstrError = "Skipped"
    End If

  End Function

  ''' <summary>
  ''' Same as t_17 for contacts, with the t_03 contact, the group "ContactGroup1" and a Type of
  ''' CONTACT.
  ''' </summary>
  Public Function t_19_AddContactGroup() As Boolean
    Dim objContact As clsContact

    t_19_AddContactGroup = True

    RaiseEvent TestStart("AddContactGroup")

    Using objGroup As New frmAddGroup
      objGroup.Section = ListTypes.ContactList
      objGroup.txtGroupTitle.Text = "ContactGroup1"
      objGroup.cmdOK.PerformClick()
    End Using

    Application.DoEvents()

    If mintContact <> Nothing Then
      objContact = New clsContact
      objContact.LoadRecord(mintContact)
      objContact.Grouping.AddGroup("ContactGroup1")
      If Not objContact.SaveRecord() Then
        t_19_AddContactGroup = False
        mstrError = gstrError
      End If
      If ReturnKeyValue("select count(*) as reccount from GroupItems where GroupTitle = 'ContactGroup1' and [Type] = 'CONTACT' and ItemID = " & mintContact.ToString) <> "1" Then
        t_19_AddContactGroup = False
        mstrError = "Group not added to contact"
      End If
    Else
      t_19_AddContactGroup = False
      mstrError = "Skipped"
    End If

  End Function

  ''' <summary>
  ''' Same as t_17 for resources, with the t_05 resource, the group "ResourceGroup1" and a Type of
  ''' RESOURCE.
  ''' </summary>
  Public Function t_20_AddResourceGroup() As Boolean
    Dim objResource As clsResource

    t_20_AddResourceGroup = True

    RaiseEvent TestStart("AddResourceGroup")

    Using objGroup As New frmAddGroup
      objGroup.Section = ListTypes.ResourceList
      objGroup.txtGroupTitle.Text = "ResourceGroup1"
      objGroup.cmdOK.PerformClick()
    End Using

    Application.DoEvents()

    If mintResource <> Nothing Then
      objResource = New clsResource
      objResource.LoadRecord(mintResource)
      objResource.Grouping.AddGroup("ResourceGroup1")
      If Not objResource.SaveRecord() Then
        t_20_AddResourceGroup = False
        mstrError = gstrError
      End If
      If ReturnKeyValue("select count(*) as reccount from GroupItems where GroupTitle = 'ResourceGroup1' and [Type] = 'RESOURCE' and ItemID = " & mintResource.ToString) <> "1" Then
        t_20_AddResourceGroup = False
        mstrError = "Group not added to resource"
      End If
    Else
      t_20_AddResourceGroup = False
      mstrError = "Skipped"
    End If

  End Function

  ''' <summary>
  ''' Creates a meeting for yesterday through the main window, adds three items by type, saves it as
  ''' a template, then counts the template's items in the database. The template is found as the
  ''' meeting described 'Meeting Template' whose type ID is the one for Sunday Morning, and it must
  ''' have exactly 3 MeetingItems.
  ''' </summary>
  Public Function t_21_SaveMeetingAsTemplate() As Boolean

    t_21_SaveMeetingAsTemplate = True

    RaiseEvent TestStart("SaveMeetingAsTemplate")

    'switching to meeting tab to make sure we're always catching the form
    frmMDIMain.StackView1.SelectItem(1)
    Windows.Forms.Application.DoEvents()

    frmMDIMain.ctlMeetingControl.List.LoadData()

    'Create New record
    frmMDIMain.MeetingForm.cmdMeetingNew.PerformClick()
    Application.DoEvents()

    'update details to cause save to happen
    frmMDIMain.MeetingForm.dtpMeetingDate.Value = DateTime.Now.AddDays(-1)
    frmMDIMain.MeetingForm.cboMeetingType.Text = "Sunday Morning"

    'Save meeting details
    frmMDIMain.MeetingForm.cmdMeetingSave.PerformClick()
    Application.DoEvents()

    'add some items
    frmMDIMain.cboItemType.Text = "Announcements"
    frmMDIMain.cmdAddItem.PerformClick()
    Application.DoEvents()

    frmMDIMain.cboItemType.Text = "Offering"
    frmMDIMain.cmdAddItem.PerformClick()
    Application.DoEvents()

    frmMDIMain.cboItemType.Text = "Communion"
    frmMDIMain.cmdAddItem.PerformClick()
    Application.DoEvents()

    'save meeting
    frmMDIMain.MeetingForm.cmdMeetingSave.PerformClick()
    Application.DoEvents()

    'save meeting as template
    frmMDIMain.mnuTemplateSave.PerformClick()
    Application.DoEvents()

    ' The type ID from LookForMeetingType is concatenated straight into the SQL. The subquery must
    ' match a single template meeting for the count to make sense.
    If ReturnKeyValue("select count(*) from MeetingItems where MeetingID = (select ID from Meetings where [Description] = 'Meeting Template' and [MeetingTypeID] = " & LookForMeetingType("Sunday Morning") & ")") <> "3" Then
      t_21_SaveMeetingAsTemplate = False
      mstrError = "Meeting items missing from template"
    End If

  End Function

  ''' <summary>
  ''' Creates a meeting two days ahead of type Sunday Morning through the UI. It passes when the new
  ''' meeting starts with the 3 items saved to the template by t_21.
  ''' </summary>
  Public Function t_22_NewMeetingFromTemplate() As Boolean

    t_22_NewMeetingFromTemplate = True

    RaiseEvent TestStart("NewMeetingFromTemplate")

    'switching to meeting tab to make sure we're always catching the form
    frmMDIMain.StackView1.SelectItem(1)
    Windows.Forms.Application.DoEvents()

    frmMDIMain.ctlMeetingControl.List.LoadData()

    'Create New record
    frmMDIMain.MeetingForm.cmdMeetingNew.PerformClick()
    Application.DoEvents()

    'update details to cause save to happen
    frmMDIMain.MeetingForm.dtpMeetingDate.Value = DateTime.Now.AddDays(2)
    frmMDIMain.MeetingForm.cboMeetingType.Text = "Sunday Morning"

    'Save meeting details
    frmMDIMain.MeetingForm.cmdMeetingSave.PerformClick()
    Application.DoEvents()

    If frmMDIMain.lstMeetingItems.Items.Count <> 3 Then
      t_22_NewMeetingFromTemplate = False
      mstrError = "Items not picked up from template"
    End If

  End Function

  ''' <summary>
  ''' Bookmarks the t_02 song, reloads the song list and turns on the bookmark filter. The list must
  ''' then show exactly one item, meaning only bookmarked songs are listed and there is one
  ''' bookmark.
  ''' </summary>
  Public Function t_23_Bookmarks() As Boolean

    t_23_Bookmarks = True

    RaiseEvent TestStart("Bookmarks")

    'switching to song tab to make sure we're always catching the form
    frmMDIMain.StackView1.SelectItem(0)
    Windows.Forms.Application.DoEvents()

    'add one song bookmark
    gcBookmarks.AddSong(mintSong)

    frmMDIMain.ctlSongControl.List.LoadData()

    'switch on bookmarks
    frmMDIMain.ctlSongControl.BookmarkButton.PerformClick()

    Application.DoEvents()

    If frmMDIMain.ctlSongControl.List.Items.Count <> 1 Then
      t_23_Bookmarks = False
      mstrError = "Bookmarks not added"
    End If

  End Function

  ''' <summary>
  ''' Writes the embedded sample file to sample.pdf, attaches it to the t_02 song and saves. It then
  ''' reloads the song, reads the first attachment's stored content back out to sample2.pdf, and
  ''' byte-compares the two files. t_53 later attaches the same sample.pdf to a contact.
  ''' </summary>
  Public Function t_24_AddFile() As Boolean
    Dim binArr() As Byte
    Dim objSong As clsSong
    Dim objFile As clsFile

    t_24_AddFile = True

    RaiseEvent TestStart("AddFile")

    'create sample file
    binArr = My.Resources.sample
    File.WriteAllBytes(Path.Combine(mstrTempPath, "sample.pdf"), binArr)
    mstrFiles.Add(Path.Combine(mstrTempPath, "sample.pdf"))

    objSong = New clsSong()
    objSong.LoadRecord(mintSong)
    objSong.AddFile(Path.Combine(mstrTempPath, "sample.pdf"))

    If Not objSong.SaveRecord Then
      t_24_AddFile = False
      mstrError = gstrError
    Else
      'reload file and save as sample 2
      objSong.LoadRecord(mintSong)
      ' Files(0) is taken to be the file just added. LoadRecord is called with True before
      ' SaveFile so that the stored content is loaded to be written out.
      objFile = objSong.Files(0)
      objFile.LoadRecord(objFile.ID, True)
      objFile.SaveFile(Path.Combine(mstrTempPath, "sample2.pdf"))
      ' FileCompare sets mstrError itself on a length or content mismatch, so no separate error
      ' text is needed here.
      mstrFiles.Add(Path.Combine(mstrTempPath, "sample2.pdf"))

      'compare file binary
      t_24_AddFile = FileCompare(Path.Combine(mstrTempPath, "sample.pdf"), Path.Combine(mstrTempPath, "sample2.pdf"))
    End If

    objSong = Nothing

  End Function

  ''' <summary>
  ''' Renders the chord sheet for the t_02 song after the t_07 edits and requires an exact string
  ''' match, including the blank lines and the licence trailer built from the current settings.
  ''' </summary>
  Public Function t_26_Chords() As Boolean
    Dim objSong As clsSong
    Dim strChordSheet As String

    t_26_Chords = True

    RaiseEvent TestStart("Chords")

    'Create chord sheet
    objSong = New clsSong()
    ' Expected output for the song from t_02 after t_07. It is the title, then AuthorWords, then
    ' the t_07 chords shifted by Transpose -1 and placed over the words at each chord position.
    ' For example C becomes B, D becomes C#, A# and Bb both become A, and Gm7 becomes F#m7. The
    ' trailer follows the CCLI settings: with no OutputFormat it is "CCLI Licence # " and the
    ' number, otherwise OutputFormat with "<#>" replaced, so "Licence <#>" and 12345 give "Licence
    ' 12345".
    strChordSheet = "A test song" & Environment.NewLine & _
                    "Some author" & Environment.NewLine & _
                    Environment.NewLine & _
                    "    B    C# D# B   F#" & Environment.NewLine & _
                    "V1  This is a  new song" & Environment.NewLine & _
                    "    B    A    F#m7 A" & Environment.NewLine & _
                    "    With some new  words" & Environment.NewLine & _
                    Environment.NewLine & _
                    Environment.NewLine & _
                    Environment.NewLine & _
                    IIf(INIFile.CCLI.OutputFormat = "", "CCLI Licence # " & INIFile.CCLI.Number, INIFile.CCLI.OutputFormat.Replace("<#>", INIFile.CCLI.Number)).ToString & _
                    ""

    objSong.LoadRecord(mintSong)
    ' The comparison is exact, so any change to spacing, line endings or the trailer format in
    ' RenderChordSheet changes the outcome of this test.
    If objSong.RenderChordSheet(True) <> strChordSheet Then
      t_26_Chords = False
      mstrError = "Chord sheets incorrectly rendered"
    End If

    objSong = Nothing

  End Function

  ''' <summary>
  ''' Deletes the t_02 song and then confirms that no Songs row with that ID remains. The deletes
  ''' run after every test that reuses the stored IDs.
  ''' </summary>
  Public Function t_30_DeleteSong() As Boolean

    t_30_DeleteSong = True

    RaiseEvent TestStart("DeleteSong")

    Dim objSong As New clsSong

    ' A False return from DeleteRecord reports gstrError. A True return with the row still present
    ' is reported separately as "Song was not deleted".
    If Not objSong.DeleteRecord(mintSong, True) Then
      t_30_DeleteSong = False
      mstrError = gstrError
    ElseIf ReturnKeyValue("select count(*) from Songs where ID = " & mintSong.ToString) <> "0" Then
      t_30_DeleteSong = False
      mstrError = "Song was not deleted"
    End If

  End Function

  ''' <summary>
  ''' Same pattern for the t_03 contact in the Contacts table.
  ''' </summary>
  Public Function t_31_DeleteContact() As Boolean

    t_31_DeleteContact = True

    RaiseEvent TestStart("DeleteContact")

    Dim objContact As New clsContact

    If Not objContact.DeleteRecord(mintContact, True) Then
      t_31_DeleteContact = False
      mstrError = gstrError
    ElseIf ReturnKeyValue("select count(*) from Contacts where ID = " & mintContact.ToString) <> "0" Then
      t_31_DeleteContact = False
      mstrError = "Contact was not deleted"
    End If

  End Function

  ''' <summary>
  ''' Same pattern for the t_04 meeting in the Meetings table.
  ''' </summary>
  Public Function t_32_DeleteMeeting() As Boolean

    t_32_DeleteMeeting = True

    RaiseEvent TestStart("DeleteMeeting")

    Dim objMeeting As New clsMeeting

    If Not objMeeting.DeleteRecord(mintMeeting, True) Then
      t_32_DeleteMeeting = False
      mstrError = gstrError
    ElseIf ReturnKeyValue("select count(*) from Meetings where ID = " & mintMeeting.ToString) <> "0" Then
      t_32_DeleteMeeting = False
      mstrError = "Meeting was not deleted"
    End If

  End Function

  ''' <summary>
  ''' Same pattern for the t_05 resource in the Resources table.
  ''' </summary>
  Public Function t_33_DeleteResource() As Boolean

    t_33_DeleteResource = True

    RaiseEvent TestStart("DeleteResource")

    Dim objResource As New clsResource

    If Not objResource.DeleteRecord(mintResource, True) Then
      t_33_DeleteResource = False
      mstrError = gstrError
    ElseIf ReturnKeyValue("select count(*) from Resources where ID = " & mintResource.ToString) <> "0" Then
      t_33_DeleteResource = False
      mstrError = "Resource was not deleted"
    End If

  End Function

  ''' <summary>
  ''' Same pattern for the roster whose ID t_06 stored, checked in the Rosters table.
  ''' </summary>
  Public Function t_34_DeleteRoster() As Boolean

    t_34_DeleteRoster = True

    RaiseEvent TestStart("DeleteRoster")

    Dim objRoster As New clsRoster

    If Not objRoster.DeleteRecord(mintRoster, True) Then
      t_34_DeleteRoster = False
      mstrError = gstrError
    ElseIf ReturnKeyValue("select count(*) from Rosters where ID = " & mintRoster.ToString) <> "0" Then
      t_34_DeleteRoster = False
      mstrError = "Roster was not deleted"
    End If

  End Function

  ''' <summary>
  ''' The ID is looked up by the name "Test" before deleting, and that same ID is used to confirm
  ''' the CustomMessages row is gone.
  ''' </summary>
  Public Function t_34a_DeleteCustomMessage() As Boolean
    Dim intID As Integer

    t_34a_DeleteCustomMessage = True

    RaiseEvent TestStart("DeleteCustomMessage")

    Dim objCustomMessage As New clsCustomMessage

    intID = GetCustomMessageID("Test")

    If Not objCustomMessage.DeleteRecord(intID, True) Then
      t_34a_DeleteCustomMessage = False
      mstrError = gstrError
    ElseIf ReturnKeyValue("select count(*) from CustomMessages where ID = " & intID.ToString) <> "0" Then
      t_34a_DeleteCustomMessage = False
      mstrError = "CustomMessage was not deleted"
    End If

  End Function

  ''' <summary>
  ''' Fills every field of the song form through its controls, clicks Save, then loads the saved
  ''' song by the form's SongID and compares each property with what was typed. The numeric and CCLI
  ''' fields are entered as text or spinner values and read back as numbers, so this also checks the
  ''' form's conversions.
  ''' </summary>
  Public Function t_35_NewSongUI() As Boolean
    Dim objSongCheck As clsSong

    t_35_NewSongUI = True

    RaiseEvent TestStart("NewSongUI")

    'switching to song tab, creating new song and saving
    frmMDIMain.StackView1.SelectItem(0)
    Windows.Forms.Application.DoEvents()

    'Click new button
    frmMDIMain.SongForm.cmdSongNew.PerformClick()
    Application.DoEvents()

    'Add sample data
    frmMDIMain.SongForm.txtTitle.Text = "Song via UI"
    frmMDIMain.SongForm.txtComposer.Text = "Composer"
    frmMDIMain.SongForm.txtWords.Text = "Words"
    frmMDIMain.SongForm.txtArranged.Text = "Arranged"
    frmMDIMain.SongForm.txtCopyright.Text = "Copyright"
    frmMDIMain.SongForm.txtSource.Text = "Source"
    frmMDIMain.SongForm.txtSongNum.Text = "1"
    frmMDIMain.SongForm.txtOHNum.Text = "2"
    frmMDIMain.SongForm.txtReference.Text = "John 3:16-17"
    frmMDIMain.SongForm.txtKey.Text = "Abm"
    frmMDIMain.SongForm.txtTempo.Text = "140"
    frmMDIMain.SongForm.txtBeat.Text = "4/4"
    frmMDIMain.SongForm.txtURL.Text = "http://www.songplanner.example"
    frmMDIMain.SongForm.txtNotes.Text = "Some notes"
    frmMDIMain.SongForm.txtCCLI.Text = "999999"
    frmMDIMain.SongForm.udDigital.Value = 1
    frmMDIMain.SongForm.udPrint.Value = 2
    frmMDIMain.SongForm.udRecord.Value = 3
    frmMDIMain.SongForm.udTranslation.Value = 4
    frmMDIMain.SongForm.udMusic.Value = 5
    frmMDIMain.SongForm.txtOHDOrder.Text = "1 1 1"
    frmMDIMain.SongForm.txtSongTiming.Text = "00:03:00"
    frmMDIMain.SongForm.rtfWords.Text = "Some words on a line" & Environment.NewLine & _
                                        "Some more words on a line"
    'save record
    frmMDIMain.SongForm.cmdSongSave.PerformClick()
    Application.DoEvents()

    objSongCheck = New clsSong

    ' The check reads from the database through a fresh clsSong, not from the form, so it only
    ' passes if Save actually stored the values.
    If Not objSongCheck.LoadRecord(frmMDIMain.SongForm.SongID) Then
      mstrError = gstrError
      t_35_NewSongUI = False
    ElseIf objSongCheck.Title <> "Song via UI" Or _
       objSongCheck.AuthorMusic <> "Composer" Or _
       objSongCheck.AuthorWords <> "Words" Or _
       objSongCheck.Arranged <> "Arranged" Or _
       objSongCheck.Copyright <> "Copyright" Or _
       objSongCheck.Source <> "Source" Or _
       objSongCheck.SourceNumber <> 1 Or _
       objSongCheck.OverheadNumber <> 2 Or _
       objSongCheck.BibleReference <> "John 3:16-17" Or _
       objSongCheck.KeySignature <> "Abm" Or _
       objSongCheck.Tempo <> "140" Or _
       objSongCheck.Beat <> "4/4" Or _
       objSongCheck.WebLink <> "http://www.songplanner.example" Or _
       objSongCheck.Notes <> "Some notes" Or _
       objSongCheck.CCLINumber <> 999999 Or _
       objSongCheck.CCLIDigital <> 1 Or _
       objSongCheck.CCLIPrint <> 2 Or _
       objSongCheck.CCLIRecord <> 3 Or _
       objSongCheck.CCLITranslation <> 4 Or _
       objSongCheck.CCLIMusic <> 5 Or _
       objSongCheck.OHDOrder <> "1 1 1" Or _
       objSongCheck.Timing <> "00:03:00" Or _
       objSongCheck.Words <> "Some words on a line" & Environment.NewLine & _
                             "Some more words on a line" Then
      ' The comparisons use Or, not OrElse, so all of them are evaluated. Any single mismatch
      ' fails the test with one general message that does not say which field differed.
      t_35_NewSongUI = False
      mstrError = "Data returned does not match sample"
    End If

    objSongCheck = Nothing

  End Function

  ''' <summary>
  ''' Same round trip for contacts. It selects the contact page, clicks New, fills the fields,
  ''' saves, reloads by the form's ContactID and compares each field.
  ''' </summary>
  Public Function t_36_NewContactUI() As Boolean
    Dim objContactCheck As clsContact

    t_36_NewContactUI = True

    RaiseEvent TestStart("NewContactUI")

    'switching to contact tab to make sure we're always catching the form
    frmMDIMain.StackView1.SelectItem(2)
    Application.DoEvents()

    'Click new button
    frmMDIMain.ContactForm.cmdContactNew.PerformClick()
    Application.DoEvents()

    'create new record
    With frmMDIMain.ContactForm
      .txtFirstName.Text = "Ludwig"
      .txtName.Text = "Beethoven"
      .txtAddress.Text = "AddressLine1"
      .txtAddress2.Text = "AddressLine2"
      .txtSuburb.Text = "Sydney"
      .txtState.Text = "NSW"
      .txtPostcode.Text = "2000"
      .txtPhone.Text = "02 12345678"
      .txtMobile.Text = "0411 123456"
      .txtEmail.Text = "contact.one@mail.example"
      .cboPreferredRole.Text = "Piano"
      .txtContactInfo.Text = "Some notes"
      .cmdContactSave.PerformClick()
      Application.DoEvents()
    End With

    'check in db that data is as expected
    objContactCheck = New clsContact()

    If Not objContactCheck.LoadRecord(frmMDIMain.ContactForm.ContactID) Then
      mstrError = gstrError
      t_36_NewContactUI = False
    ElseIf objContactCheck.FirstName <> "Ludwig" Or _
           objContactCheck.Surname <> "Beethoven" Or _
           objContactCheck.Address1 <> "AddressLine1" Or _
           objContactCheck.Address2 <> "AddressLine2" Or _
           objContactCheck.Suburb <> "Sydney" Or _
           objContactCheck.State <> "NSW" Or _
           objContactCheck.Postcode <> "2000" Or _
           objContactCheck.Phone <> "02 12345678" Or _
           objContactCheck.Mobile <> "0411 123456" Or _
           objContactCheck.Email <> "contact.one@mail.example" Or _
           objContactCheck.PreferredRole <> "Piano" Or _
           objContactCheck.Notes <> "Some notes" Then
      t_36_NewContactUI = False
      mstrError = "Data returned does not match sample"
    End If

    objContactCheck = Nothing

  End Function

  ''' <summary>
  ''' Same round trip for resources, including three dates and numeric cost and copies entered as
  ''' text.
  ''' </summary>
  Public Function t_37_NewResourceUI() As Boolean
    Dim objResourceCheck As clsResource

    t_37_NewResourceUI = True

    RaiseEvent TestStart("NewResourceUI")

    'switching to resources tab, creating new resource and saving
    frmMDIMain.StackView1.SelectItem(3)
    Windows.Forms.Application.DoEvents()

    'Click new button
    frmMDIMain.ResourceForm.cmdResourceNew.PerformClick()
    Application.DoEvents()

    'Add sample data
    frmMDIMain.ResourceForm.txtResourceDescription.Text = "New resource"
    frmMDIMain.ResourceForm.cboResourceType.Text = "Miscellaneous"
    frmMDIMain.ResourceForm.dtpPurchased.Value = Date.Parse("Dec 31 2010")
    ' Each maintenance date is given a checkbox tick before its value is set. The reload compares
    ' LastMaintenance and NextMaintenance with these dates.
    frmMDIMain.ResourceForm.dtpLastMaint.Checked = True
    frmMDIMain.ResourceForm.dtpLastMaint.Value = Date.Parse("Jan 10 2011")
    frmMDIMain.ResourceForm.dtpNextMaint.Checked = True
    frmMDIMain.ResourceForm.dtpNextMaint.Value = Date.Parse("Jan 10 2012")
    frmMDIMain.ResourceForm.txtCost.Text = "1000"
    frmMDIMain.ResourceForm.txtSerial.Text = "12345678"
    frmMDIMain.ResourceForm.txtCopies.Text = "3"
    frmMDIMain.ResourceForm.txtResourceNotes.Text = "Some notes"
    'save record
    frmMDIMain.ResourceForm.cmdResourceSave.PerformClick()
    Application.DoEvents()

    objResourceCheck = New clsResource()

    If Not objResourceCheck.LoadRecord(frmMDIMain.ResourceForm.ResourceID) Then
      mstrError = gstrError
      t_37_NewResourceUI = False
    ElseIf objResourceCheck.Description <> "New resource" Or _
           objResourceCheck.ResourceType <> "Miscellaneous" Or _
           objResourceCheck.Purchased <> Date.Parse("Dec 31 2010") Or _
           objResourceCheck.LastMaintenance <> Date.Parse("Jan 10 2011") Or _
           objResourceCheck.NextMaintenance <> Date.Parse("Jan 10 2012") Or _
           objResourceCheck.Cost <> 1000 Or _
           objResourceCheck.SerialNumber <> "12345678" Or _
           objResourceCheck.Copies <> 3 Or _
           objResourceCheck.Notes <> "Some notes" Then
      t_37_NewResourceUI = False
      mstrError = "Data returned does not match sample"
    End If

    objResourceCheck = Nothing

  End Function

  ''' <summary>
  ''' Same round trip for meetings. The meeting type is set by combo text and read back as
  ''' MeetingType, a description, not an ID.
  ''' </summary>
  Public Function t_38_NewMeetingUI() As Boolean
    Dim objMeetingCheck As clsMeeting

    t_38_NewMeetingUI = True

    RaiseEvent TestStart("NewMeetingUI")

    'switching to meeting tab, creating new meeting and saving
    frmMDIMain.StackView1.SelectItem(1)
    Windows.Forms.Application.DoEvents()

    'Click new button
    frmMDIMain.MeetingForm.cmdMeetingNew.PerformClick()
    Application.DoEvents()

    'Add sample data
    frmMDIMain.MeetingForm.cboMeetingType.Text = "Sunday Morning"
    frmMDIMain.MeetingForm.dtpMeetingDate.Value = Date.Parse("Jan 30 2013")
    frmMDIMain.MeetingForm.txtMeeting.Text = "Description"
    frmMDIMain.MeetingForm.txtTheme.Text = "Theme"
    frmMDIMain.MeetingForm.txtBibleReference.Text = "Gen 1:1-10"
    frmMDIMain.MeetingForm.txtOther.Text = "Some notes"
    'save record
    frmMDIMain.MeetingForm.cmdMeetingSave.PerformClick()
    Application.DoEvents()

    'check in db that data is as expected
    objMeetingCheck = New clsMeeting()

    If Not objMeetingCheck.LoadRecord(frmMDIMain.MeetingForm.MeetingID) Then
      mstrError = gstrError
      t_38_NewMeetingUI = False
    ElseIf objMeetingCheck.MeetingType <> "Sunday Morning" Or _
     objMeetingCheck.MeetingDate <> Date.Parse("Jan 30 2013") Or _
     objMeetingCheck.Description <> "Description" Or _
     objMeetingCheck.Theme <> "Theme" Or _
     objMeetingCheck.BibleReference <> "Gen 1:1-10" Or _
     objMeetingCheck.Notes <> "Some notes" Then
      t_38_NewMeetingUI = False
      mstrError = "Data returned does not match sample"
    End If

    objMeetingCheck = Nothing

  End Function

  ''' <summary>
  ''' Loads the imported meeting dated 2009-07-05 and compares its generated MeetingText with an
  ''' expected block. The block's church name and date format come from the current settings, so the
  ''' expectation follows those settings.
  ''' </summary>
  Public Function t_40_MeetingText() As Boolean
    Dim objMeeting As clsMeeting
    Dim strActualMeetingText As String

    t_40_MeetingText = True
    RaiseEvent TestStart("MeetingText")

    ' If the date query finds nothing, CInt on the empty result throws, and DoTests records the
    ' test as an exception instead of a failure.
    objMeeting = New clsMeeting()
    'Use known meeting (will need to check in db)
    objMeeting.LoadRecord(CInt(ReturnKeyValue("select ID from Meetings where MeetingDate = date('2009-07-05')")))
    'Now compare with expected meeting text
    strActualMeetingText = INIFile.ChurchName & Environment.NewLine & _
                         DateTime.Parse("5 July 2009").ToString(gsDateFormat) & "  Sunday Morning : Sabbath Controversy" & Environment.NewLine & _
                         vbTab & "Bible Reference: Matt 12:1-37" & Environment.NewLine & _
                         vbTab & "Team Members:" & Environment.NewLine & _
                         vbTab & vbTab & "Baker, Alan (Sound desk)" & Environment.NewLine & _
                         vbTab & vbTab & "Turner, Ruth (Song Leader)" & Environment.NewLine & _
                         vbTab & vbTab & "Carter, Paul (Piano)" & Environment.NewLine & _
                         vbTab & vbTab & "Morgan, Sam (Drums)" & Environment.NewLine & _
                         vbTab & vbTab & "Walker, Tom (Bass Guitar)" & Environment.NewLine & _
                         vbTab & vbTab & "Hughes, Ben (Acoustic Guitar)" & Environment.NewLine & _
                         vbTab & "Order of Service:" & Environment.NewLine & _
                         vbTab & vbTab & "Song: Abide with me  (Source: Mission Praise #4) (Key: Eb  Beat: 4/4)" & Environment.NewLine & _
                         vbTab & vbTab & "Song: Blessed assurance  (Source: Mission Praise #59) (Key: D  Beat: 9/8)" & Environment.NewLine & _
                         vbTab & vbTab & "Announcements: " & Environment.NewLine & _
                         vbTab & vbTab & "Sermon: Paul Carter" & Environment.NewLine & _
                         vbTab & vbTab & "Song: It is well with my soul  (Source: Mission Praise #757) (Key: C  Beat: 4/4)" & Environment.NewLine & _
                         vbTab & vbTab & "Communion: " & Environment.NewLine & _
                         vbTab & vbTab & "Offering: " & Environment.NewLine & _
                         vbTab & vbTab & "Song: Holy, Holy, Holy  (Source: Mission Praise #237) (Key: D  Beat: 4/4)" & Environment.NewLine & _
                         vbTab & vbTab & "Song: Immortal, invisible  (Source: Mission Praise #327) (Key: A  Beat: 3/4)" & Environment.NewLine
    ' The expected text must match exactly, including each tab, the two spaces before each
    ' bracketed source, and the trailing newline after the last item.
    If objMeeting.MeetingText <> strActualMeetingText Then
      t_40_MeetingText = False
      mstrError = "Meeting text does not match sample"
    End If
    objMeeting = Nothing

  End Function

  ''' <summary>
  ''' Checks that SplitEx splits a three-part string so that joining the parts with the same
  ''' separator rebuilds the original. For example, "a|b|c" must split into "a", "b", "c". It does
  ''' this for pipe, comma and tilde.
  ''' </summary>
  Public Function t_41_Misc_Functions() As Boolean
    Dim strSplit As String
    Dim arrSplit() As String

    t_41_Misc_Functions = True
    RaiseEvent TestStart("Misc_Functions")

    strSplit = "A split function test|with some text|over multiple lines"
    ' The pipe is passed escaped as "\|" while comma and tilde are passed bare. The join still
    ' uses a plain "|".
    arrSplit = SplitEx(strSplit, "\|")
    If String.Join("|", arrSplit) <> strSplit Then
      t_41_Misc_Functions = False
      mstrError = "SplitEx function failed to split correctly ('|' separatror)"
    End If

    ' Each later case reuses the same text with its separators replaced, so all three cases split
    ' the same three parts.
    strSplit = strSplit.Replace("|", ",")
    arrSplit = SplitEx(strSplit, ",")
    If String.Join(",", arrSplit) <> strSplit Then
      t_41_Misc_Functions = False
      mstrError = "SplitEx function failed to split correctly (',' separator)"
    End If

    strSplit = strSplit.Replace(",", "~")
    arrSplit = SplitEx(strSplit, "~")
    If String.Join("~", arrSplit) <> strSplit Then
      t_41_Misc_Functions = False
      mstrError = "SplitEx function failed to split correctly ('~' separator)"
    End If

  End Function

  ''' <summary>
  ''' Runs ExtractReferences on each test string and reads the global ReferenceErrors flag after
  ''' every call. The strings cover ranges, comma lists, semicolon-separated books and many book
  ''' abbreviations. Every failing string is collected into one newline-separated message.
  ''' </summary>
  Public Function t_42_Bible_References() As Boolean
    Dim objStrings() As String
    Dim strReferenceErrors As String

    t_42_Bible_References = True
    RaiseEvent TestStart("Bible_References")

    objStrings = New String() {"John 3:16,17", "Isa 5:1-3; 40:4-6", "Gen 1:1; Exo 1:1; 5; Jam 1:1,4,5,6; 2 Th 3:16-17", "Matt 1:1, John 3:16", "John 3:1-5, 16, 17", "Gen 50:26", "Exo 40:38", "Lev 27:34", "Num 36:13", "Deu 34:12", "Josh 24:33", "Judg 21:25", "Ruth 4:22", "1 Sam 31:13", "2 Sam 24:25", "1 King 22:53", "2 King 25:30", "1 Chr 29:30", "2 Chr 36:23", "Ezr 10:44", "Neh 13:31", "Est 10:3", "Job 42:17", "Psa 150:6", "Prov 31:31", "Ecc 12:14", "Song 8:14", "Isa 66:24", "Jer 52:34", "Lam 5:22", "Eze 48:35", "Dan 12:13", "Hos 14:9", "Joe 3:21", "Amo 9:15", "Oba 1:21", "Jon 4:11", "Mic 7:20", "Nah 3:19", "Hab 3:19", "Zep 3:20", "Hag 2:23", "Zec 14:21", "Mal 4:6", "Mat 28:20", "Mar 16:20", "Luk 24:53", "Jn 21:25", "Act 28:31", "Rom 16:27", "1 Cor 16:24", "2 Cor 13:14", "Gal 6:18", "Eph 6:24", "Phi 4:23", "Col 4:18", "1 The 5:28", "2 The 3:18", "1 Tim 6:21", "2 Tim 4:22", "Tit 3:15", "Phm 1:25", "Heb 13:25", "Jam 5:20", "1 Pet 5:14", "2 Pet 3:18", "1 Jn 5:21", "2 Jn 1:13", "3 Jn 1:14", "Jud 1:25", "Rev 22:21"}

    strReferenceErrors = ""
    For Each strString As String In objStrings
      ExtractReferences(strString)
      If ReferenceErrors Then
        t_42_Bible_References = False
        ' IIf puts a newline before every entry except the first. With two failures, the result is
        ' two lines with no leading newline.
        strReferenceErrors &= IIf(strReferenceErrors = "", "", Environment.NewLine).ToString & "Bible Reference translation failure on reference " & strString
      End If
    Next
    If strReferenceErrors <> "" Then mstrError = strReferenceErrors

  End Function

  ''' <summary>
  ''' Prepares the sync test group. It creates or empties the sync folder, reconnects the database
  ''' and builds the baseline sync database through UpgradeDatabase. On success it points the
  ''' program's sync folder at it and sets mblnSync so t_51 to t_60 run. On failure mblnSync stays
  ''' False and all of those tests skip their work.
  ''' </summary>
  Public Function t_50_SyncSetup() As Boolean
    Dim objData As clsUpdateSyncDB
    Dim dtmImportMsg As DateTime

    t_50_SyncSetup = True

    RaiseEvent TestStart("SyncSetup")

    mstrSyncPath = Path.Combine(mstrTempPath, "sync")

    ' A sync folder that already exists is emptied, not recreated, so that UpgradeDatabase starts
    ' from an empty folder.
    If Directory.Exists(mstrSyncPath) Then
      'must be from a previously aborted run - delete contents
      DeleteFilesInFolder(mstrSyncPath)
    Else
      Directory.CreateDirectory(mstrSyncPath)
    End If

    'setup sync folder DB
    gstrError = ""
    ' Closing and reopening the connection makes the upgrade below start from a fresh connection
    ' to test.db.
    DBConnect(False)
    DBConnect(True)

    'wait for a couple of seconds before continuing
    dtmImportMsg = DateTime.Now
    ' Busy-waits a little over two seconds, since the loop runs while now is at or before the
    ' start plus 2 seconds, with DoEvents so the UI keeps painting.
    Do While DateTime.Now <= dtmImportMsg.AddSeconds(2)
      Application.DoEvents()
    Loop

    objData = New clsUpdateSyncDB()
    ' Creates lanbeza_baseline.db in the sync folder; t_51 copies it to test2.db.
    If Not objData.UpgradeDatabase(True, True, mstrSyncPath, "lanbeza_baseline.db") Then
      'error creating sync DB
      t_50_SyncSetup = False
      ' mblnSync is reset on failure so a value left from an earlier run cannot let the later sync
      ' tests run.
      mblnSync = False
      If gstrError <> "" Then
        mstrError = gstrError
      Else
        mstrError = "SyncDB setup failed for unknown reason"
      End If
    Else
      'upgrade to test db done - now replicate main db changes to test.db
      OverrideSyncFolder = mstrSyncPath
      mblnSync = True
      'set DB to revert as if it was a normal connection
      DBConnect(False)
      DBConnect(True)
      frmMDIMain.InitialiseDatabaseConnection()
      ' Sync dates have 1-second resolution: wait so the changes in t_51 to t_54 are dated after
      ' the upgrade's SyncDate, or they are not sent (ChangeDate > SyncDate fails).
      dtmImportMsg = DateTime.Now
      Do While DateTime.Now <= dtmImportMsg.AddSeconds(2)
        Application.DoEvents()
      Loop

      'add pointer for deletion later
      mstrFiles.Add(Path.Combine(mstrTempPath, "test.db.bak"))
    End If

  End Function

  ''' <summary>
  ''' Copies the sync baseline to test2.db, which later serves as the sync destination. It then adds
  ''' one entry to each of five lookup lists through the list-maintenance form, renames one meeting
  ''' type, and checks the lookup tables. t_57 expects the same counts in the destination after
  ''' syncing.
  ''' </summary>
  Public Function t_51_Sync_CoreTableChanges() As Boolean
    Dim intRow As Integer

    RaiseEvent TestStart("Sync_CoreTableChanges")

    If mblnSync Then
      t_51_Sync_CoreTableChanges = True

      'to speed things up - I copy the sync DB between when it changes (here and test51)
      'copy syncdb to temp per test
      If File.Exists(Path.Combine(mstrTempPath, "test2.db")) Then File.Delete(Path.Combine(mstrTempPath, "test2.db"))
      ' File.Copy without overwrite throws if the target exists, which is why any earlier test2.db
      ' is deleted first.
      File.Copy(Path.Combine(mstrSyncPath, "lanbeza_baseline.db"), Path.Combine(mstrTempPath, "test2.db"))
      'add pointer for deletion later
      mstrFiles.Add(Path.Combine(mstrTempPath, "test2.db"))

      'Add a resource type
      Using objList As New frmListMaintenance
        'Set list to resource tab to make sure we're always catching the form
        objList.ListType = ListTypes.ResourceType
        ' Show and DoEvents let the form load its grid for the chosen list type before Add is
        ' clicked.
        objList.Show()
        Application.DoEvents()

        objList.cmdAdd.PerformClick()
        Application.DoEvents()
        objList.grdData.CurrentCell.Value = "New Resource Type"
        objList.grdData.EndEdit()
        objList.grdData.CurrentCell = objList.grdData(1, 0)
        ' Walks rows from last to first so that removing a row does not shift the indexes still to
        ' be visited. The grid's new-row placeholder is skipped because it cannot be removed.
        For intRow = objList.grdData.Rows.Count - 1 To 0 Step -1
          If objList.grdData.NewRowIndex <> intRow AndAlso objList.grdData.Rows.Item(intRow).Cells(1).Value.ToString = "" Then
            'delete this row
            objList.grdData.Rows.RemoveAt(intRow)
          End If
        Next
        objList.cmdOK.PerformClick()
        Application.DoEvents()
      End Using

      Using objList As New frmListMaintenance
        'Set list to meeting tab to make sure we're always catching the form
        objList.ListType = ListTypes.MeetingType
        objList.Show()
        Application.DoEvents()

        objList.cmdAdd.PerformClick()
        Application.DoEvents()
        objList.grdData.CurrentCell.Value = "New Meeting Type"
        objList.grdData.EndEdit()
        ' Moves to row 0 in the first displayed column and renames it "Changed". Afterwards the
        ' check expects two rows, one with each description, so the added row must not be row 0.
        objList.grdData.CurrentCell = objList.grdData(objList.grdData.FirstDisplayedCell.ColumnIndex, 0)
        objList.grdData.BeginEdit(True)
        objList.grdData.CurrentCell.Value = "Changed"
        objList.grdData.EndEdit()
        objList.cmdOK.PerformClick()
        Application.DoEvents()
      End Using

      Using objList As New frmListMaintenance
        'Set list to item tab to make sure we're always catching the form
        objList.ListType = ListTypes.ItemType
        objList.Show()
        Application.DoEvents()

        objList.cmdAdd.PerformClick()
        Application.DoEvents()
        objList.grdData.CurrentCell.Value = "New Item Type"
        objList.grdData.EndEdit()
        objList.cmdOK.PerformClick()
        Application.DoEvents()
      End Using

      Using objList As New frmListMaintenance
        'Set list to role tab to make sure we're always catching the form
        objList.ListType = ListTypes.RoleType
        objList.Show()
        Application.DoEvents()

        objList.cmdAdd.PerformClick()
        Application.DoEvents()
        objList.grdData.CurrentCell.Value = "New Role Type"
        objList.grdData.EndEdit()
        objList.cmdOK.PerformClick()
        Application.DoEvents()
      End Using

      Using objList As New frmListMaintenance
        'Set list to theme tab to make sure we're always catching the form
        objList.ListType = ListTypes.Theme
        objList.Show()
        Application.DoEvents()

        objList.cmdAdd.PerformClick()
        Application.DoEvents()
        objList.grdData.CurrentCell.Value = "New Theme"
        objList.grdData.EndEdit()
        objList.cmdOK.PerformClick()
        Application.DoEvents()
      End Using

      ' Each check overwrites mstrError, so when several fail only the last message survives. The
      ' return value is False if any check failed.
      If ReturnKeyValue("select count(*) from MeetingTypes where [Description] in ('New Meeting Type', 'Changed')") <> "2" Then
        t_51_Sync_CoreTableChanges = False
        mstrError = "Meeting types not added/changed"
      End If
      If ReturnKeyValue("select count(*) from ItemTypes where [Description] = 'New Item Type'") <> "1" Then
        t_51_Sync_CoreTableChanges = False
        mstrError = "Item types not added"
      End If
      If ReturnKeyValue("select count(*) from ResourceTypes where [Description] = 'New Resource Type'") <> "1" Then
        t_51_Sync_CoreTableChanges = False
        mstrError = "Resource types not added"
      End If
      If ReturnKeyValue("select count(*) from RoleTypes where [Description] = 'New Role Type'") <> "1" Then
        t_51_Sync_CoreTableChanges = False
        mstrError = "Role types not added"
      End If
      If ReturnKeyValue("select count(*) from Themes where [Description] = 'New Theme'") <> "1" Then
        t_51_Sync_CoreTableChanges = False
        mstrError = "Theme not added"
      End If

    End If

  End Function

  ''' <summary>
  ''' Runs the first sync through the main menu. This sends the lookup changes from t_51 to the sync
  ''' database. The test fails only if gstrError is set afterwards, because DoTests cleared it
  ''' before the test began.
  ''' </summary>
  Public Function t_52_Sync_SyncDB1() As Boolean

    RaiseEvent TestStart("Sync_SyncDB1")

    If mblnSync Then
      t_52_Sync_SyncDB1 = True

      'Click sync button
      frmMDIMain.mnuFileSyncProcess.PerformClick()
      Application.DoEvents()

      If gstrError <> "" Then
        'failed
        mstrError = gstrError
        t_52_Sync_SyncDB1 = False
      End If
    End If

  End Function

  ''' <summary>
  ''' Makes a spread of edits and inserts in the source database for the second sync to carry. It
  ''' edits an imported song, contact, meeting and resource, and adds a song, contact, meeting,
  ''' resource and custom message. Each step clears gstrError first, so the message saved with its
  ''' prefix belongs to that step. When several steps fail, mstrError holds the last one.
  ''' </summary>
  Public Function t_53_Sync_TableChanges() As Boolean
    Dim objSong As clsSong
    Dim objContact As clsContact
    Dim objMeeting As clsMeeting
    Dim objMeetingItem As clsMeetingItem
    Dim objResource As clsResource
    Dim binArr() As Byte

    RaiseEvent TestStart("Sync_TableChanges")

    If mblnSync Then
      t_53_Sync_TableChanges = True

      'add records to source system..
      'Add / Delete / edit stuff to test each change
      'edit a song
      objSong = New clsSong()
      ' The record is found by title in the imported data, so the import in t_12 must have run.
      ' Otherwise CInt of the empty result throws and the whole test ends as an exception.
      objSong.LoadRecord(CInt(ReturnKeyValue("select ID from Songs where Title = 'Amazing grace'")))
      objSong.Notes = "Sync some notes"
      If Not objSong.SaveRecord Then
        t_53_Sync_TableChanges = False
        mstrError = "change song: " & gstrError
      End If
      gstrError = ""
      'add a new song
      Dim objSong2 As New clsSong()
      With objSong2
        .Title = "A test song"
        .AuthorWords = "Some author"
        .AuthorMusic = "Some composer"
        .Source = "The Source"
        If Not .SaveRecord Then
          t_53_Sync_TableChanges = False
          mstrError = "new song: " & gstrError
        End If
      End With

      'create a sample file
      binArr = My.Resources.sample
      File.WriteAllBytes(Path.Combine(mstrTempPath, "sample3.pdf"), binArr)
      mstrFiles.Add(Path.Combine(mstrTempPath, "sample3.pdf"))

      gstrError = ""
      'edit a contact
      objContact = New clsContact()
      objContact.LoadRecord(CInt(ReturnKeyValue("select ID from Contacts where Surname = 'Carter' and FirstName = 'Paul'")))
      ' This attaches sample.pdf, which t_24 wrote to the temp folder, so t_24 must have run
      ' before this test.
      objContact.Notes = "Sync some notes"
      'add a file to contact
      objContact.AddFile(Path.Combine(mstrTempPath, "sample.pdf"))
      If Not objContact.SaveRecord Then
        t_53_Sync_TableChanges = False
        mstrError = "change contact: " & gstrError
      End If
      'add a contact
      gstrError = ""
      Dim objContact2 As New clsContact()
      With objContact2
        .Surname = "Brahms"
        .FirstName = "Johann"
        .Email = "contact.two@mail.example"
        If Not .SaveRecord Then
          t_53_Sync_TableChanges = False
          mstrError = "new contact: " & gstrError
        End If
        ' The attachment is added after SaveRecord has already run for this new contact, and no
        ' second save follows.
        .AddFile(Path.Combine(mstrTempPath, "sample3.pdf"))
      End With

      gstrError = ""
      'add item to a meeting
      'edit a meeting
      objMeeting = New clsMeeting()
      objMeeting.LoadRecord(CInt(ReturnKeyValue("select ID from Meetings where MeetingDate = date('2009-07-05')")))
      objMeeting.Theme = "Testing sync"
      objMeeting.Notes = "Sync some notes"
      objMeetingItem = New clsMeetingItem()
      objMeetingItem.Description = "Description"
      objMeetingItem.TypeID = GetUnspecifiedItemTypeID()
      objMeetingItem.TypeDescription = "(Unspecified)"
      ' Sequence is set to the current item count, so on a meeting with 11 items the new item gets
      ' 11.
      objMeetingItem.Sequence = objMeeting.MeetingItems.Count
      objMeetingItem.Time = ""
      objMeetingItem.Notes = ""
      objMeetingItem.MediaFile = ""
      objMeetingItem.MediaStart = 0
      objMeetingItem.MediaEnd = 0
      objMeeting.MeetingItems.Add(objMeetingItem)
      If Not objMeeting.SaveRecord Then
        t_53_Sync_TableChanges = False
        mstrError = "change meeting: " & gstrError
      End If
      objMeeting = Nothing

      gstrError = ""
      'add a meeting
      objMeeting = New clsMeeting()
      With objMeeting
        .MeetingDate = DateTime.Now
        .MeetingTypeID = LookForMeetingType("Sunday Morning")
        .Description = "A test meeting"
        If Not .SaveRecord Then
          t_53_Sync_TableChanges = False
          mstrError = "new meeting: " & gstrError
        End If
      End With
      objMeeting = Nothing

      gstrError = ""
      'edit a resource
      objResource = New clsResource()
      objResource.LoadRecord(CInt(ReturnKeyValue("select ID from Resources where [Description] = 'Piano'")))
      objResource.Notes = "Sync some notes"
      If Not objResource.SaveRecord Then
        t_53_Sync_TableChanges = False
        mstrError = "change resource: " & gstrError
      End If
      'add a resource
      gstrError = ""
      Dim objResource2 As New clsResource()
      With objResource2
        .Description = "Bass Guitar"
        .ResourceTypeID = LookForResourceType("Musical equipment")
        If Not .SaveRecord Then
          t_53_Sync_TableChanges = False
          mstrError = "new resource: " & gstrError
        End If
      End With

      'add a custommessage
      Dim objCustomMessage2 As New clsCustomMessage()
      With objCustomMessage2
        .Name = "SyncTest"
        .Title = "Message Title"
        .SubTitle = "Message SubTitle"
        .Content = "This is a test message" & Environment.NewLine & "No action is required"
        If Not .SaveRecord Then
          mstrError = "new custommessage: " & gstrError
          t_53_Sync_TableChanges = False
        End If
      End With

    End If
  End Function

  ''' <summary>
  ''' Deletes one imported song found by title and one contact found by surname, so the second sync
  ''' has deletions to carry. Each record is found through ReturnKeyValue, so a missing record makes
  ''' CInt throw.
  ''' </summary>
  Public Function t_54_Sync_DeleteRecords() As Boolean
    Dim objSong As clsSong
    Dim objContact As clsContact

    RaiseEvent TestStart("Sync_DeleteRecords")

    If mblnSync Then
      t_54_Sync_DeleteRecords = True

      'Delete a song
      objSong = New clsSong()
      If Not objSong.DeleteRecord(CInt(ReturnKeyValue("select ID from Songs where Title = 'Abide with me'")), True) Then
        t_54_Sync_DeleteRecords = False
        mstrError = gstrError
      End If
      'Delete a contact
      objContact = New clsContact()
      If Not objContact.DeleteRecord(CInt(ReturnKeyValue("select ID from Contacts where Surname = 'Beethoven'")), True) Then
        t_54_Sync_DeleteRecords = False
        mstrError = gstrError
      End If
    End If

  End Function

  ''' <summary>
  ''' Runs the second sync, which carries the changes from t_53 and t_54. Those changes must be
  ''' dated after the SyncDate recorded by the first sync to be included.
  ''' </summary>
  Public Function t_55_Sync_SyncDB2() As Boolean

    RaiseEvent TestStart("Sync_SyncDB2")

    If mblnSync Then
      t_55_Sync_SyncDB2 = True

      'Click sync button
      'track through changes
      frmMDIMain.mnuFileSyncProcess.PerformClick()
      Application.DoEvents()

      If gstrError <> "" Then
        'failed
        mstrError = gstrError
        t_55_Sync_SyncDB2 = False
      End If
      GC.Collect()
    End If

  End Function

  ''' <summary>
  ''' Exports every song, contact, custom message, resource and meeting from the source database to
  ''' separate XML files with attachments. These files are the reference that t_57 compares against
  ''' after syncing the destination.
  ''' </summary>
  Public Function t_56_Sync_ExportFilesForTesting() As Boolean

    RaiseEvent TestStart("Sync_ExportFiles")

    If mblnSync Then
      t_56_Sync_ExportFilesForTesting = True

      'This isn't a specific test - more just a setup for the folloiwng test.
      'Export all records in source database to different files
      'Need to set sync to false first..
      INIFile.SyncDBSettings.SyncDB = False

      'songs
      Using objExport As New frmExport
        ' Section and ExportFile are set before Show so the form loads the right list and target.
        ' AddAllItems selects every entry before Export is clicked.
        objExport.Section = ListTypes.SongList
        objExport.ExportFile = Path.Combine(mstrTempPath, "all songs.xml")
        objExport.Show()
        Application.DoEvents()

        mstrFiles.Add(Path.Combine(mstrTempPath, "all songs.xml"))

        'select all items in the list
        objExport.AddAllItems(Nothing, Nothing)
        Application.DoEvents()

        'flick attachments on
        objExport.cmdIncludeAttachments.Checked = True

        objExport.cmdExport.PerformClick()
        Application.DoEvents()
        Application.DoEvents()
      End Using

      'contacts
      Using objExport As New frmExport
        objExport.Section = ListTypes.ContactList
        objExport.ExportFile = Path.Combine(mstrTempPath, "all contacts.xml")
        objExport.Show()
        Application.DoEvents()

        mstrFiles.Add(Path.Combine(mstrTempPath, "all contacts.xml"))

        'select all items in the list
        objExport.AddAllItems(Nothing, Nothing)
        Application.DoEvents()

        'flick attachments on
        objExport.cmdIncludeAttachments.Checked = True

        objExport.cmdExport.PerformClick()
        Application.DoEvents()
        Application.DoEvents()
      End Using

      'custommessages
      Using objExport As New frmCustomMessages
        ' The custom-message form is exported through its Export All menu item. Here ExportFile is
        ' set after Show.
        objExport.Show()
        objExport.ExportFile = Path.Combine(mstrTempPath, "all custommessages.xml")
        Application.DoEvents()

        objExport.mnuExportAll.PerformClick()
        mstrFiles.Add(Path.Combine(mstrTempPath, "all custommessages.xml"))

        Application.DoEvents()
      End Using

      'resources
      Using objExport As New frmExport
        objExport.Section = ListTypes.ResourceList
        objExport.ExportFile = Path.Combine(mstrTempPath, "all resources.xml")
        objExport.Show()
        Application.DoEvents()

        mstrFiles.Add(Path.Combine(mstrTempPath, "all resources.xml"))

        'select all items in the list
        objExport.AddAllItems(Nothing, Nothing)
        Application.DoEvents()

        'flick attachments on
        objExport.cmdIncludeAttachments.Checked = True

        objExport.cmdExport.PerformClick()
        Application.DoEvents()
        Application.DoEvents()
      End Using

      'meetings
      Using objExport As New frmExport
        objExport.Section = ListTypes.MeetingList
        objExport.ExportFile = Path.Combine(mstrTempPath, "all meetings.xml")
        objExport.Show()
        Application.DoEvents()

        mstrFiles.Add(Path.Combine(mstrTempPath, "all meetings.xml"))

        'select all items in the list
        objExport.AddAllItems(Nothing, Nothing)
        Application.DoEvents()

        'flick attachments on
        objExport.cmdIncludeAttachments.Checked = True

        objExport.cmdExport.PerformClick()
        Application.DoEvents()
        Application.DoEvents()
      End Using

      ' Switches sync back on so the next sync test uses it again.
      INIFile.SyncDBSettings.SyncDB = True

      'cleanup RAM memory
      GC.Collect()

    End If

  End Function

  ''' <summary>
  ''' Switches the open database to test2.db, the baseline copy made in t_51, and syncs it. It then
  ''' exports the same five sets to "dest" files and byte-compares each with the t_56 export. It
  ''' also checks that the lookup changes from t_51 arrived, and finally switches back to test.db.
  ''' </summary>
  Public Function t_57_Sync_SyncDestination() As Boolean
    Dim strError As String = ""
    Dim strSuccess As String = ""

    RaiseEvent TestStart("Sync_SyncDestination")

    If mblnSync Then
      t_57_Sync_SyncDestination = True

      'change main database to created test.db - need to reference it carefully right now
      DBConnect(False)
      ' Only the file name changes. The folder is still the temp folder that gstrDBPath was set to
      ' in t_01, which is where t_51 put test2.db.
      gstrDBName = "test2.db"
      UpdateDBSettings()
      frmMDIMain.InitialiseDatabaseConnection()
      Application.DoEvents()

      'Run sync process to test2.db
      frmMDIMain.mnuFileSyncProcess.PerformClick()
      ' The sync run here pulls the changes into test2.db. gstrError set afterwards counts as a
      ' sync failure, and then no exports or comparisons are done.
      Application.DoEvents()

      If gstrError <> "" Then
        'failed
        mstrError = gstrError
        t_57_Sync_SyncDestination = False
      Else
        ' files exported to test destination
        INIFile.SyncDBSettings.SyncDB = False

        'destination DB is a copy of the source database
        'So we should be able to export the same data to new files
        'songs
        Using objExport As New frmExport
          objExport.Section = ListTypes.SongList
          objExport.ExportFile = Path.Combine(mstrTempPath, "all songs dest.xml")
          objExport.Show()
          Application.DoEvents()

          mstrFiles.Add(Path.Combine(mstrTempPath, "all songs dest.xml"))

          'select all items in the list
          objExport.AddAllItems(Nothing, Nothing)
          Application.DoEvents()

          'flick attachments on
          objExport.cmdIncludeAttachments.Checked = True

          objExport.cmdExport.PerformClick()
          Application.DoEvents()
          Application.DoEvents()
        End Using

        'contacts
        Using objExport As New frmExport
          objExport.Section = ListTypes.ContactList
          objExport.ExportFile = Path.Combine(mstrTempPath, "all contacts dest.xml")
          objExport.Show()
          Application.DoEvents()

          mstrFiles.Add(Path.Combine(mstrTempPath, "all contacts dest.xml"))

          'select all items in the list
          objExport.AddAllItems(Nothing, Nothing)
          Application.DoEvents()

          'flick attachments on
          objExport.cmdIncludeAttachments.Checked = True

          objExport.cmdExport.PerformClick()
          Application.DoEvents()
          Application.DoEvents()
        End Using

        'custommessages
        Using objExport As New frmCustomMessages
          objExport.Show()
          objExport.ExportFile = Path.Combine(mstrTempPath, "all custommessages dest.xml")
          Application.DoEvents()

          objExport.mnuExportAll.PerformClick()
          mstrFiles.Add(Path.Combine(mstrTempPath, "all custommessages dest.xml"))

          Application.DoEvents()
        End Using

        'resources
        Using objExport As New frmExport
          objExport.Section = ListTypes.ResourceList
          objExport.ExportFile = Path.Combine(mstrTempPath, "all resources dest.xml")
          objExport.Show()
          Application.DoEvents()

          mstrFiles.Add(Path.Combine(mstrTempPath, "all resources dest.xml"))

          'select all items in the list
          objExport.AddAllItems(Nothing, Nothing)
          Application.DoEvents()

          'flick attachments on
          objExport.cmdIncludeAttachments.Checked = True

          objExport.cmdExport.PerformClick()
          Application.DoEvents()
          Application.DoEvents()
        End Using

        'meetings
        Using objExport As New frmExport
          objExport.Section = ListTypes.MeetingList
          objExport.ExportFile = Path.Combine(mstrTempPath, "all meetings dest.xml")
          objExport.Show()
          Application.DoEvents()

          mstrFiles.Add(Path.Combine(mstrTempPath, "all meetings dest.xml"))

          'select all items in the list
          objExport.AddAllItems(Nothing, Nothing)
          Application.DoEvents()

          'flick attachments on
          objExport.cmdIncludeAttachments.Checked = True

          objExport.cmdExport.PerformClick()
          Application.DoEvents()
          Application.DoEvents()
        End Using

        INIFile.SyncDBSettings.SyncDB = True

        ' mstrError is saved because FileCompare writes into it. It is cleared before each
        ' comparison so that each message can be picked up and joined into strError.
        strError = mstrError
        strSuccess = ""

        'now, compare files
        mstrError = ""
        ' And, not AndAlso, so FileCompare runs for every pair even after an earlier mismatch, and
        ' the result stays False once any pair differs. Two failures give two lines in strError.
        t_57_Sync_SyncDestination = FileCompare(Path.Combine(mstrTempPath, "all songs.xml"), Path.Combine(mstrTempPath, "all songs dest.xml")) And t_57_Sync_SyncDestination
        If mstrError <> "" Then
          strError &= IIf(strError = "", "", Environment.NewLine).ToString & mstrError
        End If
        mstrError = ""
        t_57_Sync_SyncDestination = FileCompare(Path.Combine(mstrTempPath, "all contacts.xml"), Path.Combine(mstrTempPath, "all contacts dest.xml")) And t_57_Sync_SyncDestination
        If mstrError <> "" Then
          strError &= IIf(strError = "", "", Environment.NewLine).ToString & mstrError
        End If
        mstrError = ""
        t_57_Sync_SyncDestination = FileCompare(Path.Combine(mstrTempPath, "all custommessages.xml"), Path.Combine(mstrTempPath, "all custommessages dest.xml")) And t_57_Sync_SyncDestination
        If mstrError <> "" Then
          strError &= IIf(strError = "", "", Environment.NewLine).ToString & mstrError
        End If
        mstrError = ""
        t_57_Sync_SyncDestination = FileCompare(Path.Combine(mstrTempPath, "all resources.xml"), Path.Combine(mstrTempPath, "all resources dest.xml")) And t_57_Sync_SyncDestination
        If mstrError <> "" Then
          strError &= IIf(strError = "", "", Environment.NewLine).ToString & mstrError
        End If
        mstrError = ""
        t_57_Sync_SyncDestination = FileCompare(Path.Combine(mstrTempPath, "all meetings.xml"), Path.Combine(mstrTempPath, "all meetings dest.xml")) And t_57_Sync_SyncDestination
        If mstrError <> "" Then
          strError &= IIf(strError = "", "", Environment.NewLine).ToString & mstrError
        End If

        'restore error message
        mstrError = strError

        Application.DoEvents()

        'Also check some other summary points
        'Add a resource type
        strSuccess = ReturnKeyValue("select count(*) from ResourceTypes where [Description] = 'New Resource Type'")

        ' These counts are read from test2.db, which is still open. They match the counts t_51
        ' checked in the source: 1 for each new type or theme, and 2 for the meeting types.
        If strSuccess <> "1" Then
          t_57_Sync_SyncDestination = False
          mstrError &= IIf(mstrError = "", "", Environment.NewLine).ToString & "Missing ResourceTypes in destination - expected 1, found " & strSuccess
        End If

        strSuccess = ReturnKeyValue("select count(*) from MeetingTypes where [Description] in ('New Meeting Type', 'Changed')")
        If strSuccess <> "2" Then
          t_57_Sync_SyncDestination = False
          mstrError &= IIf(mstrError = "", "", Environment.NewLine).ToString & "Missing MeetingTypes in destination - expected 2, found " & strSuccess
        End If

        strSuccess = ReturnKeyValue("select count(*) from ItemTypes where [Description] = 'New Item Type'")
        If strSuccess <> "1" Then
          t_57_Sync_SyncDestination = False
          mstrError &= IIf(mstrError = "", "", Environment.NewLine).ToString & "Missing ItemTypes in destination - expected 1, found " & strSuccess
        End If

        strSuccess = ReturnKeyValue("select count(*) from RoleTypes where [Description] = 'New Role Type'")
        If strSuccess <> "1" Then
          t_57_Sync_SyncDestination = False
          mstrError &= IIf(mstrError = "", "", Environment.NewLine).ToString & "Missing RoleTypes in destination - expected 1, found " & strSuccess
        End If

        strSuccess = ReturnKeyValue("select count(*) from Themes where [Description] = 'New Theme'")
        If strSuccess <> "1" Then
          t_57_Sync_SyncDestination = False
          mstrError &= IIf(mstrError = "", "", Environment.NewLine).ToString & "Missing Theme in destination - expected 1, found " & strSuccess
        End If

      End If

      'Put database back
      DBConnect(False)
      ' Reopens test.db, the main test database, so later tests run against the source database
      ' again.
      gstrDBName = "test.db"
      UpdateDBSettings()
      frmMDIMain.InitialiseDatabaseConnection()
      Application.DoEvents()

      'Refresh memory
      GC.Collect()

    End If

  End Function

  ''' <summary>
  ''' Checks that settings survive a save and load through an INI file. It deep-clones the live
  ''' settings, changes a few nested values, writes the clone to temp.ini with an encrypted
  ''' password, loads that file into a new object and compares the two field by field. It also
  ''' checks that the password decrypts to the original text.
  ''' </summary>
  Public Function t_59_Settings() As Boolean
    Dim objSource As clsSettings
    Dim objTarget As clsSettings
    Dim strResult As String

    t_59_Settings = True

    RaiseEvent TestStart("Settings")

    ' Working on a deep clone leaves the live INIFile settings unchanged while this test saves and
    ' reloads its copy.
    objSource = DeepCloneHelper.DeepClone(Of clsSettings)(INIFile)

    'flick a few random settings
    objSource.AdminMode = False 'to force a save to happen
    objSource.OHD.Alignment("Song.Copyright").Horizontal = AlignmentOptions.HorizontalAlignCentre
    objSource.OHD.CopyrightOptions.DisplayType = CopyrightDisplay.BottomLastSlide
    objSource.OHD.Backgrounds("Interrupt").GradientDirection = ColourShadeDirection.Horizontal

    'Set file path and save
    objSource.INIFilePath = mstrTempPath
    objSource.INIFilename = "temp.ini"
    objSource.CCLI.Password = Encrypt("this is A  test password!!")
    objSource.Save()

    'create a new object and load the same INI file
    objTarget = New clsSettings
    objTarget.INIFilePath = mstrTempPath
    objTarget.INIFilename = "temp.ini"
    objTarget.Load()
    mstrFiles.Add(Path.Combine(mstrTempPath, "temp.ini"))

    'Now, loop through each field in the source and confirm it matches the target
    strResult = DeepCloneHelper.AreObjectsEqual(objSource, objTarget, New String() {"RecentFiles", "MonitorOutput", "SyncDBSettings"})
    ' AreObjectsEqual returns an empty string when the objects match, or a description of the
    ' difference, which becomes the error text. The three named members are left out of the
    ' comparison.
    If strResult <> "" Then
      t_59_Settings = False
      mstrError = strResult
    ElseIf Decrypt(objTarget.CCLI.Password) <> "this is A  test password!!" Then
      t_59_Settings = False
      mstrError = "Error decrypting password: mismatching result"
    End If

  End Function

  ''' <summary>
  ''' When cleanup is still on, clears the sync folder override, deletes the sync folder and every
  ''' file registered in mstrFiles. Files registered by earlier tests, including the import files
  ''' and temp.ini, are deleted only here, so they stay when mblnSync is False.
  ''' </summary>
  Public Function t_60_Sync_Cleanup() As Boolean

    RaiseEvent TestStart("Sync_CleanUp")

    If mblnSync Then
      t_60_Sync_Cleanup = True

      If mblnDoCleanup Then
        'Cleanup
        OverrideSyncFolder = ""

        'clear files from sync folder, and delete it
        DeleteFilesInFolder(mstrSyncPath)
        ' Directory.Delete without the recursive flag needs an empty folder, which is why its
        ' files are deleted first.
        Directory.Delete(mstrSyncPath)

        'Now delete all test files
        For Each strFile As String In mstrFiles
          ' File.Delete does not throw for a path that no longer exists, so entries for files that
          ' were never written are harmless.
          File.Delete(strFile)
        Next
      End If

    End If

  End Function

  ''' <summary>
  ''' Reads both files whole and compares their lengths first, then their bytes, stopping at the
  ''' first difference. For example, 10 bytes against 12 bytes fails on length without any byte
  ''' scan. On a mismatch it sets mstrError as a side effect, which t_24 and t_57 rely on for their
  ''' messages.
  ''' </summary>
  Private Function FileCompare(pstrFile1 As String, pstrFile2 As String) As Boolean
    Dim oneByte1(), oneByte2() As Byte

    oneByte1 = File.ReadAllBytes(pstrFile1)
    oneByte2 = File.ReadAllBytes(pstrFile2)

    FileCompare = True
    If oneByte1.Length <> oneByte2.Length Then
      FileCompare = False
      mstrError = "File not extracted correctly - different file lengths"
    Else
      For fc As Integer = 0 To oneByte1.Length - 1
        If oneByte1(fc) <> oneByte2(fc) Then
          FileCompare = False
          mstrError = "File not extracted correctly - data corruption detected"
          Exit For
        End If
      Next
    End If

    'Mark for GC
    oneByte1 = New Byte(0) {}
    oneByte2 = New Byte(0) {}
    oneByte1 = Nothing
    oneByte2 = Nothing

  End Function

#End Region

End Class
