''' <summary>
''' Keeps four in-memory lists of bookmarked record IDs, one each for songs, meetings, contacts and
''' resources, and mirrors them to the Bookmarks table. Each list is an Integer array that never
''' becomes empty. A reset leaves one slot holding 0, and 0 marks an unused slot, so the Add methods
''' fill a zero slot before growing and the query members skip zeros. LoadRecords replaces all four
''' lists from the table, callers then read or edit them through the Add, Remove, Is...Marked, Get
''' and Total members, and SaveBookmarks rewrites the table from the lists. The constructor does the
''' same reset, so every list has a slot 0 from the start.
''' </summary>
Public Class clsBookmarks
    ''' <summary>
    ''' Song IDs. A slot holding 0 is unused, and the array always has at least one slot. AddSong
    ''' does not check for an ID already present, so the same ID can appear twice.
    ''' </summary>
    Private mlngSongMarked() As Integer
    ''' <summary>
    ''' Meeting IDs, kept under the same rules as the song list.
    ''' </summary>
    Private mlngMeetingMarked() As Integer
    ''' <summary>
    ''' Contact IDs, kept under the same rules as the song list.
    ''' </summary>
    Private mlngContactMarked() As Integer
    ''' <summary>
    ''' Resource IDs, kept under the same rules as the song list.
    ''' </summary>
    Private mlngResourceMarked() As Integer

    ''' <summary>
    ''' Builds a pipe-separated list of the nonzero song IDs in array order. For example, {5, 0, 9}
    ''' gives "5|9", and the reset state {0} gives "".
    ''' </summary>
    Public ReadOnly Property MarkedSongs As String
        Get
            Dim lngCount As Integer
            Dim strMarked As String

            strMarked = ""
            For lngCount = 0 To mlngSongMarked.Length - 1
                If mlngSongMarked(lngCount) <> 0 Then
                    ' IIf evaluates both branches and returns Object, so CType turns the result
                    ' back into a String. The separator is left out only while nothing has been
                    ' appended yet.
                    strMarked &= CType(IIf(strMarked = "", "", "|"), String) & mlngSongMarked(lngCount).ToString
                End If
            Next lngCount

            Return strMarked

        End Get
    End Property

    ''' <summary>
    ''' Same format as MarkedSongs, built from the meeting list.
    ''' </summary>
    Public ReadOnly Property MarkedMeetings As String
        Get
            Dim lngCount As Integer
            Dim strMarked As String

            strMarked = ""
            For lngCount = 0 To mlngMeetingMarked.Length - 1
                If mlngMeetingMarked(lngCount) <> 0 Then
                    strMarked &= CType(IIf(strMarked = "", "", "|"), String) & mlngMeetingMarked(lngCount).ToString
                End If
            Next lngCount

            Return strMarked

        End Get
    End Property

    ''' <summary>
    ''' Same format as MarkedSongs, built from the contact list.
    ''' </summary>
    Public ReadOnly Property MarkedContacts As String
        Get
            Dim lngCount As Integer
            Dim strMarked As String

            strMarked = ""
            For lngCount = 0 To mlngContactMarked.Length - 1
                If mlngContactMarked(lngCount) <> 0 Then
                    strMarked &= CType(IIf(strMarked = "", "", "|"), String) & mlngContactMarked(lngCount).ToString
                End If
            Next lngCount

            Return strMarked

        End Get
    End Property

    ''' <summary>
    ''' Same format as MarkedSongs, built from the resource list.
    ''' </summary>
    Public ReadOnly Property MarkedResources As String
        Get
            Dim lngCount As Integer
            Dim strMarked As String

            strMarked = ""
            For lngCount = 0 To mlngResourceMarked.Length - 1
                If mlngResourceMarked(lngCount) <> 0 Then
                    strMarked &= CType(IIf(strMarked = "", "", "|"), String) & mlngResourceMarked(lngCount).ToString
                End If
            Next lngCount

            Return strMarked

        End Get
    End Property

    ''' <summary>
    ''' Scans the whole list without stopping at a match and returns True if any slot equals the ID.
    ''' </summary>
    Public Function IsSongMarked(plngSongID As Integer) As Boolean
        Dim lngCount As Integer

        IsSongMarked = False

        ' 0 is the empty-slot marker, so asking about ID 0 returns False instead of matching an
        ' unused slot.
        If plngSongID = 0 Then Exit Function

        For lngCount = 0 To mlngSongMarked.Length - 1
            If mlngSongMarked(lngCount) = plngSongID Then
                IsSongMarked = True
            End If
        Next lngCount

    End Function

    ''' <summary>
    ''' Same lookup as IsSongMarked, over the meeting list, and ID 0 is never reported as marked.
    ''' </summary>
    Public Function IsMeetingMarked(plngMeetingID As Integer) As Boolean
        Dim lngCount As Integer

        IsMeetingMarked = False

        If plngMeetingID = 0 Then Exit Function

        For lngCount = 0 To mlngMeetingMarked.Length - 1
            If mlngMeetingMarked(lngCount) = plngMeetingID Then
                IsMeetingMarked = True
            End If
        Next lngCount

    End Function

    ''' <summary>
    ''' Same lookup as IsSongMarked, over the contact list.
    ''' </summary>
    Public Function IsContactMarked(plngContactID As Integer) As Boolean
        Dim lngCount As Integer

        IsContactMarked = False

        If plngContactID = 0 Then Exit Function

        For lngCount = 0 To mlngContactMarked.Length - 1
            If mlngContactMarked(lngCount) = plngContactID Then
                IsContactMarked = True
            End If
        Next lngCount

    End Function

    ''' <summary>
    ''' Same lookup as IsSongMarked, over the resource list.
    ''' </summary>
    Public Function IsResourceMarked(plngResourceID As Integer) As Boolean
        Dim lngCount As Integer

        IsResourceMarked = False

        If plngResourceID = 0 Then Exit Function

        For lngCount = 0 To mlngResourceMarked.Length - 1
            If mlngResourceMarked(lngCount) = plngResourceID Then
                IsResourceMarked = True
            End If
        Next lngCount

    End Function

    ''' <summary>
    ''' Returns the ID at a zero-based slot. An index past the end leaves the result at Integer's
    ''' default, so it returns 0, the same value as an empty slot.
    ''' </summary>
    Public Function GetSong(plngIndex As Integer) As Integer
        If plngIndex <= mlngSongMarked.Length - 1 Then
            GetSong = mlngSongMarked(plngIndex)
        End If
    End Function

    ''' <summary>
    ''' Same slot read as GetSong, for meetings; an index past the end returns 0.
    ''' </summary>
    Public Function GetMeeting(plngIndex As Integer) As Integer
        If plngIndex <= mlngMeetingMarked.Length - 1 Then
            GetMeeting = mlngMeetingMarked(plngIndex)
        End If
    End Function

    ''' <summary>
    ''' Same slot read as GetSong, for contacts.
    ''' </summary>
    Public Function GetContact(plngIndex As Integer) As Integer
        If plngIndex <= mlngContactMarked.Length - 1 Then
            GetContact = mlngContactMarked(plngIndex)
        End If
    End Function

    ''' <summary>
    ''' Same slot read as GetSong, for resources.
    ''' </summary>
    Public Function GetResource(plngIndex As Integer) As Integer
        If plngIndex <= mlngResourceMarked.Length - 1 Then
            GetResource = mlngResourceMarked(plngIndex)
        End If
    End Function


    ''' <summary>
    ''' Reports 0 for the reset state of a single zero slot, and otherwise the array length. A
    ''' longer array is counted in full, including any slot that holds 0. `And` evaluates both
    ''' sides, and reading slot 0 works because the array always has one.
    ''' </summary>
    Public ReadOnly Property TotalSongs() As Integer
        Get
            If mlngSongMarked.Length = 1 And mlngSongMarked(0) = 0 Then
                Return 0
            Else
                Return mlngSongMarked.Length
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same count rule as TotalSongs, for meetings.
    ''' </summary>
    Public ReadOnly Property TotalMeetings() As Integer
        Get
            If mlngMeetingMarked.Length = 1 And mlngMeetingMarked(0) = 0 Then
                Return 0
            Else
                Return mlngMeetingMarked.Length
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same count rule as TotalSongs, for contacts.
    ''' </summary>
    Public ReadOnly Property TotalContacts() As Integer
        Get
            If mlngContactMarked.Length = 1 And mlngContactMarked(0) = 0 Then
                Return 0
            Else
                Return mlngContactMarked.Length
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same count rule as TotalSongs, for resources.
    ''' </summary>
    Public ReadOnly Property TotalResources() As Integer
        Get
            If mlngResourceMarked.Length = 1 And mlngResourceMarked(0) = 0 Then
                Return 0
            Else
                Return mlngResourceMarked.Length
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the song list to one zero slot, which TotalSongs reports as 0. The table keeps its
    ''' rows until SaveBookmarks runs.
    ''' </summary>
    Public Sub ResetBookmarkedSongs()
        ReDim mlngSongMarked(0)
    End Sub

    Public Sub ResetBookmarkedMeetings()
        ReDim mlngMeetingMarked(0)
    End Sub

    Public Sub ResetBookmarkedContacts()
        ReDim mlngContactMarked(0)
    End Sub

    Public Sub ResetBookmarkedResources()
        ReDim mlngResourceMarked(0)
    End Sub

    ''' <summary>
    ''' Fills the first zero slot if there is one, and otherwise grows the array by one. For
    ''' example, {0} with AddSong(7) gives {7}; AddSong(9) then finds no zero and grows the array to
    ''' {7, 9}.
    ''' </summary>
    Public Sub AddSong(plngData As Integer)
        Dim lngCount As Integer
        For lngCount = 0 To mlngSongMarked.Length - 1
            If mlngSongMarked(lngCount) = 0 Then
                mlngSongMarked(lngCount) = plngData
                Exit Sub
            End If
        Next
        ' ReDim Preserve takes the new upper bound, so passing the old length adds exactly one
        ' slot, which the next statement fills.
        ReDim Preserve mlngSongMarked(mlngSongMarked.Length)
        mlngSongMarked(mlngSongMarked.Length - 1) = plngData
    End Sub

    ''' <summary>
    ''' Removes only the first slot equal to the ID by shifting later slots down and shrinking the
    ''' array by one. An ID that is not present leaves the list unchanged. For example, removing 7
    ''' from {7, 9} shifts it to {9, 9} and then shrinks it to {9}.
    ''' </summary>
    Public Sub RemoveSong(plngData As Integer)
        Dim lngCount1 As Integer
        Dim lngCount2 As Integer

        ' A one-slot list is zeroed instead of shrunk, so the array never reaches zero length and
        ' returns to the reset state. For example, removing 9 from {9} gives {0}.
        If mlngSongMarked.Length = 1 And mlngSongMarked(0) = plngData Then
            mlngSongMarked(0) = 0
            Exit Sub
        End If

        For lngCount1 = 0 To mlngSongMarked.Length - 1
            If mlngSongMarked(lngCount1) = plngData Then
                For lngCount2 = lngCount1 + 1 To mlngSongMarked.Length - 1
                    mlngSongMarked(lngCount2 - 1) = mlngSongMarked(lngCount2)
                Next
                ' An upper bound of Length - 2 drops the last slot, which after the shift holds a
                ' copy of its neighbour.
                ReDim Preserve mlngSongMarked(mlngSongMarked.Length - 2)
                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same fill-then-grow rule as AddSong, for meetings, with no duplicate check.
    ''' </summary>
    Public Sub AddMeeting(plngData As Integer)
        Dim lngCount As Integer
        For lngCount = 0 To mlngMeetingMarked.Length - 1
            If mlngMeetingMarked(lngCount) = 0 Then
                mlngMeetingMarked(lngCount) = plngData
                Exit Sub
            End If
        Next
        ReDim Preserve mlngMeetingMarked(mlngMeetingMarked.Length)
        mlngMeetingMarked(mlngMeetingMarked.Length - 1) = plngData
    End Sub

    ''' <summary>
    ''' Same shift-and-shrink removal as RemoveSong, for meetings.
    ''' </summary>
    Public Sub RemoveMeeting(plngData As Integer)
        Dim lngCount1 As Integer
        Dim lngCount2 As Integer

        ' A single matching slot is zeroed so the array keeps its one slot.
        If mlngMeetingMarked.Length = 1 And mlngMeetingMarked(0) = plngData Then
            mlngMeetingMarked(0) = 0
            Exit Sub
        End If

        For lngCount1 = 0 To mlngMeetingMarked.Length - 1
            If mlngMeetingMarked(lngCount1) = plngData Then
                For lngCount2 = lngCount1 + 1 To mlngMeetingMarked.Length - 1
                    mlngMeetingMarked(lngCount2 - 1) = mlngMeetingMarked(lngCount2)
                Next
                ReDim Preserve mlngMeetingMarked(mlngMeetingMarked.Length - 2)
                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same fill-then-grow rule as AddSong, for contacts.
    ''' </summary>
    Public Sub AddContact(plngData As Integer)
        Dim lngCount As Integer
        For lngCount = 0 To mlngContactMarked.Length - 1
            If mlngContactMarked(lngCount) = 0 Then
                mlngContactMarked(lngCount) = plngData
                Exit Sub
            End If
        Next
        ReDim Preserve mlngContactMarked(mlngContactMarked.Length)
        mlngContactMarked(mlngContactMarked.Length - 1) = plngData
    End Sub

    ''' <summary>
    ''' Same shift-and-shrink removal as RemoveSong, for contacts.
    ''' </summary>
    Public Sub RemoveContact(plngData As Integer)
        Dim lngCount1 As Integer
        Dim lngCount2 As Integer

        If mlngContactMarked.Length = 1 And mlngContactMarked(0) = plngData Then
            mlngContactMarked(0) = 0
            Exit Sub
        End If

        For lngCount1 = 0 To mlngContactMarked.Length - 1
            If mlngContactMarked(lngCount1) = plngData Then
                For lngCount2 = lngCount1 + 1 To mlngContactMarked.Length - 1
                    mlngContactMarked(lngCount2 - 1) = mlngContactMarked(lngCount2)
                Next
                ReDim Preserve mlngContactMarked(mlngContactMarked.Length - 2)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same fill-then-grow rule as AddSong, for resources.
    ''' </summary>
    Public Sub AddResource(plngData As Integer)
        Dim lngCount As Integer
        For lngCount = 0 To mlngResourceMarked.Length - 1
            If mlngResourceMarked(lngCount) = 0 Then
                mlngResourceMarked(lngCount) = plngData
                Exit Sub
            End If
        Next
        ReDim Preserve mlngResourceMarked(mlngResourceMarked.Length)
        mlngResourceMarked(mlngResourceMarked.Length - 1) = plngData
    End Sub

    ''' <summary>
    ''' Same shift-and-shrink removal as RemoveSong, for resources.
    ''' </summary>
    Public Sub RemoveResource(plngData As Integer)
        Dim lngCount1 As Integer
        Dim lngCount2 As Integer

        If mlngResourceMarked.Length = 1 And mlngResourceMarked(0) = plngData Then
            mlngResourceMarked(0) = 0
            Exit Sub
        End If

        For lngCount1 = 0 To mlngResourceMarked.Length - 1
            If mlngResourceMarked(lngCount1) = plngData Then
                For lngCount2 = lngCount1 + 1 To mlngResourceMarked.Length - 1
                    mlngResourceMarked(lngCount2 - 1) = mlngResourceMarked(lngCount2)
                Next
                ReDim Preserve mlngResourceMarked(mlngResourceMarked.Length - 2)
                Exit Sub
            End If
        Next
    End Sub


    ''' <summary>
    ''' Replaces all four lists with the distinct RefIDs stored in Bookmarks for each type, and
    ''' closes each reader before the next query opens one. The method has no Try block, so any
    ''' exception propagates to the caller instead of producing a False result.
    ''' </summary>
    Public Function LoadRecords() As Boolean
        Dim lngCount As Integer
        Dim objRS As SQLite.SQLiteDataReader

        ' These four lists restart as one zero slot, so a type with no rows ends up empty. The
        ' first row read overwrites that slot.
        ReDim mlngSongMarked(0)
        ReDim mlngMeetingMarked(0)
        ReDim mlngContactMarked(0)
        ReDim mlngResourceMarked(0)

        LoadRecords = False

        lngCount = 0
        objRS = modDB.DBDataReader("select Distinct RefID from Bookmarks where Type='Song'", False)
        While objRS.Read = True
            ' Sizing the array to upper bound lngCount gives it lngCount + 1 slots, so each row
            ' lands in the last slot. For example, three rows give lengths 1, 2 and 3 in turn.
            ReDim Preserve mlngSongMarked(lngCount)
            mlngSongMarked(mlngSongMarked.Length - 1) = CType(objRS("RefID"), Integer)
            lngCount = lngCount + 1
        End While
        objRS.Close()

        lngCount = 0
        ' Same read loop for meetings, with the counter restarted so the first row reuses slot 0.
        objRS = modDB.DBDataReader("select Distinct RefID from Bookmarks where Type='Meeting'", False)
        While objRS.Read = True
            ReDim Preserve mlngMeetingMarked(lngCount)
            mlngMeetingMarked(mlngMeetingMarked.Length - 1) = CType(objRS("RefID"), Integer)
            lngCount = lngCount + 1
        End While
        objRS.Close()

        lngCount = 0
        ' Same read loop for contacts.
        objRS = modDB.DBDataReader("select Distinct RefID from Bookmarks where Type='Contact'", False)
        While objRS.Read = True
            ReDim Preserve mlngContactMarked(lngCount)
            mlngContactMarked(mlngContactMarked.Length - 1) = CType(objRS("RefID"), Integer)
            lngCount = lngCount + 1
        End While
        objRS.Close()

        lngCount = 0
        ' Same read loop for resources.
        objRS = modDB.DBDataReader("select Distinct RefID from Bookmarks where Type='Resource'", False)
        While objRS.Read = True
            ReDim Preserve mlngResourceMarked(lngCount)
            mlngResourceMarked(mlngResourceMarked.Length - 1) = CType(objRS("RefID"), Integer)
            lngCount = lngCount + 1
        End While
        objRS.Close()

        LoadRecords = True

        objRS = Nothing

    End Function

    ''' <summary>
    ''' Rewrites the Bookmarks rows for all four types from the lists. It first deletes the existing
    ''' rows, then inserts one row per nonzero ID whose record LoadRecord can still find. Any
    ''' exception ends the work and returns False, and this method does nothing to undo statements
    ''' that already ran.
    ''' </summary>
    Public Function SaveBookmarks() As Boolean
        Dim lngCount As Integer
        Dim clsSong As New clsSong
        Dim clsMeeting As New clsMeeting
        Dim clsContact As New clsContact
        Dim clsResource As New clsResource

        Try
            SaveBookmarks = False

            ' Deleting every type before any insert means a list that is now empty leaves no rows
            ' for its type.
            modDB.DBExecute("Delete from Bookmarks where Type='Song'")
            modDB.DBExecute("Delete from Bookmarks where Type='Meeting'")
            modDB.DBExecute("Delete from Bookmarks where Type='Contact'")
            modDB.DBExecute("Delete from Bookmarks where Type='Resource'")

            For lngCount = 0 To mlngSongMarked.Length - 1

                If mlngSongMarked(lngCount) <> 0 Then
                    ' An ID whose record no longer loads is not written back, so it is gone from
                    ' the list after the next LoadRecords. Duplicate IDs in a list produce
                    ' duplicate rows, and the Distinct in LoadRecords collapses them on reload.
                    If clsSong.LoadRecord(mlngSongMarked(lngCount)) Then
                        modDB.DBExecute("insert into Bookmarks (Type, RefID) Values ('Song', " + mlngSongMarked(lngCount).ToString + ")")
                    End If
                End If
            Next lngCount

            For lngCount = 0 To mlngMeetingMarked.Length - 1

                If mlngMeetingMarked(lngCount) <> 0 Then
                    ' The same existence check applies to meetings, and the zero test above it
                    ' keeps unused slots out of the table.
                    If clsMeeting.LoadRecord(mlngMeetingMarked(lngCount)) Then
                        modDB.DBExecute("insert into Bookmarks (Type, RefID) Values ('Meeting', " + mlngMeetingMarked(lngCount).ToString + ")")
                    End If
                End If

            Next lngCount

            For lngCount = 0 To mlngContactMarked.Length - 1

                If mlngContactMarked(lngCount) <> 0 Then
                    ' Contacts follow the same existence check before their row is inserted.
                    If clsContact.LoadRecord(mlngContactMarked(lngCount)) Then
                        modDB.DBExecute("insert into Bookmarks (Type, RefID) Values ('Contact', " + mlngContactMarked(lngCount).ToString + ")")
                    End If
                End If

            Next lngCount

            For lngCount = 0 To mlngResourceMarked.Length - 1

                If mlngResourceMarked(lngCount) <> 0 Then
                    ' Resources follow the same existence check before their row is inserted.
                    If clsResource.LoadRecord(mlngResourceMarked(lngCount)) Then
                        modDB.DBExecute("insert into Bookmarks (Type, RefID) Values ('Resource', " + mlngResourceMarked(lngCount).ToString + ")")
                    End If
                End If

            Next lngCount

            SaveBookmarks = True

        Catch
            SaveBookmarks = False
        End Try

        clsSong = Nothing
        clsMeeting = Nothing
        clsContact = Nothing
        clsResource = Nothing

    End Function

    ''' <summary>
    ''' Used by the constructor to give each list one zero slot, the state that the Total properties
    ''' and the Add and Remove methods rely on.
    ''' </summary>
    Private Sub ResetClass()

        ReDim mlngSongMarked(0)
        ReDim mlngMeetingMarked(0)
        ReDim mlngContactMarked(0)
        ReDim mlngResourceMarked(0)

    End Sub


    Public Sub New()
        ResetClass()
    End Sub

    ''' <summary>
    ''' Returns True as soon as any slot is nonzero. Unlike TotalSongs, it ignores zero slots
    ''' anywhere in the array, so {0, 0} gives False.
    ''' </summary>
    Public Function SongsBookmarked() As Boolean
        Dim lngCount As Integer

        SongsBookmarked = False

        For lngCount = 0 To mlngSongMarked.Length - 1
            If mlngSongMarked(lngCount) <> 0 Then
                SongsBookmarked = True
                Exit For
            End If
        Next lngCount
    End Function

    ''' <summary>
    ''' Same early-exit test as SongsBookmarked, for meetings.
    ''' </summary>
    Public Function MeetingsBookmarked() As Boolean
        Dim lngCount As Integer

        MeetingsBookmarked = False

        For lngCount = 0 To mlngMeetingMarked.Length - 1
            If mlngMeetingMarked(lngCount) <> 0 Then
                MeetingsBookmarked = True
                Exit For
            End If
        Next lngCount
    End Function

    ''' <summary>
    ''' Same early-exit test as SongsBookmarked, for contacts.
    ''' </summary>
    Public Function ContactsBookmarked() As Boolean
        Dim lngCount As Integer

        ContactsBookmarked = False

        For lngCount = 0 To mlngContactMarked.Length - 1
            If mlngContactMarked(lngCount) <> 0 Then
                ContactsBookmarked = True
                Exit For
            End If
        Next lngCount
    End Function

    ''' <summary>
    ''' Same early-exit test as SongsBookmarked, for resources.
    ''' </summary>
    Public Function ResourcesBookmarked() As Boolean
        Dim lngCount As Integer

        ResourcesBookmarked = False

        For lngCount = 0 To mlngResourceMarked.Length - 1
            If mlngResourceMarked(lngCount) <> 0 Then
                ResourcesBookmarked = True
                Exit For
            End If
        Next lngCount
    End Function
End Class
