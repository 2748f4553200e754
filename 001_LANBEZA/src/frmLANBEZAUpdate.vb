Imports System.Net
Imports Ionic.Zip
Imports System.ComponentModel
Imports System.IO

''' <summary>
''' Dialog that fetches a version string, downloads the package to the temp folder in the
''' background, then either records the version for later or unpacks and starts the installer,
''' closing with a DialogResult that tells the caller which path was taken.
''' </summary>
Public Class frmLANBEZAUpdate

   Private WithEvents WC As New System.Net.WebClient
   ''' <summary>
   ''' Package name: a ".zip" ending makes the completion handler extract the archive and run the
   ''' ".exe" of the same base name, so "lanbeza.zip" becomes "lanbeza.exe".
   ''' </summary>
   Private mstrFile As String = "lanbeza.zip"
   Private mstrVersion As String = ""
   ''' <summary>
   ''' Set by Cancel so that the completion event, which still fires after CancelAsync, skips the
   ''' install.
   ''' </summary>
   Private mblnCancel As Boolean = False


   Private Sub tmrStart_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrStart.Tick
      ' Disabled first so the timer does not start a second download.
      tmrStart.Enabled = False

      'start download
      Try
         ' Synchronous fetch; any exception ends the dialog through DownloadFailed before the file
         ' download begins.
         mstrVersion = WC.DownloadString("https://www.updates-host.example/updates/version.txt").Trim
      Catch
         DownloadFailed()
         Exit Sub
      End Try
      lblTitle.Text = "Downloading version " & mstrVersion & "..."

      ' Returns at once; progress and completion arrive through the WC event handlers.
      WC.DownloadFileAsync(New Uri("https://www.updates-host.example/" & mstrFile), Path.Combine(Path.GetTempPath(), mstrFile))

   End Sub

   Private Sub WC_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles WC.DownloadFileCompleted
      If mblnCancel = False Then
         If e.Error IsNot Nothing Then DownloadFailed() : Exit Sub
         If MessageBox.Show("The installation file has been downloaded. Do you want to install this version now?" & Environment.NewLine & Environment.NewLine & _
                           "If you choose Yes to install now, the application will close." & Environment.NewLine & _
                           "If you choose No, you can always run the install package from the 'Help>Install New Version...' menu", "Install New Version", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
            ' Choosing No stores the version and shows the menu item so the package can be
            ' installed later, then closes with No.
            INIFile.DownloadedVersion = mstrVersion
            frmMDIMain.mnuHelpInstallNewVersion.Visible = True
            DialogResult = Windows.Forms.DialogResult.No
            Close()
            Exit Sub
         End If

         'install
         Try
            If mstrFile.EndsWith(".zip") = True Then
               Dim zip As New ZipFile(Path.Combine(Path.GetTempPath(), "lanbeza.zip"))
               zip.ExtractAll(Path.GetTempPath, ExtractExistingFileAction.OverwriteSilently)
            End If

            Dim strFile As String = mstrFile
            If mstrFile.EndsWith(".zip") = True Then
               strFile = mstrFile.Replace(".zip", ".exe")
            End If

            ' If extraction or Process.Start throws, the dialog closes with Cancel instead of OK.
            Process.Start(Path.Combine(Path.GetTempPath(), strFile))
         Catch ex As Exception
            MessageBox.Show("An error occurred while launching the installation package: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            DialogResult = Windows.Forms.DialogResult.Cancel
            Close()
            Exit Sub
         End Try

         DialogResult = Windows.Forms.DialogResult.OK
         Close()

      End If
   End Sub

   Private Sub DownloadFailed()
      MessageBox.Show("An error occurred while trying to download the new version. Make sure your Internet connection is active and try again.", "Network Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      DialogResult = Windows.Forms.DialogResult.Cancel
      Close()
   End Sub

   Private Sub WC_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles WC.DownloadProgressChanged
      ' The WebClient's percentage, from 0 to 100, is written straight to the bar.
      pbrStatus.Value = e.ProgressPercentage
   End Sub

   Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
      ' The flag is set before CancelAsync so the completion handler sees it.
      mblnCancel = True
      WC.CancelAsync()
      MessageBox.Show("The download has been cancelled.", "Cancelled", MessageBoxButtons.OK, MessageBoxIcon.Information)
   End Sub
End Class
