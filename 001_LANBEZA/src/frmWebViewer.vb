''' <summary>
''' Shows one web page in a window of its own. frmCCLIDownload navigates WebBrowser1 to the song
''' page of CCLI SongSelect and shows the window as a dialog.
''' </summary>
Public Class frmWebViewer

    Private Sub WebBrowser1_DocumentTitleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebBrowser1.DocumentTitleChanged
        ' The window takes the page's title once it is known.
        If WebBrowser1.DocumentTitle <> "" Then Me.Text = WebBrowser1.DocumentTitle
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
