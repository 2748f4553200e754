Imports System.Drawing.Drawing2D

''' <summary>
''' A panel that paints its background as a linear gradient from BackColor to BackColor2, in the
''' direction GradientMode gives, with a one-pixel border in BorderColor.
''' </summary>
Public Class ctlCustomPanel
    Inherits Panel

    Private mclrBackColor2 As Color = SystemColors.Control
    Private mclrBorderColor As Color = SystemColors.ControlDark
    Private mintGradientMode As LinearGradientMode = LinearGradientMode.Vertical

    Public Sub New()
        ' UserPaint and AllPaintingInWmPaint let OnPaintBackground do all the drawing, double
        ' buffering stops flicker, and ResizeRedraw repaints the whole panel on a resize so the
        ' gradient stretches to the new size.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
    End Sub

    Public Property BackColor2() As Color
        Get
            Return mclrBackColor2
        End Get
        Set(ByVal value As Color)
            mclrBackColor2 = value
            ' Each setter repaints at once, so a change made at design time or run time shows
            ' without waiting for another paint.
            Me.Invalidate()
        End Set
    End Property

    Public Property BorderColor() As Color
        Get
            Return mclrBorderColor
        End Get
        Set(ByVal value As Color)
            mclrBorderColor = value
            Me.Invalidate()
        End Set
    End Property

    Public Property GradientMode() As LinearGradientMode
        Get
            Return mintGradientMode
        End Get
        Set(ByVal value As LinearGradientMode)
            mintGradientMode = value
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        ' LinearGradientBrush throws on a rectangle with zero width or height, as a collapsed or
        ' minimized panel has.
        If Me.ClientRectangle.Width <= 0 OrElse Me.ClientRectangle.Height <= 0 Then Exit Sub
        MyBase.OnPaintBackground(e)
        ' The gradient runs from BackColor to BackColor2, e.g. top to bottom for Vertical.
        Using objBrush As New LinearGradientBrush(Me.ClientRectangle, Me.BackColor, mclrBackColor2, mintGradientMode)
            e.Graphics.FillRectangle(objBrush, Me.ClientRectangle)
        End Using
        Using objPen As New Pen(mclrBorderColor)
            ' The pen draws on the right and bottom coordinates, so a 100x50 panel gets a border
            ' from (0,0) to (99,49), inside the client area.
            e.Graphics.DrawRectangle(objPen, 0, 0, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)
        End Using
    End Sub
End Class
