''' <summary>
''' Overhead display True/False flags (title and footer lines) of clsSettings, keyed by name (e.g. "Song", "Chorus"). Enumerates as
''' DictionaryEntry. It has no fields of its own, as DeepCloneHelper requires.
''' </summary>
Public Class clsDictBool
    Inherits System.Collections.DictionaryBase

    ''' <summary>
    ''' The value of a key; a missing key gives False. Setting a new key adds it.
    ''' </summary>
    Default Public Property Item(ByVal pstrKey As String) As Boolean
        Get
            Return CBool(Dictionary(pstrKey))
        End Get
        Set(ByVal value As Boolean)
            Dictionary(pstrKey) = value
        End Set
    End Property

    Public Sub Add(ByVal pstrKey As String, ByVal pValue As Boolean)
        Dictionary.Add(pstrKey, pValue)
    End Sub

    ''' <summary>
    ''' Removes a key; a missing key is ignored.
    ''' </summary>
    Public Sub Remove(ByVal pstrKey As String)
        Dictionary.Remove(pstrKey)
    End Sub

End Class

''' <summary>
''' Overhead display OLE colour numbers of clsSettings, keyed by name (e.g. "Song", "Chorus"). Enumerates as
''' DictionaryEntry. It has no fields of its own, as DeepCloneHelper requires.
''' </summary>
Public Class clsDictInt
    Inherits System.Collections.DictionaryBase

    ''' <summary>
    ''' The value of a key; a missing key gives 0. Setting a new key adds it.
    ''' </summary>
    Default Public Property Item(ByVal pstrKey As String) As Integer
        Get
            Return CInt(Dictionary(pstrKey))
        End Get
        Set(ByVal value As Integer)
            Dictionary(pstrKey) = value
        End Set
    End Property

    Public Sub Add(ByVal pstrKey As String, ByVal pValue As Integer)
        Dictionary.Add(pstrKey, pValue)
    End Sub

    ''' <summary>
    ''' Removes a key; a missing key is ignored.
    ''' </summary>
    Public Sub Remove(ByVal pstrKey As String)
        Dictionary.Remove(pstrKey)
    End Sub

End Class

''' <summary>
''' Overhead display backgrounds of clsSettings, keyed by name (e.g. "Song", "Chorus"). Enumerates as
''' DictionaryEntry. It has no fields of its own, as DeepCloneHelper requires.
''' </summary>
Public Class clsDictBackground
    Inherits System.Collections.DictionaryBase

    ''' <summary>
    ''' The value of a key; a missing key gives Nothing. Setting a new key adds it.
    ''' </summary>
    Default Public Property Item(ByVal pstrKey As String) As clsSettings.clsBackground
        Get
            Return CType(Dictionary(pstrKey), clsSettings.clsBackground)
        End Get
        Set(ByVal value As clsSettings.clsBackground)
            Dictionary(pstrKey) = value
        End Set
    End Property

    Public Sub Add(ByVal pstrKey As String, ByVal pValue As clsSettings.clsBackground)
        Dictionary.Add(pstrKey, pValue)
    End Sub

    ''' <summary>
    ''' Removes a key; a missing key is ignored.
    ''' </summary>
    Public Sub Remove(ByVal pstrKey As String)
        Dictionary.Remove(pstrKey)
    End Sub

End Class

''' <summary>
''' Overhead display fonts of clsSettings, keyed by name (e.g. "Song", "Chorus"). Enumerates as
''' DictionaryEntry. It has no fields of its own, as DeepCloneHelper requires.
''' </summary>
Public Class clsDictFontInfo
    Inherits System.Collections.DictionaryBase

    ''' <summary>
    ''' The value of a key; a missing key gives Nothing. Setting a new key adds it.
    ''' </summary>
    Default Public Property Item(ByVal pstrKey As String) As clsSettings.clsFontInfo
        Get
            Return CType(Dictionary(pstrKey), clsSettings.clsFontInfo)
        End Get
        Set(ByVal value As clsSettings.clsFontInfo)
            Dictionary(pstrKey) = value
        End Set
    End Property

    Public Sub Add(ByVal pstrKey As String, ByVal pValue As clsSettings.clsFontInfo)
        Dictionary.Add(pstrKey, pValue)
    End Sub

    ''' <summary>
    ''' Removes a key; a missing key is ignored.
    ''' </summary>
    Public Sub Remove(ByVal pstrKey As String)
        Dictionary.Remove(pstrKey)
    End Sub

End Class

''' <summary>
''' Overhead display alignments of clsSettings, keyed by name (e.g. "Song", "Chorus"). Enumerates as
''' DictionaryEntry. It has no fields of its own, as DeepCloneHelper requires.
''' </summary>
Public Class clsDictAlignment
    Inherits System.Collections.DictionaryBase

    ''' <summary>
    ''' The value of a key; a missing key gives Nothing. Setting a new key adds it.
    ''' </summary>
    Default Public Property Item(ByVal pstrKey As String) As clsSettings.clsAlignment
        Get
            Return CType(Dictionary(pstrKey), clsSettings.clsAlignment)
        End Get
        Set(ByVal value As clsSettings.clsAlignment)
            Dictionary(pstrKey) = value
        End Set
    End Property

    Public Sub Add(ByVal pstrKey As String, ByVal pValue As clsSettings.clsAlignment)
        Dictionary.Add(pstrKey, pValue)
    End Sub

    ''' <summary>
    ''' Removes a key; a missing key is ignored.
    ''' </summary>
    Public Sub Remove(ByVal pstrKey As String)
        Dictionary.Remove(pstrKey)
    End Sub

End Class

''' <summary>
''' Overhead display overhead display profiles of clsSettings, keyed by name (e.g. "Song", "Chorus"). Enumerates as
''' DictionaryEntry. It has no fields of its own, as DeepCloneHelper requires.
''' </summary>
Public Class clsDictOHDProfiles
    Inherits System.Collections.DictionaryBase

    ''' <summary>
    ''' The value of a key; a missing key gives Nothing. Setting a new key adds it.
    ''' </summary>
    Default Public Property Item(ByVal pstrKey As String) As clsSettings.clsOHD
        Get
            Return CType(Dictionary(pstrKey), clsSettings.clsOHD)
        End Get
        Set(ByVal value As clsSettings.clsOHD)
            Dictionary(pstrKey) = value
        End Set
    End Property

    Public Sub Add(ByVal pstrKey As String, ByVal pValue As clsSettings.clsOHD)
        Dictionary.Add(pstrKey, pValue)
    End Sub

    ''' <summary>
    ''' Removes a key; a missing key is ignored.
    ''' </summary>
    Public Sub Remove(ByVal pstrKey As String)
        Dictionary.Remove(pstrKey)
    End Sub

End Class
