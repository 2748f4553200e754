' The media clock that the two player stand-ins (stubs/AxWMPLib and stubs/AxVLC) keep in place of
' a real player: linked into both.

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
        ' Only RIFF/WAVE files get a length here, and no sound is played. Any other file, such as
        ' an MP3, leaves Duration at 0, so Position runs on without limit and Ended stays False. A
        ' real player reports the media's own length and stops at its end.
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
