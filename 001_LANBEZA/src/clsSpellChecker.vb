' Runs the NetSpell spelling component over the text of either a RichTextBox or a ctlTextBoxPlus
' and writes each correction back into that box. Each SpellCheck overload stores its box and
' clears the other field, so only one target is set during a run. DoSpellCheck then configures the
' dictionary and starts the check. The ReplacedWord and DeletedWord handlers edit the stored box
' at the index the checker reports, then put back the user's own selection. When checking ends or
' is cancelled, focus returns to the main form's list panel.
Imports NetSpell.SpellChecker
Imports System.Windows.Forms
Imports System.Globalization
Imports System.IO

Public Class clsSpellChecker

    Private WithEvents WordDictionary As New NetSpell.SpellChecker.Dictionary.WordDictionary
    Private WithEvents SpellChecker As New NetSpell.SpellChecker.Spelling

    ''' <summary>
    ''' Only the box passed to the most recent SpellCheck call is non-Nothing; the word event
    ''' handlers test both fields to find the target.
    ''' </summary>
    Public rtfBox As RichTextBox
    Public txtBox As ctlTextBoxPlus
    ''' <summary>
    ''' Copied into AlertComplete on every run, so a caller can set it to False before SpellCheck to
    ''' suppress the completion notice.
    ''' </summary>
    Public FinishMessage As Boolean = True

    Public Sub SpellCheck(ByVal obj As RichTextBox)
        txtBox = Nothing
        rtfBox = obj
        DoSpellCheck(rtfBox.Text)
    End Sub

    Public Sub SpellCheck(ByVal obj As ctlTextBoxPlus)
        rtfBox = Nothing
        txtBox = obj
        DoSpellCheck(txtBox.Text)
    End Sub

    ''' <summary>
    ''' The checker works on a copy of the text passed in, and the changes reach the box only
    ''' through the ReplacedWord and DeletedWord handlers below.
    ''' </summary>
    Private Sub DoSpellCheck(ByVal pstrText As String)
        Try
            Me.SpellChecker.Dictionary.EnableUserFile = True
            ' A relative folder name, so the dictionary is looked up under a "Dic" folder rather
            ' than at a fixed path.
            Me.SpellChecker.Dictionary.DictionaryFolder = "Dic"
            Me.SpellChecker.Text = pstrText
            Me.SpellChecker.AlertComplete = Me.FinishMessage
            Me.SpellChecker.SpellCheck()
        Catch ex As Exception
            ' A missing dictionary is recognised only by the wording of the exception message; the
            ' help text builds the expected file name from the current culture, so a culture named
            ' "en-US" gives "en-US.dic".
            If ex.Message.Contains("Could not find file") Then
                MessageBox.Show("The appropriate dictionary file for your current language could not be found." & Environment.NewLine & Environment.NewLine & _
                "Your region is " & RegionInfo.CurrentRegion.DisplayName.ToString & " and the associated dictionary filename should be " & _
                    CultureInfo.CurrentCulture.Name & ".dic" & Environment.NewLine & _
                "Check the '\Dic' folder in '" & Path.GetDirectoryName(Application.ExecutablePath).ToString & "' for this file. If it doesn't exist, spell checking may not be available in your regional language. Please contact me at 'support@songlibrary.example' and I will try to find a dictionary for your region.", "Dictionary file not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' Any other failure is reported with the raw exception message, and the run simply
                ' ends.
                MessageBox.Show("An unknown error has occurred while attempting to check the spelling. The error is:" & Environment.NewLine & Environment.NewLine & ex.Message, "Error while spell checking", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

    Private Sub SpellChecker_DeletedWord(ByVal sender As Object, ByVal e As NetSpell.SpellChecker.SpellingEventArgs) Handles SpellChecker.DeletedWord
        If Not rtfBox Is Nothing Then
            ' The user's selection is saved first, because Select below moves it onto the
            ' misspelled word.
            Dim intSelStart As Integer = rtfBox.SelectionStart
            Dim intSelLength As Integer = rtfBox.SelectionLength
            rtfBox.Select(e.TextIndex, e.Word.Length)
            ' Assigning an empty string to the selected word removes it, so the text becomes
            ' shorter by the word's length.
            rtfBox.SelectedText = ""
            ' The saved selection may now run past the end of the shorter text; if so it collapses
            ' to a caret at the old start. For example, with 20 characters, a selection at 15 of
            ' length 5, and a 3-letter word deleted, the text is 17 long and 15 + 5 = 20 > 17, so
            ' the length becomes 0.
            If intSelStart + intSelLength > rtfBox.Text.Length Then intSelLength = 0
            rtfBox.Select(intSelStart, intSelLength)
        End If
        If Not txtBox Is Nothing Then
            Dim intSelStart As Integer = txtBox.SelectionStart
            Dim intSelLength As Integer = txtBox.SelectionLength
            txtBox.Select(e.TextIndex, e.Word.Length)
            txtBox.SelectedText = ""
            If intSelStart + intSelLength > txtBox.Text.Length Then intSelLength = 0
            txtBox.Select(intSelStart, intSelLength)
        End If
    End Sub

    Private Sub SpellChecker_EndOfText(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpellChecker.EndOfText
        ' Moves focus off the edited box and onto the main form's list panel once the whole text
        ' has been checked.
        frmMDIMain.pnlLists.Focus()
    End Sub

    Private Sub SpellChecker_SpellCheckCanceled(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpellChecker.SpellCheckCanceled
        frmMDIMain.pnlLists.Focus()
    End Sub

    Private Sub SpellChecker_ReplacedWord(ByVal sender As Object, ByVal e As NetSpell.SpellChecker.ReplaceWordEventArgs) Handles SpellChecker.ReplacedWord
        If Not rtfBox Is Nothing Then
            Dim intSelStart As Integer = rtfBox.SelectionStart
            Dim intSelLength As Integer = rtfBox.SelectionLength
            rtfBox.Select(e.TextIndex, e.Word.Length)
            ' The replacement can be longer or shorter than the word, so the text length changes
            ' and the selection check on the next line is needed.
            rtfBox.SelectedText = e.ReplacementWord
            If intSelStart + intSelLength > rtfBox.Text.Length Then intSelLength = 0
            rtfBox.Select(intSelStart, intSelLength)
        End If
        If Not txtBox Is Nothing Then
            Dim intSelStart As Integer = txtBox.SelectionStart
            Dim intSelLength As Integer = txtBox.SelectionLength
            txtBox.Select(e.TextIndex, e.Word.Length)
            txtBox.SelectedText = e.ReplacementWord
            If intSelStart + intSelLength > txtBox.Text.Length Then intSelLength = 0
            txtBox.Select(intSelStart, intSelLength)
        End If
    End Sub

End Class
