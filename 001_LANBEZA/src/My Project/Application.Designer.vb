Namespace My

    ''' <summary>
    ''' The start of LANBEZA (VB application framework): the splash screen frmSplash, then the main
    ''' window frmMDIMain as the default instance that the rest of the program refers to; the
    ''' program ends when the main window closes. ApplicationEvents.vb sets up the globals in the
    ''' Startup event, before the main window is made.
    ''' </summary>
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.LANBEZA.frmMDIMain
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateSplashScreen()
            Me.SplashScreen = Global.LANBEZA.frmSplash
        End Sub
    End Class
End Namespace
