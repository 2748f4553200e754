' Reports the start date the user picks in the dialog and which of the overwrite or append options
' is checked, and confirms the dialog with OK.
Partial Public Class frmRosterPaste
#Region "Public Properties"
    Public Property StartDate() As Date
        Get
            Return dtpStart.Value
        End Get
        Set(ByVal value As Date)
            ' Setting StartDate before the dialog opens preloads the date picker.
            dtpStart.Value = value
        End Set
    End Property

    Public ReadOnly Property Overwrite() As Boolean
        Get
            Return optOverwrite.Checked
        End Get
    End Property

    Public ReadOnly Property Append() As Boolean
        Get
            Return optAppend.Checked
        End Get
    End Property
#End Region

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' When the form is shown modally, setting DialogResult closes it and ShowDialog returns
        ' OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

End Class
