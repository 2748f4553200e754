' Imports songs from a SQLite song database chosen by the user. SelectSource picks the file, opens
' a connection, runs a probe query against the songs table and starts ImportControl only if that
' succeeds. ListEntries then lists every song by id, and ImportData reruns a fuller query, matches
' each result row to the checked ids and builds one clsSong per match. The shared mconOLPDB
' connection is opened and closed around each query, including each ColumnExists call. Lyrics
' arrive as verse elements that are split and mapped onto the sections in gcLyric, and all saves
' run in one transaction that is terminated on the first failure.
Imports System.IO
Imports System.Text.RegularExpressions
Public Class clsImportOpenLP
    Inherits clsImportDefinition

    Private mstrFile As String
    ''' <summary>
    ''' Created in SelectSource and disposed there only when the probe fails; the other methods
    ''' expect it to be set and closed when they are entered.
    ''' </summary>
    Private mconOLPDB As SQLite.SQLiteConnection

    Public Sub New()
        Visible = True
        Section = ListTypes.SongList
        MenuText = "From OpenLP file (.sqlite)..."
        MenuImage = My.Resources.openlp
    End Sub

    Public Overrides Sub ImportData(ByVal lstItems As CheckedListBox)
        Dim sSQL As String
        Dim sError As String = ""
        ' ColumnExists opens and closes the shared connection itself, so these checks must run
        ' while it is closed, before the Open below; opening an already open connection raises an
        ' error.
        Dim blnHasNumber As Boolean = ColumnExists("songs", "song_number") 'This field is only in OpenLP v2.x
        Dim blnHasSongBooks As Boolean = ColumnExists("songs", "song_book_id") 'This field is only in OpenLP v2.x
        Dim sAuthors As String = ""
        Dim sLyrics As String
        Dim iLoop1 As Integer
        Dim iCount As Integer
        Dim cSong As clsSong
        Dim sParas() As String
        Dim blnFound As Boolean

        ' Authors are joined with ', ' and topics with '~' in correlated subqueries. The outer
        ' joins repeat a song once per author and topic, and group by songs.id folds these back to
        ' one row. Missing optional columns are replaced by constants so the reader finds source
        ' and song_number either way. V and v are stripped from verse_order, so 'v1 c1 v2' becomes
        ' '1 c1 2', and the XML wrapper around the lyrics is removed so only verse elements
        ' remain.
        sSQL = "select songs.[id] , (select group_concat(authors.display_name, ', ') from songs as A left join authors_songs on A.[id] = authors_songs.[song_id] left join authors on authors_songs.[author_id] = authors.[id] where A.id = songs.[id]) as authors " & _
                ", (select group_concat(topics.[name], '~') from songs as A left join songs_topics on A.[id] = songs_topics.[song_id] left join topics on songs_topics.[topic_id] = topics.[id] where A.[id] = songs.[id]) as topics " & _
                CStr(IIf(blnHasSongBooks, ", song_books.[name] as source ", ", '' as source ")) & _
                ", songs.title , replace(replace(songs.[verse_order], 'V', ''), 'v', '') as [verse_order] " & _
                ", songs.[copyright] " & _
                ", songs.[ccli_number] " & _
                CStr(IIf(blnHasNumber, ", songs.song_number ", ", 0 as song_number ")) & _
                ", replace(replace(replace(replace(replace(songs.lyrics, '<![CDATA[', ''), ']]>', ''), '<?xml version=''1.0'' encoding=''UTF-8''?>', ''), '<song version=""1.0""><lyrics>', ''), '</lyrics></song>', '') as lyrics " & _
                "from songs " & _
                "     left join authors_songs on songs.id = authors_songs.[song_id] " & _
                "     left join authors on authors_songs.[author_id] = authors.id " & _
                "     left join songs_topics on songs.id = songs_topics.[song_id] " & _
                "     left join topics on songs_topics.[topic_id] = topics.[id] " & _
                CStr(IIf(blnHasSongBooks, "     left join song_books on songs.[song_book_id] = song_books.[id] ", " ")) & _
                "group by songs.id order by songs.title"


        Dim oReader As SQLite.SQLiteDataReader = Nothing
        BeginTransaction()

        Dim oCommand As New SQLite.SQLiteCommand(sSQL, mconOLPDB)

        Try
            mconOLPDB.Open()
            oReader = oCommand.ExecuteReader()
            ' Each result row is compared with every checked list entry by id, the value stored by
            ' ListEntries; unchecked and non-matching entries are passed over.
            If oReader.HasRows Then
                Do While oReader.Read()
                    For iLoop1 = 0 To lstItems.Items.Count - 1
                        If lstItems.GetItemChecked(iLoop1) Then
                            'This item has been selected.
                            If CType(lstItems.Items(iLoop1), clsListItem).Value = oReader("id").ToString Then
                                cSong = New clsSong
                                cSong.Title = oReader("title").ToString
                                cSong.AuthorWords = IfDBNull(oReader("authors").ToString, "")
                                cSong.OHDOrder = IfDBNull(oReader("verse_order").ToString, "")
                                cSong.Copyright = IfDBNull(oReader("copyright").ToString, "")
                                cSong.CCLINumber = ValInt(IfDBNull(oReader("ccli_number").ToString, "0"))
                                cSong.SourceNumber = ValInt(IfDBNull(oReader("song_number").ToString, "0"))
                                cSong.Source = IfDBNull(oReader("source").ToString, "")
                                ' Topics arrive joined by '~', so 'Praise~Grace' becomes two
                                ' lines.
                                cSong.Themes = IfDBNull(oReader("topics").ToString.Replace("~", vbNewLine), "")

                                ' Splitting on the closing tag keeps each verse's opening tag and
                                ' text but drops the terminator, so it is appended again before
                                ' GetItemContent; the empty piece after the last verse fails the
                                ' blank check and is skipped.
                                sParas = Regex.Split(IfDBNull(oReader("lyrics").ToString, ""), "</verse>")
                                For iLoop2 = 0 To sParas.Length - 1
                                    blnFound = False
                                    If Not sParas(iLoop2).Trim = "" Then
                                        sLyrics = GetItemContent(sParas(iLoop2) & "</verse>", "verse")
                                        ' Each paragraph goes to the first matching section other
                                        ' than AltLyrics. The default section takes only tags
                                        ' whose type begins with v and adds no heading. A
                                        ' non-verse tag skips it through Continue For and is tried
                                        ' against the remaining sections, which match a type
                                        ' beginning with their KeyChar and put their Name on a
                                        ' heading line.
                                        For Each cLyric In gcLyric.Sections
                                            If Not cLyric.Name = "AltLyrics" Then
                                                If cLyric.Default Then
                                                    If Not sParas(iLoop2).ToLower.Contains("type=""v") Then
                                                        'No Lyrics contained in this tag
                                                        Continue For
                                                    End If
                                                    ' Paragraphs are separated by a blank line, while a
                                                    ' blank line inside a paragraph becomes a line
                                                    ' holding '.'; 'a', blank, 'b' is stored as 'a',
                                                    ' '.', 'b', so only paragraph breaks remain blank.
                                                    cSong.Words &= CStr(IIf(cSong.Words = "", "", vbNewLine & vbNewLine)) & sLyrics.Replace(vbNewLine & vbNewLine, vbNewLine & "." & vbNewLine)
                                                    blnFound = True
                                                    Exit For
                                                Else
                                                    If sParas(iLoop2).ToLower.Contains("type=""" & cLyric.KeyChar.ToLower) Then
                                                        cSong.Words &= CStr(IIf(cSong.Words = "", "", vbNewLine & vbNewLine)) & cLyric.Name & vbNewLine & sLyrics.Replace(vbNewLine & vbNewLine, vbNewLine & "." & vbNewLine)
                                                        blnFound = True
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next
                                        ' A paragraph that no section claimed is still kept,
                                        ' appended without a heading.
                                        If Not blnFound Then
                                            cSong.Words &= CStr(IIf(cSong.Words = "", "", vbNewLine & vbNewLine)) & sLyrics.Replace(vbNewLine & vbNewLine, vbNewLine & "." & vbNewLine)
                                        End If
                                    End If
                                Next
                                ' The group is set before SaveRecord, so the single save stores
                                ' it.
                                If Not AddToGroup = "" Then
                                    cSong.Grouping.AddGroup(AddToGroup)
                                End If
                                If cSong.SaveRecord Then
                                    If AddBookmark Then
                                        gcBookmarks.AddSong(cSong.SongID)
                                    End If
                                Else
                                    Abort = True
                                    'Tidy up and get out
                                End If

                                iCount += 1
                                Raise_ImportProgress(iCount)
                            End If
                        End If
                        ' Abort ends both the entry loop and the reader loop, and the remaining
                        ' rows are left unread.
                        If Abort Then
                            Exit For
                        End If
                    Next
                    If Abort Then
                        Exit Do
                    End If
                Loop
            Else
                'No Data Rows
                sError = "Unrecognised OpenLP data format"
                ' No rows from the query is treated as an unrecognised file.
                Abort = True 'Something is wrong, abort now
                MessageBox.Show("File '" & Path.GetFileName(mstrFile) & "' does not have correct format.", "Unrecognised OpenLP data format", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            oReader.Close()
            oCommand.Dispose()
            oCommand = Nothing
            mconOLPDB.Close()

        Catch ex As Exception
            ' Any query or read error aborts the import, and its message is kept for the error
            ' report.
            sError = ex.Message
            Abort = True
            If oReader IsNot Nothing Then oReader.Close()
            mconOLPDB.Close()
        End Try

        If Abort Then
            TerminateTransaction()
        Else
            EndTransaction()
        End If
        If Not gblnSuppressMessages Then
            If Abort Then
                ImportErrorEmail("OpenLP", mstrFile, sError)
            Else
                MessageBox.Show("File imported successfully!", "Import OpenLP Songs", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        Raise_ImportComplete()
    End Sub

    Public Overrides Sub ListEntries(ByVal lstItems As CheckedListBox)
        Dim sText As String = ""
        Dim sSQL As String = "select songs.[id], songs.[copyright] , songs.title from songs group by songs.id order by songs.title"
        Dim iCount As Integer
        Dim oReader As SQLite.SQLiteDataReader = Nothing

        Dim oCommand As New SQLite.SQLiteCommand(sSQL, mconOLPDB)
        Try
            mconOLPDB.Open()
            oReader = oCommand.ExecuteReader()
            If oReader.HasRows Then
                Do While oReader.Read()
                    sText = oReader("title").ToString
                    If Not IfDBNull(oReader("copyright").ToString, "") = "" Then sText &= " (" & oReader("copyright").ToString & ")"

                    ' The value is the song id as text, which ImportData compares with the id
                    ' column; entries start checked.
                    lstItems.Items.Add(New clsListItem(sText, oReader("id").ToString), True)
                    iCount += 1
                    Raise_PreloadProgress(iCount)
                    ' Abort is checked after each row, so the preload stops once it is set.
                    If Abort Then Exit Do
                Loop
            Else
                Abort = True
            End If

            oReader.Close()
            oCommand.Dispose()
            oCommand = Nothing
            mconOLPDB.Close()

            ' An empty result or an exception ends the preload with Raise_AbortProcess and returns
            ' before Raise_PreloadComplete.
            If Abort Then
                'No Data Rows
                MessageBox.Show("File '" & Path.GetFileName(mstrFile) & "' does not have correct.", "Unrecognised OpenLP data format", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Raise_AbortProcess()
                Exit Sub
            End If

        Catch ex As Exception
            If oReader IsNot Nothing Then oReader.Close()
            mconOLPDB.Close()
            MessageBox.Show("Unable to open file '" & Path.GetFileName(mstrFile) & "'. Error is: " & ex.Message, "Error opening file", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Abort = True
            Raise_AbortProcess()
            Exit Sub
        End Try


        If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0
        Raise_PreloadComplete()
    End Sub

    Public Overrides Sub SelectSource(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The start folder follows openlp\data\songs under the application data folder as far as
        ' it exists, and songs.sqlite is preselected only when the full path is present; without
        ' an openlp folder the user's documents folder is used.
        Dim strInitialDir As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Dim strOLP As String = "" 'OpenLP
        If Directory.Exists(Path.Combine(strInitialDir, "openlp")) Then
            strInitialDir = Path.Combine(strInitialDir, "openlp")
            If Directory.Exists(Path.Combine(strInitialDir, "data")) Then
                strInitialDir = Path.Combine(strInitialDir, "data")
                If Directory.Exists(Path.Combine(strInitialDir, "songs")) Then
                    strInitialDir = Path.Combine(strInitialDir, "songs")
                    If File.Exists(Path.Combine(strInitialDir, "songs.sqlite")) Then strOLP = "songs.sqlite"
                End If
            End If
        Else
            strInitialDir = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End If

        Dim dlgFile As New OpenFileDialog
        Dim blnCancel As Boolean
        dlgFile.Title = "Open OpenLP Song Data File"
        dlgFile.AutoUpgradeEnabled = True
        dlgFile.CheckPathExists = True
        dlgFile.CheckFileExists = True
        dlgFile.ShowReadOnly = False
        dlgFile.Filter = "All Files (*.*)|*.*|SQLite Files (*.sqlite)|*.sqlite"
        ' FilterIndex is one-based, so 2 selects the *.sqlite filter.
        dlgFile.FilterIndex = 2
        dlgFile.InitialDirectory = strInitialDir
        dlgFile.FileName = strOLP
        If dlgFile.ShowDialog = DialogResult.Cancel Then blnCancel = True
        ' FileName is read before Dispose; on cancel the method returns before any connection is
        ' made.
        If Not dlgFile.FileName = "" Then strOLP = dlgFile.FileName
        dlgFile.Dispose()
        dlgFile = Nothing
        If blnCancel Then Exit Sub

        mstrFile = strOLP
        mconOLPDB = New SQLite.SQLiteConnection()
        ' FailIfMissing makes opening a nonexistent file an error instead of creating an empty
        ' database.
        mconOLPDB.ConnectionString = "Data Source=" & strOLP & ";FailIfMissing=True;"

        Dim oReader As SQLite.SQLiteDataReader = Nothing
        ' The probe fails with an exception when the file is not a SQLite database or has no songs
        ' table, and the Catch turns that into a message.
        Dim oCommand As New SQLite.SQLiteCommand("select count(*) from songs", mconOLPDB)
        Dim blnError As Boolean

        Try
            mconOLPDB.Open()
            oReader = oCommand.ExecuteReader()
            If oReader.HasRows Then
                oReader.Close()
                oCommand.Dispose()
                oCommand = Nothing
                mconOLPDB.Close()
            Else
                'No Data Rows
                MessageBox.Show("File '" & Path.GetFileName(mstrFile) & "' does not have correct.", "Unrecognised OpenLP data format", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                oReader.Close()
                oCommand.Dispose()
                oCommand = Nothing
                mconOLPDB.Close()
                blnError = True
            End If

        Catch ex As Exception
            MessageBox.Show("Unable to open file '" & Path.GetFileName(mstrFile) & "'. Error is: " & ex.Message, "Error opening file", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            blnError = True
        End Try

        oReader = Nothing

        ' On failure the connection is disposed and cleared and ImportControl is skipped, so no
        ' listing starts; errors while closing are ignored.
        If blnError Then
            Try
                mconOLPDB.Close()
                mconOLPDB.Dispose()
                mconOLPDB = Nothing
            Catch ex As Exception
                'Suppress error
            End Try
        Else
            ImportControl()
        End If

    End Sub

    Private Function ColumnExists(ByVal pstrTableName As String, ByVal pstrColName As String) As Boolean
        Dim sSQL As String = "PRAGMA table_info('" & pstrTableName.Replace("'", "''") & "')"
        Dim oReader As SQLite.SQLiteDataReader = Nothing
        Dim oCommand As New SQLite.SQLiteCommand(sSQL, mconOLPDB)
        Dim intCheck As Integer

        Try
            mconOLPDB.Open()
            oReader = oCommand.ExecuteReader()
            If oReader.HasRows Then

                Do While oReader.Read()
                    If oReader("name").ToString = pstrColName Then intCheck = 1
                Loop

                oReader.Close()
                oCommand.Dispose()
                oCommand = Nothing
                mconOLPDB.Close()
            Else
                oReader.Close()
                oCommand.Dispose()
                oCommand = Nothing
                mconOLPDB.Close()
            End If
        Catch ex As Exception
            MessageBox.Show("Unable to open file '" & Path.GetFileName(mstrFile) & "'. Error is: " & ex.Message, "Error opening file", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
        oReader = Nothing
        If intCheck = 1 Then
            Return True
        Else
            Return False
        End If


    End Function

End Class
