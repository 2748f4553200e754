''' <summary>
''' Loads contacts from the Contacts table of an SQLite database into an in-memory record list and
''' formats each one for display. The constructor seeds a filter on Active = -1 and up to three sort
''' clauses from INI settings. GetList then builds SQL from WhereClause and the inherited
''' OrderingClause, reads each row into a ContactRecord and replaces Records. WhereClause turns the
''' Search criteria into SQL text, then narrows it by bookmarked contacts and selected groups.
''' RecordText appends one chosen contact field to a record's display text.
''' </summary>
Public Class clsContactList
    Inherits clsRecordList
    ''' <summary>
    ''' Extends the base Record with the contact columns that GetList copies from each row, so
    ''' RecordText can show one of them beside the name.
    ''' </summary>
    Public Class ContactRecord
        Inherits Record
        Public Phone As String
        Public Mobile As String
        Public Email As String
        Public PreferredRole As String
    End Class
    Public Overrides Function RecordText(plngIndex As Integer) As String
        Dim strItem As String

        ' The base text is the DisplayName read in GetList; for example, a record "A" with Phone
        ' "123" and ListDisplayExtra "Phone" becomes "A (123)".
        strItem = Records(plngIndex).RecordText
        ' An empty field adds nothing, and any ListDisplayExtra value not matched here leaves the
        ' text unchanged.
        Select Case ListDisplayExtra
            Case "Phone"
                strItem = strItem & IIf(CType(Records(plngIndex), ContactRecord).Phone <> "", " (" & CType(Records(plngIndex), ContactRecord).Phone & ")", "").ToString
            Case "Mobile"
                strItem = strItem & IIf(CType(Records(plngIndex), ContactRecord).Mobile <> "", " (" & CType(Records(plngIndex), ContactRecord).Mobile & ")", "").ToString
            Case "Email"
                strItem = strItem & IIf(CType(Records(plngIndex), ContactRecord).Email <> "", " (" & CType(Records(plngIndex), ContactRecord).Email & ")", "").ToString
            Case "Preferred Role"
                strItem = strItem & IIf(CType(Records(plngIndex), ContactRecord).PreferredRole <> "", " (" & CType(Records(plngIndex), ContactRecord).PreferredRole & ")", "").ToString
        End Select

        RecordText = strItem
    End Function
    Public Overrides Sub GetList()
        Dim rsData As SQLite.SQLiteDataReader
        Dim strSQL As String
        Dim strWhereClause As String
        Dim strOrderingClause As String

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Records is emptied first, so every call gives a full reload rather than an append.
        Me.Records.Clear()
        strWhereClause = Me.WhereClause
        strOrderingClause = Me.OrderingClause
        ' The display expression comes from INI settings and is aliased DisplayName; "*" also
        ' returns every column, which the loop reads by name.
        strSQL = "select " & INIFile.ContactListNameDisplay & " as DisplayName, * from Contacts " & strWhereClause & strOrderingClause
        ' Keeps the exact SQL that was run in CurrentSQL.
        Me.CurrentSQL = strSQL
        rsData = modDB.DBDataReader(strSQL, False)

        Do While rsData.Read
            Dim objItem As New ContactRecord
            objItem.RecordText = rsData("DisplayName").ToString
            objItem.RecordID = CType(rsData("ID"), Integer)
            With CType(objItem, ContactRecord)
                .Phone = rsData("Phone").ToString
                .Mobile = rsData("Mobile").ToString
                .Email = rsData("Email").ToString
                .PreferredRole = rsData("PreferredRole").ToString
            End With
            Me.Records.Add(objItem)
        Loop
        rsData.Close()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Public Overrides ReadOnly Property WhereClause() As String
        Get
            Dim strWhereClause As String
            Dim blnWC As Boolean
            Dim intI As Integer

            strWhereClause = ""
            blnWC = False
            For Each recSearchCriteria As SearchCriteria In Me.Search
                If recSearchCriteria.FieldName <> "" Then
                    If strWhereClause <> "" Then
                        ' Each earlier criterion ends with a space, so the list's Operator joins
                        ' criteria without any extra spacing.
                        strWhereClause = strWhereClause & Me.Operator & " "
                    End If
                    ' And binds tighter than Or here, so this is true for a non-string value whose
                    ' text is "0", or for any value whose text is empty.
                    If TypeName(recSearchCriteria.Value) <> "String" And recSearchCriteria.Value.ToString = "0" Or recSearchCriteria.Value.ToString = "" Then
                        ' Special code to handle searching for blank data with non-strings
                        strWhereClause = strWhereClause & "("
                        strWhereClause = strWhereClause & recSearchCriteria.FieldName
                        strWhereClause = strWhereClause & " is NULL or "
                    End If
                    strWhereClause = strWhereClause & IIf(recSearchCriteria.FieldName = "ID", "Contacts.ID", recSearchCriteria.FieldName).ToString
                    strWhereClause = strWhereClause & " " & recSearchCriteria.Operator & " "
                    strWhereClause = strWhereClause & IIf(recSearchCriteria.Operator.ToLower = "in", "(", "").ToString
                    ' String values are quoted unless the field is ID; ID is also written as
                    ' Contacts.ID on the line above.
                    strWhereClause = strWhereClause & IIf(TypeName(recSearchCriteria.Value) = "String" And recSearchCriteria.FieldName <> "ID", "'", "").ToString
                    ' LIKE and NOT LIKE values get % on any side that lacks one, so "Smith"
                    ' becomes '%Smith%'; single quotes are doubled before quoting.
                    strWhereClause = strWhereClause & IIf((recSearchCriteria.Operator = "LIKE" Or recSearchCriteria.Operator = "NOT LIKE") And Not recSearchCriteria.Value.ToString.Trim.StartsWith("%"), "%", "").ToString & recSearchCriteria.Value.ToString.Replace("'", "''") & IIf((recSearchCriteria.Operator = "LIKE" Or recSearchCriteria.Operator = "NOT LIKE") And Not recSearchCriteria.Value.ToString.Trim.EndsWith("%"), "%", "").ToString
                    strWhereClause = strWhereClause & IIf(TypeName(recSearchCriteria.Value) = "String" And recSearchCriteria.FieldName <> "ID", "'", "").ToString
                    strWhereClause = strWhereClause & IIf(recSearchCriteria.Operator.ToLower = "in", ")", "").ToString
                    strWhereClause = strWhereClause & " "
                    If TypeName(recSearchCriteria.Value) <> "String" And recSearchCriteria.Value.ToString = "0" Or recSearchCriteria.Value.ToString = "" Then
                        ' Special code to handle searching for blank data with non-strings
                        strWhereClause = strWhereClause & ") "
                    End If
                End If
            Next
            ' Bookmark code
            If Me.BookmarkedOnly And modGeneral.gcBookmarks.MarkedContacts.Length <> 0 Then
                ' Bookmarked IDs are stored pipe-separated, so "3|7" becomes "Contacts.ID in (3,7)
                ' ", ANDed with any criteria already in parentheses.
                strWhereClause = IIf(strWhereClause = "", "", "(" & strWhereClause & ") and ").ToString _
                    & "Contacts.ID in (" & modGeneral.gcBookmarks.MarkedContacts.Replace("|", ",") & ") "
                ' blnWC records that the clause is already parenthesised, so the grouping step
                ' does not wrap it again.
                blnWC = True
            End If
            If Me.BookmarkedOnly And modGeneral.gcBookmarks.MarkedContacts.Trim = "" Then
                ' With bookmarks-only set but no bookmarks, the list is limited to ID 0.
                strWhereClause = IIf(strWhereClause.Trim = "", "", "(" & strWhereClause & ") and ").ToString _
                    & "Contacts.ID in (0) "
                blnWC = True
            End If
            ' Grouping code
            If Me.Grouping.TotalGroups Then
                Dim strGroupsString As String

                strGroupsString = ""
                For intI = 0 To Me.Grouping.TotalGroups - 1
                    ' Blank group titles are skipped; the rest are quoted with single quotes
                    ' doubled, so titles A and B's give "'A', 'B''s'".
                    If Me.Grouping.GetGroup(intI) <> "" Then
                        strGroupsString = strGroupsString _
                            & IIf(strGroupsString = "", "", ", ").ToString _
                            & "'" & Me.Grouping.GetGroup(intI).Replace("'", "''") & "'"
                    End If
                Next
                ' Keeps contacts that appear in GroupItems as type CONTACT under any of the
                ' selected group titles.
                strWhereClause = IIf(strWhereClause = "", "", IIf(blnWC, strWhereClause, "(" & strWhereClause & ")").ToString & " and ").ToString _
            & "Contacts.ID in (select ItemID from GroupItems where [Type] = 'CONTACT' " _
            & "and GroupTitle in (" _
            & strGroupsString _
            & ")) "
            End If

            ' WHERE is added only when a condition was built, so an empty result returns "" and
            ' the query is not filtered.
            If strWhereClause.Trim <> "" Then strWhereClause = "WHERE " & strWhereClause

            Return strWhereClause
        End Get
    End Property
    Public Sub New()
        MyBase.New()
        Me.ListDisplayExtra = INIFile.ContactDisplayExtra
        ' Every new list starts filtered on Active = -1 before any user criteria are added.
        Me.AddDefaultSearchClause("Active", "=", "-1")
        ' Each of the three INI sort levels is added only when its field is set, in order 1 to 3,
        ' which gives the sort priority.
        If INIFile.ContactListSort.Sort1Field <> "" Then
            Me.AddDefaultSortClause(INIFile.ContactListSort.Sort1Field, INIFile.ContactListSort.Sort1FieldType, INIFile.ContactListSort.Sort1Dir)
        End If
        If INIFile.ContactListSort.Sort2Field <> "" Then
            Me.AddDefaultSortClause(INIFile.ContactListSort.Sort2Field, INIFile.ContactListSort.Sort2FieldType, INIFile.ContactListSort.Sort2Dir)
        End If
        If INIFile.ContactListSort.Sort3Field <> "" Then
            Me.AddDefaultSortClause(INIFile.ContactListSort.Sort3Field, INIFile.ContactListSort.Sort3FieldType, INIFile.ContactListSort.Sort3Dir)
        End If
    End Sub
End Class
