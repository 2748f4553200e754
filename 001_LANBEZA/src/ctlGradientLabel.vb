''' <summary>
''' A section header label that carries a second colour for a vertical gradient from BackColor at
''' the top to GradientColor at the bottom. The owning form paints it in its Paint handler
''' (frmMDIMain.SectionGradient), so the label only holds the colour and repaints when it changes.
''' </summary>
Public Class ctlGradientLabel
    Inherits Label

    Private mclrGradientColor As Color = SystemColors.ControlDark

    Public Sub New()
        MyBase.New()
        ' The gradient covers the whole label on every resize, not only the exposed part.
        Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    ''' <summary>
    ''' The colour the gradient runs to at the bottom of the label.
    ''' </summary>
    Public Property GradientColor() As Color
        Get
            GradientColor = mclrGradientColor
        End Get
        Set(ByVal value As Color)
            mclrGradientColor = value
            Me.Invalidate()
        End Set
    End Property

End Class
