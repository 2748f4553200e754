''' <summary>
''' Collects a Bible text file plus either details for a new Bible or the choice of an existing one,
''' validates them, and passes them to ProcessBibleTextFile. On load, the existing-Bible option is
''' disabled when BiblesPresent is false; otherwise the Bible combo box is filled. Each option
''' button's change event calls UpdateView to show its matching panel. The file button fills the
''' path box from an open-file dialog. Processing runs only after validation passes, and the form's
''' DialogResult is then set to OK.
''' </summary>
Public Class frmCreateBible

    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click

        ErrorProvider1.Clear()

        ' errorFlag starts False and is only ever set, so every failed check marks its control
        ' before the decision and the user sees all problems at once.
        Dim errorFlag As Boolean

        If txtTextFile.Text = "" Then
            ErrorProvider1.SetError(txtTextFile, "You must select a text file.")
            ErrorProvider1.SetIconAlignment(txtTextFile, ErrorIconAlignment.MiddleLeft)
            errorFlag = True
        End If

        ' Abbreviation and description are required only for a new Bible, because an existing
        ' Bible takes them from the combo box.
        If optNewBible.Checked And txtBibleAbbreviation.Text = "" Then
            ErrorProvider1.SetError(txtBibleAbbreviation, "You must specify the abbreviation for the Bible file (eg. KJV).")
            ErrorProvider1.SetIconAlignment(txtBibleAbbreviation, ErrorIconAlignment.MiddleLeft)
            errorFlag = True
        End If

        If optNewBible.Checked And txtBibleDescription.Text = "" Then
            ErrorProvider1.SetError(txtBibleDescription, "You must specify the description for the Bible file (eg. King James Version).")
            ErrorProvider1.SetIconAlignment(txtBibleDescription, ErrorIconAlignment.MiddleLeft)
            errorFlag = True
        End If

        ' The verse and italic markers are passed on as typed, with no check.
        If errorFlag = False Then
            If optNewBible.Checked Then
                ProcessBibleTextFile(lblStatus, txtTextFile.Text, txtBibleDescription.Text, txtBibleAbbreviation.Text, txtVerseMarker.Text, txtItalicMarker.Text)
            Else
                ' For an existing Bible the combo text serves as the description, and
                ' BibleAbbreviation maps that text to the abbreviation.
                ProcessBibleTextFile(lblStatus, txtTextFile.Text, cboBible.Text, BibleAbbreviation(cboBible.Text), txtVerseMarker.Text, txtItalicMarker.Text)
            End If
            ' If validation fails this line is skipped, so the form stays open with its error
            ' icons showing.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If

    End Sub

    Private Sub cmdSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectFile.Click

        Dim dlgSelectFilter As New System.Windows.Forms.OpenFileDialog

        dlgSelectFilter.Title = "Select Bible Text File"
        dlgSelectFilter.AutoUpgradeEnabled = True
        dlgSelectFilter.CheckPathExists = True
        dlgSelectFilter.CheckFileExists = True
        dlgSelectFilter.ShowReadOnly = False
        dlgSelectFilter.Filter = "All Files (*.*)|*.*|Text files (*.txt)|*.txt"
        ' FilterIndex is one-based, so 2 preselects the Text files filter.
        dlgSelectFilter.FilterIndex = 2

        If dlgSelectFilter.ShowDialog = DialogResult.OK Then
            txtTextFile.Text = dlgSelectFilter.FileName
        End If

        dlgSelectFilter.Dispose()
        dlgSelectFilter = Nothing

    End Sub

    Private Sub frmCreateBible_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' With no Bibles present there is nothing to add to, so only the new-Bible path stays
        ' available.
        If BiblesPresent = False Then
            optExistingBible.Enabled = False
        Else
            PopulateBibleList(cboBible)
        End If

    End Sub

    Private Sub UpdateView()

        ' Each panel is visible only while its own option button is checked.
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
