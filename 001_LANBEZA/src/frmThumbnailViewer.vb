''' <summary>
''' form to allow viewing of available images
''' </summary>
Public Class frmThumbnailViewer
    Inherits frmBaseForm
    Private mstrFilename As String

    Public Property Filename() As String
        Get
            Return mstrFilename
        End Get
        Set(ByVal Value As String)
            mstrFilename = Value
        End Set
    End Property
    Private Sub frmThumbnailViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dtmNow As Date = Now
        Dim tspSpan As TimeSpan

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The loop spins until the preload ends; after ten seconds it asks StopThumbnailThread to
        ' stop the preload on every pass, and it keeps waiting until IsThumbnailPreloadRunning
        ' turns False.
        Do While frmMDIMain.IsThumbnailPreloadRunning
            tspSpan = Now.Subtract(dtmNow)
            If tspSpan.TotalSeconds > 10 Then
                'timeout after ten seconds
                frmMDIMain.StopThumbnailThread()
            End If
        Loop
        Windows.Forms.Cursor.Current = Cursors.Default

        ThumbnailView1.Directory = INIFile.ImagePath
        ' In Visual Basic, Nothing compares equal to "", so an unset filename skips the
        ' preselection.
        If mstrFilename <> "" Then
            ThumbnailView1.SelectedFileName = mstrFilename
        End If
    End Sub

    Private Sub frmThumbnailViewer_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus

    End Sub

    Private Sub ThumbnailView1_LaunchFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThumbnailView1.LaunchFile
        ' Only the name without its directory is kept, and the caller reads it through Filename
        ' once setting DialogResult closes the modal dialog.
        mstrFilename = IO.Path.GetFileName(ThumbnailView1.SelectedFileName)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub


End Class
