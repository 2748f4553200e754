''' <summary>
''' Holds a song ID, a role type and a last-performed date.
''' </summary>
Public Class clsPerformed
    Public SongID As Integer
    Public RoleType As String
    Public LastPerformed As Date
End Class
