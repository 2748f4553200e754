''' <summary>
''' Loads songs from the SQLite Songs table into a list of SongRecord objects, and also builds the
''' filter SQL and the display text for that list. GetList takes WhereClause and OrderingClause,
''' runs the query, fills Records and then calls GetSourceList, which rebuilds mstrSourceList and
''' raises SourceListLoaded. The source-list members read that array, so until GetList has run it is
''' Nothing: TotalSourceList and FindSource would throw, and SourceList returns Nothing. The
''' constructor sets ListDisplayExtra and up to three default sort fields from INIFile.
''' </summary>
Public Class clsSongList
    Inherits clsRecordList

    ''' <summary>
    ''' One Songs row; Authors joins the words and music author columns, and ExtraField is set only
    ''' when the list's ExtraField column name is non-empty.
    ''' </summary>
    Public Class SongRecord
        Inherits Record

        Public Source As String
        Public SongNumber As Integer
        Public OverheadNumber As Integer
        Public Authors As String
        Public CCLI As Integer
        Public Key As String
        Public Beat As String
        Public BibleReference As String
        Public ExtraField As String
    End Class

    ''' <summary>
    ''' Distinct non-blank Source values ordered by lower(Source); after a reload with no sources it
    ''' holds one element that is Nothing.
    ''' </summary>
    Private mstrSourceList() As String

    ''' <summary>
    ''' The index is not range-checked, so a value outside the array throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Sub SetSourceList(ByVal plngIndex As Integer, ByVal value As String)
        mstrSourceList(plngIndex) = value
    End Sub

    Public Function GetSourceList(ByVal plngIndex As Integer) As String
        GetSourceList = mstrSourceList(plngIndex)
    End Function

    ''' <summary>
    ''' Arrays are reference types, so callers get the same array the class holds, not a copy.
    ''' </summary>
    Public Function SourceList() As String()
        If mstrSourceList Is Nothing Then
            Return Nothing
        End If
        Return mstrSourceList
    End Function

    Public ReadOnly Property TotalSourceList() As Integer
        Get
            TotalSourceList = mstrSourceList.Length
            ' In VB a Nothing string compares equal to "", so the one-empty-slot array left by
            ' GetSourceList when no sources exist counts as 0, not 1.
            If mstrSourceList.Length = 1 And mstrSourceList(0) = "" Then TotalSourceList = 0
        End Get
    End Property

    ''' <summary>
    ''' Case-insensitive prefix match that returns the first hit in list order, or "" if none match;
    ''' for example, with "Hymns" and "Mission Praise", "mis" gives "Mission Praise", and an empty
    ''' search gives the first non-blank source.
    ''' </summary>
    Public Function FindSource(ByVal pstrData As String) As String
        Dim i As Integer

        pstrData = pstrData.ToUpper
        FindSource = ""
        For i = 0 To mstrSourceList.Length - 1
            If Not String.IsNullOrEmpty(mstrSourceList(i)) AndAlso mstrSourceList(i).ToUpper.StartsWith(pstrData) Then
                FindSource = mstrSourceList(i)
                Exit For
            End If
        Next i
    End Function

    Public Overrides Sub GetList()
        Dim lrsList As System.Data.SQLite.SQLiteDataReader
        Dim lstrSQL As String
        Dim lstrWhere As String
        Dim lstrOrder As String

        ' The cursor is restored only at the end of the method, after the source list reload.
        Cursor.Current = Cursors.WaitCursor
        ' Cleared before the query, so if DBDataReader returns Nothing the list ends up empty.
        Records.Clear()

        lstrWhere = WhereClause
        lstrOrder = OrderingClause
        lstrSQL = "select * from Songs " & lstrWhere & lstrOrder
        ' Keeps the exact SQL that was run, including the WHERE and ORDER parts.
        CurrentSQL = lstrSQL

        lrsList = DBDataReader(lstrSQL, False)
        If Not lrsList Is Nothing Then
            Do While lrsList.Read
                Dim newSong As New SongRecord

                newSong.RecordText = lrsList("Title").ToString
                newSong.RecordID = CInt(lrsList("ID"))
                newSong.Source = lrsList("Source").ToString
                newSong.SongNumber = CInt(lrsList("SongNumber"))
                newSong.OverheadNumber = CInt(lrsList("Overhead"))
                newSong.Authors = lrsList("AuthorWords").ToString
                ' Adds the separator only when words exist: "A" and "B" give "A, B", "" and "B"
                ' give "B", and "A" and "" give "A, ", which the next lines trim to "A".
                newSong.Authors &= IIf(newSong.Authors = "", "", ", ").ToString & lrsList("AuthorMusic").ToString
                If newSong.Authors.EndsWith(", ") Then
                    newSong.Authors = LeftStr(newSong.Authors, newSong.Authors.Length - 2)
                End If

                newSong.CCLI = CInt(lrsList("CCLI"))
                newSong.Key = lrsList("Signature").ToString
                newSong.Beat = lrsList("Beat").ToString
                newSong.BibleReference = lrsList("BibleReference").ToString

                ' ExtraField names an additional column to read; a NULL value becomes "", and when
                ' no column is named the field stays Nothing.
                If ExtraField <> "" Then
                    If Not Convert.IsDBNull(lrsList(ExtraField)) Then
                        newSong.ExtraField = lrsList(ExtraField).ToString
                    Else
                        newSong.ExtraField = ""
                    End If
                End If
                Records.Add(newSong)
            Loop
            lrsList.Close()
        End If

        ' Get the source list
        GetSourceList()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Raised after mstrSourceList is rebuilt, so handlers see the new array.
    ''' </summary>
    Public Event SourceListLoaded()
    Private Sub GetSourceList()
        Dim lrsList As System.Data.SQLite.SQLiteDataReader
        Dim lngCount As Integer

        ' Resets to a single empty slot, so a query that returns no usable rows leaves the state
        ' TotalSourceList reports as 0.
        ReDim mstrSourceList(0)

        lrsList = DBDataReader("select distinct Source from Songs order by lower(Source)", False)
        lngCount = 0
        Do While lrsList IsNot Nothing AndAlso lrsList.Read
            ' Sources that are blank or only whitespace are skipped and do not take up a slot.
            If lrsList("Source").ToString.Trim <> "" Then
                ' Grows the array by one slot for each kept source; the first kept row reuses slot
                ' 0.
                ReDim Preserve mstrSourceList(lngCount)
                mstrSourceList(lngCount) = lrsList("Source").ToString
                lngCount += 1
            End If
        Loop
        If lrsList IsNot Nothing Then lrsList.Close()
        lrsList = Nothing

        RaiseEvent SourceListLoaded()
    End Sub

    ''' <summary>
    ''' Appends the field chosen by ListDisplayExtra in brackets; for example, "Amazing Grace" with
    ''' SongNumber 12 under "Song Number" gives "Amazing Grace (12)". Integer fields equal to 0
    ''' (Nothing) and empty strings add nothing, and an unknown setting gives the plain title.
    ''' </summary>
    Public Overrides Function RecordText(ByVal plngIndex As Integer) As String
        RecordText = Records(plngIndex).RecordText
        Select Case ListDisplayExtra
            Case "Source"
                RecordText &= IIf(CType(Records(plngIndex), SongRecord).Source <> "", " (" & CType(Records(plngIndex), SongRecord).Source & ")", "").ToString
            Case "Song Number"
                RecordText &= IIf(CType(Records(plngIndex), SongRecord).SongNumber <> Nothing, " (" & CType(Records(plngIndex), SongRecord).SongNumber.ToString & ")", "").ToString
            Case "Overhead Number"
                RecordText &= IIf(CType(Records(plngIndex), SongRecord).OverheadNumber <> Nothing, " (" & CType(Records(plngIndex), SongRecord).OverheadNumber.ToString & ")", "").ToString
            Case "Authors"
                RecordText &= IIf(CType(Records(plngIndex), SongRecord).Authors <> "", " (" & CType(Records(plngIndex), SongRecord).Authors & ")", "").ToString
            Case "Key"
                RecordText &= IIf(CType(Records(plngIndex), SongRecord).Key <> "", " (" & CType(Records(plngIndex), SongRecord).Key & ")", "").ToString
            Case "Beat"
                RecordText &= IIf(CType(Records(plngIndex), SongRecord).Beat <> "", " (" & CType(Records(plngIndex), SongRecord).Beat & ")", "").ToString
            Case "CCLI Number"
                RecordText &= IIf(CType(Records(plngIndex), SongRecord).CCLI <> Nothing, " (" & CType(Records(plngIndex), SongRecord).CCLI.ToString & ")", "").ToString
            Case "Bible Reference"
                RecordText &= IIf(CType(Records(plngIndex), SongRecord).BibleReference <> "", " (" & CType(Records(plngIndex), SongRecord).BibleReference & ")", "").ToString
            Case Else
        End Select
    End Function

    ''' <summary>
    ''' Joins criteria with the list-level Operator, then ANDs on the bookmark and group limits, and
    ''' always ends with Hidden = 0.
    ''' </summary>
    Public Overrides ReadOnly Property WhereClause() As String
        Get
            Dim lstrWhere As String
            Dim lstrRefList As String
            Dim lngCount As Integer
            Dim booNoGrou As Boolean

            lstrWhere = ""
            booNoGrou = False
            For Each recCriteria In Search
                If recCriteria.FieldName <> "" Then
                    ' A BibleReference with a value skips the normal column test and goes to the
                    ' branch that turns the reference into a song ID list.
                    If recCriteria.FieldName <> "BibleReference" Or (recCriteria.FieldName = "BibleReference" And recCriteria.Value.ToString = "") Then
                        If lstrWhere <> "" Then
                            lstrWhere = lstrWhere & [Operator] & " "
                        End If
                        ' In advanced mode a Themes test opens a bracket, which the three extra
                        ' alternatives added after the value close.
                        If recCriteria.FieldName = "Themes" And SimpleSearch = False Then
                            lstrWhere &= "( "
                        End If
                        If recCriteria.FieldName <> "LastUsed" And recCriteria.FieldName <> "RecentUsage" Then
                            ' And binds tighter than Or, so this is true for a non-string 0 or any
                            ' empty value; for example, SongNumber = 0 becomes "(SongNumber is
                            ' NULL or SongNumber = 0 ) ", with the bracket closed below.
                            If TypeName(recCriteria.Value) <> "String" And recCriteria.Value.ToString = "0" Or recCriteria.Value.ToString = "" Then
                                lstrWhere &= "("
                                lstrWhere &= recCriteria.FieldName
                                lstrWhere &= " is NULL or "
                            End If
                            ' The ID column is written with its table name.
                            lstrWhere &= IIf(recCriteria.FieldName = "ID", "Songs.ID", recCriteria.FieldName).ToString
                            lstrWhere &= " " & recCriteria.Operator & " "
                        End If
                        Select Case recCriteria.FieldName
                            Case "ID"
                                ' With "in", the cleaned number list is put in brackets: "1,2"
                                ' gives "(1, 2)".
                                lstrWhere &= IIf(recCriteria.Operator.ToLower = "in", "(", "").ToString & NumberList(recCriteria.Value.ToString) & IIf(recCriteria.Operator.ToLower = "in", ")", "").ToString
                            Case "Themes"
                                If SimpleSearch = True Then
                                    lstrWhere &= IIf(TypeName(recCriteria.Value) = "String", "'", "").ToString
                                    ' A % is added at either end unless the trimmed value already
                                    ' starts or ends with %, *, a single quote or a double quote,
                                    ' so LIKE "grace" gives '%grace%'; single quotes inside the
                                    ' value are doubled.
                                    lstrWhere &= IIf(recCriteria.Operator = "LIKE" And Not ("%*'" & Convert.ToChar(34).ToString).Contains(LeftStr(recCriteria.Value.ToString.Trim, 1)), "%", "").ToString
                                    lstrWhere &= recCriteria.Value.ToString.Replace("'", "''")
                                    lstrWhere &= IIf(recCriteria.Operator = "LIKE" And Not ("%*'" & Convert.ToChar(34).ToString).Contains(RightStr(recCriteria.Value.ToString.Trim, 1)), "%", "").ToString
                                    lstrWhere &= IIf(TypeName(recCriteria.Value) = "String", "'", "").ToString
                                Else
                                    ' Together with the alternatives added later, this matches the
                                    ' value as one whole line of the multi-line Themes text: in
                                    ' the middle, first, last, or as the entire value.
                                    lstrWhere &= "'%" & vbNewLine
                                    lstrWhere &= recCriteria.Value.ToString.Replace("'", "''")
                                    lstrWhere &= vbNewLine & "%'"
                                End If
                            Case "LastUsed"
                                ' Selects songs with no meeting use (ItemTypeID 1) between N
                                ' months ago and today; a value of 6 gives '-6 month'.
                                lstrWhere &= "(select count(*) FROM Meetings " &
                                    "where Meetings.ID in " &
                                    "(select MeetingID from MeetingItems " &
                                    "where ItemTypeID = 1 and SongID = Songs.ID) " &
                                    "and Meetings.MeetingDate between " &
                                    "date(Date('now'), '-" & NumberList(recCriteria.Value.ToString) & " month') and Date('now')) = 0 "
                            ' The opposite test: at least one meeting use on or after N months
                            ' ago, with no upper date bound.
                            Case "RecentUsage"
                                lstrWhere &= "(select count(*) FROM Meetings " &
                                    "where Meetings.ID in " &
                                    "(select MeetingID from MeetingItems " &
                                    "where ItemTypeID = 1 and SongID = Songs.ID) " &
                                    "and Meetings.MeetingDate >= " &
                                    "date(Date('now'), '-" & NumberList(recCriteria.Value.ToString) & " month')) <> 0 "
                            Case Else
                                lstrWhere &= IIf(TypeName(recCriteria.Value) = "String", "'", "").ToString
                                ' The same wildcard rule as for simple Themes, applied to NOT LIKE
                                ' as well.
                                lstrWhere &= IIf((recCriteria.Operator = "LIKE" Or recCriteria.Operator = "NOT LIKE") And Not ("%*'" & Convert.ToChar(34).ToString).Contains(LeftStr(recCriteria.Value.ToString.Trim, 1)), "%", "").ToString
                                lstrWhere &= recCriteria.Value.ToString.Replace("'", "''")
                                lstrWhere &= IIf((recCriteria.Operator = "LIKE" Or recCriteria.Operator = "NOT LIKE") And Not ("%*'" & Convert.ToChar(34).ToString).Contains(RightStr(recCriteria.Value.ToString.Trim, 1)), "%", "").ToString
                                lstrWhere &= IIf(TypeName(recCriteria.Value) = "String", "'", "").ToString
                        End Select
                        lstrWhere &= " "

                        If recCriteria.FieldName <> "LastUsed" And recCriteria.FieldName <> "RecentUsage" Then
                            If TypeName(recCriteria.Value) <> "String" And recCriteria.Value.ToString = "0" Or recCriteria.Value.ToString = "" Then
                                lstrWhere &= ") "
                            End If
                        End If

                        If recCriteria.FieldName = "Themes" And SimpleSearch = False Then
                            lstrWhere &= "or " & recCriteria.FieldName & " like '" & recCriteria.Value.ToString.Replace("'", "''") & vbNewLine & "%'"
                            lstrWhere &= " or " & recCriteria.FieldName & " like '%" & vbNewLine & recCriteria.Value.ToString.Replace("'", "''") & "'"
                            lstrWhere &= " or " & recCriteria.FieldName & " = '" & recCriteria.Value.ToString.Replace("'", "''") & "')"
                        End If
                    Else
                        If lstrWhere <> "" Then
                            lstrWhere &= [Operator] & " "
                        End If
                        lstrWhere &= "Songs.ID in (" & CompareReferenceReturnSongIDList(recCriteria.Value.ToString) & ") "
                    End If
                End If
            Next

            ' Bookmarked IDs are stored separated by |, which is turned into a comma list;
            ' booNoGrou then stops the group step from bracketing the clause again.
            If BookmarkedOnly = True And gcBookmarks.MarkedSongs.Trim <> "" Then
                lstrWhere = IIf(lstrWhere = "", "", "(" & lstrWhere & ") and ").ToString & "Songs.ID in (" & gcBookmarks.MarkedSongs.Replace("|", ",") & ") "
                booNoGrou = True
            End If
            ' With nothing bookmarked the filter becomes ID in (0), so only a song with ID 0 could
            ' match.
            If BookmarkedOnly = True And gcBookmarks.MarkedSongs.Trim = "" Then
                lstrWhere = IIf(lstrWhere.Trim = "", "", "(" & lstrWhere & ") and ").ToString & "Songs.ID in (0) "
                booNoGrou = True
            End If

            ' TotalGroups compared with Nothing means it is non-zero; blank group titles are
            ' skipped and the others are quoted with their single quotes doubled.
            If Grouping.TotalGroups <> Nothing Then
                lstrRefList = ""
                For lngCount = 0 To Grouping.TotalGroups - 1
                    If Grouping.GetGroup(lngCount) <> "" Then
                        lstrRefList &= IIf(lstrRefList = "", "", ", ").ToString
                        lstrRefList &= "'" & Grouping.GetGroup(lngCount).Replace("'", "''") & "'"
                    End If
                Next lngCount
                If lstrRefList <> "" Then
                    lstrWhere = IIf(lstrWhere = "", "", IIf(booNoGrou, lstrWhere, "(" & lstrWhere & ")").ToString & " and ").ToString
                    lstrWhere &= "Songs.ID in (select ItemID from GroupItems where [Type] = 'SONG' and " &
                        "GroupTitle in (" & lstrRefList & ")) "
                End If
            End If

            If lstrWhere.Trim <> "" Then
                ' The whole criteria clause is bracketed, so an OR inside it cannot bypass the
                ' Hidden test.
                lstrWhere = "WHERE (" & lstrWhere & ") and Hidden = 0 "
            Else
                lstrWhere = "WHERE Hidden = 0 "
            End If

            Return lstrWhere
        End Get
    End Property

    ''' <summary>
    ''' Trims each comma-separated part, parses it with CLng and writes it with the invariant
    ''' culture; " 3,4" gives "3, 4", blank parts are kept, and non-numeric text throws
    ''' InvalidCastException.
    ''' </summary>
    Private Shared Function NumberList(ByVal pstrValue As String) As String
        Dim lstrParts() As String = pstrValue.Split(","c)
        For i As Integer = 0 To lstrParts.Length - 1
            If lstrParts(i).Trim <> "" Then
                lstrParts(i) = CLng(lstrParts(i).Trim).ToString(System.Globalization.CultureInfo.InvariantCulture)
            End If
        Next i
        Return String.Join(", ", lstrParts)
    End Function

    Public Sub New()
        Dim lstrFieldType As String

        ListDisplayExtra = INIFile.SongDisplayExtra

        ' Sort fields 1 to 3 are added in that order; a blank field is skipped without affecting
        ' the later ones.
        If INIFile.SongListSort.Sort1Field <> "" Then
            lstrFieldType = INIFile.SongListSort.Sort1FieldType
            AddDefaultSortClause(INIFile.SongListSort.Sort1Field, lstrFieldType, INIFile.SongListSort.Sort1Dir)
        End If
        If INIFile.SongListSort.Sort2Field <> "" Then
            lstrFieldType = INIFile.SongListSort.Sort2FieldType
            AddDefaultSortClause(INIFile.SongListSort.Sort2Field, lstrFieldType, INIFile.SongListSort.Sort2Dir)
        End If
        If INIFile.SongListSort.Sort3Field <> "" Then
            lstrFieldType = INIFile.SongListSort.Sort3FieldType
            AddDefaultSortClause(INIFile.SongListSort.Sort3Field, lstrFieldType, INIFile.SongListSort.Sort3Dir)
        End If
    End Sub
End Class
