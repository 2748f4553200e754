''' <summary>
''' Loads resources from the SQLite Resources table into the inherited Records list and formats each
''' one for display. GetList builds its query from WhereClause and OrderingClause. WhereClause turns
''' the Search criteria, the bookmark filter and the selected groups into one WHERE string. The
''' constructor sets the display extra and up to three default sort fields from INIFile before any
''' list is loaded. RecordText then adds one extra field chosen by ListDisplayExtra to each record's
''' description.
''' </summary>
Public Class clsResourceList
    Inherits clsRecordList

    Public Overrides Sub GetList()

        Dim rsList As SQLite.SQLiteDataReader
        Dim lsSQL As String
        Dim lsWhere As String = WhereClause
        Dim lsOrderBy As String = OrderingClause
        Dim liCount As Integer
        Dim ldDate As Date

        ' The wait cursor stays until every row has been read, and is reset at the end of the
        ' method.
        Cursor.Current = Cursors.WaitCursor

        Records.Clear()

        lsSQL = "select ID, "
        ' The correlated subquery turns TypeID into the type's description, so TypeName is NULL
        ' (read as "") when no ResourceTypes row matches.
        lsSQL = lsSQL & "(select Description from ResourceTypes where ResourceTypes.ID=Resources.TypeID) as TypeName, "
        lsSQL = lsSQL & "Description, Purchased, LastMaintenance, NextMaintenance from Resources "
        ' WhereClause is either empty or starts with "WHERE ", so it can be appended here with no
        ' extra keyword.
        lsSQL = lsSQL & lsWhere & lsOrderBy

        ' The exact SQL is stored in CurrentSQL before it runs.
        CurrentSQL = lsSQL

        rsList = DBDataReader(lsSQL, False)

        Do While rsList.Read

            Dim prrecNew As New ResourceRecord

            prrecNew.RecordText = rsList.Item("Description").ToString
            prrecNew.RecordID = rsList.Item("ID")
            prrecNew.ResourceType = rsList.Item("TypeName").ToString

            ' NULL dates become "", which RecordText reads as "nothing to show"; other dates are
            ' formatted with gsDateFormat.
            If Not Convert.IsDBNull(rsList.Item("Purchased")) Then
                ldDate = Convert.ToDateTime(rsList.Item("Purchased"))
                prrecNew.Purchased = ldDate.ToString(gsDateFormat)
            Else
                prrecNew.Purchased = ""
            End If

            If Not Convert.IsDBNull(rsList.Item("LastMaintenance")) Then
                ldDate = Convert.ToDateTime(rsList.Item("LastMaintenance"))
                prrecNew.LastMaintenance = ldDate.ToString(gsDateFormat)
            Else
                prrecNew.LastMaintenance = ""
            End If

            If Not Convert.IsDBNull(rsList.Item("NextMaintenance")) Then
                ldDate = Convert.ToDateTime(rsList.Item("NextMaintenance"))
                prrecNew.NextMaintenance = ldDate.ToString(gsDateFormat)
            Else
                prrecNew.NextMaintenance = ""
            End If

            Records.Add(prrecNew)

        Loop

        rsList.Close()
        rsList = Nothing

        Cursor.Current = Cursors.Default

    End Sub

    Public Overrides Function RecordText(ByVal plngIndex As Integer) As String

        RecordText = Records(plngIndex).RecordText

        Select Case ListDisplayExtra
            Case "Resource Type"
                ' The extra goes in parentheses only when it is non-empty, e.g. "Microscope" with
                ' type "Lab Equipment" gives "Microscope (Lab Equipment)", and "Microscope" alone
                ' when the type is blank.
                RecordText = RecordText & IIf(CType(Records(plngIndex), ResourceRecord).ResourceType <> "", " (" & CType(Records(plngIndex), ResourceRecord).ResourceType & ")", "").ToString
            Case "Purchased Date"
                RecordText = RecordText & IIf(CType(Records(plngIndex), ResourceRecord).Purchased <> "", " (" & CType(Records(plngIndex), ResourceRecord).Purchased & ")", "").ToString
            Case "Last Maintenance Date"
                RecordText = RecordText & IIf(CType(Records(plngIndex), ResourceRecord).LastMaintenance <> "", " (" & CType(Records(plngIndex), ResourceRecord).LastMaintenance & ")", "").ToString
            Case "Next Maintenance Date"
                RecordText = RecordText & IIf(CType(Records(plngIndex), ResourceRecord).NextMaintenance <> "", " (" & CType(Records(plngIndex), ResourceRecord).NextMaintenance & ")", "").ToString
        End Select

    End Function

    Public Overrides ReadOnly Property WhereClause() As String
        Get
            Dim sWhere As String = ""
            Dim i As Integer
            Dim ldDate As Date
            Dim lbAllResourcesBookmarked As Boolean = False

            For Each riSearch As SearchCriteria In Search
                If riSearch.FieldName <> "" Then

                    ' Date values are converted once here and used later in yyyy-MM-dd form.
                    If TypeName(riSearch.Value) = "Date" Then ldDate = Convert.ToDateTime(riSearch.Value)

                    ' [Operator] is the class-level word that joins criteria, separate from each
                    ' criterion's own comparison operator.
                    If sWhere <> "" Then sWhere = sWhere & [Operator] & " "

                    ' And binds tighter than Or, so this opens an "is NULL or" group when the
                    ' value is a non-string whose text is "0", or when any value's text is empty.
                    If TypeName(riSearch.Value) <> "String" And riSearch.Value.ToString = "0" Or riSearch.Value.ToString = "" Then
                        sWhere = sWhere & "("
                        sWhere = sWhere & riSearch.FieldName
                        sWhere = sWhere & " is NULL or "
                    End If

                    If riSearch.FieldName = "ContactID" Then
                        ' The value is placed before IN, and the subquery lists the contacts
                        ' linked to this resource through ResourceUsers.
                        sWhere = sWhere & riSearch.Value.ToString & " in (select ContactID from ResourceUsers as A left join Contacts as B on A.ContactID = B.ID where A.ResourceID = Resources.ID) "
                    Else
                        ' ID is written as Resources.ID so it refers to the outer table rather
                        ' than to a subquery's ID.
                        sWhere = sWhere & IIf(riSearch.FieldName = "ID", "Resources.ID", riSearch.FieldName).ToString
                        sWhere = sWhere & " " & riSearch.Operator & " "
                        sWhere = sWhere & IIf(riSearch.Operator.ToLower = "in", "(", "").ToString
                        sWhere = sWhere & IIf(TypeName(riSearch.Value) = "String" And riSearch.FieldName <> "ID", "'", IIf(TypeName(riSearch.Value) = "Date", "'", "")).ToString
                        ' LIKE and NOT LIKE values get % added on each side that lacks one, and
                        ' single quotes are doubled. For example, Description LIKE "pump" becomes
                        ' Description LIKE '%pump%'.
                        sWhere = sWhere & IIf((riSearch.Operator = "LIKE" Or riSearch.Operator = "NOT LIKE") And Not riSearch.Value.ToString.Trim.StartsWith("%"), "%", "").ToString & IIf(TypeName(riSearch.Value) = "Date", ldDate.ToString("yyyy-MM-dd"), riSearch.Value.ToString).ToString.Replace("'", "''") & IIf((riSearch.Operator = "LIKE" Or riSearch.Operator = "NOT LIKE") And Not riSearch.Value.ToString.Trim.EndsWith("%"), "%", "").ToString
                        sWhere = sWhere & IIf(TypeName(riSearch.Value) = "String" And riSearch.FieldName <> "ID", "'", IIf(TypeName(riSearch.Value) = "Date", "'", "")).ToString
                        sWhere = sWhere & IIf(riSearch.Operator.ToLower = "in", ")", "").ToString
                    End If

                    sWhere = sWhere & " "

                    ' Repeats the test from the opening step so the "is NULL or" group is closed.
                    If TypeName(riSearch.Value) <> "String" And riSearch.Value.ToString = "0" Or riSearch.Value.ToString = "" Then
                        sWhere = sWhere & ") "
                    End If
                End If
            Next riSearch

            If BookmarkedOnly And gcBookmarks.MarkedResources.Trim <> "" Then
                ' The pipe-separated bookmark IDs become a comma list, and the earlier criteria
                ' are wrapped in parentheses before "and".
                sWhere = IIf(sWhere = "", "", "(" & sWhere & ") and ").ToString & "Resources.ID in (" & gcBookmarks.MarkedResources.Replace("|", ",") & ") "
                lbAllResourcesBookmarked = True
            End If

            If BookmarkedOnly And gcBookmarks.MarkedResources.Trim = "" Then
                ' With no bookmarks the filter is narrowed to ID 0.
                sWhere = IIf(sWhere.Trim = "", "", "(" & sWhere & ") and ").ToString & "Resources.ID in (0) "
                lbAllResourcesBookmarked = True
            End If

            ' Any non-zero group count counts as True.
            If Grouping.TotalGroups Then
                Dim asGroups As String = ""

                For i = 0 To Grouping.TotalGroups - 1
                    If Grouping.GetGroup(i) <> "" Then asGroups = asGroups & IIf(asGroups = "", "", ", ").ToString & "'" & Grouping.GetGroup(i).Replace("'", "''") & "'"
                Next

                ' The bookmark branches have already added parentheses, so they are not added
                ' again. For example, groups "Main Lab" and "Field Kit" add "GroupTitle in ('Main
                ' Lab', 'Field Kit')".
                sWhere = IIf(sWhere = "", "", IIf(lbAllResourcesBookmarked, sWhere, "(" & sWhere & ")").ToString & " and ").ToString & "Resources.ID in (select ItemID from GroupItems where [Type] = 'RESOURCE' and GroupTitle in (" & asGroups & ")) "
            End If

            If sWhere.Trim <> "" Then sWhere = "WHERE " & sWhere

            WhereClause = sWhere

        End Get
    End Property

    ''' <summary>
    ''' Keeps dates as text that is already formatted, with "" for a NULL date.
    ''' </summary>
    Public Class ResourceRecord
        Inherits Record

        Public ResourceType As String
        Public LastMaintenance As String
        Public NextMaintenance As String
        Public Purchased As String

    End Class

    Public Sub New()
        ListDisplayExtra = INIFile.ResourceDisplayExtra

        ' Sort fields are added in order 1, 2, 3, and any blank field is skipped.
        If INIFile.ResourceListSort.Sort1Field <> "" Then
            AddDefaultSortClause(INIFile.ResourceListSort.Sort1Field, INIFile.ResourceListSort.Sort1FieldType, INIFile.ResourceListSort.Sort1Dir)
        End If

        If INIFile.ResourceListSort.Sort2Field <> "" Then
            AddDefaultSortClause(INIFile.ResourceListSort.Sort2Field, INIFile.ResourceListSort.Sort2FieldType, INIFile.ResourceListSort.Sort2Dir)
        End If

        If INIFile.ResourceListSort.Sort3Field <> "" Then
            AddDefaultSortClause(INIFile.ResourceListSort.Sort3Field, INIFile.ResourceListSort.Sort3FieldType, INIFile.ResourceListSort.Sort3Dir)
        End If
    End Sub

End Class
