''' <summary>
''' Builds reports from database queries into a read-only grid, and lets the user copy them to the
''' clipboard, print them through a preview dialog, or reset CCLI counters. The report selection
''' handler loads a clsReport record and shows the filters it asks for. It then builds grid columns
''' from the record's column definitions, fills the placeholders in its SQL from those filters, and
''' adds one grid row per query row. AddAlphaMarks, RemoveAlphaMarks and the Sorted handler insert
''' or strip "==X==" heading rows, and other members tell those rows apart by their empty first
''' cell. lblYear.Text doubles as a marker of whether cboYear currently holds years or month counts.
''' Printing runs in order: SetupThePrinting creates the grid printer, the preview dialog drives
''' BeginPrint and PrintPage, and its font and centering events update fields that BeginPrint
''' applies.
''' </summary>
Public Class frmReports

    ''' <summary>
    ''' Declared WithEvents so that BeginPrint and PrintPage are handled here; the same document
    ''' object is reused for every print.
    ''' </summary>
    Private WithEvents prnDoc As New Printing.PrintDocument
    ''' <summary>
    ''' Recreated by SetupThePrinting on every print, so it always reflects the grid as it is at
    ''' that moment.
    ''' </summary>
    Dim grdPrinter As DataGridViewPrinter
    ''' <summary>
    ''' Index of the grid column that AddAlphaMarks reads first letters from; it is -1 until a
    ''' title-like column or a FirstLine column is found.
    ''' </summary>
    Private mintSortColumn As Integer

    ''' <summary>
    ''' Body font size for printing, which starts from the INI setting and is updated by
    ''' FontSizeChanged.
    ''' </summary>
    Private mfFontSize As Single = INIFile.FontSize
    Private mbCentered As Boolean = False
    ''' <summary>
    ''' Set by FontSizeChanged and cleared by BeginPrint, so the print font is rebuilt only after a
    ''' real size change.
    ''' </summary>
    Private mblnFontChanged As Boolean = False

    ''' <summary>
    ''' Shared by six controls, so any filter change rebuilds the whole grid from scratch.
    ''' </summary>
    Private Sub cboReportSelect_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboReportSelect.SelectedIndexChanged, cboMeetingType.SelectedIndexChanged, chkIncludeAuthor.CheckStateChanged, chkSource.CheckStateChanged, chkInclude.CheckStateChanged, cboYear.SelectedIndexChanged

        Dim sqlResults As SQLite.SQLiteDataReader
        Dim sSQL As String
        Dim sLine As String
        Dim irow As Windows.Forms.DataGridViewRow
        Dim rptObject As New clsReport
        Dim alWidths(10) As Integer 'maximum reached so far is 10
        Dim Rowcounter As Integer
        Dim intColumn As Integer
        Dim I As Integer
        ' Stays -1 unless the report has a FirstLine column, and only then is the grid sorted
        ' after loading.
        Dim sortColumn As Integer = -1
        Dim sSongData As String
        Dim MeetingTypeID As Integer
        Dim blnSorted As Boolean
        Dim blnCellSet As Boolean
        Dim arrColumnList() As Object
        Dim mtList As List(Of MeetingTypeDefinitions) = Nothing

        lblDetails.Text = ""

        ' With nothing selected the handler leaves before the wait cursor is set.
        If cboReportSelect.SelectedItem Is Nothing Then
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Lets the wait cursor paint before the query blocks the UI thread.
        Application.DoEvents()

        rptObject.LoadRecord(CType(cboReportSelect.SelectedItem, clsListItem).IntegerValue)

        ' Every optional checkbox is hidden first and then shown only if the report's options ask
        ' for it.
        chkAlpha.Visible = False
        chkSource.Visible = False
        chkIncludeAuthor.Visible = False
        lblDetails.Visible = True
        fraCCLIReport.Visible = False

        If rptObject.Options("IncludeAlpha") Then
            chkAlpha.Visible = True
        End If

        If rptObject.Options("IncludeSource") Then
            chkSource.Visible = True
        End If

        If rptObject.Options("IncludeAuthor") Then
            chkIncludeAuthor.Visible = True
        End If

        ' Appends one column definition per meeting type that has meetings in the chosen period,
        ' before the grid columns are built, so these become grid columns as well. mtList stays
        ' Nothing otherwise, and it is only read later under the same cboYear check.
        If rptObject.SQL.Contains("%MTColumns%") And Not cboYear.SelectedItem Is Nothing Then
            'retrieve details for all meeting types in the current reporting period
            mtList = GetMeetingTypesInPeriod(CInt(cboYear.SelectedItem.ToString))
            'cycle for all meeting types added a column for each
            For Each mtDef As MeetingTypeDefinitions In mtList
                rptObject.AddColumnDefinition(mtDef.Description & "," & mtDef.Description & ",Y,100,")
            Next
        End If

        ' Filter controls are hidden and then re-shown from the report's parameter list, so
        ' filters left over from a previous report disappear.
        cboYear.Visible = False
        lblYear.Visible = False
        cboMeetingType.Visible = False
        lblMeetingType.Visible = False

        'if the report includes the concept of year it displays these criteria
        If rptObject.Parameters.Contains("YearSelect") Then
            cboYear.Visible = True
            lblYear.Visible = True
            LoadYearList() 'load the list for year filters
        End If

        If rptObject.Parameters.Contains("MeetingType") Then
            cboMeetingType.Visible = True
            lblMeetingType.Visible = True
        End If

        If rptObject.Parameters.Contains("CCLI") Then
            fraCCLIReport.Visible = True
        End If

        ' Month-based reports reuse cboYear as a month-count list. Until a count is picked, the
        ' grid is left untouched, and picking one fires this handler again.
        If rptObject.Parameters.Contains("MonthSelect") Then
            cboYear.Visible = True
            lblYear.Visible = True
            LoadNumberMonthsList()
            If cboYear.SelectedIndex = -1 Then
                'this will not trigger the same event twice in a row if selection is not changed
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        ' Unbinding and clearing both rows and columns is needed because each report has its own
        ' column set.
        grdResults.DataSource = Nothing
        grdResults.Refresh()

        grdResults.Rows.Clear()
        grdResults.Columns.Clear()
        mintSortColumn = -1

        ' Each definition becomes a grid column named "col" plus its index, with ColumnID as its
        ' header. That index is shared with arrColumnList and with the "col0" song-ID lookups.
        For I = 0 To rptObject.ColumnDefinition.Count - 1
            grdResults.Columns.Add("col" & I.ToString, rptObject.ColumnDefinition(I).ColumnID)
            grdResults.Columns("col" & I.ToString).AutoSizeMode = Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
            grdResults.Columns("col" & I.ToString).Visible = rptObject.ColumnDefinition(I).Visible

            ' The SongSource column and any column whose name contains "Author" stay hidden unless
            ' their checkbox is ticked.
            If rptObject.ColumnDefinition(I).ColumnName = "SongSource" And Not chkSource.CheckState = CheckState.Checked Then
                grdResults.Columns("col" & I.ToString).Visible = False
            End If
            If rptObject.ColumnDefinition(I).ColumnName.Contains("Author") And Not chkIncludeAuthor.Checked Then
                grdResults.Columns("col" & I.ToString).Visible = False
            End If

            ' Value types come from case-insensitive name matches, so dates and counts sort by
            ' value rather than as text. A name matching both "date" and "count" ends up Int32,
            ' because the later check wins.
            If rptObject.ColumnDefinition(I).ColumnName.IndexOf("date", StringComparison.OrdinalIgnoreCase) >= 0 Then
                grdResults.Columns("col" & I.ToString).ValueType = GetType(System.DateTime)
            End If

            If rptObject.ColumnDefinition(I).ColumnName.IndexOf("count", StringComparison.OrdinalIgnoreCase) >= 0 Then
                grdResults.Columns("col" & I.ToString).ValueType = GetType(System.Int32)
            End If

            If rptObject.ColumnDefinition(I).ColumnName.IndexOf("CCLI", StringComparison.OrdinalIgnoreCase) >= 0 Then
                grdResults.Columns("col" & I.ToString).ValueType = GetType(System.Int32)
            End If

            ' If several title-like columns exist, the last one becomes the sort column.
            If rptObject.ColumnDefinition(I).ColumnName = "Title" Or rptObject.ColumnDefinition(I).ColumnName = "SongTitle" Or rptObject.ColumnDefinition(I).ColumnName = "Song" Then
                mintSortColumn = I
            End If
        Next

        grdResults.AllowUserToAddRows = False
        grdResults.AllowUserToDeleteRows = False
        grdResults.AllowUserToResizeRows = False
        grdResults.AllowUserToOrderColumns = False
        grdResults.ReadOnly = True
        grdResults.SelectionMode = Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        grdResults.ContextMenuStrip = frmMDIMain.mnuSongPopup
        grdResults.RowHeadersVisible = False

        ' %year% gets the selected year. Without one, it gets the current year plus one.
        sSQL = rptObject.SQL 'sets the query text
        If rptObject.Parameters.Contains("YearSelect") _
        And sSQL.Contains("%year%") And Not cboYear.SelectedItem Is Nothing Then
            sSQL = sSQL.Replace("%year%", cboYear.SelectedItem.ToString)
        Else
            sSQL = sSQL.Replace("%year%", DateAdd(DateInterval.Year, 1, Now).ToString("yyyy"))
        End If

        ' %month% gets the selected month count, or "0" when there is none.
        If rptObject.Parameters.Contains("MonthSelect") _
        And sSQL.Contains("%month%") And Not cboYear.SelectedItem Is Nothing Then
            sSQL = sSQL.Replace("%month%", cboYear.SelectedItem.ToString)
            ' Each meeting type's count expression is followed by ", ". For example, two types
            ' give "exprA, exprB, ", so the template needs another column expression after the
            ' placeholder.
            If sSQL.Contains("%MTColumns%") Then
                'check if the query contains %MTColumns% instruction
                Dim strColList As String = ""
                For Each mtDef As MeetingTypeDefinitions In mtList
                    strColList = strColList & mtDef.SQL & ", "
                Next
                sSQL = sSQL.Replace("%MTColumns%", strColList)
            End If
        Else
            sSQL = sSQL.Replace("%month%", "0")
        End If

        ' %meettype% gets the Value of the selected meeting-type item, otherwise "0".
        If rptObject.Parameters.Contains("MeetingType") _
        And sSQL.Contains("%meettype%") And Not cboMeetingType.SelectedItem Is Nothing Then
            sSQL = sSQL.Replace("%meettype%", CType(cboMeetingType.SelectedItem, clsListItem).Value)
        Else
            sSQL = sSQL.Replace("%meettype%", "0")
        End If

        ' When ticked, %ccli% becomes an extra "and" condition, so the template must place it
        ' inside a WHERE clause.
        If rptObject.Parameters.Contains("CCLI") _
        And sSQL.Contains("%ccli%") And chkInclude.Checked Then
            sSQL = sSQL.Replace("%ccli%", " and CCLI<>0 ")
        Else
            sSQL = sSQL.Replace("%ccli%", "")
        End If

        ' A report whose SQL is the literal "SongListing" reuses the main song list's current
        ' query. An empty song list leaves the grid with columns but no rows.
        If rptObject.SQL = "SongListing" Then
            sSQL = gcSongList.CurrentSQL
            If gcSongList.Records.Count = 0 Then
                Exit Sub
            End If
        End If

        ' Falls back to the raw report SQL if substitution left an empty string.
        If sSQL = "" Then
            sSQL = rptObject.SQL
        End If

        sqlResults = modDB.DBDataReader(sSQL, False)

        Do While sqlResults.Read()

            ReDim arrColumnList(rptObject.ColumnDefinition.Count - 1)

            For I = 0 To rptObject.ColumnDefinition.Count - 1
                Select Case rptObject.ColumnDefinition(I).ColumnName
                    ' FirstLine is derived from the Words and Title fields, so the query must
                    ' return both. It also makes this column the sort column.
                    Case "FirstLine"
                        sLine = ""
                        sLine = modGeneral.SongFirstLine(sqlResults.Item("Words").ToString, sqlResults.Item("Title").ToString)
                        arrColumnList(I) = sLine

                        sortColumn = I
                        mintSortColumn = I
                    Case "SongSource"
                        ' For example, Source "Book" with SongNumber 12 gives "Book, #12",
                        ' SongNumber 0 gives "Book", and an empty Source gives "" whatever the
                        ' number is.
                        arrColumnList(I) = IIf(sqlResults.Item("Source").ToString = "", "", sqlResults.Item("Source").ToString & IIf(CInt(sqlResults.Item("SongNumber")) = 0, "", ", #" & sqlResults.Item("SongNumber").ToString).ToString)
                    Case Else
                        ' Date-named fields become DateTime when IsDateValid accepts their text,
                        ' become "" when null, and otherwise are kept as text. Every other column
                        ' is read by its ColumnName, so the query must return a field with that
                        ' exact name.
                        If rptObject.ColumnDefinition(I).ColumnName.ToLower.Contains("date") Then
                            If IsDateValid(sqlResults.Item(rptObject.ColumnDefinition(I).ColumnName).ToString) Then
                                arrColumnList(I) = Convert.ToDateTime(sqlResults.Item(rptObject.ColumnDefinition(I).ColumnName))
                            ElseIf Convert.IsDBNull(sqlResults.Item(rptObject.ColumnDefinition(I).ColumnName)) Then
                                arrColumnList(I) = ""
                            Else
                                arrColumnList(I) = sqlResults.Item(rptObject.ColumnDefinition(I).ColumnName).ToString
                            End If
                        Else
                            arrColumnList(I) = sqlResults.Item(rptObject.ColumnDefinition(I).ColumnName).ToString
                        End If
                End Select
            Next

            irow = New Windows.Forms.DataGridViewRow
            ' CreateCells copies the grid's column layout, so the cell count equals the grid
            ' column count.
            irow.CreateCells(grdResults)
            irow.Height = grdResults.RowTemplate.Height

            For intColumn = 0 To irow.Cells.Count - 1
                blnCellSet = False
                ' Int32 cells get CInt of numeric text, so "7" becomes 7. Non-numeric text is
                ' stored unchanged.
                If grdResults.Columns(intColumn).ValueType Is GetType(System.Int32) Then
                    If IsNumeric(arrColumnList(intColumn)) Then
                        irow.Cells(intColumn).Value = CInt(arrColumnList(intColumn))
                    Else
                        irow.Cells(intColumn).Value = arrColumnList(intColumn)
                    End If
                    blnCellSet = True
                End If
                ' DateTime cells keep the value only if IsDateValid accepts it, so the "" stored
                ' for a null date becomes an empty cell.
                If grdResults.Columns(intColumn).ValueType Is GetType(System.DateTime) Then
                    If IsDateValid(arrColumnList(intColumn).ToString) Then
                        irow.Cells(intColumn).Value = arrColumnList(intColumn)
                    Else
                        irow.Cells(intColumn).Value = Nothing
                    End If
                    blnCellSet = True
                End If
                If Not blnCellSet Then
                    irow.Cells(intColumn).Value = arrColumnList(intColumn)
                End If
            Next

            grdResults.Rows.Add(irow)
        Loop


        ' Sorting raises grdResults_Sorted, which handles the alphabetic headings. Unsorted
        ' reports get their headings added directly.
        If sortColumn <> -1 Then
            grdResults.Sort(grdResults.Columns("col" & sortColumn.ToString), System.ComponentModel.ListSortDirection.Ascending)
            blnSorted = True
        End If
        If Not blnSorted Then
            AddAlphaMarks()
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies all rows, heading rows included, as tab-separated text with one line per row.
    ''' </summary>
    Private Sub cmdCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopy.Click
        Dim printedData As String = ""
        Dim I As Integer
        Dim c As Integer

        If grdResults.Rows.Count = 0 Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        'loop through rows
        For I = 0 To grdResults.Rows.Count - 1
            'loop through columns
            For c = 1 To grdResults.Columns.Count - 1
                If grdResults.Columns(c).Visible Then
                    printedData = printedData & IIf(c = 1, "", vbTab).ToString
                    printedData = printedData & Convert.ToString(grdResults.Rows(I).Cells(c).Value)
                End If
            Next c
            printedData = printedData & Environment.NewLine
        Next I

        Clipboard.Clear()
        Dim dataObj As New DataObject()
        ' The True argument lets other programs convert the text into formats they prefer.
        dataObj.SetData(DataFormats.Text, True, printedData)
        Clipboard.SetDataObject(dataObj)

        Cursor.Current = Cursors.Default
        MessageBox.Show("Report copied to clipboard.", "Copy successful", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Builds the print title from the report name and filters. For example, a report named "Usage
    ''' for period" with 6 selected months becomes "Usage in last 6 months".
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        Dim sReport As String

        sReport = Me.cboReportSelect.Text
        ' A lblYear text other than "&Year" means cboYear holds month counts, and the count is
        ' appended unless the name has its own " for period" slot.
        If cboYear.Visible And Me.lblYear.Text <> "&Year" And Not sReport.Contains(" for period") Then
            sReport = sReport & " in last " & Me.cboYear.Text & " months"
        End If
        If cboYear.Visible And Me.lblYear.Text = "&Year" Then
            sReport = sReport & " for " & Me.cboYear.Text
        End If

        If cboYear.Visible And Me.lblYear.Text <> "&Year" Then
            sReport = sReport.Replace("for period", "in last " & Me.cboYear.Text & " months")
        End If

        ' " by meeting type" in the name becomes, for example, " for Evening meetings in last 12
        ' months".
        If Me.cboMeetingType.Visible Then
            sReport = sReport.Replace(" by meeting type", " for " & Me.cboMeetingType.Text _
                                      & " meetings in last " & Me.cboYear.Text & " months")
        End If
        PrintReport(sReport)

    End Sub

    Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click

        Dim myResponse As DialogResult
        Dim objSong As New clsSong
        Dim I As Integer

        ' The default button is No, and the wording depends on which CCLI report is shown.
        myResponse = MessageBox.Show("This will reset " _
                                     & IIf(Me.cboReportSelect.Text = "CCLI Annual Report", "all CCLI counters and flag each song as reported.", "the CCLI music photocopy counter.").ToString _
                                     & " and should be done only after the information has been logged with CCLI." _
                                     & Environment.NewLine _
                                     & "Are you sure you want to continue?", _
                                     "Confirm CCLI Counter Reset", _
                                     MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                     MessageBoxDefaultButton.Button2)

        If myResponse = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Every listed song is reloaded and saved, but counters change only for the two CCLI
        ' report names. The grid keeps showing the old values until it is rebuilt.
        For I = 0 To grdResults.Rows.Count - 1
            ' Alphabetic heading rows have no song ID.
            If grdResults.Rows(I).Cells("col0").Value.ToString = "" Then Continue For
            objSong.LoadRecord(CInt(grdResults.Rows(I).Cells("col0").Value.ToString))

            ' The annual report zeroes the print, digital and record counters and marks the song
            ' as reported.
            If Me.cboReportSelect.Text = "CCLI Annual Report" Then
                objSong.CCLIPrint = 0
                objSong.CCLIDigital = 0
                objSong.CCLIRecord = 0
                objSong.CCLIReported = True
            End If

            ' The photocopy report zeroes only the music counter.
            If Me.cboReportSelect.Text = "CCLI Photocopy Licence Report" Then
                objSong.CCLIMusic = 0
            End If

            objSong.SaveRecord()
        Next I
        System.Windows.Forms.Cursor.Current = Cursors.Default
        System.Windows.Forms.MessageBox.Show("CCLI Counters have been reset successfully!", "CCLI Counters Reset", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub frmReports_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        cboReportSelect.Items.Clear()
        ' Items store the ID column as their value, which the selection handler reads back through
        ' IntegerValue.
        PopulateList("select ReportName, ID from Reports order by lower(ReportName)", Me.cboReportSelect, "ID")
        PopulateList("select Description, ID from MeetingTypes order by lower(Description)", Me.cboMeetingType, "ID")
        ' Reading Me.Handle ensures the form's window handle exists; the Graphics object is
        ' disposed at once.
        System.Drawing.Graphics.FromHwnd(Me.Handle).Dispose()
    End Sub

    ''' <summary>
    ''' Inserts a heading row before each run of rows sharing a first character, and refreshes the
    ''' line count.
    ''' </summary>
    Private Sub AddAlphaMarks()
        Dim sFirstLetter As String
        Dim sLastFirstLetter As String
        Dim sBlankFill As String
        Dim I As Integer
        Dim sHdr As String
        Dim J As Integer

        If (cboReportSelect.SelectedIndex >= 0 And grdResults.Rows.Count > 0) Then

            If chkAlpha.Visible And chkAlpha.Checked Then

                ' Headings are added only when the grid is unsorted or sorted by a title-like
                ' column, because otherwise the letters would not run in groups.
                If grdResults.SortedColumn Is Nothing _
                OrElse (grdResults.SortedColumn.HeaderText = "Song" _
                Or grdResults.SortedColumn.HeaderText = "Title" _
                Or grdResults.SortedColumn.HeaderText = "First line") Then

                    If Not grdResults.SortedColumn Is Nothing Then
                        mintSortColumn = grdResults.SortedColumn.Index
                    End If
                    sLastFirstLetter = ""
                    I = 0
                    Do
                        ' The check below is case-sensitive against uppercase letters and digits.
                        ' Any other first character makes the second character the grouping
                        ' letter.
                        sFirstLetter = LeftStr(grdResults.Rows(I).Cells(mintSortColumn).Value.ToString, 1) 'get first character

                        If Not "ABCDEFGHIJKLMNOPQRSTUVWXYZ1234567890".Contains(sFirstLetter) Then
                            'starts with a character that is not a letter or a number
                            sFirstLetter = grdResults.Rows(I).Cells(mintSortColumn).Value.ToString.Substring(1, 1)
                        End If

                        ' For example, with rows "Abide" and "Amazing" starting at index 0,
                        ' "==A==" is inserted at 0. The row index then moves to the shifted
                        ' "Abide", which matches the last letter, so no second heading is added.
                        If sFirstLetter <> sLastFirstLetter Then
                            'new letter
                            sBlankFill = ""
                            sHdr = "==" & sFirstLetter & "=="
                            ' Only grids with 2 to 9 columns get headings, each with the heading
                            ' text in column 1 and blanks elsewhere.
                            Select Case grdResults.Columns.Count
                                Case 2
                                    grdResults.Rows.Insert(I, New Object() {sBlankFill, sHdr})
                                Case 3
                                    grdResults.Rows.Insert(I, New Object() {sBlankFill, sHdr, sBlankFill})
                                Case 4
                                    grdResults.Rows.Insert(I, New Object() {sBlankFill, sHdr, sBlankFill, sBlankFill})
                                Case 5
                                    grdResults.Rows.Insert(I, New Object() {sBlankFill, sHdr, sBlankFill, sBlankFill, sBlankFill})
                                Case 6
                                    grdResults.Rows.Insert(I, New Object() {sBlankFill, sHdr, sBlankFill, sBlankFill, sBlankFill, sBlankFill})
                                Case 7
                                    grdResults.Rows.Insert(I, New Object() {sBlankFill, sHdr, sBlankFill, sBlankFill, sBlankFill, sBlankFill, sBlankFill})
                                Case 8
                                    grdResults.Rows.Insert(I, New Object() {sBlankFill, sHdr, sBlankFill, sBlankFill, sBlankFill, sBlankFill, sBlankFill, sBlankFill})
                                Case 9
                                    grdResults.Rows.Insert(I, New Object() {sBlankFill, sHdr, sBlankFill, sBlankFill, sBlankFill, sBlankFill, sBlankFill, sBlankFill, sBlankFill})
                            End Select
                        End If
                        sLastFirstLetter = sFirstLetter

                        ' The loop bound is re-read on every pass, so it covers rows added by the
                        ' insertions.
                        I = I + 1
                    Loop Until I > grdResults.Rows.Count - 1
                End If
            End If
            ' The count includes any heading rows.
            lblDetails.Text = "# Lines: " & grdResults.Rows.Count.ToString("0")
        End If
    End Sub

    Private Sub RemoveAlphaMarks()
        Dim I As Integer
        ' Walks backwards so that removing a row does not shift rows not yet checked.
        For I = grdResults.Rows.Count - 1 To 0 Step -1
            If grdResults.Rows(I).Cells(1).Value.ToString.StartsWith("==") Then
                grdResults.Rows.RemoveAt(I)
            End If
        Next
    End Sub

    ''' <summary>
    ''' On a right-click over a song row, the main popup menu is shown for that song's ID. Heading
    ''' rows, which have an empty column 0, and clicks outside any row get no menu.
    ''' </summary>
    Private Sub grdResults_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdResults.MouseDown
        Dim HTI As System.Windows.Forms.DataGridView.HitTestInfo
        Dim SongID As Integer

        'find the item that was right-clicked
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            If grdResults.RowCount > 0 Then

                HTI = grdResults.HitTest(e.X, e.Y)
                If HTI.RowIndex >= 0 And HTI.RowIndex <= grdResults.Rows.Count - 1 Then
                    If Not String.IsNullOrEmpty(grdResults.Rows(HTI.RowIndex).Cells(0).Value.ToString) Then
                        grdResults.ContextMenuStrip = frmMDIMain.mnuSongPopup
                        SongID = CInt(grdResults.Rows(HTI.RowIndex).Cells(0).Value)
                        frmMDIMain.SetSongPopupID(SongID, False, "")
                    Else
                        grdResults.ContextMenuStrip = Nothing
                    End If
                Else
                    grdResults.ContextMenuStrip = Nothing
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The heading rows are sorted along with the data, so they are always stripped. They are
    ''' re-added only when the sort is by a title-like column.
    ''' </summary>
    Private Sub grdResults_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdResults.Sorted
        If grdResults.SortedColumn.HeaderText <> "Song" _
      And grdResults.SortedColumn.HeaderText <> "Title" _
      And grdResults.SortedColumn.HeaderText <> "First line" Then
            If chkAlpha.Checked Then
                RemoveAlphaMarks()
            End If
        Else
            If chkAlpha.Checked Then
                RemoveAlphaMarks()
                AddAlphaMarks()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Margins are in hundredths of an inch, as for any PrintDocument. The body uses Tahoma at the
    ''' current font size and the title uses Tahoma 18 bold. The function always returns True.
    ''' </summary>
    Private Function SetupThePrinting(ByVal pstrReport As String) As Boolean

        prnDoc.DocumentName = pstrReport
        prnDoc.DefaultPageSettings.Margins = New System.Drawing.Printing.Margins(40, 40, 40, 40)
        grdPrinter = New DataGridViewPrinter(grdResults, prnDoc, New Font("Tahoma", mfFontSize, FontStyle.Regular, GraphicsUnit.Point), mbCentered, True, pstrReport, _
                New Font("Tahoma", 18, FontStyle.Bold, GraphicsUnit.Point), Color.Black, True)

        Return True
    End Function

    ''' <summary>
    ''' Runs at the start of each print or preview pass, so font and centering changes made in the
    ''' preview dialog apply to the next pass.
    ''' </summary>
    Private Sub prnDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles prnDoc.BeginPrint
        If mblnFontChanged Then
            mblnFontChanged = False
            grdPrinter.TextFont = New Font("Tahoma", mfFontSize, FontStyle.Regular, GraphicsUnit.Point)
        End If
        grdPrinter.CenteredReport = mbCentered
        grdPrinter.ReportInit()
    End Sub

    Private Sub prnDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles prnDoc.PrintPage
        ' A True result from DrawDataGridView means rows remain, so another PrintPage call is
        ' requested.
        If grdPrinter.DrawDataGridView(e.Graphics) Then
            e.HasMorePages = True
        End If
    End Sub

    ''' <summary>
    ''' The preview dialog's font and centering events are routed to FontSizeChanged and
    ''' CenteredReport, which update the fields BeginPrint reads.
    ''' </summary>
    Private Sub PrintReport(ByVal sReport As String)

        GC.Collect()

        If grdResults.Rows.Count = 0 Then
            MessageBox.Show("Nothing to print.", "Printing", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        If SetupThePrinting(sReport) Then

            Dim sDefaultPrinter As String = DefaultPrinterName()

            Dim PPV As New EnhancedPrintPreviewDialog
            AddHandler PPV.ChangeFontSize, AddressOf FontSizeChanged
            AddHandler PPV.CenterReport, AddressOf CenteredReport

            PPV.Document = prnDoc

            ' With no default printer name, the first installed printer is assigned to the
            ' document.
            If sDefaultPrinter = "" Then
                sDefaultPrinter = Drawing.Printing.PrinterSettings.InstalledPrinters.Item(0)
                PPV.Document.PrinterSettings.PrinterName = sDefaultPrinter
            End If

            PPV.WindowState = FormWindowState.Maximized

            ' ShowDialog blocks until the preview closes, so disposing it afterwards is safe.
            PPV.ShowDialog()
            PPV.Dispose()
            PPV = Nothing
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub LoadYearList()
        Dim yr As Integer
        Dim lowYr As Integer
        Dim dtstart As Date

        'exit if sub already done
        If Me.lblYear.Text = "&Year" Then Exit Sub

        Me.cboYear.Items.Clear()
        dtstart = Now()
        ' Years are listed newest first, down to the earliest meeting year. For example, an
        ' earliest year two years back gives three entries, and an earliest year later than the
        ' current one gives none.
        yr = Year(dtstart)
        lowYr = GetEarliestMeetingYear()
        Do While yr >= lowYr
            Me.cboYear.Items.Add(yr.ToString)
            yr = yr - 1
        Loop
        Me.lblYear.Text = "&Year"

    End Sub

    Private Sub LoadNumberMonthsList()
        Dim I As Integer

        ' Loads 16 month counts: 1 to 12, then 18, 24, 36 and 48. Switching between the year and
        ' month lists clears the items, so the selection is lost.
        If Me.lblYear.Text = "&Months" Then Exit Sub

        Me.cboYear.Items.Clear()

        For I = 1 To 12
            Me.cboYear.Items.Add(I.ToString)
        Next
        Me.cboYear.Items.Add("18")
        Me.cboYear.Items.Add("24")
        Me.cboYear.Items.Add("36")
        Me.cboYear.Items.Add("48")

        Me.lblYear.Text = "&Months"

    End Sub

    Private Sub chkAlpha_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAlpha.CheckStateChanged
        If chkAlpha.Checked Then
            AddAlphaMarks()
        Else
            RemoveAlphaMarks()
        End If
    End Sub

    ''' <summary>
    ''' Returns each distinct meeting type with a meeting in the last pintMonths months, up to
    ''' today. Its SQL column is a count expression built by SQLite string concatenation.
    ''' </summary>
    Private Function GetMeetingTypesInPeriod(ByVal pintMonths As Integer) As List(Of MeetingTypeDefinitions)
        Dim sequery As String
        Dim reader As SQLite.SQLiteDataReader
        Dim MTL As List(Of MeetingTypeDefinitions)
        sequery = _
        "Select distinct MeetingTypes.Description, MeetingTypes.ID, " _
        & "'count(CASE WHEN Meetings.MeetingTypeID = ' || MeetingTypes.ID || ' THEN Songs.ID END) as [' || MeetingTypes.Description || ']' as SQL " _
        & "from Meetings left join MeetingTypes on Meetings.MeetingTypeID = MeetingTypes.ID " _
        & "where MeetingDate between date('now', '-" & pintMonths.ToString & " month') and date('now') "

        MTL = New List(Of MeetingTypeDefinitions)

        reader = modDB.DBDataReader(sequery, False)
        While reader.Read
            Dim mtDef As New MeetingTypeDefinitions
            mtDef.Description = reader.Item("Description").ToString
            mtDef.ID = CInt(reader.Item("ID"))
            mtDef.SQL = reader.Item("SQL").ToString
            MTL.Add(mtDef)
        End While
        reader.Close()

        Return MTL

    End Function

    ''' <summary>
    ''' The changed flag is set only for a different size, but the new size is always stored.
    ''' </summary>
    Private Sub FontSizeChanged(ByVal pfSize As Single)
        If pfSize <> mfFontSize Then
            mblnFontChanged = True
        End If
        mfFontSize = pfSize
    End Sub

    Private Sub CenteredReport(ByVal pbCenterReport As Boolean)
        mbCentered = pbCenterReport
    End Sub

    Public Shared Function DefaultPrinterName() As String
        ' A new PrinterSettings starts on the system default printer, and any error reading its
        ' name gives "".
        Dim PS As New Drawing.Printing.PrinterSettings
        Try
            DefaultPrinterName = PS.PrinterName
        Catch ex As Exception
            DefaultPrinterName = ""
        Finally
            PS = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Defines the details of each per-meeting-type column that may exist on reports
    ''' </summary>
    ''' <remarks></remarks>
    Private Class MeetingTypeDefinitions
        ''' <summary>
        ''' Used both as the added column's definition text and as the bracketed alias in the count
        ''' expression.
        ''' </summary>
        Public Description As String
        Public ID As Integer
        ''' <summary>
        ''' Count expression that takes the place of %MTColumns% in month-based report queries.
        ''' </summary>
        Public SQL As String

    End Class
End Class
