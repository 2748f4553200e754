' Lets the user settle one synchronisation conflict between a local record and its counterpart in
' the _sync_ tables. The caller sets ResolutionInfo before the form loads. Load shows the delete
' panel for the deleted-record cases, or the change panel for ChangedRecord, where the grid pairs
' local and sync values and each row's Tag holds the SQL that adopts the sync value. SetCellColors
' greys identical rows and returns KeepSync at once if nothing differs. Merge runs the Tag SQL of
' rows where the sync cell was picked; the other buttons keep sync, re-issue the local record or
' abort, and the caller reads Result.
#Region "Options and Imports"
Option Explicit On
Option Strict On

Imports System.Data.SQLite

#End Region

''' <summary>
''' Modal conflict dialog. ResolutionInfo must be assigned before the form is shown, because the
''' Load handler reads its ResolutionType, Table, RecordID and SyncID immediately. Result is the
''' outcome the caller reads after the form closes; every button handler sets it before calling
''' Close.
''' </summary>
Public Class frmSyncConflict
    Inherits frmBaseForm

#Region "Public Properties"
    ''' <summary>
    ''' Input describing the conflict: which kind it is, which table, the local record ID and the
    ''' shared SyncID. Field1 and Field2 are also read when the local copy of a deleted group title
    ''' or theme is kept.
    ''' </summary>
    Public Property ResolutionInfo() As clsSyncProcess.SyncResolution
        Get
            Return mcRes
        End Get
        Set(ByVal Value As clsSyncProcess.SyncResolution)
            mcRes = Value
        End Set
    End Property
    ''' <summary>
    ''' Outcome reported back to the sync process: KeepSync, KeepLocal or Abort, depending on which
    ''' button was used, or KeepSync when SetCellColors finds no differing field.
    ''' </summary>
    Public Property Result() As clsSyncProcess.ResResult
        Get
            Return mintResult
        End Get
        Set(ByVal value As clsSyncProcess.ResResult)
            mintResult = value
        End Set
    End Property
#End Region

#Region "Private Variables"
    ''' <summary>
    ''' Backing field for ResolutionInfo; everything that builds SQL reads it through the property.
    ''' </summary>
    Private mcRes As clsSyncProcess.SyncResolution
    ''' <summary>
    ''' Backing field for Result.
    ''' </summary>
    Private mintResult As clsSyncProcess.ResResult

    ''' <summary>
    ''' Cell style for rows whose local and sync values match; its Tag "Disabled" makes CellClick
    ''' ignore the row and makes Merge skip it.
    ''' </summary>
    Private mstyDisabled As DataGridViewCellStyle
    ''' <summary>
    ''' Cell style for the side the user has chosen. Merge runs a row's SQL only when the sync cell
    ''' carries the Tag "On".
    ''' </summary>
    Private mstyEnabledOn As DataGridViewCellStyle
    ''' <summary>
    ''' Cell style for a selectable side that is not yet chosen. Merge refuses to run while any
    ''' enabled row still has both cells tagged "Off".
    ''' </summary>
    Private mstyEnabledOff As DataGridViewCellStyle
    ''' <summary>
    ''' Cell style for the Files row while the combine-files box is ticked. The Tag "FileMerge"
    ''' tells Merge to run only the insert half of that row's SQL.
    ''' </summary>
    Private mstyFileMerge As DataGridViewCellStyle
#End Region

#Region "Local/remote record deleted"

    ''' <summary>
    ''' Builds the whole dialog in two passes over ResolutionType. The first pass sizes and docks
    ''' the matching panel so the form can be centred. The second pass fills it: for deletions, a
    ''' text summary of the local record; for changes, one grid row per field with local value, sync
    ''' value and the SQL to adopt the sync value. Only the ChangedRecord branch ends by resizing
    ''' rows and calling SetCellColors, which may close the form straight away.
    ''' </summary>
    Private Sub frmSyncConflict_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cSong As clsSong = Nothing
        Dim cContact As clsContact = Nothing
        Dim cSongSync As clsSyncSong
        Dim cContactSync As clsSyncContact
        Dim drSQL As SQLiteDataReader = Nothing
        Dim strDescriptionLocal As String = ""
        Dim strDescriptionSync As String = ""
        Dim acLocFiles As List(Of clsFile) = Nothing
        Dim acSyncFiles As List(Of clsFile) = Nothing

        ' The four styles are distinguished only by their Tag strings. CellClick, SetCellColors,
        ' chkCombineFiles and Merge all read state back from Style.Tag, so these four strings must
        ' stay in step across those methods.
        mstyDisabled = New DataGridViewCellStyle()
        mstyDisabled.BackColor = Color.DarkGray
        mstyDisabled.ForeColor = Color.White
        mstyDisabled.Tag = "Disabled"
        mstyEnabledOn = New DataGridViewCellStyle()
        mstyEnabledOn.BackColor = Color.Green
        mstyEnabledOn.ForeColor = Color.White
        mstyEnabledOn.Font = New Font(grdData.Font.FontFamily, grdData.Font.Size, FontStyle.Bold)
        mstyEnabledOn.Tag = "On"
        mstyEnabledOff = New DataGridViewCellStyle()
        mstyEnabledOff.BackColor = Color.White
        mstyEnabledOff.ForeColor = Color.Black
        mstyEnabledOff.Font = New Font(grdData.Font.FontFamily, grdData.Font.Size, FontStyle.Regular)
        mstyEnabledOff.Tag = "Off"
        mstyFileMerge = New DataGridViewCellStyle()
        mstyFileMerge.BackColor = Color.LightBlue
        mstyFileMerge.ForeColor = Color.Black
        mstyFileMerge.Tag = "FileMerge"

        ' Sizing pass. The panel widths set the form width before the centring below uses
        ' Me.Width; a ResolutionType not listed here leaves both panels hidden.
        Select Case ResolutionInfo.ResolutionType
            Case clsSyncProcess.ResType.DeletedContactReferenced,
                    clsSyncProcess.ResType.DeletedSongReferenced,
                    clsSyncProcess.ResType.DeletedRecordChanged
                ' All three deletion cases share pnlDelete; only the question text and the summary
                ' differ later.
                Me.Width = pnlDelete.Width
                pnlDelete.Visible = True
                pnlDelete.Dock = DockStyle.Fill
            Case clsSyncProcess.ResType.ChangedRecord
                ' The change grid can hold dozens of rows (meeting items, team members, roster
                ' groups), so the form is given a fixed 700-pixel height rather than the panel's.
                Me.Height = 700
                Me.Width = pnlChange.Width
                pnlChange.Visible = True
                pnlChange.Dock = DockStyle.Fill
        End Select

        'Position the form
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width \ 2) - (Me.Width \ 2)
        ' Centres on the primary screen using integer division; for a 1920×1040 working area and
        ' an 800×700 form, Left = 960 − 400 = 560 and Top = 520 − 350 = 170.
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height \ 2) - (Me.Height \ 2)

        ' Content pass. Each branch registers its help topic and then fills either the delete
        ' summary or the change grid.
        Select Case ResolutionInfo.ResolutionType

            Case clsSyncProcess.ResType.DeletedContactReferenced

                ' Both referenced-deletion cases use the "Deleted records" help topic; only
                ' ChangedRecord uses the "Changed records" topic.
                gcHelp.SetKeyword(Me.Name, "Form", "Synchronisation conflict - Deleted records")

                ' Loads the still-present local contact only to show its KeyInformation. The
                ' object is discarded at once, and any database change happens in the button
                ' handlers.
                cContact = New clsContact
                cContact.LoadRecord(ResolutionInfo.RecordID)
                txtDeleteExisting.Text = cContact.KeyInformation
                cContact = Nothing

                pnlDelete.Dock = DockStyle.Fill
                pnlDelete.Visible = True
                lblDeleteQuestion.Text = "A contact has been deleted which you have used in either an unsynchronised meeting, as part of an unsynchronised roster, or by allocating resources."

            Case clsSyncProcess.ResType.DeletedSongReferenced

                gcHelp.SetKeyword(Me.Name, "Form", "Synchronisation conflict - Deleted records")

                cSong = New clsSong
                cSong.LoadRecord(ResolutionInfo.RecordID)
                txtDeleteExisting.Text = cSong.KeyInformation
                cSong = Nothing

                pnlDelete.Dock = DockStyle.Fill
                pnlDelete.Visible = True
                lblDeleteQuestion.Text = "A song has been deleted which you have used in an unsynchronised meeting."

            Case clsSyncProcess.ResType.DeletedRecordChanged

                gcHelp.SetKeyword(Me.Name, "Form", "Synchronisation conflict - Deleted records")

                ' Summarises the local record of a table whose sync copy was deleted while it
                ' changed locally. Lookup tables are summarised with direct SELECTs, where
                ' SQLite's || operator prefixes the label; the richer entities use their class's
                ' KeyInformation. A table name not listed leaves the summary box empty.
                Select Case ResolutionInfo.Table
                    Case "ItemTypes"
                        ' Item types need two lookups, description and timing, joined by a newline
                        ' so each shows on its own line.
                        txtDeleteExisting.Text = ReturnKeyValue("select 'Item type: ' || [Description] from ItemTypes where ID = " & ResolutionInfo.RecordID) & Environment.NewLine & ReturnKeyValue("select 'Timing: ' || Timing from ItemTypes where ID = " & ResolutionInfo.RecordID)
                        lblDeleteQuestion.Text = "An item type has been deleted which you have changed."
                    Case "MeetingTypes"
                        txtDeleteExisting.Text = ReturnKeyValue("select 'Meeting type: ' || [Description] from MeetingTypes where ID = " & ResolutionInfo.RecordID)
                        lblDeleteQuestion.Text = "An meeting type has been deleted which you have changed."
                    Case "ResourceTypes"
                        txtDeleteExisting.Text = ReturnKeyValue("select 'Resource type: ' || [Description] from ResourceTypes where ID = " & ResolutionInfo.RecordID)
                        lblDeleteQuestion.Text = "An resource type has been deleted which you have changed."
                    Case "RoleTypes"
                        txtDeleteExisting.Text = ReturnKeyValue("select 'Role type: ' || [Description] from RoleTypes where ID = " & ResolutionInfo.RecordID)
                        lblDeleteQuestion.Text = "An role type has been deleted which you have changed."
                    Case "Themes"
                        txtDeleteExisting.Text = ReturnKeyValue("select 'Theme: ' || [Description] from Themes where ID = " & ResolutionInfo.RecordID)
                        lblDeleteQuestion.Text = "An theme has been deleted which you have changed."
                    Case "GroupTitles"
                        ' Group titles are summarised by both the title text and its Type, because
                        ' the same title text can exist for different record types.
                        txtDeleteExisting.Text = ReturnKeyValue("select 'Group title: ' || [GroupTitle] from GroupTitles where ID = " & ResolutionInfo.RecordID) & Environment.NewLine & ReturnKeyValue("select 'Type: ' || [Type] from GroupTitles where ID = " & ResolutionInfo.RecordID)
                        lblDeleteQuestion.Text = "An group title has been deleted which you have changed."
                    Case "Songs"
                        cSong = New clsSong
                        cSong.LoadRecord(ResolutionInfo.RecordID)
                        txtDeleteExisting.Text = cSong.KeyInformation
                        cSong = Nothing
                        lblDeleteQuestion.Text = "A song has been deleted which you have changed."
                    Case "Contacts"
                        cContact = New clsContact
                        cContact.LoadRecord(ResolutionInfo.RecordID)
                        txtDeleteExisting.Text = cContact.KeyInformation
                        cContact = Nothing
                        lblDeleteQuestion.Text = "A contact has been deleted which you have changed."
                    Case "Meetings"
                        Dim cMeeting As New clsMeeting
                        cMeeting.LoadRecord(ResolutionInfo.RecordID)
                        txtDeleteExisting.Text = cMeeting.KeyInformation
                        cMeeting = Nothing
                        lblDeleteQuestion.Text = "A meeting has been deleted which you have changed."
                    Case "Resources"
                        Dim cResource As New clsResource
                        cResource.LoadRecord(ResolutionInfo.RecordID)
                        txtDeleteExisting.Text = cResource.KeyInformation
                        cResource = Nothing
                        lblDeleteQuestion.Text = "A resource has been deleted which you have changed."
                    Case "Rosters"
                        Dim cRoster As New clsRoster
                        ' Rosters use LoadRecords rather than LoadRecord, because a roster's data
                        ' is spread over its item rows.
                        cRoster.LoadRecords(ResolutionInfo.RecordID)
                        txtDeleteExisting.Text = cRoster.KeyInformation
                        cRoster = Nothing
                        lblDeleteQuestion.Text = "A roster has been deleted which you have changed."
                    Case "CustomMessages"
                        Dim cCustomMessage As New clsCustomMessage
                        cCustomMessage.LoadRecord(ResolutionInfo.RecordID)
                        txtDeleteExisting.Text = cCustomMessage.KeyInformation
                        cCustomMessage = Nothing
                        lblDeleteQuestion.Text = "A custom message has been delete which you have changed."
                End Select

                pnlDelete.Dock = DockStyle.Fill
                pnlDelete.Visible = True

            ' Change-conflict pass. Every grid row is added as (label, local value, sync value)
            ' and immediately receives a Tag with the SQL that copies the sync value over the
            ' local one. The Tag is set on Rows(Count − 1), so a Tag line must directly follow its
            ' Rows.Add.
            Case clsSyncProcess.ResType.ChangedRecord

                gcHelp.SetKeyword(Me.Name, "Form", "Synchronisation conflict - Changed records")

                ' A Table value not matched below adds no rows. SetCellColors then finds nothing
                ' differing and returns KeepSync.
                Select Case ResolutionInfo.Table
                    Case "ItemTypes"
                        lblChangeTable.Text = "Meeting Item Type"
                        lblChangeQuestion.Text = "An item type has been changed locally and in the sync files."

                        ' A left join keeps the local row even when no sync row matches, and the
                        ' missing sync columns then arrive as DBNull. DBNull.ToString gives "", so
                        ' the sync cell shows blank. If DBDataReader returns Nothing, no rows are
                        ' added.
                        drSQL = DBDataReader("select A.Description, A.Timing, B.Description as s_Description, B.Timing as s_Timing from ItemTypes as A left join _sync_ItemTypes as B on A.SyncID = B.SyncID where A.SyncID = '" & EscapedSyncID() & "'", False)
                        If Not drSQL Is Nothing Then
                            While drSQL.Read()
                                ' Column names read here must match the SELECT aliases; the s_
                                ' prefix marks the sync-side value.
                                grdData.Rows.Add("Description", drSQL("Description").ToString, drSQL("s_Description").ToString)
                                ' AddUpdateSQL receives the database column name, not the grid
                                ' label. The two differ for several fields further down.
                                grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Description")
                                grdData.Rows.Add("Timing", drSQL("Timing").ToString, drSQL("s_Timing").ToString)
                                grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Timing")
                            End While
                            drSQL.Close()
                            drSQL = Nothing
                        End If
                    Case "GroupTitles"
                        lblChangeTable.Text = "Grouping Title"
                        lblChangeQuestion.Text = "A group title has been changed locally and in the sync files."

                        ' Group titles compare both GroupTitle and Type, each producing its own
                        ' row and its own single-column update.
                        drSQL = DBDataReader("select A.GroupTitle, A.Type, B.GroupTitle as s_GroupTitle, B.Type as s_Type from GroupTitles as A left join _sync_GroupTitles as B on A.SyncID = B.SyncID where A.SyncID = '" & EscapedSyncID() & "'", False)
                        If Not drSQL Is Nothing Then
                            While drSQL.Read()
                                grdData.Rows.Add("Group Title", drSQL("GroupTitle").ToString, drSQL("s_GroupTitle").ToString)
                                grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("GroupTitle")
                                grdData.Rows.Add("Type", drSQL("Type").ToString, drSQL("s_Type").ToString)
                                grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Type")
                            End While
                            drSQL.Close()
                            drSQL = Nothing
                        End If
                    ' These four tables share the same shape (only Description), so one query
                    ' built from the table name serves all of them. The _sync_ table name is
                    ' formed by prefixing the same name.
                    Case "MeetingTypes", "RoleTypes", "ResourceTypes", "Themes"
                        ' Nested IIf maps the table name to a display label; any table reaching
                        ' this branch that is not one of the first three falls through to "Theme".
                        lblChangeTable.Text = IIf(ResolutionInfo.Table = "MeetingTypes", "Meeting Type", IIf(ResolutionInfo.Table = "RoleTypes", "Contact Role Type", IIf(ResolutionInfo.Table = "ResourceTypes", "Resource Type", "Theme"))).ToString
                        lblChangeQuestion.Text = "A " & IIf(ResolutionInfo.Table = "MeetingTypes", "meeting type", IIf(ResolutionInfo.Table = "RoleTypes", "contact role type", IIf(ResolutionInfo.Table = "ResourceTypes", "resource type", "theme"))).ToString & " has been changed locally and in the sync files."

                        ' The table name is concatenated from ResolutionInfo.Table, which this
                        ' Case has already limited to the four listed names.
                        drSQL = DBDataReader("select A.Description, B.Description as s_Description from " & ResolutionInfo.Table & " as A left join _sync_" & ResolutionInfo.Table & " as B on A.SyncID = B.SyncID where A.SyncID = '" & EscapedSyncID() & "'", False)
                        If Not drSQL Is Nothing Then
                            While drSQL.Read()
                                grdData.Rows.Add("Description", drSQL("Description").ToString, drSQL("s_Description").ToString)
                                grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Description")
                            End While
                            drSQL.Close()
                            drSQL = Nothing
                        End If
                    Case "Songs"
                        lblChangeTable.Text = "Song"
                        lblChangeQuestion.Text = "A song has been changed locally and in the sync files."

                        ' The local record loads by numeric RecordID and the sync copy by SyncID,
                        ' since the _sync_ tables have their own IDs; SyncID is the only shared
                        ' key.
                        cSong = New clsSong
                        cSongSync = New clsSyncSong
                        cSong.LoadRecord(ResolutionInfo.RecordID)
                        ' Each field below is one row. The Tag updates just that column, so
                        ' picking the sync value for "Title" changes only Songs.Title.
                        cSongSync.LoadRecord(ResolutionInfo.SyncID)

                        ' Grid labels are for display only. The Tag's column argument is what
                        ' reaches the database, for example "Song #" updates SongNumber and "Key"
                        ' updates Signature.
                        grdData.Rows.Add("Title", cSong.Title, cSongSync.Title)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Title")
                        grdData.Rows.Add("Author Music", cSong.AuthorMusic, cSongSync.AuthorMusic)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("AuthorMusic")
                        grdData.Rows.Add("Author Words", cSong.AuthorWords, cSongSync.AuthorWords)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("AuthorWords")
                        grdData.Rows.Add("Arranger", cSong.Arranged, cSongSync.Arranged)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Arranged")
                        grdData.Rows.Add("Copyright", cSong.Copyright, cSongSync.Copyright)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Copyright")
                        grdData.Rows.Add("Source", cSong.Source, cSongSync.Source)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Source")
                        grdData.Rows.Add("Song #", cSong.SourceNumber, cSongSync.SourceNumber)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("SongNumber")
                        grdData.Rows.Add("Overhead #", cSong.OverheadNumber, cSongSync.OverheadNumber)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Overhead")
                        grdData.Rows.Add("Bible Ref", cSong.BibleReference, cSongSync.BibleReference)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("BibleReference")
                        grdData.Rows.Add("Key", cSong.KeySignature, cSongSync.KeySignature)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Signature")
                        grdData.Rows.Add("Tempo", cSong.Tempo, cSongSync.Tempo)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Tempo")
                        grdData.Rows.Add("Beat", cSong.Beat, cSongSync.Beat)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Beat")
                        grdData.Rows.Add("Notes", cSong.Notes, cSongSync.Notes)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Notes")
                        grdData.Rows.Add("CCLI #", cSong.CCLINumber, cSongSync.CCLINumber)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("CCLI")
                        grdData.Rows.Add("CCLI Print", cSong.CCLIPrint, cSongSync.CCLIPrint)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("CCLIPrint")
                        grdData.Rows.Add("CCLI Record", cSong.CCLIRecord, cSongSync.CCLIRecord)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("CCLIRecord")
                        grdData.Rows.Add("CCLI Project", cSong.CCLIDigital, cSongSync.CCLIDigital)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("CCLIDigital")
                        grdData.Rows.Add("CCLI Music", cSong.CCLIMusic, cSongSync.CCLIMusic)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("CCLIMusic")
                        ' Booleans are turned into "True"/"False" text so SetCellColors can
                        ' compare both sides as strings.
                        grdData.Rows.Add("CCLI Reported", IIf(cSong.CCLIReported, "True", "False").ToString, IIf(cSongSync.CCLIReported, "True", "False").ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("CCLIReported")
                        grdData.Rows.Add("Themes", cSong.Themes, cSongSync.Themes)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Themes")
                        ' Group membership is shown as one cell per side, with the stored "|"
                        ' separators turned into line breaks. Its Tag replaces all of this song's
                        ' GroupItems rather than a single column.
                        grdData.Rows.Add("Grouping", cSong.Grouping.GroupList.Replace("|", Environment.NewLine), cSongSync.Grouping_Sync.GroupList.Replace("|", Environment.NewLine))
                        ' The "SONG" type string must match the [Type] values stored in GroupItems
                        ' for songs; AddGroupUpdateSQL uses it in both the delete and the insert.
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddGroupUpdateSQL("SONG")
                        grdData.Rows.Add("OHD Sequence", cSong.OHDOrder, cSongSync.OHDOrder)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("OHDOrder")
                        grdData.Rows.Add("Timing", cSong.Timing, cSongSync.Timing)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Timing")
                        grdData.Rows.Add("Lyrics", cSong.Words, cSongSync.Words)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Words")
                        grdData.Rows.Add("Chords", cSong.Chords, cSongSync.Chords)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Chords")
                        grdData.Rows.Add("Transpose", cSong.Transpose, cSongSync.Transpose)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Transpose")

                        ' Attached files get a single combined row at the end of the grid. Its Tag
                        ' and the combine-files option are handled by AddFileRow and Merge.
                        acLocFiles = cSong.Files
                        acSyncFiles = cSongSync.Files
                        ' "SONG" becomes the SourceIDType in the file SQL, and Merge later passes
                        ' the same string to CleanUpDuplicateFiles.
                        Call AddFileRow("SONG", acLocFiles, acSyncFiles)
                    Case "Contacts"
                        lblChangeTable.Text = "Contact"
                        lblChangeQuestion.Text = "A contact has been changed locally and in the sync files."

                        cContact = New clsContact
                        cContactSync = New clsSyncContact
                        cContact.LoadRecord(ResolutionInfo.RecordID)
                        cContactSync.LoadRecord(ResolutionInfo.SyncID)

                        ' Contact fields follow the same one-row-per-column pattern as songs.
                        grdData.Rows.Add("First Name", cContact.FirstName, cContactSync.FirstName)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("FirstName")
                        grdData.Rows.Add("Surname", cContact.Surname, cContactSync.Surname)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Surname")
                        grdData.Rows.Add("Address Line 1", cContact.Address1, cContactSync.Address1)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Address1")
                        grdData.Rows.Add("Address Line 2", cContact.Address2, cContactSync.Address2)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Address2")
                        grdData.Rows.Add("Suburb", cContact.Suburb, cContactSync.Suburb)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Suburb")
                        grdData.Rows.Add("State", cContact.State, cContactSync.State)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("State")
                        grdData.Rows.Add("Postcode", cContact.Postcode, cContactSync.Postcode)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Postcode")
                        grdData.Rows.Add("Phone #", cContact.Phone, cContactSync.Phone)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Phone")
                        grdData.Rows.Add("Mobile #", cContact.Mobile, cContactSync.Mobile)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Mobile")
                        grdData.Rows.Add("Email", cContact.Email, cContactSync.Email)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Email")
                        grdData.Rows.Add("Preferred Role", cContact.PreferredRole, cContactSync.PreferredRole)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("PreferredRole")
                        ' Active is rendered as text for the same string comparison used for the
                        ' other booleans.
                        grdData.Rows.Add("Active", IIf(cContact.Active, "True", "False").ToString, IIf(cContactSync.Active, "True", "False").ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Active")
                        grdData.Rows.Add("Notes", cContact.Notes, cContactSync.Notes)
                        ' The "Notes" label maps to the Info column in Contacts.
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Info")
                        ' Contact groups use the "CONTACT" type. GroupTitles conflicts in the
                        ' KeepLocal handler test Field2 against the same type strings.
                        grdData.Rows.Add("Grouping", cContact.Grouping.GroupList.Replace("|", Environment.NewLine), cContactSync.Grouping_Sync.GroupList.Replace("|", Environment.NewLine))
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddGroupUpdateSQL("CONTACT")

                        acLocFiles = cContact.Files
                        acSyncFiles = cContactSync.Files
                        Call AddFileRow("CONTACT", acLocFiles, acSyncFiles)
                    Case "Resources"
                        lblChangeTable.Text = "Resource"
                        lblChangeQuestion.Text = "A resource has been changed locally and in the sync files."

                        ' Resources compare scalar fields, group membership, holders and files.
                        ' The type and holders need ID translation because sync-side IDs differ
                        ' from local ones.
                        Dim cResource As clsResource = New clsResource
                        Dim cResourceSync As clsSyncResource = New clsSyncResource
                        cResource.LoadRecord(ResolutionInfo.RecordID)
                        cResourceSync.LoadRecord(ResolutionInfo.SyncID)

                        ' Description uses the plain column copy; Type below does not, because a
                        ' copied TypeID would be a sync-side ID.
                        grdData.Rows.Add("Description", cResource.Description, cResourceSync.Description)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Description")
                        grdData.Rows.Add("Type", cResource.ResourceType, cResourceSync.ResourceType)
                        'NOTE: We have to adjust the ID of the resource type to the correct one for our database.
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQLWithValue("TypeID", GetResourceType_Sync(cResourceSync.ResourceTypeID))
                        ' Dates are formatted with gsDateFormat before comparison, so two values
                        ' that differ only in time of day show as equal and their row is greyed.
                        grdData.Rows.Add("Purchased", cResource.Purchased.ToString(gsDateFormat), cResourceSync.Purchased.ToString(gsDateFormat))
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Purchased")
                        grdData.Rows.Add("Cost", cResource.Cost.ToString, cResourceSync.Cost.ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Cost")
                        grdData.Rows.Add("Last Maintenance", cResource.LastMaintenance.ToString(gsDateFormat), cResourceSync.LastMaintenance.ToString(gsDateFormat))
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("LastMaintenance")
                        grdData.Rows.Add("Next Maintenance", cResource.NextMaintenance.ToString(gsDateFormat), cResourceSync.NextMaintenance.ToString(gsDateFormat))
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("NextMaintenance")
                        grdData.Rows.Add("Serial #", cResource.SerialNumber, cResourceSync.SerialNumber)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("SerialNumber")
                        grdData.Rows.Add("# copies", cResource.Copies, cResourceSync.Copies)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Copies")
                        grdData.Rows.Add("Notes", cResource.Notes, cResourceSync.Notes)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Notes")
                        grdData.Rows.Add("Grouping", cResource.Grouping.GroupList.Replace("|", Environment.NewLine), cResourceSync.Grouping_Sync.GroupList.Replace("|", Environment.NewLine))
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddGroupUpdateSQL("RESOURCE")

                        'Now deal with the contacts as they are held in 2 separate tables
                        'Will assume that for each contact, they are listed in both tables.
                        Dim LocalContacts As String = ""
                        Dim SyncContacts As String = ""
                        Dim Cont As clsContact
                        Dim ContSync As clsSyncContact
                        ' Builds a newline-separated list of holder display names for each side;
                        ' the first name gets no leading line break.
                        For Each Cont In cResource.Contacts
                            LocalContacts &= IIf(LocalContacts = "", "", Environment.NewLine).ToString & Cont.DisplayName
                        Next
                        For Each ContSync In cResourceSync.Contacts
                            SyncContacts &= IIf(SyncContacts = "", "", Environment.NewLine).ToString & ContSync.DisplayName
                        Next
                        grdData.Rows.Add("Held by", LocalContacts, SyncContacts)
                        ' Replaces every ResourceUsers row of the local resource with the sync
                        ' resource's holders. Each sync ContactID is mapped through
                        ' _sync_Contacts.SyncID to the local Contacts.ID. The sync resource is
                        ' found by SyncID, since its numeric ID differs from RecordID.
                        grdData.Rows(grdData.Rows.Count - 1).Tag = "delete from ResourceUsers where ResourceID = " & ResolutionInfo.RecordID.ToString & ";" & Environment.NewLine _
                                                                    & "insert into ResourceUsers ([ResourceID], [ContactID]) select " & ResolutionInfo.RecordID.ToString & ", C.ID as ContactID from _sync_ResourceUsers as A left join _sync_Contacts as B on A.ContactID = B.ID left join Contacts as C on B.SyncID = C.SyncID where ResourceID = (select ID from _sync_" & ResolutionInfo.Table & " where SyncID = '" & EscapedSyncID() & "');"

                        acLocFiles = cResource.Files
                        acSyncFiles = cResourceSync.Files
                        Call AddFileRow("RESOURCE", acLocFiles, acSyncFiles)
                    Case "Meetings"
                        lblChangeTable.Text = "Meeting"
                        lblChangeQuestion.Text = "A meeting has been changed locally and in the sync files."

                        Dim cMeeting As clsMeeting = New clsMeeting
                        Dim cMeetingSync As clsSyncMeeting = New clsSyncMeeting
                        cMeeting.LoadRecord(ResolutionInfo.RecordID)
                        cMeetingSync.LoadRecord(ResolutionInfo.SyncID)

                        grdData.Rows.Add("Meeting Type", cMeeting.MeetingType, cMeetingSync.MeetingType)
                        ' The meeting type is resolved now, while the grid is built.
                        ' LookForMeetingType turns the sync meeting type's name into a local ID,
                        ' and that number is embedded directly in the update.
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQLWithValue("MeetingTypeID", modDB.LookForMeetingType(cMeetingSync.MeetingType).ToString)
                        grdData.Rows.Add("Meeting Date", cMeeting.MeetingDate.ToString(gsDateFormat), cMeetingSync.MeetingDate.ToString(gsDateFormat))
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("MeetingDate")
                        grdData.Rows.Add("Description", cMeeting.Description, cMeetingSync.Description)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Description")
                        grdData.Rows.Add("Theme", cMeeting.Theme, cMeetingSync.Theme)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Theme")
                        grdData.Rows.Add("Bible Ref", cMeeting.BibleReference, cMeetingSync.BibleReference)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("BibleReference")
                        grdData.Rows.Add("Enhanced Meeting", IIf(cMeeting.EnhancedMeeting, "True", "False").ToString, IIf(cMeetingSync.EnhancedMeeting, "True", "False").ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Enhanced")
                        grdData.Rows.Add("Notes", cMeeting.Notes, cMeetingSync.Notes)
                        ' The meeting "Notes" label maps to the column named Other.
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Other")
                        grdData.Rows.Add("Grouping", cMeeting.Grouping.GroupList.Replace("|", Environment.NewLine), cMeetingSync.Grouping_Sync.GroupList.Replace("|", Environment.NewLine))
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddGroupUpdateSQL("MEETING")

                        'Add in the meeting items (may be up to 20)
                        Dim intNumItems As Integer = cMeeting.MeetingItems.Count
                        ' Items are paired by position, so the row count is the larger of the two
                        ' lists. With 3 local items and 5 sync items, 5 rows are made, and rows 4
                        ' and 5 show "(nothing)" on the local side.
                        If cMeetingSync.MeetingItems.Count > intNumItems Then intNumItems = cMeetingSync.MeetingItems.Count
                        strDescriptionLocal = ""
                        strDescriptionSync = ""
                        ' Row i stands for Sequence i + 1 in both tables, so the Tag below deletes
                        ' and re-inserts exactly that sequence slot.
                        For intCount As Integer = 0 To intNumItems - 1
                            strDescriptionLocal = ""
                            strDescriptionSync = ""
                            ' Tabs in the item display text are flattened to spaces so the grid
                            ' cell shows one readable line per item.
                            If cMeeting.MeetingItems.Count >= (intCount + 1) Then strDescriptionLocal = cMeeting.MeetingItems.Item(intCount).DisplayText(cMeeting.EnhancedMeeting).Replace(vbTab, " ")
                            If cMeetingSync.MeetingItems.Count >= (intCount + 1) Then strDescriptionSync = cMeetingSync.MeetingItems.Item(intCount).DisplayText(cMeetingSync.EnhancedMeeting).Replace(vbTab, " ")
                            ' A missing item is shown as "(nothing)" so the two sides still differ
                            ' from a present item and the row stays selectable.
                            If strDescriptionLocal = "" Then strDescriptionLocal = "(nothing)"
                            If strDescriptionSync = "" Then strDescriptionSync = "(nothing)"
                            grdData.Rows.Add("Meeting Item", strDescriptionLocal, strDescriptionSync)
                            ' Deletes the local item at this sequence, then copies the sync item
                            ' at the same sequence. The item type is mapped by matching
                            ' Description and the song by matching SyncID, since both sides number
                            ' these differently. If the sync side has no item at this sequence,
                            ' the insert selects nothing and the slot is left empty.
                            grdData.Rows(grdData.Rows.Count - 1).Tag = "delete from MeetingItems where MeetingID = " & ResolutionInfo.RecordID.ToString & " and Sequence = " & (intCount + 1).ToString & ";" & Environment.NewLine _
                                                                       & "insert into MeetingItems (MeetingID, ItemTypeID, [Description], SongID, Sequence, ItemTime, Notes, FileName, StartPoint, EndPoint) select " & ResolutionInfo.RecordID.ToString & ", (select ID from ItemTypes where Description = (select Description from _sync_ItemTypes where ID = _sync_MeetingItems.ItemTypeID)), [Description], (select ID from Songs where SyncID = (select SyncID from _sync_Songs where ID = _sync_MeetingItems.SongID)), Sequence, ItemTime, Notes, FileName, StartPoint, EndPoint from _sync_MeetingItems where MeetingID = (select ID from _sync_" & ResolutionInfo.Table & " where SyncID = '" & EscapedSyncID() & "') and Sequence = " & (intCount + 1).ToString & ";"
                        Next

                        'Add in the team members:
                        intNumItems = cMeeting.MeetingTeam.Count
                        ' Team members use the same positional pairing: the row count is the
                        ' larger team, and row i stands for Sequence i + 1.
                        If cMeetingSync.MeetingTeam.Count > intNumItems Then intNumItems = cMeetingSync.MeetingTeam.Count
                        For intCount As Integer = 0 To intNumItems - 1
                            strDescriptionLocal = ""
                            strDescriptionSync = ""
                            If cMeeting.MeetingTeam.Count >= (intCount + 1) Then strDescriptionLocal = cMeeting.MeetingTeam.Item(intCount).DisplayText
                            If cMeetingSync.MeetingTeam.Count >= (intCount + 1) Then strDescriptionSync = cMeetingSync.MeetingTeam.Item(intCount).DisplayText
                            If strDescriptionLocal = "" Then strDescriptionLocal = "(nothing)"
                            If strDescriptionSync = "" Then strDescriptionSync = "(nothing)"
                            grdData.Rows.Add("Team member", strDescriptionLocal, strDescriptionSync)
                            ' Same delete-then-insert per sequence slot as meeting items. The
                            ' contact is mapped by SyncID and the role by the RoleTypes
                            ' description.
                            grdData.Rows(grdData.Rows.Count - 1).Tag = "delete from MeetingTeam where MeetingID = " & ResolutionInfo.RecordID.ToString & " and Sequence = " & (intCount + 1).ToString & ";" & Environment.NewLine _
                                                                        & "insert into MeetingTeam (MeetingID, ContactID, RoleID, Sequence) select " & ResolutionInfo.RecordID.ToString & ", (select ID from Contacts where SyncID = (select SyncID from _sync_Contacts where ID = _sync_MeetingTeam.ContactID)), (select ID from RoleTypes where Description = (select Description from _sync_RoleTypes where ID = _sync_MeetingTeam.RoleID)), Sequence from _sync_MeetingTeam where MeetingID = (select ID from _sync_" & ResolutionInfo.Table & " where SyncID = '" & EscapedSyncID() & "') and Sequence = " & (intCount + 1).ToString & ";"
                        Next

                        acLocFiles = cMeeting.Files
                        acSyncFiles = cMeetingSync.Files
                        Call AddFileRow("MEETING", acLocFiles, acSyncFiles)
                    Case "CustomMessages"
                        lblChangeTable.Text = "Custom Message"
                        lblChangeQuestion.Text = "A custom message has been changed locally and in the sync files."

                        Dim cCustomMsg As clsCustomMessage = New clsCustomMessage
                        Dim cCustomMsgSync As clsSyncCustomMessage = New clsSyncCustomMessage
                        cCustomMsg.LoadRecord(ResolutionInfo.RecordID)
                        cCustomMsgSync.LoadRecord(ResolutionInfo.SyncID)

                        grdData.Rows.Add("Name", cCustomMsg.Name, cCustomMsgSync.Name)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Name")
                        grdData.Rows.Add("Title", cCustomMsg.Title, cCustomMsgSync.Title)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Title")
                        grdData.Rows.Add("Subtitle", cCustomMsg.SubTitle, cCustomMsgSync.SubTitle)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Subtitle")
                        grdData.Rows.Add("Content", cCustomMsg.Content, cCustomMsgSync.Content)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Content")
                        grdData.Rows.Add("Background Images", cCustomMsg.BackgroundImages, cCustomMsgSync.BackgroundImages)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("BackgroundImages")
                        grdData.Rows.Add("Include", IIf(cCustomMsg.Include, "True", "False").ToString, IIf(cCustomMsgSync.Include, "True", "False").ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Include")
                        grdData.Rows.Add("Include Rule", cCustomMsg.IncludeRule, cCustomMsgSync.IncludeRule)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("IncludeRule")
                        grdData.Rows.Add("Animate", IIf(cCustomMsg.Animate, "True", "False").ToString, IIf(cCustomMsgSync.Animate, "True", "False").ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Animate")
                        grdData.Rows.Add("AutoAdvance", IIf(cCustomMsg.AutoAdvance, "True", "False").ToString, IIf(cCustomMsgSync.AutoAdvance, "True", "False").ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("AutoAdvance")
                        grdData.Rows.Add("AutoAdvance Time", cCustomMsg.AutoAdvanceTime.ToString, cCustomMsgSync.AutoAdvanceTime.ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("AutoAdvanceTime")
                        grdData.Rows.Add("Loop", IIf(cCustomMsg.Loop, "True", "False").ToString, IIf(cCustomMsgSync.Loop, "True", "False").ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("Loop")
                        ' Colours and other structured values are compared through their ToString
                        ' text, so any difference in that text counts as a change.
                        grdData.Rows.Add("Content Colour", cCustomMsg.ColorContent.ToString, cCustomMsgSync.ColorContent.ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("ColorContent")
                        grdData.Rows.Add("Content Font AllDefaults", IIf(cCustomMsg.FontContent.AllDefaults, "True", "False").ToString, IIf(cCustomMsgSync.FontContent.AllDefaults, "True", "False").ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("FontContentDefault")
                        ' Font settings are compared as their serialised SaveData strings. The
                        ' FontContent column then receives that same text from the sync table.
                        grdData.Rows.Add("Content Font Settings", cCustomMsg.FontContent.SaveData, cCustomMsgSync.FontContent.SaveData)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("FontContent")
                        grdData.Rows.Add("Title Colour", cCustomMsg.ColorTitle.ToString, cCustomMsgSync.ColorTitle.ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("ColorTitle")
                        grdData.Rows.Add("Title Font AllDefaults", IIf(cCustomMsg.FontTitle.AllDefaults, "True", "False").ToString, IIf(cCustomMsgSync.FontTitle.AllDefaults, "True", "False").ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("FontTitleDefault")
                        grdData.Rows.Add("Title Font Settings", cCustomMsg.FontTitle.SaveData, cCustomMsgSync.FontTitle.SaveData)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("FontTitle")
                        grdData.Rows.Add("Subtitle Colour", cCustomMsg.ColorSubtitle.ToString, cCustomMsgSync.ColorSubtitle.ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("ColorSubtitle")
                        grdData.Rows.Add("Subtitle Font AllDefaults", IIf(cCustomMsg.FontSubtitle.AllDefaults, "True", "False").ToString, IIf(cCustomMsgSync.FontSubtitle.AllDefaults, "True", "False").ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("FontSubtitleDefault")
                        grdData.Rows.Add("Subtitle Font Settings", cCustomMsg.FontSubtitle.SaveData, cCustomMsgSync.FontSubtitle.SaveData)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("FontSubtitle")
                        grdData.Rows.Add("Default Background", IIf(cCustomMsg.Background.UseDefault, "True", "False").ToString, IIf(cCustomMsgSync.Background.UseDefault, "True", "False").ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("BackgroundDefault")
                        grdData.Rows.Add("Background Colour", cCustomMsg.Background.BackColor.ToString, cCustomMsgSync.Background.BackColor.ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("BackgroundColor")
                        grdData.Rows.Add("Gradient Colour", cCustomMsg.Background.GradientColor.ToString, cCustomMsgSync.Background.GradientColor.ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("GradientColor")
                        grdData.Rows.Add("Gradient Direction", cCustomMsg.Background.GradientDirection.ToString, cCustomMsgSync.Background.GradientDirection.ToString)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("GradientDirection")
                        grdData.Rows.Add("Default Image", cCustomMsg.Background.ImageFile, cCustomMsgSync.Background.ImageFile)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("ImageFile")
                    Case "Rosters"
                        lblChangeTable.Text = "Roster"
                        lblChangeQuestion.Text = "A roster has been changed locally and in the sync files."

                        Dim cRoster As clsRoster = New clsRoster
                        Dim cRosterSync As clsSyncRoster = New clsSyncRoster
                        ' Roster items are grouped into one row per meeting date and meeting type,
                        ' then the two sorted group lists are walked side by side.
                        cRoster.LoadRecords(ResolutionInfo.RecordID)
                        cRosterSync.LoadRecords(ResolutionInfo.SyncID)

                        grdData.Rows.Add("Roster name", cRoster.RosterName, cRosterSync.RosterName)
                        grdData.Rows(grdData.Rows.Count - 1).Tag = AddUpdateSQL("RosterName")

                        'Now we have to merge the arrays so that they display the rosters in date and meeting type order
                        'The rosters are already in the correct sort order so just need to add to a secondary array
                        cRoster.RosterItems.Sort()
                        ' The grouping loops below only merge items that are adjacent, so each
                        ' list must be sorted with equal date and meeting type next to each other.
                        ' The walk further down also needs both lists in the same date-then-type
                        ' order its comparisons use.
                        cRosterSync.RosterItems.Sort()
                        ' strMTDesc holds the title of the group being built ("" while no group is
                        ' open), and strDataList holds its accumulated item lines.
                        Dim strMTDesc As String = ""
                        Dim clsRosterMTLoc As clsRoster.RosterItem = Nothing
                        Dim clsRosterMTSync As clsSyncRoster.SyncRosterItem = Nothing
                        Dim arrMTLoc As New ArrayList
                        Dim arrMTSync As New ArrayList
                        Dim clsCompareLoc As RosterItemCompare = Nothing
                        Dim clsCompareSync As RosterItemCompare = Nothing
                        Dim intIndexLoc As Integer = 0
                        Dim intIndexSync As Integer = 0
                        ' The last-index markers start at −1 so that the first pass of the walk
                        ' always fetches element 0 from each list.
                        Dim intLastIndexLoc As Integer = -1
                        Dim intLastIndexSync As Integer = -1
                        ' dteDateMT and strDescLoc remember the previous item's date and meeting
                        ' type; starting from gdteNull and "" makes the first item open a new
                        ' group.
                        Dim dteDateMT As Date = gdteNull
                        Dim strDescLoc As String = ""
                        Dim strDataList As String = ""

                        ' Example: items (1 Mar, Morning, A), (1 Mar, Morning, B), (1 Mar,
                        ' Evening, C) produce two groups, "1 Mar / Morning" with lines A and B,
                        ' and "1 Mar / Evening" with line C.
                        For Each clsRosterMTLoc In cRoster.RosterItems
                            ' A change in either date or meeting type closes the open group and
                            ' stores it with its date and type for the later comparison.
                            If dteDateMT <> clsRosterMTLoc.MeetingDate Or strDescLoc <> clsRosterMTLoc.MeetingTypeName Then
                                If strMTDesc <> "" Then
                                    arrMTLoc.Add(New RosterItemCompare(strMTDesc, strDataList, dteDateMT, strDescLoc))
                                    strMTDesc = ""
                                    strDataList = ""
                                End If
                            End If
                            ' The title is taken from the first item of each group, with the date
                            ' and the meeting type on separate lines.
                            If strMTDesc = "" Then
                                strMTDesc = clsRosterMTLoc.MeetingDate.ToString(gsDateFormat) & Environment.NewLine & clsRosterMTLoc.MeetingTypeName
                            End If
                            ' Item lines are joined with newlines, with no separator before the
                            ' first.
                            strDataList &= IIf(strDataList <> "", Environment.NewLine, "").ToString & clsRosterMTLoc.DisplayText
                            dteDateMT = clsRosterMTLoc.MeetingDate
                            strDescLoc = clsRosterMTLoc.MeetingTypeName
                        Next
                        ' The last group is never closed inside the loop, so it is added here; an
                        ' empty roster adds nothing.
                        If strMTDesc <> "" Then arrMTLoc.Add(New RosterItemCompare(strMTDesc, strDataList, dteDateMT, strDescLoc))

                        ' State is reset so the sync list is grouped independently with the same
                        ' rules.
                        dteDateMT = gdteNull
                        strDescLoc = ""
                        strMTDesc = ""
                        strDataList = ""
                        ' Mirrors the local grouping exactly. The two lists must be grouped
                        ' identically for the date and type comparisons below to line up.
                        For Each clsRosterMTSync In cRosterSync.RosterItems
                            If dteDateMT <> clsRosterMTSync.MeetingDate Or strDescLoc <> clsRosterMTSync.MeetingTypeName Then
                                If strMTDesc <> "" Then
                                    arrMTSync.Add(New RosterItemCompare(strMTDesc, strDataList, dteDateMT, strDescLoc))
                                    strMTDesc = ""
                                    strDataList = ""
                                End If
                            End If
                            If strMTDesc = "" Then
                                strMTDesc = clsRosterMTSync.MeetingDate.ToString(gsDateFormat) & Environment.NewLine & clsRosterMTSync.MeetingTypeName
                            End If
                            strDataList &= IIf(strDataList <> "", Environment.NewLine, "").ToString & clsRosterMTSync.DisplayText
                            dteDateMT = clsRosterMTSync.MeetingDate
                            strDescLoc = clsRosterMTSync.MeetingTypeName
                        Next
                        ' Stores the final open sync group, as for the local side.
                        If strMTDesc <> "" Then arrMTSync.Add(New RosterItemCompare(strMTDesc, strDataList, dteDateMT, strDescLoc))

                        'If there are not enough values in the arrays, cLoc and cSync will be
                        'nothing, so we have to do an "or" check to make sure we have to display
                        'the null contents.
                        Do
                            ' Fetches a new element only after its index has moved; past the end
                            ' of a list the current element becomes Nothing, which marks that side
                            ' as used up.
                            If intLastIndexLoc <> intIndexLoc Then
                                If intIndexLoc <= arrMTLoc.Count - 1 Then clsCompareLoc = CType(arrMTLoc(intIndexLoc), RosterItemCompare) Else clsCompareLoc = Nothing
                                intLastIndexLoc = intIndexLoc
                            End If
                            ' Same fetch-on-advance rule for the sync list.
                            If intLastIndexSync <> intIndexSync Then
                                If intIndexSync <= arrMTSync.Count - 1 Then clsCompareSync = CType(arrMTSync(intIndexSync), RosterItemCompare) Else clsCompareSync = Nothing
                                intLastIndexSync = intIndexSync
                            End If
                            ' Matching date and meeting type pairs the two groups into one row,
                            ' and both indexes advance. The other two branches then see the same
                            ' pair and do not fire, because neither group sorts before the other.
                            If Not clsCompareLoc Is Nothing AndAlso _
                                    Not clsCompareSync Is Nothing AndAlso _
                                    (clsCompareLoc.MeetingDate = clsCompareSync.MeetingDate And _
                                    clsCompareLoc.MeetingType = clsCompareSync.MeetingType) Then
                                grdData.Rows.Add(clsCompareLoc.Title, clsCompareLoc.Content, clsCompareSync.Content)
                                ' Deletes the local roster items for this date and type, found
                                ' through the local ID of the sync meeting type name. It then
                                ' inserts the sync group's items, mapping meeting type and role by
                                ' description and contact by SyncID. The sync-side filter uses
                                ' LookForMeetingType_Sync for the sync table's own ID.
                                grdData.Rows(grdData.Rows.Count - 1).Tag = "delete from RosterItems where RosterID = " & ResolutionInfo.RecordID & " and MeetingDate = date('" & clsCompareSync.MeetingDate.ToString("yyyy-MM-dd") & "') and MeetingTypeID = " & modDB.LookForMeetingType(clsCompareSync.MeetingType).ToString & ";" & Environment.NewLine _
                                                                        & "insert into RosterItems (RosterID, MeetingDate, MeetingTypeID, ContactID, RoleID, GroupTitle) select " & ResolutionInfo.RecordID.ToString & ", MeetingDate, (select ID from MeetingTypes where Description = (select A.Description from _sync_MeetingTypes as A where A.ID = MeetingTypeID)), (select ID from Contacts where SyncID = (select SyncID from _sync_Contacts as A where A.ID = ContactID)), (select ID from RoleTypes where Description = (select Description from _sync_RoleTypes as A where A.ID = RoleID)), GroupTitle from _sync_RosterItems where RosterID = (select ID from _sync_Rosters where SyncID = '" & EscapedSyncID() & "') and MeetingDate = date('" & clsCompareLoc.MeetingDate.ToString("yyyy-MM-dd") & "') and MeetingTypeID = " & LookForMeetingType_Sync(clsCompareSync.MeetingType) & ";"
                                intIndexLoc += 1
                                intIndexSync += 1
                            End If
                            ' A local group sorting before the current sync group (earlier date, or
                            ' the same date and an earlier meeting type, as in the sort) has no
                            ' partner, so it is shown against "(nothing)" and its Tag only deletes.
                            ' Choosing the sync side removes that local group.
                            If (Not clsCompareLoc Is Nothing And clsCompareSync Is Nothing) _
                                    OrElse (Not clsCompareLoc Is Nothing And Not clsCompareSync Is Nothing AndAlso (clsCompareLoc.MeetingDate < clsCompareSync.MeetingDate Or (clsCompareLoc.MeetingDate = clsCompareSync.MeetingDate And clsCompareLoc.MeetingType.CompareTo(clsCompareSync.MeetingType) < 0))) Then
                                ' In this case only the local side has the group; a user who picks
                                ' the sync cell removes it.
                                grdData.Rows.Add(clsCompareLoc.Title, clsCompareLoc.Content, "(nothing)")
                                grdData.Rows(grdData.Rows.Count - 1).Tag = "delete from RosterItems where RosterID = " & ResolutionInfo.RecordID & " and MeetingDate = date('" & clsCompareLoc.MeetingDate.ToString("yyyy-MM-dd") & "') and MeetingTypeID = " & LookForMeetingType(clsCompareLoc.MeetingType).ToString & ";"
                                'If the primary sync item doesn't have as many content items as the data store, move on
                                intIndexLoc += 1
                                ' Clearing the element at the end of the list lets the sync-only
                                ' branch below fire within the same pass, and makes the loop
                                ' condition able to end.
                                If intIndexLoc > arrMTLoc.Count - 1 Then clsCompareLoc = Nothing
                            End If
                            ' A sync group sorting before the current local group, or left after
                            ' the local list runs out, has no local partner.
                            If (Not clsCompareSync Is Nothing And clsCompareLoc Is Nothing) _
                                    OrElse (Not clsCompareSync Is Nothing And Not clsCompareLoc Is Nothing AndAlso (clsCompareSync.MeetingDate < clsCompareLoc.MeetingDate Or (clsCompareSync.MeetingDate = clsCompareLoc.MeetingDate And clsCompareSync.MeetingType.CompareTo(clsCompareLoc.MeetingType) < 0))) Then
                                ' Shown against "(nothing)". Its Tag deletes any local items at
                                ' that date and type before inserting the sync group, so choosing
                                ' the sync side adds it.
                                grdData.Rows.Add(clsCompareSync.Title, "(nothing)", clsCompareSync.Content)
                                ' Unlike the matched case, the delete here looks up the meeting
                                ' type with LookForMeetingType on the sync group's name, since
                                ' there is no local group to take it from.
                                grdData.Rows(grdData.Rows.Count - 1).Tag = "delete from RosterItems where RosterID = " & ResolutionInfo.RecordID & " and MeetingDate = date('" & clsCompareSync.MeetingDate.ToString("yyyy-MM-dd") & "') and MeetingTypeID = " & LookForMeetingType(clsCompareSync.MeetingType).ToString & ";" & Environment.NewLine _
                                                                        & "insert into RosterItems (RosterID, MeetingDate, MeetingTypeID, ContactID, RoleID, GroupTitle) select " & ResolutionInfo.RecordID.ToString & ", MeetingDate, (select ID from MeetingTypes where Description = (select A.Description from _sync_MeetingTypes as A where A.ID = MeetingTypeID)), (select ID from Contacts where SyncID = (select SyncID from _sync_Contacts as A where A.ID = ContactID)), (select ID from RoleTypes where Description = (select Description from _sync_RoleTypes as A where A.ID = RoleID)), GroupTitle from _sync_RosterItems where RosterID = (select ID from _sync_Rosters where SyncID = '" & EscapedSyncID() & "') and MeetingDate = date('" & clsCompareSync.MeetingDate.ToString("yyyy-MM-dd") & "') and MeetingTypeID = " & LookForMeetingType_Sync(clsCompareSync.MeetingType) & ";"
                                'If the primary sync item doesn't have as many content items as the data store, move on
                                intIndexSync += 1
                                ' Marks the sync side as used up once its index passes the end.
                                ' The loop stops only when both sides are Nothing; two empty
                                ' rosters end after one pass.
                                If intIndexSync > arrMTSync.Count - 1 Then clsCompareSync = Nothing
                            End If
                        Loop Until clsCompareLoc Is Nothing And clsCompareSync Is Nothing
                End Select

                ' Rows are resized before colouring because multi-line cells (lists, lyrics,
                ' roster groups) need their full height.
                grdData.AutoResizeRows()
                ' Must run after every row exists. It decides which rows are selectable and may
                ' close the dialog with KeepSync when nothing differs.
                SetCellColors()
        End Select

    End Sub

    ''' <summary>
    ''' Doubles single quotes so the SyncID can sit inside a SQL string literal; for example ab'c
    ''' becomes ab''c. Every generated statement uses this rather than the raw SyncID.
    ''' </summary>
    Private Function EscapedSyncID() As String
        Return Replace(ResolutionInfo.SyncID, "'", "''")
    End Function
    ''' <summary>
    ''' Builds a one-column copy from the sync table to the local row, matching both by SyncID. For
    ''' Table "Songs", field "Title" and SyncID X the result is: update Songs set [Title] = (select
    ''' [Title] from _sync_Songs where SyncID = 'X') where SyncID = 'X'.
    ''' </summary>
    Private Function AddUpdateSQL(ByVal pstrField As String) As String
        Return "update " & ResolutionInfo.Table & " set [" & pstrField & "] = (select [" & pstrField & "] from _sync_" & ResolutionInfo.Table & " where SyncID = '" & EscapedSyncID() & "') where SyncID = '" & EscapedSyncID() & "'"
    End Function
    ''' <summary>
    ''' Like AddUpdateSQL, but sets the column to a value already computed locally, such as a
    ''' translated type ID. pstrValue is inserted unquoted, so callers pass a numeric literal.
    ''' </summary>
    Private Function AddUpdateSQLWithValue(ByVal pstrField As String, ByVal pstrValue As String) As String
        Return "update " & ResolutionInfo.Table & " set [" & pstrField & "] = " & pstrValue & " where SyncID = '" & EscapedSyncID() & "'"
    End Function
    ''' <summary>
    ''' Two statements on two lines: remove every GroupItems row of this type for the local record,
    ''' then copy the sync record's group titles with the local RecordID as ItemID. Titles are
    ''' matched by text, and the sync record is found by SyncID.
    ''' </summary>
    Private Function AddGroupUpdateSQL(ByVal pstrType As String) As String
        Return "delete from GroupItems where [Type] = '" & pstrType & "' and ItemID = " & ResolutionInfo.RecordID.ToString & ";" & Environment.NewLine _
                                & "insert into GroupItems ([GroupTitle], [Type], [ItemID]) select GroupTitle, '" & pstrType & "' as [Type], " & ResolutionInfo.RecordID.ToString & " from _sync_GroupItems where [Type] = '" & pstrType & "' and ItemID = (select ID from _sync_" & ResolutionInfo.Table & " where SyncID = '" & EscapedSyncID() & "');"
    End Function
    ''' <summary>
    ''' Two statements split by a newline, and Merge relies on that layout: line one deletes the
    ''' local record's files, and line two inserts the sync record's files under the local ID. The
    ''' insert skips any sync file whose FileName and Added already appear in Files for the same
    ''' SourceIDType, on any SourceID.
    ''' </summary>
    Private Function AddFileUpdateSQL(ByVal pstrType As String) As String
        Return "delete from Files where SourceIDType = '" & pstrType & "' and SourceID = " & ResolutionInfo.RecordID.ToString & ";" & Environment.NewLine _
                                & "insert into Files (SourceIDType, SourceID, FileName, FileData, Added) select '" & pstrType & "' as SourceIDType, " & ResolutionInfo.RecordID.ToString & " as SourceID, FileName, FileData, Added from _sync_Files where SourceIDType = '" & pstrType & "' and SourceID = (select ID from _sync_" & ResolutionInfo.Table & " where SyncID = '" & EscapedSyncID() & "') and (select count(*) from Files as A where A.SourceIDType = '" & pstrType & "' and A.FileName = _sync_Files.FileName and A.Added = _sync_Files.Added) = 0;"
    End Function

    ''' <summary>
    ''' Marks every row whose local and sync texts differ as selectable ("Off" on both sides) and
    ''' greys rows that match. If no row differs, it sets Result to KeepSync and DialogResult to OK,
    ''' which closes a modally shown form without any user action.
    ''' </summary>
    Private Sub SetCellColors()

        'Will set the cell colours to disabled if the two values are the same

        Dim blnMerge As Boolean = False
        ' Cells 1 and 2 are compared as text, with DBNull treated as "". Example: a Timing row
        ' holding 5 and 5 is greyed, while 5 and 7 becomes selectable.
        For Each dr As DataGridViewRow In grdData.Rows
            'Need to check whether the original value is a null value
            If IfDBNull(dr.Cells(1).Value, "").ToString <> IfDBNull(dr.Cells(2).Value, "").ToString Then
                ' Both cells get the same shared "Off" style, so CellClick can later switch one of
                ' them to "On".
                dr.Cells(1).Style = mstyEnabledOff
                dr.Cells(2).Style = mstyEnabledOff
                blnMerge = True
            Else
                dr.Cells(1).Style = mstyDisabled
                dr.Cells(2).Style = mstyDisabled

                'We make all columns invisible in a roster that only have 1 row of data
                If ResolutionInfo.Table = "Rosters" AndAlso dr.Cells(0).Value.ToString <> "Roster name" Then
                    ' Identical roster groups are hidden to keep long rosters readable; the
                    ' "Roster name" row stays visible even when equal. Hidden rows keep the
                    ' Disabled tag, so Merge still skips them.
                    dr.Visible = False
                End If
            End If
        Next
        ' blnMerge is True as soon as any row differs, so the early KeepSync happens only when
        ' every row matched or the grid is empty.
        If Not blnMerge Then
            Result = clsSyncProcess.ResResult.KeepSync
            DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub
    ''' <summary>
    ''' Shared by "continue delete" and "keep sync". No database change is made here; KeepSync
    ''' leaves the sync process to apply the sync state.
    ''' </summary>
    Private Sub cmdContinueDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContinueDelete.Click, cmdChangeKeepSync.Click
        Result = clsSyncProcess.ResResult.KeepSync
        Me.Close()
    End Sub


    ''' <summary>
    ''' Shared by both panels. For ChangedRecord none of the cases below match, so only Result
    ''' changes. For deletions the local record is kept by giving it a new SyncID, with ChangeDate
    ''' set to the current UTC time and SyncDate set to 1900-01-01. It therefore no longer matches
    ''' the deleted sync record and reads as changed after its last sync.
    ''' </summary>
    Private Sub cmdDeleteKeepExisting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteKeepExisting.Click, cmdChangeKeepLocal.Click
        Result = clsSyncProcess.ResResult.KeepLocal
        ' Dependent records are also given a new ChangeDate where a lookup value they use is being
        ' re-issued.
        Select Case ResolutionInfo.ResolutionType
            ' Timestamps are written in the "yyyy-MM-dd HH:mm:ss" UTC form inside SQLite's
            ' datetime() so they compare correctly as date-time text.
            Case clsSyncProcess.ResType.DeletedContactReferenced
                'The contact has been deleted, so create a new contact ID and resave
                modDB.DBExecute("update Contacts set SyncID = '" & GenerateID(IDTypes.Contact, 0) & "', ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate = datetime('1900-01-01') where ID = " & ResolutionInfo.RecordID.ToString)
            Case clsSyncProcess.ResType.DeletedSongReferenced
                'The song has been deleted, so create a new song ID and resave
                modDB.DBExecute("update Songs set SyncID = '" & GenerateID(IDTypes.Song, 0) & "', ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate = datetime('1900-01-01') where ID = " & ResolutionInfo.RecordID.ToString)
            Case clsSyncProcess.ResType.DeletedCustomMsgReferenced
                'The custom message has been deleted, so create a new custom message ID and resave
                modDB.DBExecute("update CustomMessages set SyncID = '" & GenerateID(IDTypes.CustomMessage, 0) & "', ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate = datetime('1900-01-01') where ID = " & ResolutionInfo.RecordID.ToString)
            Case clsSyncProcess.ResType.DeletedRecordChanged
                Select Case ResolutionInfo.Table
                    Case "ItemTypes"
                        ' Re-issues the item type. The statement after it stamps every meeting
                        ' that uses this item type in any of its items.
                        modDB.DBExecute("update ItemTypes set SyncID = '" & GenerateID(IDTypes.ItemType, 0) & "', ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate = datetime('1900-01-01') where ID = " & ResolutionInfo.RecordID.ToString)
                        ' Meetings are found through MeetingItems.ItemTypeID, so a meeting is
                        ' stamped once no matter how many of its items use the type.
                        modDB.DBExecute("update Meetings set ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "') where ID in (select MeetingID from MeetingItems where ItemTypeID = " & ResolutionInfo.RecordID.ToString & ")")
                    Case "MeetingTypes"
                        modDB.DBExecute("update MeetingTypes set SyncID = '" & GenerateID(IDTypes.MeetingType, 0) & "', ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate = datetime('1900-01-01') where ID = " & ResolutionInfo.RecordID.ToString)
                        ' Meetings reference their type directly through MeetingTypeID.
                        modDB.DBExecute("update Meetings set ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "') where MeetingTypeID = " & ResolutionInfo.RecordID.ToString)
                    Case "ResourceTypes"
                        modDB.DBExecute("update ResourceTypes set SyncID = '" & GenerateID(IDTypes.ResourceType, 0) & "', ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate = datetime('1900-01-01') where ID = " & ResolutionInfo.RecordID.ToString)
                        ' Resources reference their type directly through TypeID.
                        modDB.DBExecute("update Resources set ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "') where TypeID = " & ResolutionInfo.RecordID.ToString)
                    Case "RoleTypes"
                        modDB.DBExecute("update RoleTypes set SyncID = '" & GenerateID(IDTypes.RoleType, 0) & "', ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate = datetime('1900-01-01') where ID = " & ResolutionInfo.RecordID.ToString)
                        ' A role can appear in meeting teams and in roster items, so both parents
                        ' are stamped: meetings here and rosters in the next statement.
                        modDB.DBExecute("update Meetings set ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "') where ID in (select MeetingID from MeetingTeam where RoleID = " & ResolutionInfo.RecordID.ToString & ")")
                        ' Rosters are found through RosterItems.RoleID.
                        modDB.DBExecute("update Rosters set ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "') where ID in (select RosterID from RosterItems where RoleID = " & ResolutionInfo.RecordID.ToString & ")")
                    Case "Themes"
                        ' Re-issues the theme record; songs refer to themes by text, not by ID, so
                        ' they are found by the text match that follows.
                        modDB.DBExecute("update Themes set SyncID = '" & GenerateID(IDTypes.Theme, 0) & "', ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate = datetime('1900-01-01') where ID = " & ResolutionInfo.RecordID.ToString)
                        ' Songs are matched by substring on the theme text in Field1, so a theme
                        ' "Hope" also touches songs whose Themes holds "Hopeful".
                        modDB.DBExecute("update Songs set ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "') where Themes like '%" & Replace(ResolutionInfo.Field1, "'", "''") & "%'")
                    Case "GroupTitles"
                        modDB.DBExecute("update GroupTitles set SyncID = '" & GenerateID(IDTypes.GroupTitle, 0) & "', ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate = datetime('1900-01-01') where ID = " & ResolutionInfo.RecordID.ToString)
                        ' Field1 holds the group title text and Field2 its type; only the branch
                        ' matching Field2 runs. Contact titles also touch rosters, because
                        ' RosterItems.GroupTitle stores the title text.
                        If ResolutionInfo.Field2 = "CONTACT" Then
                            ' Any quote in the title is doubled for the SQL literal, as
                            ' EscapedSyncID does for SyncIDs.
                            modDB.DBExecute("update Rosters set ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "') where ID in (select RosterID from RosterItems where GroupTitle = '" & Replace(ResolutionInfo.Field1, "'", "''") & "')")
                            modDB.DBExecute("update Contacts set ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "') where ID in (select ItemID from GroupItems where GroupTitle = '" & Replace(ResolutionInfo.Field1, "'", "''") & "' and [Type] = '" & ResolutionInfo.Field2 & "')")
                        End If
                        If ResolutionInfo.Field2 = "SONG" Then
                            modDB.DBExecute("update Songs set ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "') where ID in (select ItemID from GroupItems where GroupTitle = '" & Replace(ResolutionInfo.Field1, "'", "''") & "' and [Type] = '" & ResolutionInfo.Field2 & "')")
                        End If
                        If ResolutionInfo.Field2 = "MEETING" Then
                            modDB.DBExecute("update Meetings set ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "') where ID in (select ItemID from GroupItems where GroupTitle = '" & Replace(ResolutionInfo.Field1, "'", "''") & "' and [Type] = '" & ResolutionInfo.Field2 & "')")
                        End If
                        If ResolutionInfo.Field2 = "RESOURCE" Then
                            modDB.DBExecute("update Resources set ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "') where ID in (select ItemID from GroupItems where GroupTitle = '" & Replace(ResolutionInfo.Field1, "'", "''") & "' and [Type] = '" & ResolutionInfo.Field2 & "')")
                        End If
                    ' Entity tables need only their own record re-issued; no dependants are
                    ' stamped here.
                    Case "Songs"
                        modDB.DBExecute("update Songs set SyncID = '" & GenerateID(IDTypes.Song, 0) & "', ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate = datetime('1900-01-01') where ID = " & ResolutionInfo.RecordID.ToString)
                    Case "Contacts"
                        modDB.DBExecute("update Contacts set SyncID = '" & GenerateID(IDTypes.Contact, 0) & "', ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate = datetime('1900-01-01') where ID = " & ResolutionInfo.RecordID.ToString)
                    Case "Meetings"
                        modDB.DBExecute("update Meetings set SyncID = '" & GenerateID(IDTypes.Meeting, 0) & "', ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate = datetime('1900-01-01') where ID = " & ResolutionInfo.RecordID.ToString)
                    Case "Resources"
                        modDB.DBExecute("update Resources set SyncID = '" & GenerateID(IDTypes.Resource, 0) & "', ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate = datetime('1900-01-01') where ID = " & ResolutionInfo.RecordID.ToString)
                    Case "Rosters"
                        modDB.DBExecute("update Rosters set SyncID = '" & GenerateID(IDTypes.Roster, 0) & "', ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate = datetime('1900-01-01') where ID = " & ResolutionInfo.RecordID.ToString)
                    Case "CustomMessages"
                        modDB.DBExecute("update CustomMessages set SyncID = '" & GenerateID(IDTypes.CustomMessage, 0) & "', ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "'), SyncDate = datetime('1900-01-01') where ID = " & ResolutionInfo.RecordID.ToString)
                End Select
        End Select
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by both panels; Abort is returned with no database change.
    ''' </summary>
    Private Sub cmdDeleteAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteAbort.Click, cmdChangeAbort.Click
        Result = clsSyncProcess.ResResult.Abort
        Me.Close()
    End Sub

#End Region

#Region "Changed local and synced records"

    ''' <summary>
    ''' Makes a row's two data cells act as a pair of radio buttons. Clicking one side turns the
    ''' other side from "On" to "Off", then turns the clicked side from "Off" to "On". Example: if
    ''' the local cell is On and the sync cell is clicked, local becomes Off and sync becomes On.
    ''' Clicking an already-On cell changes nothing, and Disabled or FileMerge cells are never
    ''' altered.
    ''' </summary>
    Private Sub grdData_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdData.CellClick

        'We want the user to be able to click on either of the data cells to toggle between on and off. If they click on it, then set it to the opposite colour to the current.
        'Columns: 0 = Field name
        '1 = Local data
        '2 = Sync data

        Dim intCol As Integer = 1
        ' intCol is the opposite data column: a click in column 1 gives 2, and a click in column 2
        ' keeps the default 1.
        If e.ColumnIndex = 1 Then intCol = 2

        ' Column 0 (the field label) and the header row (RowIndex −1) are ignored.
        If e.ColumnIndex <> 0 AndAlso e.RowIndex <= grdData.Rows.Count - 1 AndAlso e.RowIndex >= 0 Then
            'Only process if it is a valid row (ie not header row) and valid column (ie not the fields name column)
            If grdData.Rows(e.RowIndex).Cells(intCol).Style.Tag.ToString = "On" Then
                ' The opposite side is cleared first so at most one side of a row is On.
                grdData.Rows(e.RowIndex).Cells(intCol).Style = mstyEnabledOff
            End If

            ' The clicked cell is only promoted from Off; this check is what leaves Disabled and
            ' FileMerge cells untouched.
            If grdData.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.Tag.ToString = "Off" Then
                grdData.Rows(e.RowIndex).Cells(e.ColumnIndex).Style = mstyEnabledOn
            End If
        End If

    End Sub

    ''' <summary>
    ''' Applies the user's choices: it refuses to run while any selectable row has no side chosen,
    ''' runs the Tag SQL of rows where the sync side is On, and handles a combined Files row
    ''' separately. Rows where the local side is On need nothing, since the local data is already in
    ''' place. It ends with KeepLocal.
    ''' </summary>
    Private Sub cmdChangeMerge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeMerge.Click
        'Need to make sure that the user has selected a change for each row
        Dim blnSelectMade As Boolean = False
        ' blnSelectMade becomes True when an enabled row still has both cells Off. A FileMerge row
        ' passes, because its tag is neither Disabled nor Off.
        For Each drValue As DataGridViewRow In grdData.Rows
            ' Only cell 1 is tested for Disabled, because SetCellColors and the file checkbox
            ' always style both cells of a row together.
            If drValue.Cells(1).Style.Tag.ToString <> "Disabled" AndAlso (drValue.Cells(1).Style.Tag.ToString = "Off" And drValue.Cells(2).Style.Tag.ToString = "Off") Then blnSelectMade = True
        Next
        If blnSelectMade Then
            MessageBox.Show("In order to merge the records you must select which of the differences you want to accept. Click on one of the white cells in each row to select the data to keep.", "Merge data not selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Second pass, reached only when every selectable row has a choice; the statements run in
        ' the grid's row order.
        For Each drValue As DataGridViewRow In grdData.Rows
            If drValue.Cells(1).Style.Tag.ToString <> "Disabled" Then
                ' A sync cell marked On runs the row's full Tag. For multi-statement tags that
                ' means the delete and then the insert.
                If drValue.Cells(2).Style.Tag.ToString = "On" Then
                    modDB.DBExecute(drValue.Tag.ToString)
                End If
                ' A combined Files row has both cells tagged FileMerge, so the On test above never
                ' fires for it and only this branch runs.
                If drValue.Cells(1).Style.Tag.ToString = "FileMerge" Then
                    ' Takes element 1 of the Tag split on the newline. With AddFileUpdateSQL's
                    ' layout of delete line then insert line, and zero-based results, that is the
                    ' insert alone, which adds the sync files without deleting the local ones.
                    modDB.DBExecute(SplitEx(drValue.Tag.ToString, Environment.NewLine)(1))

                    'Tidy up anything that may have been saved to the files table that is a duplicate
                    'First only works with files. Need to add a case statement if you add more files.
                    If ResolutionInfo.Table = "Songs" Then Call CleanUpDuplicateFiles("SONG", ResolutionInfo.RecordID)
                    ' The record type strings match those passed to AddFileRow for each table, so
                    ' the cleanup looks at the same Files rows the insert wrote.
                    If ResolutionInfo.Table = "Contacts" Then Call CleanUpDuplicateFiles("CONTACT", ResolutionInfo.RecordID)
                    If ResolutionInfo.Table = "Resources" Then Call CleanUpDuplicateFiles("RESOURCE", ResolutionInfo.RecordID)
                    If ResolutionInfo.Table = "Meetings" Then Call CleanUpDuplicateFiles("MEETING", ResolutionInfo.RecordID)
                End If
            End If
        Next

        ' Merge always reports KeepLocal, because the chosen sync values have already been written
        ' into the local tables.
        Result = clsSyncProcess.ResResult.KeepLocal
        Me.Close()

    End Sub

    ''' <summary>
    ''' Builds the single Files row: one line per file with its name, its size in thousands of bytes
    ''' and its Added date when set. The row is added only if either side has files, and the combine
    ''' checkbox is revealed only when the two lists differ.
    ''' </summary>
    Private Sub AddFileRow(ByVal pstrType As String, ByRef paLocalFiles As List(Of clsFile), ByRef paSyncFiles As List(Of clsFile))

        ' strValue collects the local file lines and strFileValue the sync lines; both stay ""
        ' when their list is empty.
        Dim strValue As String = ""
        Dim strFileValue As String = ""

        'Now add the files
        For Each cFile As clsFile In paLocalFiles
            ' Each file is reloaded by its ID before its data length is read for the size shown.
            cFile.LoadRecord(cFile.ID, True)
            ' Size is Length / 1000 formatted "#,##0.00"; for example, 2,345,678 bytes shows as
            ' "2,345.68k". Added is converted to local time for display.
            strValue &= IIf(strValue = "", "", Environment.NewLine).ToString & cFile.Filename & " (" & ((cFile.FileData.Length) / 1000).ToString("#,##0.00") & "k)" & IIf(cFile.Added <> gdteNull, " Added " & cFile.Added.ToLocalTime.ToString(gsDateFormat), "").ToString
        Next
        ' Each element of the sync list is cast to clsSyncFile so its sync-side loader can be
        ' used.
        For Each cSyncFile As clsSyncFile In paSyncFiles
            ' Loads from the sync file tables through LoadRecord_Sync, by the sync file's own ID.
            cSyncFile.LoadRecord_Sync(cSyncFile.ID, True)
            strFileValue &= IIf(strFileValue = "", "", Environment.NewLine).ToString & cSyncFile.Filename & " (" & ((cSyncFile.FileData.Length) / 1000).ToString("#,##0.00") & "k)" & IIf(cSyncFile.Added <> gdteNull, " Added " & cSyncFile.Added.ToLocalTime.ToString(gsDateFormat), "").ToString
        Next
        ' With no files on either side no row is added, so Merge never sees a Files row for that
        ' record.
        If strValue <> "" Or strFileValue <> "" Then
            If strValue = "" Then strValue = "(none)"
            If strFileValue = "" Then strFileValue = "(none)"
            grdData.Rows.Add("Files", strValue, strFileValue)
            ' Tagged with the two-line delete/insert SQL. Choosing the sync cell replaces the
            ' local files, and combining runs only the insert line.
            grdData.Rows(grdData.Rows.Count - 1).Tag = AddFileUpdateSQL(pstrType)

            'Only allow a merge if the files are different
            If strValue <> strFileValue Then
                ' Compared as display text, so equal names, sizes and dates on both sides count as
                ' identical and no combine option is offered.
                chkCombineFiles.Visible = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Switches the Files row between combine mode and normal selection. Ticking the box styles
    ''' both cells FileMerge, which CellClick cannot change. Unticking resets both to Off, so the
    ''' user must pick a side again before Merge accepts.
    ''' </summary>
    Private Sub chkCombineFiles_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCombineFiles.CheckedChanged

        ' The row is found by its label "Files", the same text AddFileRow gives it.
        If chkCombineFiles.Checked Then
            For Each drValue As DataGridViewRow In grdData.Rows
                If drValue.Cells(0).Value.ToString = "Files" Then
                    drValue.Cells(1).Style = mstyFileMerge
                    drValue.Cells(2).Style = mstyFileMerge
                End If
            Next
        End If

        ' Resets to Off rather than to the earlier choice, so any previous pick on the Files row
        ' is lost.
        If Not chkCombineFiles.Checked Then
            For Each drValue As DataGridViewRow In grdData.Rows
                If drValue.Cells(0).Value.ToString = "Files" Then
                    drValue.Cells(1).Style = mstyEnabledOff
                    drValue.Cells(2).Style = mstyEnabledOff
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Removes files of one record that repeat both name and content after a combine. Every ordered
    ''' pair is compared and the later duplicate is deleted, so the first copy in reader order
    ''' survives.
    ''' </summary>
    Private Sub CleanUpDuplicateFiles(ByVal pstrRecType As String, ByVal pintID As Integer)

        Dim drSQL As SQLiteDataReader
        Dim aFiles As New ArrayList
        Dim cFile As clsFile
        Dim aDeletedFiles As New ArrayList
        Dim intCount As Integer
        Dim intIndex2 As Integer
        Dim cFile2 As clsFile
        Dim intDelKey As Integer

        'First get all the files
        drSQL = DBDataReader("select ID from Files where SourceIDType = '" & pstrRecType & "' and SourceID = " & pintID.ToString, False)
        ' Each Files row is reloaded with its data, because the comparison below needs the bytes.
        While drSQL.Read
            cFile = New clsFile
            cFile.LoadRecord(CType(drSQL("ID"), Integer), True)
            aFiles.Add(cFile)
            cFile = Nothing
        End While
        drSQL.Close()

        'Add the records to an array to delete
        For intCount = 0 To aFiles.Count - 1
            ' Compares each file with every later one only, so each pair is checked once.
            cFile = CType(aFiles(intCount), clsFile)
            ' With three identical files A, B and C, the pairs (A,B), (A,C) and (B,C) list B, C
            ' and C; the repeated C produces a DELETE that finds no row the second time.
            For intIndex2 = (intCount + 1) To aFiles.Count - 1
                If intCount <> intIndex2 Then
                    cFile2 = CType(aFiles(intIndex2), clsFile)
                    ' Content is compared through Base64 text, which is equal exactly when the
                    ' byte arrays are equal. A file with the same name but different content is
                    ' kept.
                    If cFile.Filename = cFile2.Filename And Convert.ToBase64String(cFile.FileData) = Convert.ToBase64String(cFile2.FileData) Then
                        ' Deletions are collected first and run after the scan, so the list being
                        ' compared is not changed mid-loop.
                        aDeletedFiles.Add(cFile2.ID)
                    End If
                End If
            Next
        Next

        'Clear memory
        aFiles.Clear()
        ' The loaded file objects with their data are released before the deletes run.
        aFiles = Nothing

        'Delete unused file entries
        For Each intDelKey In aDeletedFiles
            ' Deletes by primary key, one statement per collected ID.
            modDB.DBExecute("DELETE FROM Files WHERE ID=" & intDelKey)
        Next

    End Sub

#End Region

End Class
