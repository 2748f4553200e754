''' <summary>
''' Extends the standard combo box with a stored DataFieldName string, and lets the user clear the
''' selection from the keyboard.
''' </summary>
Public Class ctlComboPlus
    Inherits System.Windows.Forms.ComboBox

    Private mstrDataField As String
    Public Property DataFieldName() As String
        Get
            DataFieldName = mstrDataField
        End Get
        Set(ByVal Value As String)
            mstrDataField = Value
        End Set
    End Property

    Private Sub ctlComboPlus_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Delete or Backspace sets SelectedIndex to -1, leaving no item selected; other keys keep
        ' their usual behaviour.
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then Me.SelectedIndex = -1
    End Sub

End Class
