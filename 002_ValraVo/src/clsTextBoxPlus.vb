''' <summary>
''' A TextBox that carries the name of the data field it shows.
''' </summary>
Public Class clsTextBoxPlus
    Inherits TextBox

    Public Property DataField() As String
End Class
