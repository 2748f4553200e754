Public Class frmAddRoster
    'ALGORITHM:     "This class is a Windows form that allows the user to add a new roster name."

#Region " Private class-level variables "
Private mintID As Integer

#End Region

    ''' <summary>
    ''' Get the roster name entered by the user.
    ''' </summary>
    Public ReadOnly Property RosterName() As String
        Get
            Return txtRosterName.Text
        End Get
    End Property

    Public ReadOnly Property RosterID() As Integer
        Get
            Return mintID
        End Get
    End Property

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim blnErrors As Boolean = False

        ErrorProvider1.Clear()

        ' Only an exactly empty title is rejected; spaces alone pass.
        If txtRosterName.Text = "" Then
            ' Anchors the icon to an empty placeholder label beside the panel.
            ErrorProvider1.SetError(lblErrorHold, "You must enter a group title.")
            ErrorProvider1.SetIconAlignment(lblErrorHold, ErrorIconAlignment.MiddleLeft)
            blnErrors = True
        End If
        If blnErrors = False Then
            'Good, we can save this new roster.
            mintID = AddNewRoster(txtRosterName.Text)
            ' cmdOK sets no DialogResult itself, so the dialog closes only here, after a save.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub


End Class
