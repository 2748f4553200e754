Imports System.IO

''' <summary>
''' Opens the help viewer (ValraVo.exe, beside LANBEZA.exe) on its contents, index or search tab,
''' or on the help topic registered for the active form and control (F1). The viewer runs as a
''' single instance: a second start hands its topic to the open window. Unload closes the viewer
''' when the program ends.
''' </summary>
Public Class clsHelp

    Private Const VIEWER_EXE As String = "ValraVo.exe"

    Private mprcViewer As Process
    Private ReadOnly mdicKeywords As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' Opens the viewer on its contents tab.
    ''' </summary>
    Public Sub ShowContents()
        StartViewer("open:contents")
    End Sub

    ''' <summary>
    ''' Opens the viewer on its index tab.
    ''' </summary>
    Public Sub ShowIndex()
        StartViewer("open:index")
    End Sub

    ''' <summary>
    ''' Opens the viewer on its search tab.
    ''' </summary>
    Public Sub ShowSearch()
        StartViewer("open:search")
    End Sub

    ''' <summary>
    ''' Registers the help topic (its title in the help contents) for a control of a form; use
    ''' "Form" as control name for the form as a whole.
    ''' </summary>
    Public Sub SetKeyword(ByVal pstrFormName As String, ByVal pstrControl As String, ByVal pstrKeyword As String)
        mdicKeywords(pstrFormName & "|" & pstrControl) = pstrKeyword
    End Sub

    ''' <summary>
    ''' F1: opens the topic registered for the focused control of the active form (or of its
    ''' active MDI child), else the one of its containers, else the one of the form; the contents
    ''' when none is registered.
    ''' </summary>
    Public Sub GetKeyword()
        Dim frmActive As Form = Form.ActiveForm
        Dim ctlCurrent As Control
        Dim strKeyword As String = ""

        ' without a window manager (Xvfb) no form is reported active: take the open dialog, else
        ' the most recently opened window
        If frmActive Is Nothing Then
            For intForm As Integer = Application.OpenForms.Count - 1 To 0 Step -1
                If Application.OpenForms(intForm).Visible AndAlso Not Application.OpenForms(intForm).IsMdiChild Then
                    If frmActive Is Nothing OrElse Application.OpenForms(intForm).Modal Then frmActive = Application.OpenForms(intForm)
                    If frmActive.Modal Then Exit For
                End If
            Next
        End If
        If frmActive IsNot Nothing AndAlso frmActive.IsMdiContainer AndAlso frmActive.ActiveMdiChild IsNot Nothing Then
            frmActive = frmActive.ActiveMdiChild
        End If
        If frmActive IsNot Nothing Then
            ' the innermost focused control first, then each container out to the form
            ctlCurrent = frmActive.ActiveControl
            Do While TypeOf ctlCurrent Is ContainerControl AndAlso CType(ctlCurrent, ContainerControl).ActiveControl IsNot Nothing
                ctlCurrent = CType(ctlCurrent, ContainerControl).ActiveControl
            Loop
            Do While ctlCurrent IsNot Nothing AndAlso ctlCurrent IsNot frmActive
                If mdicKeywords.TryGetValue(frmActive.Name & "|" & ctlCurrent.Name, strKeyword) Then Exit Do
                ctlCurrent = ctlCurrent.Parent
            Loop
            If strKeyword = "" Then mdicKeywords.TryGetValue(frmActive.Name & "|Form", strKeyword)
        End If

        If String.IsNullOrEmpty(strKeyword) Then
            ShowContents()
        Else
            StartViewer(strKeyword)
        End If
    End Sub

    ''' <summary>
    ''' Closes the viewer started by this program, if it is still open.
    ''' </summary>
    Public Sub Unload()
        If mprcViewer Is Nothing Then Exit Sub
        Try
            If Not mprcViewer.HasExited Then
                mprcViewer.CloseMainWindow()
                If Not mprcViewer.WaitForExit(2000) Then mprcViewer.Kill()
            End If
        Catch
            'already gone
        End Try
        mprcViewer.Dispose()
        mprcViewer = Nothing
    End Sub

    Private Sub StartViewer(ByVal pstrArgument As String)
        Dim strViewer As String = Path.Combine(Application.StartupPath, VIEWER_EXE)
        Dim psiViewer As ProcessStartInfo
        Dim prcStarted As Process

        If Not File.Exists(strViewer) Then
            MessageBox.Show("The help viewer (" & VIEWER_EXE & ") cannot be found in """ & Application.StartupPath & """.", "Help", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        psiViewer = New ProcessStartInfo(strViewer, """" & pstrArgument.Replace("""", "") & """")
        psiViewer.WorkingDirectory = Application.StartupPath
        psiViewer.UseShellExecute = False
        Try
            prcStarted = Process.Start(psiViewer)
        Catch ex As Exception
            MessageBox.Show("The help viewer could not be started:" & Environment.NewLine & ex.Message, "Help", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        ' A start while the viewer is open only hands the topic over and ends; keep the first one.
        If mprcViewer Is Nothing OrElse mprcViewer.HasExited Then
            mprcViewer = prcStarted
        ElseIf prcStarted IsNot Nothing Then
            prcStarted.Dispose()
        End If
    End Sub

End Class
