''' <summary>
''' A user control holds message display options (animate, auto-advance, loop, advance seconds) in
''' its check boxes and seconds selector, and its properties read and write those controls directly.
''' DataChanged is raised when an option changes. Checking auto-advance shows the seconds controls
''' and enables looping; unchecking hides them and clears and disables looping. AnimateEnabled
''' controls whether animation can be chosen at all.
''' </summary>
Public Class ctlMessageOptions
    Event DataChanged()

    Private mblnAnimateEnabled As Boolean = True
#Region " Properties "
    Public Property AnimateEnabled() As Boolean
        Get
            Return mblnAnimateEnabled
        End Get
        Set(ByVal value As Boolean)
            mblnAnimateEnabled = value
            ' Disabling also clears the box, so Animate reads False while animation is
            ' unavailable; re-enabling does not restore the earlier value.
            If Not value Then chkAnimate.Checked = False
            chkAnimate.Enabled = value
        End Set
    End Property
    Public Property Animate() As Boolean
        Get
            Return chkAnimate.Checked
        End Get
        Set(ByVal value As Boolean)
            chkAnimate.Checked = value
            RaiseEvent DataChanged()
        End Set
    End Property

    Public Property AutoAdvance() As Boolean
        Get
            Return chkAutoAdvance.Checked
        End Get
        Set(ByVal value As Boolean)
            chkAutoAdvance.Checked = value
            ' When the value actually changes, the CheckedChanged handler has already raised
            ' DataChanged, so listeners get it twice.
            RaiseEvent DataChanged()
        End Set
    End Property

    Public Property [Loop]() As Boolean
        Get
            Return chkLoop.Checked
        End Get
        Set(ByVal value As Boolean)
            chkLoop.Checked = value
            RaiseEvent DataChanged()
        End Set
    End Property

    Public Property AutoAdvanceTime() As Integer
        Get
            Return CInt(upAutoAdvance.Value)
        End Get
        Set(ByVal value As Integer)
            ' Nothing is raised here directly; the ValueChanged handler raises DataChanged if the
            ' value differs.
            upAutoAdvance.Value = value
        End Set
    End Property
#End Region

#Region " Control events "
    Private Sub chkAutoAdvance_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoAdvance.CheckedChanged
        ' Display seconds control if auto-advance setting is active
        upAutoAdvance.Visible = chkAutoAdvance.Checked
        lblAutoAdvance.Visible = chkAutoAdvance.Checked
        If Not chkAutoAdvance.Checked Then
            chkLoop.Checked = False
            chkLoop.Enabled = False
        Else
            chkLoop.Enabled = True
            ' Turning auto-advance on with 0 seconds sets the interval to 5, which also raises
            ' DataChanged through ValueChanged.
            If upAutoAdvance.Value = 0 Then
                upAutoAdvance.Value = 5
            End If
        End If
        RaiseEvent DataChanged()
    End Sub

    Private Sub upAutoAdvance_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles upAutoAdvance.ValueChanged
        RaiseEvent DataChanged()
    End Sub
#End Region

End Class
