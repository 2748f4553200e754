''' <summary>
''' Shows organisation names and records which one the user picks, optionally remembering the choice
''' in the INI setting as the pipe-joined names followed by the chosen index. Callers must add names
''' through AddOrganisation before the form loads. On load, if the saved setting matches the current
''' list exactly, the saved index is reselected and OK is pressed automatically.
''' </summary>
Public Class frmCCLISelectOrganisation
    Public SelectedIndex As Integer
    Private msOrgArray As String = ""

    Public Sub AddOrganisation(ByVal psOrgName As String)
        lstOrganisation.Items.Add(psOrgName)
        ' Builds "A|B|" so that a saved choice reads like "A|B|1".
        msOrgArray &= psOrgName & "|"
    End Sub

    Private Sub lstOrganisation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstOrganisation.SelectedIndexChanged
        ' Keeps the public field current so the caller can read the pick after the dialog closes.
        SelectedIndex = lstOrganisation.SelectedIndex

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If chkRemember.Checked = True AndAlso lstOrganisation.SelectedIndex >= 0 Then
            INIFile.CCLI.OrganisationSelection = msOrgArray & lstOrganisation.SelectedIndex
        Else
            ' Unticking, or choosing no organisation, clears the saved choice, so the list is shown again.
            INIFile.CCLI.OrganisationSelection = ""
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmCCLISelectOrganisation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SelectedIndex As Integer
        If INIFile.CCLI.OrganisationSelection <> "" Then
            chkRemember.Checked = True
            Dim saOrgArray() As String = INIFile.CCLI.OrganisationSelection.Split("|"c)
            ' The last piece after splitting is the index, so "A|B|1" gives 1; this local hides
            ' the public field.
            SelectedIndex = CInt(saOrgArray(saOrgArray.Length - 1))
            ' The saved index is reused only when the same names appear in the same order.
            If msOrgArray & SelectedIndex = INIFile.CCLI.OrganisationSelection Then
                lstOrganisation.SelectedIndex = SelectedIndex
                cmdOK.PerformClick()
            End If
        End If

    End Sub
End Class
