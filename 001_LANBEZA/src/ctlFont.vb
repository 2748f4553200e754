''' <summary>
''' A font-picker control that edits a font name plus shadow, outline and italic flags, and can
''' optionally stand for an inherited "(default)" font. Hosts call LoadFonts to fill the list and
''' set the layout, then SetDefaults to supply the values that the Get* properties return while the
''' default checkbox is ticked. Any edit raises Changed, and pressing Escape raises ClosePopup so
''' the host can dismiss the popup. FontName and the plain flag properties report the raw controls,
''' while the Get* properties resolve defaults into concrete values.
''' </summary>
Public Class ctlFont
    Public Event Changed()
    Public Event DefaultChanged()
    Public Event ClosePopup()
    Private mblnIncludeDefault As Boolean
    ''' <summary>
    ''' Stays Nothing until SetDefaults is called; while it is Nothing, every Get* property falls
    ''' back to the control's own widgets even when defaults are selected.
    ''' </summary>
    Private _Defaults As clsSettings.clsFontInfo

    Public Sub SetDefaults(ByVal cInfo As clsSettings.clsFontInfo)
        _Defaults = cInfo
    End Sub

    Public Property IncludeDefault() As Boolean
        Get
            Return mblnIncludeDefault
        End Get
        Set(ByVal value As Boolean)
            mblnIncludeDefault = value
        End Set
    End Property

    Public Property AllDefaults() As Boolean
        Get
            Return chkDefault.Checked
        End Get
        Set(ByVal value As Boolean)
            chkDefault.Checked = value
        End Set
    End Property

    Public Property FontName() As String
        Get
            ' The "(default)" sentinel is returned when the default checkbox is ticked. An empty
            ' list or no selection yields "", so callers must treat "" as "no font chosen".
            If chkDefault.Checked = True Then
                Return "(default)"
            ElseIf cboFont.Items.Count > 0 Then
                If cboFont.SelectedIndex = -1 Then
                    Return ""
                Else
                    Return cboFont.Text
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            ' If assigning the text throws, the combo falls back to "Arial" instead of passing the
            ' exception to the caller.
            Try
                cboFont.Text = value
            Catch ex As Exception
                cboFont.Text = "Arial"
            End Try
        End Set
    End Property

    Public Property Shadow() As Boolean
        Get
            Return chkShadow.Checked
        End Get
        Set(ByVal value As Boolean)
            chkShadow.Checked = value
        End Set
    End Property

    Public Property Outline() As Boolean
        Get
            Return chkOutline.Checked
        End Get
        Set(ByVal value As Boolean)
            chkOutline.Checked = value
        End Set
    End Property

    Public Property Italic() As Boolean
        Get
            Return chkItalic.Checked
        End Get
        Set(ByVal value As Boolean)
            chkItalic.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Clears and rebuilds the list each time it is called. With pblnIncludeDefault False, the
    ''' default checkbox is hidden and the other controls move up to close its gap. Otherwise
    ''' "(default)" becomes item 0, ahead of the real fonts.
    ''' </summary>
    Public Sub LoadFonts(ByVal pblnIncludeDefault As Boolean)
        modGeneral.LoadFontNames()
        mblnIncludeDefault = pblnIncludeDefault
        cboFont.Items.Clear()
        If pblnIncludeDefault = False Then
            chkDefault.Visible = False
            Label1.Top = 5
            cboFont.Top = 0
            chkShadow.Top = 24
            chkItalic.Top = 24
            chkOutline.Top = 41
        Else
            cboFont.Items.Add("(default)")
        End If

        For Each strFont As String In modGeneral.paFontNames
            cboFont.Items.Add(strFont)
        Next
    End Sub

    Private Sub DialogKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboFont.KeyUp, chkShadow.KeyUp, chkOutline.KeyUp, chkItalic.KeyUp, chkDefault.KeyUp
        If e.KeyCode = Keys.Escape Then
            RaiseEvent ClosePopup()
        End If
    End Sub

    Private Sub cboFontDefault_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFont.SelectedIndexChanged
        ' The notice appears only for a font that can be neither bold nor regular. Changed is
        ' still raised afterwards, so the selection itself is kept.
        If modGeneral.CanFontBeBold(DirectCast(sender, ComboBox).Text) = False AndAlso modGeneral.CanFontBeRegular(DirectCast(sender, ComboBox).Text) = False Then
            MessageBox.Show("Due to limitations in how this font can be displayed, 'Arial' will be substituted. This font is unsuitable for use in overhead displays.", "Unsuitable font", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        RaiseEvent Changed()
    End Sub

    Private Sub CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShadow.CheckedChanged, chkOutline.CheckedChanged, chkItalic.CheckedChanged
        RaiseEvent Changed()
    End Sub

    Private Sub chkDefault_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDefault.CheckedChanged
        ' DefaultChanged is raised before Changed, so handlers of Changed see the updated default
        ' state.
        RaiseEvent DefaultChanged()
        RaiseEvent Changed()
    End Sub

    Public ReadOnly Property GetFontName() As String
        Get
            ' A default is detected either from the checkbox or from the "(default)" list item
            ' being picked. Without _Defaults, the literal "(default)" text can leak out.
            If (chkDefault.Checked = True Or cboFont.Text = "(default)") And _Defaults IsNot Nothing Then
                Return _Defaults.FontName
            Else
                Return cboFont.Text
            End If
        End Get
    End Property

    Public ReadOnly Property GetShadow() As Boolean
        Get
            ' Unlike GetFontName, this and the other flag getters ignore the combo text and check
            ' only the checkbox.
            If chkDefault.Checked = True And _Defaults IsNot Nothing Then
                Return _Defaults.Shadow
            Else
                Return chkShadow.Checked
            End If
        End Get
    End Property

    Public ReadOnly Property GetOutline() As Boolean
        Get
            If chkDefault.Checked = True And _Defaults IsNot Nothing Then
                Return _Defaults.Outline
            Else
                Return chkOutline.Checked
            End If
        End Get
    End Property

    Public ReadOnly Property GetItalic() As Boolean
        Get
            If chkDefault.Checked = True And _Defaults IsNot Nothing Then
                Return _Defaults.Italic
            Else
                Return chkItalic.Checked
            End If
        End Get
    End Property

End Class
