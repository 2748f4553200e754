''' <summary>
''' Runs a synchronisation once the start timer fires and shows its progress messages in a list.
''' Each progress message calls DoEvents, so the Cancel button and form closing can set Abort while
''' DoProcess is still running.
''' </summary>
Public Class frmSyncProcess
	Private WithEvents mcSyncProcess As New clsSyncProcess
	Private mblnComplete As Boolean = False

	Private Sub tmrStart_Tick(sender As Object, e As EventArgs) Handles tmrStart.Tick
		'Start the process

		Me.tmrStart.Enabled = False
		If Me.mcSyncProcess.DoProcess Then
			If gblnSuppressMessages = False Then MessageBox.Show("Synchronisation completed successfully", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Me.mblnComplete = True
			Me.DialogResult = System.Windows.Forms.DialogResult.OK
		ElseIf Me.mcSyncProcess.Abort Then
			If gblnSuppressMessages = False Then
				MessageBox.Show("Synchronisation was cancelled. No data was loaded or changed.", "Cancelled", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Else
				gstrError = "Sync cancelled"
			End If
			Me.mblnComplete = True
			Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		End If
	End Sub

	Private Sub mcSyncDB_ProcessMessage(pstrMessage As String) Handles mcSyncProcess.ProcessMessage
		Me.lstProgress.Items.Add(pstrMessage)
		Me.lstProgress.TopIndex = Me.lstProgress.Items.Count - 1
		' Lets Cancel clicks reach the process mid-run.
		Application.DoEvents()
	End Sub

	Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
		Me.mcSyncProcess.Abort = True
	End Sub

	Private Sub frmSyncProcess_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		' After success or cancellation mblnComplete is True, so closing then does not set Abort.
		If Me.mblnComplete = False Then Me.mcSyncProcess.Abort = True
	End Sub
End Class
