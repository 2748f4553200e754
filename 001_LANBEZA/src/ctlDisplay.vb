Option Compare Text
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

''' <summary>
''' A user control whose visible content is always its BackgroundImage, rebuilt as a whole bitmap on
''' each draw rather than painted in a Paint handler.
''' </summary>
Public Class ctlDisplay
#Region "Constructors and Destructors"
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Stops and releases the screen-capture timer so its Tick cannot fire against a disposed
    ''' control; the settings object is only dereferenced here, not disposed.
    ''' </summary>
    Private Sub ctlDisplay_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        If Not mtINI Is Nothing Then mtINI = Nothing
        If Not mPPTimer Is Nothing Then
            mPPTimer.Stop()
            mPPTimer.Dispose()
            mPPTimer = Nothing
        End If
    End Sub
#End Region

#Region "Events"
    ''' <summary>
    ''' Raised at the start of DrawSongLyrics, before mtINI.OHD.BGImage is read, with the current
    ''' background category and a page reference (the verse type when there is no display order,
    ''' otherwise the current sequence entry).
    ''' </summary>
    Public Event CheckForBackgroundImage(ByVal BkType As BackgroundImageType, ByVal PageRef As String)
    ''' <summary>
    ''' Raised after a new bitmap has been swapped in; while animating it is raised only on every
    ''' tenth draw.
    ''' </summary>
    Public Event DisplayDouble()
    Public Event MousePaging(ByVal eventSender As Object, ByVal eventArgs As MouseEventArgs)
    Public Event DisplayMouseEnter(ByVal sender As Object, ByVal eventArgs As EventArgs)
    Public Event DisplayMouseLeave(ByVal sender As Object, ByVal eventArgs As EventArgs)
    Public Event DisplayKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    ''' <summary>
    ''' Carries "type: first line" of the following page for foldback displays, or an empty string
    ''' when there is no following page.
    ''' </summary>
    Public Event NextLine(ByVal line As String)
#End Region

#Region "Variables"
    ''' <summary>
    ''' Current song or pseudo-song; its SongID selects the drawing mode (positive for content, -5,
    ''' -4 and -2 for black, -1 for black or background, and -4 also starts screen capture).
    ''' </summary>
    Private mcSong As clsSong
    ''' <summary>
    ''' Loaded by GetSongInfo only when the song is showing a custom message, and set to Nothing
    ''' otherwise, so any code that reads it must first check DisplayingCustom.
    ''' </summary>
    Private mcMsg As clsCustomMessage
    Private mtINI As clsSettings
    Private mblnPresentation As Boolean
    Private mblnCursor As Boolean
    Private miCurrentSequence As Integer
    Private miPage As Integer
    ''' <summary>
    ''' Set only from outside through the write-only LastSequence property; with a non-positive
    ''' SongID it adds the exit hint to the top of the slide.
    ''' </summary>
    Private mblnLastSequence As Boolean
    Private mblnLastPage As Boolean
    Private mintDisplayType As DisplayTypes
    Private mlngOldX As Integer
    Private mlngOldY As Integer
    Private mblnAnimate As Boolean
    ''' <summary>
    ''' Vertical pixel offset added to the lyric rectangle while animating; tmrAnimate moves it by 2
    ''' per tick and GetSongInfo resets it to 0.
    ''' </summary>
    Private mintAnimateLines As Integer = 1
    ''' <summary>
    ''' Either 1 or -1; flips to -1 when the lyrics reach the bottom limit and back to 1 when the
    ''' offset returns to zero or below.
    ''' </summary>
    Private mintAnimateDir As Integer = 1
    ''' <summary>
    ''' Text such as "4:59" substituted for the {countdown:...} token; an empty value makes
    ''' PreProcessLyrics start a new countdown.
    ''' </summary>
    Private mstrCountdown As String
    ''' <summary>
    ''' Moment the countdown ends; GetSongInfo puts it an hour in the past for non-custom content so
    ''' GetCountdown returns an empty string.
    ''' </summary>
    Private mdteInitial As Date
    ''' <summary>
    ''' Cycles 0..9 while animating so DisplayDouble fires only when it wraps to 0.
    ''' </summary>
    Private mintRefreshCount As Integer
    Private miBkType As BackgroundImageType
    Private mblnLoop As Boolean = False
    ''' <summary>
    ''' Created lazily when SongID is -4 and dropped for any other SongID; each tick copies the
    ''' chosen monitor into the background.
    ''' </summary>
    Private WithEvents mPPTimer As Timer
    ''' <summary>
    ''' Index into Screen.AllScreens used by the capture timer; it must be a valid index or the tick
    ''' throws.
    ''' </summary>
    Private mintMainDisplay As Integer
    ''' <summary>
    ''' Counts capture ticks so a full garbage collection runs every tenth one.
    ''' </summary>
    Private miGCCounter As Integer
    Private mblnDebug As Boolean = False
#End Region

#Region "Properties"
    ''' <summary>
    ''' The message is stored by reference, but GetSongInfo replaces or clears it on the next load.
    ''' </summary>
    Public Sub SetMessage(ByRef pcMsg As clsCustomMessage)
        mcMsg = pcMsg
    End Sub
    Public ReadOnly Property CustomMessage() As clsCustomMessage
        Get
            CustomMessage = mcMsg
        End Get
    End Property
    Public Sub SetSong(ByRef pcSong As clsSong)
        mcSong = pcSong
    End Sub
    Public ReadOnly Property Song() As clsSong
        Get
            Song = mcSong
        End Get
    End Property

    Friend Property Settings() As clsSettings
        Get
            Settings = mtINI
        End Get
        Set(ByVal value As clsSettings)
            mtINI = value
        End Set
    End Property
    Public Property Presentation() As Boolean
        Get
            Presentation = mblnPresentation
        End Get
        Set(ByVal Value As Boolean)
            mblnPresentation = Value
        End Set
    End Property
    ''' <summary>
    ''' Only in presentation mode does setting this actually show or hide the system cursor;
    ''' otherwise only the flag is stored.
    ''' </summary>
    Public Property CursorState() As Boolean
        Get
            CursorState = mblnCursor
        End Get
        Set(ByVal blnSetting As Boolean)
            mblnCursor = blnSetting
            ' Cursor.Show and Cursor.Hide are counted calls in Windows Forms, so the callers here
            ' change the state only when the flag actually flips, keeping the calls balanced.
            If mblnPresentation Then
                If blnSetting Then
                    Cursor.Show()
                Else
                    Cursor.Hide()
                End If
            End If
        End Set
    End Property
    Public Property BackgroundType() As BackgroundImageType
        Get
            BackgroundType = miBkType
        End Get
        Set(ByVal value As BackgroundImageType)
            miBkType = value
        End Set
    End Property
    Public Property DisplayType() As DisplayTypes
        Get
            DisplayType = mintDisplayType
        End Get
        Set(ByVal Value As DisplayTypes)
            mintDisplayType = Value
        End Set
    End Property
    ''' <summary>
    ''' Writing the page from outside stops auto-advance, so manual paging takes over; the
    ''' auto-advance tick writes miPage directly to avoid stopping itself.
    ''' </summary>
    Public Property Page() As Integer
        Get
            Page = miPage
        End Get
        Set(ByVal Value As Integer)
            If tmrAutoAdvance.Enabled Then tmrAutoAdvance.Enabled = False
            miPage = Value
        End Set
    End Property
    ''' <summary>
    ''' Like Page, a manual change of sequence position disables auto-advance.
    ''' </summary>
    Public Property CurrentSequence() As Integer
        Get
            CurrentSequence = miCurrentSequence
        End Get
        Set(ByVal intSeq As Integer)
            If tmrAutoAdvance.Enabled Then tmrAutoAdvance.Enabled = False
            miCurrentSequence = intSeq
        End Set
    End Property
    Public Property LastPage() As Boolean
        Get
            LastPage = mblnLastPage
        End Get
        Set(ByVal value As Boolean)
            mblnLastPage = value
        End Set
    End Property
    Public WriteOnly Property LastSequence() As Boolean
        Set(ByVal Value As Boolean)
            mblnLastSequence = Value
        End Set
    End Property
    Public Property MainDisplay() As Integer
        Get
            Return mintMainDisplay
        End Get
        Set(ByVal value As Integer)
            mintMainDisplay = value
        End Set
    End Property
#End Region

#Region "Public Functions"
    ''' <summary>
    ''' Repaints the current page without reloading the song.
    ''' </summary>
    Public Sub RefreshImage()
        Call DrawSongLyrics()
    End Sub
    ''' <summary>
    ''' Reloads the song and lands on its first or, when LastPage is set, its last page, which is
    ''' how paging backwards into a song lands at its end.
    ''' </summary>
    Public Sub RefreshSong()
        miPage = 0
        miCurrentSequence = 0
        Call GetSongInfo(mcSong.SongID)
        ' Non-positive IDs have no pages to jump to, so the flag is cleared instead of honoured.
        If mcSong.SongID < 0 And mblnLastPage Then mblnLastPage = False
        ' Example: four verses with no display order gives page 3; a six-entry sequence gives
        ' sequence 5 and the page that SelectPage returns for Sequence(5).
        If mblnLastPage Then
            If mcSong.DisplayOrder = "" Then
                miPage = mcSong.Verses.Length - 1
            Else
                miCurrentSequence = mcSong.Sequence.Length - 1
                miPage = mcSong.SelectPage(mcSong.Sequence(miCurrentSequence))
            End If
        End If
        Call DrawSongLyrics()
    End Sub
    ''' <summary>
    ''' Resets all paging, animation and timer state, then loads the record for a positive ID or
    ''' reuses the words already in mcSong for zero and negative IDs.
    ''' </summary>
    Public Sub GetSongInfo(ByVal iSongID As Integer)
        Dim blnPopulate As Boolean
        miPage = 0
        miCurrentSequence = 0
        mstrCountdown = ""
        mintAnimateLines = 0
        mblnAnimate = False
        tmrAnimate.Enabled = False
        tmrAutoAdvance.Enabled = False
        ' Lazily creates the song and settings objects so later calls in this method and
        ' DrawSongLyrics can assume both exist.
        If mcSong Is Nothing Then mcSong = New clsSong
        If mtINI Is Nothing Then mtINI = INIFile()
        tmrAutoAdvance.Enabled = False
        mblnLoop = False

        ' Only a positive ID reads a stored record; zero and negative IDs keep whatever text the
        ' caller put in Words and are populated only when it is non-empty.
        If iSongID > 0 Then
            blnPopulate = mcSong.LoadRecord(iSongID)
            miBkType = BackgroundImageType.Song
        Else
            mcSong.SongID = iSongID
            mcSong.OHDOrder = ""
            If mcSong.Words <> "" Then
                blnPopulate = True
            End If
        End If
        If blnPopulate Then
            mcSong.PopulateVerseHoldingArea()
        End If
        ' Bible and custom checks run after the load and override the Song background type; custom
        ' wins when both hold.
        If mcSong.DisplayingBible Then
            miBkType = BackgroundImageType.Bible
        End If
        If mcSong.DisplayingCustom Then
            miBkType = BackgroundImageType.Custom
            mcMsg = New clsCustomMessage
            mcMsg.LoadRecord(mcSong.CustomMessageID)
            ' The custom message's content font falls back to the global Default font settings.
            mcMsg.FontContent.SetDefaults = mtINI.OHD.Fonts("Default")
            If mcMsg.AutoAdvance Then
                ' A zero time becomes 5 seconds, so the interval is at least 5000 ms; sample
                ' previews never start the timer.
                If mcMsg.AutoAdvanceTime = 0 Then mcMsg.AutoAdvanceTime = 5
                tmrAutoAdvance.Interval = mcMsg.AutoAdvanceTime * 1000
                If DisplayType <> DisplayTypes.Sample Then tmrAutoAdvance.Enabled = True
            End If
            If mcMsg.Loop Then mblnLoop = True
            If mcMsg.Animate Then mblnAnimate = True
        Else
            mcMsg = Nothing
            mdteInitial = Now.AddHours(-1)
        End If
        ' With a display order, the starting page is the first page of the section whose key
        ' character matches the first letter of Sequence(0); Sequence must then have at least one
        ' entry.
        If mcSong.DisplayOrder <> "" Then
            Dim blnTitleFound As Boolean
            blnTitleFound = False
            ' The loop does not stop at the first match, so if several sections share a key
            ' character the last one wins.
            For Each pcLyric As clsLyricSection In gcLyric.Sections
                If LeftStr(mcSong.Sequence(0), 1) = pcLyric.KeyChar Then
                    miPage = mcSong.SelectPage(pcLyric.KeyChar & "1")
                    blnTitleFound = True
                End If
            Next
            ' No section matched, so the page labelled "1" is used.
            If blnTitleFound = False Then
                miPage = mcSong.SelectPage("1")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws with the background chosen by settings and the CheckForBackgroundImage handlers.
    ''' </summary>
    Public Sub DrawSongLyrics()
        DrawSongLyrics("")
    End Sub
    Public Sub DrawSongLyrics(ByVal pstrBackgroundImage As String)
        If Not Me.ParentForm Is Nothing Then
            ' Nothing is drawn while the parent form is minimized, which also avoids building a
            ' bitmap at that size.
            If Me.ParentForm.WindowState = FormWindowState.Minimized Then
                Exit Sub
            End If
        End If
        Dim sngPixelScale As Single
        Dim sngFontSize As Single
        Dim pintLyricPxlSize As Integer
        Dim pfonLyrics As Font = Nothing
        Dim intMinFromTop As Integer
        Dim pintCHt As Integer
        Dim blnOutline As Boolean = False
        Dim pintAnimateLines As Integer = 3
        Dim OutlineWidth As Integer = 33
        Dim sFontLyrics As String = ""
        Dim pstrCopyright As String = ""
        Dim blnImageJustUpdated As Boolean = True

        Dim iDW As Integer
        iDW = Me.DisplayWidth
        ' The control needs a non-zero width and height here, since a Bitmap cannot be created
        ' with a zero dimension.
        Dim pbmpBackground As New System.Drawing.Bitmap(iDW, Me.Bounds.Height)
        Dim gCanvas As Graphics = Graphics.FromImage(pbmpBackground)
        gCanvas.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        gCanvas.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        ' Any error while choosing the background image, such as a missing message object, is
        ' swallowed so drawing continues with the current BGImage.
        If pstrBackgroundImage = "" Then
            Try
                RaiseEvent CheckForBackgroundImage(miBkType, IIf(mcSong.DisplayOrder = "", mcSong.VerseType(miPage), mcSong.Sequence(miCurrentSequence)).ToString)
                If mcSong.DisplayingCustom Then
                    If Not mcMsg.Background.UseDefault Then
                        ' When the message's own image list resolves to the same name as an empty
                        ' list, the global image is cleared so only the message colours show.
                        If GetImageName(BackgroundImageType.Custom, mcSong.VerseType(miPage), mcMsg.BackgroundImages) = GetImageName(BackgroundImageType.Custom, mcSong.VerseType(miPage), "") Then
                            mtINI.OHD.BGImage = ""
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        Else
            mtINI.OHD.BGImage = pstrBackgroundImage
        End If

        sngPixelScale = 1
        ' Sample previews draw at 24% scale: font sizes are multiplied by 0.24, the side margin
        ' becomes CInt(33 * 0.24) = 8 pixels and the animation margin 1.
        If mintDisplayType = DisplayTypes.Sample Then
            sngPixelScale = 0.24
            OutlineWidth = CInt(33 * sngPixelScale)
            pintAnimateLines = 1
        End If
        Dim sFontCp As String = mtINI.OHD.Fonts("Copyright").GetFontName
        Dim sFontTitle As String = mtINI.OHD.Fonts("Title").GetFontName
        Dim sFontAuthor As String = mtINI.OHD.Fonts("Author").GetFontName
        Dim iTitle As FontStyle
        ' Title and author styles are set here only for songs; Bible and custom content set their
        ' own fonts in the blocks below.
        If Not mcSong.DisplayingCustom And Not mcSong.DisplayingBible Then
            iTitle = CheckFontCapabilities(sFontTitle, CType(FontStyle.Bold Or 'Always bold!
                                       CInt(IIf(mtINI.OHD.Fonts("Title").GetItalic, FontStyle.Italic, 0)), FontStyle))
        End If
        Dim FntObjTitle As clsSettings.clsFontInfo = mtINI.OHD.Fonts("Title")
        Dim iAuthor As FontStyle
        If Not mcSong.DisplayingCustom And Not mcSong.DisplayingBible Then
            iAuthor = CheckFontCapabilities(sFontAuthor, CType(FontStyle.Bold Or 'Always bold!
                                       CInt(IIf(mtINI.OHD.Fonts("Author").GetItalic, FontStyle.Italic, 0)), FontStyle))
        End If
        Dim FntObjAuthor As clsSettings.clsFontInfo = mtINI.OHD.Fonts("Author")
        Dim iCopy As FontStyle = CheckFontCapabilities(sFontCp, CType(FontStyle.Bold Or 'Always bold!
                                    CInt(IIf(mtINI.OHD.Fonts("Copyright").GetItalic, FontStyle.Italic, 0)), FontStyle))
        Dim fsContent As FontStyle

        ' Becomes True on the first page or first sequence entry; the "First" title and author
        ' settings depend on it.
        Dim pblnGetCWTitles As Boolean = False
        If mcSong.DisplayingBible Then
            sFontTitle = mtINI.OHD.Fonts("Bible.Title").GetFontName
            sFontAuthor = mtINI.OHD.Fonts("Bible.Version").GetFontName
            iTitle = CheckFontCapabilities(sFontTitle, CType(FontStyle.Bold Or 'Always bold!
                                       CInt(IIf(mtINI.OHD.Fonts("Bible.Title").GetItalic, FontStyle.Italic, 0)), FontStyle))
            FntObjTitle = mtINI.OHD.Fonts("Bible.Title")
            iAuthor = CheckFontCapabilities(sFontAuthor, CType(FontStyle.Bold Or 'Always bold!
                                       CInt(IIf(mtINI.OHD.Fonts("Bible.Version").GetItalic, FontStyle.Italic, 0)), FontStyle))
            FntObjAuthor = mtINI.OHD.Fonts("Bible.Version")
            Dim sFontContent As String = mtINI.OHD.Fonts("Bible").GetFontName
            fsContent = CheckFontCapabilities(sFontContent, CType(FontStyle.Bold Or 'Always bold!
                                       CInt(IIf(mtINI.OHD.Fonts("Bible").GetItalic, FontStyle.Italic, 0)), FontStyle))
        End If

        If mcSong.DisplayingCustom Then
            If mcMsg.FontTitle.AllDefaults Then
                sFontTitle = mtINI.OHD.Fonts("CustomMessage.Title").GetFontName
                iTitle = CheckFontCapabilities(sFontTitle, CType(FontStyle.Bold Or 'Always bold!
                                       CInt(IIf(mtINI.OHD.Fonts("CustomMessage.Title").GetItalic, FontStyle.Italic, 0)), FontStyle))
                FntObjTitle = mtINI.OHD.Fonts("CustomMessage.Title")
            Else
                sFontTitle = mcMsg.FontTitle.GetFontName
                iTitle = CheckFontCapabilities(sFontTitle, CType(FontStyle.Bold Or 'Always bold!
                                       CInt(IIf(mcMsg.FontTitle.GetItalic, FontStyle.Italic, 0)), FontStyle))
                FntObjTitle = mcMsg.FontTitle
            End If
            If mcMsg.FontSubtitle.AllDefaults Then
                sFontAuthor = mtINI.OHD.Fonts("CustomMessage.Subtitle").GetFontName
                iAuthor = CheckFontCapabilities(sFontAuthor, CType(FontStyle.Bold Or 'Always bold!
                                       CInt(IIf(mtINI.OHD.Fonts("CustomMessage.Subtitle").GetItalic, FontStyle.Italic, 0)), FontStyle))
                FntObjAuthor = mtINI.OHD.Fonts("CustomMessage.Subtitle")
            Else
                sFontAuthor = mcMsg.FontSubtitle.GetFontName
                iAuthor = CheckFontCapabilities(sFontAuthor, CType(FontStyle.Bold Or 'Always bold!
                                       CInt(IIf(mcMsg.FontSubtitle.GetItalic, FontStyle.Italic, 0)), FontStyle))
                FntObjAuthor = mcMsg.FontSubtitle
            End If
            Dim sFontContent As String = mcMsg.FontContent.GetFontName
            fsContent = CheckFontCapabilities(sFontContent, CType(FontStyle.Bold Or 'Always bold!
                                       CInt(IIf(mcMsg.FontContent.GetItalic, FontStyle.Italic, 0)), FontStyle))
        End If
        Dim LngBackColour As Integer
        Dim LngGradColour As Integer
        Dim dirGradDir As ColourShadeDirection
        ' Background colours come from the Song entry unless it defers to Default, then Bible or
        ' custom-message settings override them when they do not defer.
        If mtINI.OHD.Backgrounds("Song").UseDefault Then
            LngBackColour = mtINI.OHD.Backgrounds("Default").BackColor
            LngGradColour = mtINI.OHD.Backgrounds("Default").GradientColor
            dirGradDir = mtINI.OHD.Backgrounds("Default").GradientDirection
        Else
            LngBackColour = mtINI.OHD.Backgrounds("Song").BackColor
            LngGradColour = mtINI.OHD.Backgrounds("Song").GradientColor
            dirGradDir = mtINI.OHD.Backgrounds("Song").GradientDirection
        End If
        If mcSong.DisplayingBible And Not mtINI.OHD.Backgrounds("Bible").UseDefault Then
            LngBackColour = mtINI.OHD.Backgrounds("Bible").BackColor
            LngGradColour = mtINI.OHD.Backgrounds("Bible").GradientColor
            dirGradDir = mtINI.OHD.Backgrounds("Bible").GradientDirection
        End If
        ' A message's own background wins over the CustomMessage setting, which in turn only
        ' applies when it does not defer to the defaults.
        If mcSong.DisplayingCustom AndAlso mcMsg IsNot Nothing Then
            If Not mcMsg.Background.UseDefault Then
                LngBackColour = mcMsg.Background.BackColor
                LngGradColour = mcMsg.Background.GradientColor
                dirGradDir = mcMsg.Background.GradientDirection
            ElseIf Not mtINI.OHD.Backgrounds("CustomMessage").UseDefault Then
                LngBackColour = mtINI.OHD.Backgrounds("CustomMessage").BackColor
                LngGradColour = mtINI.OHD.Backgrounds("CustomMessage").GradientColor
                dirGradDir = mtINI.OHD.Backgrounds("CustomMessage").GradientDirection
            End If
        End If

        'Either way we're starting the presentation has started...
        If mcSong.SongID = -4 Then
            'Presentation, startup here... Set timer, change graphics object to read screen
            If mPPTimer Is Nothing Then
                mPPTimer = New Timer
                mPPTimer.Interval = 2000
            End If
            mPPTimer.Start()
        Else
            If Not mPPTimer Is Nothing Then
                mPPTimer.Stop()
                mPPTimer = Nothing
            End If
        End If

        'user wants a blank screen and that's exactly what they're gonna' get
        Select Case mcSong.SongID
            ' These IDs always get a plain canvas cleared with OLE colour 0, ignoring the
            ' background settings.
            Case -5, -4, -2
                gCanvas.Clear(ColorTranslator.FromOle(0))
            Case Else
                'if blackscreen by default = false then don't clear the screen
                If (mcSong.SongID = -1 And mtINI.OHD.BlackScreenDefault) Or Not (mcSong.SongID = -1) Then
                    gCanvas.Clear(ColorTranslator.FromOle(LngBackColour))
                    ' The gradient is skipped when a background image file exists, because the
                    ' image is drawn over the whole area anyway.
                    If LngGradColour <> LngBackColour And (mtINI.OHD.BGImage = "" Or System.IO.File.Exists(mtINI.OHD.BGImage) = False) Then
                        Dim gTmpBrush As LinearGradientBrush = Nothing
                        Select Case dirGradDir
                            ' Horizontal runs left to right, Vertical top to bottom, DiagonalFwd
                            ' from top-right to bottom-left and DiagonalBwd from top-left to
                            ' bottom-right.
                            Case ColourShadeDirection.Horizontal
                                gTmpBrush = New LinearGradientBrush(New Point(0, 0), New Point(DisplayWidth, 0), ColorTranslator.FromOle(LngBackColour), ColorTranslator.FromOle(LngGradColour))
                            Case ColourShadeDirection.Vertical
                                gTmpBrush = New LinearGradientBrush(New Point(0, 0), New Point(0, Me.Bounds.Height), ColorTranslator.FromOle(LngBackColour), ColorTranslator.FromOle(LngGradColour))
                            Case ColourShadeDirection.DiagonalFwd
                                gTmpBrush = New LinearGradientBrush(New Point(DisplayWidth, 0), New Point(0, Me.Bounds.Height), ColorTranslator.FromOle(LngBackColour), ColorTranslator.FromOle(LngGradColour))
                            Case ColourShadeDirection.DiagonalBwd
                                gTmpBrush = New LinearGradientBrush(New Point(0, 0), New Point(DisplayWidth, Me.Bounds.Height), ColorTranslator.FromOle(LngBackColour), ColorTranslator.FromOle(LngGradColour))
                        End Select
                        gCanvas.FillRectangle(gTmpBrush, Me.ClientRectangle)
                        gTmpBrush.Dispose()
                        gTmpBrush = Nothing
                    End If
                    If mtINI.OHD.BGImage <> "" And System.IO.File.Exists(mtINI.OHD.BGImage) Then
                        Dim pimgPicture As Image
                        Dim imgScaledWidth As Integer
                        Dim imgScaledHeight As Integer
                        Dim imgOffsetLeft As Integer = 0
                        Dim imgOffsetTop As Integer = 0
                        ' Text drawn over a picture always gets an outline for legibility, except
                        ' in sample previews.
                        blnOutline = True
                        If DisplayType = DisplayTypes.Sample Then
                            blnOutline = False
                        End If
                        pimgPicture = Image.FromFile(mtINI.OHD.BGImage)
                        ' Stretch fills the display exactly; otherwise the image is centred at its
                        ' own size and shrunk proportionally only if it overflows.
                        If mtINI.OHD.StretchImage Then
                            imgScaledWidth = DisplayWidth()
                            imgScaledHeight = Me.Bounds.Height
                        Else
                            imgScaledWidth = pimgPicture.Width
                            imgScaledHeight = pimgPicture.Height
                            imgOffsetLeft = (DisplayWidth() - pimgPicture.Width) \ 2
                            imgOffsetTop = (Me.Bounds.Height - pimgPicture.Height) \ 2
                            If imgScaledWidth > DisplayWidth() Or imgScaledHeight > Me.Bounds.Height Then
                                ' Both sides overflow: the side with the larger excess is fitted.
                                ' Example: 1600x900 on 800x600 has excess 800 against 300, so it
                                ' is drawn 800x450 with a top offset of (600-450)\2 = 75.
                                If imgScaledWidth > DisplayWidth() And imgScaledHeight > Me.Bounds.Height Then
                                    If (imgScaledWidth - DisplayWidth()) > (imgScaledHeight - Me.Bounds.Height) Then
                                        imgScaledWidth = DisplayWidth()
                                        imgScaledHeight = CInt(pimgPicture.Height * (imgScaledWidth / pimgPicture.Width))
                                        imgOffsetLeft = 0
                                        imgOffsetTop = (Me.Bounds.Height - imgScaledHeight) \ 2
                                    Else
                                        imgScaledHeight = Me.Bounds.Height
                                        imgScaledWidth = CInt(pimgPicture.Width * (imgScaledHeight / pimgPicture.Height))
                                        imgOffsetLeft = (DisplayWidth() - imgScaledWidth) \ 2
                                        imgOffsetTop = 0
                                    End If
                                End If
                                ' Only the width overflows. Example: 1000x500 on 800x600 becomes
                                ' 800x400 with a top offset of 100; DisplayWidth and Bounds.Width
                                ' are the same value.
                                If imgScaledWidth > DisplayWidth() Then
                                    imgScaledWidth = Me.Bounds.Width
                                    imgScaledHeight = CInt(pimgPicture.Height * (imgScaledWidth / pimgPicture.Width))
                                    imgOffsetLeft = 0
                                    imgOffsetTop = (Me.Bounds.Height - imgScaledHeight) \ 2
                                End If
                                ' Only the height overflows, so the height is fitted and the
                                ' narrower image is centred horizontally.
                                If imgScaledHeight > Me.Bounds.Height Then
                                    imgScaledHeight = Me.Bounds.Height
                                    imgScaledWidth = CInt(pimgPicture.Width * (imgScaledHeight / pimgPicture.Height))
                                    imgOffsetTop = 0
                                    imgOffsetLeft = (DisplayWidth() - imgScaledWidth) \ 2
                                End If
                            End If
                        End If
                        gCanvas.DrawImage(pimgPicture, 0 + imgOffsetLeft, 0 + imgOffsetTop, imgScaledWidth, imgScaledHeight)
                        ' The file image is released right after drawing so the file is not held
                        ' open between draws.
                        pimgPicture.Dispose()
                    End If
                Else
                    gCanvas.Clear(ColorTranslator.FromOle(0))
                End If
        End Select
        'Draw the "Press Ctrl+X to Exit" message at the top of the last slide
        If mblnLastSequence And mcSong.SongID <= 0 Then
            ' The hint is centred across the full width using an 8 point title font and OLE colour
            ' 8421504.
            Dim pTSF As New StringFormat()
            pTSF.Alignment = StringAlignment.Center
            Using pfonTX As New Font(sFontTitle, 8.0!, iTitle)
                Using pbrushTX As Brush = New SolidBrush(ColorTranslator.FromOle(8421504))
                    gCanvas.DrawString("Press CTRL+X to exit", pfonTX, pbrushTX, New RectangleF(0.0!, 0.0!, DisplayWidth, Me.Bounds.Height), pTSF)
                End Using
            End Using
        End If

        ' With no display order the page index is the position; with an order it is the sequence
        ' index.
        If (mcSong.DisplayOrder = "" And miPage = 0) Or (mcSong.DisplayOrder <> "" And miCurrentSequence = 0) Then
            pblnGetCWTitles = True
        End If
        ' The current animation interval is printed only when debug mode and animation are both
        ' on.
        If mblnDebug And mblnAnimate Then
            Dim pTSF As New StringFormat()
            pTSF.Alignment = StringAlignment.Near
            pTSF.LineAlignment = StringAlignment.Near
            DrawText(gCanvas, tmrAnimate.Interval.ToString, New Font("Arial", 12, FontStyle.Regular), ColorTranslator.ToOle(Color.White), 0, 0, 500, 100, pTSF, False, False)
        End If
        'user did not clear screen, so we have stuff to display here
        'Do we have data to show?
        If mcSong.SongID > 0 And mcSong.Verses IsNot Nothing Then
            'First row of IDHold = Title
            'Second row of IDHold = Author
            If Not mcSong.DisplayingBible And Not mcSong.DisplayingCustom Then
                If mtINI.OHD.CopyrightOptions.IncludeSongTitle Then
                    pstrCopyright = pstrCopyright & mcSong.Title & Environment.NewLine & mcSong.DisplayAuthor
                End If
            End If
            ' Each later part is prefixed with a line break only when text already exists, so the
            ' block never starts with an empty line.
            If mcSong.DisplayCopyright <> "" Then pstrCopyright = pstrCopyright & IIf(pstrCopyright = "", "", Environment.NewLine).ToString & mcSong.DisplayCopyright
            If Not mcSong.DisplayingBible And Not mcSong.DisplayingCustom Then
                If mtINI.OHD.CopyrightOptions.IncludeCCLISongNumber And mcSong.CCLINumber <> 0 Then
                    If mtINI.CCLI.SongOutputFormat = "" Then
                        pstrCopyright = pstrCopyright & IIf(pstrCopyright = "", "", Environment.NewLine).ToString & "CCLI Song Number " & mcSong.CCLINumber.ToString
                    Else
                        ' The configured format's "<#>" is replaced by the song number. Example:
                        ' "Song #<#>" with 1234 gives "Song #1234".
                        pstrCopyright = pstrCopyright & IIf(pstrCopyright = "", "", Environment.NewLine).ToString & mtINI.CCLI.SongOutputFormat.Replace("<#>", mcSong.CCLINumber.ToString)
                    End If
                End If
            End If
            ' Works marked public domain in any letter case get no licence line; Bible and custom
            ' content never get one.
            If Not mcSong.DisplayCopyright.ToUpper.Contains("PUBLIC DOMAIN") Then
                If Not mcSong.DisplayingBible And Not mcSong.DisplayingCustom Then
                    If mtINI.CCLI.OutputFormat = "" Then
                        pstrCopyright = pstrCopyright & IIf(pstrCopyright = "", "", Environment.NewLine).ToString & "CCLI Licence # " & mtINI.CCLI.Number
                    Else
                        pstrCopyright = pstrCopyright & IIf(pstrCopyright = "", "", Environment.NewLine).ToString & mtINI.CCLI.OutputFormat.Replace("<#>", mtINI.CCLI.Number)
                    End If
                End If
            End If
            Dim Titlecolour As Integer
            Dim Authorcolour As Integer

            If Not mcSong.DisplayingCustom Then
                'COPYRIGHT AND BOTTOM
                Dim pTSF As New StringFormat()
                pTSF.LineAlignment = StringAlignment.Far
                Select Case mtINI.OHD.Alignment("Song.Copyright").Horizontal
                    Case AlignmentOptions.HorizontalAlignLeft
                        pTSF.Alignment = StringAlignment.Near
                    Case AlignmentOptions.HorizontalAlignCentre
                        pTSF.Alignment = StringAlignment.Center
                    Case AlignmentOptions.HorizontalAlignRight
                        pTSF.Alignment = StringAlignment.Far
                End Select
                If mcSong.SongID > 0 Then
                    Select Case mtINI.OHD.CopyrightOptions.DisplayType
                        Case CopyrightDisplay.None
                            'Display nothing
                            GoTo SkipCopyright
                        ' Starts at 14 points times the scale and shrinks 1 point at a time until
                        ' the text plus both side margins fits the width, stopping at 6 points
                        ' even if it still overflows.
                        Case CopyrightDisplay.BottomAllSlides
                            '  Set the font size and check that it is not too much
                            sngFontSize = 14.0! * sngPixelScale
                            pfonLyrics = New Font(sFontCp, sngFontSize, iCopy)
                            ' Measure the string that we're displaying
                            ' If it fits into the pixel width then exit
                            While Not (gCanvas.MeasureString(pstrCopyright, pfonLyrics).Width + (OutlineWidth * 2) <= DisplayWidth())
                                '    not the end of operations? Decrease the size and see if it fits
                                sngFontSize = (sngFontSize - 1)
                                pfonLyrics = New Font(sFontCp, sngFontSize, iCopy)
                                ' If font size is less than 6.0 then stop the operations.
                                If (sngFontSize <= 6.0!) Then
                                    Exit While
                                End If
                            End While
                            Using pfonCopy As New Font(sFontCp, sngFontSize, iCopy)
                                ' pintCHt becomes the footer height reserved at the bottom; the
                                ' lyric sizing below subtracts it from the available height.
                                pintCHt = CInt(gCanvas.MeasureString(pstrCopyright, pfonCopy, DisplayWidth - OutlineWidth).Height) + 3 'measurement was a bit out
                                ' The optional rule sits 2 pixels above the footer, inset by the
                                ' side margin on both ends.
                                If mtINI.OHD.FooterLine("Song") Then
                                    Using GBrush As Pen = New Pen(ColorTranslator.FromOle(mtINI.OHD.Colours("Lyrics")))
                                        gCanvas.DrawLine(GBrush, OutlineWidth, Me.Bounds.Height - (pintCHt + 2), DisplayWidth - OutlineWidth, Me.Bounds.Height - (pintCHt + 2))
                                    End Using
                                End If
                                DrawText(gCanvas, pstrCopyright, pfonCopy, mtINI.OHD.Colours("Copyright"), OutlineWidth, Me.Bounds.Height - (pintCHt + 2), DisplayWidth - (OutlineWidth * 2), pintCHt, pTSF, IIf(blnOutline, True, mtINI.OHD.Fonts("Copyright").GetOutline), mtINI.OHD.Fonts("Copyright").GetShadow)
                            End Using
                        ' The footer appears only on the last sequence entry, or on the last page
                        ' when there is no display order.
                        Case CopyrightDisplay.BottomLastSlide
                            'Only display on last slide
                            If (((miCurrentSequence) = (mcSong.Sequence.Length - 1)) And (mcSong.DisplayOrder <> "")) Or (((miPage) = (mcSong.Verses.Length - 1)) And (mcSong.DisplayOrder = "")) Then
                                '  Set the font size and check that it is not too much
                                sngFontSize = mtINI.OHD.CopyrightOptions.MaxFontSize * sngPixelScale
                                pfonLyrics = New Font(sFontCp, sngFontSize, iCopy)
                                'Get the font's width for the string
                                ' If it fits into the pixel width then exit
                                While Not (gCanvas.MeasureString(pstrCopyright, pfonLyrics).Width + (OutlineWidth * 2) <= DisplayWidth())
                                    sngFontSize = (sngFontSize - 1)
                                    pfonLyrics = New Font(sFontCp, sngFontSize, iCopy)
                                    ' Stop at the minimum font size
                                    If (sngFontSize <= mtINI.OHD.CopyrightOptions.MinFontSize) Then
                                        Exit While
                                    End If
                                End While
                                ' The height is measured at the width that was found, so wrapped
                                ' lines count toward the reserved space.
                                pintCHt = CInt(gCanvas.MeasureString(pstrCopyright, New Font(sFontCp, sngFontSize, iCopy), DisplayWidth - OutlineWidth).Height)
                                DrawText(gCanvas, pstrCopyright, New Font(sFontCp, sngFontSize, iCopy), mtINI.OHD.Colours("Copyright"), OutlineWidth, Me.Bounds.Height - (pintCHt + 2), DisplayWidth - (OutlineWidth * 2), pintCHt, pTSF, IIf(blnOutline, True, mtINI.OHD.Fonts("Copyright").GetOutline), mtINI.OHD.Fonts("Copyright").GetShadow)
                            End If
                    End Select
SkipCopyright:
                End If
                pTSF.Dispose()
            End If
            'Both
            intMinFromTop = 0
            ' Song colours are the defaults; Bible and custom content replace them, together with
            ' the title alignment, below.
            Titlecolour = mtINI.OHD.Colours("Title")
            Authorcolour = mtINI.OHD.Colours("Author")
            If mcSong.SongID > 0 Then
                Dim pTSF As New StringFormat
                pTSF.LineAlignment = StringAlignment.Far
                'TITLE AND AUTHOR DISPLAY
                Select Case mtINI.OHD.Alignment("Song.Title").Horizontal
                    Case AlignmentOptions.HorizontalAlignLeft
                        pTSF.Alignment = StringAlignment.Near
                    Case AlignmentOptions.HorizontalAlignCentre
                        pTSF.Alignment = StringAlignment.Center
                    Case AlignmentOptions.HorizontalAlignRight
                        pTSF.Alignment = StringAlignment.Far
                End Select
                If mcSong.DisplayingBible Then
                    Titlecolour = mtINI.OHD.Colours("Bible.Title")
                    Authorcolour = mtINI.OHD.Colours("Bible.Version")
                    Select Case mtINI.OHD.Alignment("Bible.Title").Horizontal
                        Case AlignmentOptions.HorizontalAlignLeft
                            pTSF.Alignment = StringAlignment.Near
                        Case AlignmentOptions.HorizontalAlignCentre
                            pTSF.Alignment = StringAlignment.Center
                        Case AlignmentOptions.HorizontalAlignRight
                            pTSF.Alignment = StringAlignment.Far
                    End Select
                End If
                If mcSong.DisplayingCustom Then
                    Titlecolour = mcMsg.ColorTitle
                    Authorcolour = mcMsg.ColorSubtitle
                    Select Case mtINI.OHD.Alignment("CustomMessage.Title").Horizontal
                        Case AlignmentOptions.HorizontalAlignLeft
                            pTSF.Alignment = StringAlignment.Near
                        Case AlignmentOptions.HorizontalAlignCentre
                            pTSF.Alignment = StringAlignment.Center
                        Case AlignmentOptions.HorizontalAlignRight
                            pTSF.Alignment = StringAlignment.Far
                    End Select
                End If

                ' Songs show the title when TitleDisplay is "On", or "First" on the first page;
                ' Bible passages always show it, and custom messages show it when their title is
                ' not blank.
                If (Not mcSong.DisplayingBible And Not mcSong.DisplayingCustom And (mtINI.OHD.TitleDisplay = "On" Or (mtINI.OHD.TitleDisplay = "First" And pblnGetCWTitles))) Or
                    (mcSong.DisplayingBible) Or (mcSong.DisplayingCustom And mcSong.Title.Trim <> "") Then
                    '  What we do here is set the sngFontSize to the minimum setting, then see how large we can go.
                    Dim strTitle As String = mcSong.Title.Trim
                    If mcSong.DisplayingBible Then
                        ' Bible passages use the per-page verse title instead of the song title.
                        strTitle = mcSong.VerseTitle(miPage)
                    End If
                    ' Grows from the minimum size in steps of 2 times the scale until the title
                    ' overflows or reaches the maximum, then steps back once. Example: minimum 20,
                    ' maximum 40, scale 1, overflow first at 32 gives 30; no overflow stops at 40
                    ' and gives 38.
                    pfonLyrics = New Font(sFontTitle, mtINI.OHD.TitleMinFontSize * sngPixelScale, iTitle)
                    'get the actual size of the string and see how big we can go - in 2 point increments.
                    While Not (gCanvas.MeasureString(strTitle, pfonLyrics).Width + (OutlineWidth * 2) > DisplayWidth())
                        pfonLyrics = New Font(sFontTitle, pfonLyrics.SizeInPoints + (2 * sngPixelScale), iTitle)
                        If (pfonLyrics.SizeInPoints >= (mtINI.OHD.TitleMaxFontSize * sngPixelScale)) Then
                            Exit While
                        End If
                    End While
                    ' Then drop down by 2 points to make sure that we're not
                    ' too large for the display area.
                    pfonLyrics = New Font(sFontTitle, (pfonLyrics.SizeInPoints - (2 * sngPixelScale)), iTitle)
                    DrawText(gCanvas, strTitle, pfonLyrics, Titlecolour, OutlineWidth, intMinFromTop, DisplayWidth - (OutlineWidth * 2), pfonLyrics.Height, pTSF, IIf(blnOutline, True, FntObjTitle.GetOutline), FntObjTitle.GetShadow)
                    ' Each drawn header line pushes the lyric area down by the height of one line
                    ' of that font.
                    intMinFromTop = intMinFromTop + CInt(gCanvas.MeasureString("X", pfonLyrics).Height)
                End If
                'AUTHOR
                If (Not mcSong.DisplayingBible And Not mcSong.DisplayingCustom And (mtINI.OHD.AuthorDisplay = "On" Or (mtINI.OHD.AuthorDisplay = "First" And pblnGetCWTitles))) Or
                    (mcSong.DisplayingBible) Or (mcSong.DisplayingCustom And mcSong.DisplayAuthor <> "") Then
                    'do the same for the author 
                    Using pfonAuthor As New Font(sFontAuthor, 14.0! * sngPixelScale, iAuthor)
                        DrawText(gCanvas, mcSong.DisplayAuthor, pfonAuthor, Authorcolour, OutlineWidth, intMinFromTop, DisplayWidth - (OutlineWidth * 2), pfonAuthor.Height, pTSF, IIf(blnOutline, True, FntObjAuthor.GetOutline), FntObjAuthor.GetShadow)
                        intMinFromTop = intMinFromTop + CInt(gCanvas.MeasureString("X", pfonAuthor).Height)
                    End Using
                End If
                ' The rule under the header is drawn at the current header bottom; for songs it
                ' needs the title line setting plus either title or author in view, and for custom
                ' messages non-blank header text.
                If Not mcSong.DisplayingBible And Not mcSong.DisplayingCustom And mtINI.OHD.TitleLine("Song") And ((mtINI.OHD.TitleDisplay = "On" Or (mtINI.OHD.TitleDisplay = "First" And pblnGetCWTitles)) Or (mtINI.OHD.AuthorDisplay = "On" Or (mtINI.OHD.AuthorDisplay = "First" And pblnGetCWTitles))) Or
                (mcSong.DisplayingBible And mtINI.OHD.TitleLine("Bible")) Or (mcSong.DisplayingCustom And mtINI.OHD.TitleLine("CustomMessage") And (mcSong.Title.Trim & mcSong.DisplayAuthor.Trim) <> "") Then
                    Using LineBrush As New Pen(ColorTranslator.FromOle(mtINI.OHD.Colours("Lyrics")))
                        gCanvas.DrawLine(LineBrush, OutlineWidth, intMinFromTop, DisplayWidth - OutlineWidth, intMinFromTop)
                    End Using
                End If
                pTSF.Dispose()
            End If
            '  Now, draw lyrics.
            Dim pintLyricColour As Integer
            Dim pblnLyricOutline As Boolean
            Dim pblnShadow As Boolean
            ' Picks font, colour, outline and shadow from the settings entry named after the lyric
            ' section of the current page; without a match the values stay as set earlier.
            For Each pcLyric As clsLyricSection In gcLyric.Sections
                If mcSong.VerseLyricName(miPage) = pcLyric.Name Then
                    sFontLyrics = mtINI.OHD.Fonts(pcLyric.Name).GetFontName
                    pintLyricColour = mtINI.OHD.Colours(pcLyric.Name)
                    fsContent = CheckFontCapabilities(sFontLyrics, CType(FontStyle.Bold Or 'Always bold!
                                       CInt(IIf(mtINI.OHD.Fonts(pcLyric.Name).GetItalic, FontStyle.Italic, 0)), FontStyle))
                    pblnLyricOutline = mtINI.OHD.Fonts(pcLyric.Name).GetOutline
                    pblnShadow = mtINI.OHD.Fonts(pcLyric.Name).GetShadow
                    Exit For
                End If
            Next
            'Is it a bible verse?
            If mcSong.DisplayingBible Then
                sFontLyrics = mtINI.OHD.Fonts("Bible").GetFontName
                pintLyricColour = mtINI.OHD.Colours("Bible")
                pblnLyricOutline = mtINI.OHD.Fonts("Bible").GetOutline
                pblnShadow = mtINI.OHD.Fonts("Bible").GetShadow
            End If

            ' Custom messages always use their own content colour, while the font comes from the
            ' message unless it defers to the CustomMessage defaults.
            If mcSong.DisplayingCustom Then
                pintLyricColour = mcMsg.ColorContent
                If mcMsg.FontContent.AllDefaults Then
                    sFontLyrics = mtINI.OHD.Fonts("CustomMessage").GetFontName
                    fsContent = CheckFontCapabilities(sFontLyrics, CType(FontStyle.Bold Or 'Always bold!
                                       CInt(IIf(mtINI.OHD.Fonts("CustomMessage").GetItalic, FontStyle.Italic, 0)), FontStyle))
                    pblnLyricOutline = mtINI.OHD.Fonts("CustomMessage").GetOutline
                    pblnShadow = mtINI.OHD.Fonts("CustomMessage").GetShadow
                Else
                    sFontLyrics = mcMsg.FontContent.GetFontName
                    fsContent = CheckFontCapabilities(sFontLyrics, CType(FontStyle.Bold Or 'Always bold!
                                       CInt(IIf(mcMsg.FontContent.GetItalic, FontStyle.Italic, 0)), FontStyle))
                    pblnLyricOutline = mcMsg.FontContent.GetOutline
                    pblnShadow = mcMsg.FontContent.GetShadow
                End If
            End If
            '  What we do here is set the sngFontSize to the minimum setting, then see how large we can go.
            '  sngPixelScale is an adjust for low pixel settings.
            If mtINI.OHD.MaxFontSize = mtINI.OHD.MinFontSize Then
                sngFontSize = mtINI.OHD.MaxFontSize * sngPixelScale
            Else
                ' A zero minimum starts the search at 1 point, unscaled.
                If mtINI.OHD.MinFontSize = 0 Then
                    sngFontSize = 1
                Else
                    sngFontSize = mtINI.OHD.MinFontSize * sngPixelScale
                End If
                'get the actual size of the string and see how big we can go - in 1 point increments.
                While Not (MeasureWithFont(gCanvas, mcSong.Verses(miPage), sFontLyrics, sngFontSize, fsContent).Width + OutlineWidth * 2 > DisplayWidth)
                    sngFontSize = (sngFontSize + 1)
                    If (sngFontSize >= ((mtINI.OHD.MaxFontSize * sngPixelScale) + 1)) Then
                        Exit While
                    End If
                End While
                ' Then drop down by 1 point to make sure that we're not too large
                ' for the display area.
                sngFontSize = sngFontSize - 1
            End If
            ' Guards the Font constructor, which rejects sizes of zero or less.
            If sngFontSize <= 0 Then sngFontSize = 1
            ' The width-based size can still be too tall once lines wrap, so it shrinks 1 point at
            ' a time until the wrapped text is shorter than the space below the header and above
            ' the footer, stopping at 1 point.
            If MeasureWithFont(gCanvas, mcSong.Verses(miPage), sFontLyrics, sngFontSize, fsContent, DisplayWidth - (OutlineWidth * 2)).Height >= Me.Bounds.Height - (pintCHt + intMinFromTop) Then
                While Not (MeasureWithFont(gCanvas, mcSong.Verses(miPage), sFontLyrics, sngFontSize, fsContent, DisplayWidth - (OutlineWidth * 2)).Height < Me.Bounds.Height - (pintCHt + intMinFromTop))
                    If sngFontSize <= 1 Then Exit While
                    sngFontSize = sngFontSize - 1
                End While
            End If
            '  Now, draw lyrics.
            Dim pTSFLyrics As New StringFormat
            ' Song alignment is the default; Bible and custom settings replace both axes when they
            ' apply.
            Dim align As AlignmentOptions = mtINI.OHD.Alignment("Song").Horizontal
            Dim valign As AlignmentOptions = mtINI.OHD.Alignment("Song").Vertical
            If mcSong.DisplayingBible Then
                align = mtINI.OHD.Alignment("Bible").Horizontal
                valign = mtINI.OHD.Alignment("Bible").Vertical
            End If
            If mcSong.DisplayingCustom Then
                align = mtINI.OHD.Alignment("CustomMessage").Horizontal
                valign = mtINI.OHD.Alignment("CustomMessage").Vertical
            End If

            ' Each of the nine horizontal and vertical pairs maps to StringFormat alignments; any
            ' other pair leaves the StringFormat at its defaults.
            If valign = AlignmentOptions.VerticalAlignTop And align = AlignmentOptions.HorizontalAlignLeft Then
                pTSFLyrics.Alignment = StringAlignment.Near
                pTSFLyrics.LineAlignment = StringAlignment.Near
            End If
            If valign = AlignmentOptions.VerticalAlignTop And align = AlignmentOptions.HorizontalAlignCentre Then
                pTSFLyrics.Alignment = StringAlignment.Center
                pTSFLyrics.LineAlignment = StringAlignment.Near
            End If
            If valign = AlignmentOptions.VerticalAlignTop And align = AlignmentOptions.HorizontalAlignRight Then
                pTSFLyrics.Alignment = StringAlignment.Far
                pTSFLyrics.LineAlignment = StringAlignment.Near
            End If
            If valign = AlignmentOptions.VerticalAlignCentre And align = AlignmentOptions.HorizontalAlignLeft Then
                pTSFLyrics.Alignment = StringAlignment.Near
                pTSFLyrics.LineAlignment = StringAlignment.Center
            End If
            If valign = AlignmentOptions.VerticalAlignCentre And align = AlignmentOptions.HorizontalAlignCentre Then
                pTSFLyrics.Alignment = StringAlignment.Center
                pTSFLyrics.LineAlignment = StringAlignment.Center
            End If
            If valign = AlignmentOptions.VerticalAlignCentre And align = AlignmentOptions.HorizontalAlignRight Then
                pTSFLyrics.Alignment = StringAlignment.Far
                pTSFLyrics.LineAlignment = StringAlignment.Center
            End If
            If valign = AlignmentOptions.VerticalAlignBottom And align = AlignmentOptions.HorizontalAlignLeft Then
                pTSFLyrics.Alignment = StringAlignment.Near
                pTSFLyrics.LineAlignment = StringAlignment.Far
            End If
            If valign = AlignmentOptions.VerticalAlignBottom And align = AlignmentOptions.HorizontalAlignCentre Then
                pTSFLyrics.Alignment = StringAlignment.Center
                pTSFLyrics.LineAlignment = StringAlignment.Far
            End If
            If valign = AlignmentOptions.VerticalAlignBottom And align = AlignmentOptions.HorizontalAlignRight Then
                pTSFLyrics.Alignment = StringAlignment.Far
                pTSFLyrics.LineAlignment = StringAlignment.Far
            End If

            pfonLyrics = New Font(sFontLyrics, sngFontSize, fsContent)

            ' animate lyrics if blnAnimate is true
            If mblnAnimate Then
                ' When the text plus its current offset reaches the bottom limit, the offset is
                ' pulled back by one and the direction reverses, so the animation bounces between
                ' the top and bottom limits.
                If gCanvas.MeasureString(mcSong.Verses(miPage), pfonLyrics, DisplayWidth - (OutlineWidth * 2)).Height + mintAnimateLines >= Me.Bounds.Height - (pintCHt + intMinFromTop) Then
                    mintAnimateLines -= 1
                    mintAnimateDir = -1
                End If
            End If
            If blnOutline Then
                pintLyricPxlSize = CInt(gCanvas.MeasureString(mcSong.Verses(miPage), pfonLyrics, DisplayWidth - CInt((OutlineWidth * 1.34) - pintAnimateLines)).Height)
            Else
                'measure without accounting for outline
                pintLyricPxlSize = CInt(gCanvas.MeasureString(mcSong.Verses(miPage), pfonLyrics, DisplayWidth - (OutlineWidth * 2)).Height)
            End If

            If mtINI.OHD.CopyrightOptions.DisplayType = CopyrightDisplay.BottomLastSlide Then
                If (((miCurrentSequence) = (mcSong.Sequence.Length - 1)) And (mcSong.DisplayOrder <> "")) Or (((miPage) = (mcSong.Verses.Length - 1)) And (mcSong.DisplayOrder = "")) Then
                    Dim sngCopyFontSize As Single = mtINI.OHD.CopyrightOptions.MaxFontSize * sngPixelScale
                    Dim pfonLyrics1 As New Font(sFontCp, sngCopyFontSize, iCopy)
                    Dim SizeCorrect As Boolean = False
                    ' Measure the string that we're displaying
                    ' Do it again until we get a size that will fit the screen...
                    While Not (gCanvas.MeasureString(pstrCopyright, pfonLyrics1).Width + (OutlineWidth * 2) <= DisplayWidth() And gCanvas.MeasureString(pstrCopyright, pfonLyrics1).Height <= Me.Bounds.Height - (intMinFromTop + pintLyricPxlSize + 10))
                        sngCopyFontSize = sngCopyFontSize - 1
                        ' If the next step would go below zero the size is clamped to 0.1 and the
                        ' loop ends, since Font rejects non-positive sizes.
                        If sngCopyFontSize - 1 < 0 Then
                            sngCopyFontSize = 0.1!
                            SizeCorrect = True
                        End If
                        pfonLyrics1 = New Font(sFontCp, sngCopyFontSize, iCopy)
                        If (sngCopyFontSize <= mtINI.OHD.CopyrightOptions.MinFontSize) OrElse SizeCorrect Then
                            Exit While
                        End If
                    End While
                    ' This new height changes only the lyric rectangle drawn next; the lyric font
                    ' size was already settled with the earlier footer height.
                    pintCHt = CInt(gCanvas.MeasureString(pstrCopyright, pfonLyrics1).Height)
                    pfonLyrics1.Dispose()
                End If
            End If
            ' The lyric rectangle starts below the header plus the animation offset, and its
            ' height is what remains above the footer; countdown tokens are replaced just before
            ' drawing.
            DrawText(gCanvas, PreProcessLyrics(mcSong.Verses(miPage)), pfonLyrics, pintLyricColour, OutlineWidth, intMinFromTop + mintAnimateLines, DisplayWidth - (OutlineWidth * 2), Me.Bounds.Height - (intMinFromTop + pintCHt) - mintAnimateLines, pTSFLyrics, IIf(blnOutline, blnOutline, pblnLyricOutline), pblnShadow)

            'we have song data
            If mcSong.SongID > 0 And Not mcSong.DisplayingCustom Then
                Select Case mtINI.OHD.CopyrightOptions.DisplayType
                    ' In the last-slide mode the footer is already handled, so no marker is drawn;
                    ' the None and all-slides modes draw it.
                    Case Is = CopyrightDisplay.BottomLastSlide 'This is because the cth is already done above
                    Case Else
                        Dim sWidthCCLI As Single
                        Using pfonCCLI As New Font(sFontLyrics, 12.0! * sngPixelScale, fsContent)
                            ' sWidthCCLI holds the height of an "E" at 12 points times the scale,
                            ' used to place the marker just above the footer.
                            sWidthCCLI = gCanvas.MeasureString("E", pfonCCLI, DisplayWidth).Height
                        End Using
                        'Draw 'E' so they don't forget to renew ccli!!
                        If ((((miCurrentSequence) = (mcSong.Sequence.Length - 1)) And (mcSong.DisplayOrder <> "")) Or (((miPage) = (mcSong.Verses.Length - 1)) And (mcSong.DisplayOrder = ""))) Then
                            pfonLyrics = New Font(sFontLyrics, 12.0! * sngPixelScale, iCopy)
                            ' The marker is right-aligned at the side margin and sits its own
                            ' height plus 2 pixels above the footer.
                            DrawText(gCanvas, "E", pfonLyrics, mtINI.OHD.Colours("Lyrics"), (DisplayWidth() - OutlineWidth) - CInt(gCanvas.MeasureString("E", pfonLyrics).Width), (Me.Bounds.Height - pintCHt) - CInt(sWidthCCLI) - 2, CInt(gCanvas.MeasureString("E", pfonLyrics).Width), pfonLyrics.Height, Nothing, IIf(blnOutline, True, mtINI.OHD.Fonts("Copyright").GetOutline), mtINI.OHD.Fonts("Copyright").GetShadow)
                        End If
                End Select
            End If
            pTSFLyrics.Dispose()
            pfonLyrics.Dispose()
        End If
        ' The old image is disposed only after the new one is assigned, so the control never shows
        ' a disposed image.
        Dim imgOldBack As Image = Me.BackgroundImage
        Me.BackgroundImage = pbmpBackground
        If imgOldBack IsNot Nothing Then imgOldBack.Dispose()

        ' Foldback displays also get the next page's first line after each draw.
        If mintDisplayType = DisplayTypes.Foldback Then
            Call FoldbackDisplayOptions()
        End If
        'Refresh the screen only every 10th time if anitmated
        If mblnAnimate Then
            ' Example: counts 1 through 9 suppress the event and the tenth draw, at count 0,
            ' raises it.
            mintRefreshCount = (mintRefreshCount + 1) Mod 10
            If mintRefreshCount <> 0 Then blnImageJustUpdated = False
        End If
        'Only post event if screen has been refreshed
        If blnImageJustUpdated Then
            RaiseEvent DisplayDouble()
        End If
        If pfonLyrics IsNot Nothing Then pfonLyrics.Dispose()
        gCanvas.Dispose()
    End Sub

    ''' <summary>
    ''' Computes the page after the current one and raises NextLine with its label and first line;
    ''' when there is none, or for non-positive IDs, an empty string is raised.
    ''' </summary>
    Private Sub FoldbackDisplayOptions()
        Dim pintPage As Integer = -1
        Dim pintSeq As Integer = -1
        Dim pstrLyricType As String = ""
        Dim strOutput As String = ""
        If mcSong.SongID > 0 Then  'we have song data
            'It's the same code - but the type remains the same
            'If it's an order song then get all the info we need
            If mcSong.DisplayOrder = "" Then
                ' Without a display order the next page is simply the following index, labelled
                ' "V" plus its one-based number. Example: miPage 2 of 5 gives page 3 and "V4".
                pintPage = miPage + 1
                If pintPage > (mcSong.Verses.Length - 1) Then
                    pintPage = -1
                End If
                pstrLyricType = "V" & (pintPage + 1).ToString
            Else    'no, it's a service order one
                ' With a display order the next sequence entry decides the page; pages of the
                ' "Lyrics" section get a "V" prefix before their verse type.
                pintSeq = miCurrentSequence + 1
                If pintSeq > (mcSong.Sequence.Length - 1) Then
                    pintSeq = -1
                End If
                If pintSeq >= 0 Then
                    pintPage = mcSong.SelectPage(mcSong.Sequence(pintSeq))
                    If mcSong.VerseLyricName(pintPage) = "Lyrics" Then
                        pstrLyricType = "V" & mcSong.VerseType(pintPage)
                    Else
                        pstrLyricType = mcSong.VerseType(pintPage)
                    End If
                End If
            End If
            If pintPage <> -1 Then

                strOutput = pstrLyricType & ": "
                '  work out the first line of the verse.
                If mcSong.Verses(pintPage).Contains(Environment.NewLine) Then
                    strOutput = strOutput & mcSong.Verses(pintPage).Substring(0, mcSong.Verses(pintPage).IndexOf(Environment.NewLine)).Trim
                Else
                    strOutput = strOutput & mcSong.Verses(pintPage).Trim
                End If
                '* and remove any comma at the end of the string.
                If strOutput.EndsWith(",") Or strOutput.EndsWith(":") Or strOutput.EndsWith(";") Then
                    strOutput = strOutput.Substring(0, strOutput.Length - 1)
                End If
                RaiseEvent NextLine(strOutput)
                Exit Sub
            Else
                RaiseEvent NextLine("")
                Exit Sub
            End If
        End If
        RaiseEvent NextLine("")
    End Sub

    ''' <summary>
    ''' Width of the drawing area, equal to the control's current bounds width.
    ''' </summary>
    Private Function DisplayWidth() As Integer
        Return Me.Bounds.Width
    End Function

    ''' <summary>
    ''' Measures text with a temporary font that is disposed after use, so the sizing loops do not
    ''' leave fonts behind.
    ''' </summary>
    Private Function MeasureWithFont(ByVal g As Graphics, ByVal text As String, ByVal fontName As String, ByVal size As Single, ByVal style As FontStyle) As SizeF
        Using f As New Font(fontName, size, style)
            Return g.MeasureString(text, f)
        End Using
    End Function

    ''' <summary>
    ''' Width-limited overload: the measured height includes line wrapping at that width.
    ''' </summary>
    Private Function MeasureWithFont(ByVal g As Graphics, ByVal text As String, ByVal fontName As String, ByVal size As Single, ByVal style As FontStyle, ByVal width As Integer) As SizeF
        Using f As New Font(fontName, size, style)
            Return g.MeasureString(text, f, width)
        End Using
    End Function

    ''' <summary>
    ''' Replaces the first {countdown:N} token with the current remaining time and enables the
    ''' refresh timer while such a token exists; text without a token disables it.
    ''' </summary>
    Private Function PreProcessLyrics(ByVal pstrLyrics As String) As String
        Dim ret As String
        Dim s As String = pstrLyrics
        Dim pstrCDown As String = ""
        ' The token is only recognised when a closing brace appears after the start of the text.
        If s.Contains("{countdown:") And s.IndexOf("}") > 0 Then
            If Not mblnAnimate Then
                If DisplayType <> DisplayTypes.Sample Then tmrRefresh.Enabled = True
            End If
            ' Cuts from "{countdown" through the next "}". Example: "Starts in {countdown:5}"
            ' gives "{countdown:5}", which is then replaced by text such as "4:59".
            pstrCDown = s.Substring(s.IndexOf("{countdown", StringComparison.OrdinalIgnoreCase), s.IndexOf("}", s.IndexOf("{countdown")) - s.IndexOf("{countdown") + 1)
            ' The end time is set only once per load, because GetSongInfo is what clears
            ' mstrCountdown; later draws reuse the running value.
            If mstrCountdown = "" Then SetUpCountdown(pstrCDown)
            s = s.Replace(pstrCDown, mstrCountdown)
        Else
            tmrRefresh.Enabled = False
        End If
        ret = s
        Return ret
    End Function
    ''' <summary>
    ''' Reads the minutes after the first colon, keeping the default of 3 if parsing throws, sets
    ''' the end time and fills in the starting text.
    ''' </summary>
    Private Sub SetUpCountdown(ByVal pstrText As String)
        Dim pintDuration As Integer = 3
        Try
            pintDuration = ValInt(pstrText.Split(CChar(":"))(1))
        Catch
        End Try
        mdteInitial = DateAndTime.Now.AddMinutes(pintDuration)
        Dim ts As TimeSpan = (mdteInitial - Now)
        ' Now is read again after the end time is set, so a 5 minute countdown can start as "4:59"
        ' rather than "5:00"; the "0;0" and "00;00" formats drop any minus sign.
        mstrCountdown = CInt(Math.Truncate(ts.TotalMinutes)).ToString("0;0") & ":" & ts.Seconds.ToString("00;00")
    End Sub

    ''' <summary>
    ''' Each tick updates the countdown text while time remains, moves the offset 2 pixels in the
    ''' current direction and redraws; at zero or below the direction turns downward again.
    ''' </summary>
    Private Sub tmrAnimate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrAnimate.Tick
        tmrAnimate.Enabled = False
        If mstrCountdown <> "" Then
            If mdteInitial >= Now Then
                Dim ts As TimeSpan = (mdteInitial - Now)
                mstrCountdown = CInt(Math.Truncate(ts.TotalMinutes)).ToString("0") & ":" & ts.Seconds.ToString("00")
            End If
        End If
        mintAnimateLines += (mintAnimateDir * 2)
        If mintAnimateLines <= 0 Then
            mintAnimateDir = 1
        End If
        ' Pending messages are processed before the redraw so input stays responsive while
        ' animating.
        Application.DoEvents()
        tmrAnimate.Enabled = True
        DrawSongLyrics()
    End Sub

    ''' <summary>
    ''' Updates the countdown text once the end time has not yet passed, then redraws, which calls
    ''' PreProcessLyrics and re-enables this timer while the token is still present.
    ''' </summary>
    Private Sub tmrRefresh_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRefresh.Tick
        tmrRefresh.Enabled = False
        If mstrCountdown <> "" Then
            If mdteInitial >= Now Then
                Dim ts As TimeSpan = (mdteInitial - Now)
                mstrCountdown = CInt(Math.Truncate(ts.TotalMinutes)).ToString("0") & ":" & ts.Seconds.ToString("00")
            End If
        End If
        Application.DoEvents()
        tmrRefresh.Enabled = False
        DrawSongLyrics()
    End Sub

    ''' <summary>
    ''' Any pointer movement shows the cursor and starts tmrCursor, whose tick hides it again;
    ''' repeated events at the same position do nothing.
    ''' </summary>
    Private Sub ctlDisplay_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Dim x As Single
        Dim y As Single
        x = eventArgs.X
        y = eventArgs.Y

        '  If mouse motion then show cursor on window
        If mlngOldX <> x Or mlngOldY <> y Then
            If Not mblnCursor Then
                CursorState = True
                tmrCursor.Enabled = True
            End If
        End If
        mlngOldX = CInt(x)
        mlngOldY = CInt(y)
    End Sub

    Private Sub ctlDisplay_MouseEnter(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.MouseEnter
        RaiseEvent DisplayMouseEnter(Me, eventArgs)
    End Sub

    Private Sub ctlDisplay_MouseLeave(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.MouseLeave
        ' Leaving the control stops the hide timer except in sample previews, so a shown cursor
        ' stays visible.
        If mintDisplayType <> DisplayTypes.Sample Then
            tmrCursor.Enabled = False
        End If
        RaiseEvent DisplayMouseLeave(Me, eventArgs)
    End Sub

    ''' <summary>
    ''' Mouse-up events are forwarded so the host decides how clicks page the display.
    ''' </summary>
    Private Sub DoMousePaging(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        RaiseEvent MousePaging(eventSender, eventArgs)
    End Sub

    Private Sub tmrCursor_Tick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles tmrCursor.Tick
        tmrCursor.Enabled = False
        If mblnCursor Then
            CursorState = False
        End If
    End Sub

    ''' <summary>
    ''' Jumps straight to the page that SelectPage returns for the given label, without touching the
    ''' sequence position or redrawing.
    ''' </summary>
    Public WriteOnly Property DisplayPage As String
        Set(value As String)
            miPage = mcSong.SelectPage(value)
        End Set
    End Property

    ''' <summary>
    ''' In debug animation mode Z and A lengthen or shorten the animation interval by 10 ms; every
    ''' other key is suppressed here and forwarded through DisplayKeyDown.
    ''' </summary>
    Private Sub ctlDisplay_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        'debug only
        If mblnDebug = True And mblnAnimate Then
            If e.KeyCode = Keys.Z Then
                tmrAnimate.Interval += 10
                e.SuppressKeyPress = True
                Exit Sub
            ElseIf e.KeyCode = Keys.A Then
                tmrAnimate.Interval -= 10
                e.SuppressKeyPress = True
                Exit Sub
            End If
        End If

        e.SuppressKeyPress = True
        e.Handled = True
        RaiseEvent DisplayKeyDown(sender, e)
    End Sub

    ''' <summary>
    ''' Draws text in up to three layers: an optional shadow, an optional outline, then the coloured
    ''' text on top, all within the same rectangle and format.
    ''' </summary>
    Private Sub DrawText(ByRef gCanvas As System.Drawing.Graphics, ByVal pstrText As String, ByRef fon As Font, ByVal piColour As Integer, ByVal pX As Integer, ByVal py As Integer, ByVal pWidth As Integer, ByVal pHeight As Integer, ByRef sf As StringFormat, ByVal pblnOutline As Boolean, ByVal pblnShadow As Boolean)
        ' The shadow offset depends on font size: 5 pixels from 20 up, 3 from 15 to under 20, and
        ' 2 below 15.
        Dim pintSpace As Integer = 5
        If fon.Size < 20 Then pintSpace = 3
        If fon.Size < 15 Then pintSpace = 2

        If pblnShadow Then
            'Backing, shadow:
            Using gdiBrush As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(30, 30, 30)))  'near-black
                gCanvas.DrawString(pstrText, fon, gdiBrush, New RectangleF(pX + pintSpace, py + pintSpace, pWidth, pHeight), sf)
            End Using
        End If

        If pblnOutline Then
            '20090626.Faster outline code for the lyrics.
            Dim pintOutlineWidth As Integer = 2
            If fon.Size < 15 Then
                pintOutlineWidth = 1
            End If
            Using gdiBrush As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
                '20090707.replace FillRectangle with DrawString. FillRectangle gives overlap outline when black background.
                'background, corners of the boundary (96.6ms)
                gCanvas.DrawString(pstrText, fon, gdiBrush, New RectangleF(pX - pintOutlineWidth, py, pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, gdiBrush, New RectangleF(pX + pintOutlineWidth, py, pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, gdiBrush, New RectangleF(pX, py + pintOutlineWidth, pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, gdiBrush, New RectangleF(pX, py - pintOutlineWidth, pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, gdiBrush, New RectangleF(pX - pintOutlineWidth, py - pintOutlineWidth, pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, gdiBrush, New RectangleF(pX + pintOutlineWidth, py + pintOutlineWidth, pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, gdiBrush, New RectangleF(pX - pintOutlineWidth, py + pintOutlineWidth, pWidth, pHeight), sf)
                gCanvas.DrawString(pstrText, fon, gdiBrush, New RectangleF(pX + pintOutlineWidth, py - pintOutlineWidth, pWidth, pHeight), sf)
            End Using
        End If

        Using gdiBrush As Brush = New SolidBrush(ColorTranslator.FromOle(piColour))
            gCanvas.DrawString(pstrText, fon, gdiBrush, New RectangleF(pX, py, pWidth, pHeight), sf)
        End Using

    End Sub

    ''' <summary>
    ''' Moves to the next page; on the last page it either wraps to page 0 when the message loops or
    ''' stops and raises a Down key so the host can move on.
    ''' </summary>
    Private Sub tmrAutoAdvance_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrAutoAdvance.Tick
        If miPage < mcSong.Verses.Length - 1 Then
            miPage += 1
        Else
            ' A page index already beyond the last page matches neither branch and just redraws.
            If miPage = mcSong.Verses.Length - 1 Then
                If mblnLoop Then
                    miPage = 0
                Else
                    tmrAutoAdvance.Enabled = False
                    RaiseEvent DisplayKeyDown(sender, New System.Windows.Forms.KeyEventArgs(Keys.Down))
                    Exit Sub
                End If

            End If
        End If
        Application.DoEvents()
        DrawSongLyrics()
    End Sub
    ''' <summary>
    ''' Returns "hh:m:ss" (for example, "00:4:05") while the countdown runs, and "" once it has
    ''' passed or when no countdown is set.
    ''' </summary>
    Public Function GetCountdown() As String
        ' GetSongInfo puts the end time an hour in the past for non-custom content, so this branch
        ' is skipped and the result is empty. Example: 1 h 2 min 3 s left gives "01:2:03".
        If mdteInitial >= Now Then
            Dim ts As TimeSpan = (mdteInitial - Now)
            GetCountdown = CInt(Math.Truncate(ts.TotalHours)).ToString("00") & ":" & ts.Minutes.ToString("0;0") & ":" & ts.Seconds.ToString("00;00")
        Else
            GetCountdown = ""
        End If
    End Function

    ''' <summary>
    ''' Copies the selected monitor every interval, scales it to the control size and swaps it in as
    ''' the background, disposing the old frame and the full-size copy.
    ''' </summary>
    Private Sub mPPTimer_Tick(sender As System.Object, e As System.EventArgs) Handles mPPTimer.Tick
        Dim newbmp As New Bitmap(Screen.AllScreens(mintMainDisplay).Bounds.Width, Screen.AllScreens(mintMainDisplay).Bounds.Height)
        Using TSG As Graphics = Graphics.FromImage(newbmp)
            TSG.CopyFromScreen(Screen.AllScreens(mintMainDisplay).Bounds.Location, Point.Empty, Screen.AllScreens(mintMainDisplay).Bounds.Size)
        End Using
        Dim scaledbmp As New Bitmap(Me.Width, Me.Height)
        Dim bmpGraph As Graphics = Graphics.FromImage(scaledbmp)
        bmpGraph.DrawImage(newbmp, 0, 0, Me.Width, Me.Height)
        Dim imgOldBack As Image = Me.BackgroundImage
        Me.BackgroundImage = scaledbmp
        If imgOldBack IsNot Nothing Then imgOldBack.Dispose()
        bmpGraph.Dispose()
        newbmp.Dispose()
        miGCCounter += 1
        ' With the 2000 ms interval a full collection runs about every 20 seconds to release the
        ' large bitmaps.
        If miGCCounter >= 10 Then
            miGCCounter = 0
            GC.Collect()
        End If
    End Sub
#End Region

End Class
