''' <summary>
''' Lets the user import the Bible file named in BibleFile, either as a new Bible with a typed
''' description and abbreviation or into one picked from the existing list, and hands that choice to
''' ProcessBibleXMLFile. The caller sets BibleFile before the form loads, because Load reads it only
''' once to fill the info label.
''' </summary>
Public Class frmImportBible

	Public BibleFile As String

	Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click

		ErrorProvider1.Clear()

		Dim blnFormErr As Boolean

		' Each check runs independently, so every empty required field gets its own error icon in
		' one pass.
		If optExistingBible.Checked And cboBible.Text = "" Then
			ErrorProvider1.SetError(cboBible, "You must am existing Bible file from the list.")
			ErrorProvider1.SetIconAlignment(cboBible, ErrorIconAlignment.MiddleLeft)
			blnFormErr = True
		End If

		If optNewBible.Checked And txtBibleAbbreviation.Text = "" Then
			ErrorProvider1.SetError(txtBibleAbbreviation, "You must specify the abbreviation for the Bible file (eg. KJV).")
			ErrorProvider1.SetIconAlignment(txtBibleAbbreviation, ErrorIconAlignment.MiddleLeft)
			blnFormErr = True
		End If

		If optNewBible.Checked And txtBibleDescription.Text = "" Then
			ErrorProvider1.SetError(txtBibleDescription, "You must specify the description for the Bible file (eg. King James Version).")
			ErrorProvider1.SetIconAlignment(txtBibleDescription, ErrorIconAlignment.MiddleLeft)
			blnFormErr = True
		End If

		If Not blnFormErr Then
			If optNewBible.Checked Then
				ProcessBibleXMLFile(lblStatus, BibleFile, txtBibleDescription.Text, txtBibleAbbreviation.Text)
			Else
				' For an existing Bible, the combo text serves as the description and its
				' abbreviation comes from BibleAbbreviation.
				ProcessBibleXMLFile(lblStatus, BibleFile, cboBible.Text, BibleAbbreviation(cboBible.Text))
			End If

			' DialogResult is set only when validation passes, so invalid input keeps the form
			' open.
			Me.DialogResult = DialogResult.OK
		End If

	End Sub

	Private Sub frmImportBible_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		If Not BiblesPresent Then
			' With no Bibles present, only the new-Bible path remains usable.
			optExistingBible.Enabled = False
		Else
			PopulateBibleList(cboBible)
		End If

		If BibleFile <> "" Then lblInfo.Text = "Selected import file: " & BibleFile

	End Sub

	Private Sub UpdateView()

		pnlNewBible.Visible = optNewBible.Checked
		pnlExistingBible.Visible = optExistingBible.Checked

	End Sub

	Private Sub optNewBible_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNewBible.CheckedChanged
		UpdateView()
	End Sub

	Private Sub optExistingBible_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optExistingBible.CheckedChanged
		UpdateView()
	End Sub

End Class
