' A Windows Forms dialog that previews the start of a delimited text file and lets the user map
' each source column to a destination field of one of four import types. ReadSampleData fills
' grdSample with up to mintLines lines and builds one grdDefinition row per column from the first
' line. Changing the separator, multi-line separator or header checkbox re-reads the file. Picking
' an import type loads three parallel arrays whose labels become the destination choices. On OK,
' the grid is validated, each row is matched by label to those arrays and added to
' ImportDefinition, which must already be assigned by the caller, and ImportData runs.
Imports System.IO

Public Class frmImportCSV
    Private Class Destination
        Public FieldName As String
        Public FieldLabel As String
        Public DataType As String
    End Class

    Public ImportDefinition As clsCSVDef

    Private mintType As ListTypes
    Public Property ListType() As ListTypes
        Set(ByVal Value As ListTypes)

            mintType = Value

            ' Changing SelectedIndex raises cboImportType_SelectedIndexChanged, which loads the
            ' destination arrays for the type; an index of -1 leaves no type selected and that
            ' handler returns at once.
            cboImportType.SelectedIndex = ValInt(ChooseItem(mintType, "0", "1", "2", "3", "-1") & "")

        End Set
        Get
            Return mintType
        End Get
    End Property

    Private mstrFilename As String
    Public Property Filename() As String
        Set(ByVal Value As String)

            mstrFilename = Value

        End Set
        Get
            Return mstrFilename
        End Get
    End Property

    Private marDest As List(Of Destination)
    ''' <summary>
    ''' Parallel arrays: position j in mstrDest, mstrLabel and mstrType describes the same field,
    ''' and position 0 is always the {Skip} entry. They stay Nothing until an import type is chosen,
    ''' which CheckRequiredFields tests for.
    ''' </summary>
    Private mstrDest() As String = Nothing
    Private mstrLabel() As String = Nothing
    Private mstrType() As String = Nothing
    ''' <summary>
    ''' Handed to ImportDefinition.SortExpression on OK.
    ''' </summary>
    Private mstrSort As String = ""

    Private Sub cboImportType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboImportType.SelectedIndexChanged

        ' With no selection SelectedItem is Nothing, so calling ToString on it below would throw.
        If cboImportType.SelectedIndex = -1 Then Return

        Select Case cboImportType.SelectedItem.ToString

            Case "Songs"

                ' A trailing "*" in a label marks a required field for CheckRequiredFields. When
                ' adding a field, insert it at the same position in all three arrays or labels
                ' will map to the wrong names and types.
                mstrDest = {"{Skip}", "Title", "AuthorMusic", "AuthorWords", "Arranged", "Source", "Copyright", _
                    "SongNumber", "Overhead", "Signature", "Tempo", "Beat", _
                    "BibleReference", "CCLI", "Words", "Notes", "WebLink", "CCLIPrint", "CCLIDigital", "CCLIRecord", "CCLITranslation", "CCLIMusic"}
                mstrLabel = {"{Skip}", "Title*", "Author Music", "Author Words", "Arranged By", "Source", "Copyright", _
                    "Song Number", "Overhead Number", "Key", "Tempo", "Beat", _
                    "Bible Reference", "CCLI Number", "Words", "Notes", "Web Link", "CCLI Print count", "CCLI Digital count", "CCLI Recording count", "CCLI Translation count", "CCLI Music copy count"}
                mstrType = {"SKIP", "VARCHAR,50", "VARCHAR,100", "VARCHAR,100", "VARCHAR,100", "VARCHAR,50", "VARCHAR,255,", _
                    "INTEGER", "INTEGER", "VARCHAR,3", "VARCHAR,20", "VARCHAR,5", _
                    "VARCHAR,200", "INTEGER", "TEXT", "TEXT", "VARCHAR,500", "INTEGER", "INTEGER", "INTEGER", "INTEGER", "INTEGER"}
                mstrSort = "Title ASC"

            Case "Contacts"

                mstrDest = {"{Skip}", "Surname", "FirstName", "Address1", "Address2", "Suburb", "State", "Postcode", "Phone", "Mobile", "Email", "Info"}
                mstrLabel = {"{Skip}", "Surname*", "FirstName*", "Address Line 1", "Address Line 2", "Suburb", "State", "Postcode", "Phone", "Mobile", "Email", "Notes"}
                mstrType = {"SKIP", "VARCHAR,150", "VARCHAR,150", "VARCHAR,150", "VARCHAR,150", "VARCHAR,60", "VARCHAR,4", "VARCHAR,5", "VARCHAR,50", "VARCHAR,50", "VARCHAR,150", "TEXT"}
                mstrSort = "Surname ASC, FirstName ASC"

            Case "Resources"

                mstrDest = {"{Skip}", "Description", "Purchased", "Cost", "LastMaintenance", "NextMaintenance", "SerialNumber", "Copies", "Notes"}
                mstrLabel = {"{Skip}", "Description*", "Purchase Date", "Cost", "Last Maintenance Date", "Next Maintenance Date", "Serial Number", "# Copies", "Notes"}
                mstrType = {"SKIP", "VARCHAR,500", "DATE", "DECIMAL,15,2", "DATE", "DATE", "VARCHAR,50", "INTEGER", "TEXT"}
                mstrSort = "Description ASC"

            Case "Meetings"

                mstrDest = {"{Skip}", "Description", "MeetingDate", "MeetingType", "Theme", "BibleReference", "Notes"}
                mstrLabel = {"{Skip}", "Description", "Meeting Date*", "Meeting Type*", "Theme", "Bible Reference", "Notes"}
                mstrType = {"SKIP", "VARCHAR,150", "DATE", "VARCHAR,20", "VARCHAR,150", "VARCHAR,150", "TEXT"}
                mstrSort = "MeetingDate ASC, MeetingType ASC"

        End Select

        LoadDestinations()

    End Sub

    Private Sub LoadDestinations()

        Dim i As Integer

        ' Clear cell values
        For i = 0 To grdDefinition.Rows.Count - 1
            ' Blanks every chosen destination, so no cell keeps a label from the previous type
            ' that is absent from the new combo list.
            grdDefinition.Rows(i).Cells(1).Value = ""
        Next

        Dim cboDest As DataGridViewComboBoxColumn

        cboDest = grdDefinition.Columns.Item("colDestination")

        cboDest.Items.Clear()
        cboDest.Items.AddRange(mstrLabel)

    End Sub

    ''' <summary>
    ''' Lines read from the file, counting a header line. The lnkRefresh and checkbox handlers raise
    ''' or lower it before re-reading.
    ''' </summary>
    Private mintLines As Integer = 10

    Private Sub ReadSampleData()
        Dim objReader As StreamReader
        Dim i As Integer, arFields() As String
        Dim strSeparator As String
        Dim icol As Integer
        Dim strMultiLineSeparator As String
        Dim blnAddRows As Boolean = True
        Dim objCol As DataGridViewTextBoxColumn

        Try

            ' Opened outside the main Try so that a failed open exits before the Finally, which
            ' would otherwise call Close on Nothing.
            objReader = New StreamReader(mstrFilename)

        Catch ex As Exception

            MessageBox.Show("An error occurred while reading from the file: " & ex.Message, "Error reading file", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub

        End Try

        Try

        strSeparator = cboSeparator.SelectedItem.ToString
        strMultiLineSeparator = cboMultiSeparator.Text

        Dim blnNewDef As Boolean = True

        grdSample.Rows.Clear()
        grdSample.Columns.Clear()
        ' Existing definition rows are reused so that destinations already chosen survive a
        ' re-read. This assumes the first line still has no more columns than there are rows;
        ' cboSeparator_SelectedIndexChanged clears the rows first so a new separator rebuilds
        ' them.
        If grdDefinition.Rows.Count <> 0 Then
            blnNewDef = False

        End If

        If strSeparator = "TAB" Then strSeparator = Chr(9)
        If strMultiLineSeparator.ToUpper = "TAB" Then strMultiLineSeparator = Chr(9)

        ' A "#" followed by a digit gives a character code, so "#10" becomes Chr(10), a line feed.
        ' Text such as "#" alone or "#x" is used literally.
        If strMultiLineSeparator.StartsWith("#") AndAlso strMultiLineSeparator.Length > 1 AndAlso IsNumeric(strMultiLineSeparator.Substring(1, 1)) Then
            strMultiLineSeparator = Chr(CInt(strMultiLineSeparator.Substring(1))).ToString

        End If

        ' Read a number of records from the file, add them to the grid

        For i = 1 To mintLines

            arFields = SplitEx(objReader.ReadLine, strSeparator, strMultiLineSeparator)

            ' Only the first line decides how many columns grdSample and grdDefinition get.
            If i = 1 Then

                ' First line sets up the columns

                For icol = 0 To arFields.Length - 1

                    objCol = New DataGridViewTextBoxColumn

                    ' Add column header

                    If chkFirstLineColumns.Checked Then

                        objCol.HeaderText = arFields(icol)

                        If blnNewDef Then
                            grdDefinition.Rows.Add(arFields(icol), "")
                        Else
                            grdDefinition.Rows(icol).Cells(0).Value = arFields(icol)
                        End If
                    Else

                        objCol.HeaderText = "Column " & (icol + 1).ToString

                        If blnNewDef Then
                            grdDefinition.Rows.Add("Column " & (icol + 1).ToString, "")
                        Else
                            grdDefinition.Rows(icol).Cells(0).Value = "Column " & (icol + 1).ToString
                        End If

                    End If

                    grdSample.Columns.Add(objCol)

                Next

            End If

            If (i = 1 And Not chkFirstLineColumns.Checked) Or i <> 1 Then

                grdSample.Rows.Add(arFields)

            End If

            ' Stops before mintLines when the file is shorter, so the shown row count can be less
            ' than requested.
            If objReader.EndOfStream Then Exit For

        Next

        ' IIf returns Object, hence the ToString, giving for example "1 row" or "9 rows".
        lblRecordCount.Text = grdSample.Rows.Count & " row" & IIf(grdSample.Rows.Count = 1, "", "s").ToString

        Catch ex As Exception

            MessageBox.Show("An error occurred while reading from the file: " & ex.Message, "Error reading file", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally

            ' Runs after a read or grid error too, so the file is always released before the next
            ' re-read.
            objReader.Close()

        End Try

    End Sub

    Private Sub lnkRefresh_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRefresh.LinkClicked

        ' Click the link to get more data

        If mintLines < 20 Then
            ' From the starting 10 lines this jumps to 100, then 200, 300 and so on; after the
            ' header checkbox adds one, 11 becomes 101.
            mintLines += 90
        Else
            mintLines += 100
        End If

        ReadSampleData()

    End Sub

    Private Sub frmImportCSV_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        cboSeparator.Text = ","

        ReadSampleData()

    End Sub

    Private Sub cboSeparator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSeparator.SelectedIndexChanged

        ' Emptying the rows makes ReadSampleData treat the definition as new and rebuild the
        ' source column names from the new split.
        grdDefinition.Rows.Clear()

        ReadSampleData()

    End Sub

    Private Sub chkFirstLineColumns_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFirstLineColumns.CheckedChanged

        If chkFirstLineColumns.Checked = False Then
            ' Keeps the number of data rows steady: 10 lines with a header show 9 rows, and
            ' unchecking reads 9 lines, all shown as data.
            mintLines -= 1
        End If
        If chkFirstLineColumns.Checked = True Then
            mintLines += 1
        End If

        ReadSampleData()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' Both checks show their own message box; on failure the dialog stays open with nothing
        ' changed.
        If CheckRequiredFields() = False Then Exit Sub
        If CheckDuplicateDestinations() = False Then Exit Sub

        ' Define the import

        ImportDefinition.FirstLineColumns = chkFirstLineColumns.Checked
        ImportDefinition.Filename = mstrFilename
        ImportDefinition.Separator = cboSeparator.Text
        ImportDefinition.MultilineSeparator = cboMultiSeparator.Text
        ImportDefinition.ImportType = cboImportType.Text
        ImportDefinition.SortExpression = mstrSort

        Dim i As Integer, j As Integer
        Dim colSource As clsCSVDef.ColumnDef

        ' Every row is added, including skipped ones. A "{Skip}" cell matches label 0 and gets
        ' type "SKIP", while a blank cell matches no label and leaves the destination fields
        ' unset.
        For i = 0 To grdDefinition.Rows.Count - 1

            colSource = New clsCSVDef.ColumnDef

            colSource.SourceColumn = grdDefinition.Rows(i).Cells(0).Value.ToString

            ' Labels are unique within a type, so at most one j matches and the loop does not need
            ' to exit early.
            For j = 0 To mstrDest.Length - 1
                If mstrLabel(j) = grdDefinition.Rows(i).Cells(1).Value.ToString Then

                    colSource.DestinationColumn = mstrDest(j)
                    colSource.DestinationColumnLabel = mstrLabel(j)
                    colSource.DestinationColumnType = mstrType(j)

                End If
            Next

            ImportDefinition.Definitions.Add(colSource)
        Next

        ' Import the data

        ImportDefinition.ImportData()

        ' Setting DialogResult closes the form when it is shown modally and reports OK to the
        ' caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Function CheckRequiredFields() As Boolean
        Dim i As Integer, j As Integer
        Dim ErrorText As String = ""
        Dim blnFound As Boolean

        ' Assigning the function name sets the return value while the checks continue, so all
        ' missing fields are gathered into one message.
        CheckRequiredFields = True

        If mstrDest Is Nothing Then
            MessageBox.Show("No import type has been selected.", "Errors in definitions", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        For i = 0 To mstrDest.Length - 1

            If mstrLabel(i).Contains("*") Then

                ' This is a required field

                blnFound = False

                For j = 0 To grdDefinition.Rows.Count - 1
                    ' Cells can hold Nothing here, so this checks before calling ToString.
                    If grdDefinition.Rows(j).Cells(1).Value IsNot Nothing Then
                        If grdDefinition.Rows(j).Cells(1).Value.ToString = mstrLabel(i) Then
                            blnFound = True
                        End If
                    End If
                Next
                If blnFound = False Then
                    ' The "*" is removed for display, so "Surname*" is reported as "Surname".
                    ErrorText &= "Destination field " & mstrLabel(i).Replace("*", "") & " is required but has not been set." & Environment.NewLine
                End If

            End If

        Next

        If ErrorText <> "" Then
            CheckRequiredFields = False
            MessageBox.Show(ErrorText, "Errors in definitions", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Function

    Private Function CheckDuplicateDestinations() As Boolean
        Dim i As Integer, j As Integer
        Dim ErrorText As String = ""
        Dim strCheck As String

        CheckDuplicateDestinations = True

        ' The last row has no later row to compare with. Blank and skipped cells are not checked.
        For i = 0 To grdDefinition.Rows.Count - 2
            If grdDefinition.Rows(i).Cells(1).Value.ToString <> "" AndAlso grdDefinition.Rows(i).Cells(1).Value.ToString <> mstrLabel(0) Then
                strCheck = grdDefinition.Rows(i).Cells(1).Value.ToString

                For j = i + 1 To grdDefinition.Rows.Count - 1
                    If grdDefinition.Rows(j).Cells(1).Value.ToString = strCheck Then
                        ' Each later match adds a line, so one label chosen in three rows gives
                        ' three messages: two from the first row and one from the second.
                        ErrorText &= "Destination field " & strCheck.Replace("*", "") & " has been defined multiple times." & Environment.NewLine
                    End If
                Next

            End If
        Next

        If ErrorText <> "" Then
            CheckDuplicateDestinations = False
            MessageBox.Show(ErrorText, "Errors in definitions", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Function

    Private Sub cboMultiSeparator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMultiSeparator.SelectedIndexChanged

        ReadSampleData()

    End Sub

    Private Sub cboMultiSeparator_TextUpdate(sender As Object, e As EventArgs) Handles cboMultiSeparator.TextUpdate

        ' TextUpdate fires on every keystroke, so typing "#10" re-reads the sample after "#", "#1"
        ' and "#10".
        ReadSampleData()

    End Sub

End Class
