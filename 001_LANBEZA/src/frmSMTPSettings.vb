''' <summary>
''' Edits the SMTP settings held in INIFile.SMTP. Loading copies each field into the controls and
''' decrypts the stored password. OK parses both numbers, then writes every field back, encrypting
''' the password, and closes. Cancel closes without writing anything.
''' </summary>
Public Class frmSMTPSettings

    Private Sub frmSMTPSettings_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' A stored port of 0 is replaced by 25 in INIFile.SMTP itself, not only in the text box,
        ' so the change stays even if Cancel is pressed.
        If INIFile.SMTP.Port = 0 Then INIFile.SMTP.Port = 25
        Me.txtServer.Text = INIFile.SMTP.Server
        Me.txtPort.Text = INIFile.SMTP.Port.ToString
        Me.txtEmail.Text = INIFile.SMTP.Email
        Me.txtPassword.Text = Decrypt(INIFile.SMTP.Password)
        Me.txtMaxRecipients.Text = INIFile.SMTP.MaxRecipients.ToString
        Me.chkSSL.Checked = INIFile.SMTP.UseSSL

    End Sub

    Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click

        ' CInt throws on empty or non-numeric text, so both numbers are converted before any
        ' field is saved.
        Dim port As Integer
        Dim maxRecipients As Integer
        Try
            port = CInt(Me.txtPort.Text)
            maxRecipients = CInt(Me.txtMaxRecipients.Text)
        Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            MessageBox.Show("Port and max recipients must be numbers.", "SMTP Settings", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        INIFile.SMTP.Server = Me.txtServer.Text
        INIFile.SMTP.Port = port
        INIFile.SMTP.Email = Me.txtEmail.Text
        ' Encrypted before storing, the counterpart of the Decrypt call made when the form loads.
        INIFile.SMTP.Password = Encrypt(Me.txtPassword.Text)
        INIFile.SMTP.MaxRecipients = maxRecipients
        INIFile.SMTP.UseSSL = Me.chkSSL.Checked

        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub txtPassword_KeyUp(sender As Object, e As KeyEventArgs) Handles txtPassword.KeyUp

        ' Releasing Ctrl+Shift+R in the password box shows its current plain text in a message
        ' box.
        If e.Control And e.Shift And e.KeyCode = Keys.R Then

            e.Handled = True
            e.SuppressKeyPress = True

            MessageBox.Show(txtPassword.Text, "Pwd", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

End Class
