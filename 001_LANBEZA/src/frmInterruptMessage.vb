' Shows a configured interrupt message as a full-width band across the top or bottom of a chosen
' screen, with everything drawn into a bitmap that becomes the form's background image.
' DisplayInterruptMessage reads its settings from INIFile.OHD. It sizes the band to the measured
' height of the text, positions it, paints an image or a colour/gradient background, and then
' calls DrawText to layer shadow, outline and main text. If asked to, it starts tmrInterrupt for
' the configured duration. When the timer ticks it calls StopInterruptMessage, which callers can
' also call directly, and that disables the timer and closes the form.
Option Explicit On

Imports System.IO
Public Class frmInterruptMessage

    Public Sub DisplayInterruptMessage(pintScreenIndex As Integer, pblnUpdateTime As Boolean)
        'Interrupt message handling

        'The interrupt message setup

        Dim bm As New Bitmap(Screen.GetBounds(Me).Width, Screen.GetBounds(Me).Height)
        Me.BackgroundImage = bm
        Dim curG As Graphics = Graphics.FromImage(bm)

        Dim IntTime As Integer
        ' Time is read as "h:m:s", with index 2 as seconds, 1 as minutes and 0 as hours. For
        ' example "00:01:30" gives 30 + 1*60 + 0*3600 = 90 seconds. Fewer than three parts or a
        ' non-numeric part throws here.
        IntTime = CInt(INIFile.OHD.Interrupt.Time.Split(":")(2))
        IntTime += CInt(INIFile.OHD.Interrupt.Time.Split(":")(1)) * 60
        IntTime += CInt(INIFile.OHD.Interrupt.Time.Split(":")(0)) * 3600

        ' Always bold, with italic added when the Interrupt font asks for it; IIf returns Object,
        ' hence the CInt and CType.
        Me.Font = New Font(INIFile.OHD.Fonts.Item("Interrupt").GetFontName, INIFile.OHD.Interrupt.FontSize, CType(FontStyle.Bold Or CInt(IIf(INIFile.OHD.Fonts.Item("Interrupt").GetItalic, FontStyle.Italic, 0)), FontStyle))

        Dim r As Single = curG.MeasureString(INIFile.OHD.Interrupt.Message, Me.Font, Me.Width).Height

        Me.Height = CInt(r + 2)
        Me.Width = Screen.AllScreens(pintScreenIndex).Bounds.Width

        ' The image is used only when a file name is configured and the file exists under
        ' ImagePath; otherwise the colour branch runs.
        If INIFile.OHD.Backgrounds.Item("Interrupt").ImageFile <> "" And System.IO.File.Exists(Path.Combine(INIFile.ImagePath, INIFile.OHD.Backgrounds.Item("Interrupt").ImageFile)) Then
            'Show the background image
            Using objImage As Image = Image.FromFile(Path.Combine(INIFile.ImagePath, INIFile.OHD.Backgrounds.Item("Interrupt").ImageFile))
                ' The image is stretched to the band's size, not drawn at its natural size.
                curG.DrawImage(objImage, 0, 0, Me.Width, Me.Height)
            End Using
        Else
            'Plain Background Colour
            Dim lngColour As Integer
            lngColour = INIFile.OHD.Backgrounds.Item("Interrupt").BackColor
            ' FromOle converts the stored OLE colour integer; the whole bitmap is cleared to the
            ' back colour before the gradient fill.
            curG.Clear(ColorTranslator.FromOle(lngColour))
            Dim lineGrBrush As Drawing2D.LinearGradientBrush = Nothing
            'Gradient background
            Select Case INIFile.OHD.Backgrounds.Item("Interrupt").GradientDirection
                Case ColourShadeDirection.Horizontal
                    lineGrBrush = New Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(Me.Bounds.Width, 0), ColorTranslator.FromOle(INIFile.OHD.Backgrounds.Item("Interrupt").BackColor), ColorTranslator.FromOle(INIFile.OHD.Backgrounds.Item("Interrupt").GradientColor))
                Case ColourShadeDirection.Vertical
                    lineGrBrush = New Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(0, Me.Bounds.Height), ColorTranslator.FromOle(INIFile.OHD.Backgrounds.Item("Interrupt").BackColor), ColorTranslator.FromOle(INIFile.OHD.Backgrounds.Item("Interrupt").GradientColor))
                Case ColourShadeDirection.DiagonalFwd
                    ' Forward diagonal runs top-right to bottom-left, backward diagonal runs
                    ' top-left to bottom-right, both from BackColor to GradientColor.
                    lineGrBrush = New Drawing2D.LinearGradientBrush(New Point(Me.Bounds.Width, 0), New Point(0, Me.Bounds.Height), ColorTranslator.FromOle(INIFile.OHD.Backgrounds.Item("Interrupt").BackColor), ColorTranslator.FromOle(INIFile.OHD.Backgrounds.Item("Interrupt").GradientColor))
                Case ColourShadeDirection.DiagonalBwd
                    lineGrBrush = New Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(Me.Bounds.Width, Me.Bounds.Height), ColorTranslator.FromOle(INIFile.OHD.Backgrounds.Item("Interrupt").BackColor), ColorTranslator.FromOle(INIFile.OHD.Backgrounds.Item("Interrupt").GradientColor))
            End Select

            curG.FillRectangle(lineGrBrush, Me.ClientRectangle)


            lineGrBrush.Dispose()
            lineGrBrush = Nothing

        End If

        ' Only the exact string "Top" puts the band at the top; any other value docks it to the
        ' bottom. For example, screen Y 0, height 1080 and band height 50 give Top = 1030.
        If INIFile.OHD.Interrupt.Position = "Top" Then
            Me.Top = Screen.AllScreens(pintScreenIndex).Bounds.Y
            Me.Left = Screen.AllScreens(pintScreenIndex).Bounds.X
        Else
            Me.Top = Screen.AllScreens(pintScreenIndex).Bounds.Y + (Screen.AllScreens(pintScreenIndex).Bounds.Height - Me.Height)
            Me.Left = Screen.AllScreens(pintScreenIndex).Bounds.X
        End If

        ' The text is centred vertically in the band; if the horizontal setting matches no case,
        ' the default Near (left) alignment stays.
        Dim sf As New StringFormat
        sf.LineAlignment = StringAlignment.Center

        With INIFile.OHD
            Select Case .Alignment("Interrupt").Horizontal
                Case AlignmentOptions.HorizontalAlignCentre
                    sf.Alignment = StringAlignment.Center
                Case AlignmentOptions.HorizontalAlignLeft
                    sf.Alignment = StringAlignment.Near
                Case AlignmentOptions.HorizontalAlignRight
                    sf.Alignment = StringAlignment.Far
            End Select
          
            DrawText(curG, .Interrupt.Message, Me.Font, .Colours("Interrupt"), 0, 0, Me.Width, Me.Height, sf, .Fonts("Interrupt").GetOutline, .Fonts("Interrupt").GetShadow)
            Me.BackgroundImage = bm
            If pblnUpdateTime Then
                ' Interval is in milliseconds, so 90 seconds becomes 90000. When pblnUpdateTime is
                ' False the band is redrawn without starting or restarting the countdown.
                tmrInterrupt.Interval = IntTime * 1000
                tmrInterrupt.Enabled = True
            End If

            curG.Dispose()
            curG = Nothing
            bm = Nothing

        End With


    End Sub

    Private Sub tmrInterrupt_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrInterrupt.Tick

        StopInterruptMessage()

    End Sub

    ''' <summary>
    ''' The timer is disabled before closing so no further tick calls back into a closed form.
    ''' </summary>
    Public Sub StopInterruptMessage()
        'Stop the message
        'Close it now
        tmrInterrupt.Enabled = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Draws up to three layers in order: shadow, then outline, then the main text. Each later
    ''' layer paints over the earlier ones, so the coloured text stays on top.
    ''' </summary>
    Private Sub DrawText(ByRef gCanvas As Graphics, ByVal pstrText As String, ByRef fon As Font, ByVal piColour As Integer, ByVal pX As Integer, ByVal py As Integer, ByVal pWidth As Integer, ByVal pHeight As Integer, ByRef sf As StringFormat, ByVal pblnOutline As Boolean, ByVal pblnShadow As Boolean)
        Dim sglScaleFontsBy As Single = 1 ' Scale factor is always 1. User can adjust font sizes manually
        Dim lngShadowWeight As Integer = 5

        ' The shadow offset is 5 pixels, or 2 for fonts smaller than size 15.
        If (fon.Size) < 15 Then
            lngShadowWeight = 2
        End If
        If pblnShadow Then
            Using aBrush As System.Drawing.Brush = _
            New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(30, 30, 30)))

                ' The dark grey copy is offset down and right by the shadow weight.
                gCanvas.DrawString(pstrText, fon, aBrush, New RectangleF(pX + lngShadowWeight * sglScaleFontsBy, py + lngShadowWeight * sglScaleFontsBy, pWidth, pHeight), sf)
            End Using
        End If

        If pblnOutline Then
            Dim lngOutlineWeight As Integer = 2
            If (fon.Size) < 15 Then
                lngOutlineWeight = 1
            End If
            Using aBrush As System.Drawing.Brush = _
                New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
                ' The outline is built from eight black copies offset by the weight (2, or 1 below
                ' size 15) to the left, right, down, up and the four diagonals.
                gCanvas.DrawString(pstrText, fon, aBrush, New RectangleF(pX - lngOutlineWeight * sglScaleFontsBy, py, pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, aBrush, New RectangleF(pX + lngOutlineWeight * sglScaleFontsBy, py, pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, aBrush, New RectangleF(pX, py + lngOutlineWeight * sglScaleFontsBy, pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, aBrush, New RectangleF(pX, py - lngOutlineWeight * sglScaleFontsBy, pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, aBrush, New RectangleF(pX - lngOutlineWeight * sglScaleFontsBy, py - lngOutlineWeight * sglScaleFontsBy, pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, aBrush, New RectangleF(pX + lngOutlineWeight * sglScaleFontsBy, py + lngOutlineWeight * sglScaleFontsBy, pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, aBrush, New RectangleF(pX - lngOutlineWeight * sglScaleFontsBy, py + lngOutlineWeight * sglScaleFontsBy, pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, aBrush, New RectangleF(pX + lngOutlineWeight * sglScaleFontsBy, py - lngOutlineWeight * sglScaleFontsBy, pWidth, pHeight), sf)
            End Using
        End If

        Using aBrush As System.Drawing.Brush = _
            New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(piColour))
            ' The main text is drawn last in the configured OLE colour, at the unshifted position.
            gCanvas.DrawString(pstrText, fon, aBrush, New RectangleF(pX, py, pWidth, pHeight), sf)
        End Using
    End Sub

End Class
