''' <summary>
''' Holds one report definition read from the Reports table: its name, query text, parameter text, a
''' list of column layouts and a set of named yes/no options. LoadRecord fetches the row by ID and
''' passes the packed ColumnDefinitions and Options text to two parsers. One parser fills the column
''' list. The other fills parallel name and flag arrays, which Options then searches. Options and
''' AddColumnDefinition rely on that parsed state, so they are meant to run after LoadRecord, or
''' after ColumnDefinition has been assigned.
''' </summary>
Public Class clsReport

    Private mintID As Integer
    Private mstrReportName As String
    Private mstrSQL As String
    Private marColDef As List(Of ColumnDef)
    Private mstrParam As String
    ''' <summary>
    ''' Parallel arrays: mstrOptions(i) is an option name and mblnOptions(i) is its flag.
    ''' ProcessOptions always sizes the two together.
    ''' </summary>
    Private mstrOptions() As String
    Private mblnOptions() As Boolean

    Public Class ColumnDef
        Public ColumnID As String
        Public ColumnName As String
        Public Visible As Boolean
        Public Width As Integer
        Public FillMode As String
    End Class

    Public ReadOnly Property ID() As Integer
        Get
            Return mintID
        End Get
    End Property

    Public Property ReportName() As String
        Get
            Return mstrReportName
        End Get
        Set(value As String)
            mstrReportName = value
        End Set
    End Property

    Public Property SQL() As String
        Get
            Return mstrSQL
        End Get
        Set(value As String)
            mstrSQL = value
        End Set
    End Property

    Public Property ColumnDefinition() As List(Of ColumnDef)
        Get
            Return marColDef
        End Get
        Set(value As List(Of ColumnDef))
            marColDef = value
        End Set
    End Property

    Public Property Parameters() As String
        Get
            Return mstrParam
        End Get
        Set(value As String)
            mstrParam = value
        End Set
    End Property

    ''' <summary>
    ''' Scans every entry without stopping early, so if a name appears twice the last one wins. A
    ''' name that matches nothing leaves the result at its default of False. Matching is an exact,
    ''' case-sensitive string compare.
    ''' </summary>
    Public Function Options(pstrOption As String) As Boolean

        Dim intLoop As Integer

        For intLoop = 0 To mstrOptions.Length - 1
            If mstrOptions(intLoop) = pstrOption Then
                Options = mblnOptions(intLoop)
            End If
        Next intLoop

    End Function

    Public Function LoadRecord(pintID As Integer) As Boolean
        Dim sanSQL As String
        Dim trsData As SQLite.SQLiteDataReader
        Dim strData As String
        LoadRecord = False
        ' The ID is recorded before the query runs, so it is kept even when no row exists. The
        ' function returns True only if a row was actually read.
        sanSQL = "select * from Reports where ID=" & pintID
        mintID = pintID
        trsData = DBDataReader(sanSQL, False)
        Try
        While trsData.Read 'should only be 1
            mstrReportName = trsData("ReportName").ToString
            mstrSQL = trsData("SQL").ToString
            strData = trsData("ColumnDefinitions").ToString
            ProcessColumnDefinition(strData)
            mstrParam = trsData("ParameterDefinitions").ToString
            strData = trsData("Options").ToString
            ProcessOptions(strData)
            LoadRecord = True
        End While
        Finally
        ' Closing in Finally releases the reader even when parsing the column or option text
        ' throws.
        trsData.Close()
        trsData = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Each "|"-separated entry describes one column. A fresh list replaces any columns held
    ''' before, so reloading does not duplicate them.
    ''' </summary>
    Private Sub ProcessColumnDefinition(pstrDef As String)
        Dim intLoop As Integer
        Dim astrTmp() As String
        astrTmp = pstrDef.Split("|")
        marColDef = New List(Of ColumnDef)
        For intLoop = 0 To astrTmp.Length - 1
            AddColumnDefinition(astrTmp(intLoop))
        Next intLoop
    End Sub

    ''' <summary>
    ''' Expects five comma-separated fields: ID, caption, visible flag, width and fill mode. For
    ''' example, "Qty,Quantity,Y,80,Fill" gives a visible column 80 wide. Any flag other than an
    ''' exact "Y" hides the column. The result is appended to marColDef, which must already exist.
    ''' </summary>
    Public Sub AddColumnDefinition(pstrCol As String)
        Dim acol As ColumnDef
        Dim astrTmp() As String
        acol = New ColumnDef
        astrTmp = pstrCol.Split(",")
        acol.ColumnID = astrTmp(0)
        acol.ColumnName = astrTmp(1)
        acol.Visible = IIf(astrTmp(2) = "Y", True, False)
        acol.Width = ValInt(astrTmp(3))
        acol.FillMode = astrTmp(4)
        marColDef.Add(acol)
    End Sub

    Private Sub ProcessOptions(pstrOptions As String)
        Dim intLoop As Integer
        Dim astrTmp1() As String
        Dim astrTmp2() As String
        ' For example, "Totals=Y|Landscape=N" yields the names Totals and Landscape with the flags
        ' True and False. Empty entries between bars are dropped. Empty text gives zero-length
        ' arrays, so Options then returns False for every name.
        astrTmp1 = pstrOptions.Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries)
        ReDim mstrOptions(astrTmp1.Length - 1)
        ReDim mblnOptions(astrTmp1.Length - 1)
        For intLoop = 0 To astrTmp1.Length - 1
            astrTmp2 = astrTmp1(intLoop).Split("=")
            mstrOptions(intLoop) = astrTmp2(0)
            mblnOptions(intLoop) = IIf(astrTmp2(1) = "Y", True, False)
        Next intLoop
    End Sub
End Class
