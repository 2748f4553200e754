' Handles one meeting item in the _sync_ tables: writing it as a row, mapping its song and type
' IDs to local ones, and formatting it as a line of text. SaveRecord only inserts, so the caller
' must delete the meeting's old item rows first, as clsSyncMeeting.SaveRecord does.
Imports System.Data.SQLite

Public Class clsSyncMeetingItem
    Inherits clsMeetingItem

    ''' <summary>
    ''' When SongID is non-zero the description is stored empty and the song ID is written;
    ''' otherwise the description is stored and SongID is NULL. For SongID 12 that part reads '',
    ''' 12. Always returns True.
    ''' </summary>
    Public Overrides Function SaveRecord() As Boolean
        DBExecute("insert into _sync_MeetingItems (MeetingID, ItemTypeID, Sequence, Description, SongID, ItemTime, Notes, FileName, StartPoint, EndPoint) " &
                                            "VALUES (" &
                                            MeetingID.ToString & ", " &
                                            TypeID.ToString & ", " &
                                            Sequence.ToString & ", " &
                                            IIf(SongID <> 0, "'', " & SongID.ToString, "'" & Description.Replace("'", "''") & "', NULL").ToString & ", " &
                                            "'" & Time.ToString.Replace("'", "''") & "', " &
                                            "'" & Notes.Replace("'", "''") & "', " &
                                            "'" & MediaFile.Replace("'", "''") & "', " &
                                            MediaStart.ToString & ", " &
                                            MediaEnd.ToString & ")")


        Return True
    End Function

    Public Sub LoadLocalValues()
        'when items are downloaded the ids for songs and types are those on the server
        'load equivalent ids for the client
        Dim lstrLocalID As String = ""

        If SongID <> 0 Then
            lstrLocalID = ReturnKeyValue("select Songs.ID from Songs where SyncID = (select A.SyncID from _sync_Songs as A where A.ID = " & SongID & ")")
            ' An empty result means no local song has that SyncID, so the server ID is kept.
            If lstrLocalID <> "" Then SongID = ValInt(lstrLocalID)
        End If
        ' Item types are matched by description rather than by ID, and this runs for every item,
        ' not only songs.
        lstrLocalID = ReturnKeyValue("select ItemTypes.ID from ItemTypes where Description = (select A.Description from _sync_ItemTypes as A where A.ID = " & TypeID & ")")
        If lstrLocalID <> "" Then TypeID = ValInt(lstrLocalID)
    End Sub

    Public Overrides Function DisplayText(ByVal pblnEnhanced As Boolean) As String
        Dim lstrSong As String = ""
        Dim lcSong As New clsSyncSong

        Dim lstrItemType As String = GetItemType_Sync(Me.TypeID)

        ' The branch is chosen by the type's description text, not its ID.
        Select Case lstrItemType
            Case "Song"
                lcSong = New clsSyncSong
                'load song
                lcSong.LoadRecord(Me.SongID)
                ' Key, tempo and beat appear only when set; for key G and tempo fast with no beat
                ' this gives Key: G  Tempo: fast after trimming.
                Dim lstrSongKey As String = (IIf(lcSong.KeySignature <> "", "Key: " & lcSong.KeySignature & "  ", "").ToString & IIf(lcSong.Tempo <> "", "Tempo: " & lcSong.Tempo & "  ", "").ToString & IIf(lcSong.Beat <> "", "Beat: " & lcSong.Beat, "").ToString).Trim
                ' With pblnEnhanced, the time and a tab lead the line, and the notes follow on new
                ' lines indented two tabs, with each embedded line break re-indented the same way.
                lstrSong &= IIf(pblnEnhanced = True, Me.Time & vbTab, "").ToString &
                            "Song: " & lcSong.Title & IIf(lcSong.OverheadNumber <> 0, "  (OHD: " & lcSong.OverheadNumber & ")", "").ToString &
                            IIf(lcSong.Source <> "", "  (Source: " & lcSong.Source & IIf(lcSong.SourceNumber <> 0, " #" & lcSong.SourceNumber.ToString, "").ToString & ")", "").ToString &
                            IIf(lstrSongKey <> "", "  (" & lstrSongKey & ")", "").ToString &
                            IIf(pblnEnhanced And Me.Notes <> "", Environment.NewLine & vbTab & vbTab & Me.Notes.Replace(Environment.NewLine, Environment.NewLine & vbTab & vbTab), "").ToString
                lcSong = Nothing

            Case "Media"
                ' Start and end points are shown in seconds only when non-zero.
                lstrSong &= IIf(pblnEnhanced = True, Me.Time & vbTab, "").ToString &
                            Me.Description & IIf(Me.MediaStart <> 0 Or Me.MediaEnd <> 0,
                                                 (IIf(Me.MediaStart <> 0, " (Start: " & Me.MediaStart.ToString & " sec)", "").ToString &
                                                 IIf(Me.MediaEnd <> 0, " (End: " & Me.MediaEnd.ToString & " sec)", "").ToString), "").ToString &
                            IIf(pblnEnhanced And Me.Notes <> "", Environment.NewLine & vbTab & vbTab & Me.Notes.Replace(Environment.NewLine, Environment.NewLine & vbTab & vbTab), "").ToString
            Case Else
                lstrSong &= IIf(pblnEnhanced = True, Me.Time & vbTab, "").ToString &
                            Me.Description &
                            IIf(pblnEnhanced And Me.Notes <> "", Environment.NewLine & vbTab & vbTab & Me.Notes.Replace(Environment.NewLine, Environment.NewLine & vbTab & vbTab), "").ToString
        End Select
        Return lstrSong

    End Function


End Class
