' Stand-in for MigraDoc.Rendering.Forms.DocumentPreview and its Zoom enum (PDFsharp-MigraDoc-GDI),
' which the served PDFsharp-MigraDoc 6.2.4 package does not have. Only the members LANBEZA uses
' are here. The document is laid out by the package's real DocumentRenderer, so the page count
' and page navigation are MigraDoc's own; each page is drawn with System.Drawing by PageDrawing.
Imports System.Drawing
Imports System.Windows.Forms
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.IO
Imports MigraDoc.Rendering

Namespace MigraDoc.Rendering.Forms

    ''' <summary>
    ''' How the page is fitted into the preview.
    ''' </summary>
    Public Enum Zoom
        BestFit = -1
        FullPage = -3
        OriginalSize = -4
    End Enum

    ''' <summary>
    ''' Shows one page of a MigraDoc document at a time, at a zoom level, with scroll bars when the
    ''' page is larger than the control.
    ''' </summary>
    Public Class DocumentPreview
        Inherits UserControl

        Public Event PageChanged As EventHandler

        Private mstrDdl As String = ""
        Private mDocument As Document
        Private mRenderer As DocumentRenderer
        Private mDrawing As PageDrawing
        Private mintPage As Integer = 0
        Private mintZoomPercent As Integer = 100
        Private mZoom As Zoom = Zoom.BestFit
        Private mblnZoomMode As Boolean = True          ' True: mZoom decides, False: mintZoomPercent
        Private WithEvents mCanvas As PageCanvas

        Public Sub New()
            Me.AutoScroll = True
            Me.BackColor = SystemColors.AppWorkspace
            Me.DoubleBuffered = True
            mCanvas = New PageCanvas(Me)
            Me.Controls.Add(mCanvas)
        End Sub

        ''' <summary>
        ''' The document as MigraDoc DDL. Setting it reads the document and lays out its pages,
        ''' then shows the first page.
        ''' </summary>
        Public Property Ddl() As String
            Get
                Return mstrDdl
            End Get
            Set(ByVal value As String)
                mstrDdl = value
                If value Is Nothing OrElse value = "" Then
                    mDocument = Nothing
                    mRenderer = Nothing
                    mDrawing = Nothing
                    mintPage = 0
                Else
                    mDocument = DdlReader.DocumentFromString(value)
                    mRenderer = New DocumentRenderer(mDocument)
                    mRenderer.PrepareDocument()
                    mDrawing = New PageDrawing(mRenderer)
                    mintPage = IIf(mRenderer.FormattedDocument.PageCount > 0, 1, 0)
                End If
                LayoutPage()
                OnPageChanged()
            End Set
        End Property

        Public ReadOnly Property Document() As Document
            Get
                Return mDocument
            End Get
        End Property

        ''' <summary>
        ''' The renderer that laid out the shown document (Nothing before Ddl is set).
        ''' </summary>
        Public ReadOnly Property Renderer() As DocumentRenderer
            Get
                Return mRenderer
            End Get
        End Property

        Public ReadOnly Property PageCount() As Integer
            Get
                If mRenderer Is Nothing Then Return 0
                Return mRenderer.FormattedDocument.PageCount
            End Get
        End Property

        ''' <summary>
        ''' The page shown, from 1 to PageCount. Values outside that range are brought into it.
        ''' </summary>
        Public Property Page() As Integer
            Get
                Return mintPage
            End Get
            Set(ByVal value As Integer)
                If PageCount = 0 Then Exit Property
                value = Math.Max(1, Math.Min(value, PageCount))
                If value <> mintPage Then
                    mintPage = value
                    LayoutPage()
                    OnPageChanged()
                End If
            End Set
        End Property

        Public Sub NextPage()
            Page = mintPage + 1
        End Sub

        Public Sub PrevPage()
            Page = mintPage - 1
        End Sub

        Public Property ZoomPercent() As Integer
            Get
                Return CInt(CurrentScale() * 100)
            End Get
            Set(ByVal value As Integer)
                mintZoomPercent = Math.Max(1, value)
                mblnZoomMode = False
                LayoutPage()
            End Set
        End Property

        Public Property Zoom() As Zoom
            Get
                Return mZoom
            End Get
            Set(ByVal value As Zoom)
                mZoom = value
                mblnZoomMode = True
                LayoutPage()
            End Set
        End Property

        Protected Overridable Sub OnPageChanged()
            RaiseEvent PageChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Screen pixels per point at 100 %.
        ''' </summary>
        Private Function PixelsPerPoint() As Single
            Using g As Graphics = Me.CreateGraphics
                Return g.DpiX / 72.0F
            End Using
        End Function

        ''' <summary>
        ''' The zoom factor in use (1 = original size).
        ''' </summary>
        Private Function CurrentScale() As Single
            Dim szPage As SizeF
            Dim sngPPP As Single = PixelsPerPoint()
            If Not mblnZoomMode Then Return mintZoomPercent / 100.0F
            If mDrawing Is Nothing OrElse mintPage = 0 Then Return 1
            szPage = mDrawing.PageSize(mintPage)
            Select Case mZoom
                Case Zoom.BestFit
                    Return Math.Max(0.05F, (Me.ClientSize.Width - 40) / (szPage.Width * sngPPP))
                Case Zoom.FullPage
                    Return Math.Max(0.05F, Math.Min((Me.ClientSize.Width - 20) / (szPage.Width * sngPPP), (Me.ClientSize.Height - 20) / (szPage.Height * sngPPP)))
                Case Else
                    Return 1
            End Select
        End Function

        ''' <summary>
        ''' Sizes and places the page canvas for the current page and zoom, then repaints it.
        ''' </summary>
        Private Sub LayoutPage()
            Dim szPage As SizeF
            Dim sngFactor As Single
            If mDrawing Is Nothing OrElse mintPage = 0 Then
                mCanvas.Visible = False
                Exit Sub
            End If
            szPage = mDrawing.PageSize(mintPage)
            sngFactor = CurrentScale() * PixelsPerPoint()
            Me.AutoScrollPosition = New Point(0, 0)
            mCanvas.Size = New Size(CInt(szPage.Width * sngFactor), CInt(szPage.Height * sngFactor))
            mCanvas.Location = New Point(Math.Max(10, CInt((Me.ClientSize.Width - mCanvas.Width) / 2)), 10)
            Me.AutoScrollMinSize = New Size(mCanvas.Width + 20, mCanvas.Height + 20)
            mCanvas.Visible = True
            mCanvas.Invalidate()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            If mCanvas IsNot Nothing Then LayoutPage()
        End Sub

        Private Sub mCanvas_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles mCanvas.Paint
            Dim szPage As SizeF
            If mDrawing Is Nothing OrElse mintPage = 0 Then Exit Sub
            szPage = mDrawing.PageSize(mintPage)
            e.Graphics.PageUnit = GraphicsUnit.Pixel
            e.Graphics.ScaleTransform(mCanvas.Width / szPage.Width, mCanvas.Height / szPage.Height)
            e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            Try
                mDrawing.DrawPage(e.Graphics, mintPage)
            Catch ex As Exception
                e.Graphics.ResetTransform()
                e.Graphics.PageUnit = GraphicsUnit.Pixel
                e.Graphics.DrawString(ex.Message, Me.Font, Brushes.Red, 5, 5)
            End Try
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                mDrawing = Nothing
                mRenderer = Nothing
                mDocument = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>
        ''' The white page itself, drawn at the zoomed size inside the scrolling preview.
        ''' </summary>
        Private Class PageCanvas
            Inherits Control

            Public Sub New(ByVal pOwner As DocumentPreview)
                Me.DoubleBuffered = True
                Me.BackColor = System.Drawing.Color.White
                Me.Visible = False
            End Sub
        End Class

    End Class

End Namespace
