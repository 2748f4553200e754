''' <summary>
''' Group titles of a record in the sync area, kept in _sync_GroupItems and _sync_GroupTitles.
''' </summary>
Public Class clsSyncGrouping
    Inherits clsGrouping
    ''' <summary>
    ''' Load the required fields from the database based on the RecordType/RecordID
    ''' </summary>
    ''' <param name="pstrType">Type of record</param>
    ''' <param name="pintRecordID">ID number of the record</param>
    ''' <returns>True or false</returns>
    ''' <remarks></remarks>
    Public Overrides Function LoadRecords(pstrType As String, pintRecordID As Integer) As Boolean
        Dim strSQL As String
        Dim sdrGroupings As SQLite.SQLiteDataReader
        Dim intPos As Integer = 0

        ' An empty type keeps the type already set. For an Integer, "<> Nothing" means non-zero,
        ' so an ID of 0 keeps the current RecordID.
        If pstrType <> "" Then RecordType = pstrType
        If pintRecordID <> Nothing Then RecordID = pintRecordID
        If RecordType = "" Or RecordID = 0 Then
            Return False
        End If

        ' With no matching rows, Groups holds one empty entry. SaveRecords skips empty entries.
        ReDim Groups(0)

        LoadRecords = False

        ' lower() sorts without regard to case, so "choir" comes before "Easter".
        strSQL = "select * from _sync_GroupItems where [Type]='" & Replace(RecordType, "'", "''") & "' and ItemID=" & RecordID & " order by lower(GroupTitle)"
        sdrGroupings = DBDataReader(strSQL, False)
        While sdrGroupings.Read
            ReDim Preserve Groups(intPos)
            Groups(intPos) = sdrGroupings.Item("GroupTitle").ToString
            intPos += 1
        End While
        sdrGroupings.Close()
        LoadRecords = True
    End Function
    ''' <summary>
    ''' Save the groups to the database
    ''' </summary>
    ''' <returns>True or false</returns>
    ''' <remarks></remarks>
    Public Overrides Function SaveRecords() As Boolean
        ' All existing rows are deleted first, so Groups must hold the full list of titles.
        DBExecute("delete from _sync_GroupItems where [Type]='" & Replace(RecordType, "'", "''") & "' and ItemID = " & RecordID)

        Dim intPos As Integer

        For intPos = 0 To Groups.Length - 1
            If Groups(intPos) <> "" Then
                DBExecute("insert into _sync_GroupItems (GroupTitle, [Type], ItemID) " & _
                          "values ('" & Groups(intPos).Replace("'", "''") & "', '" & _
                          Replace(RecordType, "'", "''") & "', " & _
                          RecordID.ToString & _
                          ")")
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Save the grouping information from an XML extract
    ''' </summary>
    ''' <param name="pstrData">XML extract</param>
    ''' <param name="pstrType">Type of record to be saved</param>
    ''' <returns>True or false</returns>
    ''' <remarks></remarks>
    Public Overrides Function ProcessXML(pstrData As String, pstrType As String) As Boolean
        Dim strGroups As String = ""

        If pstrType <> "" Then RecordType = pstrType

        ' Each closing tag becomes a line break and opening tags are removed. For example,
        ' "<groupTitle>Easter</groupTitle><groupTitle>Choir</groupTitle>" splits into "Easter",
        ' "Choir" and an empty last entry, which is skipped.
        If pstrData.Contains("<groupTitle>") = True Then
            strGroups = pstrData.Replace("<groupTitle>", "")
            strGroups = strGroups.Replace("</groupTitle>", Environment.NewLine)
            ' When CheckArrayLength fails for 255, no group is added and False is returned.
            If CheckArrayLength(strGroups, 255) = True Then
                Dim arrGroups() As String = SplitEx(strGroups, Environment.NewLine)
                For intLoop As Integer = 0 To arrGroups.Length - 1
                    If arrGroups(intLoop).Trim <> "" Then
                        'add the group information if it doesnt alreayd exist
                        If ReturnKeyValue("select GroupTitle from _sync_GroupTitles where [Type] = '" & Replace(RecordType, "'", "''") & "' and GroupTitle = '" & arrGroups(intLoop).Trim.Replace("'", "''") & "'") = "" Then
                            AddNewGroup_Sync(RecordType, arrGroups(intLoop).Trim)
                        End If
                        AddGroup(arrGroups(intLoop).Trim)
                    End If
                Next
                Return True
            Else
                Return False
            End If
        End If

    End Function
End Class
