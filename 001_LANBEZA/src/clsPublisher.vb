''' <summary>
''' Pairs a source name with a publisher name, both as plain text.
''' </summary>
Public Class clsPublisher
    Public Source As String
    Public Publisher As String
End Class
