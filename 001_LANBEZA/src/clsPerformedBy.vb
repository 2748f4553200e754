''' <summary>
''' Holds a contact ID, a role type and a last date.
''' </summary>
Public Class clsPerformedBy
    Public ContactID As Integer
    Public RoleType As String
    Public LastDate As Date
End Class
