''' <summary>
''' Holds a time as three integer fields and shows it as "HH:MM:SS" text drawn over six up and down
''' buttons, one pair per unit. Each click handler steps one field by 1, or by 10 while Shift is
''' held, raises ValueChanged with the formatted Value and invalidates the control so the Paint
''' handler redraws the text. Value is where the fields are formatted and parsed, and Paint reads it
''' to get its text. A font change sizes the control to the measured text and lays the buttons out
''' in three columns and two rows, identifying each button by its name.
''' </summary>
Public Class ctlTimeSelector
    'time selector, in character format "HH:MM:SS"
    'has functions for incrementing / dec. one and ten for each unit

    Public Delegate Sub ValueChangedEventHandler(ByVal pstrValue As String)
    ''' <summary>
    ''' These fields hold the time that Value formats, the click handlers change and Paint draws.
    ''' </summary>
    Dim mintSecond As Integer, mintMinute As Integer, mintHour As Integer
    Public Event ValueChanged As ValueChangedEventHandler

    ''' <summary>
    ''' The Paint handler clears the surface with BackColor itself, so the base background pass is
    ''' skipped.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        'do nothing
    End Sub

    Public Property Value() As String
        Get
            'returns the format to save the time in the db
            Dim strReturnValue As String
            ' The "00" format pads to two digits: hour 7, minute 5, second 0 gives "07:05:00",
            ' while a value above 99 keeps all its digits.
            strReturnValue = mintHour.ToString("00") & ":" & mintMinute.ToString("00") & ":" & mintSecond.ToString("00")
            Return strReturnValue
        End Get
        Set(ByVal value As String)
            ' An empty string resets all three fields, so Value then reads "00:00:00".
            If value = "" Then
                mintHour = 0
                mintMinute = 0
                mintSecond = 0
            Else
                ' Expects at least three colon-separated numeric parts, and the parts are not
                ' range-checked. Setting the value raises no ValueChanged.
                mintHour = CInt(value.Split(":"c)(0))
                mintMinute = CInt(value.Split(":"c)(1))
                mintSecond = CInt(value.Split(":"c)(2))
            End If
            ' Invalidate only queues a repaint; the new text appears when Paint runs.
            Me.Invalidate()
        End Set
    End Property

    Private Sub cmdHourDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHourDown.Click
        Dim lintIncrement As Integer = -1
        If My.Computer.Keyboard.ShiftKeyDown Then lintIncrement = -10

        ' Hours clamp at zero rather than wrapping: from 5 with Shift, 5 - 10 = -5, so the hour
        ' becomes 0.
        If mintHour + lintIncrement < 0 Then
            mintHour = 0
            RaiseEvent ValueChanged(Me.Value)
            Me.Invalidate()
        Else
            mintHour += lintIncrement
            RaiseEvent ValueChanged(Me.Value)
            Me.Invalidate()
        End If
    End Sub

    Private Sub cmdMinuteDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMinuteDown.Click
        Dim lintIncrement As Integer = -1
        If My.Computer.Keyboard.ShiftKeyDown Then lintIncrement = -10

        If mintMinute + lintIncrement < 0 Then
            ' Minutes wrap inside 0 to 59 without borrowing from the hour: from 3 with Shift, 3 -
            ' 10 + 60 = 53.
            mintMinute += (lintIncrement + 60)
            RaiseEvent ValueChanged(Me.Value)
            Me.Invalidate()
        Else
            mintMinute += lintIncrement
            RaiseEvent ValueChanged(Me.Value)
            Me.Invalidate()
        End If
    End Sub

    Private Sub cmdSecondDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSecondDown.Click
        Dim lintIncrement As Integer = -1
        If My.Computer.Keyboard.ShiftKeyDown Then lintIncrement = -10

        If mintSecond + lintIncrement < 0 Then
            ' Seconds wrap like minutes: from 0 without Shift, 0 - 1 + 60 = 59, and the minute is
            ' unchanged.
            mintSecond += (lintIncrement + 60)
            RaiseEvent ValueChanged(Me.Value)
            Me.Invalidate()
        Else
            mintSecond += lintIncrement
            RaiseEvent ValueChanged(Me.Value)
            Me.Invalidate()
        End If
    End Sub

    Private Sub cmdHourUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHourUp.Click
        Dim lintIncrement As Integer = 1
        If My.Computer.Keyboard.ShiftKeyDown Then lintIncrement = 10

        ' Reaching or passing 24 sets exactly "24:00:00": from 20 with Shift, 30 >= 24, so minutes
        ' and seconds are zeroed too.
        If mintHour + lintIncrement >= 24 Then
            mintHour = 24
            mintMinute = 0
            mintSecond = 0
            RaiseEvent ValueChanged(Me.Value)
            Me.Invalidate()
        Else
            mintHour += lintIncrement
            RaiseEvent ValueChanged(Me.Value)
            Me.Invalidate()
        End If
    End Sub

    Private Sub cmdMinuteUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMinuteUp.Click
        Dim lintIncrement As Integer = 1
        If My.Computer.Keyboard.ShiftKeyDown Then lintIncrement = 10

        If mintMinute + lintIncrement >= 60 Then
            ' Minutes wrap forward without carrying into the hour: from 55 with Shift, 55 + 10 -
            ' 60 = 5.
            mintMinute += (lintIncrement - 60)
            RaiseEvent ValueChanged(Me.Value)
            Me.Invalidate()
        Else
            mintMinute += lintIncrement
            RaiseEvent ValueChanged(Me.Value)
            Me.Invalidate()
        End If
    End Sub

    Private Sub cmdSecondUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSecondUp.Click
        Dim lintIncrement As Integer = 1
        If My.Computer.Keyboard.ShiftKeyDown Then lintIncrement = 10

        If mintSecond + lintIncrement >= 60 Then
            ' From 59 without Shift, 59 + 1 - 60 = 0, and the minute stays as it was.
            mintSecond += (lintIncrement - 60)
            RaiseEvent ValueChanged(Me.Value)
            Me.Invalidate()
        Else
            mintSecond += lintIncrement
            RaiseEvent ValueChanged(Me.Value)
            Me.Invalidate()
        End If
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub PreventFocusRectangle(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmdSecondUp.GotFocus, _
            cmdSecondDown.GotFocus, _
            cmdMinuteUp.GotFocus, _
            cmdMinuteDown.GotFocus, _
            cmdHourUp.GotFocus, _
            cmdHourDown.GotFocus
        'prevents the focus rectangles from appearing in the time control
        CType(sender, Button).NotifyDefault(False)
    End Sub


    Private Sub ctlTimeSelector_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FontChanged
        'size the control within the container
        Dim lgrfCurrent As Graphics = Me.CreateGraphics
        ' Measuring the sample text "00:00:00" sets the width that two-digit values need.
        Dim lszeTimeSpan As SizeF = lgrfCurrent.MeasureString("00:00:00", Me.Font)

        Me.Width = CInt(lszeTimeSpan.Width)
        lgrfCurrent.Dispose()

        ' Adding 2 before dividing lets three columns overlapping by one pixel cover the width:
        ' width 100 gives buttons of 34 at Left 0, 33 and 66.
        Dim lintButtonWidth As Integer = (Me.Width + 2) \ 3
        ' With height 60, buttons are 20 high and the Down row starts at 39. Hour buttons and Up
        ' buttons keep their Left or Top as set elsewhere.
        Dim lintButtonHeight As Integer = Me.Height \ 3
        Dim lintSecondRow As Integer = lintButtonHeight * 2 - 1

        For Each lctlCurrent As Control In Me.Controls
            If TypeOf lctlCurrent Is Button Then
                'reposition the buttons
                With lctlCurrent
                    .Width = lintButtonWidth
                    .Height = lintButtonHeight

                    ' Columns and rows come only from the substrings "Minute", "Second" and "Down"
                    ' in button names, so renaming a button changes its place.
                    If lctlCurrent.Name.Contains("Minute") Then
                        .Left = lintButtonWidth - 1
                    End If
                    If lctlCurrent.Name.Contains("Second") Then
                        .Left = (lintButtonWidth * 2) - 2
                    End If
                    If lctlCurrent.Name.Contains("Down") Then
                        .Top = lintSecondRow
                    End If
                End With
            End If
        Next
    End Sub

    Private Sub ctlTimeSelector_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        'draw text in the control
        Dim strText As String = Me.Value
        e.Graphics.Clear(Me.BackColor)
        ' The text is centred vertically: the top is half the height minus half the measured text
        ' height minus one, and the box is one line of "0" high.
        TextRenderer.DrawText(e.Graphics, strText, Me.Font, New Rectangle(1, CInt((Me.Height / 2) - e.Graphics.MeasureString(strText, Me.Font).Height / 2 - 1), Me.Width, CInt(e.Graphics.MeasureString("0", Me.Font).Height)), Me.ForeColor)
    End Sub

End Class
