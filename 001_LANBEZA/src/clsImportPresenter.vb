''' <summary>
''' Imports songs from a folder of Presenter .txt files, one song per file, with the first line of
''' each file as the title.
''' </summary>
Public Class clsImportPresenter

    Inherits clsImportDefinition

    Private mstrPath As String

    Public Sub New()
        Visible = True
        Section = ListTypes.SongList
        MenuText = "From Presenter files (.txt)..."
        MenuImage = My.Resources.presenter
    End Sub

    Public Overrides Sub ImportData(ByVal lstItems As System.Windows.Forms.CheckedListBox)
        ' Import the files chosen by the user into the database.
        Dim strAllData As String                              ' All the data in the file, unsplit
        Dim strLine As String                                 ' One line from the song file
        Dim istm As System.IO.StreamReader = Nothing          ' Used to read from the files.
        Dim strWords As String                                ' Words of the song
        Dim song As clsSong                                   ' Song being imported
        Dim intFile As Integer                                ' File number to be imported
        Dim intCount As Integer                               ' Number of files imported
        Dim strError As String = ""                           ' Error message
        Dim strCurrent As String = ""                         ' Current file

        ' Initialise
        BeginTransaction()

        ' Catch errors
        Try
            ' Import each of the required files
            For intFile = 0 To (lstItems.Items.Count - 1)

                ' Only import if item is selected
                If lstItems.GetItemChecked(intFile) = True Then

                    ' Open the file for input.
                    istm = New System.IO.StreamReader(CType(lstItems.Items.Item(intFile), clsListItem).Value, TextEncoding)
                    ' Kept so that a failed import can report which file it stopped on.
                    strCurrent = CType(lstItems.Items.Item(intFile), clsListItem).Value

                    ' Title
                    strLine = istm.ReadLine()

                    ' Create a new song record
                    song = New clsSong
                    strWords = ""
                    song.Title = strLine

                    ' Go through the file
                    Do While istm.EndOfStream = False

                        ' Read data from the file
                        strLine = istm.ReadLine
                        ' Tag lines carry their value after a two-character tag and one separator,
                        ' hence Mid(strLine, 4). Setting the line to "--" marks it as used so it is
                        ' not added to the words.
                        If strLine.StartsWith(".i") Then
                            song.Copyright = Mid(strLine, 4)
                            strLine = "--"
                        End If
                        If strLine.StartsWith(".k") Then
                            strLine = Mid(strLine, 4).Trim
                            ' A key line containing a comma is kept as notes, one starting with a
                            ' digit is dropped, and anything else is the key.
                            If strLine.Contains(",") Then
                                song.Notes = strLine
                            ElseIf Not IsNumeric(LeftStr(strLine, 1)) Then
                                song.KeySignature = strLine
                            End If
                            strLine = "--"
                        End If
                        If strLine.StartsWith(".s") Then
                            strLine = Mid(strLine, 4).Trim
                            ' Example: ".s V1 TAG V2 CH" gives "1  2 c" after the replacements,
                            ' and the final space pass turns it into "1 2 c".
                            strLine = strLine.Replace("V", "")
                            strLine = strLine.Replace("^", "")
                            strLine = strLine.Replace("TAG", "")
                            strLine = strLine.Replace("CH", "c")
                            strLine = strLine.Replace("0", "c")
                            strLine = strLine.Replace("  ", " ")
                            song.OHDOrder = strLine
                            strLine = "--"
                        End If

                        ' Check for new section data
                        If strLine.StartsWith(".") Then
                            If strLine.StartsWith(".0") Then strLine = "Chorus"
                            If strLine.StartsWith("./") Then strLine = "<italic>"
                            If strLine.StartsWith(".*") Then strLine = "<italic>"
                            If strLine.StartsWith(".") And strLine <> "." Then strLine = "--"
                        End If

                        ' Flag for new verses
                        If strLine <> "--" Then
                            ' A "Verse" marker becomes a blank line between verses, but never at
                            ' the start. Blank lines before the first words are skipped.
                            If strLine = "Verse" And strWords <> "" Then
                                strWords = strWords & Environment.NewLine
                            ElseIf strLine <> "Verse" AndAlso Not ((strWords = "") And (strLine = "")) Then
                                strWords = strWords & strLine & Environment.NewLine
                            End If
                        End If

                    Loop

                    ' Add the song
                    istm.Close()
                    song.Words = strWords
                    If AddToGroup <> "" Then song.Grouping.AddGroup(AddToGroup)
                    ' One failed save aborts the run, and every song in this import is rolled
                    ' back.
                    If song.SaveRecord = False Then Abort = True
                    ' Bookmark only once the save has succeeded.
                    If Abort = False And AddBookmark Then gcBookmarks.AddSong(song.SongID)
                    ' Update progress
                    intCount += 1
                    Raise_ImportProgress(intCount)
                End If

                If Abort Then Exit For

            Next

        Catch e As Exception
            strError = e.Message
            Abort = True
        End Try

        ' Close up
        If istm IsNot Nothing Then istm.Dispose()
        ' Abort decides between rollback and commit for the whole batch.
        If Abort Then TerminateTransaction() Else EndTransaction()
        If Abort And Not gblnSuppressMessages Then
            ImportErrorEmail("Presenter", strCurrent, strError)
        ElseIf Not Abort And Not gblnSuppressMessages Then
            MessageBox.Show("File imported successfully!", "Import Presenter Songs", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Raise_ImportComplete()

    End Sub

    Public Overrides Sub ListEntries(ByVal lstItems As System.Windows.Forms.CheckedListBox)
        ' List the entries to import and update the checked list box.
        Dim strFile As String               ' File being imported
        Dim istm As System.IO.StreamReader  ' Used to read from the files.
        Dim strLine As String               ' One line from the song file
        Dim intCount As Integer             ' Count of items listed

        ' Go through each file
        For Each strFile In System.IO.Directory.GetFiles(mstrPath, "*.txt", IO.SearchOption.TopDirectoryOnly)

            ' Open the file for input and read the first line
            istm = New System.IO.StreamReader(strFile, TextEncoding)
            strLine = istm.ReadLine()
            ' The first line is the list text, and Value keeps the path that ImportData opens.
            ' Items start checked.
            lstItems.Items.Add(New clsListItem(strLine, strFile), True)

            ' Close the file
            istm.Close()
            istm.Dispose()

            intCount += 1
            Raise_PreloadProgress(intCount)
            If Abort Then Exit For

        Next

        ' Set the selected record
        If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0

        Raise_PreloadComplete()

    End Sub

    Public Overrides Sub SelectSource(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Show file/folder selection and then continue with the import process.
        Dim dlg As New FolderBrowserDialog

        ' Set up the dialog box
        dlg.RootFolder = Environment.SpecialFolder.MyComputer
        dlg.ShowNewFolderButton = False
        dlg.Description = "Select the folder where the Presenter files are located."

        ' Get the folder required
        If dlg.ShowDialog = DialogResult.OK Then
            If System.IO.Directory.GetFiles(dlg.SelectedPath, "*.txt").Length = 0 Then
                MessageBox.Show("No Presenter files (*.txt) were found in the selected folder", "No Presenter files found.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                ' The path is kept only when the folder holds .txt files at its top level, which
                ' matches what ListEntries lists.
                mstrPath = dlg.SelectedPath
            End If
        End If
        dlg.Dispose()
        dlg = Nothing

        ' Go for the import
        If mstrPath <> "" Then ImportControl()

    End Sub

End Class
