' Edits, previews and starts the interrupt message shown on the overhead display. Loading copies
' the shared INIFile settings into the controls. Every later edit goes through
' UpdateDisplaySample. That routine builds a deep-cloned copy of the settings holding the unsaved
' edits, draws a sample song page from it, and then paints the message strip over that page. OK
' and Apply write the controls back to INIFile.OHD and to any selected profile. OK also starts a
' timed progress bar and raises InitiateInterruptMessage; Stop raises StopInterruptMessage and
' hides the bar. mtINI is the shared preview state, so it must be rebuilt before the message strip
' is drawn.
Imports System.ComponentModel

Public Class frmOverheadInterrupt
    ''' <summary>
    ''' Starts True so that change events fired while the controls are being filled do not trigger
    ''' preview redraws, which need settings that are not ready yet.
    ''' </summary>
    Private mblnLoading As Boolean = True
    ''' <summary>
    ''' Preview-only copy of the settings with the current edits applied. It is replaced on every
    ''' redraw and never written back to INIFile.
    ''' </summary>
    Private mtINI As clsSettings


    Public Event InitiateInterruptMessage()
    Public Event StopInterruptMessage()
    ''' <summary>
    ''' Start time and total length in seconds of the running message. The timer tick reads both to
    ''' advance the progress bar.
    ''' </summary>
    Private mdStart As Date
    Private miTime As Integer
    ''' <summary>
    ''' Holds the "Default" font and is handed to ctlInterruptFont as its fallback font control. It
    ''' is created only once, the first time the form loads.
    ''' </summary>
    Private mcDefault As ctlFontSelector

    ''' <summary>
    ''' Re-reads every setting from INIFile but keeps whatever message the user has typed. Each of
    ''' the two text assignments fires TextChanged and so redraws the preview.
    ''' </summary>
    Public Sub ReloadData()
        Dim strMessage As String = txtMessage.Text
        LoadData()
        txtMessage.Text = strMessage
    End Sub

    Private Sub cmdColourMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdColourMessage.Click
        Dim dlg As New ColorDialog
        Dim pb As Windows.Forms.PictureBox = Nothing

        ' The button name selects which picture box holds the colour. The picture box's BackColor
        ' is the stored colour itself, not just a swatch.
        Select Case CType(sender, Button).Name
            Case "cmdColourMessage"
                pb = pbColourMessage
        End Select

        ' The dialog opens on the current colour. Cancelling leaves the colour and the preview
        ' unchanged.
        dlg.Color = pb.BackColor
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            pb.BackColor = dlg.Color
            UpdateDisplaySample()
        End If
        dlg = Nothing
    End Sub


    Private Sub UpdateDisplaySample()
        If mblnLoading Then
            Exit Sub
        End If

        UpdateOverheadSample()

        DisplayInterruptMessage()

    End Sub


    Private Sub frmOverheadInterrupt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reset on every load so that LoadData's control changes do not redraw the preview
        ' half-way through.
        mblnLoading = True
        ctlInterruptBack.StretchImage = False
    
        If mcDefault Is Nothing Then
            mcDefault = New ctlFontSelector
            mcDefault.LoadFonts(False)
        End If
        ' The default font is refreshed from the settings on every load, even when the control
        ' already exists.
        mcDefault.FontInfo = INIFile.OHD.Fonts.Item("Default")
        Me.ctlInterruptFont.DefaultFontControl = mcDefault
        Me.ctlInterruptFont.LoadFonts(True)
        Me.ctlInterruptFont.DefaultsChanged()

        cboFontSize.Items.Clear()

        cboFontSize.Items.Clear()
        ' Sizes 24 to 72 are stored as strings. LoadData selects the one that equals the saved
        ' size, so a saved size outside this range leaves no size selected.
        For X As Integer = 24 To 72
            cboFontSize.Items.Add(X.ToString)
        Next X

        ' Only after LoadData has finished is the flag cleared, and then a single full preview is
        ' drawn.
        LoadData()
        mblnLoading = False
        UpdateDisplaySample()
    End Sub


    Private Sub LoadData()
        ctlInterruptBack.BackgroundColor = INIFile.OHD.Backgrounds("Interrupt").BackColor
        ctlInterruptBack.GradientColor = INIFile.OHD.Backgrounds("Interrupt").GradientColor
        ctlInterruptBack.GradientDirection = INIFile.OHD.Backgrounds("Interrupt").GradientDirection
        ctlInterruptBack.ImageFile = INIFile.OHD.Backgrounds("Interrupt").ImageFile

        ' Colours are stored as OLE integers and are converted both ways with ColorTranslator.
        pbColourMessage.BackColor = ColorTranslator.FromOle(INIFile.OHD.Colours("Interrupt"))
        Me.ctlInterruptFont.FontInfo = INIFile.OHD.Fonts.Item("Interrupt")
        ctlAlign.SetValues(INIFile.OHD.Alignment.Item("Interrupt").Horizontal)
        ' There is no early exit from the loop. Because the items are unique, at most one index
        ' matches the saved size.
        For Counter As Integer = 0 To cboFontSize.Items.Count - 1
            If ValInt(cboFontSize.Items(Counter).ToString) = INIFile.OHD.Interrupt.FontSize Then
                cboFontSize.SelectedIndex = Counter
            End If
        Next Counter
        ' The time is kept as an "hh:mm:ss" string, which InitiateProgressBar later splits into
        ' seconds.
        txtTiming.Text = INIFile.OHD.Interrupt.Time
        cboPosition.Text = INIFile.OHD.Interrupt.Position

        txtMessage.Text = INIFile.OHD.Interrupt.Message
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Only the exact text "00:00:00" is rejected here. Any other text goes on to be saved and
        ' parsed.
        If txtTiming.Text = "00:00:00" Then
            MessageBox.Show("The time for the message must be greater than zero.", "Entered time is zero", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Settings are saved first because InitiateProgressBar reads the time back from INIFile
        ' and not from the text box.
        UpdateSettings()

        'Show the progress bar
        InitiateProgressBar()

        RaiseEvent InitiateInterruptMessage()
    End Sub

    Private Sub InitiateProgressBar()
        ' Converts "hh:mm:ss" to seconds, for example "00:01:30" gives 30 + 60 × 1 + 3600 × 0 =
        ' 90. Text without three numeric parts throws here.
        miTime = CType(INIFile.OHD.Interrupt.Time.Split(":"c)(2), Integer)
        miTime += 60 * CType(INIFile.OHD.Interrupt.Time.Split(":"c)(1), Integer)
        miTime += 3600 * CType(INIFile.OHD.Interrupt.Time.Split(":"c)(0), Integer)

        pbrInterrupt.Value = 0
        ' The bar counts up from 0 to the total number of seconds, so its value is the number of
        ' seconds elapsed.
        pbrInterrupt.Maximum = miTime

        pbrInterrupt.Visible = True
        lblDisplayTime.Visible = True

        ' The tick handler measures elapsed time from this moment, not by counting ticks.
        mdStart = Date.Now
        tmrDisplay.Enabled = True
    End Sub

    Private Sub HideProgressBar()
        lblDisplayTime.Visible = False
        pbrInterrupt.Visible = False
        tmrDisplay.Enabled = False
    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        UpdateSettings()
    End Sub

    Private Sub UpdateSettings()
        ' The current overhead settings receive the stored font size as chosen in the combo (24 to
        ' 72). Only the preview copy receives the scaled-down size.
        INIFile.OHD.Interrupt.Message = txtMessage.Text
        INIFile.OHD.Interrupt.Time = txtTiming.Text
        INIFile.OHD.Interrupt.FontSize = CType(cboFontSize.Text, Integer)
        INIFile.OHD.Colours.Item("Interrupt") = ColorTranslator.ToOle(pbColourMessage.BackColor)
        INIFile.OHD.Fonts.Item("Interrupt") = ctlInterruptFont.FontInfo
        ' UpdateDefaults is called after the font and colour are stored. The same order is kept
        ' for the profile and for the preview copy.
        INIFile.OHD.UpdateDefaults()
        INIFile.OHD.Alignment.Item("Interrupt").Horizontal = Me.ctlAlign.HorizontalAlign
        INIFile.OHD.Backgrounds("Interrupt").BackColor = ctlInterruptBack.BackgroundColor
        INIFile.OHD.Backgrounds("Interrupt").GradientColor = ctlInterruptBack.GradientColor
        INIFile.OHD.Backgrounds("Interrupt").GradientDirection = ctlInterruptBack.GradientDirection
        INIFile.OHD.Backgrounds("Interrupt").ImageFile = ctlInterruptBack.ImageFile

        INIFile.OHD.Interrupt.Position = cboPosition.Text


        ' When a profile is selected, the same values are also written into that profile, so both
        ' stay in step.
        If INIFile.SelectedOHDProfile <> "" Then
            INIFile.OHDProfiles.Item(INIFile.SelectedOHDProfile).Interrupt.Message = txtMessage.Text
            INIFile.OHDProfiles.Item(INIFile.SelectedOHDProfile).Interrupt.Time = txtTiming.Text
            INIFile.OHDProfiles.Item(INIFile.SelectedOHDProfile).Interrupt.FontSize = CType(cboFontSize.Text, Integer)
            INIFile.OHDProfiles.Item(INIFile.SelectedOHDProfile).Colours.Item("Interrupt") = ColorTranslator.ToOle(pbColourMessage.BackColor)
            INIFile.OHDProfiles.Item(INIFile.SelectedOHDProfile).Fonts.Item("Interrupt") = ctlInterruptFont.FontInfo
            INIFile.OHDProfiles.Item(INIFile.SelectedOHDProfile).UpdateDefaults()
            INIFile.OHDProfiles.Item(INIFile.SelectedOHDProfile).Alignment.Item("Interrupt").Horizontal = ctlAlign.HorizontalAlign
            INIFile.OHDProfiles.Item(INIFile.SelectedOHDProfile).Backgrounds("Interrupt").BackColor = ctlInterruptBack.BackgroundColor
            INIFile.OHDProfiles.Item(INIFile.SelectedOHDProfile).Backgrounds("Interrupt").GradientColor = ctlInterruptBack.GradientColor
            INIFile.OHDProfiles.Item(INIFile.SelectedOHDProfile).Backgrounds("Interrupt").GradientDirection = ctlInterruptBack.GradientDirection
            INIFile.OHDProfiles.Item(INIFile.SelectedOHDProfile).Backgrounds("Interrupt").ImageFile = ctlInterruptBack.ImageFile
            INIFile.OHDProfiles.Item(INIFile.SelectedOHDProfile).Interrupt.Position = cboPosition.Text

        End If

    End Sub

    ''' <summary>
    ''' Any change of font size or position redraws the preview, except while loading.
    ''' </summary>
    Private Sub ComboItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFontSize.SelectedIndexChanged, cboPosition.SelectedIndexChanged
        UpdateDisplaySample()
    End Sub

    Private Sub txtMessage_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtMessage.TextChanged
        UpdateDisplaySample()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' The popup time editor closes when it loses focus or when Escape is pressed, and its last
    ''' value stays in txtTiming.
    ''' </summary>
    Private Sub tsMessageTime_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles tsMessageTime.Leave
        tsMessageTime.Visible = False
    End Sub

    Private Sub tsMessageTime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tsMessageTime.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Escape) Then tsMessageTime.Visible = False
    End Sub

    Private Sub ShowHideMessageTiming()
        ' Show or hide the message time data entry, in the corner of the tab page
        If tsMessageTime.Visible Then
            tsMessageTime.Visible = False
        Else
            tsMessageTime.Visible = True
            ' The editor opens on the current text so that editing starts from the saved time.
            tsMessageTime.Value = txtTiming.Text
            tsMessageTime.Focus()
        End If
    End Sub

    Private Sub tsMessageTime_ValueChanged(ByVal pstrValue As String) Handles tsMessageTime.ValueChanged
        ' Every change in the popup is copied straight into txtTiming, which is what OK and Apply
        ' save.
        txtTiming.Text = pstrValue
        tsMessageTime.Refresh()
    End Sub

    Private Sub txtSongTiming_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtTiming.GotFocus
        Me.ShowHideMessageTiming()
    End Sub

    ''' <summary>
    ''' Paints the message strip over the sample page. It reads mtINI, so UpdateTempSettings must
    ''' have run first, as UpdateOverheadSample ensures. The strip is composed in its own bitmap,
    ''' which becomes the label image on top of the panel.
    ''' </summary>
    Public Sub DisplayInterruptMessage()
        Dim bmpImg As Bitmap
        Dim iheight As Single
        Dim Graph As Graphics

        ' Copies the page that ctlSample has just drawn into a new bitmap for the panel
        ' background.
        Dim bmpScreenSample As New Bitmap(ctlSample.BackgroundImage)
        Dim imgOldBack As Image = pnlSample.BackgroundImage
        pnlSample.BackgroundImage = bmpScreenSample
        ' The old background is disposed only after the panel has been given the new one, so the
        ' panel never points at a disposed image.
        If imgOldBack IsNot Nothing Then imgOldBack.Dispose()

        'Set up graphics area for the overall image
        Graph = Graphics.FromImage(bmpScreenSample)
        ' The font is always bold, and italic is added when the font settings ask for it. The size
        ' comes from the scaled preview copy.
        lblSample.Font = New System.Drawing.Font(mtINI.OHD.Fonts.Item("Interrupt").GetFontName, mtINI.OHD.Interrupt.FontSize, FontStyle.Bold Or CType(IIf(mtINI.OHD.Fonts.Item("Interrupt").GetItalic, FontStyle.Italic, 0), FontStyle))

        ' The label's own text is cleared, so only the drawn bitmap shows and the text is not
        ' rendered twice.
        lblSample.Text = ""

        'Key message texts to be displayed
        Dim sizeF As SizeF = Graph.MeasureString(mtINI.OHD.Interrupt.Message, lblSample.Font, pnlSample.Width)
        iheight = sizeF.Height
        lblSample.Height = iheight + 1
        lblSample.Width = pnlSample.Width

        '*****
        'We need to draw the components on a common area first, as we may want to add transparency
        'We cannot do this until the GDI+ is used to it needs to be drawn twice using the same method
        'This is only our backgound image at the moment.

        'Define the area for the Songs being sung text
        bmpImg = New Bitmap(Me.lblSample.Bounds.Width, Me.lblSample.Bounds.Height)
        Dim gConstruct As Graphics = Graphics.FromImage(bmpImg)

        Dim LinearGB As System.Drawing.Drawing2D.LinearGradientBrush = Nothing

        ' A background image is used only when a file name is set and that file exists under
        ' ImagePath. The image is stretched to the full strip size.
        If mtINI.OHD.Backgrounds.Item("Interrupt").ImageFile <> "" And _
            System.IO.File.Exists(System.IO.Path.Combine(mtINI.ImagePath, mtINI.OHD.Backgrounds.Item("Interrupt").ImageFile)) Then
            'We have a background image to use, so draw that as the base

            Using imgData As Image = Image.FromFile(System.IO.Path.Combine(mtINI.ImagePath, mtINI.OHD.Backgrounds.Item("Interrupt").ImageFile))

                gConstruct.DrawImage(imgData, _
                                    0, _
                                    0, _
                                    Me.lblSample.Bounds.Width, _
                                    Me.lblSample.Bounds.Height)
            End Using

        Else
            'No image, we are using a background colour, so check if there is a gradient fill, and then fill the background accordingly.
            gConstruct.Clear(ColorTranslator.FromOle(mtINI.OHD.Backgrounds.Item("Interrupt").BackColor))

            'The image used for the background is not supposed to be transparent
            Select Case mtINI.OHD.Backgrounds.Item("Interrupt").GradientDirection
                ' Each direction sets the start and end points of the gradient. Horizontal runs
                ' left to right, Vertical top to bottom, DiagonalFwd top-right to bottom-left, and
                ' DiagonalBwd top-left to bottom-right.
                Case ColourShadeDirection.Horizontal
                    LinearGB = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 0), _
                                                                                New Point(lblSample.Width, 0), _
                                                                                ColorTranslator.FromOle(mtINI.OHD.Backgrounds.Item("Interrupt").BackColor), _
                                                                                ColorTranslator.FromOle(mtINI.OHD.Backgrounds.Item("Interrupt").GradientColor))
                Case ColourShadeDirection.Vertical
                    LinearGB = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 0), _
                                                                                New Point(0, lblSample.Height), _
                                                                                ColorTranslator.FromOle(mtINI.OHD.Backgrounds.Item("Interrupt").BackColor), _
                                                                                ColorTranslator.FromOle(mtINI.OHD.Backgrounds.Item("Interrupt").GradientColor))
                Case ColourShadeDirection.DiagonalFwd
                    LinearGB = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(lblSample.Width, 0), _
                                                                                New Point(0, lblSample.Height), _
                                                                                ColorTranslator.FromOle(mtINI.OHD.Backgrounds.Item("Interrupt").BackColor), _
                                                                                ColorTranslator.FromOle(mtINI.OHD.Backgrounds.Item("Interrupt").GradientColor))
                Case ColourShadeDirection.DiagonalBwd
                    LinearGB = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 0), _
                                                                                New Point(lblSample.Width, lblSample.Height), _
                                                                                ColorTranslator.FromOle(mtINI.OHD.Backgrounds.Item("Interrupt").BackColor), _
                                                                                ColorTranslator.FromOle(mtINI.OHD.Backgrounds.Item("Interrupt").GradientColor))
                Case ColourShadeDirection.None
                    'No gradient at all, nothing extra to draw.

            End Select

            ' The fill rectangle is the form's client area. Anything beyond the strip bitmap's
            ' edges is clipped.
            If LinearGB IsNot Nothing Then gConstruct.FillRectangle(LinearGB, Me.ClientRectangle)
        End If

        'Set the location for the message
        If mtINI.OHD.Interrupt.Position = "Top" Then
            lblSample.Top = 0
            lblSample.Left = 0
        Else
            lblSample.Top = pnlSample.Height - lblSample.Height
            lblSample.Left = 0
        End If

        'Set this to the front
        Me.lblSample.BringToFront()

        Dim StrFormat As New StringFormat
        ' Text is centred vertically in the strip. The horizontal alignment is read live from
        ' ctlAlign, because the preview copy does not receive it.
        StrFormat.LineAlignment = StringAlignment.Center
        Select Case ctlAlign.HorizontalAlign
            Case AlignmentOptions.HorizontalAlignCentre : StrFormat.Alignment = StringAlignment.Center
            Case AlignmentOptions.HorizontalAlignLeft : StrFormat.Alignment = StringAlignment.Near
            Case AlignmentOptions.HorizontalAlignRight : StrFormat.Alignment = StringAlignment.Far
        End Select

        ' Text is drawn into the strip bitmap at its origin, using the full strip size as the
        ' layout box.
        DrawText(gConstruct, _
                 mtINI.OHD.Interrupt.Message, _
                 lblSample.Font, _
                 mtINI.OHD.Colours.Item("Interrupt"), _
                 0, _
                 0, _
                 Me.lblSample.Bounds.Width, _
                 Me.lblSample.Bounds.Height, _
                 StrFormat, mtINI.OHD.Fonts.Item("Interrupt").GetOutline, mtINI.OHD.Fonts.Item("Interrupt").GetShadow)

        lblSample.ForeColor = ColorTranslator.FromOle(mtINI.OHD.Colours.Item("Interrupt"))

        ' The label keeps bmpImg as its image. Its previous image, the Graphics objects and the
        ' brush are disposed here.
        Dim imgOldLabel As Image = lblSample.Image
        lblSample.Image = bmpImg
        If imgOldLabel IsNot Nothing Then imgOldLabel.Dispose()

        gConstruct.Dispose()
        If LinearGB IsNot Nothing Then LinearGB.Dispose()
        Graph.Dispose()
    End Sub

    Private Sub UpdateOverheadSample()
        '************************************************************************
        ' ProcName:         - UpdateOverheadSample
        ' Description:  Update the sample on the Form
        ' Inputs:           None
        ' Returns:      Nothing
        '**********************************************************************
        Dim cs As New clsSong

        ' A fixed sample song gives the preview a page to draw the message over.
        With cs
            .Title = "Song Title"

            .AuthorMusic = "Author"

            .Copyright = "Copyright"

            .Words = "Sample song lyrics line 1" & Environment.NewLine & _
                      "Sample song lyrics line 2" & Environment.NewLine & _
                      "Sample song lyrics line 3" & Environment.NewLine & _
                      "Sample song lyrics line 4" & Environment.NewLine & _
                      "Sample song lyrics line 5" & Environment.NewLine

            .SongID = 999999
        End With

        ' The preview settings must be rebuilt before ctlSample receives them.
        ' DisplayInterruptMessage also reads the same mtINI afterwards.
        Me.UpdateTempSettings()
        ' Called after Words is set so that the verses are built from the sample lyrics.
        cs.PopulateVerseHoldingArea()

        ctlSample.SetSong(cs)
        ctlSample.Settings = mtINI
        ctlSample.DisplayPage = "1"

        ctlSample.DrawSongLyrics()

    End Sub

    Private Sub UpdateTempSettings()
        ' A fresh deep clone is made on each redraw, so preview edits never reach INIFile and
        ' earlier preview state is discarded.
        mtINI = DeepCloneHelper.DeepClone(Of clsSettings)(INIFile)
        mtINI.OHD.Interrupt.Message = txtMessage.Text
        ' The preview size is the chosen size divided by 4.1666…, rounded. For example, 48 gives
        ' 11.52, which rounds to 12, and the range 24 to 72 becomes 6 to 17.
        mtINI.OHD.Interrupt.FontSize = CInt(CInt(cboFontSize.Text) / 4.166666666666667)
        mtINI.OHD.Interrupt.Position = cboPosition.Text
        mtINI.OHD.Fonts.Item("Interrupt") = ctlInterruptFont.FontInfo
        mtINI.OHD.Colours.Item("Interrupt") = ColorTranslator.ToOle(pbColourMessage.BackColor)
        mtINI.OHD.UpdateDefaults()

        mtINI.OHD.Backgrounds("Interrupt").BackColor = ctlInterruptBack.BackgroundColor
        mtINI.OHD.Backgrounds("Interrupt").GradientColor = ctlInterruptBack.GradientColor
        mtINI.OHD.Backgrounds("Interrupt").GradientDirection = ctlInterruptBack.GradientDirection
        mtINI.OHD.Backgrounds("Interrupt").ImageFile = ctlInterruptBack.ImageFile
    End Sub

    Private Sub cmdStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdStop.Click
        ' The event is raised before the bar is hidden. The bar is hidden even if no message is
        ' running.
        RaiseEvent StopInterruptMessage()

        Me.HideProgressBar()
    End Sub

    Private Sub tmrDisplay_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrDisplay.Tick
        Dim ts As TimeSpan = Date.Now - mdStart

        ' The value works out as the seconds elapsed, capped at the maximum. For example, a
        ' 90-second message with 30.4 s elapsed gives 90 − CInt(59.6) = 30. After 95 s it gives
        ' 95, which is capped to 90.
        pbrInterrupt.Value = Math.Min(pbrInterrupt.Maximum, pbrInterrupt.Maximum - CInt(miTime - ts.TotalSeconds))

        ' Reaching the maximum hides the bar and stops the timer.
        If pbrInterrupt.Value >= pbrInterrupt.Maximum Then Me.HideProgressBar()
    End Sub

    ''' <summary>
    ''' Any change in the font, background or alignment controls redraws the preview.
    ''' </summary>
    Private Sub SettingsChanged() Handles ctlInterruptFont.Changed, _
                                          ctlInterruptBack.Changed, ctlAlign.OptionChanged
        UpdateDisplaySample()
    End Sub

    Private Sub DrawText(ByRef gCanvas As Graphics, _
                           ByVal pstrText As String, _
                           ByRef fon As Font, _
                           ByVal piColour As Integer, _
                           ByVal pX As Integer, _
                           ByVal py As Integer, _
                           ByVal pWidth As Integer, _
                           ByVal pHeight As Integer, _
                           ByRef sf As StringFormat, _
                           ByVal pblnOutline As Boolean, _
                           ByVal pblnShadow As Boolean)
        ' Multiplier for the shadow and outline offsets. At 1, the offsets are whole pixels.
        Dim iM As Single = 1.0F
        Dim iOffset As Integer = 5

        ' Smaller fonts get a smaller shadow offset. With the scaled preview sizes, combo sizes 24
        ' to 60 fall below 15 and use 2 instead of 5.
        If fon.Size < 15 Then iOffset = 2

        ' First draw the shadow colour
        If pblnShadow Then
            ' The shadow is dark grey, drawn down and to the right by the offset, for example 2
            ' pixels for a size 12 font.
            Using drawBrush As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(30, 30, 30)))
                gCanvas.DrawString(pstrText, fon, drawBrush, New RectangleF(pX + (iOffset * iM), py + (iOffset * iM), pWidth, pHeight), sf)
            End Using
        End If

        If pblnOutline Then
            ' The outline is the text drawn in black eight times, shifted by this many pixels in
            ' each horizontal, vertical and diagonal direction.
            Dim iOutline As Integer = 2
            ' If the font is small then the outline looks poor - so minimise it if the font is small.
            If fon.Size < 15 Then iOutline = 1
            Using drawBrush As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
                gCanvas.DrawString(pstrText, fon, drawBrush, New RectangleF(pX - (iOutline * iM), py, pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, drawBrush, New RectangleF(pX + (iOutline * iM), py, pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, drawBrush, New RectangleF(pX, py + (iOutline * iM), pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, drawBrush, New RectangleF(pX, py - (iOutline * iM), pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, drawBrush, New RectangleF(pX - (iOutline * iM), py - (iOutline * iM), pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, drawBrush, New RectangleF(pX + (iOutline * iM), py + (iOutline * iM), pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, drawBrush, New RectangleF(pX - (iOutline * iM), py + (iOutline * iM), pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, drawBrush, New RectangleF(pX + (iOutline * iM), py - (iOutline * iM), pWidth, pHeight), sf)
            End Using
        End If

        ' Last, the text is drawn at its true position in the chosen colour.
        Using drawBrush As Brush = New SolidBrush(ColorTranslator.FromOle(piColour))
            gCanvas.DrawString(pstrText, fon, drawBrush, New RectangleF(pX, py, pWidth, pHeight), sf)
        End Using

    End Sub

End Class
