' Stands in for NetSpell.SpellChecker.Spelling of NetSpell 2.1.7 (not served), with the members
' that LANBEZA's clsSpellChecker calls. It checks Text word by word against Dictionary and, for
' each word it doesn't know, asks the user in a small modal dialog (SuggestionForm) with the
' dictionary's suggestions: Ignore, Ignore All, Add, Replace, Delete or Cancel. Replace and
' Delete change Text and raise ReplacedWord / DeletedWord, so the caller can change its box the
' same way; the next word's TextIndex is counted in the changed text.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

''' <summary>
''' Checks the spelling of a text.
''' </summary>
Public Class Spelling
    Inherits Component

    ''' <summary>Raised when the user deleted a word from the text.</summary>
    Public Event DeletedWord(ByVal sender As Object, ByVal e As SpellingEventArgs)
    ''' <summary>Raised when the user replaced a word of the text.</summary>
    Public Event ReplacedWord(ByVal sender As Object, ByVal e As ReplaceWordEventArgs)
    ''' <summary>Raised when the check has reached the end of the text.</summary>
    Public Event EndOfText(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>Raised when the user cancelled the check.</summary>
    Public Event SpellCheckCanceled(ByVal sender As Object, ByVal e As EventArgs)

    ' A word: letters (with their accents), digits and apostrophes inside it.
    Private Shared ReadOnly mrxWord As New Regex("[\p{L}\p{M}\p{Nd}]+(?:['’][\p{L}\p{M}\p{Nd}]+)*", RegexOptions.Compiled)

    Private mcDictionary As New Global.NetSpell.SpellChecker.Dictionary.WordDictionary
    Private mstrText As String = ""
    Private mblnAlertComplete As Boolean = True
    Private mcIgnoreList As New HashSet(Of String)(StringComparer.Ordinal)

    ''' <summary>
    ''' The word list the text is checked against.
    ''' </summary>
    Public Property Dictionary() As Global.NetSpell.SpellChecker.Dictionary.WordDictionary
        Get
            Return mcDictionary
        End Get
        Set(ByVal value As Global.NetSpell.SpellChecker.Dictionary.WordDictionary)
            mcDictionary = value
        End Set
    End Property

    ''' <summary>
    ''' The text to check. Replace and Delete change it as they change the caller's box.
    ''' </summary>
    Public Property Text() As String
        Get
            Return mstrText
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = ""
            mstrText = value
        End Set
    End Property

    ''' <summary>
    ''' Whether a message says so when the check is complete.
    ''' </summary>
    <DefaultValue(True)> _
    Public Property AlertComplete() As Boolean
        Get
            Return mblnAlertComplete
        End Get
        Set(ByVal value As Boolean)
            mblnAlertComplete = value
        End Set
    End Property

    ''' <summary>
    ''' Checks Text from its start, asking the user about each word the dictionary doesn't know.
    ''' Returns when the end is reached or the user cancels. Throws FileNotFoundException when the
    ''' dictionary file is missing.
    ''' </summary>
    Public Sub SpellCheck()
        Dim lintPos As Integer = 0
        Dim lmWord As Match
        Dim lstrWord As String

        mcDictionary.Initialize()

        Do
            lmWord = mrxWord.Match(mstrText, lintPos)
            If Not lmWord.Success Then Exit Do
            lstrWord = lmWord.Value
            lintPos = lmWord.Index + lstrWord.Length

            If IsToBeChecked(lstrWord) AndAlso Not mcDictionary.Contains(lstrWord) Then
                Using lfrmSuggest As New SuggestionForm(lstrWord, mstrText, lmWord.Index, mcDictionary.Suggest(lstrWord), mcDictionary.EnableUserFile)
                    lfrmSuggest.ShowDialog()
                    Select Case lfrmSuggest.Choice
                        Case SuggestionForm.Choices.IgnoreAll
                            mcIgnoreList.Add(lstrWord)
                        Case SuggestionForm.Choices.Add
                            mcDictionary.AddUserWord(lstrWord)
                        Case SuggestionForm.Choices.Replace
                            mstrText = mstrText.Remove(lmWord.Index, lstrWord.Length).Insert(lmWord.Index, lfrmSuggest.ReplacementWord)
                            lintPos = lmWord.Index + lfrmSuggest.ReplacementWord.Length
                            RaiseEvent ReplacedWord(Me, New ReplaceWordEventArgs(lfrmSuggest.ReplacementWord, lstrWord, lmWord.Index))
                        Case SuggestionForm.Choices.Delete
                            mstrText = mstrText.Remove(lmWord.Index, lstrWord.Length)
                            lintPos = lmWord.Index
                            RaiseEvent DeletedWord(Me, New SpellingEventArgs(lstrWord, lmWord.Index))
                        Case SuggestionForm.Choices.Cancel
                            RaiseEvent SpellCheckCanceled(Me, EventArgs.Empty)
                            Exit Sub
                    End Select
                End Using
            End If
        Loop

        RaiseEvent EndOfText(Me, EventArgs.Empty)
        If mblnAlertComplete Then MessageBox.Show("Spell check complete.", "Spell Check", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Words with digits, words in capitals (e.g. CCLI) and words the user chose to ignore
    ''' are passed over.
    ''' </summary>
    Private Function IsToBeChecked(ByVal pstrWord As String) As Boolean
        If mcIgnoreList.Contains(pstrWord) Then Return False
        For Each lchr As Char In pstrWord
            If Char.IsDigit(lchr) Then Return False
        Next
        If pstrWord.Length > 1 AndAlso pstrWord = pstrWord.ToUpper AndAlso pstrWord <> pstrWord.ToLower Then Return False
        Return True
    End Function

End Class
