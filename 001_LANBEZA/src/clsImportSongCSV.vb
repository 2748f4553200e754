' Imports songs from a CSV file whose columns are mapped in frmImportCSV, and routes CSV files of
' other record types to their own importers. SelectSource builds a clsCSVDef and lets the form
' fill it. It then either starts the song import cycle here or passes the definition to a contact,
' resource or meeting importer. When it delegates, it forwards that importer's PostLoadUpdate
' event and copies back its GroupsUpdated flag. ListEntries lists rows from the definition's
' ResultsView by title and keeps each row's _Index. ImportData uses that index to read the
' matching RawTable row into a clsSong and save it, all inside one transaction.
Imports System.Data.SQLite
Imports System.IO
Imports System.Windows.Forms.MessageBoxButtons
Imports System.Windows.Forms.MessageBoxIcon

Public Class clsImportSongCSV
    Inherits clsImportDefinition

    ''' <summary>
    ''' Chosen file path, kept so that a failed import can be reported through ImportErrorEmail.
    ''' </summary>
    Private mstrFile As String
    ''' <summary>
    ''' Column mapping and parsed rows, filled by frmImportCSV in SelectSource. ListEntries and
    ''' ImportData both read it, so it must exist before the import cycle starts.
    ''' </summary>
    Private ImportDefinition As clsCSVDef

    Public Sub New()
        Visible = True
        IsDefault = False
        GlobalMenu = True
        Section = ListTypes.SongList
        MenuText = "From CSV file (.csv)..."
        MenuImage = My.Resources.excel
    End Sub

    Public Overrides Sub ImportData(lstItems As System.Windows.Forms.CheckedListBox)
        Dim intCount As Integer, intLoop As Integer
        Dim intIndex As Integer
        Dim objSong As clsSong

        BeginTransaction()
        'Loop through each item in the listbox to import
        For intLoop = 0 To lstItems.Items.Count - 1
            'If the item is selected then import it
            If lstItems.GetItemChecked(intLoop) Then
                ' IntegerValue is the _Index that ListEntries stored for the row. It is used as a
                ' row position in RawTable, not in ResultsView.
                intIndex = CType(lstItems.Items.Item(intLoop), clsListItem).IntegerValue
                ' Title is read below without a column check. ListEntries lists no rows when the
                ' Title column is absent, so this loop never sees such a file.
                objSong = New clsSong

                'Add the mandatory fields
                objSong.Title = ImportDefinition.RawTable.Rows(intIndex)("Title").ToString()

                'Add on any other fields that need adding
                If ImportDefinition.RawTable.Columns("AuthorMusic") IsNot Nothing Then objSong.AuthorMusic = ImportDefinition.RawTable.Rows(intIndex)("AuthorMusic").ToString.Trim
                ' Each optional column is applied only when RawTable has it, and text cells are
                ' trimmed. A missing column leaves that property as the new clsSong set it.
                If ImportDefinition.RawTable.Columns("AuthorWords") IsNot Nothing Then objSong.AuthorWords = ImportDefinition.RawTable.Rows(intIndex)("AuthorWords").ToString.Trim
                If ImportDefinition.RawTable.Columns("Arranged") IsNot Nothing Then objSong.Arranged = ImportDefinition.RawTable.Rows(intIndex)("Arranged").ToString.Trim
                If ImportDefinition.RawTable.Columns("Source") IsNot Nothing Then objSong.Source = ImportDefinition.RawTable.Rows(intIndex)("Source").ToString.Trim
                If ImportDefinition.RawTable.Columns("Copyright") IsNot Nothing Then objSong.Copyright = ImportDefinition.RawTable.Rows(intIndex)("Copyright").ToString.Trim
                ' An empty or non-numeric cell cannot be converted to Integer; the song keeps its
                ' existing value. The same applies to the CCLI, CCLIPrint, CCLIDigital,
                ' CCLIRecord, CCLITranslation and CCLIMusic columns.
                If ImportDefinition.RawTable.Columns("SongNumber") IsNot Nothing Then objSong.SourceNumber = CellToInteger(ImportDefinition.RawTable.Rows(intIndex)("SongNumber").ToString.Trim, objSong.SourceNumber)
                If ImportDefinition.RawTable.Columns("Overhead") IsNot Nothing Then objSong.OverheadNumber = CellToInteger(ImportDefinition.RawTable.Rows(intIndex)("Overhead").ToString.Trim, objSong.OverheadNumber)
                If ImportDefinition.RawTable.Columns("Signature") IsNot Nothing Then objSong.KeySignature = ImportDefinition.RawTable.Rows(intIndex)("Signature").ToString.Trim
                If ImportDefinition.RawTable.Columns("Tempo") IsNot Nothing Then objSong.Tempo = ImportDefinition.RawTable.Rows(intIndex)("Tempo").ToString.Trim
                If ImportDefinition.RawTable.Columns("Beat") IsNot Nothing Then objSong.Beat = ImportDefinition.RawTable.Rows(intIndex)("Beat").ToString.Trim
                If ImportDefinition.RawTable.Columns("BibleReference") IsNot Nothing Then objSong.BibleReference = ImportDefinition.RawTable.Rows(intIndex)("BibleReference").ToString.Trim
                If ImportDefinition.RawTable.Columns("CCLI") IsNot Nothing Then objSong.CCLINumber = CellToInteger(ImportDefinition.RawTable.Rows(intIndex)("CCLI").ToString.Trim, objSong.CCLINumber)
                If ImportDefinition.RawTable.Columns("Words") IsNot Nothing Then objSong.Words = ImportDefinition.RawTable.Rows(intIndex)("Words").ToString.Trim
                If ImportDefinition.RawTable.Columns("Notes") IsNot Nothing Then objSong.Notes = ImportDefinition.RawTable.Rows(intIndex)("Notes").ToString.Trim
                If ImportDefinition.RawTable.Columns("WebLink") IsNot Nothing Then objSong.WebLink = ImportDefinition.RawTable.Rows(intIndex)("WebLink").ToString.Trim
                If ImportDefinition.RawTable.Columns("CCLIPrint") IsNot Nothing Then objSong.CCLIPrint = CellToInteger(ImportDefinition.RawTable.Rows(intIndex)("CCLIPrint").ToString.Trim, objSong.CCLIPrint)
                If ImportDefinition.RawTable.Columns("CCLIDigital") IsNot Nothing Then objSong.CCLIDigital = CellToInteger(ImportDefinition.RawTable.Rows(intIndex)("CCLIDigital").ToString.Trim, objSong.CCLIDigital)
                If ImportDefinition.RawTable.Columns("CCLIRecord") IsNot Nothing Then objSong.CCLIRecord = CellToInteger(ImportDefinition.RawTable.Rows(intIndex)("CCLIRecord").ToString.Trim, objSong.CCLIRecord)
                If ImportDefinition.RawTable.Columns("CCLITranslation") IsNot Nothing Then objSong.CCLITranslation = CellToInteger(ImportDefinition.RawTable.Rows(intIndex)("CCLITranslation").ToString.Trim, objSong.CCLITranslation)
                If ImportDefinition.RawTable.Columns("CCLIMusic") IsNot Nothing Then objSong.CCLIMusic = CellToInteger(ImportDefinition.RawTable.Rows(intIndex)("CCLIMusic").ToString.Trim, objSong.CCLIMusic)

                ' A failed save sets Abort. Bookmarking and grouping run only after a successful
                ' save, and they read SongID from the saved song.
                If Not objSong.SaveRecord() Then
                    Abort = True
                Else
                    If AddBookmark Then gcBookmarks.AddSong(objSong.SongID)
                    ' The group is added after the first save, and the record is saved again so
                    ' that the new grouping is written as well.
                    If AddToGroup <> "" Then objSong.Grouping.AddGroup(AddToGroup) : objSong.SaveRecord(0)
                End If
                intCount += 1
                Raise_ImportProgress(intCount)
                ' This abort check sits inside the checked branch, so it is tested only right
                ' after an item has been processed.
                If Abort Then
                    Exit For
                End If
            End If
        Next
        ' Any failed save ends the batch with TerminateTransaction instead of EndTransaction.
        If Abort Then
            TerminateTransaction()
        Else
            EndTransaction()
        End If
        If Not gblnSuppressMessages Then
            If Abort Then
                ImportErrorEmail("CSV Song", mstrFile, "")
            Else
                MessageBox.Show("File imported successfully!", "Import Songs", OK, Asterisk)
            End If
        End If
        Raise_ImportComplete()
    End Sub

    Public Overrides Sub ListEntries(lstItems As System.Windows.Forms.CheckedListBox)
        Dim strData As String

        Dim intCount As Integer = 0
        ' Rows are walked in ResultsView order. Each listed item keeps the row's _Index so that
        ' ImportData can find the same row in RawTable.
        For Each objRow As DataRowView In ImportDefinition.ResultsView
            If ImportDefinition.RawTable.Columns("Title") IsNot Nothing Then
                ' Rows with a blank title are skipped and not counted in the progress. If the
                ' Title column is missing, nothing is listed at all.
                If objRow("Title").ToString.Trim <> "" Then
                    strData = objRow("Title").ToString
                    If ImportDefinition.RawTable.Columns("Copyright") IsNot Nothing Then
                        If objRow("Copyright").ToString.Trim <> "" Then
                            strData &= " (" & objRow("Copyright").ToString & ")"
                        End If
                    End If
                    lstItems.Items.Add(New clsListItem(strData, objRow("_Index").ToString), True)
                    intCount += 1
                    Raise_PreloadProgress(intCount)
                End If
            End If
        Next
        If lstItems.Items.Count > 0 Then
            lstItems.SelectedIndex = 0
        End If
        Raise_PreloadComplete()
    End Sub

    Public Overrides Sub SelectSource(sender As Object, e As EventArgs)
        'Create an open file dialog box
        Dim objImportDialog As OpenFileDialog = New OpenFileDialog()
        Dim strFile As String = ""

        'Set the various dialog box settings
        objImportDialog.Title = "Open Import File"
        objImportDialog.AutoUpgradeEnabled = True  ' Windows Vista style 
        objImportDialog.CheckPathExists = True
        objImportDialog.CheckFileExists = True
        objImportDialog.ShowReadOnly = False
        objImportDialog.Filter = "All Files (*.*)|*.*|CSV Files (*.csv)|*.csv"
        objImportDialog.FilterIndex = 2
        objImportDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

        'Show the dialog box
        If objImportDialog.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            ' The dialog is disposed here only on this path. A cancelled dialog skips the whole
            ' import.
            If objImportDialog.FileName <> "" Then strFile = objImportDialog.FileName
            objImportDialog.Dispose() : objImportDialog = Nothing

            ' A fresh definition is made for each selection, so the mapping from an earlier file
            ' is not carried over.
            ImportDefinition = New clsCSVDef
            ImportDefinition.TextEncoding = TextEncoding

            Using CSVDialog As New frmImportCSV
                CSVDialog.ImportDefinition = ImportDefinition
                CSVDialog.Filename = strFile
                CSVDialog.ListType = frmMDIMain.SelectedSection
                ' mstrFile is set before the OK check, so it holds this path even when the form is
                ' cancelled.
                mstrFile = strFile
                ' Any result other than OK abandons the import. The Using block then disposes the
                ' form as well.
                If CSVDialog.ShowDialog <> System.Windows.Forms.DialogResult.OK Then
                    CSVDialog.Dispose()
                    Exit Sub
                End If
            End Using

            'Decide which type of file has been selected
            Select Case ImportDefinition.ImportType
                Case "Songs"
                    ImportControl()                     'Don't need to do anything here, as the preview screen was specific for songs.
                Case "Contacts"
                    Dim objImportContact As clsImportContactCSV = New clsImportContactCSV
                    ' PostLoadUpdate from the delegated importer is re-raised through
                    ' SubImportComplete, so listeners on this class still receive it.
                    ' GroupsUpdated is copied once PassControl has returned.
                    AddHandler objImportContact.PostLoadUpdate, AddressOf SubImportComplete
                    objImportContact.PassControl(ImportDefinition, strFile)
                    Me.GroupsUpdated = objImportContact.GroupsUpdated
                    objImportContact = Nothing
                Case "Resources"
                    Dim objImportResource As clsImportResourceCSV = New clsImportResourceCSV
                    AddHandler objImportResource.PostLoadUpdate, AddressOf SubImportComplete
                    objImportResource.PassControl(ImportDefinition, strFile)
                    Me.GroupsUpdated = objImportResource.GroupsUpdated
                    objImportResource = Nothing
                Case "Meetings"
                    Dim objImportMeeting As New LANBEZA.clsImportMeetingCSV
                    AddHandler objImportMeeting.PostLoadUpdate, AddressOf SubImportComplete
                    objImportMeeting.PassControl(ImportDefinition, strFile)
                    Me.GroupsUpdated = objImportMeeting.GroupsUpdated
                    objImportMeeting = Nothing
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Re-raises a delegated importer's PostLoadUpdate as this class's own event, with the same
    ''' arguments.
    ''' </summary>
    Private Sub SubImportComplete(pintSection As ListTypes, pblnGrouping As Boolean)
        Raise_PostLoadUpdate(pintSection, pblnGrouping)
    End Sub

    ''' <summary>
    ''' Converts a cell to Integer, returning pintCurrent when the cell cannot be converted.
    ''' </summary>
    Private Function CellToInteger(pstrValue As String, pintCurrent As Integer) As Integer
        Try
            ' CType parses the string as a number, so "12" gives 12 and "12.6" is rounded to 13.
            ' An empty string or "abc" raises InvalidCastException, and "3000000000" raises
            ' OverflowException. In both failure cases pintCurrent is returned.
            Return CType(pstrValue, Integer)
        Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            Return pintCurrent
        End Try
    End Function
End Class
