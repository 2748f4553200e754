''' <summary>
''' Overhead display settings of clsSettings kept by name (e.g. "Song", "Chorus"). A missing key
''' gives the type's default (False, 0 or Nothing); setting a new key adds it. Enumerates as
''' DictionaryEntry. The typed classes below add nothing: DeepCloneHelper knows them by name, and
''' none has fields of its own, as it requires.
''' </summary>
Public Class clsDict(Of T)
    Inherits System.Collections.DictionaryBase

    Default Public Property Item(ByVal pstrKey As String) As T
        Get
            Return CType(Dictionary(pstrKey), T)
        End Get
        Set(ByVal value As T)
            Dictionary(pstrKey) = value
        End Set
    End Property

    Public Sub Add(ByVal pstrKey As String, ByVal pValue As T)
        Dictionary.Add(pstrKey, pValue)
    End Sub

    ''' <summary>
    ''' Removes a key; a missing key is ignored.
    ''' </summary>
    Public Sub Remove(ByVal pstrKey As String)
        Dictionary.Remove(pstrKey)
    End Sub

End Class

''' <summary>True/False flags (title and footer lines).</summary>
Public Class clsDictBool
    Inherits clsDict(Of Boolean)
End Class

''' <summary>OLE colour numbers.</summary>
Public Class clsDictInt
    Inherits clsDict(Of Integer)
End Class

Public Class clsDictBackground
    Inherits clsDict(Of clsSettings.clsBackground)
End Class

Public Class clsDictFontInfo
    Inherits clsDict(Of clsSettings.clsFontInfo)
End Class

Public Class clsDictAlignment
    Inherits clsDict(Of clsSettings.clsAlignment)
End Class

''' <summary>Overhead display profiles.</summary>
Public Class clsDictOHDProfiles
    Inherits clsDict(Of clsSettings.clsOHD)
End Class
