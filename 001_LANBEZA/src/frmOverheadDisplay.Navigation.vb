' Navigation for the overhead display form. It moves a shared selected index (mlngSelected)
' through the lstOverheads list in answer to events raised by the open frmDisplay windows in
' maDisplay. It also loads a requested meeting or song and tears everything down on abort.
' ProcessDisplay is the common end point: it pushes the chosen item's IntegerValue to every
' display as its Destination and moves the highlight. It starts or stops the media player or
' PowerPoint for items valued -5 or -4. When called with destination 0 it needs mlngSelected to be
' a valid index.
Option Compare Text
#Region "Imports"

Option Strict On
Option Explicit On
Option Infer Off

Imports System.Windows.Forms

#End Region

Partial Public Class frmOverheadDisplay
    Inherits frmBaseForm

#Region "Properties and Attributes"

    'Media Control
    Private WithEvents frmMedia As frmMedia
    ''' <summary>
    ''' Each PowerPoint item gets a new instance. It is aborted and set to Nothing as soon as any
    ''' item that is not PowerPoint is displayed.
    ''' </summary>
    Private WithEvents cPP As clsPowerpoint
    Private WithEvents cMessageOptionsPopup As Popup
    Private WithEvents mcMessageOptions As ctlMessageOptions
    Public Property Secondary() As Boolean
        Get
            Secondary = mblnSecondary
        End Get
        Set(ByVal value As Boolean)
            mblnSecondary = value
        End Set
    End Property
    Public Property LoadMeetingID() As Integer
        Get
            LoadMeetingID = mlngMeetingID
        End Get
        Set(ByVal value As Integer)
            ' The list is refilled only when it is empty. A list that already holds entries is
            ' searched as it stands.
            If ctlList.List.Items.Count = 0 Then
                cmdMeetings.PerformClick()
            End If
            ' Clearing the song ID leaves only the meeting ID nonzero, and ProcessAbort later
            ' closes the form because of it.
            mlngSongID = 0
            mlngMeetingID = value
            ' Only the first item whose IntegerValue matches is selected and added. If nothing
            ' matches, nothing is added, but the ID is still kept.
            For I As Integer = 0 To ctlList.List.Items.Count - 1
                If (CType(ctlList.List.Items(I), clsListItem).IntegerValue = mlngMeetingID) Then
                    ctlList.List.SelectedIndex = I
                    cmdAddItem_Click(Nothing, Nothing)
                    Exit For
                End If
            Next I
        End Set
    End Property
    Public Property LoadSongID() As Integer
        Get
            LoadSongID = mlngSongID
        End Get
        Set(ByVal value As Integer)
            If ctlList.List.Items.Count = 0 Then
                cmdAllSongs.PerformClick()
            End If
            ' The mirror of LoadMeetingID: the song ID is kept and the meeting ID is cleared.
            mlngSongID = value
            mlngMeetingID = 0
            For I As Integer = 0 To ctlList.List.Items.Count - 1
                If (CType(ctlList.List.Items(I), clsListItem).IntegerValue = mlngSongID) Then
                    ctlList.List.SelectedIndex = I
                    cmdAddItem_Click(Nothing, Nothing)
                    Exit For
                End If
            Next I
        End Set
    End Property
#End Region

