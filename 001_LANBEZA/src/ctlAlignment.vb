Public Class ctlAlignment
    '
    ' ctlAlignment.vb
    '
    ' User control that contains 9 radio buttons, representing all combinations of
    ' Vertical and Horizontal Alignments, as likely to be used on a letter document.
    ' The DisplayStyle property allows a simple single row of options rather than 9 icons.
    '

    Private mVert As AlignmentOptions
    ''' <summary>
    ''' The designer checks optTopLeft during construction, which runs AlignOptionChanged, so these
    ''' start as left and top.
    ''' </summary>
    Private mHoriz As AlignmentOptions
    Private miStyle As Integer = 0

    ' Declarations.
    Public Event OptionChanged()

    ' ###################################################################################
    ' Control methods. 
    ' ###################################################################################

    Public Property DisplayStyle() As Integer
        Get
            DisplayStyle = miStyle
        End Get
        Set(ByVal Value As Integer)

            ' Any value other than 0 or 1 is stored and returned but leaves the layout as it is.
            miStyle = Value

            'adjust style with some settings
            Select Case miStyle
                Case 0 'show full set or options
                    optBottomCentre.Visible = True
                    optBottomLeft.Visible = True
                    optBottomRight.Visible = True
                    optTopCentre.Visible = True
                    optTopLeft.Visible = True
                    optTopRight.Visible = True
                    'reset the centre option to it's relative height
                    optCentre.Top = 29
                    optCentreLeft.Top = 29
                    optCentreRight.Top = 29
                    ' Bottom row top 58 plus button height 26 gives 84, the designer height; rows
                    ' sit 29 apart, a 26 high button plus a 3 pixel gap.
                    Me.Height = optBottomCentre.Top + optBottomCentre.Height
                ' Only the middle row stays visible, moved up to the top, so the control shrinks
                ' to one button height (26).
                Case 1 ' show horizontal options only (no vertical settings)
                    optTopCentre.Visible = False
                    optTopLeft.Visible = False
                    optTopRight.Visible = False
                    optBottomCentre.Visible = False
                    optBottomLeft.Visible = False
                    optBottomRight.Visible = False
                    'move the h options up to the top
                    optCentre.Top = 0
                    optCentreLeft.Top = 0
                    optCentreRight.Top = 0
                    'reduce the height to just to the one row of options
                    Me.Height = optCentre.Height
            End Select
        End Set
    End Property
    ' ###################################################################################
    ' Data access methods.
    ' ###################################################################################
    Public ReadOnly Property VerticalAlign() As AlignmentOptions
        Get
            Return mVert
        End Get
    End Property

    Public ReadOnly Property HorizontalAlign() As AlignmentOptions
        Get
            Return mHoriz
        End Get
    End Property

    ''' <summary>
    ''' Both values are stored even when the pair matches no button, and then the checked button is
    ''' left as it was. Checking a button runs AlignOptionChanged, which works out both values again
    ''' and raises OptionChanged; if that button was already checked, no event is raised.
    ''' </summary>
    Public Sub SetValues(ByVal pVert As AlignmentOptions, ByVal pHoriz As AlignmentOptions)
        '
        ' ###################################################################################
        ' Set the values into this control, i..e display the corresponding opton on the grid
        ' of buttons.
        ' ###################################################################################
        '
        ' Set our properties.
        mVert = pVert
        mHoriz = pHoriz
        ' Set the required control value.
        Select Case mHoriz
            Case AlignmentOptions.HorizontalAlignLeft : Select Case mVert
                    Case AlignmentOptions.VerticalAlignTop : optTopLeft.Checked = True
                    Case AlignmentOptions.VerticalAlignCentre : optCentreLeft.Checked = True
                    Case AlignmentOptions.VerticalAlignBottom : optBottomLeft.Checked = True
                End Select
            Case AlignmentOptions.HorizontalAlignRight : Select Case mVert
                    Case AlignmentOptions.VerticalAlignTop : optTopRight.Checked = True
                    Case AlignmentOptions.VerticalAlignCentre : optCentreRight.Checked = True
                    Case AlignmentOptions.VerticalAlignBottom : optBottomRight.Checked = True
                End Select
            Case AlignmentOptions.HorizontalAlignCentre
                Select Case mVert
                    Case AlignmentOptions.VerticalAlignTop : optTopCentre.Checked = True
                    Case AlignmentOptions.VerticalAlignCentre : optCentre.Checked = True
                    Case AlignmentOptions.VerticalAlignBottom : optBottomCentre.Checked = True
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Used for the single row layout. Nothing is stored here: the checked button's handler sets
    ''' the horizontal value and forces vertical to centre. If that button is already checked, the
    ''' stored values stay as they were.
    ''' </summary>
    Public Sub SetValues(ByVal pHoriz As AlignmentOptions)
        '
        Select Case pHoriz
            Case AlignmentOptions.HorizontalAlignCentre
                optCentre.Checked = True
            Case AlignmentOptions.HorizontalAlignLeft
                optCentreLeft.Checked = True
            Case AlignmentOptions.HorizontalAlignRight
                optCentreRight.Checked = True
        End Select
    End Sub
    '
    Private Sub AlignOptionChanged(ByVal Sender As Object, _
                                   ByVal e As EventArgs) _
                                   Handles optBottomCentre.CheckedChanged, optBottomLeft.CheckedChanged, optBottomRight.CheckedChanged, _
                                           optCentre.CheckedChanged, optCentreLeft.CheckedChanged, optCentreRight.CheckedChanged, _
                                           optTopCentre.CheckedChanged, optTopLeft.CheckedChanged, optTopRight.CheckedChanged
        '
        ' ###################################################################################
        ' One of our radio buttons has been selected. Determine the new alignment options
        ' and raise the change event so that the data can be saved.
        ' ###################################################################################
        '
        If optTopLeft.Checked = True Then
            ' At most one button in the group is checked, so at most one branch applies; if none
            ' is checked, both values keep their previous contents.
            mHoriz = AlignmentOptions.HorizontalAlignLeft
            mVert = AlignmentOptions.VerticalAlignTop
        End If
        If optTopCentre.Checked = True Then
            mHoriz = AlignmentOptions.HorizontalAlignCentre
            mVert = AlignmentOptions.VerticalAlignTop
        End If
        If optTopRight.Checked = True Then
            mHoriz = AlignmentOptions.HorizontalAlignRight
            mVert = AlignmentOptions.VerticalAlignTop
        End If
        If optCentreLeft.Checked = True Then
            mHoriz = AlignmentOptions.HorizontalAlignLeft
            mVert = AlignmentOptions.VerticalAlignCentre
        End If
        If optCentre.Checked = True Then
            mHoriz = AlignmentOptions.HorizontalAlignCentre
            mVert = AlignmentOptions.VerticalAlignCentre
        End If
        If optCentreRight.Checked = True Then
            mHoriz = AlignmentOptions.HorizontalAlignRight
            mVert = AlignmentOptions.VerticalAlignCentre
        End If
        If optBottomLeft.Checked = True Then
            mHoriz = AlignmentOptions.HorizontalAlignLeft
            mVert = AlignmentOptions.VerticalAlignBottom
        End If
        If optBottomCentre.Checked = True Then
            mHoriz = AlignmentOptions.HorizontalAlignCentre
            mVert = AlignmentOptions.VerticalAlignBottom
        End If
        If optBottomRight.Checked = True Then
            mHoriz = AlignmentOptions.HorizontalAlignRight
            mVert = AlignmentOptions.VerticalAlignBottom
        End If
        ' Both the cleared button and the newly checked one raise CheckedChanged, so one click can
        ' raise this twice.
        RaiseEvent OptionChanged()
    End Sub

End Class
