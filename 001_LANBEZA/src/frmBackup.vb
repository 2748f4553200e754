Imports System.IO
Imports Ionic.Zip

Public Class frmBackup
    ''' <summary>
    ''' Set while AfterCheck changes Checked itself, so the AfterCheck events those changes raise do
    ''' not cascade again.
    ''' </summary>
    Private mblnUpdating As Boolean

    Private Sub frmBackup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set up the list of items to include
        Me.tvwInclude.Nodes.Add("db", "Current DB (" & modGeneral.gstrDBName & ")")
        Me.tvwInclude.Nodes.Add("settings", "Settings")
        If modBible.BiblesPresent Then
            Me.tvwInclude.Nodes.Add("bible", "Bible data files")
            For Each mbd As modBible.BibleDefinition In modBible.Bibles
                Me.tvwInclude.Nodes.Item("bible").Nodes.Add(mbd.Filename, mbd.Description)
            Next
            ' Checked only after the children exist, so AfterCheck ticks every Bible file too.
            Me.tvwInclude.Nodes.Item("bible").Checked = True
        End If
        Me.tvwInclude.Nodes.Add("images", "Images")
        ' Top folder only. The node key is the full path, which is what gets zipped later.
        For Each f As String In Directory.GetFiles(INIFile.ImagePath, "*.*", SearchOption.TopDirectoryOnly)
            Me.tvwInclude.Nodes.Item("images").Nodes.Add(f, Path.GetFileName(f))
        Next
        Me.tvwInclude.Nodes.Item("db").Checked = True
        Me.tvwInclude.Nodes.Item("settings").Checked = True
        ' As with the Bible node, checking after the children are added ticks every image.
        Me.tvwInclude.Nodes.Item("images").Checked = True
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' Prompt for the file to save it in
        Dim objSaveDlg As New SaveFileDialog
        Dim strBackupFile As String
        Dim blnComplete As Boolean
        Dim objZipFile As ZipFile

        objSaveDlg.Title = "Create Backup File"
        objSaveDlg.AutoUpgradeEnabled = True
        objSaveDlg.Filter = "All Files (*.*)|*.*|Backup Files (*.bak)|*.bak"
        objSaveDlg.DefaultExt = ".bak"
        objSaveDlg.CheckPathExists = True
        objSaveDlg.OverwritePrompt = True
        ' FilterIndex is 1-based, so 2 selects the .bak filter.
        objSaveDlg.FilterIndex = 2 ' Make default view "backup" files

        If objSaveDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            If objSaveDlg.FileName <> "" Then
                strBackupFile = objSaveDlg.FileName
                Me.Label1.Text = "Processing..."

                ' Re-show the Wait cursor
                Cursor.Current = Cursors.WaitCursor

                ' Display the progress list
                Me.tvwInclude.Visible = False
                Me.lstProgress.Visible = True

                ' Disable the buttons during the backup
                Me.cmdOK.Enabled = False
                ' The buttons stay disabled while AddMessage pumps messages, so OK or Cancel
                ' cannot be clicked again mid-backup.
                Me.cmdCancel.Enabled = False

                Try
                    ' Backup the bookmarks
                    gcBookmarks.SaveBookmarks()

                    ' Close the database
                    DBConnect(False)

                    ' Create the zip file
                    objZipFile = New ZipFile

                    ' Add the current DB
                    If tvwInclude.Nodes.Item("db").Checked Then
                        AddMessage("Adding database " & gstrDBName & "...")
                        ' The second argument is the folder inside the archive, so entries land
                        ' under db, settings, bible and images.
                        objZipFile.AddFile(Path.Combine(gstrDBPath, gstrDBName), "db")
                    End If

                    ' Add the settings
                    If tvwInclude.Nodes.Item("settings").Checked Then
                        AddMessage("Adding settings file...")
                        ' The settings are saved first: the file is otherwise written only at close.
                        modGeneral.INIFile.Save()
                        objZipFile.AddFile(Path.Combine(gstrUserDataPath, modGeneral.INIFile.INIFilename), "settings")
                    End If

                    ' Add the Bible data
                    If tvwInclude.Nodes.Item("bible") IsNot Nothing AndAlso tvwInclude.Nodes.Item("bible").Checked Then
                        For Each objBibleNode As TreeNode In tvwInclude.Nodes.Item("bible").Nodes
                            If objBibleNode.Checked Then
                                AddMessage("Adding " & objBibleNode.Text & "...")
                                ' Name is the key set in Load from BibleDefinition.Filename.
                                objZipFile.AddFile(objBibleNode.Name.ToString, "bible")
                            End If
                        Next
                    End If

                    ' Add the images
                    If tvwInclude.Nodes.Item("images") IsNot Nothing AndAlso tvwInclude.Nodes.Item("images").Checked Then
                        For Each objImageNode As TreeNode In tvwInclude.Nodes.Item("images").Nodes
                            If objImageNode.Checked Then
                                AddMessage("Adding image " & objImageNode.Text & "...")
                                objZipFile.AddFile(objImageNode.Name.ToString, "images")
                            End If
                        Next
                    End If

                    ' Save the file
                    AddMessage("Saving backup file...")
                    objZipFile.Save(strBackupFile)
                    objZipFile.Dispose()

                    AddMessage("Complete")

                    ' Re-open the database
                    DBConnect(True)

                    MessageBox.Show("Backup completed successfully.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Catch ex As Exception
                    MessageBox.Show("An error occurred while creating the backup." & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    DBConnect(True)
                End Try

                ' Runs after success and failure alike.
                Cursor.Current = Cursors.Default
            End If

        End If
        objSaveDlg.Dispose()
        objSaveDlg = Nothing

        ' The form closes whether the backup succeeded, failed or the save dialog was cancelled.
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps parents and children in step: checking a child checks its parent, unchecking the last
    ''' checked child unchecks the parent, and a parent's change is copied to its children.
    ''' </summary>
    Private Sub tvwInclude_AfterCheck(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles tvwInclude.AfterCheck
        ' Update all the children (if an item has been checked or unchecked)
        Dim i As Integer = 0
        If Not mblnUpdating Then
            If e.Node.Parent IsNot Nothing AndAlso e.Node.Parent.Checked <> e.Node.Checked Then
                ' With the flag set, the parent's own AfterCheck does nothing, so ticking one
                ' child does not tick all its siblings.
                mblnUpdating = True
                ' Check if any other child nodes are checked
                If e.Node.Checked Then
                    ' A child item is being checked, so the parent should now be checked too
                    e.Node.Parent.Checked = True
                Else
                    ' A child item has been unchecked - all need to be unchecked for the parent to be unchecked
                    For Each rNode As TreeNode In e.Node.Parent.Nodes
                        ' Counts unchecked siblings, including this node. With three images and
                        ' only this one unchecked, i is 1, not 3, so the parent stays checked.
                        If rNode.Checked = e.Node.Checked Then
                            i += 1
                        End If
                    Next
                    If i = e.Node.Parent.Nodes.Count Then
                        ' No more checked
                        e.Node.Parent.Checked = False
                    End If
                End If
                mblnUpdating = False
            End If
            ' Only direct children change here; deeper levels are not reached because the flag is
            ' set.
            If e.Node.Nodes.Count <> 0 Then
                ' The node has children
                mblnUpdating = True
                For Each rNode As TreeNode In e.Node.Nodes
                    rNode.Checked = e.Node.Checked
                Next
                mblnUpdating = False
            End If
        End If

    End Sub

    Private Sub AddMessage(pstrText As String)
        ' Add a message to the list
        lstProgress.Items.Add(pstrText)
        ' Keeps the newest line in view.
        lstProgress.TopIndex = lstProgress.Items.Count - 1
        lstProgress.Refresh()
        ' Lets the list repaint during the synchronous zip work.
        Application.DoEvents()

        ' Pumping messages can restore the default cursor, so set it again.
        Cursor.Current = Cursors.WaitCursor
    End Sub

End Class
