' Stand-in for MigraDoc.Rendering.Printing.MigraDocPrintDocument (PDFsharp-MigraDoc-GDI), which
' the served PDFsharp-MigraDoc 6.2.4 package does not have. It prints the pages laid out by the
' package's real DocumentRenderer, drawn with System.Drawing by PageDrawing.
Imports System.Drawing
Imports System.Drawing.Printing
Imports MigraDoc.Rendering
Imports MigraDoc.Rendering.Forms

Namespace MigraDoc.Rendering.Printing

    ''' <summary>
    ''' A PrintDocument for a laid-out MigraDoc document. It prints every page, the
    ''' PrinterSettings From/To range when PrintRange is SomePages, or only SelectedPage when it is
    ''' set (greater than 0).
    ''' </summary>
    Public Class MigraDocPrintDocument
        Inherits PrintDocument

        Private mRenderer As DocumentRenderer
        Private mDrawing As PageDrawing
        Private mintSelectedPage As Integer = 0
        Private mintPage As Integer
        Private mintLastPage As Integer

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property Renderer() As DocumentRenderer
            Get
                Return mRenderer
            End Get
            Set(ByVal value As DocumentRenderer)
                mRenderer = value
                mDrawing = Nothing
            End Set
        End Property

        ''' <summary>
        ''' The single page to print (1-based); 0 prints the range of the printer settings.
        ''' </summary>
        Public Property SelectedPage() As Integer
            Get
                Return mintSelectedPage
            End Get
            Set(ByVal value As Integer)
                mintSelectedPage = value
            End Set
        End Property

        Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
            Dim intCount As Integer
            MyBase.OnBeginPrint(e)
            If mRenderer Is Nothing Then
                e.Cancel = True
                Exit Sub
            End If
            If mDrawing Is Nothing Then mDrawing = New PageDrawing(mRenderer)
            intCount = mRenderer.FormattedDocument.PageCount
            mintPage = 1
            mintLastPage = intCount
            If mintSelectedPage > 0 Then
                mintPage = Math.Min(mintSelectedPage, intCount)
                mintLastPage = mintPage
            ElseIf Me.PrinterSettings.PrintRange = PrintRange.SomePages Then
                mintPage = Math.Max(1, Me.PrinterSettings.FromPage)
                mintLastPage = Math.Min(intCount, Math.Max(mintPage, Me.PrinterSettings.ToPage))
            End If
            If intCount = 0 Then e.Cancel = True
        End Sub

        Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            ' The page is drawn in points. The origin of the printer is its printable area, while
            ' the document's own margins already place the text, so the hard margins (hundredths
            ' of an inch) are taken back out.
            e.Graphics.PageUnit = GraphicsUnit.Point
            e.Graphics.TranslateTransform(-e.PageSettings.HardMarginX * 0.72F, -e.PageSettings.HardMarginY * 0.72F)
            mDrawing.DrawPage(e.Graphics, mintPage)
            mintPage += 1
            e.HasMorePages = (mintPage <= mintLastPage)
        End Sub

    End Class

End Namespace
