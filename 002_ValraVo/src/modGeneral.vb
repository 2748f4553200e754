''' <summary>
''' Pulls text out of a line and turns it into numbers: GetSubElement returns what follows a named
''' element, and ValInt turns a string's leading numeric part into an integer, or zero when that
''' part won't parse.
''' </summary>
Module modGeneral
    Public LinkedApp As String = ""

    Public Function GetSubElement(ByVal pstrLine As String, ByVal pstrElement As String) As String
        ' Start skips the element plus one character, and the result ends at the next double
        ' quote; with element id= in id="42", start is 4, the quote is at 6, giving "42".
        Return pstrLine.Substring(pstrLine.IndexOf(pstrElement) + pstrElement.Length + 1, pstrLine.IndexOf(Chr(34), pstrLine.IndexOf(pstrElement) + pstrElement.Length + 1) - (pstrLine.IndexOf(pstrElement) + pstrElement.Length + 1))
    End Function

    Public Function GetSubElement(ByVal pstrLine As String, ByVal pstrElement As String, pstrEnd As String) As String
        ' Same start as the quote version, but the result ends at the first pstrEnd found from
        ' that point.
        Return pstrLine.Substring(pstrLine.IndexOf(pstrElement) + pstrElement.Length + 1, pstrLine.IndexOf(pstrEnd, pstrLine.IndexOf(pstrElement) + pstrElement.Length + 1) - (pstrLine.IndexOf(pstrElement) + pstrElement.Length + 1))
    End Function

    Public Function ValInt(ByVal pstrText As String) As Integer
        Dim intValue As Integer
        ' TrimCharacters cuts "12px" to "12", giving 12; an unparsable remainder such as "" or "-"
        ' gives 0.
        If Integer.TryParse(TrimCharacters(pstrText), intValue) = False Then intValue = 0
        Return intValue
    End Function

    Public Function TrimCharacters(ByVal pstrText As String) As String

        Dim strText As String = pstrText

        Dim intPos As Integer
        Dim breakAt As Integer = -1
        For intPos = 0 To strText.Length - 1
            ' The kept set is minus, digits and the current culture's decimal separator, so "1-2"
            ' stays whole and then fails to parse.
            If ("-0123456789" & Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator).Contains(strText(intPos).ToString) = False Then
                breakAt = intPos
                Exit For
            End If
        Next intPos
        If breakAt <> -1 Then
            strText = pstrText.Substring(0, breakAt)
        End If

        Return strText
    End Function


End Module
