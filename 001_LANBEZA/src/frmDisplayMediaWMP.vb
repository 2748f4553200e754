Option Strict On
Option Explicit On

''' <summary>
''' Playback window that plays the media file through the Windows Media Player control
''' (INIFile.MediaPlayback = "WMP"). Positions, the start point and the end point are in seconds.
''' </summary>
Public Class frmDisplayMediaWMP

#Region "Playback"

    ''' <summary>
    ''' Opens MediaFile, seeks to StartPoint and plays. The end-point timer then watches for
    ''' EndPoint (0 = play to the end of the file).
    ''' </summary>
    Public Overrides Sub BeginPlayback()
        tmrCheckForEndpoint.Enabled = False
        wmpPlayer.uiMode = "none"
        wmpPlayer.settings.autoStart = False
        wmpPlayer.stretchToFit = INIFile.MediaStretchToFit
        wmpPlayer.URL = MediaFile
        wmpPlayer.settings.volume = LocalVolume
        If StartPoint > 0 Then wmpPlayer.Ctlcontrols.currentPosition = StartPoint
        wmpPlayer.Ctlcontrols.play()
        tmrCheckForEndpoint.Interval = 250
        tmrCheckForEndpoint.Enabled = True
        PositionUpdater = True
    End Sub

    ''' <summary>
    ''' Stops playback. The window reports MediaEnded or PreviousPage (by EndType) only when it is
    ''' still showing once the caller has finished, which is the case after a key press; a caller
    ''' that stops playback itself hides or closes the window straight afterwards.
    ''' </summary>
    Public Overrides Sub AbortPlayback()
        tmrCheckForEndpoint.Enabled = False
        wmpPlayer.Ctlcontrols.stop()
        If IsHandleCreated AndAlso Visible Then BeginInvoke(New MethodInvoker(AddressOf ReportAbort))
    End Sub

    Public Overrides Sub Pause()
        wmpPlayer.Ctlcontrols.pause()
    End Sub

    Public Overrides Sub Play()
        wmpPlayer.Ctlcontrols.play()
    End Sub

#End Region

#Region "Properties"

    Public Overrides Property StretchToFit() As Boolean
        Get
            Return wmpPlayer.stretchToFit
        End Get
        Set(ByVal Value As Boolean)
            wmpPlayer.stretchToFit = Value
        End Set
    End Property

    Public Overrides Property Mute() As Boolean
        Get
            Return wmpPlayer.settings.mute
        End Get
        Set(ByVal Value As Boolean)
            wmpPlayer.settings.mute = Value
        End Set
    End Property

    Public Overrides ReadOnly Property LengthOfMedia() As Double
        Get
            If wmpPlayer.currentMedia Is Nothing Then Return 0
            Return wmpPlayer.currentMedia.duration
        End Get
    End Property

    ''' <summary>
    ''' Volume 0-100. It is kept in LocalVolume so it can be set before playback begins.
    ''' </summary>
    Public Overrides Property Volume() As Integer
        Get
            Return LocalVolume
        End Get
        Set(ByVal Value As Integer)
            LocalVolume = Math.Max(0, Math.Min(100, Value))
            wmpPlayer.settings.volume = LocalVolume
        End Set
    End Property

    Public Overrides Property Position() As Double
        Get
            Return wmpPlayer.Ctlcontrols.currentPosition
        End Get
        Set(ByVal Value As Double)
            wmpPlayer.Ctlcontrols.currentPosition = Value
        End Set
    End Property

#End Region

#Region "Timers and player events"

    Private Sub tmrPosition_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrPosition.Tick
        If Visible AndAlso Not SkipEvents AndAlso wmpPlayer.playState = WMPLib.WMPPlayState.wmppsPlaying Then Fire_PositionChanged(Position)
    End Sub

    ''' <summary>
    ''' Stops playback at EndPoint (seconds) and moves on.
    ''' </summary>
    Private Sub tmrCheckForEndpoint_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCheckForEndpoint.Tick
        If EndPoint > 0 AndAlso Position >= EndPoint Then
            MediaFinished()
        End If
    End Sub

    Private Sub wmpPlayer_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles wmpPlayer.PlayStateChange
        If e.newState = WMPLib.WMPPlayState.wmppsMediaEnded AndAlso tmrCheckForEndpoint.Enabled Then
            BeginInvoke(New MethodInvoker(AddressOf MediaFinished))
        End If
    End Sub

    Private Sub MediaFinished()
        If Not tmrCheckForEndpoint.Enabled Then Exit Sub
        tmrCheckForEndpoint.Enabled = False
        wmpPlayer.Ctlcontrols.stop()
        If Not SkipEvents Then Fire_MediaEnded()
    End Sub

#End Region

End Class
