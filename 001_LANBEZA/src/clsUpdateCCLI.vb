''' <summary>
''' Collects pending CCLI usage marks per song and later turns them into counter increments.
''' clsUpdateCCLI is one entry: a song ID plus five usage flags. The control keeps a list of these
''' entries keyed by SongID. Its two Update overloads overwrite flags, while Add only raises them to
''' True and creates an entry when none matches. Process adds one to each flagged counter: for the
''' song open in frmMDIMain.SongForm it raises that form's up-down controls, and for any other song
''' it loads, raises and saves a clsSong record. After that it empties the list.
''' </summary>
Public Class clsUpdateCCLI

    Public SongID As Integer
    Public Print As Boolean
    Public Record As Boolean
    Public Digital As Boolean
    Public Translation As Boolean
    Public Music As Boolean

End Class

Public Class clsUpdateCCLIControl
    ''' <summary>
    ''' Created empty by the constructor, but the UpdateList setter can replace it with another list
    ''' or with Nothing, which is why every method checks for Nothing first.
    ''' </summary>
    Private marList As List(Of clsUpdateCCLI)

    Public Property UpdateList() As List(Of clsUpdateCCLI)
        Get
            Return Me.marList
        End Get
        Set(ByVal value As List(Of clsUpdateCCLI))
            Me.marList = value
        End Set
    End Property

    ''' <summary>
    ''' True whenever the list holds at least one entry, even if every flag in that entry is False.
    ''' </summary>
    Public ReadOnly Property PendingUpdates() As Boolean
        Get
            If marList Is Nothing Then Return False
            If marList.Count = 0 Then Return False
            If marList.Count > 0 Then Return True
        End Get
    End Property

    ''' <summary>
    ''' Drops all pending marks without applying them, unlike Process.
    ''' </summary>
    Public Sub Reset()
        'Check if there are any pending updates
        If Not marList Is Nothing Then marList.Clear()
    End Sub

    ''' <summary>
    ''' Sets all five flags of a matching entry, including setting them back to False; when no entry
    ''' matches, it hands the values to Add, which creates one.
    ''' </summary>
    Public Sub Update(ByVal pintSongID As Integer, ByVal pblnPrint As Boolean, ByVal pblnRecord As Boolean, ByVal pblnDigital As Boolean, ByVal pblnTranslation As Boolean, ByVal pblnMusic As Boolean)
        'This subroutine updates the ccli record with the changes stored in the track sheet.
        Dim objUpdateCCLI As clsUpdateCCLI
        Dim blnExists As Boolean = False

        'Check if there are any pending updates
        If Not marList Is Nothing Then
            ' The loop does not stop at the first match, so every entry with this SongID receives
            ' the values.
            For Each objUpdateCCLI In marList
                If objUpdateCCLI.SongID = pintSongID Then
                    blnExists = True
                    objUpdateCCLI.Print = pblnPrint
                    objUpdateCCLI.Record = pblnRecord
                    objUpdateCCLI.Digital = pblnDigital
                    objUpdateCCLI.Translation = pblnTranslation
                    objUpdateCCLI.Music = pblnMusic
                End If
            Next
        End If

        If Not blnExists Then Add(pintSongID, pblnPrint, pblnRecord, pblnDigital, pblnTranslation, pblnMusic)
    End Sub

    ''' <summary>
    ''' pstrType is compared case-sensitively against five names; an unknown name changes nothing
    ''' and adds nothing. For example, Update(7, "Record", True) with no entry for song 7 calls
    ''' Add(7, False, True, False, False, False).
    ''' </summary>
    Public Sub Update(ByVal pintSongID As Integer, ByVal pstrType As String, ByVal pblnUpdate As Boolean)
        'This subroutine updates the ccli record with the changes stored in the track sheet.
        Dim objUpdateCCLI As clsUpdateCCLI
        Dim blnExists As Boolean = False

        'Check if there are any pending updates
        If Not marList Is Nothing Then
            For Each objUpdateCCLI In marList
                If objUpdateCCLI.SongID = pintSongID Then
                    blnExists = True
                    Select Case pstrType
                        Case "Print"
                            objUpdateCCLI.Print = pblnUpdate
                        Case "Record"
                            objUpdateCCLI.Record = pblnUpdate
                        Case "Digital"
                            objUpdateCCLI.Digital = pblnUpdate
                        Case "Translation"
                            objUpdateCCLI.Translation = pblnUpdate
                        Case "Music"
                            objUpdateCCLI.Music = pblnUpdate
                    End Select
                End If
            Next
        End If
        If Not blnExists Then
            Select Case pstrType
                Case "Print"
                    Add(pintSongID, pblnUpdate, False, False, False, False)
                Case "Record"
                    Add(pintSongID, False, pblnUpdate, False, False, False)
                Case "Digital"
                    Add(pintSongID, False, False, pblnUpdate, False, False)
                Case "Translation"
                    Add(pintSongID, False, False, False, pblnUpdate, False)
                Case "Music"
                    Add(pintSongID, False, False, False, False, pblnUpdate)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Merges rather than overwrites: on an existing entry only True arguments are applied, so Add
    ''' never clears a flag. If an entry has Print = True, calling Add with pblnPrint = False leaves
    ''' Print True.
    ''' </summary>
    Public Sub Add(ByVal pintSongID As Integer, ByVal pblnPrint As Boolean, ByVal pblnRecord As Boolean, ByVal pblnDigital As Boolean, ByVal pblnTranslation As Boolean, ByVal pblnMusic As Boolean)
        'This subroutine updates the ccli record with the changes stored in the track sheet.
        Dim objUpdateCCLI As clsUpdateCCLI
        Dim blnExists As Boolean = False

        'Check if there are any pending updates
        If Not marList Is Nothing Then
            For Each objUpdateCCLI In marList
                If objUpdateCCLI.SongID = pintSongID Then
                    If pblnPrint Then objUpdateCCLI.Print = pblnPrint
                    If pblnRecord Then objUpdateCCLI.Record = pblnRecord
                    If pblnDigital Then objUpdateCCLI.Digital = pblnDigital
                    If pblnTranslation Then objUpdateCCLI.Translation = pblnTranslation
                    If pblnMusic Then objUpdateCCLI.Music = pblnMusic
                    blnExists = True
                End If
            Next
        End If

        If blnExists = False Then
            'Add any changes to the list
            objUpdateCCLI = New clsUpdateCCLI
            objUpdateCCLI.SongID = pintSongID
            objUpdateCCLI.Print = pblnPrint
            objUpdateCCLI.Record = pblnRecord
            objUpdateCCLI.Digital = pblnDigital
            objUpdateCCLI.Translation = pblnTranslation
            objUpdateCCLI.Music = pblnMusic
            ' Rebuilds the list if UpdateList was set to Nothing, so the first Add after that
            ' still succeeds.
            If Me.marList Is Nothing Then Me.marList = New List(Of clsUpdateCCLI)
            Me.marList.Add(objUpdateCCLI)
        End If

    End Sub

    ''' <summary>
    ''' Each entry with at least one True flag adds exactly 1 to each flagged counter, and entries
    ''' whose flags are all False are skipped.
    ''' </summary>
    Public Sub Process()
        'This subroutine processes the updates after the transaction is complete.
        Dim objSong As clsSong

        'Check if there are any pending updates
        If Not marList Is Nothing Then
            For Each objUpdateCCLI As clsUpdateCCLI In marList
                'Check if it is one of our CCLI records
                If objUpdateCCLI.Music = True Or objUpdateCCLI.Print = True Or objUpdateCCLI.Digital = True Or objUpdateCCLI.Record = True Or objUpdateCCLI.Translation = True Then
                    'Check if we've already got this loaded - if not load it
                    If objUpdateCCLI.SongID = frmMDIMain.SongForm.SongID Then
                        'Update the control 
                        If objUpdateCCLI.Print = True Then frmMDIMain.SongForm.udPrint.Value += 1
                        If objUpdateCCLI.Digital = True Then frmMDIMain.SongForm.udDigital.Value += 1
                        If objUpdateCCLI.Record = True Then frmMDIMain.SongForm.udRecord.Value += 1
                        If objUpdateCCLI.Translation = True Then frmMDIMain.SongForm.udTranslation.Value += 1
                        If objUpdateCCLI.Music = True Then frmMDIMain.SongForm.udMusic.Value += 1
                    Else
                        ' Each other song gets its own clsSong, which is loaded by ID, incremented
                        ' and saved right away, one record per entry.
                        objSong = New clsSong
                        'This is a different record. Load it and update it.
                        objSong.LoadRecord(objUpdateCCLI.SongID)
                        If objUpdateCCLI.Print = True Then objSong.CCLIPrint += 1
                        If objUpdateCCLI.Digital = True Then objSong.CCLIDigital += 1
                        If objUpdateCCLI.Record = True Then objSong.CCLIRecord += 1
                        If objUpdateCCLI.Translation = True Then objSong.CCLITranslation += 1
                        If objUpdateCCLI.Music = True Then objSong.CCLIMusic += 1
                        objSong.SaveRecord()
                    End If
                End If
            Next
            objSong = Nothing
            ' The list is cleared only after every entry has been handled, so a second call to
            ' Process does nothing until new marks are added.
            marList.Clear()
        End If
    End Sub

    Public Sub New()
        ' Starting with an empty list lets Add and Update work at once and makes PendingUpdates
        ' return False.
        marList = New List(Of clsUpdateCCLI)
    End Sub

End Class
