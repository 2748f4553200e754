''' <summary>
''' Imports meetings from rows of a CSV table that a clsCSVDef has already parsed; PassControl hands
''' in that definition and the file name, then starts ImportControl. ListEntries walks the
''' definition's sorted and filtered ResultsView and lists each row whose meeting date parses,
''' storing the row's _Index so that ImportData can later read the same row from RawTable.
''' ImportData builds and saves one clsMeeting per checked entry inside a single transaction and
''' stops at the first failed save. Progress and completion are reported through the base class
''' events.
''' </summary>
Public Class clsImportMeetingCSV
    Inherits clsImportDefinition

    Private mstrFile As String
    Private ImportDefinition As clsCSVDef
    Private mintMeetingOverride As Integer

    Public Sub New()
        ' Visible stays off and SelectSource is empty, so this import is driven only through
        ' PassControl.
        Visible = False
        Section = ListTypes.MeetingList
    End Sub

    Public Overrides Sub ImportData(ByVal lstItems As CheckedListBox)
        Dim iLoop As Integer
        Dim iRow As Integer
        Dim cMeeting As clsMeeting
        Dim iCount As Integer

        BeginTransaction()

        For iLoop = 0 To lstItems.Items.Count - 1
            If lstItems.GetItemChecked(iLoop) Then
                'This item has been selected.
                iRow = CType(lstItems.Items(iLoop), clsListItem).IntegerValue
                cMeeting = New clsMeeting
                ' MeetingDate is read without a column check because ListEntries only lists rows
                ' whose date parses, so every entry that reaches here has a usable date.
                cMeeting.MeetingDate = Date.Parse(ImportDefinition.RawTable.Rows(iRow).Item("MeetingDate").ToString)
                ' Optional columns are copied only when the CSV has them; otherwise the meeting
                ' keeps its default for that field.
                If ImportDefinition.RawTable.Columns("MeetingType") IsNot Nothing Then cMeeting.MeetingTypeID = LookForMeetingType(ImportDefinition.RawTable.Rows(iRow).Item("MeetingType").ToString.Trim)

                If ImportDefinition.RawTable.Columns("Description") IsNot Nothing Then cMeeting.Description = ImportDefinition.RawTable.Rows(iRow).Item("Description").ToString.Trim
                If ImportDefinition.RawTable.Columns("Theme") IsNot Nothing Then cMeeting.Theme = ImportDefinition.RawTable.Rows(iRow).Item("Theme").ToString.Trim
                If ImportDefinition.RawTable.Columns("BibleReference") IsNot Nothing Then cMeeting.BibleReference = ImportDefinition.RawTable.Rows(iRow).Item("BibleReference").ToString.Trim
                If ImportDefinition.RawTable.Columns("Notes") IsNot Nothing Then cMeeting.Notes = ImportDefinition.RawTable.Rows(iRow).Item("Notes").ToString.Trim

                If Not cMeeting.SaveRecord Then
                    Abort = True
                Else
                    If AddBookmark Then
                        gcBookmarks.AddMeeting(cMeeting.MeetingID)
                    End If
                    ' The group is added only after a successful first save, which has already set
                    ' the MeetingID used for the bookmark, and the record is then saved again to
                    ' store the grouping.
                    If Not AddToGroup = "" Then
                        cMeeting.Grouping.AddGroup(AddToGroup)
                        cMeeting.SaveRecord()
                    End If
                End If

                ' Only checked rows are counted, so iCount ends equal to the number of meetings
                ' processed.
                iCount += 1
                Raise_ImportProgress(iCount)

                If Abort Then
                    Exit For
                End If
            End If
        Next

        ' Any failed save selects TerminateTransaction for the whole batch; EndTransaction is
        ' reached only when every checked row saved.
        If Abort Then
            'Tidy up and get out
            TerminateTransaction()
        Else
            EndTransaction()
        End If
        If gblnSuppressMessages = False Then
            If Abort Then
                ' The report names the CSV file held in mstrFile and passes empty error text,
                ' since this method captures no exception message.
                ImportErrorEmail("CSV Meeting", mstrFile, "")
            Else
                MessageBox.Show("File imported successfully!", "Import Meetings", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        Raise_ImportComplete()

    End Sub

    Public Overrides Sub ListEntries(ByVal lstItems As CheckedListBox)
        Dim sText As String
        Dim iCount As Integer
        Dim dtDate As Date

        'Use the datatable with results view already sorted and filtered
        For Each dvRow As DataRowView In ImportDefinition.ResultsView

            ' A row is listed only when the MeetingDate column exists, the value is non-blank and
            ' it parses as a date; other rows are skipped silently and do not advance the preload
            ' progress.
            If Not ImportDefinition.RawTable.Columns("MeetingDate") Is Nothing Then
                If Not dvRow("MeetingDate").ToString.Trim = "" Then
                    If Date.TryParse(dvRow("MeetingDate").ToString.Trim, dtDate) Then
                        'Must be a valid date
                        sText = Date.Parse(dvRow("MeetingDate").ToString.Trim).ToString(gsDateFormat)
                        If Not ImportDefinition.RawTable.Columns("MeetingType") Is Nothing Then
                            If Not dvRow("MeetingType").ToString.Trim = "" Then sText &= "   " & dvRow("MeetingType").ToString
                        End If
                        If Not ImportDefinition.RawTable.Columns("Description") Is Nothing Then
                            If Not dvRow("Description").ToString.Trim = "" Then sText &= ": " & dvRow("Description").ToString
                        End If
                        If Not ImportDefinition.RawTable.Columns("Theme") Is Nothing Then
                            If Not dvRow("Theme").ToString.Trim = "" Then sText &= " (" & dvRow("Theme").ToString & ")"
                        End If
                        ' Entries are added already checked, and their value is the _Index column
                        ' that ImportData turns back into a RawTable row.
                        lstItems.Items.Add(New clsListItem(sText, CStr(dvRow("_Index").ToString)), True)

                        iCount += 1
                        Raise_PreloadProgress(iCount)
                    End If
                End If
            End If
        Next

        If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0
        Raise_PreloadComplete()
    End Sub

    Public Overrides Sub SelectSource(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Public Sub PassControl(ByVal cCSVImp As clsCSVDef, ByVal pstrFile As String)
        ' Both fields are set before ImportControl so that ListEntries and ImportData find the
        ' definition; mstrFile is used only to name the file in an error report.
        mstrFile = pstrFile
        ImportDefinition = cCSVImp
        ImportControl()
    End Sub

End Class
