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

''' <summary>
''' The church's mail server for e-mail tests: Debian's aiosmtpd on a free local port, with the
''' program's SMTP settings pointed at it. It prints each message it receives.
''' </summary>
Friend NotInheritable Class MailCatcher
    Implements IDisposable

    Public ReadOnly Output As New Collections.Concurrent.ConcurrentQueue(Of String)
    Private ReadOnly mprcSmtp As Process

    Public Sub New()
        Dim lsnFree As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        lsnFree.Start()
        Dim intPort As Integer = CType(lsnFree.LocalEndpoint, Net.IPEndPoint).Port
        lsnFree.Stop()
        Dim strPython As String = If(IO.File.Exists("/usr/bin/python3"), "/usr/bin/python3", "python3")
        mprcSmtp = New Process With {.StartInfo = New ProcessStartInfo(strPython, "-u -m aiosmtpd -n -c aiosmtpd.handlers.Debugging -l 127.0.0.1:" & intPort) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}}
        AddHandler mprcSmtp.OutputDataReceived, Sub(s, e) Output.Enqueue(e.Data)
        mprcSmtp.Start()
        mprcSmtp.BeginOutputReadLine()
        mprcSmtp.BeginErrorReadLine()
        For intTry As Integer = 1 To 100
            Try
                Using tcpProbe As New Net.Sockets.TcpClient("127.0.0.1", intPort)
                End Using
                Exit For
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(200)
            End Try
        Next
        With Global.LANBEZA.INIFile.SMTP
            .Server = "127.0.0.1" : .Port = intPort : .Email = "office@church.example"
            .Password = "" : .UseSSL = False : .MaxRecipients = 0
        End With
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not mprcSmtp.HasExited Then mprcSmtp.Kill()
    End Sub

    ''' <summary>Waits (pumping messages) until the server has printed pintCount messages; returns them.</summary>
    Public Function ReceivedMessages(ByVal pintCount As Integer) As String()
        Dim dteEnd As Date = Now.AddSeconds(60)
        Dim astrMessages() As String
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(100)
            astrMessages = String.Join(vbLf, Output).Split({"---------- MESSAGE FOLLOWS ----------"}, StringSplitOptions.None).Skip(1).ToArray
        Loop Until (astrMessages.Length >= pintCount AndAlso astrMessages.Last.Contains("END MESSAGE")) OrElse Now > dteEnd
        Return astrMessages
    End Function

    ''' <summary>The decoded content of the MIME part whose headers name pstrName (or hold it).</summary>
    Public Shared Function MimePart(ByVal pstrMessage As String, ByVal pstrName As String) As String
        Dim strText As String = pstrMessage.Replace(vbCr, "")
        Dim intStart As Integer = strText.IndexOf(pstrName)
        Dim intHeadStart As Integer = strText.LastIndexOf(vbLf & "--", intStart)
        Dim intBody As Integer = strText.IndexOf(vbLf & vbLf, intStart) + 2
        Dim strBody As String = strText.Substring(intBody, strText.IndexOf(vbLf & "--", intBody) - intBody)
        If Not strText.Substring(intHeadStart, intBody - intHeadStart).ToLower.Contains("base64") Then Return strBody
        Return Text.Encoding.UTF8.GetString(Convert.FromBase64String(strBody.Replace(vbLf, "")))
    End Function
End Class

''' <summary>
''' Answers the program's dialogs while a job waits in them, as a user would.
''' </summary>
Friend Module Dialogs

    Private Function AllControls(ByVal pctlParent As Control) As IEnumerable(Of Control)
        Return pctlParent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>
    ''' Runs a job while a timer answers what it opens: a message box (its text added to
    ''' plstMessages) with Yes or OK, a file dialog with pstrFile, any other dialog through pfnForm
    ''' (True once handled). After 180 seconds every dialog is cancelled, so that a test never hangs (a whole-Bible import
    ''' alone takes close to a minute on a loaded machine).
    ''' </summary>
    Friend Sub Answering(ByVal pAction As Action, ByVal pstrFile As String, ByVal pfnForm As Func(Of Form, Boolean), ByVal plstMessages As List(Of String))
        Dim lstDone As New List(Of Form)
        Dim datGiveUp As Date = Now.AddSeconds(180)
        Dim tmrAnswer As New Timer With {.Interval = 150}
        AddHandler tmrAnswer.Tick,
            Sub()
                For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If Not frm.Visible OrElse lstDone.Contains(frm) OrElse TypeOf frm Is Global.LANBEZA.frmMDIMain Then Continue For
                    Dim frmDialog As Form = frm
                    Dim lstButtons = AllControls(frm).OfType(Of Button).ToList()
                    If Now > datGiveUp Then
                        lstDone.Add(frm) : frm.BeginInvoke(Sub() frmDialog.DialogResult = DialogResult.Cancel)
                    ElseIf frm.GetType.Name = "MessageBoxForm" Then
                        plstMessages.Add(CStr(GetPrivate(frm, "msgbox_text")))
                        Dim btnAnswer As Button = lstButtons.OrderBy(Function(b) If(b.Text.Replace("&", "") = "Yes", 0, If(b.Text = "OK", 1, 2))).First()
                        lstDone.Add(frm) : frm.BeginInvoke(Sub() btnAnswer.PerformClick())
                    ElseIf AllControls(frm).Any(Function(c) c.GetType.Name.Contains("FileView")) Then
                        AllControls(frm).OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = pstrFile
                        Dim btnOpen As Button = lstButtons.First(Function(b) {"open", "save"}.Contains(b.Text.Replace("&", "").ToLower))
                        lstDone.Add(frm) : frm.BeginInvoke(Sub() btnOpen.PerformClick())
                    ElseIf pfnForm IsNot Nothing AndAlso pfnForm(frm) Then
                        lstDone.Add(frm)
                    End If
                Next
            End Sub
        tmrAnswer.Start()
        Try
            pAction()
        Finally
            tmrAnswer.Dispose()
        End Try
    End Sub

    ''' <summary>Sends the e-mail window that a job opens, as the user does: some words, then Send.</summary>
    Friend Function SendEmail(ByVal pfrmDialog As Form) As Boolean
        If Not TypeOf pfrmDialog Is Global.LANBEZA.frmEmail Then Return False
        Dim frmMail As Global.LANBEZA.frmEmail = CType(pfrmDialog, Global.LANBEZA.frmEmail)
        If frmMail.txtBody.Text = "" Then frmMail.txtBody.Text = "The song list is very helpful."
        pfrmDialog.BeginInvoke(Sub() frmMail.cmdOK.PerformClick())
        Return True
    End Function
End Module
