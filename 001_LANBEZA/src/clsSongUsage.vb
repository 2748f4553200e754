''' <summary>
''' Field-only record; MeetingDay is text set independently of MeetingDate.
''' </summary>
Public Class clsSongUsage

    'define usage properties
    Public MeetingID As Integer
    Public MeetingDate As Date
    Public MeetingDay As String

End Class
