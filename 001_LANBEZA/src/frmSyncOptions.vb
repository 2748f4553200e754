''' <summary>
''' Edits the folder where sync files are kept and, when updates are allowed, lets the user rebuild
''' the baseline database. On load the folder comes from the INI sync settings, and OK writes it
''' back there and through Sync_UpdateSyncDBFolder. Rebuilding asks for confirmation, a target file
''' and two yes/no choices, then archives the sync files, sets offline sync and creates the
''' baseline. Both worker objects raise ProcessMessage into one handler, which stores the latest
''' text in a field that the error boxes show.
''' </summary>
Public Class frmSyncOptions
    ''' <summary>
    ''' When True, the load handler hides the baseline panel and shrinks the form. It is set from
    ''' outside through SyncFolderOnly before showing, or forced on load when updates are not
    ''' allowed.
    ''' </summary>
    Dim mblnSyncFolderOnly As Boolean = False
    Dim WithEvents mcSync As LANBEZA.clsSyncProcess
    Dim WithEvents mcSyncCreate As modCreateDB.clsUpdateSyncDB
    ''' <summary>
    ''' Holds the last message raised by either worker, so an error box shows whatever was stored
    ''' and may be empty if no message was raised.
    ''' </summary>
    Dim mstrMessage As String = ""

    ''' <summary>
    ''' Write-only, and it must be set before Load runs to take effect, since only the load handler
    ''' reads the field.
    ''' </summary>
    Public WriteOnly Property SyncFolderOnly() As Boolean
        Set(ByVal value As Boolean)
            mblnSyncFolderOnly = value
        End Set
    End Property

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Whitespace-only text is rejected, but the untrimmed text is what gets stored.
        If Me.txtReplicationFolder.Text.Trim = "" Then
            MessageBox.Show("A sync folder must be specified for this database.", "Sync folder required", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        INIFile.SyncDBSettings.SyncDBFolder = Me.txtReplicationFolder.Text
        Sync_UpdateSyncDBFolder(Me.txtReplicationFolder.Text)
        ' Setting DialogResult closes a modal dialog, while an empty folder returns early and
        ' leaves it open.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmSyncOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtReplicationFolder.Text = INIFile.SyncDBSettings.SyncDBFolder

        ' Turning updates off forces folder-only mode whatever the caller set.
        If INIFile.SyncDBSettings.AllowUpdates = False Then
            SyncFolderOnly = True
        End If

        If mblnSyncFolderOnly = True Then
            Me.CtlCustomPanel2.Visible = False
            ' 171 is the form height used once the lower panel is hidden.
            Me.Height = 171
        End If
    End Sub

    Private Sub cmdRecreateBaseline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRecreateBaseline.Click
        Dim strFilename As String = ""
        Dim objSave As New System.Windows.Forms.SaveFileDialog
        Dim res As DialogResult
        Dim blnAllowUpdates As Boolean = True
        Dim blnOfflineSync As Boolean = False

        If MessageBox.Show("Warning: Please ensure that all users have fully synchronised with the current list of sync files before continuing. If some users have not synchronised, they will potentially lose some data changes." & Environment.NewLine _
        & Environment.NewLine & "Please OK to continue.", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        Else
            objSave.Title = "Create Baseline DB"
            objSave.AutoUpgradeEnabled = True
            objSave.Filter = "All Files (*.*)|*.*|LANBEZA Database Files (*.db)|*.db"
            objSave.DefaultExt = ".db"
            objSave.FileName = "lanbeza_baseline.db"
            objSave.CheckPathExists = True
            objSave.OverwritePrompt = True
            ' FilterIndex is 1-based, so 2 selects the .db filter.
            objSave.FilterIndex = 2

            If objSave.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If objSave.FileName <> "" Then
                    strFilename = objSave.FileName
                Else
                    objSave.Dispose()
                    Exit Sub
                End If
            Else
                objSave.Dispose()
                Exit Sub
            End If

            objSave.Dispose()
            objSave = Nothing

            ' The default button is No (Button2), and the final True shows a help button.
            res = MessageBox.Show("Do you want to allow updates from other users?", "Allow Updates", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, CType(0, System.Windows.Forms.MessageBoxOptions), True)
            If res = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ' Yes keeps updates allowed, and only No turns them off.
            If res = Windows.Forms.DialogResult.No Then blnAllowUpdates = False

            res = MessageBox.Show("Do you want to allow offline synchronisation?", "Offline Sync", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, CType(0, System.Windows.Forms.MessageBoxOptions), True)
            If res = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If res = Windows.Forms.DialogResult.Yes Then blnOfflineSync = True

            'Archive Sync Files
            mcSync = New LANBEZA.clsSyncProcess
            ' Archiving must succeed before offline sync is set and the baseline is created, so on
            ' failure neither of those steps runs.
            If mcSync.ArchiveSyncFiles() = False Then
                MessageBox.Show(mstrMessage, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                mcSync = Nothing
                Exit Sub
            Else
                mcSync = Nothing
            End If

            ' Offline sync is saved before the baseline exists, so a later creation failure leaves
            ' this setting changed.
            Sync_OfflineSync(blnOfflineSync)

            mcSyncCreate = New modCreateDB.clsUpdateSyncDB
            ' The chosen path is split into name and folder, e.g. "C:\Sync\lanbeza_baseline.db" gives
            ' "lanbeza_baseline.db" and "C:\Sync".
            If mcSyncCreate.CreateBaselineDB(System.IO.Path.GetFileName(strFilename), blnAllowUpdates, System.IO.Path.GetDirectoryName(strFilename)) = False Then
                ' The text comes from the last ProcessMessage, which may still be the archiving
                ' step's message if creation raised none.
                MessageBox.Show(mstrMessage & Environment.NewLine & Environment.NewLine & "Note: You must resolve this error and recreate the Baseline DB before any new users can use your database.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Baseline DB recreated successfully", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            mcSyncCreate = Nothing
        End If

    End Sub

    ''' <summary>
    ''' One handler serves both workers because each exists only while its step runs, so the field
    ''' reflects the step that just finished.
    ''' </summary>
    Private Sub mcSync_ProcessMessage(ByVal pstrMessage As String) Handles mcSync.ProcessMessage, mcSyncCreate.ProcessMessage
        mstrMessage = pstrMessage
    End Sub

    Private Sub cmdFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFolder.Click
        Dim objDiag As New System.Windows.Forms.FolderBrowserDialog

        objDiag.Description = "Select folder where sync files will be saved"
        ' Only an existing folder is preselected, otherwise the dialog opens at its default
        ' location.
        If Me.txtReplicationFolder.Text.Trim <> "" Then
            If IO.Directory.Exists(Me.txtReplicationFolder.Text) = True Then
                objDiag.SelectedPath = Me.txtReplicationFolder.Text
            End If
        End If
        If objDiag.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Cancelling leaves the text unchanged, and nothing is saved until OK.
            Me.txtReplicationFolder.Text = objDiag.SelectedPath
        End If
        objDiag.Dispose()
    End Sub
End Class
