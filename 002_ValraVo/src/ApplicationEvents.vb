Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' A second start of the viewer hands its arguments, joined as frmHelp_Load joins them, to
        ''' the running window.
        ''' </summary>
        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            e.BringToForeground = True
            CType(Me.MainForm, frmHelp).OpenKeyword(String.Join(" ", e.CommandLine))
        End Sub
    End Class
End Namespace
