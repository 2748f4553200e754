' Stand-in for the GDI page drawing of MigraDoc (PDFsharp-MigraDoc-GDI), which is not available
' for the served PDFsharp-MigraDoc 6.2.4 package: that package cannot draw on a
' System.Drawing.Graphics. The pages are laid out by the package's real DocumentRenderer (so the
' page breaks and page count are MigraDoc's own); this module then draws the text of each
' paragraph that DocumentRenderer put on a page at the place it put it, with System.Drawing.
Imports System.Drawing
Imports System.Reflection
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Fields
Imports MigraDoc.Rendering
Imports GdiFont = System.Drawing.Font
Imports MText = MigraDoc.DocumentObjectModel.Text

Namespace MigraDoc.Rendering.Forms

    ''' <summary>
    ''' Draws a laid-out MigraDoc page onto a Graphics, in points.
    ''' </summary>
    Friend Class PageDrawing

        Private ReadOnly mRenderer As DocumentRenderer
        Private ReadOnly mintFirstPage() As Integer     ' first page of the section each page belongs to
        Private ReadOnly mintLastPage() As Integer      ' last page of that section
        Private ReadOnly mSections() As Section

        Friend Sub New(ByVal pRenderer As DocumentRenderer)
            Dim intPage As Integer
            Dim intCount As Integer = pRenderer.FormattedDocument.PageCount
            Dim sect As Section
            Dim intStart As Integer = 1

            mRenderer = pRenderer
            ReDim mintFirstPage(intCount)
            ReDim mintLastPage(intCount)
            ReDim mSections(intCount)
            For intPage = 1 To intCount
                sect = PageSection(intPage)
                If sect Is Nothing AndAlso intPage > 1 Then sect = mSections(intPage - 1)
                mSections(intPage) = sect
                If intPage > 1 AndAlso Not sect Is mSections(intPage - 1) Then intStart = intPage
                mintFirstPage(intPage) = intStart
            Next
            For intPage = intCount To 1 Step -1
                If intPage = intCount OrElse mintFirstPage(intPage + 1) <> mintFirstPage(intPage) Then
                    mintLastPage(intPage) = intPage
                Else
                    mintLastPage(intPage) = mintLastPage(intPage + 1)
                End If
            Next
        End Sub

        Private Function PageSection(ByVal pintPage As Integer) As Section
            Dim aInfo() As RenderInfo = mRenderer.GetRenderInfoFromPage(pintPage)
            If aInfo Is Nothing Then Return Nothing
            For Each ri As RenderInfo In aInfo
                If Not ri.DocumentObject Is Nothing AndAlso Not ri.DocumentObject.Section Is Nothing Then Return ri.DocumentObject.Section
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Size of the page in points.
        ''' </summary>
        Friend Function PageSize(ByVal pintPage As Integer) As SizeF
            Dim pi As PageInfo = mRenderer.FormattedDocument.GetPageInfo(pintPage)
            Return New SizeF(CSng(pi.Width.Point), CSng(pi.Height.Point))
        End Function

        ''' <summary>
        ''' Draws page pintPage (1-based) with its top left corner at the origin of g. The world
        ''' units of g must be points (the caller scales g to the device); fonts are made in world
        ''' units.
        ''' </summary>
        Friend Sub DrawPage(ByVal g As Graphics, ByVal pintPage As Integer)
            Dim aInfo() As RenderInfo
            Dim sect As Section
            Dim doc As Document
            Dim szPage As SizeF = PageSize(pintPage)
            Dim sngLeft As Single
            Dim sngRight As Single

            g.FillRectangle(Brushes.White, 0, 0, szPage.Width, szPage.Height)
            aInfo = mRenderer.GetRenderInfoFromPage(pintPage)
            If Not aInfo Is Nothing Then
                For Each ri As RenderInfo In aInfo
                    If TypeOf ri.DocumentObject Is Paragraph Then
                        Dim area As Area = ri.LayoutInfo.ContentArea
                        DrawParagraph(g, CType(ri.DocumentObject, Paragraph), New RectangleF(CSng(area.X.Point), CSng(area.Y.Point), CSng(area.Width.Point), CSng(area.Height.Point)), FormatFlag(ri, "IsStarting"), pintPage, FormatFlag(ri, "IsEnding"))
                    End If
                Next
            End If

            ' Footers are not part of the page's render infos; they sit above the bottom edge.
            sect = mSections(pintPage)
            If Not sect Is Nothing Then
                doc = sect.Document
                sngLeft = SetupValue(sect.PageSetup.LeftMargin, doc.DefaultPageSetup.LeftMargin)
                sngRight = szPage.Width - SetupValue(sect.PageSetup.RightMargin, doc.DefaultPageSetup.RightMargin)
                Dim sngBottom As Single = szPage.Height - SetupValue(sect.PageSetup.FooterDistance, doc.DefaultPageSetup.FooterDistance)
                For Each obj As DocumentObject In sect.Footers.Primary.Elements
                    If TypeOf obj Is Paragraph Then
                        Dim para As Paragraph = CType(obj, Paragraph)
                        Dim sngHeight As Single = MeasureParagraph(g, para, sngRight - sngLeft, pintPage)
                        DrawParagraph(g, para, New RectangleF(sngLeft, sngBottom - sngHeight, sngRight - sngLeft, sngHeight), True, pintPage)
                        sngBottom -= sngHeight
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' The section's own page-setup value in points, or the document default when unset.
        ''' </summary>
        Private Function SetupValue(ByVal pSection As Unit, ByVal pDefault As Unit) As Single
            If pSection.Point > 0 Then Return CSng(pSection.Point)
            Return CSng(pDefault.Point)
        End Function

        ''' <summary>
        ''' IsStarting is False for the continuation of a paragraph that began on an earlier page,
        ''' IsEnding False for a paragraph that goes on to the next page (True when unknown).
        ''' </summary>
        Private Function FormatFlag(ByVal ri As RenderInfo, ByVal pstrFlag As String) As Boolean
            Try
                Dim fi As Object = ri.FormatInfo
                Dim prop As PropertyInfo = fi.GetType.GetProperty(pstrFlag, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                If Not prop Is Nothing Then Return CBool(prop.GetValue(fi, Nothing))
            Catch
            End Try
            Return True
        End Function

        Private Class TextLine
            Public Text As String = ""
            Public Bold As Boolean = True
            Public HasText As Boolean = False
        End Class

        ''' <summary>
        ''' The paragraph's text split at its line breaks; a line counts as bold when all its text
        ''' is bold (as the chord lines of a chord sheet are).
        ''' </summary>
        Private Function ParagraphLines(ByVal para As Paragraph, ByVal pblnBold As Boolean, ByVal pintPage As Integer) As List(Of TextLine)
            Dim lines As New List(Of TextLine)
            lines.Add(New TextLine)
            AddElements(lines, para.Elements, pblnBold, pintPage)
            For Each tl As TextLine In lines
                If Not tl.HasText Then tl.Bold = pblnBold
            Next
            Return lines
        End Function

        Private Sub AddElements(ByVal lines As List(Of TextLine), ByVal elements As ParagraphElements, ByVal pblnBold As Boolean, ByVal pintPage As Integer)
            If elements Is Nothing Then Exit Sub
            For Each obj As DocumentObject In elements
                If TypeOf obj Is MText Then
                    AddText(lines, CType(obj, MText).Content, pblnBold)
                ElseIf TypeOf obj Is Character Then
                    Dim chr As Character = CType(obj, Character)
                    Dim intCount As Integer = Math.Max(chr.Count, 1)
                    For intLoop As Integer = 1 To intCount
                        Select Case chr.SymbolName
                            Case SymbolName.LineBreak
                                lines.Add(New TextLine)
                            Case SymbolName.Tab
                                AddText(lines, vbTab, pblnBold)
                            Case SymbolName.Blank, SymbolName.Em, SymbolName.En, SymbolName.Em4
                                AddText(lines, " ", pblnBold)
                            Case Else
                                If chr.Char <> Nothing Then AddText(lines, chr.Char.ToString, pblnBold)
                        End Select
                    Next
                ElseIf TypeOf obj Is FormattedText Then
                    Dim ft As FormattedText = CType(obj, FormattedText)
                    AddElements(lines, ft.Elements, pblnBold Or ft.Bold, pintPage)
                ElseIf TypeOf obj Is SectionPagesField Then
                    AddText(lines, (mintLastPage(pintPage) - mintFirstPage(pintPage) + 1).ToString, pblnBold)
                ElseIf TypeOf obj Is NumPagesField Then
                    AddText(lines, mRenderer.FormattedDocument.PageCount.ToString, pblnBold)
                ElseIf TypeOf obj Is PageField Then
                    AddText(lines, PageNumber(pintPage).ToString, pblnBold)
                End If
            Next
        End Sub

        Private Sub AddText(ByVal lines As List(Of TextLine), ByVal pstrText As String, ByVal pblnBold As Boolean)
            Dim astrParts() As String
            If pstrText Is Nothing Then Exit Sub
            astrParts = pstrText.Replace(vbCr, "").Split(CChar(vbLf))
            For intLoop As Integer = 0 To astrParts.Length - 1
                If intLoop > 0 Then lines.Add(New TextLine)
                With lines(lines.Count - 1)
                    .Text &= astrParts(intLoop)
                    If astrParts(intLoop).Trim <> "" Then
                        .HasText = True
                        If Not pblnBold Then .Bold = False
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' The number printed on a page: counted within the section when the section restarts
        ''' its numbering, otherwise through the document.
        ''' </summary>
        Private Function PageNumber(ByVal pintPage As Integer) As Integer
            Dim sect As Section = mSections(pintPage)
            If Not sect Is Nothing AndAlso sect.PageSetup.StartingNumber > 0 Then
                Return pintPage - mintFirstPage(pintPage) + sect.PageSetup.StartingNumber
            End If
            Return pintPage
        End Function

        ''' <summary>
        ''' The effective style of the paragraph, following the base styles for values left
        ''' unset.
        ''' </summary>
        Private Sub ParagraphFont(ByVal para As Paragraph, ByRef pstrName As String, ByRef psngSize As Single, ByRef pblnBold As Boolean, ByRef pblnItalic As Boolean, ByRef pAlign As ParagraphAlignment)
            Dim doc As Document = para.Document
            Dim stl As Style = Nothing
            Dim strStyle As String = para.Style

            pstrName = "" : psngSize = 0 : pblnBold = False : pblnItalic = False : pAlign = ParagraphAlignment.Left
            If Not doc Is Nothing Then
                If strStyle = "" Then strStyle = "Normal"
                stl = doc.Styles(strStyle)
                Dim blnAlignSet As Boolean = False
                While Not stl Is Nothing
                    If pstrName = "" Then pstrName = stl.Font.Name
                    If psngSize = 0 Then psngSize = CSng(stl.Font.Size.Point)
                    pblnBold = pblnBold Or stl.Font.Bold
                    pblnItalic = pblnItalic Or stl.Font.Italic
                    If Not blnAlignSet AndAlso stl.ParagraphFormat.Alignment <> ParagraphAlignment.Left Then
                        pAlign = stl.ParagraphFormat.Alignment
                        blnAlignSet = True
                    End If
                    If stl.BaseStyle = "" Then Exit While
                    stl = doc.Styles(stl.BaseStyle)
                End While
            End If
            If para.Format.Font.Size.Point > 0 Then psngSize = CSng(para.Format.Font.Size.Point)
            If para.Format.Font.Name <> "" Then pstrName = para.Format.Font.Name
            If para.Format.Font.Bold Then pblnBold = True
            If para.Format.Font.Italic Then pblnItalic = True
            If para.Format.Alignment <> ParagraphAlignment.Left Then pAlign = para.Format.Alignment
            If pstrName = "" Then pstrName = "Arial"
            If psngSize <= 0 Then psngSize = 10
        End Sub

        Private Function MakeFont(ByVal pstrName As String, ByVal psngSize As Single, ByVal pblnBold As Boolean, ByVal pblnItalic As Boolean) As GdiFont
            Dim fs As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
            If pblnBold Then fs = fs Or System.Drawing.FontStyle.Bold
            If pblnItalic Then fs = fs Or System.Drawing.FontStyle.Italic
            Try
                Return New GdiFont(pstrName, psngSize, fs, GraphicsUnit.World)
            Catch
                Return New GdiFont(FontFamily.GenericSansSerif, psngSize, fs, GraphicsUnit.World)
            End Try
        End Function

        Private Function MeasureParagraph(ByVal g As Graphics, ByVal para As Paragraph, ByVal psngWidth As Single, ByVal pintPage As Integer) As Single
            Dim strName As String = "", sngSize As Single, blnBold As Boolean, blnItalic As Boolean, align As ParagraphAlignment
            Dim sngHeight As Single = 0
            ParagraphFont(para, strName, sngSize, blnBold, blnItalic, align)
            For Each tl As TextLine In ParagraphLines(para, blnBold, pintPage)
                Using fnt As GdiFont = MakeFont(strName, sngSize, tl.Bold, blnItalic)
                    sngHeight += Math.Max(g.MeasureString(IIf(tl.Text = "", " ", tl.Text).ToString, fnt, CInt(Math.Max(psngWidth, 1))).Height, fnt.GetHeight(g))
                End Using
            Next
            Return sngHeight
        End Function

        Private Sub DrawParagraph(ByVal g As Graphics, ByVal para As Paragraph, ByVal rect As RectangleF, ByVal pblnStarting As Boolean, ByVal pintPage As Integer, Optional ByVal pblnEnding As Boolean = True)
            Dim strName As String = "", sngSize As Single, blnBold As Boolean, blnItalic As Boolean, align As ParagraphAlignment
            Dim lines As List(Of TextLine)
            Dim sngY As Single
            Dim sngTotal As Single = 0
            Dim fmt As New StringFormat

            ParagraphFont(para, strName, sngSize, blnBold, blnItalic, align)
            lines = ParagraphLines(para, blnBold, pintPage)
            Select Case align
                Case ParagraphAlignment.Center
                    fmt.Alignment = StringAlignment.Center
                Case ParagraphAlignment.Right
                    fmt.Alignment = StringAlignment.Far
                Case Else
                    fmt.Alignment = StringAlignment.Near
            End Select
            fmt.SetTabStops(0, New Single() {36})
            If rect.Width < 1 Then rect.Width = 1

            Dim heights(lines.Count - 1) As Single
            For intLoop As Integer = 0 To lines.Count - 1
                Using fnt As GdiFont = MakeFont(strName, sngSize, lines(intLoop).Bold, blnItalic)
                    heights(intLoop) = Math.Max(g.MeasureString(IIf(lines(intLoop).Text = "", " ", lines(intLoop).Text).ToString, fnt, CInt(rect.Width), fmt).Height, fnt.GetHeight(g))
                End Using
                sngTotal += heights(intLoop)
            Next

            ' A whole paragraph keeps MigraDoc's height: System.Drawing may measure lines a little
            ' taller, so they are brought closer together to fit.
            If pblnStarting And pblnEnding And sngTotal > rect.Height And rect.Height > 0 Then
                For intLoop As Integer = 0 To lines.Count - 1
                    heights(intLoop) = heights(intLoop) * rect.Height / sngTotal
                Next
                sngTotal = rect.Height
            End If

            ' The rest of a paragraph continued from the previous page is its last part.
            sngY = rect.Y
            If Not pblnStarting AndAlso sngTotal > rect.Height Then sngY = rect.Bottom - sngTotal

            ' Only the lines that fall inside the paragraph's area on this page are drawn, so a
            ' paragraph split over two pages shows each part on its own page.
            For intLoop As Integer = 0 To lines.Count - 1
                If lines(intLoop).Text <> "" AndAlso sngY >= rect.Y - sngSize AndAlso sngY + heights(intLoop) <= rect.Bottom + sngSize Then
                    Using fnt As GdiFont = MakeFont(strName, sngSize, lines(intLoop).Bold, blnItalic)
                        g.DrawString(lines(intLoop).Text, fnt, Brushes.Black, New RectangleF(rect.X, sngY, rect.Width, heights(intLoop) + sngSize), fmt)
                    End Using
                End If
                sngY += heights(intLoop)
            Next
        End Sub

    End Class

End Namespace
