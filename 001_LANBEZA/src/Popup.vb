''' <summary>
''' Drops a content control (the font editor ctlFont, the message options ctlMessageOptions) down
''' under the control that opens it, in a borderless window of its own. It closes when the user
''' clicks elsewhere or presses Escape, or on ForceClose. AnimationSpeed is the time in
''' milliseconds the window takes to roll down or up (0 opens and closes it at once).
''' HorizontalPlacement picks which edge lines up with the owner: TopRight puts the popup's top
''' right corner under the owner's bottom right corner (the default), TopLeft its top left corner
''' under the owner's bottom left corner. Where the screen has no room below, it opens above.
''' </summary>
Public Class Popup
    Inherits System.ComponentModel.Component

    ''' <summary>
    ''' The corner of the popup that lines up with the same corner of the owner's bottom edge.
    ''' </summary>
    Public Enum ePlacement
        TopLeft = 0
        TopRight = 1
    End Enum

    ''' <summary>
    ''' The popup window; a drop shadow is asked for through the class style when ShowShadow is set.
    ''' </summary>
    Private Class PopupForm
        Inherits Form

        Private Const CS_DROPSHADOW As Integer = &H20000
        Public DropShadow As Boolean = False

        Protected Overrides ReadOnly Property CreateParams() As CreateParams
            Get
                Dim cp As CreateParams = MyBase.CreateParams
                If DropShadow Then cp.ClassStyle = cp.ClassStyle Or CS_DROPSHADOW
                Return cp
            End Get
        End Property

        Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Watches mouse clicks while the popup is open: a click on another form of the program closes
    ''' it (where the window system doesn't take the focus from the popup on such a click). Clicks
    ''' in the popup, or in windows of no form (a combo box's list), leave it open.
    ''' </summary>
    Private Class ClickFilter
        Implements IMessageFilter

        Private mcPopup As Popup

        Public Sub New(ByVal pcPopup As Popup)
            mcPopup = pcPopup
        End Sub

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            Select Case m.Msg
                Case &H201, &H204, &H207, &HA1, &HA4, &HA7  ' button down, in the client area or the frame
                    Dim ctlTarget As Control = Control.FromChildHandle(m.HWnd)
                    If ctlTarget IsNot Nothing Then
                        Dim frmTarget As Form = ctlTarget.FindForm
                        If frmTarget IsNot Nothing AndAlso frmTarget IsNot mcPopup.mfrmPopup Then mcPopup.CloseOnClickAway()
                    End If
            End Select
            Return False
        End Function
    End Class

    Private mctlContent As Control
    Private mctlOwner As Control
    Private mcClickFilter As ClickFilter
    Private WithEvents mfrmPopup As PopupForm
    Private WithEvents tmrAnimate As Timer

    Private mblnShowShadow As Boolean = False
    Private mintAnimationSpeed As Integer = 100
    Private mePlacement As ePlacement = ePlacement.TopRight

    ' Animation state: the full bounds, whether the window opens above the owner, the step count.
    Private mrctTarget As Rectangle
    Private mblnAbove As Boolean
    Private mintStep As Integer
    Private mintSteps As Integer
    Private mblnClosing As Boolean
    Private mdteClosed As Date = Date.MinValue

    Private Const ANIMATION_INTERVAL As Integer = 15

    ''' <summary>
    ''' pctlContent is shown in the popup; pctlOwner is the control it drops down from.
    ''' </summary>
    Public Sub New(ByVal pctlContent As Control, ByVal pctlOwner As Control)
        MyBase.New()

        mctlContent = pctlContent
        mctlOwner = pctlOwner

        mfrmPopup = New PopupForm
        With mfrmPopup
            .FormBorderStyle = FormBorderStyle.None
            .ShowInTaskbar = False
            .StartPosition = FormStartPosition.Manual
            .KeyPreview = True
            .ControlBox = False
            .Text = ""
            .BackColor = SystemColors.ControlDark
            ' The 1 pixel padding shows the back colour as a border around the content.
            .Padding = New Padding(1)
        End With
        mctlContent.Location = New Point(1, 1)
        mfrmPopup.Controls.Add(mctlContent)

        tmrAnimate = New Timer
        tmrAnimate.Interval = ANIMATION_INTERVAL
        mcClickFilter = New ClickFilter(Me)
    End Sub

#Region "Properties"

    ''' <summary>
    ''' Asks for a drop shadow under the popup window (where the windowing system draws one).
    ''' </summary>
    Public Property ShowShadow() As Boolean
        Get
            ShowShadow = mblnShowShadow
        End Get
        Set(ByVal value As Boolean)
            mblnShowShadow = value
            mfrmPopup.DropShadow = value
        End Set
    End Property

    ''' <summary>
    ''' Milliseconds the popup takes to roll down or up; 0 shows and hides it at once.
    ''' </summary>
    Public Property AnimationSpeed() As Integer
        Get
            AnimationSpeed = mintAnimationSpeed
        End Get
        Set(ByVal value As Integer)
            mintAnimationSpeed = Math.Max(0, value)
        End Set
    End Property

    Public Property HorizontalPlacement() As ePlacement
        Get
            HorizontalPlacement = mePlacement
        End Get
        Set(ByVal value As ePlacement)
            mePlacement = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Drops the content down under its owner and gives it the focus. A click on the owner that
    ''' has just closed the popup (by taking the focus from it) does not open it again, so the
    ''' owner's button toggles it.
    ''' </summary>
    Public Sub Show()
        If mfrmPopup.IsDisposed Then Exit Sub
        If mfrmPopup.Visible And Not mblnClosing Then
            mfrmPopup.Activate()
            Exit Sub
        End If
        If Date.Now.Subtract(mdteClosed).TotalMilliseconds < 250 AndAlso mctlOwner.RectangleToScreen(mctlOwner.ClientRectangle).Contains(Control.MousePosition) Then
            Exit Sub
        End If

        tmrAnimate.Enabled = False
        mblnClosing = False

        ' Work out where the popup goes: under the owner, or above it when the screen has no room.
        Dim szPopup As New Size(mctlContent.Width + 2, mctlContent.Height + 2)
        Dim rctOwner As Rectangle = mctlOwner.RectangleToScreen(mctlOwner.ClientRectangle)
        Dim rctScreen As Rectangle = Screen.FromControl(mctlOwner).WorkingArea
        Dim intX As Integer
        Dim intY As Integer = rctOwner.Bottom

        If mePlacement = ePlacement.TopLeft Then
            intX = rctOwner.Left
        Else
            intX = rctOwner.Right - szPopup.Width
        End If
        If intX + szPopup.Width > rctScreen.Right Then intX = rctScreen.Right - szPopup.Width
        If intX < rctScreen.Left Then intX = rctScreen.Left

        mblnAbove = False
        If intY + szPopup.Height > rctScreen.Bottom And rctOwner.Top - szPopup.Height >= rctScreen.Top Then
            intY = rctOwner.Top - szPopup.Height
            mblnAbove = True
        End If

        mrctTarget = New Rectangle(New Point(intX, intY), szPopup)
        mctlContent.Location = New Point(1, 1)

        Dim frmOwner As Form = mctlOwner.FindForm
        If frmOwner IsNot Nothing AndAlso mfrmPopup.Owner IsNot frmOwner Then mfrmPopup.Owner = frmOwner
        mfrmPopup.Font = mctlContent.Font

        If mintAnimationSpeed > 0 Then
            mintSteps = Math.Max(1, mintAnimationSpeed \ ANIMATION_INTERVAL)
            mintStep = 1
            SetAnimatedBounds()
            mfrmPopup.Show()
            tmrAnimate.Enabled = True
        Else
            mfrmPopup.Bounds = mrctTarget
            mfrmPopup.Show()
        End If
        mfrmPopup.Activate()
        mctlContent.Focus()
        Application.RemoveMessageFilter(mcClickFilter)
        Application.AddMessageFilter(mcClickFilter)
    End Sub

    ''' <summary>
    ''' Closes the popup (rolling it up first when AnimationSpeed is above 0).
    ''' </summary>
    Public Sub ForceClose()
        If mfrmPopup.IsDisposed Then Exit Sub
        If Not mfrmPopup.Visible Then Exit Sub

        If mintAnimationSpeed > 0 And Not mblnClosing Then
            mblnClosing = True
            mintSteps = Math.Max(1, mintAnimationSpeed \ ANIMATION_INTERVAL)
            mintStep = mintSteps
            tmrAnimate.Enabled = True
        ElseIf mintAnimationSpeed = 0 Then
            HidePopup()
        End If
    End Sub

    Private Sub HidePopup()
        tmrAnimate.Enabled = False
        mblnClosing = False
        mdteClosed = Date.Now
        Application.RemoveMessageFilter(mcClickFilter)
        mfrmPopup.Hide()
        ' The owning form gets the focus back.
        If mfrmPopup.Owner IsNot Nothing AndAlso mfrmPopup.Owner.Visible Then mfrmPopup.Owner.Activate()
    End Sub

    ''' <summary>
    ''' Sizes the window for the current animation step; the content keeps its size and is
    ''' clipped, so it rolls out from the owner's edge.
    ''' </summary>
    Private Sub SetAnimatedBounds()
        Dim intHeight As Integer = Math.Max(1, CInt(mrctTarget.Height * mintStep / mintSteps))
        If mblnAbove Then
            mfrmPopup.Bounds = New Rectangle(mrctTarget.Left, mrctTarget.Bottom - intHeight, mrctTarget.Width, intHeight)
            mctlContent.Top = 1 - (mrctTarget.Height - intHeight)
        Else
            mfrmPopup.Bounds = New Rectangle(mrctTarget.Left, mrctTarget.Top, mrctTarget.Width, intHeight)
            mctlContent.Top = 1
        End If
    End Sub

    Private Sub tmrAnimate_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrAnimate.Tick
        If mblnClosing Then
            mintStep -= 1
            If mintStep <= 0 Then
                HidePopup()
                Exit Sub
            End If
        Else
            mintStep += 1
            If mintStep >= mintSteps Then
                mintStep = mintSteps
                tmrAnimate.Enabled = False
            End If
        End If
        SetAnimatedBounds()
    End Sub

    ''' <summary>
    ''' A click anywhere else takes the focus from the popup and closes it at once.
    ''' </summary>
    Private Sub mfrmPopup_Deactivate(ByVal sender As Object, ByVal e As EventArgs) Handles mfrmPopup.Deactivate
        CloseOnClickAway()
    End Sub

    ''' <summary>
    ''' Hides the popup at once, without animation and without taking the focus back to the owner
    ''' (the click that closed it goes where the user clicked).
    ''' </summary>
    Private Sub CloseOnClickAway()
        If mfrmPopup.Visible Then
            tmrAnimate.Enabled = False
            mblnClosing = False
            mdteClosed = Date.Now
            Application.RemoveMessageFilter(mcClickFilter)
            mfrmPopup.Hide()
        End If
    End Sub

    Private Sub mfrmPopup_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles mfrmPopup.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            HidePopup()
        End If
    End Sub

    ''' <summary>
    ''' The user cannot close the window for good (Alt+F4): it is hidden and kept for the next Show.
    ''' </summary>
    Private Sub mfrmPopup_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles mfrmPopup.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            HidePopup()
        End If
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            Application.RemoveMessageFilter(mcClickFilter)
            tmrAnimate.Enabled = False
            tmrAnimate.Dispose()
            If Not mfrmPopup.IsDisposed Then mfrmPopup.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
