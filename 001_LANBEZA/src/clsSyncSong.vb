''' <summary>
''' Loads and saves song records held in the _sync_Songs table, along with each song's rows in
''' _sync_Files and its group memberships through clsSyncGrouping. A song is loaded by SyncID or by
''' numeric ID: the row's columns are copied into the inherited properties, the sync columns go to
''' SyncData, and then the file rows and groups are read. ProcessXML fills the same properties from
''' tagged text, calls SaveRecord, and then rebuilds the song's file rows. SaveRecord uses mcGroups,
''' so a load, ProcessXML or the Grouping_Sync setter must supply it first.
''' </summary>
Public Class clsSyncSong
    Inherits LANBEZA.clsSong

   ''' <summary>
   ''' Group memberships for the current song. A new instance replaces it whenever a row is found by
   ''' LoadRecord or ProcessXML receives a title.
   ''' </summary>
   Private mcGroups As clsSyncGrouping

#Region "Constructor"
   Public Sub New()
      MyBase.New()

   End Sub
#End Region

#Region "Properties"
   Public Property Grouping_Sync() As clsSyncGrouping
      Get
         Return mcGroups
      End Get
      Set(value As clsSyncGrouping)
         mcGroups = value
      End Set
   End Property

#End Region

   ''' <summary>
   ''' Finds the song by its SyncID and takes SongID from the row's ID column. The file query and
   ''' the group load run after the reader closes, using whatever SongID holds at that point.
   ''' </summary>
   Public Overloads Function LoadRecord(pstrSyncID As String) As Boolean
      ' **************************************************************
      ' Purpose: Load a record, based upon ID
      '
      ' Parameters: ID of the selected entry
      '
      ' Returns: True if successful load
      '
      ' Modification history:
      '
      ' Date     Reason
      ' 27/06/11 Pass in ID type. Support Groups.
      ' **************************************************************
      Dim mblnOK As Boolean
      Dim mcData As SQLite.SQLiteDataReader
      ' Open recordset base upon ID passed in
      mblnOK = False
      ' Single quotes are doubled so the SyncID can sit inside a SQL string literal.
      mcData = DBDataReader("select * from _sync_Songs where SyncID = '" & pstrSyncID.Replace("'", "''") & "'", False)

      If mcData.Read Then
         mcGroups = New clsSyncGrouping

         ' Copy recordset fields into local variables
         SongID = mcData("ID")
         Title = mcData("Title").ToString
         AuthorMusic = mcData("AuthorMusic").ToString
         AuthorWords = mcData("AuthorWords").ToString
         Arranged = mcData("Arranged").ToString
         Copyright = mcData("Copyright").ToString
         Source = mcData("Source").ToString

         ' Nullable numeric columns are assigned only when not null, so a null leaves the
         ' property's previous value. Text columns use ToString, which turns a null into an empty
         ' string.
         If Not Convert.IsDBNull(mcData("SongNumber")) Then
            SourceNumber = mcData("SongNumber")
         End If

         If Not Convert.IsDBNull(mcData("Overhead")) Then
            OverheadNumber = mcData("Overhead")
         End If

         KeySignature = mcData("Signature").ToString
         Tempo = mcData("Tempo").ToString
         Beat = mcData("Beat").ToString
         BibleReference = mcData("BibleReference").ToString

         If Not Convert.IsDBNull(mcData("CCLI")) Then
            CCLINumber = mcData("CCLI")
         End If

         WebLink = mcData("WebLink").ToString
         ' Line endings are normalised by the three steps below. For example, "A" CR LF "B" CR "C"
         ' LF "D" becomes "A" LF "B" CR "C" LF "D", then "A" LF "B" LF "C" LF "D", and finally
         ' every break is Environment.NewLine.
         Words = mcData("Words").ToString

         ' For any LF we need CRLF (so they autoconvert to LF). NOTE: Do first in case of CRLF.
         Words = Words.Replace(Environment.NewLine, Chr(10))

         ' For any CR we need CRLF. NOTE: Do next, as will also catch CRLF.
         Words = Words.Replace(Chr(13), Chr(10))

         ' Finally do a double replace just to move any LF or CRLF to CRLF for .net to show correctly.
         Words = Words.Replace(Chr(10), Environment.NewLine)

         Themes = mcData("Themes").ToString
         Notes = mcData("Notes").ToString

         If Not Convert.IsDBNull(mcData("CCLIDigital")) Then
            CCLIDigital = mcData("CCLIDigital")
         End If

         If Not Convert.IsDBNull(mcData("CCLIPrint")) Then
            CCLIPrint = mcData("CCLIPrint")
         End If

         If Not Convert.IsDBNull(mcData("CCLIRecord")) Then
            CCLIRecord = mcData("CCLIRecord")
         End If

         If Not Convert.IsDBNull(mcData("CCLITranslation")) Then
            CCLITranslation = mcData("CCLITranslation")
         End If

         If Not Convert.IsDBNull(mcData("CCLIMusic")) Then
            CCLIMusic = mcData("CCLIMusic")
         End If

         OHDOrder = mcData("OHDOrder").ToString

         If Not Convert.IsDBNull(mcData("CCLIReported")) Then
            ' CBool treats any non-zero stored value as True, so both -1 (as written by
            ' SaveRecord) and 1 read as reported.
            CCLIReported = IIf(CBool(mcData("CCLIReported")), True, False)
         End If

         Timing = mcData("Timing").ToString

         Chords = mcData("Chords").ToString

         If Not Convert.IsDBNull(mcData("Transpose")) Then
            Transpose = mcData("Transpose")
         End If

         BackgroundImages = mcData("BackgroundImages").ToString

         If Not Convert.IsDBNull(mcData("Hidden")) Then
            ' Same conversion as CCLIReported: any non-zero value marks the song hidden.
            Hidden = IIf(Not CBool(mcData("Hidden")), False, True)
         End If

         ' Sync fields
         SyncData.LoadSyncData(mcData)

         ' Success depends only on finding the song row; the file and group steps below do not
         ' change the result.
         mblnOK = True
      End If
      ' Close recordset
      mcData.Close()

      ' Load files
      mcData = DBDataReader("select ID, FileName from _sync_Files where SourceIDType='SONG' and SourceID=" & SongID, False)

      ' Each file row becomes a clsSyncFile appended to the inherited Files collection. Entries
      ' already in Files are not removed here.
      While mcData.Read
         Dim mclsTempFile As New clsSyncFile

         mclsTempFile.ID = mcData("ID")
         mclsTempFile.Filename = mcData("Filename").ToString

         Me.Files.Add(mclsTempFile)

         mclsTempFile = Nothing
      End While
      mcData.Close()

      mcData = Nothing

      ' Load the groups
      mcGroups.LoadRecords("SONG", SongID)

      Return mblnOK
   End Function

   ''' <summary>
   ''' Numeric-ID overload. SongID is set before the query, so it keeps the requested value even
   ''' when no row is found. Files and groups are loaded only when the row exists.
   ''' </summary>
   Public Overrides Overloads Function LoadRecord(plngSongID As Integer) As Boolean
      ' **************************************************************
      ' Purpose: Load a record, based upon ID
      '
      ' Parameters: ID of the selected entry
      '
      ' Returns: True if successful load
      '
      ' Modification history:
      '
      ' Date     Reason
      ' 27/06/11 Pass in ID type. Support Groups.
      ' **************************************************************
      Dim mblnOK As Boolean
      Dim mcData As SQLite.SQLiteDataReader
      Dim mstrClause As String
      ' Open recordset base upon ID passed in
      mblnOK = False
      mstrClause = "select * from _sync_Songs where ID=" & plngSongID
      SongID = plngSongID
      mcData = DBDataReader(mstrClause, False)

      ' Same column copying as the SyncID overload, except that SongID comes from the parameter
      ' rather than from the row.
      If mcData.Read Then
         mcGroups = New clsSyncGrouping

         ' Copy recordset fields into local variables
         Title = mcData("Title").ToString
         AuthorMusic = mcData("AuthorMusic").ToString
         AuthorWords = mcData("AuthorWords").ToString
         Arranged = mcData("Arranged").ToString
         Copyright = mcData("Copyright").ToString
         Source = mcData("Source").ToString

         If Not Convert.IsDBNull(mcData("SongNumber")) Then
            SourceNumber = mcData("SongNumber")
         End If

         If Not Convert.IsDBNull(mcData("Overhead")) Then
            OverheadNumber = mcData("Overhead")
         End If

         KeySignature = mcData("Signature").ToString
         Tempo = mcData("Tempo").ToString
         Beat = mcData("Beat").ToString
         BibleReference = mcData("BibleReference").ToString

         If Not Convert.IsDBNull(mcData("CCLI")) Then
            CCLINumber = mcData("CCLI")
         End If

         WebLink = mcData("WebLink").ToString
         Words = mcData("Words").ToString

         ' For any LF we need CRLF (so they autoconvert to LF). NOTE: Do first in case of CRLF.
         Words = Words.Replace(Environment.NewLine, Chr(10))

         ' For any CR we need CRLF. NOTE: Do next, as will also catch CRLF.
         Words = Words.Replace(Chr(13), Chr(10))

         ' Finally do a double replace just to move any LF or CRLF to CRLF for .net to show correctly.
         Words = Words.Replace(Chr(10), Environment.NewLine)

         Themes = mcData("Themes").ToString
         Notes = mcData("Notes").ToString

         If Not Convert.IsDBNull(mcData("CCLIDigital")) Then
            CCLIDigital = mcData("CCLIDigital")
         End If

         If Not Convert.IsDBNull(mcData("CCLIPrint")) Then
            CCLIPrint = mcData("CCLIPrint")
         End If

         If Not Convert.IsDBNull(mcData("CCLIRecord")) Then
            CCLIRecord = mcData("CCLIRecord")
         End If

         If Not Convert.IsDBNull(mcData("CCLITranslation")) Then
            CCLITranslation = mcData("CCLITranslation")
         End If

         If Not Convert.IsDBNull(mcData("CCLIMusic")) Then
            CCLIMusic = mcData("CCLIMusic")
         End If

         OHDOrder = mcData("OHDOrder").ToString

         If Not Convert.IsDBNull(mcData("CCLIReported")) Then
            CCLIReported = IIf(CBool(mcData("CCLIReported")), True, False)
         End If

         Timing = mcData("Timing").ToString

         Chords = mcData("Chords").ToString

         If Not Convert.IsDBNull(mcData("Transpose")) Then
            Transpose = mcData("Transpose")
         End If

         BackgroundImages = mcData("BackgroundImages").ToString

         If Not Convert.IsDBNull(mcData("Hidden")) Then
            Hidden = IIf(Not CBool(mcData("Hidden")), False, True)
         End If

         ' Sync fields
         SyncData.LoadSyncData(mcData)

         mblnOK = True
      End If
      ' Close recordset
      mcData.Close()

      ' Skipping this block when no row was read means mcGroups, which is created only inside the
      ' read branch above, is used only after it has been set.
      If mblnOK Then
         ' Load files
         mcData = DBDataReader("select ID, FileName from _sync_Files where SourceIDType='SONG' and SourceID=" & SongID, False)

         While mcData.Read
            Dim mclsTempFile As New clsSyncFile

            mclsTempFile.ID = mcData("ID")
            mclsTempFile.Filename = mcData("Filename").ToString

            Me.Files.Add(mclsTempFile)

            mclsTempFile = Nothing
         End While
         mcData.Close()

         ' Load the groups
         mcGroups.LoadRecords("SONG", SongID)

      End If

      mcData = Nothing

      Return mblnOK
   End Function
   ''' <summary>
   ''' Chooses insert or update by looking up SyncData.SyncID. With no match SongID is set to 0 and
   ''' a new row is inserted. With one or more matches the ID of the last row returned is used and
   ''' that row is updated. The groups are then saved under the final SongID.
   ''' </summary>
   Public Function SaveRecord() As Boolean
      ' **************************************************************
      ' Purpose: Save data to database
      '
      ' Parameters:
      '
      ' Returns: True if successful save
      ' **************************************************************
      Dim mblnOK As Boolean
      Dim mstrClause As String
      Dim mintCount As Integer = 0
      Dim mlngID As Integer
      Dim mcRsTemp As SQLite.SQLiteDataReader
      ' First check that we do not already have this record in the DB.
      mstrClause = "select ID from _sync_Songs where SyncID = '" & SyncData.SyncID.Replace("'", "''") & "'"
      mcRsTemp = DBDataReader(mstrClause, False)
      While mcRsTemp.Read
         mlngID = mcRsTemp("ID")
         mintCount = mintCount + 1
      End While
      mcRsTemp.Close()
      ' Check for no records - use zero then. Any other count and use first located ID.
      If mintCount = 0 Then
         SongID = 0
      Else
         SongID = mlngID
      End If

      Cursor.Current = Cursors.WaitCursor
      mblnOK = False

      ' Clean out any single quotes
      Words = Words.Replace("‘", "'")
      ' Together with the line above, both typographic single quotes in Words and Chords become
      ' plain apostrophes, which the statement below then doubles like any other quote.
      Words = Words.Replace("’", "'")
      Chords = Chords.Replace("‘", "'")
      Chords = Chords.Replace("’", "'")

      If SongID = 0 Then
         ' The column list and the VALUES list follow the same order, and SyncData adds its own
         ' columns to each through SaveNewRecordHeader and SaveNewRecordData. Booleans are written
         ' as -1 or 0, and WordSearch takes the text from UpdateWordSearch.
         mstrClause = "insert into _sync_Songs" & _
                      " (Title, AuthorMusic, AuthorWords, Arranged, Copyright, Source, SongNumber, Overhead," & _
                      " Signature, Tempo, Beat, BibleReference, Words, CCLI, WebLink, Themes, Notes, CCLIDigital," & _
                      " CCLIPrint, CCLIRecord, CCLITranslation, CCLIMusic, CCLIReported," & _
                      " OHDOrder, Timing," & _
                      " Chords, Transpose, BackgroundImages, WordSearch, Hidden" & SyncData.SaveNewRecordHeader & ") VALUES" & _
                      " ('" & Title.Replace("'", "''") & "'," & _
                      " '" & AuthorMusic.Replace("'", "''") & "'," & _
                      " '" & AuthorWords.Replace("'", "''") & "'," & _
                      " '" & Arranged.Replace("'", "''") & "'," & _
                      " '" & Copyright.Replace("'", "''") & "'," & _
                      " '" & Source.Replace("'", "''") & "'," & _
                      " " & SourceNumber.ToString & "," & _
                      " " & OverheadNumber.ToString & "," & _
                      " '" & KeySignature.Replace("'", "''") & "'," & _
                      " '" & Tempo.Replace("'", "''") & "'," & _
                      " '" & Beat.Replace("'", "''") & "'," & _
                      " '" & BibleReference.Replace("'", "''") & "'," & _
                      " '" & Words.Replace("'", "''") & "'," & _
                      " " & CCLINumber.ToString & "," & _
                      " '" & WebLink.Replace("'", "''") & "'," & _
                      " '" & Themes.Replace("'", "''") & "'," & _
                      " '" & Notes.Replace("'", "''") & "'," & _
                      " " & CCLIDigital.ToString & "," & _
                      " " & CCLIPrint.ToString & "," & _
                      " " & CCLIRecord.ToString & "," & _
                      " " & CCLITranslation.ToString & "," & _
                      " " & CCLIMusic.ToString & "," & _
                      " " & IIf(CCLIReported = True, "-1", "0").ToString & "," & _
                      " '" & OHDOrder.Replace("'", "''") & "'," & _
                      " '" & Timing.Replace("'", "''") & "'," & _
                      " '" & Chords.Replace("'", "''") & "'," & _
                      " " & Transpose.ToString & "," & _
                      " '" & BackgroundImages.Replace("'", "''") & "'," & _
                      " '" & UpdateWordSearch.Replace("'", "''") & "'," & _
                      " " & IIf(Hidden = True, "-1", "0").ToString & SyncData.SaveNewRecordData(IDTypes.Song) & ")"
      Else
         ' SyncData.SaveExistingRecord adds its own set clauses between the Hidden value and the
         ' where clause, which targets the row found by the SyncID lookup.
         mstrClause = "update _sync_Songs" & _
                      " set Title = '" & Title.Replace("'", "''") & "'," & _
                      " AuthorMusic = '" & AuthorMusic.Replace("'", "''") & "'," & _
                      " AuthorWords = '" & AuthorWords.Replace("'", "''") & "'," & _
                      " Arranged = '" & Arranged.Replace("'", "''") & "'," & _
                      " Copyright = '" & Copyright.Replace("'", "''") & "'," & _
                      " Source = '" & Source.Replace("'", "''") & "'," & _
                      " SongNumber = " & SourceNumber.ToString & "," & _
                      " Overhead = " & OverheadNumber.ToString & "," & _
                      " Signature = '" & KeySignature.Replace("'", "''") & "'," & _
                      " Tempo = '" & Tempo.Replace("'", "''") & "'," & _
                      " Beat = '" & Beat.Replace("'", "''") & "'," & _
                      " BibleReference = '" & BibleReference.Replace("'", "''") & "'," & _
                      " Words = '" & Words.Replace("'", "''") & "'," & _
                      " CCLI = " & CCLINumber.ToString & "," & _
                      " WebLink = '" & WebLink.Replace("'", "''") & "'," & _
                      " Themes = '" & Themes.Replace("'", "''") & "'," & _
                      " Notes = '" & Notes.Replace("'", "''") & "'," & _
                      " CCLIDigital = " & CCLIDigital.ToString & "," & _
                      " CCLIPrint = " & CCLIPrint.ToString & "," & _
                      " CCLIRecord = " & CCLIRecord.ToString & "," & _
                      " CCLITranslation = " & CCLITranslation.ToString & "," & _
                      " CCLIMusic = " & CCLIMusic.ToString & "," & _
                      " CCLIReported = " & IIf(CCLIReported = True, "-1", "0").ToString & "," & _
                      " OHDOrder = '" & OHDOrder.Replace("'", "''") & "'," & _
                      " Timing = '" & Timing.Replace("'", "''") & "'," & _
                      " Chords = '" & Chords.Replace("'", "''") & "'," & _
                      " Transpose = " & Transpose.ToString & "," & _
                      " BackgroundImages = '" & BackgroundImages.Replace("'", "''") & "'," & _
                      " WordSearch = '" & UpdateWordSearch.Replace("'", "''") & "'," & _
                      " Hidden = " & IIf(Hidden = True, "-1", "0").ToString & " " & SyncData.SaveExistingRecord(IDTypes.Song) & _
                      "where ID = " & SongID.ToString
      End If

      ' Execute (run) the SQL
      DBExecute(mstrClause)

      ' After an insert the new identity value becomes SongID, so the groups saved below and any
      ' files added by ProcessXML point at the new row.
      If SongID = 0 Then SongID = GetIdentity()

      ' Save the groups
      mcGroups.RecordType = "SONG"
      ' Groups are stored against record type "SONG" and the final SongID, whether the row was
      ' inserted or updated.
      mcGroups.RecordID = SongID
      mcGroups.SaveRecords()

      ' The result is True whenever execution reaches this point; nothing returned by DBExecute or
      ' SaveRecords is checked here.
      mblnOK = True
      Cursor.Current = Cursors.Default

      Return mblnOK
   End Function

   ''' <summary>
   ''' With an empty title nothing is read or saved and the function returns False. Otherwise it
   ''' fills the song from the tagged text, saves it, and then replaces the song's file rows with
   ''' those in the &lt;files&gt; block.
   ''' </summary>
   Public Function ProcessXML(pstrData As String) As Boolean
      ' **************************************************************
      ' Purpose: Process the offered string, as XML and save to the DB
      '
      ' Returns: True if successful save
      ' **************************************************************
      Dim mblnOK As Boolean
      Dim strField As String
      Dim mstrFiles As String
      Dim mstrGroups As String
      Dim marrTemp() As String
      Dim intLoop As Integer
      Dim mclsTempFile As clsFile
      Dim mstrSQL As String

      ' Get the title
      Title = LeftStr(GetItemData(pstrData, "<songTitle>"), 50)

      ' The title is cut to 50 characters before this test.
      If Title <> "" Then
         ' Clear the group collection.
         mcGroups = New clsSyncGrouping

         ' The file and group blocks are kept raw here and are handled only after the song has
         ' been saved, because they need SongID.
         mstrFiles = GetItemData(pstrData, "<files>")
         mstrGroups = GetItemData(pstrData, "<groups>")

         ' LeftStr caps each field at the shown length. For example, a key of "Bbm7" is stored as
         ' "Bbm".
         AuthorWords = LeftStr(GetItemData(pstrData, "<authorWords>"), 100)
         AuthorMusic = LeftStr(GetItemData(pstrData, "<authorMusic>"), 100)
         BibleReference = LeftStr(GetItemData(pstrData, "<reference>"), 200)
         Copyright = LeftStr(GetItemData(pstrData, "<copyright>"), 255)
         KeySignature = LeftStr(GetItemData(pstrData, "<key>"), 3)
         ' Tempo, Transpose and Chords change only when their tag is present, so a missing tag
         ' keeps the earlier value. The other fields are always overwritten from whatever
         ' GetItemData returns.
         If pstrData.Contains("<tempo>") Then Tempo = LeftStr(GetItemData(pstrData, "<tempo>"), 20)
         Beat = LeftStr(GetItemData(pstrData, "<beat>"), 5)
         Source = LeftStr(GetItemData(pstrData, "<source>"), 50)
         SourceNumber = ValInt(GetItemData(pstrData, "<songNumber>"))

         strField = GetItemData(pstrData, "<themes>")
         ' <theme> wrappers are removed, leaving the bare theme texts for ExtraTrim.
         If strField.Contains("<theme>") Then
            strField = strField.Replace("<theme>", "")
            strField = strField.Replace("</theme>", "")
         End If
         ' Themes is set only when CheckArrayLength accepts the text with 50; otherwise it keeps
         ' its earlier value.
         If CheckArrayLength(strField, 50) Then
            Themes = ExtraTrim(strField.ToString)
         End If

         OverheadNumber = ValInt(GetItemData(pstrData, "<overheadNumber>"))

         strField = GetItemData(pstrData, "<notes>").ToString
         ' The same <line> stripping is applied to notes, chords and words before ExtraTrim.
         If strField.Contains("<line>") Then
            strField = strField.Replace("<line>", "")
            strField = strField.Replace("</line>", "")
         End If
         Notes = ExtraTrim(strField)

         Arranged = LeftStr(GetItemData(pstrData, "<arranged>"), 100)
         CCLINumber = ValInt(GetItemData(pstrData, "<CCLINumber>"))
         CCLIDigital = ValInt(GetItemData(pstrData, "<CCLIDigital>"))
         CCLIPrint = ValInt(GetItemData(pstrData, "<CCLIPrint>"))
         CCLIRecord = ValInt(GetItemData(pstrData, "<CCLIRecord>"))
         CCLITranslation = ValInt(GetItemData(pstrData, "<CCLITranslation>"))
         CCLIMusic = ValInt(GetItemData(pstrData, "<CCLIMusic>"))
         OHDOrder = LeftStr(GetItemData(pstrData, "<OHDOrder>"), 100)
         WebLink = GetItemData(pstrData, "<webLink>")
         Timing = LeftStr(GetItemData(pstrData, "<timing>"), 8)
         If pstrData.Contains("<transpose>") Then Transpose = ValInt(GetItemData(pstrData, "<transpose>"))
         If pstrData.Contains("<chords>") Then
            strField = GetItemData(pstrData, "<chords>")

            If strField.Contains("<line>") Then
               strField = strField.Replace("<line>", "")
               strField = strField.Replace("</line>", "")
            End If
            Chords = ExtraTrim(strField)
         End If

         strField = GetItemData(pstrData, "<words>")
         If strField.Contains("<line>") Then
            strField = strField.Replace("<line>", "")
            strField = strField.Replace("</line>", "")
         End If
         Words = ExtraTrim(strField)

         BackgroundImages = GetItemData(pstrData, "<backgroundImages>")

         ' Do the sync variables
         SyncData.ProcessXML(pstrData)

         ' Groups are rebuilt only when a <groups> block exists; otherwise the fresh, empty
         ' mcGroups is saved as it is.
         If mstrGroups.Length <> 0 Then mcGroups.ProcessXML(mstrGroups, "SONG")

         If SaveRecord() = False Then
            mblnOK = False
         Else
            mblnOK = True
         End If

         If mblnOK Then
            ' First, remove all the old files.
            mstrSQL = "Delete from _sync_Files where SourceIDType = 'SONG' and SourceID = "
            ' Every existing file row for the song is deleted first, so after this step the stored
            ' set matches the <files> block, or is empty when there is none.
            DBExecute(mstrSQL & SongID.ToString)
            ' Now check if we have any files.
            If mstrFiles.Length Then
               ' Process the file here
               marrTemp = System.Text.RegularExpressions.Regex.Split(mstrFiles, "</file>")
               For intLoop = 0 To marrTemp.Length - 1
                  If marrTemp(intLoop).Trim <> "" Then
                     ' Create the entries necessary, write the file and add to the song.
                     mclsTempFile = New clsSyncFile
                     ' mblnOK is overwritten with each file's ProcessXML result, so the returned
                     ' value reflects the last file handled unless a save fails.
                     mblnOK = mclsTempFile.ProcessXML(marrTemp(intLoop))
                     ' A piece that yields no filename is not saved.
                     If mclsTempFile.Filename <> "" Then
                        mclsTempFile.SourceIDType = "SONG"
                        mclsTempFile.SourceID = SongID
                        ' The first failed save stops the loop and makes the whole call return
                        ' False; files already saved stay in the table.
                        If Not mclsTempFile.SaveRecord("CURRENT") Then
                           mblnOK = False
                           Exit For
                        End If
                     End If
                     mclsTempFile = Nothing
                  End If
               Next
            End If
         End If
      End If

      Return mblnOK
   End Function


End Class
