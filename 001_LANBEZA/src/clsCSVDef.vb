''' <summary>
''' Reads a delimited text file into a DataTable named "data", building one typed column per entry
''' in Definitions and mapping each field to its definition by position. The caller sets Filename,
''' Separator, MultilineSeparator, FirstLineColumns, Definitions, TextEncoding and optionally
''' SortExpression, then calls ImportData. RawTable and ResultsView read the DataSet that ImportData
''' creates, so they work only after an import.
''' </summary>
Public Class clsCSVDef
   Private marDef As List(Of ColumnDef)
   Private mstrSeparator As String
   Private mstrMultilineSeparator As String
   Private mblnFirstLineColumns As Boolean
   Private mstrImportType As String
   Private mstrFilename As String
   Private mdsData As DataSet
   Private mstrSort As String
   Public TextEncoding As System.Text.Encoding

   ''' <summary>
   ''' One entry per field position in a line: ImportData sends field i to Definitions(i).
   ''' DestinationColumnType is matched by substring, and a "VARCHAR" type carries its length after
   ''' a comma, as in "VARCHAR,30".
   ''' </summary>
   Public Class ColumnDef
      Public SourceColumn As String
      Public DestinationColumn As String
      Public DestinationColumnLabel As String
      Public DestinationColumnType As String

      Public Sub New()
         SourceColumn = ""
         DestinationColumn = ""
         DestinationColumnLabel = ""
         DestinationColumnType = ""
      End Sub
   End Class

#Region "Properties"
   Public Property ImportType() As String
      Get
         Return mstrImportType
      End Get
      Set(value As String)
         mstrImportType = value
      End Set
   End Property
   Public Property Separator() As String
      Get
         Return mstrSeparator
      End Get
      Set(value As String)
         mstrSeparator = value
         ' Only the exact upper-case word "TAB" becomes a tab character; any other text is kept as
         ' given.
         If mstrSeparator = "TAB" Then mstrSeparator = vbTab
      End Set
   End Property
   Public Property MultilineSeparator() As String
      Get
         Return mstrMultilineSeparator
      End Get
      Set(value As String)
         mstrMultilineSeparator = value
         ' A value of "#" followed by digits becomes the character with that code, so "#9" gives
         ' Chr(9). Only the second character is tested as numeric, but everything after "#" is
         ' converted.
         If (value.StartsWith("#")) Then
            If value.Length > 1 Then
               If IsNumeric(value.Substring(1, 1)) Then
                  mstrMultilineSeparator = Chr(CInt(value.Substring((1))))
               End If
            End If
         End If
         ' This test is case-insensitive and runs on the original value, so "tab" or "Tab" also
         ' gives a tab character.
         If value.ToLower = "tab" Then mstrMultilineSeparator = vbTab
      End Set
   End Property
   Public Property FirstLineColumns() As Boolean
      Get
         Return mblnFirstLineColumns
      End Get
      Set(value As Boolean)
         mblnFirstLineColumns = value
      End Set
   End Property
   Public Property Filename() As String
      Get
         Return mstrFilename
      End Get
      Set(value As String)
         mstrFilename = value
      End Set
   End Property
   Public Property Definitions() As List(Of ColumnDef)
      Get
         Return marDef
      End Get
      Set(value As List(Of ColumnDef))
         marDef = value
      End Set
   End Property
   Public Property SortExpression() As String
      Get
         Return mstrSort
      End Get
      Set(value As String)
         mstrSort = value
      End Set
   End Property
   Public ReadOnly Property RawTable() As DataTable
      Get
         Return mdsData.Tables("data")
      End Get
   End Property
   Public ReadOnly Property ResultsView() As DataView
      Get
         Return mdsData.Tables("data").DefaultView
      End Get
   End Property

