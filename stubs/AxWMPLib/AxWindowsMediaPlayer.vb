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

    ''' <summary>
    ''' The clock behind the stand-in: the position runs with real time while playing.
    ''' </summary>
    Friend Class MediaClock
        Private mdblDuration As Double
        Private mdblOffset As Double
        Private mblnRunning As Boolean
        Private mswRun As New Diagnostics.Stopwatch

        Public Sub Load(ByVal pstrFile As String)
            [Stop]()
            mdblDuration = WaveDuration(pstrFile)
        End Sub

        Public ReadOnly Property Duration As Double
            Get
                Return mdblDuration
            End Get
        End Property

        Public Property Position As Double
            Get
                Dim dblPos As Double = mdblOffset + If(mblnRunning, mswRun.Elapsed.TotalSeconds, 0)
                If mdblDuration > 0 And dblPos > mdblDuration Then dblPos = mdblDuration
                Return dblPos
            End Get
            Set(ByVal value As Double)
                If value < 0 Then value = 0
                If mdblDuration > 0 And value > mdblDuration Then value = mdblDuration
                mdblOffset = value
                If mblnRunning Then mswRun.Restart()
            End Set
        End Property

        Public ReadOnly Property Ended As Boolean
            Get
                Return mdblDuration > 0 AndAlso Position >= mdblDuration
            End Get
        End Property

        Public Sub Play()
            If Ended Then mdblOffset = 0
            mblnRunning = True
            mswRun.Restart()
        End Sub

        Public Sub Pause()
            mdblOffset = Position
            mblnRunning = False
            mswRun.Reset()
        End Sub

        Public Sub [Stop]()
            mdblOffset = 0
            mblnRunning = False
            mswRun.Reset()
        End Sub

        Public Shared Function FormatTime(ByVal pdblSeconds As Double) As String
            Return TimeSpan.FromSeconds(Math.Floor(pdblSeconds)).ToString("hh\:mm\:ss")
        End Function

        ''' <summary>
        ''' Length in seconds of a RIFF/WAVE file (data size / bytes per second), or 0.
        ''' </summary>
        Private Shared Function WaveDuration(ByVal pstrFile As String) As Double
            Try
                If pstrFile = "" OrElse Not IO.File.Exists(pstrFile) Then Return 0
                Using br As New IO.BinaryReader(IO.File.OpenRead(pstrFile))
                    If New String(br.ReadChars(4)) <> "RIFF" Then Return 0
                    br.ReadInt32()
                    If New String(br.ReadChars(4)) <> "WAVE" Then Return 0
                    Dim intByteRate As Integer = 0
                    Do While br.BaseStream.Position + 8 <= br.BaseStream.Length
                        Dim strChunk As String = New String(br.ReadChars(4))
                        Dim intSize As Integer = br.ReadInt32()
                        If strChunk = "fmt " Then
                            br.ReadBytes(8)
                            intByteRate = br.ReadInt32()
                            br.ReadBytes(intSize - 12 + (intSize And 1))
                        ElseIf strChunk = "data" Then
                            If intByteRate <= 0 Then Return 0
                            Return intSize / intByteRate
                        Else
                            br.BaseStream.Seek(intSize + (intSize And 1), IO.SeekOrigin.Current)
                        End If
                    Loop
                End Using
            Catch ex As Exception
            End Try
            Return 0
        End Function
    End Class

End Namespace
