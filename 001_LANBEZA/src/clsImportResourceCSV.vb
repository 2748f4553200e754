''' <summary>
''' Imports resources from a CSV file that has already been parsed into a clsCSVDef. PassControl
''' stores that definition and the file name, then calls ImportControl. ListEntries lists every
''' ResultsView row that has a Description and carries the row's "_Index" value. ImportData uses
''' that number as the row position in RawTable, copies the row's columns into a clsResource and
''' saves it. All checked rows share one transaction, which is rolled back as a whole if any save
''' fails.
''' </summary>
Public Class clsImportResourceCSV
    Inherits clsImportDefinition

    ''' <summary>
    ''' File name, used only by the error report.
    ''' </summary>
    Private mstrFile As String
    ''' <summary>
    ''' Holds both the RawTable with the row data and the ResultsView used for listing. PassControl
    ''' sets it before any listing or import.
    ''' </summary>
    Private ImportDefinition As clsCSVDef

    Public Sub New()
        MyBase.New()
        Visible = False
        Section = ListTypes.ResourceList
    End Sub

    ''' <summary>
    ''' Imports the selected data
    ''' </summary>
    ''' <param name="lstItems">List box containing the items to be imported</param>
    Public Overrides Sub ImportData(lstItems As CheckedListBox)
        modDB.BeginTransaction()

        Dim i As Integer, intListCount As Integer
        Dim intLoop As Integer
        Dim objResource As clsResource
        Dim intItems As Integer

        intListCount = lstItems.Items.Count - 1

        For i = 0 To intListCount
            If lstItems.GetItemChecked(i) Then
                ' The list item's integer value is the row's "_Index", and it is used here as the
                ' row position in RawTable.
                intLoop = DirectCast(lstItems.Items(i), clsListItem).IntegerValue
                objResource = New clsResource

                ' Description is read without a column check; ListEntries lists rows only when
                ' that column exists.
                objResource.Description = ImportDefinition.RawTable.Rows(intLoop)("Description").ToString
                Dim dtValue As DateTime

                ' Date columns are optional. A date is set only when its column exists and the
                ' trimmed value is non-empty and parses, so a bad date leaves the default instead
                ' of failing the row.
                If ImportDefinition.RawTable.Columns("Purchased") IsNot Nothing AndAlso
                    (ImportDefinition.RawTable.Rows(intLoop)("Purchased").ToString.Trim <> "" And DateTime.TryParse(ImportDefinition.RawTable.Rows(intLoop)("Purchased").ToString.Trim, dtValue)) Then objResource.Purchased = DateTime.Parse(ImportDefinition.RawTable.Rows(intLoop)("Purchased").ToString.Trim)
                ' Cost and Copies are set only when their column exists and the value is numeric.
                ' Otherwise the property keeps its default.
                If ImportDefinition.RawTable.Columns("Cost") IsNot Nothing AndAlso
                    IsNumeric(ImportDefinition.RawTable.Rows(intLoop)("Cost").ToString.Trim) Then objResource.Cost = CDbl(ImportDefinition.RawTable.Rows(intLoop)("Cost").ToString.Trim)
                If ImportDefinition.RawTable.Columns("LastMaintenance") IsNot Nothing AndAlso
                    (ImportDefinition.RawTable.Rows(intLoop)("LastMaintenance").ToString.Trim <> "" And DateTime.TryParse(ImportDefinition.RawTable.Rows(intLoop)("LastMaintenance").ToString.Trim, dtValue)) Then objResource.LastMaintenance = DateTime.Parse(ImportDefinition.RawTable.Rows(intLoop)("LastMaintenance").ToString.Trim)
                If ImportDefinition.RawTable.Columns("NextMaintenance") IsNot Nothing AndAlso
                    (ImportDefinition.RawTable.Rows(intLoop)("NextMaintenance").ToString.Trim <> "" And DateTime.TryParse(ImportDefinition.RawTable.Rows(intLoop)("NextMaintenance").ToString.Trim, dtValue)) Then objResource.NextMaintenance = DateTime.Parse(ImportDefinition.RawTable.Rows(intLoop)("NextMaintenance").ToString.Trim)
                ' SerialNumber and Notes are copied as trimmed text whenever their columns exist,
                ' even when empty.
                If ImportDefinition.RawTable.Columns("SerialNumber") IsNot Nothing Then objResource.SerialNumber = ImportDefinition.RawTable.Rows(intLoop)("SerialNumber").ToString.Trim
                If ImportDefinition.RawTable.Columns("Copies") IsNot Nothing AndAlso
                    IsNumeric(ImportDefinition.RawTable.Rows(intLoop)("Copies").ToString.Trim) Then objResource.Copies = CInt(ImportDefinition.RawTable.Rows(intLoop)("Copies").ToString.Trim)
                If ImportDefinition.RawTable.Columns("Notes") IsNot Nothing Then objResource.Notes = ImportDefinition.RawTable.Rows(intLoop)("Notes").ToString.Trim

                If Not objResource.SaveRecord() Then
                    Abort = True
                Else
                    If AddBookmark Then
                        gcBookmarks.AddResource(objResource.ResourceID)
                    End If
                    ' The group is added only after the first save succeeds, and the record is
                    ' then saved again through SaveRecord(0).
                    If AddToGroup <> "" Then
                        objResource.Grouping.AddGroup(AddToGroup)
                        objResource.SaveRecord(0)
                    End If

                End If

                intItems += 1
                Raise_ImportProgress(intItems)
                ' A failed save stops at this row, and every row saved before it is rolled back.
                If Abort Then Exit For
            End If
        Next

        If Abort Then
            modDB.TerminateTransaction()
        Else
            modDB.EndTransaction()
        End If

        If Not gblnSuppressMessages Then
            If Abort Then
                ImportErrorEmail("CSV Resource", mstrFile, "")
            Else
                MessageBox.Show("File imported successfully!", "Import Resources", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        Raise_ImportComplete()
    End Sub

    Public Overrides Sub ListEntries(lstItems As CheckedListBox)
        Dim strItem As String

        Dim dtValue As DateTime
        Dim intItems As Integer = 0

        ' ResultsView decides which rows are offered and in what order, while "_Index" ties each
        ' one back to RawTable.
        For Each row As DataRowView In ImportDefinition.ResultsView
            If ImportDefinition.RawTable.Columns("Description") IsNot Nothing AndAlso
                    row("Description").ToString.Trim <> "" Then
                strItem = row("Description").ToString
                If ImportDefinition.RawTable.Columns("SerialNumber") IsNot Nothing AndAlso
                        row("SerialNumber").ToString.Trim <> "" Then strItem &= " (SN:" & row("SerialNumber").ToString & ")"
                ' A row with a serial number and a valid purchase date shows as "Description
                ' (SN:serial)  Purchased: date".
                If ImportDefinition.RawTable.Columns("Purchased") IsNot Nothing AndAlso
                    row("Purchased").ToString.Trim <> "" AndAlso
                    DateTime.TryParse(row("Purchased").ToString.Trim, dtValue) Then strItem &= "  Purchased: " & CStr(DateTime.Parse(row("Purchased").ToString))

                lstItems.Items.Add(New clsListItem(strItem, row("_Index").ToString), True)
                intItems += 1
                ' Progress counts only the rows that were listed.
                Raise_PreloadProgress(intItems)
            End If
        Next

        If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0
        Raise_PreloadComplete()
    End Sub

    ''' <summary>
    ''' No dialog is shown here; the source always arrives through PassControl.
    ''' </summary>
    Public Overrides Sub SelectSource(sender As Object, e As System.EventArgs)
    End Sub

    Public Sub PassControl(cCSVImp As clsCSVDef, pstrFile As String)
        mstrFile = pstrFile
        ImportDefinition = cCSVImp
        ImportControl()
    End Sub

End Class