#Region "Procedures"

    ''' <summary>
    ''' Setting HighlightItem to -1 removes the highlight when nothing is selected or nothing is
    ''' being displayed. The foldback's next item is updated only when a real item is highlighted.
    ''' </summary>
    Private Sub RepositionMarker()
        If mlngSelected = -1 Or mblnDisplaying = False Then
            lstOverheads.HighlightItem = -1
            lstOverheads.Refresh()
            Exit Sub
        End If
        lstOverheads.HighlightItem = mlngSelected
        lstOverheads.Refresh()
        SetFoldbackNextItem()
    End Sub
    ''' <summary>
    ''' Replays the key on every display except the one that raised the event, so displays on other
    ''' screens stay on the same page.
    ''' </summary>
    Public Sub ProcessPageChange(ScreenIndex As Integer, KeyCode As System.Windows.Forms.Keys, Shift As Boolean, Control As Boolean, Alt As Boolean)
        For Each display As frmDisplay In maDisplay
            If display.ScreenIndex <> ScreenIndex Then
                display.PassKeyDown(KeyCode, Shift, Control, Alt, True)
            End If
        Next
    End Sub
    Public Sub ProcessSongEnd()
        ' On the last item this does nothing, so the show stops there rather than wrapping.
        If mlngSelected < lstOverheads.Items.Count - 1 Then
            mlngSelected += 1
            ProcessDisplay()
        End If
    End Sub
    Public Sub ProcessSongBack(ScreenIndex As Integer)
        If mlngSelected > 0 Then
            mlngSelected -= 1
            ' Every display except the sender gets LastPage set before the shared refresh in
            ' ProcessDisplay.
            For Each display As frmDisplay In maDisplay
                If display.ScreenIndex <> ScreenIndex Then
                    display.LastPage = True
                End If
            Next
            ProcessDisplay()
        End If
    End Sub
    Public Sub ProcessPreviousSong(ScreenIndex As Integer)
        If mlngSelected > 0 Then
            ' With black pages on, a song item needs an extra step back past the black page. For
            ' example, index 2 (a song) goes to 1, then to 0. From a black page at 3 there is only
            ' one step, to 2.
            If chkBlack.Checked = True And lstOverheads.Items(mlngSelected).ToString <> mstrBlackPage Then
                mlngSelected -= 1
            End If
            If mlngSelected > 0 Then mlngSelected -= 1
            ProcessDisplay()
        End If
    End Sub
    Public Sub ProcessNextSong(ScreenIndex As Integer)
        If mlngSelected < lstOverheads.Items.Count - 1 Then
            ' Mirror of ProcessPreviousSong. From a song at 2 with black pages on, the index goes
            ' to 3 and then to 4. Each step stays within the last index.
            If chkBlack.Checked = True And lstOverheads.Items(mlngSelected).ToString <> mstrBlackPage Then
                mlngSelected += 1
            End If
            If mlngSelected < lstOverheads.Items.Count - 1 Then mlngSelected += 1
            ProcessDisplay()
        End If
    End Sub
    Public Sub ProcessSelectSong(pintIndex As Integer)
        ' pintIndex is treated as a 1-based song number. Without black pages the target is
        ' pintIndex-1. With black pages it is 2*pintIndex-1, because songs and black pages
        ' alternate, so song 3 lands on index 5.
        If pintIndex < lstOverheads.Items.Count - 1 Then
            Dim lngTarget As Integer = pintIndex - 1
            If chkBlack.CheckState = System.Windows.Forms.CheckState.Checked Then
                lngTarget = (pintIndex * 2) - 1
            End If
            If lngTarget < lstOverheads.Items.Count Then
                mlngSelected = lngTarget
                ProcessDisplay()
            End If
        End If
    End Sub
    Public Sub ProcessAbort()
        Dim MyBitmap As Bitmap
        Dim MyBitmap2 As Bitmap

        mblnDisplaying = False
        mlngSelected = -1
        RepositionMarker()

        ' All nine handlers are detached before each display closes, so a closing or closed
        ' display can no longer call navigation methods on this form.
        For Each display As frmDisplay In maDisplay
            RemoveHandler display.SongBack, AddressOf ProcessSongBack
            RemoveHandler display.SongEnd, AddressOf ProcessSongEnd
            RemoveHandler display.PreviousSong, AddressOf ProcessPreviousSong
            RemoveHandler display.NextSong, AddressOf ProcessNextSong
            RemoveHandler display.SelectSong, AddressOf ProcessSelectSong
            RemoveHandler display.Abort, AddressOf ProcessAbort
            RemoveHandler display.PageChange, AddressOf ProcessPageChange
            RemoveHandler display.CheckForBackgroundImage, AddressOf CheckForBackgroundImage
            RemoveHandler display.DisplayDouble, AddressOf DisplayDouble
            display.Close()
        Next

        ' With the collection empty, later calls to ProcessDisplay and ProcessPageChange have no
        ' displays to drive.
        maDisplay.Clear()

        ' The preview boxes get blank bitmaps sized to their current bounds: white for the canvas,
        ' and the box's own back color for the sequence box.
        MyBitmap = New Bitmap(pbCanvas.Bounds.Width, pbCanvas.Bounds.Height)
        Dim g As Graphics = Graphics.FromImage(MyBitmap)
        g.Clear(Color.White)
        pbCanvas.BackgroundImage = MyBitmap
        g.Dispose()
        MyBitmap2 = New Bitmap(Me.pbSequenceBox.Bounds.Width, Me.pbSequenceBox.Bounds.Height)
        Dim g2 As Graphics = Graphics.FromImage(MyBitmap2)
        g2.Clear(Me.pbSequenceBox.BackColor)
        pbSequenceBox.BackgroundImage = MyBitmap2
        pbSequenceBox.Tag = Nothing
        g2.Dispose()

        rtfLyrics.Clear()

        PowerManager.PowerSaveOn()
        DisableDisplayControls()
        GC.Collect()

        ' The form closes only when it was opened for one meeting or song through LoadMeetingID or
        ' LoadSongID.
        If mlngMeetingID <> 0 Or mlngSongID <> 0 Then
            Me.Close()
        End If
    End Sub
    Public Sub ProcessDisplay()
        ProcessDisplay(0)
    End Sub
    ''' <summary>
    ''' A nonzero pintDestination overrides the selected item's value. Zero means the selected list
    ''' item decides.
    ''' </summary>
    Public Sub ProcessDisplay(pintDestination As Integer)
        Dim blnShowMedia As Boolean
        Dim blnShowPowerpoint As Boolean

        If pintDestination <> 0 Then
            If pintDestination = -5 Then blnShowMedia = True
            If pintDestination = -4 Then blnShowPowerpoint = True
        Else
            If (CType(lstOverheads.Items(mlngSelected), clsListItem).IntegerValue = -5) Then blnShowMedia = True
            If (CType(lstOverheads.Items(mlngSelected), clsListItem).IntegerValue = -4) Then blnShowPowerpoint = True
        End If

        For Each display As frmDisplay In maDisplay
            ' IIf evaluates both branches, so lstOverheads.Items(mlngSelected) is read even when
            ' pintDestination is nonzero. mlngSelected must therefore be valid here in every case.
            display.Destination = CInt(IIf(pintDestination <> 0, pintDestination, CType(lstOverheads.Items(mlngSelected), clsListItem).IntegerValue))
            display.WindowState = FormWindowState.Maximized
            ' LastSequence is true only on the final list item.
            If mlngSelected = lstOverheads.Items.Count - 1 Then
                display.LastSequence = True
            Else
                display.LastSequence = False
            End If
            display.RefreshSong(True)
        Next
        RepositionMarker()


        If blnShowMedia = True Then
            If frmMedia IsNot Nothing Then
                If frmMedia.Visible = True Then
                    frmMedia.AbortPlayback()
                    frmMedia.Hide()
                End If
            End If

            ' ExtraText is split on '|' as file|start|end with an optional volume. For example,
            ' "a.mp4|10|20|50" gives start 10, end 20 and volume 50. Without the fourth part the
            ' volume falls back to INIFile.OHD.MediaVolume. Fewer than three parts fails at
            ' aryParts(2).
            Dim aryParts() As String = (CType(lstOverheads.Items(mlngSelected), clsListItem).ExtraText).Split(New Char() {"|"c})
            ' The player is built once, from INIFile.MediaPlayback, with any unknown setting
            ' falling back to WMP. It is reused after that, so a later change to the setting has
            ' no effect.
            If frmMedia Is Nothing Then
                Select Case INIFile.MediaPlayback
                    Case "WMP"
                        frmMedia = New frmDisplayMediaWMP
                    Case "VLC"
                        frmMedia = New frmDisplayMediaVLC
                    Case Else
                        frmMedia = New frmDisplayMediaWMP
                End Select
            End If

            frmMedia.MediaFile = aryParts(0)
            frmMedia.StartPoint = CInt(aryParts(1))
            frmMedia.EndPoint = CInt(aryParts(2))
            frmMedia.EndType = 0
            Dim mintVol As Integer = INIFile.OHD.MediaVolume
            If aryParts.Length = 4 Then mintVol = ValInt(aryParts(3))

            ' The player is placed at the top-left of the screen chosen by GetDisplayScreen and
            ' then maximized there.
            frmMedia.Location = New Drawing.Point(Screen.AllScreens(GetDisplayScreen).Bounds.X, Screen.AllScreens(GetDisplayScreen).Bounds.Y)
            frmMedia.WindowState = FormWindowState.Maximized
            frmMedia.Volume = mintVol
            frmMedia.Show()
            frmMedia.BeginPlayback()
            ' Focus comes back to this form so the operator's controls stay active while the media
            ' plays.
            Me.Focus()
        End If

        If blnShowPowerpoint = True Then
            If cPP IsNot Nothing Then
                cPP.AbortPresentation()
                cPP = Nothing
            End If
            cPP = New clsPowerpoint
            ' The presentation runs only when PowerPointVersion is above zero. The cursor is shown
            ' in either case.
            If cPP.PowerPointVersion > 0 Then
                cPP.RunPowerpointPresentation((CType(lstOverheads.Items(mlngSelected), clsListItem).ExtraText), GetDisplayScreen)
            End If

            System.Windows.Forms.Cursor.Show()
        End If

        ' On moving away from a media item, a visible player is stopped and hidden, and
        ' ResetDisplayAfterMedia is called. A player that is already hidden is left alone.
        If blnShowMedia = False Then
            If Not frmMedia Is Nothing Then
                If frmMedia.Visible = True Then
                    frmMedia.AbortPlayback()
                    frmMedia.Hide()
                    ResetDisplayAfterMedia()
                End If
            End If
        End If

        ' On moving away from a PowerPoint item, any existing presentation is aborted and released
        ' before the display is reset.
        If blnShowPowerpoint = False Then
            If cPP IsNot Nothing Then
                cPP.AbortPresentation()
                cPP = Nothing
                ResetDisplayAfterMedia()
            End If
        End If

    End Sub

#End Region

End Class
