' Stands in for NetSpell.SpellChecker.SpellingEventArgs and ReplaceWordEventArgs of NetSpell 2.1.7
' (not served): the word events that Spelling raises while it checks a text.

''' <summary>
''' A word of the checked text: where it starts in Spelling.Text (as that text stands when the
''' event is raised) and the word itself.
''' </summary>
Public Class SpellingEventArgs
    Inherits EventArgs

    Private ReadOnly mintTextIndex As Integer
    Private ReadOnly mstrWord As String

    Public Sub New(ByVal pstrWord As String, ByVal pintTextIndex As Integer)
        mstrWord = pstrWord
        mintTextIndex = pintTextIndex
    End Sub

    ''' <summary>
    ''' The offset of the word in the checked text.
    ''' </summary>
    Public ReadOnly Property TextIndex() As Integer
        Get
            Return mintTextIndex
        End Get
    End Property

    ''' <summary>
    ''' The word as it stands in the text.
    ''' </summary>
    Public ReadOnly Property Word() As String
        Get
            Return mstrWord
        End Get
    End Property

End Class

''' <summary>
''' A word of the checked text that the user replaced: Word at TextIndex became ReplacementWord.
''' </summary>
Public Class ReplaceWordEventArgs
    Inherits SpellingEventArgs

    Private ReadOnly mstrReplacementWord As String

    Public Sub New(ByVal pstrReplacementWord As String, ByVal pstrWord As String, ByVal pintTextIndex As Integer)
        MyBase.New(pstrWord, pintTextIndex)
        mstrReplacementWord = pstrReplacementWord
    End Sub

    ''' <summary>
    ''' The word put in place of Word.
    ''' </summary>
    Public ReadOnly Property ReplacementWord() As String
        Get
            Return mstrReplacementWord
        End Get
    End Property

End Class
