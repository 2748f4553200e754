''' <summary>
''' Prints a DataGridView (the reports grid, the rosters grid) through a PrintDocument, over as
''' many pages as it needs. Rows that don't fit go on the next page; columns too wide for one page
''' are split into groups printed on pages side by side, each repeating the column headers. Every
''' page gets the title (when asked for) and, with paging, "Page N of M" at the foot. Hidden rows
''' and columns are left out. The caller calls ReportInit from BeginPrint and DrawDataGridView from
''' PrintPage, which returns True while pages remain.
''' </summary>
Public Class DataGridViewPrinter

    Private mgrdGrid As DataGridView
    Private mprnDoc As Printing.PrintDocument
    Private mfntText As Font
    Private mfntHeader As Font
    Private mblnCentered As Boolean
    Private mblnTitle As Boolean
    Private mstrTitle As String
    Private mfntTitle As Font
    Private mclrTitle As Color
    Private mblnPaging As Boolean

    ' Layout worked out on the first page of each pass
    Private mblnMeasured As Boolean
    Private mcolColumns As New List(Of DataGridViewColumn)
    Private mcolRows As New List(Of DataGridViewRow)
    Private msngColumnWidth() As Single
    Private msngRowHeight() As Single
    Private msngHeaderHeight As Single
    Private msngTitleHeight As Single
    Private msngFooterHeight As Single
    ''' <summary>First column index of each column group (pages across).</summary>
    Private mcolColumnGroups As New List(Of Integer)
    ''' <summary>First row index of each page of rows (pages down).</summary>
    Private mcolRowPages As New List(Of Integer)

    ' Position in the report
    Private mintRowPage As Integer
    Private mintColumnGroup As Integer
    Private mintPageNumber As Integer

    Private Const CELL_PADDING As Single = 4.0!

    ''' <summary>
    ''' pgrdGrid is printed on pprnDoc with pfntText; pblnCentered centres it across the page;
    ''' pblnTitle prints pstrTitle in pfntTitle and pclrTitle at the top of each page; pblnPaging
    ''' prints page numbers.
    ''' </summary>
    Public Sub New(ByVal pgrdGrid As DataGridView, ByVal pprnDoc As Printing.PrintDocument, ByVal pfntText As Font, ByVal pblnCentered As Boolean, _
                   ByVal pblnTitle As Boolean, ByVal pstrTitle As String, ByVal pfntTitle As Font, ByVal pclrTitle As Color, ByVal pblnPaging As Boolean)
        mgrdGrid = pgrdGrid
        mprnDoc = pprnDoc
        Me.TextFont = pfntText
        mblnCentered = pblnCentered
        mblnTitle = pblnTitle
        mstrTitle = pstrTitle
        mfntTitle = pfntTitle
        mclrTitle = pclrTitle
        mblnPaging = pblnPaging
        ReportInit()
    End Sub

    ''' <summary>
    ''' The font of the cells; the headers use its bold form. The layout is worked out again.
    ''' </summary>
    Public Property TextFont() As Font
        Get
            TextFont = mfntText
        End Get
        Set(ByVal value As Font)
            mfntText = value
            mfntHeader = New Font(value, FontStyle.Bold)
            mblnMeasured = False
        End Set
    End Property

    ''' <summary>
    ''' True centres the table across the page; False starts it at the left margin.
    ''' </summary>
    Public Property CenteredReport() As Boolean
        Get
            CenteredReport = mblnCentered
        End Get
        Set(ByVal value As Boolean)
            mblnCentered = value
        End Set
    End Property

    ''' <summary>
    ''' Starts the report again from the first page (call it from BeginPrint).
    ''' </summary>
    Public Sub ReportInit()
        mintRowPage = 0
        mintColumnGroup = 0
        mintPageNumber = 0
        mblnMeasured = False
    End Sub

    ''' <summary>
    ''' The printable area of a page, in the document's hundredths of an inch.
    ''' </summary>
    Private Function PageArea() As RectangleF
        Dim pgs As Printing.PageSettings = mprnDoc.DefaultPageSettings
        Dim rctBounds As Rectangle = pgs.Bounds
        Return New RectangleF(rctBounds.Left + pgs.Margins.Left, rctBounds.Top + pgs.Margins.Top, _
                              rctBounds.Width - pgs.Margins.Left - pgs.Margins.Right, rctBounds.Height - pgs.Margins.Top - pgs.Margins.Bottom)
    End Function

    Private Function CellText(ByVal pobjValue As Object) As String
        If pobjValue Is Nothing OrElse IsDBNull(pobjValue) Then Return ""
        If TypeOf pobjValue Is Image Then Return ""
        Return pobjValue.ToString
    End Function

    ''' <summary>
    ''' Works out column widths, row heights, the column groups and the row pages for this page
    ''' size and font.
    ''' </summary>
    Private Sub MeasureReport(ByVal g As Graphics)
        Dim rctPage As RectangleF = PageArea()
        Dim intCol As Integer
        Dim intRow As Integer

        mcolColumns.Clear()
        For Each colColumn As DataGridViewColumn In mgrdGrid.Columns
            If colColumn.Visible Then mcolColumns.Add(colColumn)
        Next
        mcolColumns.Sort(Function(a As DataGridViewColumn, b As DataGridViewColumn) a.DisplayIndex.CompareTo(b.DisplayIndex))

        mcolRows.Clear()
        For Each rowRow As DataGridViewRow In mgrdGrid.Rows
            If rowRow.Visible And Not rowRow.IsNewRow Then mcolRows.Add(rowRow)
        Next

        ' Column widths: the widest of the header and the cells, no wider than the page.
        ReDim msngColumnWidth(mcolColumns.Count - 1)
        msngHeaderHeight = mfntHeader.GetHeight(g) + CELL_PADDING * 2
        For intCol = 0 To mcolColumns.Count - 1
            Dim sngWidth As Single = g.MeasureString(mcolColumns(intCol).HeaderText, mfntHeader).Width
            For Each rowRow As DataGridViewRow In mcolRows
                sngWidth = Math.Max(sngWidth, g.MeasureString(CellText(rowRow.Cells(mcolColumns(intCol).Index).FormattedValue), mfntText).Width)
            Next
            msngColumnWidth(intCol) = Math.Min(sngWidth + CELL_PADDING * 2, rctPage.Width)
        Next

        ' Header height: headers wrap within their column
        For intCol = 0 To mcolColumns.Count - 1
            Dim sngHeight As Single = g.MeasureString(mcolColumns(intCol).HeaderText, mfntHeader, CInt(msngColumnWidth(intCol) - CELL_PADDING * 2)).Height
            msngHeaderHeight = Math.Max(msngHeaderHeight, sngHeight + CELL_PADDING * 2)
        Next

        ' Row heights: multi-line cells wrap within their column
        ReDim msngRowHeight(mcolRows.Count - 1)
        For intRow = 0 To mcolRows.Count - 1
            Dim sngHeight As Single = mfntText.GetHeight(g) + CELL_PADDING * 2
            For intCol = 0 To mcolColumns.Count - 1
                Dim objValue As Object = mcolRows(intRow).Cells(mcolColumns(intCol).Index).FormattedValue
                If TypeOf objValue Is Image Then
                    sngHeight = Math.Max(sngHeight, Math.Min(CType(objValue, Image).Height, 100) + CELL_PADDING * 2)
                Else
                    Dim sngText As Single = g.MeasureString(CellText(objValue), mfntText, CInt(Math.Max(1, msngColumnWidth(intCol) - CELL_PADDING * 2))).Height
                    sngHeight = Math.Max(sngHeight, sngText + CELL_PADDING * 2)
                End If
            Next
            msngRowHeight(intRow) = sngHeight
        Next

        msngTitleHeight = 0
        If mblnTitle AndAlso Not String.IsNullOrEmpty(mstrTitle) Then
            msngTitleHeight = g.MeasureString(mstrTitle, mfntTitle, CInt(rctPage.Width)).Height + CELL_PADDING * 2
        End If
        msngFooterHeight = 0
        If mblnPaging Then msngFooterHeight = mfntText.GetHeight(g) + CELL_PADDING * 2

        ' Column groups: as many columns as fit across a page
        mcolColumnGroups.Clear()
        mcolColumnGroups.Add(0)
        Dim sngUsed As Single = 0
        For intCol = 0 To mcolColumns.Count - 1
            If sngUsed + msngColumnWidth(intCol) > rctPage.Width And sngUsed > 0 Then
                mcolColumnGroups.Add(intCol)
                sngUsed = 0
            End If
            sngUsed += msngColumnWidth(intCol)
        Next

        ' Row pages: as many rows as fit below the title and header
        mcolRowPages.Clear()
        mcolRowPages.Add(0)
        Dim sngAvailable As Single = rctPage.Height - msngTitleHeight - msngHeaderHeight - msngFooterHeight
        sngUsed = 0
        For intRow = 0 To mcolRows.Count - 1
            If sngUsed + msngRowHeight(intRow) > sngAvailable And sngUsed > 0 Then
                mcolRowPages.Add(intRow)
                sngUsed = 0
            End If
            sngUsed += msngRowHeight(intRow)
        Next

        mblnMeasured = True
    End Sub

    ''' <summary>
    ''' Draws the next page of the report on g. Returns True while more pages follow.
    ''' </summary>
    Public Function DrawDataGridView(ByVal g As Graphics) As Boolean
        If Not mblnMeasured Then MeasureReport(g)

        Dim rctPage As RectangleF = PageArea()
        Dim sngY As Single = rctPage.Top
        Dim intFirstCol As Integer = mcolColumnGroups(mintColumnGroup)
        Dim intLastCol As Integer = If(mintColumnGroup + 1 < mcolColumnGroups.Count, mcolColumnGroups(mintColumnGroup + 1), mcolColumns.Count) - 1
        Dim intFirstRow As Integer = mcolRowPages(mintRowPage)
        Dim intLastRow As Integer = If(mintRowPage + 1 < mcolRowPages.Count, mcolRowPages(mintRowPage + 1), mcolRows.Count) - 1
        Dim intCol As Integer
        Dim sngX As Single

        mintPageNumber += 1

        ' Title
        If msngTitleHeight > 0 Then
            Using sfTitle As New StringFormat
                sfTitle.Alignment = StringAlignment.Center
                sfTitle.LineAlignment = StringAlignment.Center
                Using brTitle As New SolidBrush(mclrTitle)
                    g.DrawString(mstrTitle, mfntTitle, brTitle, New RectangleF(rctPage.Left, sngY, rctPage.Width, msngTitleHeight), sfTitle)
                End Using
            End Using
            sngY += msngTitleHeight
        End If

        ' Left edge of the table
        Dim sngTableWidth As Single = 0
        For intCol = intFirstCol To intLastCol
            sngTableWidth += msngColumnWidth(intCol)
        Next
        Dim sngLeft As Single = rctPage.Left
        If mblnCentered Then sngLeft = rctPage.Left + Math.Max(0, (rctPage.Width - sngTableWidth) / 2)

        Using penGrid As New Pen(Color.Black, 1)
            Using sfCell As New StringFormat
                sfCell.Trimming = StringTrimming.EllipsisCharacter
                sfCell.LineAlignment = StringAlignment.Center

                ' Column headers
                sngX = sngLeft
                For intCol = intFirstCol To intLastCol
                    Dim rctCell As New RectangleF(sngX, sngY, msngColumnWidth(intCol), msngHeaderHeight)
                    g.FillRectangle(Brushes.LightGray, rctCell)
                    g.DrawRectangle(penGrid, rctCell.X, rctCell.Y, rctCell.Width, rctCell.Height)
                    sfCell.Alignment = StringAlignment.Near
                    g.DrawString(mcolColumns(intCol).HeaderText, mfntHeader, Brushes.Black, PaddedCell(rctCell), sfCell)
                    sngX += msngColumnWidth(intCol)
                Next
                sngY += msngHeaderHeight

                ' Rows
                For intRow As Integer = intFirstRow To intLastRow
                    sngX = sngLeft
                    For intCol = intFirstCol To intLastCol
                        Dim celCell As DataGridViewCell = mcolRows(intRow).Cells(mcolColumns(intCol).Index)
                        Dim rctCell As New RectangleF(sngX, sngY, msngColumnWidth(intCol), msngRowHeight(intRow))
                        Dim dgsStyle As DataGridViewCellStyle = celCell.InheritedStyle
                        Dim objValue As Object = celCell.FormattedValue

                        If Not dgsStyle.BackColor.IsEmpty AndAlso dgsStyle.BackColor.ToArgb <> Color.White.ToArgb AndAlso dgsStyle.BackColor <> SystemColors.Window Then
                            Using brBack As New SolidBrush(dgsStyle.BackColor)
                                g.FillRectangle(brBack, rctCell)
                            End Using
                        End If
                        g.DrawRectangle(penGrid, rctCell.X, rctCell.Y, rctCell.Width, rctCell.Height)

                        If TypeOf objValue Is Image Then
                            Dim imgCell As Image = CType(objValue, Image)
                            Dim rctInner As RectangleF = PaddedCell(rctCell)
                            Dim sngScale As Single = Math.Min(1.0!, Math.Min(rctInner.Width / imgCell.Width, rctInner.Height / imgCell.Height))
                            g.DrawImage(imgCell, rctInner.X, rctInner.Y, imgCell.Width * sngScale, imgCell.Height * sngScale)
                        Else
                            Select Case dgsStyle.Alignment
                                Case DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight
                                    sfCell.Alignment = StringAlignment.Far
                                Case DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.BottomCenter
                                    sfCell.Alignment = StringAlignment.Center
                                Case Else
                                    sfCell.Alignment = StringAlignment.Near
                            End Select
                            Dim clrFore As Color = If(dgsStyle.ForeColor.IsEmpty, Color.Black, dgsStyle.ForeColor)
                            Using brText As New SolidBrush(clrFore)
                                g.DrawString(CellText(objValue), mfntText, brText, PaddedCell(rctCell), sfCell)
                            End Using
                        End If
                        sngX += msngColumnWidth(intCol)
                    Next
                    sngY += msngRowHeight(intRow)
                Next
            End Using
        End Using

        ' Page number at the foot
        Dim intTotalPages As Integer = mcolRowPages.Count * mcolColumnGroups.Count
        If mblnPaging Then
            Using sfFooter As New StringFormat
                sfFooter.Alignment = StringAlignment.Center
                sfFooter.LineAlignment = StringAlignment.Far
                g.DrawString("Page " & mintPageNumber.ToString & " of " & intTotalPages.ToString, mfntText, Brushes.Black, _
                             New RectangleF(rctPage.Left, rctPage.Bottom - msngFooterHeight, rctPage.Width, msngFooterHeight), sfFooter)
            End Using
        End If

        ' Next page: the other column groups of these rows first, then the next rows
        mintColumnGroup += 1
        If mintColumnGroup >= mcolColumnGroups.Count Then
            mintColumnGroup = 0
            mintRowPage += 1
        End If

        If mintRowPage >= mcolRowPages.Count Then
            ' Done: the next pass starts again from the first page.
            ReportInit()
            Return False
        End If
        Return True
    End Function

    Private Function PaddedCell(ByVal prctCell As RectangleF) As RectangleF
        Return New RectangleF(prctCell.X + CELL_PADDING, prctCell.Y + CELL_PADDING, Math.Max(1, prctCell.Width - CELL_PADDING * 2), Math.Max(1, prctCell.Height - CELL_PADDING * 2))
    End Function

End Class
