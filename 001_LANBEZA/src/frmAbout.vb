Imports System.IO

''' <summary>
''' Help > About: the program's name, version and copyright, and the files it is working with
''' (database, settings and data folders), which support asks for.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sbDetails As New System.Text.StringBuilder

        With My.Application.Info
            Me.Text = "About " & lblProduct.Text
            lblVersion.Text = "Version " & .Version.ToString
            lblCopyright.Text = .Copyright
            lblCopyright.Visible = (.Copyright <> "")
            ' An empty assembly description leaves the label's designer text in place.
            If .Description <> "" Then lblDescription.Text = .Description
        End With

        ' If the logo resource can't be loaded, the picture box is hidden rather than the form
        ' failing to open.
        Try
            picLogo.Image = My.Resources.lanbeza
        Catch
            picLogo.Visible = False
        End Try

        If INIFile IsNot Nothing AndAlso INIFile.ChurchName <> "" Then
            sbDetails.AppendLine("Church: " & INIFile.ChurchName)
        End If
        ' Appending "" turns a Nothing path or name into an empty string, since Path.Combine
        ' throws on Nothing.
        sbDetails.AppendLine("Database: " & Path.Combine(gstrDBPath & "", gstrDBName & ""))
        If INIFile IsNot Nothing Then
            sbDetails.AppendLine("Settings: " & Path.Combine(INIFile.INIFilePath & "", INIFile.INIFilename & ""))
        End If
        sbDetails.AppendLine("Data folder: " & gstrUserDataPath)
        sbDetails.AppendLine("Program folder: " & Application.StartupPath)
        sbDetails.AppendLine("Operating system: " & Environment.OSVersion.ToString)
        ' Append rather than AppendLine, so the details box doesn't end with an empty line.
        sbDetails.Append("Runtime: " & Environment.Version.ToString)
        txtDetails.Text = sbDetails.ToString
    End Sub

    Private Sub lnkHomePage_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHomePage.LinkClicked
        Try
            ' The label's own text is what gets started, so it must hold the full address.
            System.Diagnostics.Process.Start(lnkHomePage.Text)
        Catch ex As Exception
            MessageBox.Show("Unable to open the web browser." & Environment.NewLine & ex.Message, "Home Page", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

End Class
