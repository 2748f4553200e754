Option Compare Text
Option Explicit On

''' <summary>
''' The full-screen projection window for one monitor. The operator window (frmOverheadDisplay)
''' creates one per "Front of house" or "Foldback display" monitor, sets Destination to the entry
''' to show (a song ID, or a DisplayDestinations value) and calls RefreshSong. The page itself is
''' drawn by CtlDisplay1; this window pages through it, takes the keys and the mouse, and tells the
''' operator window through its events when an item ends or another one is wanted.
''' </summary>
Public Class frmDisplay

#Region "Events"
    ''' <summary>Paged back past the first page of the item.</summary>
    Public Event SongBack(ByVal ScreenIndex As Integer)
    ''' <summary>Paged on past the last page of the item.</summary>
    Public Event SongEnd()
    Public Event PreviousSong(ByVal ScreenIndex As Integer)
    Public Event NextSong(ByVal ScreenIndex As Integer)
    ''' <summary>A number key chose item pintIndex (1 = the first item).</summary>
    Public Event SelectSong(ByVal pintIndex As Integer)
    ''' <summary>Ctrl+X: end the display.</summary>
    Public Event Abort()
    ''' <summary>A key moved this display's page, so the other displays follow it.</summary>
    Public Event PageChange(ByVal ScreenIndex As Integer, ByVal KeyCode As Keys, ByVal Shift As Boolean, ByVal Control As Boolean, ByVal Alt As Boolean)
    Public Event CheckForBackgroundImage(ByVal BkType As BackgroundImageType, ByVal PageRef As String)
    ''' <summary>The page has been redrawn, so the operator preview can copy it.</summary>
    Public Event DisplayDouble()
#End Region

#Region "Variables"
    Private mintDestination As Integer
    Private mintScreenIndex As Integer
    Private mblnSingleSong As Boolean
    Private mblnNonMainDisplay As Boolean
    Private mblnLastPage As Boolean
    Private mstrNextItem As String = ""
    Private mstrTimeRemaining As String = "--:--:--"
#End Region

#Region "Properties"
    Public Property DisplayType() As DisplayTypes
        Get
            Return CtlDisplay1.DisplayType
        End Get
        Set(ByVal value As DisplayTypes)
            CtlDisplay1.DisplayType = value
            ' Only a foldback monitor shows the next line, the next item and the time left.
            pnlFoldback.Visible = (value = DisplayTypes.Foldback)
            tmrFoldback.Enabled = pnlFoldback.Visible
        End Set
    End Property

    ''' <summary>
    ''' The screen index of the main (front of house) display, which a running slide show is
    ''' copied from.
    ''' </summary>
    Public Property MainDisplay() As Integer
        Get
            Return CtlDisplay1.MainDisplay
        End Get
        Set(ByVal value As Integer)
            CtlDisplay1.MainDisplay = value
        End Set
    End Property

    ''' <summary>
    ''' Set when one song is shown from the song form: there are no other items to move to, so
    ''' the item keys are ignored.
    ''' </summary>
    Public Property SingleSong() As Boolean
        Get
            Return mblnSingleSong
        End Get
        Set(ByVal value As Boolean)
            mblnSingleSong = value
        End Set
    End Property

    ''' <summary>
    ''' Set when there is more than one monitor, so this window does not sit over the operator
    ''' window: it then opens without taking the keyboard from it.
    ''' </summary>
    Public Property NonMainDisplay() As Boolean
        Get
            Return mblnNonMainDisplay
        End Get
        Set(ByVal value As Boolean)
            mblnNonMainDisplay = value
        End Set
    End Property

    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return mblnNonMainDisplay
        End Get
    End Property

    Public Property ScreenIndex() As Integer
        Get
            Return mintScreenIndex
        End Get
        Set(ByVal value As Integer)
            mintScreenIndex = value
        End Set
    End Property

    ''' <summary>
    ''' What to show: a song ID (greater than 0) or a DisplayDestinations value. RefreshSong
    ''' loads it.
    ''' </summary>
    Public Property Destination() As Integer
        Get
            Return mintDestination
        End Get
        Set(ByVal value As Integer)
            mintDestination = value
        End Set
    End Property

    ''' <summary>
    ''' The entry is the last one of the running order ("Press CTRL+X to exit" on a blank page).
    ''' </summary>
    Public WriteOnly Property LastSequence() As Boolean
        Set(ByVal value As Boolean)
            CtlDisplay1.LastSequence = value
        End Set
    End Property

    ''' <summary>
    ''' When set, the next RefreshSong opens the item on its last page (stepping back into it).
    ''' </summary>
    Public Property LastPage() As Boolean
        Get
            Return mblnLastPage
        End Get
        Set(ByVal value As Boolean)
            mblnLastPage = value
        End Set
    End Property

    ''' <summary>
    ''' Position in the song's display order. Setting it shows that page.
    ''' </summary>
    Public Property CurrentSequence() As Integer
        Get
            Return CtlDisplay1.CurrentSequence
        End Get
        Set(ByVal value As Integer)
            If Not HasSequence Then Exit Property
            If value < 0 Or value > CtlDisplay1.Song.Sequence.Length - 1 Then Exit Property
            ShowSequence(value)
        End Set
    End Property

    ''' <summary>
    ''' True when the song on display follows a display order.
    ''' </summary>
    Public ReadOnly Property HasSequence() As Boolean
        Get
            Return ShowingSong() AndAlso CtlDisplay1.Song.DisplayOrder <> "" AndAlso CtlDisplay1.Song.Sequence IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' The display order as space-separated labels, for example "1 C 2 C".
    ''' </summary>
    Public ReadOnly Property SongSequence() As String
        Get
            If Not HasSequence Then Return ""
            Return Join(CtlDisplay1.Song.Sequence, " ")
        End Get
    End Property

    ''' <summary>
    ''' All pages of the item as RTF, with "[*mark*]" at the page on display; "" for a blank,
    ''' media or slide show entry.
    ''' </summary>
    Public ReadOnly Property rtfLyrics() As String
        Get
            If Not ShowingSong() Then Return ""
            Return CtlDisplay1.Song.RTFLyrics(CtlDisplay1.Page)
        End Get
    End Property

    ''' <summary>
    ''' Time left of the media playing, "HH:mm:ss" or "--:--:--" (foldback monitors).
    ''' </summary>
    Public Property TimeRemaining() As String
        Get
            Return mstrTimeRemaining
        End Get
        Set(ByVal value As String)
            mstrTimeRemaining = value
            lblTimeRemaining.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The next item of the running order (foldback monitors).
    ''' </summary>
    Public Property NextItem() As String
        Get
            Return mstrNextItem
        End Get
        Set(ByVal value As String)
            mstrNextItem = value
            lblNextItem.Text = IIf(value = "", "", "Next: " & value).ToString
        End Set
    End Property
