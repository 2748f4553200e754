''' <summary>
''' Holds a file name with a process ID and process date, and sorts instances by ProcessID first and
''' then by ProcessDate when the IDs are equal; comparing with anything other than a SyncFile
''' throws.
''' </summary>
Public Class SyncFile
    Implements IComparable

    Public ProcessDate As DateTime
    Public FileName As String
    Public ProcessID As Integer

    Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
        If Not TypeOf obj Is SyncFile Then
            Throw New Exception("Object is not SyncFile")
        Else
            Dim other As SyncFile = DirectCast(obj, SyncFile)
            Dim ret As Integer = Me.ProcessID.CompareTo(other.ProcessID)
            If ret = 0 Then
                ret = Me.ProcessDate.CompareTo(other.ProcessDate)
            End If
            Return ret
        End If
    End Function
End Class
