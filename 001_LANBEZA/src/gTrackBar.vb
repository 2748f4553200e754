Imports System.ComponentModel
Imports System.Drawing.Drawing2D

''' <summary>
''' Three colours for a button or slider thumb: its border, its face and the highlight at its top.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> _
Public Class ColorPack
    ''' <summary>
    ''' Default colours come from the system palette, so a ColorPack made with the empty constructor
    ''' follows the Windows theme.
    ''' </summary>
    Private mclrBorder As Color = SystemColors.ControlDarkDark
    Private mclrFace As Color = SystemColors.Control
    Private mclrHighlight As Color = SystemColors.ControlLightLight

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The arguments are in the order border, face, highlight. gTrackBar fills its thumb and
    ''' buttons with a vertical gradient from Highlight at the top to Face at the bottom, and uses
    ''' Border for the outline and the button arrows.
    ''' </summary>
    Public Sub New(ByVal pclrBorder As Color, ByVal pclrFace As Color, ByVal pclrHighlight As Color)
        mclrBorder = pclrBorder
        mclrFace = pclrFace
        mclrHighlight = pclrHighlight
    End Sub

    Public Property Border() As Color
        Get
            Border = mclrBorder
        End Get
        Set(ByVal value As Color)
            mclrBorder = value
        End Set
    End Property

    Public Property Face() As Color
        Get
            Face = mclrFace
        End Get
        Set(ByVal value As Color)
            mclrFace = value
        End Set
    End Property

    Public Property Highlight() As Color
        Get
            Highlight = mclrHighlight
        End Get
        Set(ByVal value As Color)
            mclrHighlight = value
        End Set
    End Property
End Class

''' <summary>
''' The two ends of a linear gradient: ColorA at the start, ColorB at the end.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> _
Public Class ColorLinearGradient
    ''' <summary>
    ''' Both ends start black, so an unset gradient draws a solid black track until the colours are
    ''' given.
    ''' </summary>
    Private mclrColorA As Color = Color.Black
    Private mclrColorB As Color = Color.Black

    Public Sub New()
    End Sub

    Public Sub New(ByVal pclrColorA As Color, ByVal pclrColorB As Color)
        mclrColorA = pclrColorA
        mclrColorB = pclrColorB
    End Sub

    Public Property ColorA() As Color
        Get
            ColorA = mclrColorA
        End Get
        Set(ByVal value As Color)
            mclrColorA = value
        End Set
    End Property

    Public Property ColorB() As Color
        Get
            ColorB = mclrColorB
        End Get
        Set(ByVal value As Color)
            mclrColorB = value
        End Set
    End Property
End Class

''' <summary>
''' A horizontal slider from 0 to MaxValue (frmOptions' toolbar padding, the overhead display's
''' media position and volume). Dragging the thumb, clicking the track (straight to the mouse with
''' JumpToMouse, otherwise by ChangeLarge), the arrow, Page and Home/End keys, the mouse wheel and
''' the optional up/down buttons all change Value, and every change of Value, by the user or from
''' code, raises ValueChanged. The track left of the thumb is drawn with SliderColorLow and
''' SliderWidthLow, the rest with SliderColorHigh and SliderWidthHigh; ticks every TickInterval
''' values. The value box shows ValueAdjusted (Value divided by ValueDivisor), formatted with
''' ValueStrFormat: a time format such as "hh:mm:ss" reads the value as seconds, anything else is a
''' number format. FloatValue shows the value over the thumb while it is dragged.
''' </summary>
<DefaultEvent("ValueChanged")> _
Public Class gTrackBar
    Inherits Control

    Public Enum eTickType
        None = 0
        Up = 1
        Down = 2
        Middle = 3
        UpAndDown = 4
    End Enum

    Public Enum eValueBox
        None = 0
        Left = 1
        Right = 2
    End Enum

    Public Enum eValueDivisor
        e1 = 1
        e10 = 10
        e100 = 100
        e1000 = 1000
    End Enum

    Public Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Kept between 0 and mintMaxValue by the Value and MaxValue setters. Code in this class reads
    ''' it directly and writes it only through Value, so every change is clamped and raises
    ''' ValueChanged.
    ''' </summary>
    Private mintValue As Integer = 0
    Private mintMaxValue As Integer = 10
    ''' <summary>
    ''' Never below 1 (see the setter), so a Page key or a track click always moves the value unless
    ''' it is already at an end.
    ''' </summary>
    Private mintChangeLarge As Integer = 5
    Private mblnJumpToMouse As Boolean = True
    Private mstrLabel As String = Nothing
    Private mfntLabel As Font = New Font("Tahoma", 8.25!)

    Private mcColorUp As New ColorPack
    ''' <summary>
    ''' Pressed colours, used in place of mcColorUp while mblnDragging is set.
    ''' </summary>
    Private mcColorDown As New ColorPack(Color.DarkBlue, Color.Blue, Color.AliceBlue)
    Private mcAButColor As New ColorPack
    Private mcSliderColorLow As New ColorLinearGradient
    Private mcSliderColorHigh As New ColorLinearGradient
    ''' <summary>
    ''' The thumb's size also sets how far the track ends sit from the sides (TrackEnds) and the
    ''' tick length (OnPaint). The setter keeps each side at 4 or more.
    ''' </summary>
    Private mszSliderSize As New Size(10, 10)
    Private msngSliderWidthLow As Single = 1.0!
    Private msngSliderWidthHigh As Single = 1.0!

    Private mclrTickColor As Color = Color.Black
    ''' <summary>
    ''' 0 turns ticks off even when meTickType is not None.
    ''' </summary>
    Private mintTickInterval As Integer = 0
    Private msngTickThickness As Single = 1.0!
    Private meTickType As eTickType = eTickType.None
    Private mblnUpDownShow As Boolean = False

    Private meValueBox As eValueBox = eValueBox.None
    Private mclrValueBoxBackColor As Color = Color.Transparent
    Private mclrValueBoxBorder As Color = Color.Transparent
    Private mfntValueBox As Font = New Font("Tahoma", 8.25!)
    ''' <summary>
    ''' Unlike SliderSize, this is not clamped. It is taken from the body width to get SlideArea,
    ''' whose width is then held to at least 1.
    ''' </summary>
    Private mszValueBoxSize As New Size(30, 20)
    Private meValueDivisor As eValueDivisor = eValueDivisor.e1
    Private mstrValueStrFormat As String = Nothing

    Private mblnFloatValue As Boolean = False
    Private mfntFloatValue As Font = New Font("Tahoma", 8.0!, FontStyle.Bold)
    Private mclrFloatValueFontColor As Color = SystemColors.ActiveCaptionText

    ' Mouse state
    Private mblnDragging As Boolean = False
    ''' <summary>
    ''' Distance in pixels from the thumb centre to the mouse at the moment the thumb was grabbed.
    ''' OnMouseMove subtracts it so the thumb does not jump to centre itself under the mouse. It is
    ''' 0 when a click on the track starts the drag.
    ''' </summary>
    Private mintDragOffset As Integer = 0

    Public Sub New()
        MyBase.New()
        ' UserPaint with AllPaintingInWmPaint and OptimizedDoubleBuffer lets OnPaint draw
        ' everything into one buffer without flicker. ResizeRedraw is needed because every
        ' rectangle is worked out from the current size. Selectable lets the control take focus
        ' for the keys, and SupportsTransparentBackColor lets BackColor be Transparent.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or _
                    ControlStyles.ResizeRedraw Or ControlStyles.Selectable Or ControlStyles.SupportsTransparentBackColor, True)
        Me.TabStop = True
        Me.Size = New Size(200, 24)
    End Sub

