''' <summary>
''' A one-shot timer tick creates a clsTests and starts its run, and the tests' events drive this
''' form from then on. TestStart adds each test name to the list, Progress updates the pass and fail
''' counts and the progress bar, and Complete shows the result, raises TestCompleted and closes the
''' form. The Pause button flips PauseTests and swaps the play and pause icons, and the tests'
''' Paused event sets the paused title and play icon. Progress and TestStart call
''' Application.DoEvents so the form repaints and can still take clicks while the tests run.
''' </summary>
Public Class frmTests
    Public Event TestCompleted(ByVal sender As Object)
    Private WithEvents mcTests As clsTests
    Private Sub tmrStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStart.Tick
        ' The timer is turned off first, so the tick runs only once and starts a single test run.
        tmrStart.Enabled = False
        mcTests = New clsTests
        mcTests.DoTests()
    End Sub

    Private Sub mcTests_Paused() Handles mcTests.Paused
        Me.Text = "Functional Tests" & IIf(mcTests.PauseTests, " - Paused", "").ToString
        Dim oldImage As Image = cmdPause.Image
        cmdPause.Image = Image.FromFile(IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "help", "images", "play.png"))
        ' The old image is disposed only after the new one is assigned, because Image.FromFile
        ' keeps its file locked until disposal.
        If oldImage IsNot Nothing Then oldImage.Dispose()
    End Sub

    Private Sub TestProgress(ByVal pintPercentage As Integer, ByVal pintSuccessCount As Integer, ByVal pintFailCount As Integer) Handles mcTests.Progress
        ' Each count is written only once it is above zero, so a label keeps its designer text
        ' until the first pass or failure.
        If pintSuccessCount > 0 Then
            lblSuccessCount.Text = "Passed: " & pintSuccessCount.ToString
        End If
        If pintFailCount > 0 Then
            lblFailCount.Text = "Failed: " & pintFailCount.ToString
        End If
        ' The progress bar throws if the value falls outside its Minimum to Maximum range.
        pbrStatus.Value = pintPercentage
        Application.DoEvents()
        Me.Refresh()
    End Sub

    Private Sub TestComplete(ByVal pintSuccessCount As Integer, ByVal pintFailCount As Integer) Handles mcTests.Complete
        MessageBox.Show("Tests completed" & IIf(pintFailCount <> 0, " with errors", " successfully").ToString, "Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
        RaiseEvent TestCompleted(Me)
        Me.Close()
    End Sub

    Private Sub mcTests_TestStart(ByVal pstrTestName As String) Handles mcTests.TestStart
        lstProcess.Items.Add("Testing " & pstrTestName & "...")
        ' Setting TopIndex to the last item scrolls the list so the newest line stays visible.
        lstProcess.TopIndex = lstProcess.Items.Count - 1
        Application.DoEvents()
        Me.Refresh()
    End Sub

    Private Sub cmdPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPause.Click
        mcTests.PauseTests = Not mcTests.PauseTests
        Me.Text = "Functional Tests" & IIf(mcTests.PauseTests, " - Paused", "").ToString
        Dim oldImage As Image = cmdPause.Image
        If mcTests.PauseTests Then
            cmdPause.Image = Image.FromFile(IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "help", "images", "play.png"))
        Else
            cmdPause.Image = Image.FromFile(IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "help", "images", "PauseHS.png"))
        End If
        If oldImage IsNot Nothing Then oldImage.Dispose()
    End Sub
End Class
