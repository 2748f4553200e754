' A thumbnail tile that shows an image in a picture box, with the file's name in a label beneath
' it. The constructor forwards the picture box's click, double-click and mouse-down to the
' control's own events, so a parent handling the tile also gets clicks made on the image. Setting
' Selected or ShowLabels, or losing focus, invalidates the control so that OnPaint recolours the
' picture box and label for the current selection and focus state. OnSizeChanged positions both
' children, so a change to ShowLabels only changes the image height after the next resize.
Partial Public Class ImageControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Height of the label. When labels are shown, twice this value is taken off the control height
    ''' to leave room below the picture box.
    ''' </summary>
    Private _labelHeight As Integer = 15
    Private _fileName As String = Nothing
    Private _selected As Boolean = False
    Private _showLabels As Boolean = True


    Public Sub New(ByVal fileName As String)
        _pictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        _pictureBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        _fileName = fileName
        ' Only the name part of the path is displayed, so a full path ending in "cat.png" shows as
        ' "cat.png".
        _label.Text = System.IO.Path.GetFileName(_fileName)
        _label.TextAlign = ContentAlignment.MiddleCenter
        _label.AutoSize = True
        ' The picture box covers most of the tile, so without these handlers its clicks would
        ' never reach the control's own events.
        AddHandler _pictureBox.Click, AddressOf _pictureBox_Click
        AddHandler _pictureBox.DoubleClick, AddressOf _pictureBox_DoubleClick
        AddHandler _pictureBox.MouseDown, AddressOf _pictureBox_MouseDown
        Controls.Add(_label)
        Controls.Add(_pictureBox)
    End Sub

    Public ReadOnly Property FileName() As String
        Get
            Return _fileName
        End Get
    End Property

    Public Property Image() As Image
        Get
            Return _pictureBox.Image
        End Get
        Set(ByVal value As Image)
            _pictureBox.Image = value
        End Set
    End Property

    Public Property Selected() As Boolean
        Get
            Return _selected
        End Get
        Set(ByVal value As Boolean)
            _selected = value
            ' Colours are chosen in OnPaint, so a repaint is needed before the new state shows.
            Invalidate()
        End Set
    End Property

    Public Property ShowLabels() As Boolean
        Get
            Return _showLabels
        End Get
        Set(ByVal value As Boolean)
            _showLabels = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)

        ' selected effect
        If (_selected) Then
            ' A selected tile that has focus uses the highlight colours; once focus is gone it
            ' drops to the dimmer inactive colours.
            If (Focused) Then
                _pictureBox.BackColor = SystemColors.Highlight
                If _showLabels Then
                    _label.BackColor = SystemColors.Highlight
                    _label.ForeColor = SystemColors.HighlightText
                End If
            Else
                _pictureBox.BackColor = SystemColors.InactiveBorder
                If _showLabels Then
                    _label.BackColor = SystemColors.ControlLight
                    _label.ForeColor = SystemColors.ControlText
                End If
            End If
        Else
            ' Unselected tiles blend into the parent's background, so a parent must exist by the
            ' time the tile is painted.
            _pictureBox.BackColor = Parent.BackColor
            If _showLabels Then
                _label.BackColor = Parent.BackColor
                _label.ForeColor = SystemColors.ControlText
            End If
        End If
        ' Visibility is reapplied on every paint, so hiding or showing labels takes effect without
        ' waiting for a resize.
        _label.Visible = _showLabels
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        MyBase.OnLostFocus(e)

        ' Repainting here is what switches a selected tile from highlight to inactive colours.
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal pe As PaintEventArgs)
        MyBase.OnPaintBackground(pe)

        ' Draw Border
        Dim g As Graphics = pe.Graphics
        ' The border spans the full width but only the picture box height plus 2, so it frames the
        ' image and leaves out the label.
        Dim borderRect As New Rectangle(0, 0, Width, _pictureBox.Height + 2)
        ControlPaint.DrawBorder(g, borderRect, SystemColors.Control, ButtonBorderStyle.Solid)
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        ' The margin comes from the docking padding, with a minimum of 1 pixel.
        Dim margin As Integer = DockPadding.All
        If margin < 1 Then
            margin = 1
        End If
        _pictureBox.Left = margin
        _pictureBox.Top = margin
        ' For example, with Height 100 and margin 1, the picture box gets 100 - 30 = 70 pixels
        ' when labels are shown, or 98 when they are hidden.
        _pictureBox.Width = Width - (margin * 2)
        ' if we're showing the label, set the height accounting for the label.  If not showing labels, give the image full control of the size
        _pictureBox.Height = Height - CInt(IIf(Not _showLabels, margin * 2, _labelHeight * 2))

        ' The label is centred and the result is rounded. For example, Width 100 and a label width
        ' of 40 give Left 30.
        _label.Left = CType((Width - _label.Width) / 2, Integer)
        _label.Top = _pictureBox.Bottom + 2
        _label.Height = _labelHeight
        _label.Visible = _showLabels

        MyBase.OnSizeChanged(e)
    End Sub

    Private Sub _pictureBox_Click(ByVal sender As Object, ByVal e As EventArgs)
        'switch back to parent event Handler
        OnClick(e)
    End Sub

    Private Sub _pictureBox_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        'switch back to parent event Handler
        OnDoubleClick(e)
    End Sub

    Private Sub _pictureBox_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        'switch back to parent event Handler
        OnMouseDown(e)
    End Sub
End Class
