Imports System.Reflection

''' <summary>
''' Reaches the private handlers and fields that a form's own events use, so that a test can do
''' what a key press or click does.
''' </summary>
Friend Module TestHelpers

    Friend Function CallPrivate(ByVal pobjTarget As Object, ByVal pstrMethod As String, ParamArray paArgs() As Object) As Object
        Return pobjTarget.GetType().GetMethod(pstrMethod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(pobjTarget, paArgs)
    End Function

    Friend Sub SetPrivate(ByVal pobjTarget As Object, ByVal pstrField As String, ByVal pobjValue As Object)
        pobjTarget.GetType().GetField(pstrField, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(pobjTarget, pobjValue)
    End Sub

    Friend Function GetPrivate(ByVal pobjTarget As Object, ByVal pstrField As String) As Object
        Return pobjTarget.GetType().GetField(pstrField, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(pobjTarget)
    End Function
End Module

''' <summary>
''' Starts LANBEZA in the test process the way its application framework does: the Startup
''' event sets up the settings, the database and the globals, then the main window's default
''' instance is shown. Each start gets its own user data folder unless one is given.
''' </summary>
Friend Module ProgramStart

    Friend Function StartProgram(Optional ByVal pstrConfigFolder As String = "", Optional ByVal pblnShowMain As Boolean = True) As String
        If pstrConfigFolder = "" Then pstrConfigFolder = IO.Path.Combine(IO.Path.GetTempPath(), "lanbeza-" & Guid.NewGuid.ToString("N"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", pstrConfigFolder)
        Global.LANBEZA.modDB.DBConnect(False)
        Dim objApp As New Global.LANBEZA.My.MyApplication()
        CallPrivate(objApp, "MyApplication_Startup", objApp, New ApplicationServices.StartupEventArgs(New ObjectModel.ReadOnlyCollection(Of String)(New List(Of String))))
        If pblnShowMain Then
            Global.LANBEZA.My.MyProject.Forms.frmMDIMain.Show()
            Application.DoEvents()
        End If
        Return pstrConfigFolder
    End Function

    ''' <summary>Closes the main window as the user does, so that it saves its settings.</summary>
    Friend Sub CloseProgram()
        Global.LANBEZA.My.MyProject.Forms.frmMDIMain.Close()
        Application.DoEvents()
        Global.LANBEZA.My.MyProject.Forms.frmMDIMain = Nothing
        Global.LANBEZA.modDB.DBConnect(False)
    End Sub
End Module
