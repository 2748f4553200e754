' Stands in for NetSpell.SpellChecker.Dictionary.WordDictionary of NetSpell 2.1.7 (not served).
' The words come from a Hunspell dictionary (<culture>.aff and <culture>.dic, e.g. Debian's
' hunspell-en-us files) read by WeCantSpell.Hunspell, plus the user's own words in
' <ApplicationData>/NetSpell/user.dic, one word a line, as NetSpell keeps them.
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports WeCantSpell.Hunspell

Namespace Dictionary

    ''' <summary>
    ''' The word list that Spelling checks against.
    ''' </summary>
    Public Class WordDictionary
        Inherits Component

        ' A dictionary takes a moment to read, so each file is read once per program run.
        Private Shared msWordLists As New System.Collections.Generic.Dictionary(Of String, WordList)(StringComparer.OrdinalIgnoreCase)

        Private mblnEnableUserFile As Boolean = True
        Private mstrDictionaryFolder As String = ""
        Private mcWords As WordList
        Private mcUserWords As New HashSet(Of String)(StringComparer.Ordinal)

        ''' <summary>
        ''' Whether the user's own words (user.dic) are read and words can be added to it.
        ''' </summary>
        <DefaultValue(True)> _
        Public Property EnableUserFile() As Boolean
            Get
                Return mblnEnableUserFile
            End Get
            Set(ByVal value As Boolean)
                mblnEnableUserFile = value
            End Set
        End Property

        ''' <summary>
        ''' The folder that holds the dictionary files. A relative folder (e.g. "Dic") is taken
        ''' from the program's folder; "" means the program's folder itself.
        ''' </summary>
        Public Property DictionaryFolder() As String
            Get
                Return mstrDictionaryFolder
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                mstrDictionaryFolder = value
            End Set
        End Property

        ''' <summary>
        ''' Reads the dictionary of the current culture (e.g. en-US.dic, or en_US.dic as Hunspell
        ''' names it) and the user's words. A missing file throws FileNotFoundException, whose
        ''' message starts "Could not find file".
        ''' </summary>
        Friend Sub Initialize()
            Dim lstrFolder As String = mstrDictionaryFolder
            Dim lstrCulture As String = CultureInfo.CurrentCulture.Name
            Dim lstrDic As String = ""
            Dim lstrAff As String

            If Not Path.IsPathRooted(lstrFolder) Then lstrFolder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, lstrFolder)
            ' The invariant culture (no locale set) is English.
            If lstrCulture = "" Then lstrCulture = "en-US"

            For Each lstrName As String In New String() {lstrCulture, lstrCulture.Replace("-", "_")}
                If File.Exists(Path.Combine(lstrFolder, lstrName & ".dic")) Then
                    lstrDic = Path.Combine(lstrFolder, lstrName & ".dic")
                    Exit For
                End If
            Next
            If lstrDic = "" Then
                lstrDic = Path.Combine(lstrFolder, lstrCulture & ".dic")
                Throw New FileNotFoundException("Could not find file '" & lstrDic & "'.", lstrDic)
            End If
            lstrAff = Path.ChangeExtension(lstrDic, ".aff")
            If Not File.Exists(lstrAff) Then Throw New FileNotFoundException("Could not find file '" & lstrAff & "'.", lstrAff)

            SyncLock msWordLists
                If Not msWordLists.TryGetValue(lstrDic, mcWords) Then
                    mcWords = WordList.CreateFromFiles(lstrDic, lstrAff)
                    msWordLists(lstrDic) = mcWords
                End If
            End SyncLock

            mcUserWords.Clear()
            If mblnEnableUserFile AndAlso File.Exists(UserFile) Then
                For Each lstrWord As String In File.ReadAllLines(UserFile)
                    If lstrWord.Trim <> "" Then mcUserWords.Add(lstrWord.Trim)
                Next
            End If
        End Sub

        ''' <summary>
        ''' The user's own word file.
        ''' </summary>
        Private ReadOnly Property UserFile() As String
            Get
                Return Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "NetSpell"), "user.dic")
            End Get
        End Property

        ''' <summary>
        ''' Whether a word is spelt right: in the dictionary or among the user's words.
        ''' </summary>
        Friend Function Contains(ByVal pstrWord As String) As Boolean
            Dim lstrWord As String = pstrWord.Replace("’"c, "'"c)
            If mcUserWords.Contains(lstrWord) OrElse mcUserWords.Contains(lstrWord.ToLower) Then Return True
            Return mcWords.Check(lstrWord)
        End Function

        ''' <summary>
        ''' The dictionary's suggestions for a misspelt word, best first.
        ''' </summary>
        Friend Function Suggest(ByVal pstrWord As String) As List(Of String)
            Return New List(Of String)(mcWords.Suggest(pstrWord.Replace("’"c, "'"c)))
        End Function

        ''' <summary>
        ''' Adds a word to the user's word file, so it counts as right from now on.
        ''' </summary>
        Friend Sub AddUserWord(ByVal pstrWord As String)
            Dim lstrWord As String = pstrWord.Replace("’"c, "'"c)
            If Not mblnEnableUserFile OrElse mcUserWords.Contains(lstrWord) Then Exit Sub
            mcUserWords.Add(lstrWord)
            Directory.CreateDirectory(Path.GetDirectoryName(UserFile))
            File.AppendAllText(UserFile, lstrWord & Environment.NewLine)
        End Sub

    End Class

End Namespace
