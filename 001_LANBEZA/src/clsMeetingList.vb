''' <summary>
''' Loads meetings from a SQLite database into the inherited Records list and formats each one for
''' display. GetList builds a SELECT that joins Meetings with MeetingItems, MeetingTypes and
''' MeetingTeam, adds the filter text from WhereClause, and turns each row into a nested
''' MeetingRecord. WhereClause merges the inherited Search criteria, the bookmark setting and
''' Grouping into one WHERE clause. RecordText then adds the Description, Theme or Bible Reference
''' chosen by ListDisplayExtra, which the constructor reads from INIFile.
''' </summary>
Public Class clsMeetingList
    Inherits clsRecordList

    Public Overrides Sub GetList()
        Dim aList As SQLite.SQLiteDataReader
        Dim sSql As String

        Cursor.Current = Cursors.WaitCursor
        Records.Clear()

        ' DISTINCT is needed because the LEFT JOINs to MeetingItems and MeetingTeam give one row
        ' per item or team member, yet only Meetings and MeetingTypes columns are selected. The
        ' joins stay so that criteria can filter on their columns. WhereClause always ends with a
        ' space, so "order by" follows it safely.
        sSql = "SELECT DISTINCT Meetings.ID, Meetings.MeetingDate, Meetings.MeetingTypeID, Meetings.Description, Meetings.Theme, " & _
            "MeetingTypes.Description as TypeDescription, Meetings.BibleReference" & _
            " FROM ((Meetings LEFT JOIN MeetingItems ON Meetings.ID = MeetingItems.MeetingID)" & _
            " Left JOIN MeetingTypes ON Meetings.MeetingTypeID = MeetingTypes.ID) LEFT JOIN MeetingTeam on Meetings.ID = MeetingTeam.MeetingID " & WhereClause & _
            "order by MeetingDate DESC, lower(Meetings.Description)"
        aList = modDB.DBDataReader(sSql, False)
        Do While aList.Read
            Dim aMeeting As New MeetingRecord
            Dim sDetails As String

            ' The base list text is the date in gsDateFormat, a tab, then the trimmed type name. A
            ' meeting with no matching type gets a null TypeDescription from the LEFT JOIN, and
            ' DBNull.ToString gives an empty string.
            Dim MeetingDate As Date = Convert.ToDateTime(aList("MeetingDate"))
            sDetails = MeetingDate.ToString(gsDateFormat)
            sDetails += vbTab
            sDetails += aList("TypeDescription").ToString.Trim

            aMeeting.RecordText = sDetails
            aMeeting.RecordID = CInt(aList("ID"))
            aMeeting.Description = aList("Description").ToString
            aMeeting.Theme = aList("Theme").ToString
            aMeeting.BibleReference = aList("BibleReference").ToString

            Records.Add(aMeeting)
        Loop
        aList.Close()
        Cursor.Current = Cursors.Default
    End Sub

    Public Overrides Function RecordText(plngIndex As Integer) As String
        Dim pstrDetails As String

        pstrDetails = Records(plngIndex).RecordText

        ' Any other ListDisplayExtra value leaves the text unchanged. The chosen field is added in
        ' parentheses only when it is non-empty, so a Theme of "Easter" yields "date<tab>type
        ' (Easter)".
        Select Case ListDisplayExtra
            Case "Description"
                pstrDetails = pstrDetails & IIf(CType(Records(plngIndex), MeetingRecord).Description <> "", " (" & CType(Records(plngIndex), MeetingRecord).Description & ")", "").ToString
            Case "Theme"
                pstrDetails = pstrDetails & IIf(CType(Records(plngIndex), MeetingRecord).Theme <> "", " (" & CType(Records(plngIndex), MeetingRecord).Theme & ")", "").ToString
            Case "Bible Reference"
                pstrDetails = pstrDetails & IIf(CType(Records(plngIndex), MeetingRecord).BibleReference <> "", " (" & CType(Records(plngIndex), MeetingRecord).BibleReference & ")", "").ToString
        End Select

        Return pstrDetails

    End Function

    Public Overrides ReadOnly Property WhereClause As String
        Get
            Dim pintIndex As Integer
            Dim pstrWhere As String = ""
            Dim pdtFilterDate As Date
            Dim pblnBookmarkedOnly As Boolean = False

            ' Criteria with an empty FieldName are skipped. The remaining ones are joined by the
            ' inherited Operator. A BibleReference criterion with a value goes to the Else branch
            ' instead.
            For Each aCriteria In Search
                If aCriteria.FieldName <> "" Then
                    If aCriteria.FieldName <> "BibleReference" Or _
                    (aCriteria.FieldName.ToString = "BibleReference" And aCriteria.Value.ToString = "") Then
                        If TypeName(aCriteria.Value) = "Date" Then
                            pdtFilterDate = Convert.ToDateTime(aCriteria.Value)
                        End If

                        If pstrWhere <> "" Then pstrWhere = pstrWhere & [Operator] & " "
                        ' And binds tighter than Or, so this reads as (non-String value equal to
                        ' 0) or (empty value). For MeetingTypeID = 0 as an Integer, the finished
                        ' text is "(MeetingTypeID is NULL or MeetingTypeID = 0 ) ", which also
                        ' matches unset values.
                        If TypeName(aCriteria.Value) <> "String" And aCriteria.Value.ToString = "0" Or _
                        aCriteria.Value.ToString = "" Then
                            pstrWhere = pstrWhere & "("
                            pstrWhere = pstrWhere & aCriteria.FieldName
                            pstrWhere = pstrWhere & " is NULL or "
                        End If
                        ' ID is written as Meetings.ID so that it is not ambiguous with the ID
                        ' columns of the joined tables.
                        pstrWhere = pstrWhere & IIf(aCriteria.FieldName = "ID", "Meetings.ID", aCriteria.FieldName).ToString
                        pstrWhere = pstrWhere & " " & aCriteria.Operator & " "
                        pstrWhere = pstrWhere & IIf(aCriteria.Operator.ToLower = "in", "(", "").ToString
                        ' String values are quoted unless the field is ID, and Date values are
                        ' quoted as yyyy-MM-dd. LIKE and NOT LIKE wrap the value in % unless it
                        ' already has one, so Description LIKE "Easter" becomes "Description LIKE
                        ' '%Easter%'". Single quotes in the value are doubled.
                        pstrWhere = pstrWhere & IIf(TypeName(aCriteria.Value) = "String" And aCriteria.FieldName <> "ID", "'", IIf(TypeName(aCriteria.Value) = "Date", "'", "")).ToString
                        pstrWhere = pstrWhere & IIf((aCriteria.Operator = "LIKE" Or aCriteria.Operator = "NOT LIKE") And Not aCriteria.Value.ToString.Trim.StartsWith("%"), "%", "").ToString
                        pstrWhere = pstrWhere & IIf(TypeName(aCriteria.Value) = "Date", pdtFilterDate.ToString("yyyy-MM-dd"), aCriteria.Value.ToString).ToString.Replace("'", "''")
                        pstrWhere = pstrWhere & IIf((aCriteria.Operator = "LIKE" Or aCriteria.Operator = "NOT LIKE") And Not aCriteria.Value.ToString.Trim.EndsWith("%"), "%", "").ToString
                        pstrWhere = pstrWhere & IIf(TypeName(aCriteria.Value) = "String" And aCriteria.FieldName <> "ID", "'", IIf(TypeName(aCriteria.Value) = "Date", "'", "")).ToString
                        pstrWhere = pstrWhere & IIf(aCriteria.Operator.ToLower = "in", ")", "").ToString
                        pstrWhere = pstrWhere & " "
                        If TypeName(aCriteria.Value) <> "String" And aCriteria.Value.ToString = "0" Or _
                            aCriteria.Value.ToString = "" Then
                            pstrWhere = pstrWhere & ") "
                        End If
                    Else 'get Meetings ID's from Bible Reference table
                        If pstrWhere <> "" Then pstrWhere = pstrWhere & [Operator] & " "
                        ' The Bible reference is resolved into a list of meeting IDs by
                        ' CompareReferenceReturnMeetingIDList.
                        pstrWhere = pstrWhere & "Meetings.ID in (" & CompareReferenceReturnMeetingIDList(aCriteria.Value.ToString) & ") "
                    End If
                End If
            Next

            ' Bookmarks are a pipe-separated ID list, turned into commas. Earlier criteria are put
            ' in parentheses before "and". With no bookmarks, the next block restricts the list to
            ' ID 0 instead of dropping the filter.
            If BookmarkedOnly And gcBookmarks.MarkedMeetings.Length <> 0 Then
                pstrWhere = IIf(pstrWhere.Trim = "", "", "(" & pstrWhere & ") and ").ToString & "Meetings.ID in (" & gcBookmarks.MarkedMeetings.Replace("|", ",") & ") "
                ' The flag tells the grouping step that pstrWhere is already parenthesised.
                pblnBookmarkedOnly = True
            End If
            If BookmarkedOnly And gcBookmarks.MarkedMeetings.Trim = "" Then
                pstrWhere = IIf(pstrWhere.Trim = "", "", "(" & pstrWhere & ") and ").ToString & "Meetings.ID in (0) "
                pblnBookmarkedOnly = True
            End If

            ' Empty group titles are skipped. The others are quoted with doubled quotes and
            ' matched through GroupItems rows of type MEETING.
            If Grouping.TotalGroups <> 0 Then
                Dim pstrInList As String = ""
                For pintIndex = 0 To Grouping.TotalGroups - 1
                    If Grouping.GetGroup(pintIndex) <> "" Then
                        pstrInList = pstrInList & IIf(pstrInList = "", "", ", ").ToString & "'" & Grouping.GetGroup(pintIndex).Replace("'", "''") & "'"
                    End If
                Next
                pstrWhere = IIf(pstrWhere = "", "", IIf(pblnBookmarkedOnly, pstrWhere, "(" & pstrWhere & ")").ToString & " and ").ToString & _
                    "Meetings.ID in (select ItemID from GroupItems " & _
                    "where [Type] = 'MEETING' and GroupTitle in (" & pstrInList & ")) "
            End If

            ' Rows whose MeetingDate equals the minimum Date value are always excluded, whether or
            ' not any filter was built.
            If pstrWhere.Length <> 0 Then
                pstrWhere = "WHERE MeetingDate <> '0001-01-01' and (" & pstrWhere & ") "
            Else
                pstrWhere = "WHERE MeetingDate <> '0001-01-01' "
            End If

            Return pstrWhere
        End Get
    End Property

    Public Sub New()
        ' Sets the extra field that RecordText appends to each line.
        ListDisplayExtra = INIFile.MeetingDisplayExtra
    End Sub

    ''' <summary>
    ''' Holds the three text fields GetList fills. RecordID and RecordText come from the inherited
    ''' Record.
    ''' </summary>
    Public Class MeetingRecord
        Inherits Record
        Public Description As String
        Public Theme As String
        Public BibleReference As String
    End Class

End Class
