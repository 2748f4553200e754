''' <summary>
''' The start-up window: program name and version while the program gets ready (shown by the
''' application framework on its own thread), with a line for progress messages such as the
''' making of a new database.
''' </summary>
Public NotInheritable Class frmSplash

    Private Delegate Sub ShowStatusCallback(ByVal pstrMessage As String)

    Private Sub frmSplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblTitle.Text = If(My.Application.Info.Title <> "", My.Application.Info.Title, My.Application.Info.AssemblyName)
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString(3)
        lblCopyright.Text = My.Application.Info.Copyright
        lblStatus.Text = "Starting..."
    End Sub

    ''' <summary>
    ''' Shows a progress message; may be called from any thread.
    ''' </summary>
    Public Sub ShowStatus(ByVal pstrMessage As String)
        If Me.IsDisposed OrElse Not Me.IsHandleCreated Then Exit Sub
        If Me.InvokeRequired Then
            Me.BeginInvoke(New ShowStatusCallback(AddressOf ShowStatus), New Object() {pstrMessage})
        Else
            lblStatus.Text = pstrMessage
            lblStatus.Refresh()
        End If
    End Sub

End Class