#End Region
   Public Sub ImportData()
      ' **************************************************************
      ' Purpose: Imports data into a datatable for processing.
      '
      ' Parameters: Nothing
      '
      ' Returns: Nothing (Datatable change)
      '
      ' Modification history:
      '
      ' Date     Reason
      ' 01/03/12 Created
      ' **************************************************************
      Dim mxrCSV As IO.StreamReader
      Dim marrLines() As String
      Dim lngCount As Integer
      Dim mblnFirstLine As Boolean
      Dim mdrNewRow As DataRow
      Dim lngIndex As Integer

      Cursor.Current = Cursors.WaitCursor
      ' A new DataSet on each call means a repeated import drops the previous results rather than
      ' appending to them.
      mdsData = New DataSet
      mdsData.Tables.Add("data")
      ' Create the cloumns based upon defs
      For Each fldDef As ColumnDef In Me.Definitions
         ' Type keywords are matched as substrings. "VARCHAR,20" gives a String column with
         ' MaxLength 20, taken from the text after the first comma. A type that contains none of
         ' the keywords adds no column.
         If fldDef.DestinationColumnType.Contains("VARCHAR") Then
            mdsData.Tables("data").Columns.Add(fldDef.DestinationColumn, GetType(String))
            mdsData.Tables("data").Columns(fldDef.DestinationColumn).MaxLength = CInt(fldDef.DestinationColumnType.Split(CChar(","))(1))
         End If
         If fldDef.DestinationColumnType.Contains("INTE") Then mdsData.Tables("data").Columns.Add(fldDef.DestinationColumn, GetType(Integer))
         If fldDef.DestinationColumnType.Contains("DATE") Then mdsData.Tables("data").Columns.Add(fldDef.DestinationColumn, GetType(Date))
         If fldDef.DestinationColumnType.Contains("DECIMAL") Then mdsData.Tables("data").Columns.Add(fldDef.DestinationColumn, GetType(Decimal))
         If fldDef.DestinationColumnType.Contains("TEXT") Then mdsData.Tables("data").Columns.Add(fldDef.DestinationColumn, GetType(String))
      Next
      ' _Index records each data row's position in the file, counted from 0 after any header line,
      ' so the file order can still be read once the view is sorted.
      mdsData.Tables("data").Columns.Add("_Index", GetType(Integer))

      mxrCSV = New IO.StreamReader(mstrFilename, Me.TextEncoding)
      Try
      mblnFirstLine = True
      lngIndex = 0

      While Not mxrCSV.EndOfStream
         marrLines = SplitEx(mxrCSV.ReadLine, mstrSeparator, mstrMultilineSeparator)
         ' True for every line except the first one when FirstLineColumns is set, which skips a
         ' header row.
         If Not mblnFirstLine Or (mblnFirstLine And Not mblnFirstLineColumns) Then
            mdrNewRow = mdsData.Tables("data").NewRow
            For lngCount = 0 To marrLines.Length - 1
               ' A blank destination or "{Skip}" leaves that field out of the row.
               If Definitions(lngCount).DestinationColumn <> "" And Definitions(lngCount).DestinationColumn <> "{Skip}" Then
                  Dim strItem As String = marrLines(lngCount)

                  If Definitions(lngCount).DestinationColumnType.Contains("VARCHAR") Then
                     ' Over-long text is cut to the declared length. With "VARCHAR,5" the value
                     ' "abcdefgh" is stored as "abcde", which stays within the column's MaxLength.
                     If marrLines(lngCount).Length > CInt(Definitions(lngCount).DestinationColumnType.Split(CChar(","))(1)) Then
                        strItem = marrLines(lngCount).Substring(0, CInt(Definitions(lngCount).DestinationColumnType.Split(CChar(","))(1)))
                     End If
                  End If
                  mdrNewRow(Definitions(lngCount).DestinationColumn) = strItem
               End If
            Next
            mdrNewRow("_Index") = lngIndex
            lngIndex += 1
            mdsData.Tables("data").Rows.Add(mdrNewRow)
         End If
         ' Clears the flag only in header mode. Otherwise it stays True, but the test above still
         ' accepts every line.
         If mblnFirstLine And mblnFirstLineColumns Then mblnFirstLine = False
      End While
      If mstrSort <> "" Then
         ' The sort goes on the DefaultView only, so RawTable keeps file order while ResultsView
         ' shows the sorted rows.
         mdsData.Tables("data").DefaultView.Sort = mstrSort
      End If

      Finally
         ' Runs even when a line fails to load, so the file is released and the cursor restored.
         mxrCSV.Close()
         mxrCSV.Dispose()
         Cursor.Current = Cursors.Default
      End Try
   End Sub

   Public Sub New()
      TextEncoding = System.Text.Encoding.Default
      marDef = New List(Of ColumnDef)
   End Sub
End Class
