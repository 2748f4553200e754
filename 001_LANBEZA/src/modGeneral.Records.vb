Partial Module modGeneral

    ''' <summary>
    ''' Counts the IDs made by this run, so two IDs asked for within the same millisecond
    ''' still differ.
    ''' </summary>
    Private mintIDCounter As Integer = 0
    Private ReadOnly mobjIDRandom As New Random()

    ''' <summary>
    ''' Creates a sync identifier (SyncID) for a record, or a name for a sync file. The ID is a
    ''' letter for the kind of record, the UTC time to the millisecond, four hex digits from the
    ''' sequence number (or from a running counter when it is 0) and eight random hex digits:
    ''' 30 characters that sort by time and are safe as a file name, e.g.
    ''' "S2026121504123456700030F1A2B3C".
    ''' </summary>
    ''' <param name="pintType">The kind of record the ID is for.</param>
    ''' <param name="pintSequence">A number that tells apart IDs made in one batch (e.g. the
    ''' row number); 0 when a single ID is made.</param>
    ''' <returns>The new ID, at most 30 characters long.</returns>
    Public Function GenerateID(ByVal pintType As IDTypes, ByVal pintSequence As Integer) As String
        Const cstrPrefixes As String = "SMCROITYLGHUF"
        Dim strPrefix As String
        Dim intSequence As Integer
        Dim intRandom As Integer

        If pintType >= 0 And pintType < cstrPrefixes.Length Then
            strPrefix = cstrPrefixes.Substring(pintType, 1)
        Else
            strPrefix = "X"
        End If

        SyncLock mobjIDRandom
            If pintSequence <> 0 Then
                intSequence = pintSequence
            Else
                mintIDCounter = (mintIDCounter + 1) Mod 65536
                intSequence = mintIDCounter
            End If
            intRandom = mobjIDRandom.Next()
        End SyncLock

        Return strPrefix & Now.ToUniversalTime.ToString("yyyyMMddHHmmssfff", Globalization.CultureInfo.InvariantCulture) &
            (intSequence And &HFFFF).ToString("X4") & intRandom.ToString("X8")
    End Function

End Module
