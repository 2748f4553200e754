' Abstract base for a list of records that keeps a current and a default set of search and sort
' criteria, turns the sort criteria into an SQL ORDER BY clause, and holds the fetched Records.
' Subclasses supply the record text, the WHERE clause and the loading of the list. Default
' criteria added through AddDefaultSearchClause or AddDefaultSortClause are also copied into the
' current lists, and ResetClass and ClearSearch rebuild the current lists from the defaults. The
' constructor creates the default lists before calling ResetClass, because ResetClass iterates
' them.
Option Strict On
Option Explicit On

Public MustInherit Class clsRecordList

    Public Class SearchCriteria
        Public FieldName As String
        Public [Operator] As String
        Public Value As Object
    End Class

    Public Class SortCriteria
        Public FieldName As String
        Public FieldType As String
        Public Direction As String
    End Class

    ''' <summary>
    ''' Base type for each loaded row; subclasses add their own fields while RecordID and RecordText
    ''' stay shared.
    ''' </summary>
    Public MustInherit Class Record
        Public RecordText As String
        Public RecordID As Integer
    End Class

    Private marSearch As List(Of SearchCriteria)
    Private marDefaultSearch As List(Of SearchCriteria)
    Private marSort As List(Of SortCriteria)
    Private marDefaultSort As List(Of SortCriteria)
    Private marRecords As List(Of Record)

    ''' <summary>
    ''' Joining word for search criteria; it is set to "AND" by ResetClass, and so by the
    ''' constructor, and again by ClearSearch.
    ''' </summary>
    Private mstrOperator As String
    Private mstrCurrentSQL As String

    Private mblnBookmarked As Boolean
    Private mcGrouping As clsGrouping

    Private mblnSimpleSearch As Boolean = False
    Private mstrListExtra As String = ""
    Private mstrExtraField As String

    Public MustOverride Function RecordText(ByVal plngIndex As Integer) As String
    Public MustOverride ReadOnly Property WhereClause() As String
    Public MustOverride Sub GetList()

    ''' <summary>
    ''' Reads from Records by position, so an index outside 0 to Records.Count - 1 throws.
    ''' </summary>
    Public Function RecordID(ByVal plngIndex As Integer) As Integer
        RecordID = Records(plngIndex).RecordID
    End Function

    Public Property ListDisplayExtra() As String
        Get
            ListDisplayExtra = mstrListExtra
        End Get
        Set(ByVal value As String)
            mstrListExtra = value
        End Set
    End Property

    Public Property SimpleSearch() As Boolean
        Get
            SimpleSearch = mblnSimpleSearch
        End Get
        Set(ByVal value As Boolean)
            mblnSimpleSearch = value
        End Set
    End Property

    Public Property Grouping() As clsGrouping
        Get
            Grouping = mcGrouping
        End Get
        Set(ByVal value As clsGrouping)
            mcGrouping = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the clause fresh on each read, skipping criteria with an empty FieldName and
    ''' returning "" when nothing is left. Number and boolean fields sort on the raw column, date
    ''' fields are wrapped in date(), and any other type is compared with spaces removed and case
    ''' ignored. For example, name (text, "ASC") followed by created (date, "DESC") gives "order by
    ''' replace(name, ' ', '') COLLATE NOCASE  ASC,  date(created)  DESC"; the extra spaces do no
    ''' harm.
    ''' </summary>
    Public ReadOnly Property OrderingClause() As String
        Get
            Dim lstrOrder As String = ""
            ' Criteria appear in the order they were added to Sort, so earlier entries take
            ' priority in the ordering.
            For Each lobjSort As SortCriteria In Sort
                If lobjSort.FieldName <> "" Then
                    Select Case lobjSort.FieldType
                        Case "number", "boolean"
                            lstrOrder = lstrOrder _
                               & IIf(lstrOrder <> "", ", ", "").ToString _
                               & " " & lobjSort.FieldName & " " _
                               & IIf(lobjSort.Direction <> "", " " & lobjSort.Direction, "").ToString
                        Case "date"
                            lstrOrder = lstrOrder _
                               & IIf(lstrOrder <> "", ", ", "").ToString _
                               & " date(" & lobjSort.FieldName & ") " _
                               & IIf(lobjSort.Direction <> "", " " & lobjSort.Direction, "").ToString
                        Case Else
                            lstrOrder = lstrOrder _
                               & IIf(lstrOrder <> "", ", ", "").ToString _
                               & " replace(" & lobjSort.FieldName & ", ' ', '') COLLATE NOCASE " _
                               & IIf(lobjSort.Direction <> "", " " & lobjSort.Direction, "").ToString
                    End Select
                End If
            Next
            If lstrOrder.Length <> 0 Then
                lstrOrder = "order by " & lstrOrder
            End If
            Return lstrOrder
        End Get
    End Property

    Public Property CurrentSQL() As String
        Get
            CurrentSQL = mstrCurrentSQL
        End Get
        Set(ByVal value As String)
            mstrCurrentSQL = value
        End Set
    End Property

    Public Property ExtraField() As String
        Get
            Return mstrExtraField
        End Get
        Set(ByVal value As String)
            mstrExtraField = value
        End Set
    End Property

    Public Property BookmarkedOnly() As Boolean
        Get
            Return mblnBookmarked
        End Get
        Set(ByVal value As Boolean)
            mblnBookmarked = value
        End Set
    End Property

    Public Property [Operator]() As String
        Get
            Return mstrOperator
        End Get
        Set(ByVal value As String)
            mstrOperator = value
        End Set
    End Property

    Public Property Search() As List(Of SearchCriteria)
        Get
            Search = marSearch
        End Get
        Set(ByVal value As List(Of SearchCriteria))
            marSearch = value
        End Set
    End Property

    Public Property DefaultSearch() As List(Of SearchCriteria)
        Get
            DefaultSearch = marDefaultSearch
        End Get
        Set(ByVal value As List(Of SearchCriteria))
            marDefaultSearch = value
        End Set
    End Property

    Public Property Sort() As List(Of SortCriteria)
        Get
            Sort = marSort
        End Get
        Set(ByVal value As List(Of SortCriteria))
            marSort = value
        End Set
    End Property

    Public Property DefaultSort() As List(Of SortCriteria)
        Get
            DefaultSort = marDefaultSort
        End Get
        Set(ByVal value As List(Of SortCriteria))
            marDefaultSort = value
        End Set
    End Property

    Public Property Records() As List(Of Record)
        Get
            Records = marRecords
        End Get
        Set(ByVal value As List(Of Record))
            marRecords = value
        End Set
    End Property

    ''' <summary>
    ''' Upsert by field name: every existing entry whose FieldName matches gets the new operator and
    ''' value, and a new entry is appended only if none matched, so repeated calls for one field
    ''' leave one condition.
    ''' </summary>
    Public Sub AddSearchClause(ByVal pstrField As String, ByVal pstrOperator As String, ByVal pvarValue As Object)

        Dim lblnExists As Boolean = False
        Dim lobjSearch As SearchCriteria

        For Each lobjSearch In Search
            If lobjSearch.FieldName = pstrField Then
                lobjSearch.Operator = pstrOperator
                lobjSearch.Value = pvarValue
                lblnExists = True
            End If
        Next

        If Not lblnExists Then
            lobjSearch = New SearchCriteria
            lobjSearch.FieldName = pstrField
            lobjSearch.Operator = pstrOperator
            lobjSearch.Value = pvarValue

            Search.Add(lobjSearch)
        End If

    End Sub

    ''' <summary>
    ''' Passing True skips the field-name match and always appends, so one field can carry several
    ''' conditions, for example a lower and an upper bound.
    ''' </summary>
    Public Sub AddSearchClause(ByVal pstrField As String, ByVal pstrOperator As String, ByVal pvarValue As Object, ByVal pblnAlwaysAdd As Boolean)

        If pblnAlwaysAdd = False Then
            AddSearchClause(pstrField, pstrOperator, pvarValue)
        Else
            Dim mobjSearch As New SearchCriteria
            mobjSearch.FieldName = pstrField
            mobjSearch.Operator = pstrOperator
            mobjSearch.Value = pvarValue
            Search.Add(mobjSearch)
        End If

    End Sub

    ''' <summary>
    ''' Applies the same upsert to the defaults and then to the current search, so a default takes
    ''' effect at once as well as after later resets.
    ''' </summary>
    Public Sub AddDefaultSearchClause(ByVal pstrField As String, ByVal pstrOperator As String, ByVal pvarValue As Object)

        Dim lblnExists As Boolean = False
        Dim lobjSearch As SearchCriteria

        For Each lobjSearch In DefaultSearch
            If lobjSearch.FieldName = pstrField Then
                lobjSearch.Operator = pstrOperator
                lobjSearch.Value = pvarValue
                lblnExists = True
            End If
        Next

        If Not lblnExists Then
            lobjSearch = New SearchCriteria
            lobjSearch.FieldName = pstrField
            lobjSearch.Operator = pstrOperator
            lobjSearch.Value = pvarValue

            DefaultSearch.Add(lobjSearch)
        End If

        AddSearchClause(pstrField, pstrOperator, pvarValue)

    End Sub

    ''' <summary>
    ''' A match on field name only changes Direction; the FieldType first given for that field is
    ''' kept, so it cannot be switched by calling again.
    ''' </summary>
    Public Sub AddSortClause(ByVal pstrField As String, ByVal pstrFieldType As String, ByVal pstrDirection As String)

        Dim lblnExists As Boolean = False
        Dim lobjSort As SortCriteria

        For Each lobjSort In Sort
            If lobjSort.FieldName = pstrField Then
                lobjSort.Direction = pstrDirection
                lblnExists = True
            End If
        Next

        If Not lblnExists Then
            lobjSort = New SortCriteria
            lobjSort.FieldName = pstrField
            lobjSort.FieldType = pstrFieldType
            lobjSort.Direction = pstrDirection

            Sort.Add(lobjSort)
        End If

    End Sub

    ''' <summary>
    ''' Records the default and also applies it to the current sort through AddSortClause.
    ''' </summary>
    Public Sub AddDefaultSortClause(ByVal pstrField As String, ByVal pstrFieldType As String, ByVal pstrDirection As String)

        Dim lblnExists As Boolean = False
        Dim lobjSort As SortCriteria

        For Each lobjSort In DefaultSort
            If lobjSort.FieldName = pstrField Then
                lobjSort.Direction = pstrDirection
                lblnExists = True
            End If
        Next

        If Not lblnExists Then
            lobjSort = New SortCriteria
            lobjSort.FieldName = pstrField
            lobjSort.FieldType = pstrFieldType
            lobjSort.Direction = pstrDirection

            DefaultSort.Add(lobjSort)
        End If

        AddSortClause(pstrField, pstrFieldType, pstrDirection)

    End Sub

    ''' <summary>
    ''' Counts every matching field-and-direction pair across both lists and needs the count and
    ''' both list lengths to agree; order is ignored. For example, a default of [name ASC] and a
    ''' current sort of [name ASC] give 1 match with lengths 1 and 1, so True; adding [date DESC] to
    ''' the current sort makes the lengths 2 and 1, so False.
    ''' </summary>
    Public Function IsDefaultSortActive() As Boolean

        Dim lobjDefault As SortCriteria
        Dim lobjSort As SortCriteria
        Dim lintCount As Integer = 0
        For Each lobjDefault In DefaultSort
            For Each lobjSort In Sort
                If lobjDefault.FieldName = lobjSort.FieldName And lobjDefault.Direction = lobjSort.Direction Then
                    lintCount += 1
                End If
            Next
        Next

        IsDefaultSortActive = False
        If lintCount = DefaultSort.Count And Sort.Count = DefaultSort.Count Then
            IsDefaultSortActive = True
        End If

    End Function

    ''' <summary>
    ''' Same counting as IsDefaultSortActive, but a match also needs the same operator and the same
    ''' Value text. Values are compared through ToString, so 5 and "5" count as equal, and every
    ''' Value in both lists must be non-null.
    ''' </summary>
    Public Function IsDefaultSearchActive() As Boolean

        Dim lobjDefault As SearchCriteria
        Dim lobjSort As SearchCriteria
        Dim lintCount As Integer = 0
        For Each lobjDefault In DefaultSearch
            For Each lobjSort In Search
                If lobjDefault.FieldName = lobjSort.FieldName And _
                    lobjDefault.[Operator] = lobjSort.[Operator] And _
                    lobjDefault.Value.ToString = lobjSort.Value.ToString Then

                    lintCount += 1
                End If
            Next
        Next

        IsDefaultSearchActive = False
        If lintCount = DefaultSearch.Count And DefaultSearch.Count = Search.Count Then
            IsDefaultSearchActive = True
        End If

    End Function

    Public Sub ClearSearch()
        ClearSearch(False)
    End Sub

    ''' <summary>
    ''' Empties Records as well as Search, since the loaded rows no longer fit the criteria. Unless
    ''' told to override, the defaults are put back, and the operator returns to "AND". Sort is left
    ''' as it is.
    ''' </summary>
    Public Sub ClearSearch(ByVal pblnOverrideDefault As Boolean)
        Search.Clear()
        Records.Clear()
        If pblnOverrideDefault = False Then
            For Each lobjItem As SearchCriteria In DefaultSearch
                AddSearchClause(lobjItem.FieldName, lobjItem.Operator, lobjItem.Value)
            Next
        End If
        mstrOperator = "AND"
    End Sub

    ''' <summary>
    ''' Walks backwards so that RemoveAt does not shift entries that have not been checked yet.
    ''' Every entry for the field is removed, including duplicates added with pblnAlwaysAdd.
    ''' </summary>
    Public Sub RemoveSearchCriteria(ByVal pstrField As String)

        For lintIndex As Integer = Search.Count - 1 To 0 Step -1
            If Search(lintIndex).FieldName = pstrField Then
                Search.RemoveAt(lintIndex)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Replaces Grouping, Sort, Search and Records with new objects while keeping both default
    ''' lists, then reapplies the defaults. Any other reference still holding the old lists no
    ''' longer sees this object's changes.
    ''' </summary>
    Public Sub ResetClass()

        mcGrouping = New clsGrouping
        marSort = New List(Of SortCriteria)
        marSearch = New List(Of SearchCriteria)
        marRecords = New List(Of Record)

        For Each lobjDefSort As SortCriteria In DefaultSort
            AddSortClause(lobjDefSort.FieldName, lobjDefSort.FieldType, lobjDefSort.Direction)
        Next

        For Each lobjDefSearch As SearchCriteria In DefaultSearch
            AddSearchClause(lobjDefSearch.FieldName, lobjDefSearch.Operator, lobjDefSearch.Value)
        Next

        mstrOperator = "AND"

    End Sub

    ''' <summary>
    ''' The default lists must exist before ResetClass runs, because it loops over them.
    ''' </summary>
    Public Sub New()
        marDefaultSort = New List(Of SortCriteria)
        marDefaultSearch = New List(Of SearchCriteria)
        Call ResetClass()
    End Sub

    ''' <summary>
    ''' Reports False only when both the search and the sort are empty or equal to their defaults.
    ''' Or and And do not short-circuit here, so IsDefaultSearchActive and IsDefaultSortActive are
    ''' always evaluated.
    ''' </summary>
    Public Function SearchActive() As Boolean
        SearchActive = True

        If (Search.Count = 0 Or IsDefaultSearchActive()) And (Sort.Count = 0 Or IsDefaultSortActive()) Then
            SearchActive = False
        End If

    End Function

    ''' <summary>
    ''' Joins the IDs in Records order with commas and no spaces, for example records 3, 7 and 12
    ''' give "3,7,12"; no records give "".
    ''' </summary>
    Public Function RecordIDList() As String
        Dim lstrList As String = ""
        For Each record As Record In Records
            lstrList = lstrList _
                & IIf(lstrList = "", "", ",").ToString _
                & record.RecordID.ToString
        Next
        RecordIDList = lstrList
    End Function

End Class
