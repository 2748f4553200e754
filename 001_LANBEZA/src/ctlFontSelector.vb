''' <summary>
''' A drop-down font picker that draws the chosen font's name, in that font, as its own background
''' image and opens a single Popup holding a ctlFont editor when clicked or when Down or F4 is
''' released. Each edit in the editor raises Changed there, which moves the button, redraws the
''' sample and re-raises Changed to the host. A selector linked through DefaultFontControl feeds its
''' FontInfo into this editor's defaults whenever it changes, and the Shadow and Outline getters
''' fall back to it. The popup is created once in the constructor, and its height and visibility
''' follow the editor's default checkbox.
''' </summary>
Public Class ctlFontSelector
    Private WithEvents mcFont As ctlFont
    ''' <summary>
    ''' Its Changed event runs DefaultsChanged, so a selector used as the default for several others
    ''' makes each of them refresh whenever it changes.
    ''' </summary>
    Private WithEvents mcDefault As ctlFontSelector = Nothing
    Private WithEvents cPopup As Popup  ' really needs to be a single instance, otherwise you get loads of windows!

    ''' <summary>
    ''' Read only in mcFont_DefaultChanged: when False, clearing the default checkbox resizes the
    ''' editor but leaves the popup closed.
    ''' </summary>
    Public DoShow As Boolean = True

    Public Event Changed()
    Public Property DefaultFontControl() As ctlFontSelector
        Get
            Return mcDefault
        End Get
        Set(ByVal value As ctlFontSelector)
            mcDefault = value
        End Set
    End Property
    ''' <summary>
    ''' The getter builds a new clsFontInfo on every call, so editing the returned object leaves
    ''' this control untouched; the setter copies the same five fields back and then closes the
    ''' popup.
    ''' </summary>
    Public Property FontInfo() As clsSettings.clsFontInfo
        Get
            Dim nfi As New clsSettings.clsFontInfo
            With nfi
                .AllDefaults = mcFont.AllDefaults
                .FontName = mcFont.FontName
                .Shadow = mcFont.Shadow
                .Outline = mcFont.Outline
                .Italic = mcFont.Italic
            End With
            Return nfi
        End Get
        Set(ByVal value As clsSettings.clsFontInfo)
            With value
                mcFont.AllDefaults = .AllDefaults
                mcFont.FontName = .FontName
                mcFont.Shadow = .Shadow
                mcFont.Outline = .Outline
                mcFont.Italic = .Italic
            End With
            Call cPopup.ForceClose()
        End Set
    End Property
    ''' <summary>
    ''' Sets the same five values as the FontInfo setter but does not close the popup.
    ''' </summary>
    Public Sub Reset(ByVal pblnAllDefaults As Boolean, ByVal pstrFontName As String, ByVal pblnShadow As Boolean, ByVal pblnOutline As Boolean, ByVal pblnItalic As Boolean)
        With mcFont
            .AllDefaults = pblnAllDefaults
            .FontName = pstrFontName
            .Shadow = pblnShadow
            .Outline = pblnOutline
            .Italic = pblnItalic
        End With
    End Sub
    Private Sub FontControlClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow.Click, Me.Click
        Call DisplayPopup()
    End Sub
    ''' <summary>
    ''' The editor is cut to end just below a checkbox: below chkOutline plus 4 pixels normally, or
    ''' below chkDefault plus 2 pixels when defaults are offered and all of them are in use, which
    ''' hides the individual options.
    ''' </summary>
    Private Sub DisplayPopup()
        If Not mcFont.IncludeDefault Then
            mcFont.Height = mcFont.chkOutline.Top + mcFont.chkOutline.Height + 4
        Else
            If mcFont.AllDefaults Then
                mcFont.Height = mcFont.chkDefault.Top + mcFont.chkDefault.Height + 2
            Else
                mcFont.Height = mcFont.chkOutline.Top + mcFont.chkOutline.Height + 4
            End If
        End If
        cPopup.Show()
    End Sub
    Public Property FontName() As String
        Get
            Return mcFont.FontName
        End Get
        Set(ByVal value As String)
            mcFont.FontName = value
        End Set
    End Property
    Public Property Shadow() As Boolean
        Get
            ' Falls back to the linked selector only when all defaults are in use and that
            ' selector's editor exists; otherwise the editor's own value is returned.
            If mcFont.AllDefaults AndAlso (Not mcDefault Is Nothing) Then
                If Not mcDefault.mcFont Is Nothing Then
                    Return mcDefault.mcFont.Shadow
                End If
            End If
            Return mcFont.Shadow
        End Get
        Set(ByVal value As Boolean)
            mcFont.Shadow = value
        End Set
    End Property
    Public Property Outline() As Boolean
        Get
            ' Unlike Shadow, this fallback is keyed on the editor's font name being "(default)"
            ' rather than on AllDefaults.
            If mcFont.FontName = "(default)" And mcDefault IsNot Nothing Then
                Return mcDefault.mcFont.Outline
            End If
            Return mcFont.Outline
        End Get
        Set(ByVal value As Boolean)
            mcFont.Outline = value
        End Set
    End Property
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The editor and popup are built after InitializeComponent because the Popup is given
        ' cmdShow, which the designer code creates.
        mcFont = New ctlFont
        cPopup = New Popup(mcFont, cmdShow)
        cPopup.ShowShadow = True
    End Sub
    Public Sub LoadFonts(ByVal pblnIncludeDefaults As Boolean)
        mcFont.LoadFonts(pblnIncludeDefaults)
    End Sub
    Private Sub mcFont_Changed() Handles mcFont.Changed
        ' Keeps the button against the right edge with a 1 pixel gap and at full height, so the
        ' sample area is the width minus the button.
        cmdShow.Left = Me.Width - cmdShow.Width - 1
        cmdShow.Height = Me.Height
        Call DrawSample()
        RaiseEvent Changed()
    End Sub
    Private Sub DrawSample()
        Dim strText As String
        Dim intPointSize As Integer
        Dim sngTop As Single
        Dim sngLeft As Single
        Dim objStringFormat As System.Drawing.StringFormat
        Dim objFont As Font
        Dim clrBrushColour As Integer
        Dim objBitMap As Bitmap
        Dim gr As Graphics
        Dim intBorder As Integer

        clrBrushColour = RGB(0, 0, 0)
        intPointSize = 10
        strText = mcFont.FontName
        ' The sample is drawn off-screen on a bitmap the size of the control minus the button,
        ' then shown as the background.
        objBitMap = New Bitmap(Me.Bounds.Width - cmdShow.Width, Me.Bounds.Height)
        gr = Graphics.FromImage(objBitMap)
        gr.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        gr.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        gr.Clear(SystemColors.Control)
        objStringFormat = New StringFormat
        objStringFormat.Alignment = StringAlignment.Center
        objStringFormat.LineAlignment = StringAlignment.Center
        objFont = New Font(mcFont.GetFontName, intPointSize, CType(FontStyle.Bold Or CInt(IIf(mcFont.GetItalic, FontStyle.Italic, 0)), FontStyle))
        ' Shrinks one point at a time until the name fits: with a 180 pixel sample area and a 10
        ' point measure of 210 pixels, it tries 9, then 8, stopping at the first size that
        ' measures 180 or less.
        If gr.MeasureString(strText, objFont).Width > Me.Bounds.Width - cmdShow.Width Then
            Do Until gr.MeasureString(strText, New Font(mcFont.GetFontName, intPointSize, CType(FontStyle.Bold Or CInt(IIf(mcFont.GetItalic, FontStyle.Italic, 0)), FontStyle))).Width <= Me.Bounds.Width - cmdShow.Width
                intPointSize = intPointSize - 1
            Loop
            objFont = New Font(mcFont.GetFontName, intPointSize, CType(FontStyle.Bold Or CInt(IIf(mcFont.GetItalic, FontStyle.Italic, 0)), FontStyle))
        End If
        sngTop = 0
        sngLeft = 0
        ' The grey shadow is drawn first, offset 2 pixels right and down, so the main text later
        ' lands on top of it. RectangleF takes x before y.
        If mcFont.GetShadow Then
            Using objBrush As Brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(150, 150, 150)))
                gr.DrawString(strText, objFont, objBrush, New RectangleF(sngTop + 2, sngLeft + 2, Me.Bounds.Width - cmdShow.Width, Me.Bounds.Height), objStringFormat)
            End Using
        End If
        ' The outline is eight black copies shifted by intBorder along both axes and both
        ' diagonals; a font under 15 points, such as the default 10, gets a 1 pixel border, larger
        ' ones 2.
        If mcFont.GetOutline Then
            intBorder = 2
            If objFont.Size < 15 Then intBorder = 1
            Dim clrOutlineColour As Integer = clrBrushColour
            ' With an outline the main text turns white so it stands out against the black copies
            ' drawn around it.
            clrBrushColour = RGB(255, 255, 255)
            Using objBrush As Brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(clrOutlineColour))
                gr.DrawString(strText, objFont, objBrush, New RectangleF(sngTop - intBorder, sngLeft + 0, Me.Bounds.Width - cmdShow.Width, Me.Bounds.Height), objStringFormat)
                gr.DrawString(strText, objFont, objBrush, New RectangleF(sngTop + intBorder, sngLeft + 0, Me.Bounds.Width - cmdShow.Width, Me.Bounds.Height), objStringFormat)
                gr.DrawString(strText, objFont, objBrush, New RectangleF(sngTop + 0, sngLeft + intBorder, Me.Bounds.Width - cmdShow.Width, Me.Bounds.Height), objStringFormat)
                gr.DrawString(strText, objFont, objBrush, New RectangleF(sngTop + 0, sngLeft - intBorder, Me.Bounds.Width - cmdShow.Width, Me.Bounds.Height), objStringFormat)
                gr.DrawString(strText, objFont, objBrush, New RectangleF(sngTop - intBorder, sngLeft - intBorder, Me.Bounds.Width - cmdShow.Width, Me.Bounds.Height), objStringFormat)
                gr.DrawString(strText, objFont, objBrush, New RectangleF(sngTop + intBorder, sngLeft + intBorder, Me.Bounds.Width - cmdShow.Width, Me.Bounds.Height), objStringFormat)
                gr.DrawString(strText, objFont, objBrush, New RectangleF(sngTop - intBorder, sngLeft + intBorder, Me.Bounds.Width - cmdShow.Width, Me.Bounds.Height), objStringFormat)
                gr.DrawString(strText, objFont, objBrush, New RectangleF(sngTop + intBorder, sngLeft - intBorder, Me.Bounds.Width - cmdShow.Width, Me.Bounds.Height), objStringFormat)
            End Using
        End If
        Using objBrush As Brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(clrBrushColour))
            gr.DrawString(strText, objFont, objBrush, New RectangleF(sngTop, sngLeft, Me.Bounds.Width - cmdShow.Width, Me.Bounds.Height), objStringFormat)
        End Using
        Me.BackgroundImage = objBitMap
        objFont.Dispose()
        gr.Dispose()
    End Sub
    Public Sub DefaultsChanged() Handles mcDefault.Changed
        ' Passes the linked selector's current settings into this editor's defaults and redraws,
        ' since the sample may show inherited values.
        Call mcFont.SetDefaults(mcDefault.FontInfo)
        Call DrawSample()
    End Sub

    Private Sub mcFont_ClosePopup() Handles mcFont.ClosePopup
        Call cPopup.ForceClose()
    End Sub
    Private Sub mcFont_DefaultChanged() Handles mcFont.DefaultChanged
        ' Animation is turned off so the close and any reopen happen instantly, then the saved
        ' speed is restored.
        Dim intSpeed As Integer = cPopup.AnimationSpeed
        cPopup.AnimationSpeed = 0
        Call cPopup.ForceClose()
        If mcFont.AllDefaults Then
            mcFont.Height = mcFont.chkDefault.Top + mcFont.chkDefault.Height + 2
        Else
            mcFont.Height = mcFont.chkOutline.Top + mcFont.chkOutline.Height + 4
            ' Leaving all-defaults resets the name to "(default)", the value the Outline getter
            ' checks before falling back to the linked selector.
            mcFont.FontName = "(default)"
        End If
        cPopup.AnimationSpeed = intSpeed
        ' Reopens only when the full editor is needed again, so the popup shows at its new height.
        If DoShow Then
            If Not mcFont.AllDefaults Then
                Call cPopup.Show()
            End If
        End If
    End Sub
    Private Sub ctlFontSelector_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Disposes the popup, the editor and, when one is linked, the default selector too.
        Call cPopup.Dispose()
        Call mcFont.Dispose()
        If mcDefault IsNot Nothing Then Call mcDefault.Dispose()
    End Sub

    Private Sub ctlFontSelector_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FontChanged
        ' Passes this control's font on to the editor so the popup contents match.
        mcFont.Font = Me.Font
    End Sub

    Private Sub ctlFontSelector_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp, cmdShow.KeyUp
        ' Down or F4 act like the button: PerformClick raises cmdShow.Click, which reaches
        ' FontControlClick and opens the popup.
        If (e.KeyCode = Keys.Down) Or (e.KeyCode = Keys.F4) Then
            cmdShow.PerformClick()
        End If
    End Sub
End Class
