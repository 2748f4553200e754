' Stands in for the suggestion dialog of NetSpell 2.1.7 (not served). Spelling shows it modally
' for each word that the dictionary doesn't know.

''' <summary>
''' Shows a misspelt word in its line of text with the dictionary's suggestions, and returns the
''' user's choice in Choice (and ReplacementWord for Replace).
''' </summary>
Friend Class SuggestionForm
    Inherits Form

    Friend Enum Choices
        Cancel = 0
        Ignore = 1
        IgnoreAll = 2
        Add = 3
        Replace = 4
        Delete = 5
    End Enum

    Private mChoice As Choices = Choices.Cancel
    Private WithEvents txtContext As New TextBox
    Private WithEvents txtReplace As New TextBox
    Private WithEvents lstSuggestions As New ListBox
    Private WithEvents cmdIgnore As New Button
    Private WithEvents cmdIgnoreAll As New Button
    Private WithEvents cmdAdd As New Button
    Private WithEvents cmdReplace As New Button
    Private WithEvents cmdDelete As New Button
    Private WithEvents cmdCancel As New Button

    ''' <param name="pstrWord">The misspelt word.</param>
    ''' <param name="pstrText">The whole text being checked.</param>
    ''' <param name="pintIndex">Where the word starts in the text.</param>
    ''' <param name="plstSuggestions">The dictionary's suggestions, best first.</param>
    ''' <param name="pblnCanAdd">Whether words can be added to the user's word file.</param>
    Friend Sub New(ByVal pstrWord As String, ByVal pstrText As String, ByVal pintIndex As Integer, ByVal plstSuggestions As List(Of String), ByVal pblnCanAdd As Boolean)
        Dim lintLineStart As Integer
        Dim lintLineEnd As Integer
        Dim lblWord As New Label
        Dim lblReplace As New Label
        Dim lblSuggestions As New Label

        Me.Text = "Spell Check"
        Me.Name = "NetSpellSuggestionForm"
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(430, 300)
        Me.Font = New Font("Tahoma", 8.25!)

        lblWord.Text = "Not in dictionary: " & pstrWord
        lblWord.Font = New Font("Tahoma", 8.25!, FontStyle.Bold)
        lblWord.SetBounds(10, 10, 320, 18)

        ' The line the word stands in, with the word selected.
        lintLineStart = pstrText.LastIndexOfAny(New Char() {CChar(vbCr), CChar(vbLf)}, Math.Max(pintIndex - 1, 0)) + 1
        If pintIndex = 0 Then lintLineStart = 0
        lintLineEnd = pstrText.IndexOfAny(New Char() {CChar(vbCr), CChar(vbLf)}, pintIndex)
        If lintLineEnd < 0 Then lintLineEnd = pstrText.Length
        txtContext.Name = "txtContext"
        txtContext.ReadOnly = True
        txtContext.Multiline = True
        txtContext.Text = pstrText.Substring(lintLineStart, lintLineEnd - lintLineStart)
        txtContext.SetBounds(10, 32, 320, 48)
        txtContext.HideSelection = False
        txtContext.Select(pintIndex - lintLineStart, pstrWord.Length)

        lblReplace.Text = "Change &to:"
        lblReplace.SetBounds(10, 90, 320, 16)
        txtReplace.Name = "txtReplace"
        txtReplace.SetBounds(10, 108, 320, 21)

        lblSuggestions.Text = "&Suggestions:"
        lblSuggestions.SetBounds(10, 136, 320, 16)
        lstSuggestions.Name = "lstSuggestions"
        lstSuggestions.SetBounds(10, 154, 320, 136)
        For Each lstrSuggestion As String In plstSuggestions
            lstSuggestions.Items.Add(lstrSuggestion)
        Next
        If lstSuggestions.Items.Count > 0 Then
            lstSuggestions.SelectedIndex = 0
        Else
            lstSuggestions.Items.Add("(no suggestions)")
            lstSuggestions.Enabled = False
            txtReplace.Text = pstrWord
        End If

        SetButton(cmdIgnore, "cmdIgnore", "&Ignore", 10)
        SetButton(cmdIgnoreAll, "cmdIgnoreAll", "I&gnore All", 42)
        SetButton(cmdAdd, "cmdAdd", "&Add", 74)
        cmdAdd.Enabled = pblnCanAdd
        SetButton(cmdReplace, "cmdReplace", "&Replace", 118)
        SetButton(cmdDelete, "cmdDelete", "&Delete", 150)
        SetButton(cmdCancel, "cmdCancel", "Cancel", 264)

        Me.Controls.AddRange(New Control() {lblWord, txtContext, lblReplace, txtReplace, lblSuggestions, lstSuggestions, _
                                            cmdIgnore, cmdIgnoreAll, cmdAdd, cmdReplace, cmdDelete, cmdCancel})
        Me.AcceptButton = cmdReplace
        Me.CancelButton = cmdCancel
    End Sub

    Private Sub SetButton(ByVal pcmd As Button, ByVal pstrName As String, ByVal pstrText As String, ByVal pintTop As Integer)
        pcmd.Name = pstrName
        pcmd.Text = pstrText
        pcmd.SetBounds(342, pintTop, 80, 26)
    End Sub

    ''' <summary>
    ''' What the user chose. Closing the window counts as Cancel.
    ''' </summary>
    Friend ReadOnly Property Choice() As Choices
        Get
            Return mChoice
        End Get
    End Property

    ''' <summary>
    ''' The word to put in place of the misspelt one, for Replace.
    ''' </summary>
    Friend ReadOnly Property ReplacementWord() As String
        Get
            Return txtReplace.Text.Trim
        End Get
    End Property

    Private Sub Choose(ByVal pChoice As Choices)
        mChoice = pChoice
        Me.DialogResult = IIf(pChoice = Choices.Cancel, Windows.Forms.DialogResult.Cancel, Windows.Forms.DialogResult.OK)
        Me.Close()
    End Sub

    Private Sub lstSuggestions_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstSuggestions.SelectedIndexChanged
        If lstSuggestions.Enabled AndAlso lstSuggestions.SelectedItem IsNot Nothing Then txtReplace.Text = lstSuggestions.SelectedItem.ToString
    End Sub

    Private Sub lstSuggestions_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstSuggestions.DoubleClick
        cmdReplace.PerformClick()
    End Sub

    Private Sub txtReplace_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtReplace.TextChanged
        ' An empty replacement would delete the word: that is what Delete is for.
        cmdReplace.Enabled = (txtReplace.Text.Trim <> "")
    End Sub

    Private Sub cmdIgnore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdIgnore.Click
        Choose(Choices.Ignore)
    End Sub

    Private Sub cmdIgnoreAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdIgnoreAll.Click
        Choose(Choices.IgnoreAll)
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAdd.Click
        Choose(Choices.Add)
    End Sub

    Private Sub cmdReplace_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdReplace.Click
        If txtReplace.Text.Trim = "" Then Exit Sub
        Choose(Choices.Replace)
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click
        Choose(Choices.Delete)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Choose(Choices.Cancel)
    End Sub

End Class
