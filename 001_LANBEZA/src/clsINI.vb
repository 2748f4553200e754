Imports System.IO
Imports System.Text

''' <summary>
''' Reads and writes an INI file ("Church Music Organiser.ini") for clsSettings: "[Section]" lines
''' followed by "Key=Value" lines. Sections and keys are found whatever their case and are written
''' back in the order they were first read or written.
''' </summary>
Public Class clsINI

    Private mstrFilename As String = ""
    Private ReadOnly mlstSections As New List(Of KeyValuePair(Of String, List(Of String())))

    ''' <summary>
    ''' The INI file that WriteFile writes (and ReadFile last read).
    ''' </summary>
    Public Property Filename() As String
        Get
            Return mstrFilename
        End Get
        Set(ByVal value As String)
            mstrFilename = value
        End Set
    End Property

    ''' <summary>
    ''' Loads the file. A file that does not exist yet (first start) leaves the settings empty, so
    ''' every ReadString gives its default.
    ''' </summary>
    Public Sub ReadFile(ByVal pstrFilename As String)
        Dim astrPair() As String
        Dim lstCurrent As List(Of String()) = Nothing
        Dim strLine As String

        mstrFilename = pstrFilename
        mlstSections.Clear()
        If Not File.Exists(pstrFilename) Then Exit Sub

        For Each strLine In File.ReadAllLines(pstrFilename, Encoding.UTF8)
            strLine = strLine.Trim(ControlChars.Cr, ControlChars.Lf)
            If strLine.Trim = "" Or strLine.TrimStart.StartsWith(";") Then Continue For
            If strLine.TrimStart.StartsWith("[") And strLine.TrimEnd.EndsWith("]") Then
                lstCurrent = GetSection(strLine.Trim.Substring(1, strLine.Trim.Length - 2).Trim, True)
            ElseIf lstCurrent IsNot Nothing And strLine.Contains("=") Then
                astrPair = strLine.Split(New Char() {"="c}, 2)
                SetValue(lstCurrent, astrPair(0).Trim, astrPair(1))
            End If
        Next
    End Sub

    ''' <summary>
    ''' The value of a key, or pstrDefault when the section or key is missing.
    ''' </summary>
    Public Function ReadString(ByVal pstrSection As String, ByVal pstrKey As String, Optional ByVal pstrDefault As String = "") As String
        Dim lstSection As List(Of String()) = GetSection(pstrSection, False)
        If lstSection IsNot Nothing Then
            For Each astrPair As String() In lstSection
                If String.Compare(astrPair(0), pstrKey, StringComparison.OrdinalIgnoreCase) = 0 Then Return astrPair(1)
            Next
        End If
        Return pstrDefault
    End Function

    ''' <summary>
    ''' Sets the value of a key (added at the end of its section when new). Line breaks cannot be
    ''' kept in an INI line, so they are written as spaces.
    ''' </summary>
    Public Sub WriteString(ByVal pstrSection As String, ByVal pstrKey As String, ByVal pstrValue As String)
        If pstrValue Is Nothing Then pstrValue = ""
        pstrValue = pstrValue.Replace(Environment.NewLine, " ").Replace(vbCr, " ").Replace(vbLf, " ")
        SetValue(GetSection(pstrSection, True), pstrKey, pstrValue)
    End Sub

    ''' <summary>
    ''' Writes every section and key to Filename, creating its folder when needed.
    ''' </summary>
    Public Sub WriteFile()
        Dim sbFile As New StringBuilder

        For Each kvpSection As KeyValuePair(Of String, List(Of String())) In mlstSections
            sbFile.Append("[" & kvpSection.Key & "]" & vbCrLf)
            For Each astrPair As String() In kvpSection.Value
                sbFile.Append(astrPair(0) & "=" & astrPair(1) & vbCrLf)
            Next
            sbFile.Append(vbCrLf)
        Next
        If Path.GetDirectoryName(mstrFilename) <> "" AndAlso Not Directory.Exists(Path.GetDirectoryName(mstrFilename)) Then
            Directory.CreateDirectory(Path.GetDirectoryName(mstrFilename))
        End If
        File.WriteAllText(mstrFilename, sbFile.ToString, New UTF8Encoding(False))
    End Sub

    Private Function GetSection(ByVal pstrSection As String, ByVal pblnCreate As Boolean) As List(Of String())
        For Each kvpSection As KeyValuePair(Of String, List(Of String())) In mlstSections
            If String.Compare(kvpSection.Key, pstrSection, StringComparison.OrdinalIgnoreCase) = 0 Then Return kvpSection.Value
        Next
        If Not pblnCreate Then Return Nothing
        Dim lstNew As New List(Of String())
        mlstSections.Add(New KeyValuePair(Of String, List(Of String()))(pstrSection, lstNew))
        Return lstNew
    End Function

    Private Sub SetValue(ByVal plstSection As List(Of String()), ByVal pstrKey As String, ByVal pstrValue As String)
        For Each astrPair As String() In plstSection
            If String.Compare(astrPair(0), pstrKey, StringComparison.OrdinalIgnoreCase) = 0 Then
                astrPair(1) = pstrValue
                Exit Sub
            End If
        Next
        plstSection.Add(New String() {pstrKey, pstrValue})
    End Sub

End Class
