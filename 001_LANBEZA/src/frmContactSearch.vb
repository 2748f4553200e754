' Lets the user edit the search criteria held by a record list. Assigning ContactList hands the
' list to each search text box in the panel. On load, the role combo is filled and Populate copies
' matching criteria and the AND/OR operator from the list into the controls. OK runs UpdateSearch
' to rebuild the list's criteria from the controls before closing. ContactList has to be assigned
' before the form loads, because Populate and UpdateSearch both read mcContactList without a null
' check.
Option Strict On
Option Explicit On

Public Class frmContactSearch
    Inherits frmBaseForm

    Private mcContactList As clsRecordList

    ''' <summary>
    ''' The setter stores the list and also shares it with every ctlTextBoxSearch in pnlSearch, so
    ''' those boxes read and write their own clauses on the same list.
    ''' </summary>
    Public Property ContactList() As clsRecordList
        Set(ByVal mcvData As clsRecordList)

            mcContactList = mcvData

            Dim loControl As System.Windows.Forms.Control
            For Each loControl In pnlSearch.Controls
                If TypeOf loControl Is ctlTextBoxSearch Then
                    CType(loControl, ctlTextBoxSearch).RecordList = mcContactList
                End If
            Next loControl
        End Set
        Get
            ContactList = mcContactList
        End Get
    End Property

    Private Sub cboPreferredRole_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cboPreferredRole.KeyUp

        ' Backspace or Delete drops the selection, so a blank role adds no criterion in
        ' UpdateSearch, which skips controls with empty text.
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Back Or eventArgs.KeyCode = System.Windows.Forms.Keys.Delete Then
            cboPreferredRole.SelectedIndex = -1
        End If

    End Sub

    Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click

        Dim loControl As System.Windows.Forms.Control

        For Each loControl In pnlSearch.Controls
            If TypeOf loControl Is ctlTextBoxSearch Then
                CType(loControl, ctlTextBoxSearch).Reset()
            End If
            If TypeOf loControl Is ctlComboPlus Then
                CType(loControl, ctlComboPlus).SelectedIndex = -1
            End If
            If TypeOf loControl Is ctlCheckBoxPlus Then
                ' Clear sets Indeterminate, so a cleared search does not filter on
                ' Active.
                CType(loControl, ctlCheckBoxPlus).CheckState = CheckState.Indeterminate
            End If
        Next loControl

        ' The operator falls back to AND after clearing.
        optSearchAnd.Checked = True

    End Sub

    Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        ' The criteria are written before DialogResult is set, because setting DialogResult on a
        ' modal form closes it.
        UpdateSearch()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    Private Sub frmContactSearch_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' The role items are loaded before Populate runs, so the role text restored by SetField
        ' can match an existing item.
        PopulateList("Select Description, ID from RoleTypes", cboPreferredRole, "ID")

        Call Populate()

    End Sub

    Private Sub Populate()

        Dim loControl As System.Windows.Forms.Control
        Dim lsDataFieldName As String
        Dim liInd As Integer

        For Each loControl In pnlSearch.Controls
            If TypeOf loControl Is ctlTextBoxSearch Then
                CType(loControl, ctlTextBoxSearch).PopulateSearchClause()
            End If
            ' Text boxes restore themselves through PopulateSearchClause. Only combos and check
            ' boxes are matched here, by DataFieldName against each search entry.
            If TypeOf loControl Is ctlComboPlus Or TypeOf loControl Is ctlCheckBoxPlus Then
                lsDataFieldName = ""
                If TypeOf loControl Is ctlComboPlus Then
                    lsDataFieldName = CType(loControl, ctlComboPlus).DataFieldName
                End If
                If TypeOf loControl Is ctlCheckBoxPlus Then
                    lsDataFieldName = CType(loControl, ctlCheckBoxPlus).DataFieldName
                End If
                If lsDataFieldName <> "" Then
                    ' Every entry with a matching field name is applied, so when there are
                    ' duplicates the last one wins.
                    For liInd = 0 To mcContactList.Search.Count - 1
                        If lsDataFieldName = mcContactList.Search(liInd).FieldName Then
                            SetField(loControl, mcContactList.Search(liInd).Operator, mcContactList.Search(liInd).Value)
                        End If
                    Next liInd
                End If
            End If
        Next loControl

        ' If Operator is neither "OR" nor "AND", both option buttons keep their current state.
        If mcContactList.Operator = "OR" Then
            optSearchOr.Checked = True
        End If
        If mcContactList.Operator = "AND" Then
            optSearchAnd.Checked = True
        End If

    End Sub

    Private Sub SetField(ByVal ctl As System.Windows.Forms.Control, ByVal pstrOp As String, ByVal pvarValue As Object)

        If TypeOf ctl Is ctlComboPlus Then
            ' Trim strips padding from the stored value so the text can match a combo item.
            ctl.Text = pvarValue.ToString.Trim
        End If

        If TypeOf ctl Is ctlCheckBoxPlus Then

            ' Active is stored as -1 or 0 by UpdateSearch, so CBool(-1) gives True (Checked) and
            ' CBool(0) gives False (Unchecked).
            If CBool(pvarValue) = True Then
                CType(ctl, ctlCheckBoxPlus).CheckState = CheckState.Checked
            End If
            If CBool(pvarValue) = False Then
                CType(ctl, ctlCheckBoxPlus).CheckState = CheckState.Unchecked
            End If
        End If

    End Sub

    Private Sub UpdateSearch()

        Dim loControl As System.Windows.Forms.Control
        Dim lsSearchfield As String

        'Delete existing search array
        mcContactList.ClearSearch(optSearchOr.Checked)

        ' The operator is set from the option buttons after the old criteria are cleared.
        If optSearchAnd.Checked = True Then mcContactList.Operator = "AND"
        If optSearchOr.Checked = True Then mcContactList.Operator = "OR"

        For Each loControl In pnlSearch.Controls
            If TypeOf loControl Is ctlTextBoxSearch Then
                CType(loControl, ctlTextBoxSearch).AddSearchClause()
            End If
            If TypeOf loControl Is ctlComboPlus Or TypeOf loControl Is ctlCheckBoxPlus Then
                Select Case loControl.Name
                    ' chkActive is matched by name. When it is Indeterminate, any existing Active
                    ' criterion is removed. Otherwise Checked adds Active = -1 and Unchecked adds
                    ' Active = 0.
                    Case "chkActive"

                        If chkActive.CheckState <> CheckState.Indeterminate Then
                            mcContactList.AddSearchClause("Active", "=", IIf(chkActive.Checked = True, -1, 0))
                        Else
                            mcContactList.RemoveSearchCriteria("Active")
                        End If

                    Case Else
                        ' A combo with empty text adds nothing. Otherwise its DataFieldName and
                        ' displayed text become an "=" clause.
                        If loControl.Text.Length > 0 Then
                            lsSearchfield = CType(loControl, ctlComboPlus).DataFieldName
                            mcContactList.AddSearchClause(lsSearchfield, "=", loControl.Text)
                        End If

                End Select
            End If
        Next loControl

    End Sub

End Class
