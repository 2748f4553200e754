' Stands in for the VLC ActiveX plug-in: AxVLC.AxVLCPlugin2 ("VideoLAN.VLCPlugin.2") with its
' playlist, input, audio and video objects. The real plug-in is a Windows-only renderer; this one
' keeps only the members frmDisplayMediaVLC calls. It shows no picture and plays no sound: it keeps
' the media clock (time, length, play, pause, stop, end reached) so the program around it behaves
' as with the real plug-in. Times are in milliseconds as in VLC. The length is read from WAVE
' (RIFF) headers; for other files it is 0 (unknown), as VLC reports before a file is parsed.

Namespace AxVLC

    Public Class AxVLCPlugin2
        Inherits Control

        Private mstrMRL As String = ""
        Private mintState As Integer = 0
        Private mcClock As New MediaClock
        Private mcPlaylist As VLCPlaylist
        Private mcInput As VLCInput
        Private mcAudio As New VLCAudio
        Private mcVideo As New VLCVideo
        Private WithEvents mtmrClock As New Timer

        ''' <summary>
        ''' Raised when playback reaches the end of the file.
        ''' </summary>
        Public Event MediaPlayerEndReached As EventHandler

        Public Sub New()
            mcPlaylist = New VLCPlaylist(Me)
            mcInput = New VLCInput(Me)
            BackColor = Color.Black
            ForeColor = Color.DimGray
            DoubleBuffered = True
            mtmrClock.Interval = 200
        End Sub

        Public ReadOnly Property playlist As VLCPlaylist
            Get
                Return mcPlaylist
            End Get
        End Property

        Public ReadOnly Property input As VLCInput
            Get
                Return mcInput
            End Get
        End Property

        Public ReadOnly Property audio As VLCAudio
            Get
                Return mcAudio
            End Get
        End Property

        Public ReadOnly Property video As VLCVideo
            Get
                Return mcVideo
            End Get
        End Property

        Friend ReadOnly Property Clock As MediaClock
            Get
                Return mcClock
            End Get
        End Property

        Friend Property MRL As String
            Get
                Return mstrMRL
            End Get
            Set(ByVal value As String)
                mstrMRL = If(value, "")
                mcClock.Load(LocalPath(mstrMRL))
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' input.state: 0 idle, 3 playing, 4 paused, 5 stopped, 6 ended.
        ''' </summary>
        Friend Property State As Integer
            Get
                Return mintState
            End Get
            Set(ByVal value As Integer)
                mintState = value
                mtmrClock.Enabled = (value = 3)
                Invalidate()
            End Set
        End Property

        Private Shared Function LocalPath(ByVal pstrMRL As String) As String
            Dim uriFile As Uri = Nothing
            If Uri.TryCreate(pstrMRL, UriKind.Absolute, uriFile) AndAlso uriFile.IsFile Then Return uriFile.LocalPath
            Return pstrMRL
        End Function

        Private Sub mtmrClock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mtmrClock.Tick
            If mcClock.Ended Then
                mcClock.Pause()
                State = 6
                RaiseEvent MediaPlayerEndReached(Me, EventArgs.Empty)
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mstrMRL = "" Then Exit Sub
            Dim strText As String = IO.Path.GetFileName(LocalPath(mstrMRL)) & "  " & MediaClock.FormatTime(mcClock.Position) & " / " & MediaClock.FormatTime(mcClock.Duration)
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
    ''' playlist: one item is kept (the last one added), as the player form uses it.
    ''' </summary>
    Public Class VLCPlaylist
        Private mcPlayer As AxVLCPlugin2
        Private mcItems As VLCPlaylistItems

        Friend Sub New(ByVal pcPlayer As AxVLCPlugin2)
            mcPlayer = pcPlayer
            mcItems = New VLCPlaylistItems(pcPlayer)
        End Sub

        Public ReadOnly Property items As VLCPlaylistItems
            Get
                Return mcItems
            End Get
        End Property

        ''' <summary>
        ''' Adds a file (path or file:/// MRL) and returns its item number.
        ''' </summary>
        Public Function add(ByVal pstrMRL As String) As Integer
            mcPlayer.MRL = pstrMRL
            mcPlayer.State = 0
            Return 0
        End Function

        Public Sub play()
            If mcPlayer.MRL = "" Then Exit Sub
            mcPlayer.Clock.Play()
            mcPlayer.State = 3
        End Sub

        Public Sub togglePause()
            If mcPlayer.State = 3 Then
                mcPlayer.Clock.Pause()
                mcPlayer.State = 4
            ElseIf mcPlayer.State = 4 Then
                mcPlayer.Clock.Play()
                mcPlayer.State = 3
            End If
        End Sub

        Public Sub [stop]()
            mcPlayer.Clock.Stop()
            mcPlayer.State = 5
        End Sub

        Public ReadOnly Property isPlaying As Boolean
            Get
                Return mcPlayer.State = 3
            End Get
        End Property
    End Class

    Public Class VLCPlaylistItems
        Private mcPlayer As AxVLCPlugin2

        Friend Sub New(ByVal pcPlayer As AxVLCPlugin2)
            mcPlayer = pcPlayer
        End Sub

        Public Sub clear()
            mcPlayer.Clock.Stop()
            mcPlayer.MRL = ""
            mcPlayer.State = 0
        End Sub
    End Class

    ''' <summary>
    ''' input: the position and length in milliseconds and the state.
    ''' </summary>
    Public Class VLCInput
        Private mcPlayer As AxVLCPlugin2

        Friend Sub New(ByVal pcPlayer As AxVLCPlugin2)
            mcPlayer = pcPlayer
        End Sub

        Public Property time As Double
            Get
                Return mcPlayer.Clock.Position * 1000
            End Get
            Set(ByVal value As Double)
                mcPlayer.Clock.Position = value / 1000
                mcPlayer.Invalidate()
            End Set
        End Property

        Public ReadOnly Property length As Double
            Get
                Return mcPlayer.Clock.Duration * 1000
            End Get
        End Property

        Public ReadOnly Property state As Integer
            Get
                Return mcPlayer.State
            End Get
        End Property
    End Class

    ''' <summary>
    ''' audio: volume 0-200 (100 is normal) and mute.
    ''' </summary>
    Public Class VLCAudio
        Private mintVolume As Integer = 100

        Public Property volume As Integer
            Get
                Return mintVolume
            End Get
            Set(ByVal value As Integer)
                mintVolume = Math.Max(0, Math.Min(200, value))
            End Set
        End Property

        Public Property mute As Boolean
    End Class

    ''' <summary>
    ''' video: the forced aspect ratio ("" keeps the film's own, otherwise "w:h").
    ''' </summary>
    Public Class VLCVideo
        Public Property aspectRatio As String = ""
    End Class

End Namespace
