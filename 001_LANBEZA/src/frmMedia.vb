''' <summary>
''' Base playback window. The playback members are empty overridables, so a subclass must supply
''' real behaviour.
''' </summary>
Public Class frmMedia
    Private mstrFile As String
    Private mintStartPoint As Integer
    Private mintEndPoint As Integer
    ''' <summary>
    ''' Only stored here. The Fire_ methods below raise their events whether it is set or not.
    ''' </summary>
    Private mblnSkipEvent As Boolean = False
    Private mintEndType As Integer = 0
    Private mintVolume As Integer
    Public WithEvents tmrPosition As New Timer
    Public WithEvents tmrCheckForEndpoint As New Timer

#Region "Events"

    ' Event to alert the user of the control that the media has reached the end.
    Public Event MediaEnded()

    ' Event raised to signal a need to move to the previous page (ESC key pressed)
    Public Event PreviousPage()

    ' This event occurs when the current position of the media file changes
    Public Event PositionChanged(ByVal pdblPosition As Double)
#End Region

#Region "Properties"

    ' Set or retrieve whether the image is stretched to fit the window.
    Public Overridable Property StretchToFit() As Boolean
        Get
            ' In this base class Nothing becomes False. The numeric properties below return 0 in
            ' the same way.
            Return Nothing
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    ' This property sets or returns the muting of the audio.
    Public Overridable Property Mute() As Boolean
        Get
            Return Nothing
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    ' Retrieve the length of the media file in seconds (so that you can work out when you are approaching the end).
    Public Overridable ReadOnly Property LengthOfMedia() As Double
        Get
            Return Nothing
        End Get
    End Property

    ' Pause playback.
    Public Overridable Sub Pause()

    End Sub

    ' Resume playback.
    Public Overridable Sub Play()

    End Sub

    ' Set or retrieve the volume.
    Public Overridable Property Volume() As Integer
        Get
            Return Nothing
        End Get
        Set(ByVal Value As Integer)

        End Set
    End Property

    ' Set or retrieve the current position
    Public Overridable Property Position() As Double
        Get
            Return Nothing
        End Get
        Set(ByVal Value As Double)

        End Set
    End Property

    ' Start or stop the position updates
    Public Property PositionUpdater As Boolean
        Get
            Return tmrPosition.Enabled
        End Get
        Set(ByVal value As Boolean)
            tmrPosition.Enabled = value
        End Set
    End Property

    ' Used to enable or disable the firing of events
    Public Property SkipEvents As Boolean
        Get
            Return mblnSkipEvent
        End Get
        Set(ByVal value As Boolean)
            mblnSkipEvent = value
        End Set
    End Property

#End Region

#Region "Properties not yet defined"

    Public Property MediaFile() As String
        Get
            Return mstrFile
        End Get
        Set(ByVal value As String)
            mstrFile = value
        End Set
    End Property

    Public Property StartPoint() As Integer
        Get
            Return mintStartPoint
        End Get
        Set(ByVal value As Integer)
            mintStartPoint = value
        End Set
    End Property

    Public Property EndPoint() As Integer
        Get
            Return mintEndPoint
        End Get
        Set(ByVal value As Integer)
            mintEndPoint = value
        End Set
    End Property

    ''' <summary>
    ''' Set by the key handler: 0 after a stop or forward key, 1 after a back key.
    ''' </summary>
    Public Property EndType() As Integer
        Get
            Return mintEndType
        End Get
        Set(ByVal value As Integer)
            mintEndType = value
        End Set
    End Property

    Public Property LocalVolume() As Integer
        Get
            Return mintVolume
        End Get
        Set(ByVal value As Integer)
            mintVolume = value
        End Set
    End Property

#End Region

#Region "Stop playback method"

    Public Overridable Sub AbortPlayback()

    End Sub

    ' Control to override
    Public Overridable Sub BeginPlayback()

    End Sub

    ''' <summary>
    ''' After a player's AbortPlayback: reports MediaEnded or PreviousPage (by EndType) only when
    ''' the window is still showing once the caller has finished (a key press).
    ''' </summary>
    Protected Sub ReportAbort()
        If IsDisposed OrElse Not Visible OrElse SkipEvents Then Exit Sub
        If EndType = 1 Then
            Fire_PreviousPage()
        Else
            Fire_MediaEnded()
        End If
    End Sub

#End Region

#Region "Window to accept keys for stopping or going back"

    Public Sub frmDisplayMedia_KeyDown(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Keys.Next is Page Down and Keys.Prior is Page Up. Handled and SuppressKeyPress stop the
        ' key going any further before playback is aborted.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Next Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Right Or e.KeyCode = Keys.Return Or e.KeyCode = Keys.Space Then
            EndType = 0
            e.Handled = True
            e.SuppressKeyPress = True
            AbortPlayback()
        End If
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Prior Or e.KeyCode = Keys.Left Then
            EndType = 1
            e.Handled = True
            e.SuppressKeyPress = True
            AbortPlayback()
        End If
    End Sub

#End Region

#Region "Load"

    ' Load default values
    Private Sub ctlMedia_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 1000 ms, so position updates come once a second.
        tmrPosition.Interval = 1000
        tmrPosition.Enabled = True
    End Sub

#End Region

#Region "Functions to alert the container to specific events"

    ''' <summary>
    ''' Only the declaring class can RaiseEvent, so subclasses and callers raise these events
    ''' through these methods.
    ''' </summary>
    Public Sub Fire_MediaEnded()
        RaiseEvent MediaEnded()
    End Sub

    Public Sub Fire_PreviousPage()
        RaiseEvent PreviousPage()
    End Sub

    Public Sub Fire_PositionChanged(ByVal pdblPosition As Double)
        RaiseEvent PositionChanged(pdblPosition)
    End Sub

#End Region

End Class
