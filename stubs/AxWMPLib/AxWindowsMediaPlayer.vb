' Stands in for the Windows Media Player ActiveX control: AxWMPLib.AxWindowsMediaPlayer with its
' WMPLib objects (Ctlcontrols, currentMedia, settings) and the WMPLib.WMPPlayState values. The real
' control is a Windows-only renderer; this one keeps only the members frmDisplayMediaWMP calls.
' It shows no picture and plays no sound: it keeps the media clock (position, duration, play,
' pause, stop, end of media) so the program around it behaves as with the real player. The length
' is read from WAVE (RIFF) headers; for other files it is 0 (unknown), as WMP reports before a
' file is opened.

Namespace WMPLib

    ''' <summary>
    ''' Play states reported by Windows Media Player (same numbers as WMPLib.WMPPlayState).
    ''' </summary>
    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsMediaEnded = 8
        wmppsReady = 10
    End Enum

End Namespace

Namespace AxWMPLib

    ''' <summary>
    ''' Argument of the PlayStateChange event: newState is a WMPLib.WMPPlayState value.
    ''' </summary>
    Public Class _WMPOCXEvents_PlayStateChangeEvent
        Public newState As Integer
        Public Sub New(ByVal pintNewState As Integer)
            newState = pintNewState
        End Sub
    End Class

    Public Delegate Sub _WMPOCXEvents_PlayStateChangeEventHandler(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlayStateChangeEvent)

    Public Class AxWindowsMediaPlayer
        Inherits Control

        Private mstrURL As String = ""
        Private mintState As WMPLib.WMPPlayState = WMPLib.WMPPlayState.wmppsUndefined
        Private mcClock As New MediaClock
        Private mcControls As IWMPControls
        Private mcSettings As IWMPSettings
        Private mcMedia As IWMPMedia
        Private WithEvents mtmrClock As New Timer

        Public Event PlayStateChange As _WMPOCXEvents_PlayStateChangeEventHandler

        Public Sub New()
            mcControls = New IWMPControls(Me)
            mcSettings = New IWMPSettings
            BackColor = Color.Black
            ForeColor = Color.DimGray
            DoubleBuffered = True
            mtmrClock.Interval = 200
        End Sub

        ''' <summary>
        ''' Opens the file; with settings.autoStart (the default) playback starts at once.
        ''' </summary>
        Public Property URL As String
            Get
                Return mstrURL
            End Get
            Set(ByVal value As String)
                mstrURL = If(value, "")
                mcClock.Load(mstrURL)
                mcMedia = If(mstrURL = "", Nothing, New IWMPMedia(mcClock))
                SetState(WMPLib.WMPPlayState.wmppsReady)
                If mstrURL <> "" And mcSettings.autoStart Then mcControls.play()
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property Ctlcontrols As IWMPControls
            Get
                Return mcControls
            End Get
        End Property

        Public ReadOnly Property settings As IWMPSettings
            Get
                Return mcSettings
            End Get
        End Property

        ''' <summary>
        ''' Nothing until a URL is set.
        ''' </summary>
        Public ReadOnly Property currentMedia As IWMPMedia
            Get
                Return mcMedia
            End Get
        End Property

        Public Property stretchToFit As Boolean

        ''' <summary>
        ''' "none" hides the player's own buttons; the stand-in has none to show.
        ''' </summary>
        Public Property uiMode As String = "full"

        Public ReadOnly Property playState As WMPLib.WMPPlayState
            Get
                Return mintState
            End Get
        End Property

        Friend ReadOnly Property Clock As MediaClock
            Get
                Return mcClock
            End Get
        End Property

        Friend Sub SetState(ByVal pintState As WMPLib.WMPPlayState)
            If pintState = mintState Then Exit Sub
            mintState = pintState
            mtmrClock.Enabled = (pintState = WMPLib.WMPPlayState.wmppsPlaying)
            RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent(pintState))
            Invalidate()
        End Sub

        Private Sub mtmrClock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mtmrClock.Tick
            ' At the end of the file the player reports MediaEnded and then Stopped, like WMP.
            If mcClock.Ended Then
                mcClock.Pause()
                SetState(WMPLib.WMPPlayState.wmppsMediaEnded)
                mcClock.Stop()
                SetState(WMPLib.WMPPlayState.wmppsStopped)
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mstrURL = "" Then Exit Sub
            Dim strText As String = IO.Path.GetFileName(mstrURL) & "  " & MediaClock.FormatTime(mcClock.Position) & " / " & MediaClock.FormatTime(mcClock.Duration)
            Using brText As New SolidBrush(ForeColor)
                e.Graphics.DrawString(strText, Font, brText, 4, 4)
            End Using
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then mtmrClock.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

    ''' <summary>
    ''' Ctlcontrols: play, pause, stop and the position in seconds.
    ''' </summary>
    Public Class IWMPControls
        Private mcPlayer As AxWindowsMediaPlayer

        Friend Sub New(ByVal pcPlayer As AxWindowsMediaPlayer)
            mcPlayer = pcPlayer
        End Sub

        Public Sub play()
            If mcPlayer.URL = "" Then Exit Sub
            mcPlayer.Clock.Play()
            mcPlayer.SetState(WMPLib.WMPPlayState.wmppsPlaying)
        End Sub

        Public Sub pause()
            If mcPlayer.playState <> WMPLib.WMPPlayState.wmppsPlaying Then Exit Sub
            mcPlayer.Clock.Pause()
            mcPlayer.SetState(WMPLib.WMPPlayState.wmppsPaused)
        End Sub

        Public Sub [stop]()
            mcPlayer.Clock.Stop()
            mcPlayer.SetState(WMPLib.WMPPlayState.wmppsStopped)
        End Sub

        Public Property currentPosition As Double
            Get
                Return mcPlayer.Clock.Position
            End Get
            Set(ByVal value As Double)
                mcPlayer.Clock.Position = value
                mcPlayer.Invalidate()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' currentMedia: the length in seconds (0 when unknown).
    ''' </summary>
    Public Class IWMPMedia
        Private mcClock As MediaClock

        Friend Sub New(ByVal pcClock As MediaClock)
            mcClock = pcClock
        End Sub

        Public ReadOnly Property duration As Double
            Get
                Return mcClock.Duration
            End Get
        End Property
    End Class

    ''' <summary>
    ''' settings: volume 0-100, mute and whether setting URL starts playback.
    ''' </summary>
    Public Class IWMPSettings
        Private mintVolume As Integer = 50

        Public Property volume As Integer
            Get
                Return mintVolume
            End Get
            Set(ByVal value As Integer)
                mintVolume = Math.Max(0, Math.Min(100, value))
            End Set
        End Property

        Public Property mute As Boolean
        Public Property autoStart As Boolean = True
    End Class

End Namespace