#Region "Properties"

    ''' <summary>
    ''' The slider's position, 0 to MaxValue; values outside are brought inside. Raises
    ''' ValueChanged when it changes.
    ''' </summary>
    <DefaultValue(0)> _
    Public Property Value() As Integer
        Get
            Value = mintValue
        End Get
        Set(ByVal value As Integer)
            ' Clamps first: with MaxValue 10, setting 15 stores 10 and setting -3 stores 0.
            ' Setting the value already held does nothing, so no repaint and no event.
            value = Math.Max(0, Math.Min(mintMaxValue, value))
            If value <> mintValue Then
                mintValue = value
                Me.Invalidate()
                ' Raised after the field is stored, so handlers reading Value see the new
                ' position. This also runs for changes made from code, not only by the user.
                OnValueChanged(EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The largest Value (the smallest is 0). Lowering it below Value moves the thumb back.
    ''' </summary>
    Public Property MaxValue() As Integer
        Get
            MaxValue = mintMaxValue
        End Get
        Set(ByVal value As Integer)
            ' A negative maximum becomes 0. With 0, ValueToX puts the thumb at the left end and
            ' XToValue always gives 0.
            mintMaxValue = Math.Max(0, value)
            If mintValue > mintMaxValue Then
                ' Goes through the Value setter, so the clamped value raises ValueChanged and
                ' repaints. Otherwise only a repaint is needed.
                Me.Value = mintMaxValue
            Else
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Value divided by ValueDivisor, as shown in the value box; setting it sets Value.
    ''' </summary>
    Public Property ValueAdjusted() As Single
        Get
            ' VB's / gives a floating result, so with ValueDivisor e10 a Value of 25 reads as 2.5,
            ' not 2.
            ValueAdjusted = CSng(mintValue / CInt(meValueDivisor))
        End Get
        Set(ByVal value As Single)
            ' Rounded to the nearest whole Value after scaling: with e10, 2.46 gives 24.6 and so
            ' 25. Math.Round's default sends halves to the even number (22.5 gives 22). The Value
            ' setter then clamps the result.
            Me.Value = CInt(Math.Round(value * CInt(meValueDivisor)))
        End Set
    End Property

    ''' <summary>
    ''' The step of a click on the track (when JumpToMouse is off) and of Page Up / Page Down.
    ''' </summary>
    Public Property ChangeLarge() As Integer
        Get
            ChangeLarge = mintChangeLarge
        End Get
        Set(ByVal value As Integer)
            ' Held at 1 or more, so a step of 0 or less is impossible.
            mintChangeLarge = Math.Max(1, value)
        End Set
    End Property

    ''' <summary>
    ''' True: a click on the track moves the thumb straight to the mouse and starts a drag.
    ''' </summary>
    Public Property JumpToMouse() As Boolean
        Get
            JumpToMouse = mblnJumpToMouse
        End Get
        Set(ByVal value As Boolean)
            mblnJumpToMouse = value
        End Set
    End Property

    ''' <summary>
    ''' A caption drawn above the track in LabelFont; Nothing or empty draws none.
    ''' </summary>
    Public Property Label() As String
        Get
            Label = mstrLabel
        End Get
        Set(ByVal value As String)
            mstrLabel = value
            Me.Invalidate()
        End Set
    End Property

    Public Property LabelFont() As Font
        Get
            LabelFont = mfntLabel
        End Get
        Set(ByVal value As Font)
            ' Nothing is ignored and the old font is kept. The same pattern guards the other Font
            ' and ColorPack setters, so OnPaint never meets a Nothing brush source.
            If value IsNot Nothing Then mfntLabel = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Colours of the thumb while it is pressed.
    ''' </summary>
    Public Property ColorDown() As ColorPack
        Get
            ColorDown = mcColorDown
        End Get
        Set(ByVal value As ColorPack)
            If value IsNot Nothing Then mcColorDown = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Colours of the up/down buttons (UpDownShow).
    ''' </summary>
    Public Property AButColor() As ColorPack
        Get
            AButColor = mcAButColor
        End Get
        Set(ByVal value As ColorPack)
            If value IsNot Nothing Then mcAButColor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gradient of the track left of the thumb (0 up to Value).
    ''' </summary>
    Public Property SliderColorLow() As ColorLinearGradient
        Get
            SliderColorLow = mcSliderColorLow
        End Get
        Set(ByVal value As ColorLinearGradient)
            If value IsNot Nothing Then mcSliderColorLow = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gradient of the track right of the thumb (Value up to MaxValue).
    ''' </summary>
    Public Property SliderColorHigh() As ColorLinearGradient
        Get
            SliderColorHigh = mcSliderColorHigh
        End Get
        Set(ByVal value As ColorLinearGradient)
            If value IsNot Nothing Then mcSliderColorHigh = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Size of the thumb.
    ''' </summary>
    Public Property SliderSize() As Size
        Get
            SliderSize = mszSliderSize
        End Get
        Set(ByVal value As Size)
            ' Held to at least 4 by 4 pixels, which keeps the thumb and its hit area visible.
            mszSliderSize = New Size(Math.Max(4, value.Width), Math.Max(4, value.Height))
            Me.Invalidate()
        End Set
    End Property

    Public Property SliderWidthLow() As Single
        Get
            SliderWidthLow = msngSliderWidthLow
        End Get
        Set(ByVal value As Single)
            ' Pens need a positive width, so widths are held to at least 0.1. The same applies to
            ' SliderWidthHigh and TickThickness.
            msngSliderWidthLow = Math.Max(0.1!, value)
            Me.Invalidate()
        End Set
    End Property

    Public Property SliderWidthHigh() As Single
        Get
            SliderWidthHigh = msngSliderWidthHigh
        End Get
        Set(ByVal value As Single)
            msngSliderWidthHigh = Math.Max(0.1!, value)
            Me.Invalidate()
        End Set
    End Property

    Public Property TickColor() As Color
        Get
            TickColor = mclrTickColor
        End Get
        Set(ByVal value As Color)
            mclrTickColor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Values between ticks; 0 draws none.
    ''' </summary>
    Public Property TickInterval() As Integer
        Get
            TickInterval = mintTickInterval
        End Get
        Set(ByVal value As Integer)
            ' Negative intervals become 0 (no ticks). This also keeps the tick loop's Step
            ' positive.
            mintTickInterval = Math.Max(0, value)
            Me.Invalidate()
        End Set
    End Property

    Public Property TickThickness() As Single
        Get
            TickThickness = msngTickThickness
        End Get
        Set(ByVal value As Single)
            msngTickThickness = Math.Max(0.1!, value)
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Where the ticks are drawn: above, below, across (Middle) or on both sides of the track.
    ''' </summary>
    Public Property TickType() As eTickType
        Get
            TickType = meTickType
        End Get
        Set(ByVal value As eTickType)
            meTickType = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Shows a button at each end of the track that moves the value down or up by one.
    ''' </summary>
    Public Property UpDownShow() As Boolean
        Get
            UpDownShow = mblnUpDownShow
        End Get
        Set(ByVal value As Boolean)
            mblnUpDownShow = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Where the value box is drawn: nowhere, left or right of the track.
    ''' </summary>
    Public Property ValueBox() As eValueBox
        Get
            ValueBox = meValueBox
        End Get
        Set(ByVal value As eValueBox)
            meValueBox = value
            Me.Invalidate()
        End Set
    End Property

    Public Property ValueBoxBackColor() As Color
        Get
            ValueBoxBackColor = mclrValueBoxBackColor
        End Get
        Set(ByVal value As Color)
            mclrValueBoxBackColor = value
            Me.Invalidate()
        End Set
    End Property

    Public Property ValueBoxBorder() As Color
        Get
            ValueBoxBorder = mclrValueBoxBorder
        End Get
        Set(ByVal value As Color)
            mclrValueBoxBorder = value
            Me.Invalidate()
        End Set
    End Property

    Public Property ValueBoxFont() As Font
        Get
            ValueBoxFont = mfntValueBox
        End Get
        Set(ByVal value As Font)
            If value IsNot Nothing Then mfntValueBox = value
            Me.Invalidate()
        End Set
    End Property

    Public Property ValueBoxSize() As Size
        Get
            ValueBoxSize = mszValueBoxSize
        End Get
        Set(ByVal value As Size)
            ' Stored as given; a box larger than the body only makes SlideArea narrower, down to a
            ' width of 1.
            mszValueBoxSize = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' What Value is divided by for ValueAdjusted and the value box (e10 shows 25 as 2.5).
    ''' </summary>
    Public Property ValueDivisor() As eValueDivisor
        Get
            ValueDivisor = meValueDivisor
        End Get
        Set(ByVal value As eValueDivisor)
            meValueDivisor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Format of the shown value: a time format of hh, mm and ss reads the value as seconds
    ''' ("hh:mm:ss" shows 3725 as 01:02:05); otherwise a .NET number format; Nothing shows the
    ''' plain number.
    ''' </summary>
    Public Property ValueStrFormat() As String
        Get
            ValueStrFormat = mstrValueStrFormat
        End Get
        Set(ByVal value As String)
            mstrValueStrFormat = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Shows the value above the thumb while it is dragged.
    ''' </summary>
    Public Property FloatValue() As Boolean
        Get
            FloatValue = mblnFloatValue
        End Get
        Set(ByVal value As Boolean)
            ' No repaint here: the floating value is drawn only while dragging, and each move
            ' during a drag repaints anyway. FloatValueFont and FloatValueFontColor behave the
            ' same way.
            mblnFloatValue = value
        End Set
    End Property

    Public Property FloatValueFont() As Font
        Get
            FloatValueFont = mfntFloatValue
        End Get
        Set(ByVal value As Font)
            If value IsNot Nothing Then mfntFloatValue = value
        End Set
    End Property

    Public Property FloatValueFontColor() As Color
        Get
            FloatValueFontColor = mclrFloatValueFontColor
        End Get
        Set(ByVal value As Color)
            mclrFloatValueFontColor = value
        End Set
    End Property

#End Region

#Region "Value text and geometry"

    ''' <summary>
    ''' Every change of Value arrives here. An override that skips the base call stops the
    ''' ValueChanged event.
    ''' </summary>
    Protected Overridable Sub OnValueChanged(ByVal e As EventArgs)
        RaiseEvent ValueChanged(Me, e)
    End Sub

    ''' <summary>
    ''' The value as the value box and the floating value show it.
    ''' </summary>
    Private Function ValueText() As String
        ' Works on ValueAdjusted, so the divisor applies before any formatting.
        Dim sngValue As Single = Me.ValueAdjusted

        ' With no format the Single's default text is used: 25 with e10 gives "2.5".
        If String.IsNullOrEmpty(mstrValueStrFormat) Then Return sngValue.ToString

        ' Any lower-case h, m or s turns on time mode, even inside a number format. In time mode
        ' only the tokens "hh", "mm" and "ss" are replaced and any other text stays as written.
        If mstrValueStrFormat.Contains("h") Or mstrValueStrFormat.Contains("m") Or mstrValueStrFormat.Contains("s") Then
            ' Value is never negative, so the time span is never negative either.
            Dim tsValue As TimeSpan = TimeSpan.FromSeconds(sngValue)
            ' Hours are floored from TotalHours, so they do not wrap at 24: 90000 seconds gives
            ' "25:00:00". Minutes and seconds are the 0–59 parts and fractions of a second are
            ' dropped. A format without "hh" loses the hours: "mm:ss" shows 3725 as "02:05".
            Return mstrValueStrFormat.Replace("hh", CInt(Math.Floor(tsValue.TotalHours)).ToString("00")) _
                                     .Replace("mm", tsValue.Minutes.ToString("00")) _
                                     .Replace("ss", tsValue.Seconds.ToString("00"))
        End If

        ' Any text that is neither empty nor a time format is tried as a .NET numeric format such
        ' as "0.0".
        Try
            Return sngValue.ToString(mstrValueStrFormat)
        Catch ex As FormatException
            ' A format that .NET rejects falls back to the plain number rather than breaking the
            ' paint.
            Return sngValue.ToString
        End Try
    End Function

    ''' <summary>
    ''' The label takes the whole font height at the top. An empty label takes none, so the body
    ''' starts at y = 0.
    ''' </summary>
    Private ReadOnly Property LabelHeight() As Integer
        Get
            If String.IsNullOrEmpty(mstrLabel) Then Return 0
            Return mfntLabel.Height
        End Get
    End Property

    ''' <summary>
    ''' The area below the label that holds the value box, the buttons and the track.
    ''' </summary>
    Private ReadOnly Property BodyRectangle() As Rectangle
        Get
            ' Both sides are held to at least 1 so the rectangle stays usable when the control is
            ' tiny or the label is taller than the control.
            Return New Rectangle(0, LabelHeight, Math.Max(1, Me.Width), Math.Max(1, Me.Height - LabelHeight))
        End Get
    End Property

    Private ReadOnly Property ValueBoxRectangle() As Rectangle
        Get
            Dim rctBody As Rectangle = BodyRectangle
            ' Centres the box vertically in the body; integer division rounds odd leftovers up
            ' towards the top.
            Dim intTop As Integer = rctBody.Top + (rctBody.Height - mszValueBoxSize.Height) \ 2
            Select Case meValueBox
                Case eValueBox.Left
                    Return New Rectangle(rctBody.Left, intTop, mszValueBoxSize.Width, mszValueBoxSize.Height)
                Case eValueBox.Right
                    ' Flush with the body's right edge.
                    Return New Rectangle(rctBody.Right - mszValueBoxSize.Width, intTop, mszValueBoxSize.Width, mszValueBoxSize.Height)
                Case Else
                    Return Rectangle.Empty
            End Select
        End Get
    End Property

    ''' <summary>
    ''' The part of the body left over for the buttons and the track.
    ''' </summary>
    Private ReadOnly Property SlideArea() As Rectangle
        Get
            Dim rctBody As Rectangle = BodyRectangle
            Select Case meValueBox
                Case eValueBox.Left
                    ' The track area starts 2 pixels right of the box. With a width of 200 and a
                    ' 30-pixel box it runs from x = 32 with width 168.
                    Return New Rectangle(rctBody.Left + mszValueBoxSize.Width + 2, rctBody.Top, Math.Max(1, rctBody.Width - mszValueBoxSize.Width - 2), rctBody.Height)
                Case eValueBox.Right
                    ' Same width as the Left case, but starting at the body's left edge, so the
                    ' 2-pixel gap falls before the box.
                    Return New Rectangle(rctBody.Left, rctBody.Top, Math.Max(1, rctBody.Width - mszValueBoxSize.Width - 2), rctBody.Height)
                Case Else
                    Return rctBody
            End Select
        End Get
    End Property

    Private ReadOnly Property DownButtonRectangle() As Rectangle
        Get
            If Not mblnUpDownShow Then Return Rectangle.Empty
            Dim rctArea As Rectangle = SlideArea
            ' Square buttons 16 pixels wide at most, and no taller than the area, centred
            ' vertically at each end of the track area.
            Dim intSize As Integer = Math.Min(rctArea.Height, 16)
            Return New Rectangle(rctArea.Left, rctArea.Top + (rctArea.Height - intSize) \ 2, intSize, intSize)
        End Get
    End Property

    Private ReadOnly Property UpButtonRectangle() As Rectangle
        Get
            If Not mblnUpDownShow Then Return Rectangle.Empty
            Dim rctArea As Rectangle = SlideArea
            Dim intSize As Integer = Math.Min(rctArea.Height, 16)
            Return New Rectangle(rctArea.Right - intSize, rctArea.Top + (rctArea.Height - intSize) \ 2, intSize, intSize)
        End Get
    End Property

    ''' <summary>
    ''' The track from the thumb centre at 0 to the thumb centre at MaxValue, as x positions.
    ''' </summary>
    Private Sub TrackEnds(ByRef pintLeft As Integer, ByRef pintRight As Integer)
        Dim rctArea As Rectangle = SlideArea
        ' Insets by half the thumb width so the thumb at 0 or at MaxValue stays inside the area.
        ' For an area from 0 to 200 and a 10-wide thumb this gives 6 and 193.
        pintLeft = rctArea.Left + mszSliderSize.Width \ 2 + 1
        pintRight = rctArea.Right - mszSliderSize.Width \ 2 - 2
        If mblnUpDownShow Then
            ' The track then starts and stops 2 pixels past the buttons: with 16-pixel buttons the
            ' example becomes 24 to 175.
            pintLeft += DownButtonRectangle.Width + 2
            pintRight -= UpButtonRectangle.Width + 2
        End If
        ' Keeps the span at 1 or more, so XToValue never divides by zero even in a very narrow
        ' control.
        If pintRight <= pintLeft Then pintRight = pintLeft + 1
    End Sub

    Private ReadOnly Property TrackY() As Integer
        Get
            Dim rctArea As Rectangle = SlideArea
            ' The track's vertical centre line. The thumb, the ticks and both track parts are
            ' drawn on it.
            Return rctArea.Top + rctArea.Height \ 2
        End Get
    End Property

    Private Function ValueToX(ByVal pintValue As Integer) As Integer
        Dim intLeft, intRight As Integer
        TrackEnds(intLeft, intRight)
        If mintMaxValue <= 0 Then Return intLeft
        ' Linear from intLeft at 0 to intRight at MaxValue. With ends 6 and 193, MaxValue 10 and
        ' Value 5, the offset is CInt(93.5) = 94, so x = 100.
        Return intLeft + CInt((intRight - intLeft) * (pintValue / mintMaxValue))
    End Function

    Private Function XToValue(ByVal pintX As Integer) As Integer
        Dim intLeft, intRight As Integer
        TrackEnds(intLeft, intRight)
        If mintMaxValue <= 0 Then Return 0
        ' The inverse of ValueToX: with the same ends, x = 100 gives 94/187 × 10 ≈ 5.03 and so 5.
        ' Positions past the ends give values below 0 or above MaxValue, and the Value setter
        ' clamps them.
        Return CInt(Math.Round((pintX - intLeft) / (intRight - intLeft) * mintMaxValue))
    End Function

    Private ReadOnly Property ThumbRectangle() As Rectangle
        Get
            Dim intX As Integer = ValueToX(mintValue)
            ' Centres the thumb on its value's x and on the track line.
            Return New Rectangle(intX - mszSliderSize.Width \ 2, TrackY - mszSliderSize.Height \ 2, mszSliderSize.Width, mszSliderSize.Height)
        End Get
    End Property

#End Region

#Region "Painting"

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)

        Dim g As Graphics = e.Graphics
        ' Anti-aliasing smooths the round thumb and the gradient lines.
        g.SmoothingMode = SmoothingMode.AntiAlias

        Dim intLeft, intRight As Integer
        TrackEnds(intLeft, intRight)
        Dim intY As Integer = TrackY
        ' Taken once here and used for both track parts and the floating value, so they agree with
        ' ThumbRectangle.
        Dim intThumbX As Integer = ValueToX(mintValue)

        ' Label
        If LabelHeight > 0 Then
            Using brText As New SolidBrush(Me.ForeColor)
                g.DrawString(mstrLabel, mfntLabel, brText, 0, 0)
            End Using
        End If

        ' Ticks
        If mintTickInterval > 0 And meTickType <> eTickType.None And mintMaxValue > 0 Then
            ' Tick length follows the thumb: height 10 gives 7. Up and Down ticks stop 2 pixels
            ' short of the track line.
            Dim intLength As Integer = mszSliderSize.Height \ 2 + 2
            Using penTick As New Pen(mclrTickColor, msngTickThickness)
                ' Ticks are at 0 and every interval after it up to MaxValue. The last one reaches
                ' MaxValue only when it divides evenly: MaxValue 10 and interval 3 give 0, 3, 6
                ' and 9.
                For intTick As Integer = 0 To mintMaxValue Step mintTickInterval
                    Dim intX As Integer = ValueToX(intTick)
                    Select Case meTickType
                        Case eTickType.Up
                            g.DrawLine(penTick, intX, intY - intLength, intX, intY - 2)
                        Case eTickType.Down
                            g.DrawLine(penTick, intX, intY + 2, intX, intY + intLength)
                        Case eTickType.Middle
                            g.DrawLine(penTick, intX, intY - intLength \ 2, intX, intY + intLength \ 2)
                        Case eTickType.UpAndDown
                            g.DrawLine(penTick, intX, intY - intLength, intX, intY - 2)
                            g.DrawLine(penTick, intX, intY + 2, intX, intY + intLength)
                    End Select
                Next
            End Using
        End If

        ' Track: the low part up to the thumb, the high part after it
        If intThumbX > intLeft Then
            ' The gradient stretches over the low part only, so ColorB always sits at the thumb
            ' whatever the value. Each end is pushed out one pixel so the line's end pixels fall
            ' inside the gradient. The If above keeps the two points apart, which the brush needs.
            Using brLow As New LinearGradientBrush(New Point(intLeft - 1, intY), New Point(intThumbX + 1, intY), mcSliderColorLow.ColorA, mcSliderColorLow.ColorB)
                Using penLow As New Pen(brLow, msngSliderWidthLow)
                    g.DrawLine(penLow, intLeft, intY, intThumbX, intY)
                End Using
            End Using
        End If
        If intRight > intThumbX Then
            ' The same for the high part: ColorA starts at the thumb and ColorB ends at the right
            ' end of the track.
            Using brHigh As New LinearGradientBrush(New Point(intThumbX - 1, intY), New Point(intRight + 1, intY), mcSliderColorHigh.ColorA, mcSliderColorHigh.ColorB)
                Using penHigh As New Pen(brHigh, msngSliderWidthHigh)
                    g.DrawLine(penHigh, intThumbX, intY, intRight, intY)
                End Using
            End Using
        End If

        ' Up/down buttons
        If mblnUpDownShow Then
            ' DrawButton is told false for the left button, so its arrow points left, and true for
            ' the right one.
            DrawButton(g, DownButtonRectangle, False)
            DrawButton(g, UpButtonRectangle, True)
        End If

        ' Thumb
        Dim cColors As ColorPack = If(mblnDragging, mcColorDown, mcColorUp)
        Dim rctThumb As Rectangle = ThumbRectangle
        ' The brush rectangle is one pixel taller than the thumb so its bottom row still gets the
        ' Face colour of the gradient.
        Using brThumb As New LinearGradientBrush(New Rectangle(rctThumb.X, rctThumb.Y, rctThumb.Width, rctThumb.Height + 1), cColors.Highlight, cColors.Face, LinearGradientMode.Vertical)
            g.FillEllipse(brThumb, rctThumb)
        End Using
        Using penBorder As New Pen(cColors.Border)
            g.DrawEllipse(penBorder, rctThumb)
        End Using

        ' Value box
        If meValueBox <> eValueBox.None Then
            Dim rctBox As Rectangle = ValueBoxRectangle
            ' Transparent (the default) means no fill. The same check on the border below means no
            ' outline.
            If mclrValueBoxBackColor <> Color.Transparent Then
                Using brBox As New SolidBrush(mclrValueBoxBackColor)
                    g.FillRectangle(brBox, rctBox)
                End Using
            End If
            If mclrValueBoxBorder <> Color.Transparent Then
                Using penBox As New Pen(mclrValueBoxBorder)
                    ' One less in width and height because DrawRectangle draws one pixel past the
                    ' given size.
                    g.DrawRectangle(penBox, rctBox.X, rctBox.Y, rctBox.Width - 1, rctBox.Height - 1)
                End Using
            End If
            Using sfBox As New StringFormat
                sfBox.Alignment = StringAlignment.Center
                sfBox.LineAlignment = StringAlignment.Center
                Using brText As New SolidBrush(Me.ForeColor)
                    ' The text is centred in the box both ways and uses the same ValueText as the
                    ' floating value.
                    g.DrawString(ValueText(), mfntValueBox, brText, rctBox, sfBox)
                End Using
            End Using
        End If

        ' Floating value over the thumb while dragging
        If mblnFloatValue And mblnDragging Then
            Dim strValue As String = ValueText()
            Dim szText As SizeF = g.MeasureString(strValue, mfntFloatValue)
            ' Centred over the thumb but held inside the control, so near either end the text
            ' slides in rather than being cut off.
            Dim sngX As Single = Math.Max(0, Math.Min(Me.Width - szText.Width, intThumbX - szText.Width / 2))
            Using brFloat As New SolidBrush(mclrFloatValueFontColor)
                ' Sits just above the thumb, or at the top edge when there is no room above it.
                g.DrawString(strValue, mfntFloatValue, brFloat, sngX, Math.Max(0, rctThumb.Top - szText.Height))
            End Using
        End If

        ' The focus frame goes 2 pixels outside the thumb and appears only when Windows is showing
        ' focus cues.
        If Me.Focused And Me.ShowFocusCues Then
            ControlPaint.DrawFocusRectangle(g, New Rectangle(rctThumb.X - 2, rctThumb.Y - 2, rctThumb.Width + 4, rctThumb.Height + 4))
        End If
    End Sub

    Private Sub DrawButton(ByVal g As Graphics, ByVal prctButton As Rectangle, ByVal pblnUp As Boolean)
        ' Same look as the thumb: a vertical gradient from Highlight to Face, one pixel taller for
        ' the same reason.
        Using brFace As New LinearGradientBrush(New Rectangle(prctButton.X, prctButton.Y, prctButton.Width, prctButton.Height + 1), mcAButColor.Highlight, mcAButColor.Face, LinearGradientMode.Vertical)
            g.FillRectangle(brFace, prctButton)
        End Using
        Using penBorder As New Pen(mcAButColor.Border)
            g.DrawRectangle(penBorder, prctButton.X, prctButton.Y, prctButton.Width - 1, prctButton.Height - 1)
        End Using
        ' A small arrow pointing the way the button moves the value
        Dim intMidY As Integer = prctButton.Top + prctButton.Height \ 2
        Dim intMidX As Integer = prctButton.Left + prctButton.Width \ 2
        ' The arrow's half-height is a quarter of the button width, at least 2. A 16-pixel button
        ' gives 4: the up arrow is a triangle from (mid−2, mid−4) to (mid+3, mid) to (mid−2,
        ' mid+4), pointing right.
        Dim intArrow As Integer = Math.Max(2, prctButton.Width \ 4)
        Dim ptArrow() As Point
        If pblnUp Then
            ptArrow = New Point() {New Point(intMidX - intArrow \ 2, intMidY - intArrow), New Point(intMidX + intArrow \ 2 + 1, intMidY), New Point(intMidX - intArrow \ 2, intMidY + intArrow)}
        Else
            ' Mirror image of the up arrow, pointing left for the button at the low end.
            ptArrow = New Point() {New Point(intMidX + intArrow \ 2, intMidY - intArrow), New Point(intMidX - intArrow \ 2 - 1, intMidY), New Point(intMidX + intArrow \ 2, intMidY + intArrow)}
        End If
        Using brArrow As New SolidBrush(mcAButColor.Border)
            g.FillPolygon(brArrow, ptArrow)
        End Using
    End Sub

#End Region

#Region "Mouse and keyboard"

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        ' Taking focus on any click lets the keys work straight after using the mouse.
        If Me.CanFocus Then Me.Focus()

        If e.Button = MouseButtons.Left Then
            Dim rctThumb As Rectangle = ThumbRectangle
            ' The thumb's hit area is 2 pixels larger on each side than the drawn thumb.
            rctThumb.Inflate(2, 2)

            ' Order matters. The buttons lie inside SlideArea, so they are tested before the thumb
            ' and the track, or a click on them would move the value by ChangeLarge instead of by
            ' 1.
            If mblnUpDownShow AndAlso DownButtonRectangle.Contains(e.Location) Then
                Me.Value = mintValue - 1
            ElseIf mblnUpDownShow AndAlso UpButtonRectangle.Contains(e.Location) Then
                Me.Value = mintValue + 1
            ElseIf rctThumb.Contains(e.Location) Then
                mblnDragging = True
                ' Remembers how far from the thumb centre the press was, so the first move does
                ' not shift the value.
                mintDragOffset = e.X - ValueToX(mintValue)
                Me.Invalidate()
            ElseIf SlideArea.Contains(e.Location) Then
                If mblnJumpToMouse Then
                    mblnDragging = True
                    mintDragOffset = 0
                    ' The thumb centre goes straight to the mouse, and the drag starts with no
                    ' offset, so moving on keeps the thumb under the pointer.
                    Me.Value = XToValue(e.X)
                    Me.Invalidate()
                ElseIf e.X < ValueToX(mintValue) Then
                    Me.Value = mintValue - mintChangeLarge
                Else
                    Me.Value = mintValue + mintChangeLarge
                End If
            End If
        End If

        ' The base call raises the MouseDown event after the slider has acted.
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        If mblnDragging Then
            ' Value clamps, so dragging past either end pins the thumb there. Each move that
            ' changes the value raises ValueChanged, so handlers get a stream of events during a
            ' drag.
            Me.Value = XToValue(e.X - mintDragOffset)
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        If mblnDragging Then
            mblnDragging = False
            ' Repaints to change back from the pressed colours and hide the floating value.
            Me.Invalidate()
        End If
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
        ' One step per wheel event, whatever the size of Delta.
        If e.Delta > 0 Then
            Me.Value = mintValue + 1
        ElseIf e.Delta < 0 Then
            Me.Value = mintValue - 1
        End If
        MyBase.OnMouseWheel(e)
    End Sub

    Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
        ' Masking with KeyCode drops Shift, Ctrl and Alt, so Shift+Left and the like also count as
        ' input keys.
        Select Case keyData And Keys.KeyCode
            ' Without this, Windows Forms would use the arrow keys and the others to move focus
            ' between controls, and they would never reach OnKeyDown.
            Case Keys.Left, Keys.Right, Keys.Up, Keys.Down, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End
                Return True
        End Select
        Return MyBase.IsInputKey(keyData)
    End Function

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        ' Left and Down lower the value, Right and Up raise it. PageDown lowers by ChangeLarge and
        ' PageUp raises by it. Home and End go to 0 and MaxValue.
        Select Case e.KeyCode
            Case Keys.Left, Keys.Down
                Me.Value = mintValue - 1
                e.Handled = True
            Case Keys.Right, Keys.Up
                Me.Value = mintValue + 1
                e.Handled = True
            Case Keys.PageDown
                Me.Value = mintValue - mintChangeLarge
                e.Handled = True
            Case Keys.PageUp
                Me.Value = mintValue + mintChangeLarge
                e.Handled = True
            Case Keys.Home
                Me.Value = 0
                e.Handled = True
            Case Keys.End
                Me.Value = mintMaxValue
                e.Handled = True
        End Select
        ' The base call still raises KeyDown, so form handlers see these keys too, with Handled
        ' already set.
        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        ' Repaints to show the focus frame around the thumb; OnLostFocus repaints to remove it.
        Me.Invalidate()
        MyBase.OnGotFocus(e)
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
        ' Ends any drag when focus leaves. Otherwise the thumb could stay in pressed colours and
        ' keep following the mouse if the mouse-up never reaches this control.
        mblnDragging = False
        Me.Invalidate()
        MyBase.OnLostFocus(e)
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        ' Repaints the whole control after Enabled changes.
        Me.Invalidate()
        MyBase.OnEnabledChanged(e)
    End Sub

#End Region

End Class
