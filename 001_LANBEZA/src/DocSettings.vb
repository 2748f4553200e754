''' <summary>
''' Holds four page margins as Single values and a paper type string.
''' </summary>
Public Class DocSettings
    Public DocumentMarginTop As Single
    Public DocumentMarginBottom As Single
    Public DocumentMarginLeft As Single
    Public DocumentMarginRight As Single
    Public DocumentPaperType As String
End Class
