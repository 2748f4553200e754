Partial Public Class frmMDIMain
    Inherits LANBEZA.frmBaseForm

    Private Sub ApplyINILayout()
        'Purpose : To move the main form to the size and location
        '          remembered in the INI file.
        Dim blnOnScreen As Boolean = False

        ' check screen exists
        For Each scrScreen As Screen In Screen.AllScreens
            ' Only the saved top-left corner is tested, so a window whose corner is on a screen is
            ' kept even if most of it hangs off the edge.
            If scrScreen.Bounds.Contains(INIFile.Left, INIFile.Top) Then
                blnOnScreen = True
            End If
        Next
        ' If no attached screen holds the saved corner, the position is reset to 0,0 and written
        ' back into INIFile.
        If blnOnScreen = False Then
            INIFile.Left = 0
            INIFile.Top = 0
        End If

        ' sets the size and location of the form
        If INIFile.Width > 0 And INIFile.Height > 0 Then
            ' Size and state are restored only when both saved dimensions are positive; otherwise
            ' the form keeps its designer size and is placed at 0,0.
            Me.Top = INIFile.Top
            Me.Left = INIFile.Left
            Me.Width = INIFile.Width
            Me.Height = INIFile.Height
            Me.WindowState = INIFile.WindowState
        Else
            Me.Top = 0
            Me.Left = 0
            Me.WindowState = FormWindowState.Normal
        End If

        ' set height of song details notes control
        mfrmSong.txtNotes.Height = INIFile.SongNotesHeight
        ' The source panel ends 2 pixels below the notes box, e.g. notes Top 40 and Height 100
        ' give a panel height of 142.
        mfrmSong.pnlSongSource.Height = mfrmSong.txtNotes.Top + mfrmSong.txtNotes.Height + 2

        ' set expanded status of details panel and individual song groups
        If INIFile.MeetingDetailsExpanded = False Then
            ShowHideMeetingDetails()
        End If
        ' The click handlers toggle their group, so each is called only when the saved state
        ' differs from the current one; an unconditional call would flip a group that already
        ' matches.
        If INIFile.SongAuthorExpanded <> mfrmSong.IsAuthorExpanded Then
            mfrmSong.lblAuthorExpand_Click(mfrmSong.lblAuthor, New System.EventArgs())
        End If
        If INIFile.SongCCLIExpanded <> mfrmSong.IsCCLIExpanded Then
            mfrmSong.lblCCLIExpand_Click(mfrmSong.lblCCLIHeader, New System.EventArgs())
        End If
        If INIFile.SongSourceExpanded <> mfrmSong.IsSourceExpanded Then
            mfrmSong.lblSourceExpand_Click(mfrmSong.lblSourceReference, New System.EventArgs())
        End If
        If INIFile.SongThemesExpanded <> mfrmSong.IsThemesExpanded Then
            mfrmSong.lblThemesUsage_Click(mfrmSong.lblThemesUsage, New System.EventArgs())
        End If
        If INIFile.MeetingNewItemsExpanded <> Me.IsMeetingItemsExpanded Then
            Me.lblMeetingTitle1_Click(Me.lblMeetingTitle1, New System.EventArgs())
        End If

        ' set control positions/sizes
        Try
            ' set left column width
            If INIFile.Splitter > 0 Then
                Me.pnlLists.Width = INIFile.Splitter
            End If
        Catch
        End Try

        Try
            ' set meeting details width
            If INIFile.MeetingSplitter > 0 Then
                Me.pnlMeetingDetails.Width = INIFile.MeetingSplitter
            End If
        Catch
        End Try

        Try
            ' set top/bottom details height
            If INIFile.DetailsSplitter > 0 Then
                ' SplitterDistance throws when the saved value no longer fits the container's size
                ' and minimum panel sizes, so the Try keeps the default split instead of stopping
                ' the load.
                Me.SplitContainer3.SplitterDistance = INIFile.DetailsSplitter
            End If
        Catch
        End Try

        ' Show church name in status bar
        lblCCLI.Text = INIFile.ChurchName & IIf(INIFile.CCLI.Number.Length <> 0, " (CCLI# " & INIFile.CCLI.Number & ")", "").ToString

        ' hide song licencing options if 'no photocopy' licence checked
        If INIFile.CCLI.PhotocopyLicence = False Then
            mfrmSong.lblCCLIMusic.Visible = False
            mfrmSong.udMusic.Visible = False
            mfrmSong.mnuCCLIUpdateMusic.Visible = False
        End If

        ' resize list controls
        mfrmSong.RealignSongPanels()
        AdjustMeetingItemList()

        ' remove previous tag from contact popup menu
        mnuContactPopupEmail.Tag = ""
        ' The song splitter is set last, after the song panels have been realigned.
        Try
            ' set song layout
            If INIFile.SongSplitter > 0 Then
                mfrmSong.SplitContainer4.SplitterDistance = INIFile.SongSplitter
            End If
        Catch
        End Try

    End Sub

    Private Sub PreloadBackgroundThumbnails()
        ' load lits of images for backgrounds
        Dim objFolder As New System.IO.DirectoryInfo(INIFile.ImagePath)
        Dim blnIsImage As Boolean = False
        Dim strExt() As String = {".bmp", ".jpg", ".jpeg", ".gif", ".png"}
        Dim i As Integer

        ' GetFiles throws if INIFile.ImagePath does not exist, and nothing here catches it.
        For Each objFile As System.IO.FileInfo In objFolder.GetFiles()
            blnIsImage = False
            For i = 0 To (strExt.Length - 1)
                ' The extension is lower-cased before comparing, and zero-length files are never
                ' treated as images.
                If objFile.Extension.ToLower = strExt(i) And objFile.Length > 0 Then
                    blnIsImage = True
                End If
            Next

            ' Files already keyed by full path are skipped, so a rerun adds only new files and
            ' thumbnails each file once.
            If blnIsImage And Not gdictThumnails.Contains(objFile.FullName) Then
                ' preload image
                gdictThumnails.Add(objFile.FullName, ThumbnailBitmap(objFile.FullName))
            End If

        Next
    End Sub

    Public Sub StopThumbnailThread()
        'Purpose : Kills the image generation thread if it is still running

        Try
            ' Any live thread is aborted, whether running, sleeping, waiting or blocked; a thread
            ' never started is skipped, and Nothing ends in the empty Catch.
            If gthrThumbnails.IsAlive Then
                gthrThumbnails.Abort()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItem.KeyUp
        ' add item to list
        If e.KeyCode = Keys.Enter Then
            Me.cmdAddItem.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub PopulateImportDefinitions()
        'Purpose : Loads the import definitions from the clsImportDefinitions 
        '          each type of import will be shown on the File->import menu as a  
        '          menu item, either on its own or under a second level menu.

        Dim mtypChildType As Type
        Dim mobjImpDef As Object 'clsImportDefinition
        Dim mmnuThis As ToolStripMenuItem


        ' get a list of classes from the executing assembly
        Dim asm As System.Reflection.Assembly

        ' return a list of types and indentify those which
        ' have a base class of clsImportDefinition
        asm = System.Reflection.Assembly.GetExecutingAssembly()
        mImportList = New List(Of clsImportDefinition)


        For Each mtypChildType In asm.GetTypes
            If Not mtypChildType.BaseType Is Nothing Then
                ' Only direct subclasses match, by name; a class deriving from a subclass of
                ' clsImportDefinition is not listed.
                If mtypChildType.BaseType.Name = "clsImportDefinition" Then
                    ' create an instance of that class
                    mobjImpDef = Activator.CreateInstance(mtypChildType.UnderlyingSystemType)
                    ' add it to the array
                    If CType(mobjImpDef, clsImportDefinition).Visible Then
                        ' Add handler for reloads on list
                        AddHandler CType(mobjImpDef, clsImportDefinition).PostLoadUpdate, AddressOf Me.ImportCompleted
                        ' add event handler for import menu
                        mmnuThis = New ToolStripMenuItem
                        mmnuThis = New ToolStripMenuItem(CType(mobjImpDef, clsImportDefinition).MenuText, CType(mobjImpDef, clsImportDefinition).MenuImage, New System.EventHandler(AddressOf CType(mobjImpDef, clsImportDefinition).SelectSource))
                        mmnuThis.Visible = True
                        mmnuThis.Margin = New Padding(0, INIFile.ToolStripPadding, 0, INIFile.ToolStripPadding)
                        If CType(mobjImpDef, clsImportDefinition).GlobalMenu = False Then
                            ' The tag holds the owning list section, or NoList for imports shown
                            ' regardless of the current list.
                            mmnuThis.Tag = CType(mobjImpDef, clsImportDefinition).Section
                        Else
                            mmnuThis.Tag = ListTypes.NoList
                        End If
                        If CType(mobjImpDef, clsImportDefinition).IsDefault Then
                            mmnuThis.ShortcutKeys = Keys.Control Or Keys.I
                            mmnuThis.ShortcutKeyDisplayString = "Ctrl+I"
                        End If

                        If CType(mobjImpDef, clsImportDefinition).IsDefault Then
                            ' The default import goes to the top of the menu; if several are
                            ' default, the last one found ends up first and all share Ctrl+I.
                            mnuFileImport.DropDownItems.Insert(0, mmnuThis)
                        Else
                            mnuFileImport.DropDownItems.Add(mmnuThis)
                        End If
                        mmnuThis = Nothing

                        ' add to array
                        mImportList.Add(CType(mobjImpDef, clsImportDefinition))
                    End If

                End If
            End If

        Next

        ' release asm
        asm = Nothing

    End Sub

    Private Sub ImportCompleted(ByVal pintListType As ListTypes, ByVal pblnGrouping As Boolean)
        ' if this component relates to songs, meetings etc (adda record to database), then refresh that list
        Select Case pintListType
            ' Songs never call PopulateDataLists, and the song case reaches the end of the method
            ' either way.
            Case ListTypes.SongList
                ctlSongControl.List.LoadData()
                If pblnGrouping Then
                    ctlSongControl.UpdateListGroupingMenus()
                    UpdateItemGroupMenus(ListTypes.SongList)
                    ' don't double run this...
                    Exit Sub
                End If
            Case ListTypes.MeetingList
                ' A meeting import also reloads songs and contacts, since those lists are
                ' refreshed alongside it.
                ctlMeetingControl.List.LoadData()
                ctlSongControl.List.LoadData()
                ctlContactControl.List.LoadData()
                If pblnGrouping Then
                    ctlMeetingControl.UpdateListGroupingMenus()
                    UpdateItemGroupMenus(ListTypes.MeetingList)
                    ctlSongControl.UpdateListGroupingMenus()
                    UpdateItemGroupMenus(ListTypes.SongList)
                    ctlContactControl.UpdateListGroupingMenus()
                    UpdateItemGroupMenus(ListTypes.ContactList)
                End If
                PopulateDataLists(True)
                Exit Sub
            Case ListTypes.ContactList
                ctlContactControl.List.LoadData()
                If pblnGrouping Then
                    ctlContactControl.UpdateListGroupingMenus()
                    UpdateItemGroupMenus(ListTypes.ContactList)
                End If
                PopulateDataLists(True)
                Exit Sub
            Case ListTypes.ResourceList
                ' A resource import reloads contacts as well.
                ctlResourceControl.List.LoadData()
                ctlContactControl.List.LoadData()
                If pblnGrouping Then
                    ctlResourceControl.UpdateListGroupingMenus()
                    UpdateItemGroupMenus(ListTypes.ResourceList)
                    ctlContactControl.UpdateListGroupingMenus()
                    UpdateItemGroupMenus(ListTypes.ContactList)
                End If
                PopulateDataLists(True)
                Exit Sub
            Case ListTypes.RosterList
                PopulateRosterMenu()
                Exit Sub
            Case ListTypes.CustomMessagesList
                PopulateDataLists(True)
                Exit Sub
        End Select
        ' otherwise, do nothing
    End Sub

    Private Sub lstMeetingItems_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstMeetingItems.MouseMove
        ' Any held mouse button counts, so glyphs update only while dragging.
        If CInt(e.Button) <> 0 Then
            ' if button pressed, adjust status 
            AdjustItemGlyphs()
        End If
    End Sub

    Private Sub ctlMeetingControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlMeetingControl.Load

    End Sub

End Class
