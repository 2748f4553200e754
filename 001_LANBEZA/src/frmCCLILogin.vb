''' <summary>
''' Asks for the CCLI web portal login (e-mail address and password) before frmCCLIDownload and
''' frmCCLIUpdate sign in. The INI keeps the login as "CCLI User" and "CCLI Password"; the
''' password is kept through Encrypt and read back through Decrypt.
''' </summary>
Public Class frmCCLILogin

    ''' <summary>
    ''' The user ID (e-mail address) entered. Empty unless the dialog was closed with OK.
    ''' </summary>
    Public ReadOnly Property UserID() As String
        Get
            If Me.DialogResult = Windows.Forms.DialogResult.OK Then Return txtUserID.Text.Trim
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' The password entered, as plain text. Empty unless the dialog was closed with OK.
    ''' </summary>
    Public ReadOnly Property Password() As String
        Get
            If Me.DialogResult = Windows.Forms.DialogResult.OK Then Return txtPassword.Text
            Return ""
        End Get
    End Property

    Private Sub frmCCLILogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If INIFile.CCLI.User Is Nothing Then INIFile.CCLI.User = ""
        If INIFile.CCLI.Password Is Nothing Then INIFile.CCLI.Password = ""
        txtUserID.Text = INIFile.CCLI.User
        txtPassword.Text = Decrypt(INIFile.CCLI.Password)
        ' A saved user ID means the user asked to be remembered last time.
        chkRemember.Checked = (INIFile.CCLI.User <> "")
        If txtUserID.Text <> "" Then txtPassword.Select()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtUserID.Text.Trim = "" Or txtPassword.Text = "" Then
            MessageBox.Show("Please enter your CCLI user ID (e-mail address) and password.", "CCLI Login", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If chkRemember.Checked = True Then
            INIFile.CCLI.User = txtUserID.Text.Trim
            INIFile.CCLI.Password = Encrypt(txtPassword.Text)
        Else
            ' Unticking forgets a login saved before.
            INIFile.CCLI.User = ""
            INIFile.CCLI.Password = ""
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
