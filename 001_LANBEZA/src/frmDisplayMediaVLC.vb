Option Strict On
Option Explicit On

''' <summary>
''' Playback window that plays the media file through the VLC plug-in
''' (INIFile.MediaPlayback = "VLC"). The plug-in counts in milliseconds; this window's positions,
''' start point and end point are in seconds.
''' </summary>
Public Class frmDisplayMediaVLC

#Region "Playback"

    ''' <summary>
    ''' Opens MediaFile, plays it from StartPoint and lets the end-point timer watch for EndPoint
    ''' (0 = play to the end of the file).
    ''' </summary>
    Public Overrides Sub BeginPlayback()
        tmrCheckForEndpoint.Enabled = False
        vlcPlayer.playlist.items.clear()
        vlcPlayer.playlist.add(New Uri(MediaFile).AbsoluteUri)
        vlcPlayer.audio.volume = LocalVolume
        StretchToFit = INIFile.MediaStretchToFit
        vlcPlayer.playlist.play()
        If StartPoint > 0 Then vlcPlayer.input.time = StartPoint * 1000.0
        tmrCheckForEndpoint.Interval = 250
        tmrCheckForEndpoint.Enabled = True
        PositionUpdater = True
    End Sub

    ''' <summary>
    ''' Stops playback. As in the WMP window, MediaEnded or PreviousPage (by EndType) is reported
    ''' only when the window is still showing once the caller has finished (a key press).
    ''' </summary>
    Public Overrides Sub AbortPlayback()
        tmrCheckForEndpoint.Enabled = False
        vlcPlayer.playlist.stop()
        If IsHandleCreated AndAlso Visible Then BeginInvoke(New MethodInvoker(AddressOf ReportAbort))
    End Sub

    Public Overrides Sub Pause()
        If vlcPlayer.playlist.isPlaying Then vlcPlayer.playlist.togglePause()
    End Sub

    Public Overrides Sub Play()
        If vlcPlayer.input.state = 4 Then
            vlcPlayer.playlist.togglePause()
        ElseIf Not vlcPlayer.playlist.isPlaying Then
            vlcPlayer.playlist.play()
        End If
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Stretching forces the picture to the window's aspect ratio; otherwise the film keeps its
    ''' own.
    ''' </summary>
    Public Overrides Property StretchToFit() As Boolean
        Get
            Return vlcPlayer.video.aspectRatio <> ""
        End Get
        Set(ByVal Value As Boolean)
            vlcPlayer.video.aspectRatio = If(Value, ClientSize.Width.ToString & ":" & ClientSize.Height.ToString, "")
        End Set
    End Property

    Public Overrides Property Mute() As Boolean
        Get
            Return vlcPlayer.audio.mute
        End Get
        Set(ByVal Value As Boolean)
            vlcPlayer.audio.mute = Value
        End Set
    End Property

    Public Overrides ReadOnly Property LengthOfMedia() As Double
        Get
            Return vlcPlayer.input.length / 1000.0
        End Get
    End Property

    ''' <summary>
    ''' Volume 0-100, kept in LocalVolume so it can be set before playback begins. VLC's own scale
    ''' runs to 200, where 100 is normal loudness.
    ''' </summary>
    Public Overrides Property Volume() As Integer
        Get
            Return LocalVolume
        End Get
        Set(ByVal Value As Integer)
            LocalVolume = Math.Max(0, Math.Min(100, Value))
            vlcPlayer.audio.volume = LocalVolume
        End Set
    End Property

    Public Overrides Property Position() As Double
        Get
            Return vlcPlayer.input.time / 1000.0
        End Get
        Set(ByVal Value As Double)
            vlcPlayer.input.time = Value * 1000.0
        End Set
    End Property

#End Region

#Region "Timers and player events"

    Private Sub tmrPosition_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrPosition.Tick
        If Visible AndAlso Not SkipEvents AndAlso vlcPlayer.playlist.isPlaying Then Fire_PositionChanged(Position)
    End Sub

    ''' <summary>
    ''' Stops playback at EndPoint (seconds) and moves on.
    ''' </summary>
    Private Sub tmrCheckForEndpoint_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCheckForEndpoint.Tick
        If EndPoint > 0 AndAlso Position >= EndPoint Then
            MediaFinished()
        End If
    End Sub

    Private Sub vlcPlayer_MediaPlayerEndReached(ByVal sender As Object, ByVal e As System.EventArgs) Handles vlcPlayer.MediaPlayerEndReached
        If tmrCheckForEndpoint.Enabled Then BeginInvoke(New MethodInvoker(AddressOf MediaFinished))
    End Sub

    Private Sub MediaFinished()
        If Not tmrCheckForEndpoint.Enabled Then Exit Sub
        tmrCheckForEndpoint.Enabled = False
        vlcPlayer.playlist.stop()
        If Not SkipEvents Then Fire_MediaEnded()
    End Sub

#End Region

End Class