#End Region

#Region "Showing items and pages"
    ''' <summary>
    ''' With pblnNewItem, loads Destination afresh (on its first page, or on its last page when
    ''' LastPage is set); otherwise redraws the page on display.
    ''' </summary>
    Public Sub RefreshSong(ByVal pblnNewItem As Boolean)
        If Not pblnNewItem AndAlso CtlDisplay1.Song IsNot Nothing Then
            CtlDisplay1.DrawSongLyrics()
            Exit Sub
        End If
        ' A blank page shows the default background, not the image of the page before it.
        If mintDestination < 0 Then
            Dim strImage As String = GetImageName(BackgroundImageType.Song, "", "").Trim
            INIFile.OHD.BGImage = IIf(strImage = "", "", IO.Path.Combine(INIFile.ImagePath, strImage)).ToString
        End If
        Dim cSong As New clsSong
        cSong.SongID = mintDestination
        CtlDisplay1.SetSong(cSong)
        CtlDisplay1.LastPage = mblnLastPage
        mblnLastPage = False
        CtlDisplay1.RefreshSong()
    End Sub

    ''' <summary>
    ''' Shows the page whose label is pstrPageRef, for example "1", "C" or "C2" (the labels of the
    ''' operator's lyrics view).
    ''' </summary>
    Public Sub ChangePage(ByVal pstrPageRef As String)
        If CtlDisplay1.Song Is Nothing OrElse CtlDisplay1.Song.SongID <> mintDestination Then RefreshSong(True)
        If Not ShowingSong() OrElse pstrPageRef.Trim = "" Then Exit Sub
        Dim intPage As Integer = FindPage(pstrPageRef.Trim)
        If intPage < 0 Then Exit Sub
        If HasSequence Then
            ' The first place in the display order that shows this page.
            For intSeq As Integer = 0 To CtlDisplay1.Song.Sequence.Length - 1
                If CtlDisplay1.Song.SelectPage(CtlDisplay1.Song.Sequence(intSeq)) = intPage Then
                    CtlDisplay1.CurrentSequence = intSeq
                    Exit For
                End If
            Next
        End If
        CtlDisplay1.Page = intPage
        CtlDisplay1.DrawSongLyrics()
    End Sub

    ''' <summary>
    ''' Page index for a label: a verse type ("1", "C1", or "C" for "C1"), or the label the lyrics
    ''' view shows (the section's display code plus its number). -1 when there is none.
    ''' </summary>
    Private Function FindPage(ByVal pstrPageRef As String) As Integer
        Dim cSong As clsSong = CtlDisplay1.Song
        Dim intPage As Integer = cSong.SelectPage(pstrPageRef)
        If intPage >= 0 Then Return intPage
        For intPage = 0 To cSong.VerseType.Length - 1
            For Each cSection As clsLyricSection In gcLyric.Sections
                If cSong.VerseLyricName(intPage) = cSection.Name AndAlso cSection.DisplayCode <> "" Then
                    Dim strLabel As String = cSection.DisplayCode
                    If cSong.SelectPage(cSection.KeyChar & "2") > 0 Then strLabel &= cSong.VerseType(intPage).Substring(1)
                    If strLabel = pstrPageRef Then Return intPage
                End If
            Next
        Next
        Return -1
    End Function

    Private Function ShowingSong() As Boolean
        Return mintDestination > 0 AndAlso CtlDisplay1.Song IsNot Nothing AndAlso CtlDisplay1.Song.SongID > 0 AndAlso CtlDisplay1.Song.Verses IsNot Nothing
    End Function

    Private Sub ShowSequence(ByVal pintSequence As Integer)
        CtlDisplay1.CurrentSequence = pintSequence
        Dim intPage As Integer = CtlDisplay1.Song.SelectPage(CtlDisplay1.Song.Sequence(pintSequence))
        If intPage >= 0 Then CtlDisplay1.Page = intPage
        CtlDisplay1.DrawSongLyrics()
    End Sub

    ''' <summary>
    ''' Moves pintStep pages (through the display order when the song has one). Returns False,
    ''' without moving, when that would leave the item.
    ''' </summary>
    Private Function MovePage(ByVal pintStep As Integer) As Boolean
        If Not ShowingSong() Then Return False
        If HasSequence Then
            Dim intSeq As Integer = CtlDisplay1.CurrentSequence + pintStep
            If intSeq < 0 Or intSeq > CtlDisplay1.Song.Sequence.Length - 1 Then Return False
            ShowSequence(intSeq)
        Else
            Dim intPage As Integer = CtlDisplay1.Page + pintStep
            If intPage < 0 Or intPage > CtlDisplay1.Song.Verses.Length - 1 Then Return False
            CtlDisplay1.Page = intPage
            CtlDisplay1.DrawSongLyrics()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Goes to the first (pblnLast False) or last page of the item.
    ''' </summary>
    Private Sub GotoEnd(ByVal pblnLast As Boolean)
        If Not ShowingSong() Then Exit Sub
        If HasSequence Then
            ShowSequence(IIf(pblnLast, CtlDisplay1.Song.Sequence.Length - 1, 0))
        Else
            CtlDisplay1.Page = IIf(pblnLast, CtlDisplay1.Song.Verses.Length - 1, 0)
            CtlDisplay1.DrawSongLyrics()
        End If
    End Sub
#End Region

#Region "Keys and mouse"
    ''' <summary>
    ''' Acts on a key. Next page: Page Down, Down, Right, Space or Enter; previous page: Page Up,
    ''' Up, Left or Backspace (past either end the operator is told to move to the next or
    ''' previous item). Ctrl+X ends the display. Unless "Simplified keyboard navigation" is set:
    ''' Home and End go to the first and last page, Ctrl with a next/previous key moves a whole
    ''' item, 1-9 choose an item and a section key (for example C) shows that section.
    ''' A key passed on from another display (pblnFromOther) only moves this display's page.
    ''' </summary>
    Public Sub PassKeyDown(ByVal KeyCode As Keys, ByVal Shift As Boolean, ByVal Control As Boolean, ByVal Alt As Boolean, Optional ByVal pblnFromOther As Boolean = False)
        Dim blnSimple As Boolean = INIFile.OHD.SimpleKeyboard
        Dim blnMoved As Boolean = False

        If Control And KeyCode = Keys.X Then
            If Not pblnFromOther Then RaiseEvent Abort()
            Exit Sub
        End If

        Select Case KeyCode
            Case Keys.Next, Keys.Down, Keys.Right, Keys.Space, Keys.Return
                If Control And Not blnSimple Then
                    If Not pblnFromOther And Not mblnSingleSong Then RaiseEvent NextSong(mintScreenIndex)
                    Exit Sub
                End If
                blnMoved = MovePage(1)
                If Not blnMoved And Not pblnFromOther Then
                    RaiseEvent SongEnd()
                    Exit Sub
                End If
            Case Keys.Prior, Keys.Up, Keys.Left, Keys.Back
                If Control And Not blnSimple Then
                    If Not pblnFromOther And Not mblnSingleSong Then RaiseEvent PreviousSong(mintScreenIndex)
                    Exit Sub
                End If
                blnMoved = MovePage(-1)
                If Not blnMoved And Not pblnFromOther Then
                    ' This display opens the previous item on its last page; the operator window
                    ' does the same for the others.
                    mblnLastPage = True
                    RaiseEvent SongBack(mintScreenIndex)
                    Exit Sub
                End If
            Case Keys.Home, Keys.End
                If blnSimple Then Exit Sub
                GotoEnd(KeyCode = Keys.End)
                blnMoved = True
            Case Keys.D1 To Keys.D9, Keys.NumPad1 To Keys.NumPad9
                If blnSimple Or pblnFromOther Or mblnSingleSong Then Exit Sub
                RaiseEvent SelectSong(CInt(IIf(KeyCode >= Keys.NumPad1, KeyCode - Keys.NumPad0, KeyCode - Keys.D0)))
                Exit Sub
            Case Keys.A To Keys.Z
                If blnSimple Or Control Or Alt Or Not ShowingSong() Then Exit Sub
                For Each cSection As clsLyricSection In gcLyric.Sections
                    If cSection.KeyChar <> "" AndAlso cSection.KeyChar = ChrW(KeyCode).ToString Then
                        ChangePage(cSection.KeyChar)
                        blnMoved = True
                        Exit For
                    End If
                Next
        End Select

        If blnMoved And Not pblnFromOther Then RaiseEvent PageChange(mintScreenIndex, KeyCode, Shift, Control, Alt)
    End Sub

    Private Sub frmDisplay_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' The form sees the key first (KeyPreview); marking it handled keeps CtlDisplay1 from
        ' passing the same key on again.
        e.Handled = True
        e.SuppressKeyPress = True
        PassKeyDown(e.KeyCode, e.Shift, e.Control, e.Alt)
    End Sub

    Private Sub frmDisplay_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        e.Handled = True
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' Keys CtlDisplay1 raises itself: an auto-advancing message that has run out moves on. Every
    ''' display runs its own timer, so only the main display tells the operator.
    ''' </summary>
    Private Sub CtlDisplay1_DisplayKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CtlDisplay1.DisplayKeyDown
        PassKeyDown(e.KeyCode, e.Shift, e.Control, e.Alt, mintScreenIndex <> CtlDisplay1.MainDisplay)
    End Sub

    ''' <summary>
    ''' A left click shows the next page and a right click the previous one.
    ''' </summary>
    Private Sub CtlDisplay1_MousePaging(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles CtlDisplay1.MousePaging
        If eventArgs.Button = MouseButtons.Left Then PassKeyDown(Keys.Next, False, False, False)
        If eventArgs.Button = MouseButtons.Right Then PassKeyDown(Keys.Prior, False, False, False)
    End Sub
#End Region

#Region "Passing on CtlDisplay1's events"
    Private Sub CtlDisplay1_CheckForBackgroundImage(ByVal BkType As BackgroundImageType, ByVal PageRef As String) Handles CtlDisplay1.CheckForBackgroundImage
        RaiseEvent CheckForBackgroundImage(BkType, PageRef)
    End Sub

    Private Sub CtlDisplay1_DisplayDouble() Handles CtlDisplay1.DisplayDouble
        RaiseEvent DisplayDouble()
    End Sub

    Private Sub CtlDisplay1_NextLine(ByVal line As String) Handles CtlDisplay1.NextLine
        lblNextLine.Text = line
    End Sub
#End Region

#Region "Window"
    Private Sub frmDisplay_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CtlDisplay1.Settings = INIFile
        CtlDisplay1.Presentation = True
        FillScreen()
    End Sub

    Private Sub frmDisplay_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        FillScreen()
    End Sub

    ''' <summary>
    ''' Covers the whole of monitor ScreenIndex. A borderless window the size of the screen looks
    ''' the same as a maximised one, and it lands on the right monitor even where maximising is
    ''' left to a window manager that places it elsewhere (or to none at all).
    ''' </summary>
    Private Sub FillScreen()
        If mintScreenIndex < 0 Or mintScreenIndex >= Screen.AllScreens.Length Then Exit Sub
        If WindowState <> FormWindowState.Normal Then WindowState = FormWindowState.Normal
        Bounds = Screen.AllScreens(mintScreenIndex).Bounds
    End Sub

    Private Sub frmDisplay_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If WindowState = FormWindowState.Minimized Then Exit Sub
        ' The foldback lines take an eighth of the height each, in text to fit.
        pnlFoldback.Height = Math.Max(40, ClientSize.Height \ 4)
        Dim sngSize As Single = Math.Max(8.0!, pnlFoldback.Height / 2.0! * 0.55!)
        Dim fonFoldback As New Font(FontFamily.GenericSansSerif, sngSize, FontStyle.Bold, GraphicsUnit.Pixel)
        lblNextLine.Font = fonFoldback
        lblNextItem.Font = fonFoldback
        lblTimeRemaining.Font = fonFoldback
        lblNextItem.Height = pnlFoldback.Height \ 2
        lblTimeRemaining.Width = ClientSize.Width \ 5
    End Sub

    Private Sub CtlDisplay1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlDisplay1.Resize
        If CtlDisplay1.Song IsNot Nothing And CtlDisplay1.Width > 0 And CtlDisplay1.Height > 0 Then CtlDisplay1.DrawSongLyrics()
    End Sub

    ''' <summary>
    ''' While no media time is given, a foldback monitor shows the countdown of the message on
    ''' display.
    ''' </summary>
    Private Sub tmrFoldback_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrFoldback.Tick
        If mstrTimeRemaining = "" Or mstrTimeRemaining = "--:--:--" Then
            Dim strCountdown As String = CtlDisplay1.GetCountdown()
            lblTimeRemaining.Text = IIf(strCountdown = "", mstrTimeRemaining, strCountdown).ToString
        End If
    End Sub

    Private Sub frmDisplay_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        tmrFoldback.Enabled = False
        CtlDisplay1.tmrCursor.Enabled = False
    End Sub
#End Region

End Class
