Option Strict On
Option Explicit On

Imports System.Data.SQLite
Imports System.IO
Imports LANBEZA.modGeneral

Module modDB

    Private mconDB As SQLiteConnection
    Private mtrTran As SQLiteTransaction
    Private mblnTran As Boolean

    Public gblnDBReadOnly As Boolean = False
    Public gblnSuppressMessages As Boolean = False
    Public gstrError As String = ""
    Public OverrideSyncFolder As String = ""

    Private Sub CheckForSyncDB()

        If INIFile.SyncDBSettings.Setup = False Then
            INIFile.SyncDBSettings.SyncDB = False
            INIFile.SyncDBSettings.DBID = ""
            INIFile.SyncDBSettings.AllowUpdates = True
            INIFile.SyncDBSettings.SyncDBFolder = ""
            INIFile.SyncDBSettings.LastSyncDate = gdteNull
            INIFile.SyncDBSettings.AllowOfflineSync = False
            If DoesFieldExist(mconDB, "Version", "DBID") = True Then
                Dim rsVersion As SQLiteDataReader = DBDataReader("select * from Version where [Record] = 'Current'", True)
                While rsVersion.Read
                    If Not rsVersion("DBID").ToString = "" Then
                        INIFile.SyncDBSettings.SyncDB = True
                        INIFile.SyncDBSettings.DBID = rsVersion("DBID").ToString
                        INIFile.SyncDBSettings.AllowUpdates = CType(rsVersion("AllowUpdates"), Boolean)
                        INIFile.SyncDBSettings.SyncDBFolder = rsVersion("SyncFolderName").ToString
                        INIFile.SyncDBSettings.AllowOfflineSync = CType(rsVersion("OfflineSync"), Boolean)

                        If INIFile.SyncDBSettings.SyncDBFolder = "" And OverrideSyncFolder <> "" Then
                            INIFile.SyncDBSettings.SyncDBFolder = OverrideSyncFolder
                        End If

                        If INIFile.SyncDBSettings.SyncDBFolder = "" Then
                            MessageBox.Show("The synchronisation folder is not set for this database. Click OK to set the sync folder.", "Sync folder not set", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Using dlg As New frmSyncOptions
                                dlg.SyncFolderOnly = True
                                dlg.ShowDialog()
                            End Using
                        End If
                        If Not Convert.IsDBNull(rsVersion("LastProcessDate")) Then
                            INIFile.SyncDBSettings.LastSyncDate = Convert.ToDateTime(rsVersion("LastProcessDate"))
                        End If
                    End If
                End While
                rsVersion.Close()
            End If
        End If

    End Sub

    Public Function DoesFieldExist(ByVal cn As Data.SQLite.SQLiteConnection, ByVal pstrTable As String, ByVal pstrField As String) As Boolean
        Dim iLoop As Integer
        Dim iTable As Integer = -1
        Dim iField As Integer = -1
        Dim pblnExists As Boolean = False
        Dim pstrRestrictions() As String = Nothing
        Dim dt As New DataTable

        dt = cn.GetSchema("Columns", pstrRestrictions)
        For iLoop = 0 To dt.Columns.Count - 1
            Select Case dt.Columns(iLoop).ColumnName
                Case "COLUMN_NAME"
                    iTable = iLoop
                Case "ORDINAL_POSITION"
                    iField = iLoop
            End Select
        Next

        Dim rowFilter As DataRow()
        rowFilter = dt.Select("TABLE_NAME = '" + pstrTable + "'", dt.Columns(iField).ColumnName)
        For iLoop = 0 To rowFilter.Length - 1
            If rowFilter(iLoop)(iTable).ToString = pstrField Then pblnExists = True
        Next

        DoesFieldExist = pblnExists

        dt = Nothing

    End Function

    Public Function ConnectionObject() As SQLiteConnection

        ConnectionObject = mconDB

    End Function

    Public Function DBConnectionString() As String

        DBConnectionString = mconDB.ConnectionString

    End Function

    Public Sub BeginTransaction()

        If mblnTran = False Then
            mblnTran = True
            mtrTran = mconDB.BeginTransaction()
        End If

    End Sub

    Public Function InTransaction() As Boolean
        Return mblnTran
    End Function

    Public Sub EndTransaction()

        If mblnTran = True Then
            mblnTran = False
            mtrTran.Commit()
        End If

    End Sub

    Public Sub TerminateTransaction()

        If mblnTran = True Then
            mblnTran = False
            Try
                mtrTran.Rollback()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If

    End Sub

    Public ReadOnly Property TransactionActive() As Boolean
        Get
            TransactionActive = mblnTran
        End Get
    End Property


    Public Function DBConnect(ByVal pblnConnect As Boolean) As Boolean
        Dim pstrMessage As String

        Select Case pblnConnect
            Case True
                DBConnect = True
                If mconDB Is Nothing Then
                    gblnDBReadOnly = False
                    If File.Exists(Path.Combine(gstrDBPath, gstrDBName)) Then
                        If (File.GetAttributes(Path.Combine(gstrDBPath, gstrDBName)) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                            Try
                                File.SetAttributes(Path.Combine(gstrDBPath, gstrDBName), File.GetAttributes(Path.Combine(gstrDBPath, gstrDBName)) And Not FileAttributes.ReadOnly)
                            Catch
                                gblnDBReadOnly = True
                                MessageBox.Show("The selected database is currently in 'Read Only' mode. The program will continue to operate, but no changes can be made.", "Read Only Database", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End Try
                        End If
                    End If
                    Try
                        mconDB = New SQLite.SQLiteConnection
                        mconDB.ConnectionString = "Data Source=" & Path.Combine(gstrDBPath, gstrDBName) & ";FailIfMissing=True;"
                        mconDB.Open()

                        CheckForSyncDB()

                    Catch Ex As Exception
                        DBConnect = False
                        If Ex.Message.Contains("not a valid") Then
                            pstrMessage = "The file you have selected to open as a Church Music Organiser database is not a valid database file." & Environment.NewLine & Environment.NewLine & _
                                  "If you are sure this is the correct file it may mean the database file is corrupted." & Environment.NewLine & _
                                  "This error could also occur if one of the components for the program is missing or is registered incorrectly. " & _
                                  "If you have confirmed that the database file is not corrupt, please contact the author through the website at ""www.worshipplanner.example""."
                        Else
                            pstrMessage = "The following error occurred while attempting to access the database." & Environment.NewLine & Environment.NewLine & "Error :" & Ex.Message
                        End If
                        MessageBox.Show(pstrMessage, "DB Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Throw New Exception(Ex.Message)
                    End Try
                Else
                    Exit Function
                End If

            Case False
                DBConnect = True
                If Not mconDB Is Nothing Then
                    mconDB.Close()
                    mconDB.Dispose()
                    mconDB = Nothing
                End If
        End Select

    End Function

    Public Sub ResetLists()

        UpdateSongDatabase()

        gcSongList = Nothing
        gcSongList = New clsSongList
        gcMeetingList = Nothing
        gcMeetingList = New clsMeetingList
        gcContactList = Nothing
        gcContactList = New clsContactList
        gcResourceList = Nothing
        gcResourceList = New clsResourceList
        gcBookmarks.LoadRecords()

    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Runs the requested SQL and returns the results in a recordset
    ''' </summary>
    ''' <param name="pstrSQL">The SQL to be executed</param>
    ''' <param name="pblnSuppressErrors">If set to <c>true</c>, do not display messages.</param>
    ''' <param name="pobjParameters">The values of the SQL's parameters, given as name/value pairs.</param>
    ''' <returns>SQLiteDataReader.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function DBDataReader(ByVal pstrSQL As String, ByVal pblnSuppressErrors As Boolean, ByVal ParamArray pobjParameters() As Object) As SQLiteDataReader
        Dim rsData As SQLiteDataReader = Nothing
        Dim sdcCmd As SQLiteCommand = Nothing

        gstrError = ""
        If DBConnect(True) = False Then
            DBDataReader = Nothing
            Exit Function
        End If

        sdcCmd = New SQLiteCommand(pstrSQL, mconDB)
        For intLoop As Integer = 0 To pobjParameters.Length - 2 Step 2
            sdcCmd.Parameters.AddWithValue(pobjParameters(intLoop).ToString, pobjParameters(intLoop + 1))
        Next
        If mconDB.State <> ConnectionState.Open Then
            Try
                mconDB.Open()
            Catch Ex As Exception
                If Not pblnSuppressErrors And Not gblnSuppressMessages Then
                    MessageBox.Show("The following error occurred while attempting to open a recordset." & Environment.NewLine & Environment.NewLine & "Error:" & Ex.Message, "DB Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                DBDataReader = Nothing
                Exit Function
            End Try
        End If

        Try
            rsData = sdcCmd.ExecuteReader()
            DBDataReader = rsData
        Catch ex As Exception
            If Not pblnSuppressErrors And Not gblnSuppressMessages Then
                MessageBox.Show("The following error occurred while attempting to open a recordset." & Environment.NewLine & Environment.NewLine & "Error:" & ex.Message, "DB Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                gstrError = ex.Message
            End If
            If Not rsData Is Nothing AndAlso Not rsData.IsClosed Then
                rsData.Close()
            End If
            rsData = Nothing
            DBDataReader = Nothing
        End Try

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Executes the requested SQL
    ''' </summary>
    ''' <param name="pstrSQL">The SQL to be executed</param>
    ''' <returns>Result code from command</returns>
    ''' -------------------------------------------------------------------------------
    Public Function DBExecute(ByVal pstrSQL As String) As Integer

        DBExecute = DBExecute(pstrSQL, False)

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Executes the requested SQL
    ''' </summary>
    ''' <param name="pstrSQL">The SQL to be executed</param>
    ''' <param name="pblnSuppressErrors">If set to <c>true</c>, do not display messages.</param>
    ''' <returns>Result code from command</returns>
    ''' -------------------------------------------------------------------------------
    Public Function DBExecute(ByVal pstrSQL As String, ByVal pblnSuppressErrors As Boolean) As Integer
        Dim sdcCmd As SQLiteCommand
        Dim iResult As Integer

        gstrError = ""
        If DBConnect(True) = False Then
            DBExecute = -1
            Exit Function
        End If

        If pstrSQL = "" Then
            DBExecute = -1
            Exit Function
        End If

        DBExecute = 0
        Try
            If mblnTran Then
                sdcCmd = New SQLiteCommand(pstrSQL, mconDB, mtrTran)
            Else
                sdcCmd = New SQLiteCommand(pstrSQL, mconDB)
            End If
            If mconDB.State <> ConnectionState.Open Then mconDB.Open()
            iResult = sdcCmd.ExecuteNonQuery
            If iResult = 0 Then
                iResult = -1
            End If
            DBExecute = iResult
        Catch Ex As Exception
            DBExecute = 0
            If Not pblnSuppressErrors And Not gblnSuppressMessages Then
                If Not (gblnDBReadOnly = True And Ex.Message.Contains("not a valid")) Then
                    MessageBox.Show("The following error occurred while attempting to execute an SQL statement." & Environment.NewLine & Environment.NewLine & "Error " & Ex.Message & Environment.NewLine & pstrSQL, "DB Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Else
                gstrError = Ex.Message
            End If
        End Try

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a combo box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The PSTR SQL.</param>
    ''' <param name="objList">The object list.</param>
    ''' <remarks>This routine assumes the record ID for each
    ''' entry is the first field in the SQLite, and that the displayed
    ''' string follows in the second field.</remarks>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ComboBox)
        PopulateList(pstrSQL, objList, "", 1, vbTab, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a combo box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statment.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ComboBox, ByVal pstrIndexField As String)
        PopulateList(pstrSQL, objList, pstrIndexField, 1, vbTab, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a combo box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statment.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' <param name="pintNumDisplayFields">The number of fields (starting from the second) to display.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ComboBox, ByVal pstrIndexField As String, ByVal pintNumDisplayFields As Short)
        PopulateList(pstrSQL, objList, pstrIndexField, pintNumDisplayFields, vbTab, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a combo box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statment.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' <param name="pintNumDisplayFields">The number of fields (starting from the second) to display.</param>
    ''' <param name="pstrSeparator">The separator.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ComboBox, ByVal pstrIndexField As String, ByVal pintNumDisplayFields As Short, ByVal pstrSeparator As String)
        PopulateList(pstrSQL, objList, pstrIndexField, pintNumDisplayFields, pstrSeparator, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a combo box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statment.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' <param name="pintNumDisplayFields">The number of fields (starting from the second) to display.</param>
    ''' <param name="pstrSeparator">The separator used between fields.</param>
    ''' <param name="pstrIDArray">An array to be populated with the IDs.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ComboBox, ByVal pstrIndexField As String, ByVal pintNumDisplayFields As Short, ByVal pstrSeparator As String, ByRef pstrIDArray() As String)
        Dim rsData As SQLiteDataReader
        Dim iLoop As Integer, lngID As Integer, pstrText As String, iIDLooper As Integer

        rsData = DBDataReader(pstrSQL, False)
        objList.Items.Clear()
        While rsData.Read
            pstrText = ""
            For iLoop = 0 To pintNumDisplayFields - 1
                pstrText = pstrText & IIf(pstrText = "", "", pstrSeparator).ToString & rsData(iLoop).ToString.Trim
            Next
            If pstrIndexField <> "" Then
                If Not pstrIDArray Is Nothing Then
                    ReDim Preserve pstrIDArray(iIDLooper)
                    pstrIDArray(iIDLooper) = rsData(pstrIndexField).ToString
                    iIDLooper = iIDLooper + 1
                Else
                    lngID = CInt(rsData(pstrIndexField).ToString)
                End If
            End If
            If pstrText.Replace(pstrSeparator, "").Length <> 0 Then
                If pstrIndexField <> "" And pstrIDArray Is Nothing Then
                    objList.Items.Add(New clsListItem(pstrText, lngID.ToString))
                Else
                    objList.Items.Add(pstrText)
                End If
            End If
        End While

        rsData.Close()

        rsData = Nothing
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a combo plus box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statment.</param>
    ''' <param name="objList">The object list.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ctlComboPlus)
        PopulateList(pstrSQL, objList, "", 1, vbTab, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a combo plus box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statment.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ctlComboPlus, ByVal pstrIndexField As String)
        PopulateList(pstrSQL, objList, pstrIndexField, 1, vbTab, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a combo plus box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statment.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' <param name="pintNumDisplayFields">The number of fields (starting from the second) to display.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ctlComboPlus, ByVal pstrIndexField As String, ByVal pintNumDisplayFields As Short)
        PopulateList(pstrSQL, objList, pstrIndexField, pintNumDisplayFields, vbTab, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a combo plus box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statment.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' <param name="pintNumDisplayFields">The number of fields (starting from the second) to display.</param>
    ''' <param name="pstrSeparator">The separator.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ctlComboPlus, ByVal pstrIndexField As String, ByVal pintNumDisplayFields As Short, ByVal pstrSeparator As String)
        PopulateList(pstrSQL, objList, pstrIndexField, pintNumDisplayFields, pstrSeparator, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a combo plus box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statment.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' <param name="pintNumDisplayFields">The number of fields (starting from the second) to display.</param>
    ''' <param name="pstrSeparator">The separator.</param>
    ''' <param name="pstrIDArray">An array to be populated with the IDs.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ctlComboPlus, ByVal pstrIndexField As String, ByVal pintNumDisplayFields As Short, ByVal pstrSeparator As String, ByRef pstrIDArray() As String)
        Dim rsData As SQLiteDataReader
        Dim iLoop As Integer, lngID As Integer, pstrText As String, iIDLooper As Integer

        rsData = DBDataReader(pstrSQL, False)
        objList.Items.Clear()
        While rsData.Read
            pstrText = ""
            For iLoop = 0 To pintNumDisplayFields - 1
                pstrText = pstrText & IIf(pstrText = "", "", pstrSeparator).ToString & rsData(iLoop).ToString.Trim
            Next
            If pstrIndexField <> "" Then
                If Not pstrIDArray Is Nothing Then
                    ReDim Preserve pstrIDArray(iIDLooper)
                    pstrIDArray(iIDLooper) = rsData(pstrIndexField).ToString
                    iIDLooper = iIDLooper + 1
                Else
                    lngID = CInt(rsData(pstrIndexField).ToString)
                End If
            End If
            If pstrText.Replace(pstrSeparator, "").Length <> 0 Then
                If pstrIndexField <> "" And pstrIDArray Is Nothing Then
                    objList.Items.Add(New clsListItem(pstrText, lngID.ToString))
                Else
                    objList.Items.Add(pstrText)
                End If
            End If
        End While

        rsData.Close()

        rsData = Nothing
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a list box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statment.</param>
    ''' <param name="objList">The object list.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ListBox)
        PopulateList(pstrSQL, objList, "", 1, vbTab, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a list box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statment.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ListBox, ByVal pstrIndexField As String)
        PopulateList(pstrSQL, objList, pstrIndexField, 1, vbTab, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a list box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statment.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' <param name="pintNumDisplayFields">The number of fields (starting from the second) to display.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ListBox, ByVal pstrIndexField As String, ByVal pintNumDisplayFields As Short)
        PopulateList(pstrSQL, objList, pstrIndexField, pintNumDisplayFields, vbTab, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a list box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statment.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' <param name="pintNumDisplayFields">The number of fields (starting from the second) to display.</param>
    ''' <param name="pstrSeparator">The separator.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ListBox, ByVal pstrIndexField As String, ByVal pintNumDisplayFields As Short, ByVal pstrSeparator As String)
        PopulateList(pstrSQL, objList, pstrIndexField, pintNumDisplayFields, pstrSeparator, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a list box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statment.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' <param name="pintNumDisplayFields">The number of fields (starting from the second) to display.</param>
    ''' <param name="pstrSeparator">The separator.</param>
    ''' <param name="pstrIDArray">An array to be populated with the IDs.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ListBox, ByVal pstrIndexField As String, ByVal pintNumDisplayFields As Short, ByVal pstrSeparator As String, ByRef pstrIDArray() As String)
        Dim rsData As SQLiteDataReader
        Dim iLoop As Integer, lngID As Integer, pstrText As String, iIDLooper As Integer

        rsData = DBDataReader(pstrSQL, False)
        objList.Items.Clear()
        While rsData.Read
            pstrText = ""
            For iLoop = 0 To pintNumDisplayFields - 1
                pstrText = pstrText & IIf(pstrText = "", "", pstrSeparator).ToString & rsData(iLoop).ToString.Trim
            Next
            If pstrIndexField <> "" Then
                If Not pstrIDArray Is Nothing Then
                    ReDim Preserve pstrIDArray(iIDLooper)
                    pstrIDArray(iIDLooper) = rsData(pstrIndexField).ToString
                    iIDLooper = iIDLooper + 1
                Else
                    lngID = CInt(rsData(pstrIndexField).ToString)
                End If
            End If
            If pstrText.Replace(pstrSeparator, "").Length <> 0 Then
                If pstrIndexField <> "" And pstrIDArray Is Nothing Then
                    objList.Items.Add(New clsListItem(pstrText, lngID.ToString))
                Else
                    objList.Items.Add(pstrText)
                End If
            End If
        End While

        rsData.Close()

        rsData = Nothing
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a list box plus from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statement.</param>
    ''' <param name="objList">The object list.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ctlListBoxPlus)
        PopulateList(pstrSQL, objList, "", 1, vbTab, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a list box plus from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statement.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ctlListBoxPlus, ByVal pstrIndexField As String)
        PopulateList(pstrSQL, objList, pstrIndexField, 1, vbTab, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a list box plus from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statement.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' <param name="pintNumDisplayFields">The number of fields (starting from the second) to display.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ctlListBoxPlus, ByVal pstrIndexField As String, ByVal pintNumDisplayFields As Short)
        PopulateList(pstrSQL, objList, pstrIndexField, pintNumDisplayFields, vbTab, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a list box plus from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statement.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' <param name="pintNumDisplayFields">The number of fields (starting from the second) to display.</param>
    ''' <param name="pstrSeparator">The separator.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ctlListBoxPlus, ByVal pstrIndexField As String, ByVal pintNumDisplayFields As Short, ByVal pstrSeparator As String)
        PopulateList(pstrSQL, objList, pstrIndexField, pintNumDisplayFields, pstrSeparator, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a list box plus from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statement.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' <param name="pintNumDisplayFields">The number of fields (starting from the second) to display.</param>
    ''' <param name="pstrSeparator">The separator.</param>
    ''' <param name="pstrIDArray">An array to be populated with the IDs</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ctlListBoxPlus, ByVal pstrIndexField As String, ByVal pintNumDisplayFields As Short, ByVal pstrSeparator As String, ByRef pstrIDArray() As String)
        Dim rsData As SQLiteDataReader
        Dim iLoop As Integer, lngID As Integer, pstrText As String, iIDLooper As Integer

        rsData = DBDataReader(pstrSQL, False)
        objList.Items.Clear()
        While rsData.Read
            pstrText = ""
            For iLoop = 0 To pintNumDisplayFields - 1
                pstrText = pstrText & IIf(pstrText = "", "", pstrSeparator).ToString & rsData(iLoop).ToString.Trim
            Next
            If pstrIndexField <> "" Then
                If Not pstrIDArray Is Nothing Then
                    ReDim Preserve pstrIDArray(iIDLooper)
                    pstrIDArray(iIDLooper) = rsData(pstrIndexField).ToString
                    iIDLooper = iIDLooper + 1
                Else
                    lngID = CInt(rsData(pstrIndexField).ToString)
                End If
            End If
            If pstrText.Replace(pstrSeparator, "").Length <> 0 Then
                If pstrIndexField <> "" And pstrIDArray Is Nothing Then
                    objList.Items.Add(New clsListItem(pstrText, lngID.ToString))
                Else
                    objList.Items.Add(pstrText)
                End If
            End If
        End While

        rsData.Close()

        rsData = Nothing
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a tool strip combo box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statement.</param>
    ''' <param name="objList">The object list.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ToolStripComboBox)
        PopulateList(pstrSQL, objList, "", 1, vbTab, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a tool strip combo box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statement.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ToolStripComboBox, ByVal pstrIndexField As String)
        PopulateList(pstrSQL, objList, pstrIndexField, 1, vbTab, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a tool strip combo box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statement.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' <param name="pintNumDisplayFields">The number of fields (starting from the second) to display.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ToolStripComboBox, ByVal pstrIndexField As String, ByVal pintNumDisplayFields As Short)
        PopulateList(pstrSQL, objList, pstrIndexField, pintNumDisplayFields, vbTab, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a tool strip combo box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statement.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' <param name="pintNumDisplayFields">The number of fields (starting from the second) to display.</param>
    ''' <param name="pstrSeparator">The separator.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ToolStripComboBox, ByVal pstrIndexField As String, ByVal pintNumDisplayFields As Short, ByVal pstrSeparator As String)
        PopulateList(pstrSQL, objList, pstrIndexField, pintNumDisplayFields, pstrSeparator, Nothing)
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Populates a tool strip combo box from the specified SQLite statement.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLite statement.</param>
    ''' <param name="objList">The object list.</param>
    ''' <param name="pstrIndexField">The field to use as the hidden data (maybe "" to ignore).</param>
    ''' <param name="pintNumDisplayFields">The number of fields (starting from the second) to display.</param>
    ''' <param name="pstrSeparator">The separator.</param>
    ''' <param name="pstrIDArray">An array to be populated with the IDs.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub PopulateList(ByVal pstrSQL As String, ByVal objList As ToolStripComboBox, ByVal pstrIndexField As String, ByVal pintNumDisplayFields As Short, ByVal pstrSeparator As String, ByRef pstrIDArray() As String)
        Dim rsData As SQLiteDataReader
        Dim iLoop As Integer, lngID As Integer, pstrText As String, iIDLooper As Integer

        rsData = DBDataReader(pstrSQL, False)
        objList.Items.Clear()
        While rsData.Read
            pstrText = ""
            For iLoop = 0 To pintNumDisplayFields - 1
                pstrText = pstrText & IIf(pstrText = "", "", pstrSeparator).ToString & rsData(iLoop).ToString.Trim
            Next
            If pstrIndexField <> "" Then
                If Not pstrIDArray Is Nothing Then
                    ReDim Preserve pstrIDArray(iIDLooper)
                    pstrIDArray(iIDLooper) = rsData(pstrIndexField).ToString
                    iIDLooper = iIDLooper + 1
                Else
                    lngID = CInt(rsData(pstrIndexField).ToString)
                End If
            End If
            If pstrText.Replace(pstrSeparator, "").Length <> 0 Then
                If pstrIndexField <> "" And pstrIDArray Is Nothing Then
                    objList.Items.Add(New clsListItem(pstrText, lngID.ToString))
                Else
                    objList.Items.Add(pstrText)
                End If
            End If
        End While

        rsData.Close()

        rsData = Nothing
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Checks if the action (create, destroy etc) is a new record and 
    ''' returns a true or false accordingly.
    ''' </summary>
    ''' <param name="pstrSQL">The SQL used to find the record.</param>
    ''' <returns>Boolean</returns>
    ''' <remarks>This part of the code only really exists so that the real function calls appear more
    ''' self explanatory.</remarks>
    ''' -------------------------------------------------------------------------------
    Public Function IsNewRecord(ByVal pstrSQL As String) As Boolean
        Dim rsData As SQLiteDataReader

        rsData = DBDataReader(pstrSQL, False)
        IsNewRecord = True
        While rsData.Read
            IsNewRecord = False
        End While

        rsData.Close()

        rsData = Nothing
    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Decrypts a password from the database for use.
    ''' </summary>
    ''' <param name="pstrText">The string to decypher.</param>
    ''' <returns>An uncoded string.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function Decrypt(ByVal pstrText As String) As String
        Dim strDecoded As String, strEncoded As String
        Dim lngCharacter As Integer

        strDecoded = ""
        For lngCharacter = 0 To pstrText.Length - 1 Step 3
            strDecoded = strDecoded & (Convert.ToChar(ValInt(pstrText.Substring(lngCharacter, 3))))
        Next

        strEncoded = "ENCRYPTION_KEY_PLACEHOLDER"
        Decrypt = Transform(strDecoded, strEncoded)

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Encodes a password into a string for database storage.
    ''' </summary>
    ''' <param name="pstrText">The original string.</param>
    ''' <returns>An encoded string.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function Encrypt(ByVal pstrText As String) As String
        Dim strEncoded As String, strEncrypted As String
        Dim lngCharacter As Integer

        strEncoded = "ENCRYPTION_KEY_PLACEHOLDER"
        strEncrypted = Transform(pstrText, strEncoded)

        Encrypt = ""
        For lngCharacter = 0 To strEncrypted.Length - 1
            Encrypt = Encrypt & AscStr(strEncrypted.Substring(lngCharacter, 1)).ToString("000")
        Next

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Scrambles a string
    ''' </summary>
    ''' <param name="pstrText">The PSTR text.</param>
    ''' <param name="pstrKey">The PSTR key.</param>
    ''' <returns>A string.</returns>
    ''' -------------------------------------------------------------------------------
    Private Function Transform(ByVal pstrText As String, ByVal pstrKey As String) As String
        Dim lngMyChr As Integer
        Dim lngMyKeyChr As Integer
        Dim sngPosition As Integer

        Transform = ""
        For sngPosition = 1 To pstrText.Length
            lngMyKeyChr = (sngPosition Mod pstrKey.Length)
            If lngMyKeyChr = 0 Then lngMyKeyChr = pstrKey.Length
            lngMyChr = AscStr(pstrKey.Substring(lngMyKeyChr - 1, 1)) Xor AscStr(pstrText.Substring(sngPosition - 1, 1))
            Transform = Transform & Convert.ToChar(lngMyChr)
        Next

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the identity value of a newly added record.
    ''' </summary>
    ''' <returns>The Identity value.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function GetIdentity() As Integer
        Dim rsData As SQLiteDataReader

        rsData = DBDataReader("select last_insert_rowid() ", False)
        If rsData.Read Then
            GetIdentity = CInt(rsData(0))
            rsData.Close()
        End If

        rsData = Nothing
    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the key value of a single SQL result.
    ''' </summary>
    ''' <param name="pstrSQL">The SQLiteconstruct.</param>
    ''' <param name="pobjParameters">The values of the SQL's parameters, given as name/value pairs.</param>
    ''' <returns>A string containing the answer.</returns>
    ''' <remarks>No real help for SQLite, but may be used with aggregate functions.
    ''' </remarks>
    ''' -------------------------------------------------------------------------------
    Public Function ReturnKeyValue(ByVal pstrSQL As String, ByVal ParamArray pobjParameters() As Object) As String
        Dim rsData As SQLiteDataReader

        rsData = DBDataReader(pstrSQL, False, pobjParameters)
        ReturnKeyValue = ""
        While rsData.Read
            ReturnKeyValue = rsData(0).ToString
        End While

        rsData.Close()

        rsData = Nothing
    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Gets the version of the database to be used whenever updates are being
    ''' carried out.
    ''' </summary>
    ''' <returns>An integer representing the database version.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function GetDBVersion() As Integer
        Dim rsData As SQLiteDataReader

        GetDBVersion = 0
        rsData = DBDataReader("select DBVersion from Version where Record = 'Current'", True)
        If rsData Is Nothing Then
            GetDBVersion = 1
            Exit Function
        End If
        While rsData.Read
            GetDBVersion = CInt(rsData("DBVersion"))
        End While
        rsData.Close()

        rsData = Nothing
        If GetDBVersion = 0 Then GetDBVersion = 1
    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the ItemTypeID for the "(Unspecified)" item. This will be used where 
    ''' to replace null or invalid item types (added from the songs section).
    ''' </summary>
    ''' -------------------------------------------------------------------------------
    Public Function GetUnspecifiedItemTypeID() As Integer
        Dim rs As SQLiteDataReader

        rs = DBDataReader("select * from ItemTypes where Description='(Unspecified)'", False)
        While rs.Read
            GetUnspecifiedItemTypeID = CInt(rs("ID"))
        End While
        rs.Close()
        rs = Nothing

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the year of the earliest meeting date. This can then be used with the 
    ''' meeting reports window.
    ''' </summary>
    ''' <returns>An integer value representing a year.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function GetEarliestMeetingYear() As Integer
        Dim rs As SQLiteDataReader

        GetEarliestMeetingYear = 0
        rs = DBDataReader("select min(strftime('%Y', MeetingDate)) as meetingyear from Meetings", False)
        While rs.Read
            If Not Convert.IsDBNull(rs("meetingyear")) Then
                GetEarliestMeetingYear = CInt(rs("meetingyear"))
            End If
        End While
        rs.Close()
        rs = Nothing

        If GetEarliestMeetingYear = 0 Then
            GetEarliestMeetingYear = Now.Year
        End If

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Gets the type of the requested role (replacing the ID).
    ''' </summary>
    ''' <param name="pintRoleID">An integer value representing the role ID.</param>
    ''' <returns>A string representing the description of the role.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function GetRoleType(ByVal pintRoleID As Integer) As String
        Dim rsData As SQLiteDataReader

        GetRoleType = ""
        rsData = DBDataReader("select Description from RoleTypes where ID=" & pintRoleID, False)
        While rsData.Read
            GetRoleType = rsData("Description").ToString
        End While

        rsData.Close()

        rsData = Nothing
    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Gets the number of records (used to set reporting).
    ''' </summary>
    ''' <returns>An integer value representing the Report count.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function GetReportCount() As Integer

        GetReportCount = GetTableCount("Reports")

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Gets the number of records held in the table.
    ''' </summary>
    ''' <param name="pstrTable">The table name.</param>
    ''' <returns>An integer value representing the table count.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function GetTableCount(ByVal pstrTable As String) As Integer
        Dim rsData As SQLiteDataReader

        rsData = DBDataReader("select count(*) as RecCount from [" & pstrTable & "]", False)
        While rsData.Read
            GetTableCount = CInt(rsData("RecCount"))
        End While

        rsData.Close()

        rsData = Nothing
    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the timing setting on a key item.
    ''' </summary>
    ''' <param name="pintItemID">The key item to be checked.</param>
    ''' <returns>A string describing the required timing.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function GetItemTiming(ByVal pintItemID As Integer) As String
        Dim rsData As SQLiteDataReader

        rsData = DBDataReader("select Timing from ItemTypes where ID = " & pintItemID, False)
        GetItemTiming = ""
        While rsData.Read
            If Not Convert.IsDBNull(rsData("Timing")) Then
                GetItemTiming = rsData("Timing").ToString
            End If
        End While

        rsData.Close()

        rsData = Nothing
    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the type (descriptive readable format) for the given item.
    ''' </summary>
    ''' <param name="pintItemID">The itemtype ID to be found.</param>
    ''' <returns>A string describing the item type.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function GetItemType(ByVal pintItemID As Integer) As String
        Dim rsData As SQLiteDataReader

        rsData = DBDataReader("select Description from ItemTypes where ID = " & pintItemID, False)
        GetItemType = ""
        While rsData.Read
            If Not Convert.IsDBNull(rsData("Description")) Then
                GetItemType = rsData("Description").ToString
            End If
        End While

        rsData.Close()

        rsData = Nothing
    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the type (descriptive readable format) for the given item.
    ''' </summary>
    ''' <param name="pintItemID">The itemtype ID to be found.</param>
    ''' <returns>A string describing the item type.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function GetItemType_Sync(ByVal pintItemID As Integer) As String
        Dim rsData As SQLiteDataReader

        rsData = DBDataReader("select Description from _sync_ItemTypes where ID = " & pintItemID, False)
        GetItemType_Sync = ""
        While rsData.Read
            If Not Convert.IsDBNull(rsData("Description")) Then
                GetItemType_Sync = rsData("Description").ToString
            End If
        End While

        rsData.Close()

        rsData = Nothing
    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves the ID of a custom message.
    ''' </summary>
    ''' <param name="pstrName">The name of the message to check.</param>
    ''' <returns>The ID.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function GetCustomMessageID(ByVal pstrName As String) As Integer
        Dim rsData As SQLiteDataReader

        rsData = DBDataReader("select ID from CustomMessages where [Name] = '" & pstrName.Replace("'", "''") & "'", False)
        GetCustomMessageID = 0
        While rsData.Read
            If Not Convert.IsDBNull(rsData("ID")) Then
                GetCustomMessageID = CInt(rsData("ID"))
            End If
        End While

        rsData.Close()

        rsData = Nothing

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a list of custom messages.
    ''' </summary>
    ''' <param name="pintType">A choice value representing which messages are to be returned.
    ''' 0 = All
    ''' 1 = Validated
    ''' </param>
    ''' <returns>A list of ListItems.</returns>
    ''' <remarks>The ID contains the messageID while the rule defines the text used to
    ''' validate if the message should be included.</remarks>
    ''' -------------------------------------------------------------------------------
    Public Function GetListOfCustomMessages(ByVal pintType As Integer) As List(Of clsListItem)
        Dim rsData As SQLiteDataReader
        Dim lst As New List(Of clsListItem)

        rsData = DBDataReader("select [Name], ID, IncludeRule from CustomMessages " & ChooseItem(pintType, "where Include <> 0", "", "", ""), False)
        While rsData.Read
            If Not Convert.IsDBNull(rsData("ID")) Then
                Dim itm As New clsListItem(rsData("Name").ToString, rsData("ID").ToString, rsData("IncludeRule").ToString)
                lst.Add(itm)
            End If
        End While

        rsData.Close()
        rsData = Nothing

        Return lst

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns an unused message name to be used when adding a new message. It simply adds
    ''' a number to the end of the given name (starting with 1) until it is not found.
    ''' </summary>
    ''' <param name="pstrPrefix">The prefix to be used for the name.</param>
    ''' <returns>A string.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function GetNewCustomMessageName(ByVal pstrPrefix As String) As String
        Dim lngLoop As Integer = 1

        Do While GetCustomMessageID(pstrPrefix & lngLoop.ToString) <> 0
            lngLoop += 1
        Loop

        Return pstrPrefix & lngLoop.ToString

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves the resource type description to match the ID
    ''' </summary>
    ''' <param name="pintTypeID">The type ID.</param>
    ''' <returns>The description (or "" if not found).</returns>
    ''' -------------------------------------------------------------------------------
    Public Function GetResourceType(ByVal pintTypeID As Integer) As String
        Dim rsData As SQLiteDataReader

        GetResourceType = ""
        rsData = DBDataReader("select Description from ResourceTypes where ID=" & pintTypeID, False)
        While rsData.Read
            GetResourceType = rsData("Description").ToString
        End While

        rsData.Close()

        rsData = Nothing
    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves the resource type description to match the ID
    ''' </summary>
    ''' <param name="pintTypeID">The type ID.</param>
    ''' <returns>The description (or "" if not found).</returns>
    ''' -------------------------------------------------------------------------------
    Public Function GetResourceType_Sync(ByVal pintTypeID As Integer) As String
        Dim rsData As SQLiteDataReader

        GetResourceType_Sync = ""
        rsData = DBDataReader("select Description from _sync_ResourceTypes where ID=" & pintTypeID, False)
        While rsData.Read
            GetResourceType_Sync = rsData("Description").ToString
        End While

        rsData.Close()

        rsData = Nothing
    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Adds a new group title to the database if it does not already exist.
    ''' </summary>
    ''' <param name="pstrType">The type of group (Song, Contact etc.)</param>
    ''' <param name="pstrGroupTitle">The group name.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub AddNewGroup(ByVal pstrType As String, ByVal pstrGroupTitle As String)
        Dim rs As SQLiteDataReader
        Dim pblnExisting As Boolean

        rs = DBDataReader("select GroupTitle from GroupTitles where [Type]='" & pstrType.Replace("'", "''") & "' and GroupTitle = '" & pstrGroupTitle.Replace("'", "''") & "'", False)
        While rs.Read
            pblnExisting = True
        End While

        rs.Close()
        rs = Nothing

        If pblnExisting = False Then
            Dim syn As New clsSync
            DBExecute("insert into GroupTitles ([Type], GroupTitle" & syn.SaveNewRecordHeader & ") values ('" & pstrType.Replace("'", "''") & "', '" & pstrGroupTitle.Replace("'", "''") & "'" & syn.SaveNewRecordData(IDTypes.GroupTitle) & ")")
        End If

    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Adds a new group title to the sync table if it does not already exist.
    ''' </summary>
    ''' <param name="pstrType">The type of group (Song, Contact etc.)</param>
    ''' <param name="pstrGroupTitle">The group name.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub AddNewGroup_Sync(ByVal pstrType As String, ByVal pstrGroupTitle As String)
        Dim rs As SQLiteDataReader
        Dim pblnExisting As Boolean

        rs = DBDataReader("select GroupTitle from _sync_GroupTitles where [Type]='" & pstrType.Replace("'", "''") & "' and GroupTitle = '" & pstrGroupTitle.Replace("'", "''") & "'", False)
        While rs.Read
            pblnExisting = True
        End While

        rs.Close()
        rs = Nothing

        If pblnExisting = False Then
            DBExecute("insert into _sync_GroupTitles ([Type], GroupTitle) values ('" & pstrType.Replace("'", "''") & "', '" & pstrGroupTitle.Replace("'", "''") & "')")
        End If

    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Adds a new theme to the database if it does not already exist.
    ''' </summary>
    ''' <param name="pstrTheme">The theme to be added.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub AddNewTheme(ByVal pstrTheme As String)
        Dim rs As SQLiteDataReader
        Dim pblnExisting As Boolean

        rs = DBDataReader("select Description from Themes where [Description]='" & pstrTheme.Replace("'", "''") & "'", False)
        While rs.Read
            pblnExisting = True
        End While

        rs.Close()
        rs = Nothing

        If pblnExisting = False Then
            Dim syn As New clsSync
            DBExecute("insert into Themes (Description" & syn.SaveNewRecordHeader & ") values ('" & pstrTheme.Replace("'", "''") & "'" & syn.SaveNewRecordData(IDTypes.Theme) & ")")
        End If

    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Adds a new roster to the database if it does not already exist.
    ''' </summary>
    ''' <param name="pstrRosterName">The roster to be added.</param>
    ''' <returns>The ID of the inserted record.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function AddNewRoster(ByVal pstrRosterName As String) As Integer
        Dim rs As SQLiteDataReader
        Dim pblnExisting As Boolean

        rs = DBDataReader("select RosterName from Rosters where RosterName = '" & pstrRosterName.Replace("'", "''") & "'", False)
        While rs.Read
            pblnExisting = True
        End While

        rs.Close()
        rs = Nothing

        If pblnExisting = False Then
            Dim syn As New clsSync
            DBExecute("insert into Rosters (RosterName" & syn.SaveNewRecordHeader & ") values ('" & pstrRosterName.Replace("'", "''") & "'" & syn.SaveNewRecordData(IDTypes.Roster) & ")")
            AddNewRoster = GetIdentity()
        End If

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Gets the list of rosters
    ''' </summary>
    ''' <param name="pblnSelectedOnly">If set to <c>true</c>, only include records marked
    ''' for selection.</param>
    ''' <returns>An array of strings.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function GetRosterList(ByVal pblnSelectedOnly As Boolean) As String()
        Dim rs As SQLiteDataReader
        Dim lstRosters() As String
        Dim iLoop As Integer

        rs = DBDataReader("select RosterName from Rosters " & IIf(pblnSelectedOnly, "where Selected <> 0", "").ToString & " order by RosterName", False)
        ReDim lstRosters(0)
        iLoop = 0
        While rs.Read
            ReDim Preserve lstRosters(iLoop)
            lstRosters(iLoop) = rs("RosterName").ToString
            iLoop += 1
        End While
        rs.Close()
        rs = Nothing

        Return lstRosters

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Determines if the named roster is selected for display.
    ''' </summary>
    ''' <param name="pstrRoster">The named roster.</param>
    ''' <returns>Boolean.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function IsRosterSelected(ByVal pstrRoster As String) As Boolean
        Dim rost As New clsRoster
        rost.LoadRecords(pstrRoster)
        Return rost.Selected
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves an array of existing group titles based on the requested type. These
    ''' can then be used to populate whatever controls the user fancies.
    ''' </summary>
    ''' <param name="pstrType">The requested type.</param>
    ''' <returns>An array of strings holding the titles. A blank array will be returned
    ''' if none exist.</returns>
    ''' --------------------------------------------------------------------------------
    Public Function GroupTitles(ByVal pstrType As String) As String()
        Dim lstTitles() As String
        Dim iLoop As Integer
        Dim rs As SQLiteDataReader

        iLoop = 0
        rs = DBDataReader("select GroupTitle from GroupTitles where [Type]='" & pstrType.Replace("'", "''") & "' order by lower(GroupTitle)", False)
        ReDim lstTitles(iLoop)
        While rs.Read
            ReDim Preserve lstTitles(iLoop)
            lstTitles(iLoop) = rs("GroupTitle").ToString
            iLoop = iLoop + 1
        End While
        rs.Close()
        rs = Nothing

        Return lstTitles

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Loads the meetings box with the current list unless it is loaded already.
    ''' </summary>
    ''' <param name="cboMeetings">The combo box to be loaded.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub LoadMeetingList(ByVal cboMeetings As ComboBox)
        If cboMeetings.Items.Count > 0 Then Exit Sub
        Dim strSQL = "SELECT DISTINCT Meetings.ID, Meetings.MeetingDate, Meetings.Description, MeetingTypes.Description as TypeDescription " & _
                     "FROM (Meetings Left Join MeetingItems ON Meetings.ID = MeetingItems.MeetingID) Left JOIN MeetingTypes ON Meetings.MeetingTypeID = MeetingTypes.ID where MeetingDate <> '0001-01-01' order by MeetingDate DESC"

        cboMeetings.Items.Clear()
        Dim rsMeeting As SQLiteDataReader = DBDataReader(strSQL, False)
        While rsMeeting.Read
            Dim strDetail As String = Convert.ToDateTime(rsMeeting("MeetingDate")).ToString(gsDateFormat) & " : "
            strDetail = strDetail & rsMeeting("TypeDescription").ToString
            If Not rsMeeting("Description").ToString = "" Then
                strDetail = strDetail & ", " & rsMeeting("Description").ToString
            End If
            cboMeetings.Items.Add(New clsListItem(strDetail, rsMeeting("ID").ToString))
        End While
        rsMeeting.Close()
        rsMeeting = Nothing

    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Loads the given list (combo box) with the list of songs.
    ''' </summary>
    ''' <param name="plst">The list box to load.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub LoadSongList(ByVal plst As ComboBox, ByVal pstrExtraField As String)
        Dim rsSongs As SQLiteDataReader

        If plst.Items.Count > 0 Then Exit Sub

        plst.Items.Clear()
        rsSongs = DBDataReader("select Title, ID " & IIf(pstrExtraField <> "", "," & pstrExtraField, "").ToString & " from Songs where Hidden = 0 order by lower(Title)", False)
        While rsSongs.Read
            If pstrExtraField = "" Then
                plst.Items.Add(New clsListItem(rsSongs("Title").ToString, rsSongs("ID").ToString))
            Else
                plst.Items.Add(New clsListItem(rsSongs("Title").ToString, rsSongs("ID").ToString, rsSongs(pstrExtraField).ToString))
            End If
        End While

        rsSongs.Close()
        rsSongs = Nothing

    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Set the requested list of background of the requested song
    ''' </summary>
    ''' <param name="pintSongID">The song ID to be set.</param>
    ''' <param name="pstrBackgrounds">The string containing the files to be used as background.</param>
    ''' <remarks>Files are separated using semi-colon.</remarks>
    ''' -------------------------------------------------------------------------------
    Public Sub SetSongBackgrounds(ByVal pintSongID As Integer, ByVal pstrBackgrounds As String)

        DBExecute("update Songs set BackgroundImages = '" & pstrBackgrounds.Replace("'", "''") & "' " & _
                  IIf(INIFile.SyncDBSettings.SyncDB, ", ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "') ", "").ToString & _
                   "where ID = " & pintSongID.ToString)

    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Get the list of backgrounds of the requested song
    ''' </summary>
    ''' <param name="pintSongID">The song ID to be found.</param>
    ''' <returns>The string containing the file list.</returns>
    ''' <remarks>Files are separated using semi-colon.</remarks>
    ''' -------------------------------------------------------------------------------
    Public Function GetSongBackgrounds(ByVal pintSongID As Integer) As String
        Dim rsSongs As SQLiteDataReader

        rsSongs = DBDataReader("select BackgroundImages from Songs where ID = " & pintSongID.ToString, False)
        GetSongBackgrounds = ""
        While rsSongs.Read
            GetSongBackgrounds = rsSongs("BackgroundImages").ToString
        End While

        rsSongs.Close()
        rsSongs = Nothing

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Cleans up the bible reference songs used for the presentation display.
    ''' </summary>
    ''' -------------------------------------------------------------------------------
    Public Sub CleanUpBibleReferenceSongs()
        Dim strSQL As String

        strSQL = "delete from Songs where Hidden <> 0"
        Try
            DBExecute(strSQL)
        Catch
        End Try

    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Does the requested meeting template exist?
    ''' </summary>
    ''' <param name="pintMeetingTypeID">The meeting type ID to check.</param>
    ''' <returns>Boolean.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function DoesTemplateExist(ByVal pintMeetingTypeID As Integer) As Boolean
        Dim strSQL As String = "select ID from Meetings where MeetingDate = '0001-01-01' and MeetingTypeID = " & pintMeetingTypeID.ToString
        Dim blnExists As Boolean = False
        Dim rsMeetings As SQLiteDataReader

        rsMeetings = DBDataReader(strSQL, False)

        If rsMeetings.Read Then
            blnExists = True
        End If

        rsMeetings.Close()

        Return blnExists

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the text from the given meeting type ID
    ''' </summary>
    ''' <param name="pintMeetingTypeID">The ID of the meeting type.</param>
    ''' <returns>String (Blank "" if not found).</returns>
    ''' -------------------------------------------------------------------------------
    Public Function MeetingTypeDescription(ByVal pintMeetingTypeID As Integer) As String
        Dim strSQL As String = "select * from MeetingTypes where ID = " & pintMeetingTypeID.ToString
        Dim strResult As String = ""
        Dim dtrMeetingTypes As SQLiteDataReader

        dtrMeetingTypes = DBDataReader(strSQL, False)

        If dtrMeetingTypes.Read Then
            strResult = dtrMeetingTypes("Description").ToString
        End If

        dtrMeetingTypes.Close()

        Return strResult

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Gets the meeting type of the requested meeting
    ''' </summary>
    ''' <param name="pintMeetingID">The meeting ID.</param>
    ''' <returns>An integer value.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function GetMeetingTypeFromMeeting(ByVal pintMeetingID As Integer) As Integer
        Dim strSQL As String = "select MeetingTypeID from Meetings where ID = " & pintMeetingID.ToString
        Dim intResult As Integer = 0
        Dim dtrMeetings As SQLiteDataReader

        dtrMeetings = DBDataReader(strSQL, False)

        If dtrMeetings.Read Then
            intResult = CInt(dtrMeetings("MeetingTypeID").ToString)
        End If

        dtrMeetings.Close()

        Return intResult

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Searches and inserts a new type if it does not exist.
    ''' </summary>
    ''' <param name="pstrType">The type to be searched and added for.</param>
    ''' <returns>The type ID.</returns>
    ''' <remarks>This will search in the database ONLY and will add to it.
    ''' Clean up of the list is done on closing the songs/reports dialog.
    ''' </remarks>
    ''' -------------------------------------------------------------------------------
    Public Function LookForItemType(ByVal pstrType As String) As Integer
        Dim rsType As SQLiteDataReader

        rsType = DBDataReader("select * from ItemTypes where Description = '" & pstrType.Replace("'", "''") & "'", False)
        If rsType.Read Then
            LookForItemType = CInt(rsType("ID"))
        Else
            Dim syn As New clsSync
            If DBExecute("insert into ItemTypes (Description" & syn.SaveNewRecordHeader & ") Values ('" & pstrType.Replace("'", "''") & "'" & syn.SaveNewRecordData(IDTypes.ItemType) & ")") <> 0 Then
                LookForItemType = LookForItemType(pstrType)
            End If
        End If
        rsType.Close()

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Searches and inserts a new type if it does not exist.
    ''' </summary>
    ''' <param name="pstrType">The type to be searched and added for.</param>
    ''' <returns>The type ID.</returns>
    ''' <remarks>This will search in the database ONLY and will add to it.
    ''' Clean up of the list is done on closing the songs/reports dialog.
    ''' </remarks>
    ''' -------------------------------------------------------------------------------
    Public Function LookForItemType_Sync(ByVal pstrType As String) As Integer
        Dim rsType As SQLiteDataReader

        rsType = DBDataReader("select * from _sync_ItemTypes where Description = '" & pstrType.Replace("'", "''") & "'", False)
        If rsType.Read Then
            LookForItemType_Sync = CInt(rsType("ID"))
        Else
            If DBExecute("insert into _sync_ItemTypes (Description) Values ('" & pstrType.Replace("'", "''") & "')") <> 0 Then
                LookForItemType_Sync = LookForItemType_Sync(pstrType)
            End If
        End If
        rsType.Close()

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Searches for a meeting type and inserts it if it does not exist.
    ''' </summary>
    ''' <param name="pstrType">The name of the type to be searched for.</param>
    ''' <returns>The meeting type ID.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function LookForMeetingType(ByVal pstrType As String) As Integer
        Dim rsMeetingType As SQLiteDataReader

        rsMeetingType = DBDataReader("select * from MeetingTypes where Description = '" & pstrType.Replace("'", "''") & "'", False)
        If rsMeetingType.Read Then
            LookForMeetingType = CInt(rsMeetingType("ID"))
        Else
            Dim syn As New clsSync
            If DBExecute("insert into MeetingTypes (Description" & syn.SaveNewRecordHeader & ") Values ('" & pstrType.Replace("'", "''") & "'" & syn.SaveNewRecordData(IDTypes.MeetingType) & ")") <> 0 Then
                LookForMeetingType = LookForMeetingType(pstrType)
            End If
        End If
        rsMeetingType.Close()

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Searches for a meeting type and inserts it if it does not exist.
    ''' </summary>
    ''' <param name="pstrType">The name of the type to be searched for.</param>
    ''' <returns>The meeting type ID.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function LookForMeetingType_Sync(ByVal pstrType As String) As Integer
        Dim rsMeetingType As SQLiteDataReader

        rsMeetingType = DBDataReader("select * from _sync_MeetingTypes where Description = '" & pstrType.Replace("'", "''") & "'", False)
        If rsMeetingType.Read Then
            LookForMeetingType_Sync = CInt(rsMeetingType("ID"))
        Else
            If DBExecute("insert into _sync_MeetingTypes (Description) Values ('" & pstrType.Replace("'", "''") & "')") <> 0 Then
                LookForMeetingType_Sync = LookForMeetingType_Sync(pstrType)
            End If
        End If
        rsMeetingType.Close()

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Searches for a role type and inserts it if it does not exist.
    ''' </summary>
    ''' <param name="pstrType">The name of the type to be searched for.</param>
    ''' <returns>The role type ID.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function LookForRoleType(ByVal pstrType As String) As Integer
        Dim rsMeetingType As SQLiteDataReader

        rsMeetingType = DBDataReader("select * from RoleTypes where Description = '" & pstrType.Replace("'", "''") & "'", False)
        If rsMeetingType.Read Then
            LookForRoleType = CInt(rsMeetingType("ID"))
        Else
            Dim sync As New clsSync
            If DBExecute("insert into RoleTypes (Description" & sync.SaveNewRecordHeader & ") Values ('" & pstrType.Replace("'", "''") & "'" & sync.SaveNewRecordData(IDTypes.RoleType) & ")") <> 0 Then
                LookForRoleType = LookForRoleType(pstrType)
            End If
        End If
        rsMeetingType.Close()

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Searches for a role type and inserts it if it does not exist.
    ''' </summary>
    ''' <param name="pstrType">The name of the type to be searched for.</param>
    ''' <returns>The role type ID.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function LookForRoleType_Sync(ByVal pstrType As String) As Integer
        Dim rsMeetingType As SQLiteDataReader

        rsMeetingType = DBDataReader("select * from _sync_RoleTypes where Description = '" & pstrType.Replace("'", "''") & "'", False)
        If rsMeetingType.Read Then
            LookForRoleType_Sync = CInt(rsMeetingType("ID"))
        Else
            If DBExecute("insert into _sync_RoleTypes (Description) Values ('" & pstrType.Replace("'", "''") & "')") <> 0 Then
                LookForRoleType_Sync = LookForRoleType_Sync(pstrType)
            End If
        End If
        rsMeetingType.Close()

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Searches for a resource type and inserts it if it does not exist.
    ''' </summary>
    ''' <param name="pstrType">The name of the type to be searched for.</param>
    ''' <returns>The resource type ID.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function LookForResourceType(ByVal pstrType As String) As Integer
        Dim rsResourceType As SQLiteDataReader

        rsResourceType = DBDataReader("select * from ResourceTypes where Description = '" & pstrType.Replace("'", "''") & "'", False)
        If rsResourceType.Read Then
            LookForResourceType = CInt(rsResourceType("ID"))
        Else
            Dim syn As New clsSync
            If DBExecute("insert into ResourceTypes (Description" & syn.SaveNewRecordHeader & ") Values ('" & pstrType.Replace("'", "''") & "'" & syn.SaveNewRecordData(IDTypes.ResourceType) & ")") <> 0 Then
                LookForResourceType = LookForResourceType(pstrType)
            End If
        End If
        rsResourceType.Close()

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Searches for a resource type and inserts it if it does not exist.
    ''' </summary>
    ''' <param name="pstrType">The name of the type to be searched for.</param>
    ''' <returns>The resource type ID.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function LookForResourceType_Sync(ByVal pstrType As String) As Integer
        Dim rsResourceType As SQLiteDataReader

        rsResourceType = DBDataReader("select * from _sync_ResourceTypes where Description = '" & pstrType.Replace("'", "''") & "'", False)
        If rsResourceType.Read Then
            LookForResourceType_Sync = CInt(rsResourceType("ID"))
        Else
            If DBExecute("insert into _sync_ResourceTypes (Description) Values ('" & pstrType.Replace("'", "''") & "')") <> 0 Then
                LookForResourceType_Sync = LookForResourceType_Sync(pstrType)
            End If
        End If
        rsResourceType.Close()

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Determines if the given contact ID is active.
    ''' </summary>
    ''' <param name="pintContactID">The ID to be found.</param>
    ''' <returns>A boolean indicating status.</returns>
    ''' -------------------------------------------------------------------------------
    Public Function IsContactActive(ByVal pintContactID As Integer) As Boolean
        Dim rs As SQLiteDataReader

        IsContactActive = True
        rs = DBDataReader("select Active from Contacts where ID=" & pintContactID, False)
        While rs.Read
            IsContactActive = CBool(rs("Active"))
        End While

        rs.Close()
        rs = Nothing

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Updates the sync database version record.
    ''' </summary>
    ''' <param name="pstrFolder">The folder name.</param>
    ''' -------------------------------------------------------------------------------
    Public Sub Sync_UpdateSyncDBFolder(ByVal pstrFolder As String)
        DBExecute("UPDATE Version set SyncFolderName = '" & pstrFolder.Replace("'", "''") & "' where [Record] = 'Current'")
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Updates the sync database version record. This will set the allow updates flag.
    ''' </summary>
    ''' -------------------------------------------------------------------------------
    Public Sub Sync_AllowUpdates()
        DBExecute("UPDATE Version set AllowUpdates = -1 where [Record] = 'Current'")
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' Updates the sync database version record. This will set the offline sync flag.
    ''' </summary>
    ''' -------------------------------------------------------------------------------
    Public Sub Sync_OfflineSync(ByVal pblnValue As Boolean)
        DBExecute("UPDATE Version set OfflineSync = " & IIf(pblnValue, "-1", "0").ToString & " where [Record] = 'Current'")
    End Sub

End Module
