Partial Public Class frmMeetingSearch

	Private mstrListBoxKeys As String ' Holds the key presses from users for searching on the listboxes.
	Private cControls As LANBEZA.ControlsCollection
	Private mcMeetingList As LANBEZA.clsRecordList
	Private mblnError As Boolean = False
	Private mstrDateErrors As String = ""

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	Public Property MeetingList() As clsRecordList
		Get
			' *****************************************************************************************************************
			' Routine:		MeetingList Property (Get)
			' Description:	Returns the Meeting list
			' *****************************************************************************************************************
			MeetingList = mcMeetingList
		End Get
		Set(Value As clsRecordList)
			' *****************************************************************************************************************
			' Routine:		MeetingList Property (Let)
			' Description:	Sets the Meeting list
			' *****************************************************************************************************************
			Dim ctlControl As Control

			mcMeetingList = Value

			' In general, set all the record lists in controls on this form
			' to the record list selected
			For Each ctlControl In pnlSearch.Controls
				' Only direct children of pnlSearch are visited. Text boxes inside pnlMeetingItems
				' or pnlTeam do not receive the record list here.
				If TypeOf ctlControl Is ctlTextBoxSearch Then
					CType(ctlControl, ctlTextBoxSearch).RecordList = mcMeetingList
				End If
			Next 

		End Set
	End Property

	Private Sub cboItemType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboItemType.SelectedIndexChanged
		' *****************************************************************************************************************
		' Routine:		cboItemType_SelectedIndexChanged
		' Description:	Item type has been changed so change the description fields (either a song combo or a description text field)
		' *****************************************************************************************************************

		If cboItemType.SelectedIndex = -1 Then
			lblSong.Visible = False
			cboSongs.Visible = False
			lblItemDescription.Visible = False
			txtItemText.Visible = False
		ElseIf CType(cboItemType.SelectedItem, clsListItem).IntegerValue = 1 Then
			lblSong.Visible = True
			cboSongs.Visible = True
			lblItemDescription.Visible = False
			txtItemText.Visible = False
		Else
			lblSong.Visible = False
			cboSongs.Visible = False
			lblItemDescription.Visible = True
			txtItemText.Visible = True
		End If

	End Sub

	Private Sub cboSongs_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboSongs.KeyPress
		' *****************************************************************************************************************
		' Routine:		cboSongs_KeyPress
		' Description:	Handles the keypress events for both list boxes.
		' *****************************************************************************************************************
		Dim iKeyAscii As Integer
		Dim iPos As Integer

		iKeyAscii = AscStr(eventArgs.KeyChar)

		' Keys outside this set are passed on to the combo unchanged.
		If "1234567890ABCDEFGHIJKLMNOPQRSTUVWXYZ ',".Contains(eventArgs.KeyChar.ToString.ToUpper) Then
			' If a valid character for searching is pressed
			' start a new string (or add to existing bunch of key presses)
			mstrListBoxKeys = mstrListBoxKeys & eventArgs.KeyChar
			' FindString ignores case and returns -1 when nothing matches, which clears the
			' selection.
			iPos = cboSongs.FindString(mstrListBoxKeys)
			cboSongs.SelectedIndex = iPos
			' Zero marks the key as consumed, so the combo's own single-letter search does not
			' override the typed prefix.
			iKeyAscii = 0
			' Toggling Enabled restarts the 2000 ms interval. The typed prefix is therefore kept
			' until two seconds after the last key.
			tmrListBoxKeyPress.Enabled = False
			tmrListBoxKeyPress.Enabled = True
		End If

		' Escape discards the typed prefix straight away.
		If iKeyAscii = Convert.ToInt32(vbKeyEscape) Then
			mstrListBoxKeys = ""
			tmrListBoxKeyPress.Stop()
			tmrListBoxKeyPress.Start()
		End If

		eventArgs.KeyChar = Convert.ToChar(iKeyAscii)
		If iKeyAscii = 0 Then
			eventArgs.Handled = True
		End If

	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		' *****************************************************************************************************************
		' Routine:	cmdOK_Click
		' Description:	Updates the list, if necessary.
		' *****************************************************************************************************************

		UpdateSearch()
		' mblnError is cleared in UpdateSearch and set only by DateErrors. While it is set,
		' DialogResult is left unassigned, so the dialog stays open for the user to correct the
		' date.
		If mblnError Then
			MessageBox.Show("The date in the following fields has not been entered correctly. Please ensure you have entered a valid date." & Environment.NewLine & _
			   mstrDateErrors, _
			   "Date Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		Else
			Me.DialogResult = System.Windows.Forms.DialogResult.OK
		End If

	End Sub

	Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click
		' *****************************************************************************************************************
		' Routine:	cmdReset_Click
		' Description:	Clears the text filters on the search page
		' *****************************************************************************************************************

		ClearText()
		' Clear restores AND, matching the designer default.
		optSearchAnd.Checked = True

	End Sub

	Private Sub frmMeetingSearch_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' *****************************************************************************************************************
		' Routine:		frmMeetingSearch_Load
		' Description:	Initialising
		' *****************************************************************************************************************
		Dim sSQL As String
		Dim rsTemp As SQLite.SQLiteDataReader
		Dim sItem As String

		Cursor.Current = Cursors.WaitCursor

		cControls = New ControlsCollection(Me, False)

		' Set the search lists.
		PopulateList("select Description, ID from MeetingTypes order by lower(Description)", cboMeetingType, "ID")
		PopulateList("select Description, ID from ItemTypes order by lower(Description)", cboItemType, "ID")
		PopulateList("select Description, ID from RoleTypes", cboRoleType, "ID")

		sSQL = "select " & INIFile.ContactListNameDisplay & " as ContactName, ID from Contacts where Active = -1 order by lower(Surname)"
		PopulateList(sSQL, cboName, "ID")

		' Hidden songs are excluded from the song list, so a saved SongID for a hidden song cannot
		' be reselected.
		rsTemp = DBDataReader("select * from Songs where Hidden = 0 order by lower(Title)", False)
		While rsTemp.Read()
			sItem = rsTemp("Title").ToString
			cboSongs.Items.Add(New clsListItem(sItem, rsTemp("ID").ToString))
		End While
		rsTemp.Close()
		rsTemp = Nothing

		' This must run after every combo has been filled, because saved clauses are restored by
		' finding matching list items. It also reads mcMeetingList, so MeetingList must be set
		' before the form loads.
		Populate()

		Cursor.Current = Cursors.Default

	End Sub

	Private Sub SetField(ByVal ctl As Control, ByVal pstrOp As String, ByVal pvarValue As Object)
		' *****************************************************************************************************************
		' Routine:		SetField
		' Description:	Sets the contents of the given filter field, whether it be a combo box or a check box
		' *****************************************************************************************************************

		If TypeOf ctl Is ctlComboPlus Then
			ctl.Text = pvarValue.ToString.Trim
		End If

		If TypeOf ctl Is ctlCheckBoxPlus Then
			' Any value that converts to True checks the box; anything else clears it.
			CType(ctl, ctlCheckBoxPlus).Checked = CBool(IIf(CBool(pvarValue), True, False))
		End If

	End Sub

	Private Sub Populate()
		' *****************************************************************************************************************
		' Routine:		Populate
		' Description:	Sets the search fields to the most recent search used
		' *****************************************************************************************************************
		Dim ctlTemp As Control
		Dim iLoop As Integer
		Dim iListLoop As Integer

		' Like the MeetingList setter, this only reaches text boxes placed directly on pnlSearch.
		For Each ctlTemp In pnlSearch.Controls
			If TypeOf ctlTemp Is ctlTextBoxSearch Then
				CType(ctlTemp, ctlTextBoxSearch).PopulateSearchClause()
			End If
		Next

		' Work out search criteria, if there is any to be set up (i.e. reloaded from previously)
		For iLoop = 0 To mcMeetingList.Search.Count - 1

			' Goes through the controls
			For Each ctlTemp In cControls.Controls
				If TypeOf ctlTemp Is ctlComboPlus Then
					' If its one of the lookup combos, select the item which has the associated ID
					' Must look through the combo box items though as it could be a multi selection list.
					If CType(ctlTemp, ctlComboPlus).DataFieldName = "SongID" And mcMeetingList.Search.Item(iLoop).FieldName = "SongID" Then
						For iListLoop = 0 To cboItemType.Items.Count - 1
							If CType(cboItemType.Items.Item(iListLoop), clsListItem).IntegerValue = 1 Then
								cboItemType.SelectedIndex = iListLoop
								Exit For
							End If
						Next
					End If
					If CType(ctlTemp, ctlComboPlus).DataFieldName = mcMeetingList.Search.Item(iLoop).FieldName Then
						For iListLoop = 0 To CType(ctlTemp, ctlComboPlus).Items.Count - 1
							' Values are compared as strings, so the saved clause value must
							' format the same way as the list item's Value.
							If CType(CType(ctlTemp, ctlComboPlus).Items.Item(iListLoop), clsListItem).Value = mcMeetingList.Search.Item(iLoop).Value.ToString Then
								CType(ctlTemp, ctlComboPlus).SelectedIndex = iListLoop
								Exit For
							End If
						Next
						' Each search clause is matched to the first combo with the same field
						' name only.
						Exit For
					End If
				End If
			Next
		Next

		' If the saved operator is neither value, the designer default (AND) stays checked.
		If mcMeetingList.Operator = "OR" Then
			optSearchOr.Checked = True
		End If
		If mcMeetingList.Operator = "AND" Then
			optSearchAnd.Checked = True
		End If

	End Sub

	Private Sub UpdateSearch()
		' *****************************************************************************************************************
		' Routine:		UpdateSearch
		' Description:	Goes through all the controls on the screen, gets the values and uses the contents to determine which
		'				items should be removed from the list.
		' *****************************************************************************************************************
		Dim cControl As Control
		Dim blnUseTypeFunction As Boolean

		' Create the search
		mcMeetingList.ClearSearch()
		' Reset the error handling
		mblnError = False
		mstrDateErrors = ""

		If optSearchAnd.Checked Then
			mcMeetingList.Operator = "AND"
		End If
		If optSearchOr.Checked Then
			mcMeetingList.Operator = "OR"
		End If

		For Each cControl In cControls.Controls

			If TypeOf cControl Is ctlTextBoxSearch Then
				CType(cControl, ctlTextBoxSearch).AddSearchClause()
			End If

			' Hidden combos are skipped, so a song chosen earlier is dropped from the search once
			' another item type is selected.
			If TypeOf cControl Is ctlComboPlus AndAlso cControl.Visible Then

				blnUseTypeFunction = False

				' Do the normal search
				If cControl.Name = "cboItemType" AndAlso CType(cControl, ctlComboPlus).SelectedIndex >= 0 AndAlso CType(CType(cControl, ctlComboPlus).SelectedItem, clsListItem).IntegerValue = 1 Then
					blnUseTypeFunction = True
				End If

				If Not blnUseTypeFunction AndAlso CType(cControl, ctlComboPlus).SelectedIndex <> -1 Then
					' Combo clauses always compare the selected item's IntegerValue for equality.
					mcMeetingList.AddSearchClause(CType(cControl, ctlComboPlus).DataFieldName, "=", CType(CType(cControl, ctlComboPlus).SelectedItem, clsListItem).IntegerValue)
				End If

			End If

		Next

	End Sub

	Private Sub tmrListBoxKeyPress_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrListBoxKeyPress.Tick
		' *****************************************************************************************************************
		' Routine:		tmrListBoxKeyPress_Tick
		' Description:	Delay in processing key presses on the list boxes
		' *****************************************************************************************************************

		mstrListBoxKeys = ""

	End Sub

	Private Sub ClearText()
		' *****************************************************************************************************************
		' Routine:		ClearText
		' Description:	Clears the text filters on the search page
		' *****************************************************************************************************************
		Dim cControl As Control

		' Go through the textboxes and clear those
		For Each cControl In cControls.Controls
			If TypeOf cControl Is ctlTextBoxSearch Then
				CType(cControl, ctlTextBoxSearch).Reset()
			End If
			If TypeOf cControl Is ctlComboPlus Then
				CType(cControl, ctlComboPlus).SelectedIndex = -1
			End If
		Next

	End Sub

	Private Sub DateErrors(ByVal sender As Object) Handles txtDate.DateError
		' *****************************************************************************************************************
		' Routine:		DateErrors
		' Description:	Deals with date validation errors for each of the search controls.
		' *****************************************************************************************************************

		' Add in the error
		' Record the fact that a date error has occured
		mblnError = True
		' Entries after the first are separated by a new line. After one error the text is " -
		' MeetingDate"; a second error appends a new line and " - MeetingDate" again.
		mstrDateErrors &= IIf(Me.mstrDateErrors = "", "", Environment.NewLine).ToString & " - " & CType(sender, ctlTextBoxSearch).DataFieldName

	End Sub

End Class
