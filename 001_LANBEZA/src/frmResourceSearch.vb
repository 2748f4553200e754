' Runs a search dialog that edits the search clauses and AND/OR operator of a clsRecordList
' assigned through ResourceList. On load it fills the combo boxes, then copies the list's existing
' clauses back into the panel's controls. OK clears and rebuilds the clauses from the controls.
' Date and number error events from the text boxes record failing fields, and OK reads them
' afterwards to show a warning or close the dialog. ResourceList must be set before the form
' loads, because Populate reads it without a null check.
Option Strict Off
Option Explicit On

Public Class frmResourceSearch
	Inherits frmBaseForm
	
	
	Private mcResourceList As clsRecordList
	Private mblnError As Boolean = False
	Private mstrDateErrors As String = ""
	Private mstrNumberErrors As String = ""
	
	
	
    Public Property ResourceList() As clsRecordList
        Get
            ResourceList = mcResourceList
        End Get
        Set(ByVal Value As clsRecordList)
            Dim ctlControl As Control
            ' The list is stored first and then handed to every search text box, so each box reads
            ' and writes clauses on the same list the form uses.
            mcResourceList = Value
            For Each ctlControl In pnlSearch.Controls
                If TypeOf ctlControl Is ctlTextBoxSearch Then CType(ctlControl, ctlTextBoxSearch).RecordList = mcResourceList
            Next ctlControl
        End Set
    End Property
	
	''' <summary>
	''' Blanks each text box and combo and sets the operator back to AND, but leaves the list's
	''' clauses unchanged until OK rebuilds them.
	''' </summary>
	Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
        Dim ctlControl As Control
        For Each ctlControl In pnlSearch.Controls
            If TypeOf ctlControl Is ctlTextBoxSearch Then
                CType(ctlControl, ctlTextBoxSearch).Reset()
            End If
            If TypeOf ctlControl Is ctlComboPlus Then
                CType(ctlControl, ctlComboPlus).SelectedIndex = -1
            End If
        Next ctlControl
		
		optSearchAnd.Checked = True
	End Sub
	
	Public Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		Dim strMessage As String
		
		' UpdateSearch resets the error flag and the message strings before rebuilding, so only
		' the error events from this click decide the outcome.
		UpdateSearch()
		
		If mblnError = True Then
			strMessage = ""
			
			If mstrDateErrors <> "" Then
				strMessage = "The date in the following fields has not been entered correctly. Please ensure you have entered a valid date." & Environment.NewLine & mstrDateErrors
			End If
			
			If mstrNumberErrors <> "" Then
				' The IIf adds a blank line only when date errors already started the message, so
				' the number section never begins with empty lines.
				strMessage = strMessage & IIf(strMessage = "", "", Environment.NewLine & Environment.NewLine).ToString & "The number in the following fields has not been entered correctly. Please ensure you have entered a valid" & " number." & Environment.NewLine & mstrNumberErrors
			End If
			
			MessageBox.Show(strMessage, "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		Else
            ' This is set only when no field failed, so on a validation error the dialog stays
            ' open for correction.
            Me.DialogResult = Windows.Forms.DialogResult.OK
		End If
		
	End Sub
	
	Private Sub frmContactSearch_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		' Both combos are filled before Populate runs, because SetField can only select an item
		' that is already in the list.
		PopulateList("Select Description, ID from ResourceTypes", cboType, "ID")
		
		PopulateList("Select " & INIFile.ContactListNameDisplay & " as ContactName, ID from Contacts", cboContacts, "ID")
		
		Populate()
		
	End Sub
	
	Private Sub Populate()
		
		Dim ctlControl As Control
		Dim intCount As Integer
		Dim strField As String
		
		' Move through each control on the search form
		For Each ctlControl In pnlSearch.Controls
			
			If TypeOf ctlControl Is ctlTextBoxSearch Then
				CType(ctlControl, ctlTextBoxSearch).PopulateSearchClause()
			End If
			
			If TypeOf ctlControl Is ctlComboPlus Then
				strField = CType(ctlControl, ctlComboPlus).DataFieldName
				If strField <> "" Then
					' Each clause whose field matches the combo's field is applied, so with
					' duplicate clauses the last one decides the selection.
					For intCount = 0 To mcResourceList.Search.Count - 1
						If strField = mcResourceList.Search.Item(intCount).FieldName Then
							SetField(ctlControl, mcResourceList.Search.Item(intCount).Operator, mcResourceList.Search.Item(intCount).Value)
						End If
					Next intCount
				End If
			End If
		Next ctlControl
		
		' Set the search operator
		If mcResourceList.Operator = "OR" Then
			optSearchOr.Checked = True
		End If
		If mcResourceList.Operator = "AND" Then
			optSearchAnd.Checked = True
		End If
		
	End Sub
	
	Private Sub SetField(ByVal ctl As Control, ByVal pstrOp As String, ByVal pvarValue As Object)
		
		If TypeOf ctl Is ctlComboPlus Then
			' The clause holds the selected item's ID, so the item with that Value is selected.
			For Each objItem As clsListItem In CType(ctl, ctlComboPlus).Items
				' The stored value is trimmed before comparing, so " 5" matches an item whose
				' Value is "5".
				If objItem.Value = pvarValue.ToString.Trim Then CType(ctl, ctlComboPlus).SelectedItem = objItem
			Next
		End If
		
	End Sub
	
	Private Sub UpdateSearch()
		
		Dim ctlControl As Control
		
		' All old clauses are dropped first, so an emptied control removes its criterion instead
		' of keeping the previous one.
		mcResourceList.ClearSearch()
		
		If optSearchAnd.Checked = True Then mcResourceList.Operator = "AND"
		If optSearchOr.Checked = True Then mcResourceList.Operator = "OR"
		
		mblnError = False
		mstrDateErrors = ""
		mstrNumberErrors = ""
		
		For Each ctlControl In pnlSearch.Controls
			
			If TypeOf ctlControl Is ctlTextBoxSearch Then
				CType(ctlControl, ctlTextBoxSearch).AddSearchClause()
			End If
			
			If TypeOf ctlControl Is ctlComboPlus Then
				' An index of -1 means no criterion. Otherwise the combo adds an "=" clause on its
				' selected item's value (the record ID) rather than its shown text.
				If CType(ctlControl, ctlComboPlus).SelectedIndex <> -1 Then
					mcResourceList.AddSearchClause(CType(ctlControl, ctlComboPlus).DataFieldName, "=", CType(CType(ctlControl, ctlComboPlus).SelectedItem, clsListItem).Value)
				End If
			End If
		Next ctlControl
		
	End Sub
	
	Private Sub DateErrors(ByVal sender As Object) Handles txtPurchased.DateError, txtLastMaint.DateError, txtNextMaint.DateError
		mblnError = True
		
		' For failing fields A then B, the text becomes " - A", a newline, then " - B", with no
		' leading newline.
		mstrDateErrors = mstrDateErrors & IIf(mstrDateErrors = "", "", Environment.NewLine).ToString & " - " & CType(sender, ctlTextBoxSearch).DataFieldName
	End Sub
	
	Private Sub NumberErrors(ByVal sender As Object) Handles txtCopies.NumberError, txtCost.NumberError
		mblnError = True
		
		mstrNumberErrors = mstrNumberErrors & IIf(mstrNumberErrors = "", "", Environment.NewLine).ToString & " - " & CType(sender, ctlTextBoxSearch).DataFieldName
	End Sub
End Class
