''' <summary>
''' Lists the rows of a parsed CSV contact table in a checklist, then turns the checked rows into
''' saved contacts. PassControl stores the file path and a clsCSVDef. ListEntries builds one display
''' line for each row that has a surname and keeps that row's "_Index" value on the list item;
''' ImportData reads the value back to fetch the same row from RawTable. All checked rows are saved
''' inside the one transaction opened by BeginTransaction. The shared Abort flag, which a failed
''' save sets, decides whether the batch ends through TerminateTransaction or EndTransaction.
''' </summary>
Public Class clsImportContactCSV
    Inherits clsImportDefinition

    ''' <summary>
    ''' Source file path, used here only to name the file in the error email after an aborted
    ''' import.
    ''' </summary>
    Private mstrFile As String
    ''' <summary>
    ''' Parsed CSV data: ListEntries reads its ResultsView and ImportData reads its RawTable, and
    ''' both assume PassControl has already set it.
    ''' </summary>
    Private ImportDefinition As clsCSVDef

    ''' <summary>
    ''' The import starts hidden and is tied to the contact list section.
    ''' </summary>
    Public Sub New()
        Visible = False
        Section = ListTypes.ContactList
    End Sub
    ''' <summary>
    ''' Saves one contact for each checked entry, counting only checked entries for progress, and
    ''' stops after the first save that fails.
    ''' </summary>
    Public Overrides Sub ImportData(lstItems As System.Windows.Forms.CheckedListBox)
        Dim lngCtr As Integer
        Dim lngIndex As Integer
        Dim cImport As clsContact
        Dim lngCount As Integer

        BeginTransaction()

        For lngCtr = 0 To lstItems.Items.Count - 1
            If lstItems.GetItemChecked(lngCtr) Then
                ' The stored "_Index" is used as a row position in RawTable, so it must match
                ' RawTable order even though the list was built from ResultsView.
                lngIndex = CType(lstItems.Items(lngCtr), clsListItem).IntegerValue

                cImport = New clsContact
                ' Surname is read without a column check and is not trimmed; FirstName is not
                ' trimmed either, unlike the optional fields below it.
                cImport.Surname = ImportDefinition.RawTable.Rows(lngIndex)("Surname").ToString
                If Not ImportDefinition.RawTable.Columns.Item("FirstName") Is Nothing Then
                    cImport.FirstName = ImportDefinition.RawTable.Rows(lngIndex)("FirstName").ToString
                End If

                If Not ImportDefinition.RawTable.Columns.Item("Address1") Is Nothing Then
                    cImport.Address1 = ImportDefinition.RawTable.Rows(lngIndex)("Address1").ToString.Trim
                End If

                If Not ImportDefinition.RawTable.Columns.Item("Address2") Is Nothing Then
                    cImport.Address2 = ImportDefinition.RawTable.Rows(lngIndex)("Address2").ToString.Trim
                End If

                If Not ImportDefinition.RawTable.Columns.Item("Suburb") Is Nothing Then
                    cImport.Suburb = ImportDefinition.RawTable.Rows(lngIndex)("Suburb").ToString.Trim
                End If

                If Not ImportDefinition.RawTable.Columns.Item("State") Is Nothing Then
                    cImport.State = ImportDefinition.RawTable.Rows(lngIndex)("State").ToString.Trim
                End If

                If Not ImportDefinition.RawTable.Columns.Item("Postcode") Is Nothing Then
                    cImport.Postcode = ImportDefinition.RawTable.Rows(lngIndex)("Postcode").ToString.Trim
                End If

                If Not ImportDefinition.RawTable.Columns.Item("Phone") Is Nothing Then
                    cImport.Phone = ImportDefinition.RawTable.Rows(lngIndex)("Phone").ToString.Trim
                End If

                'Grab the mobile number
                If Not ImportDefinition.RawTable.Columns.Item("Mobile") Is Nothing Then
                    cImport.Mobile = ImportDefinition.RawTable.Rows(lngIndex)("Mobile").ToString.Trim
                End If

                If Not ImportDefinition.RawTable.Columns.Item("Email") Is Nothing Then
                    cImport.Email = ImportDefinition.RawTable.Rows(lngIndex)("Email").ToString.Trim
                End If

                If Not ImportDefinition.RawTable.Columns.Item("Info") Is Nothing Then
                    cImport.Notes = ImportDefinition.RawTable.Rows(lngIndex)("Info").ToString.Trim
                End If

                ' Every imported contact is marked active, whatever the file holds.
                cImport.Active = True

                ' A failed save sets Abort, but the record is still counted and reported to
                ' progress before the loop exits.
                If Not cImport.SaveRecord Then
                    Abort = True
                Else
                    ' Bookmarking and grouping run only after a successful save, so ContactID
                    ' comes from the saved contact.
                    If AddBookmark Then
                        gcBookmarks.AddContact(cImport.ContactID)
                    End If
                    If AddToGroup <> vbNullString Then
                        cImport.Grouping.AddGroup(AddToGroup)
                        cImport.SaveRecord(0)  'INC0016302 - Group not updating on User Defined Fields tab
                    End If
                End If
                lngCount = lngCount + 1
                Raise_ImportProgress(lngCount)
                If Abort Then
                    Exit For
                End If
            End If
        Next
        ' One transaction covers every checked row: an aborted run goes to TerminateTransaction,
        ' and any other run is closed by EndTransaction.
        If Abort Then
            TerminateTransaction()

        Else
            EndTransaction()
        End If
        ' With gblnSuppressMessages set, neither the success box nor the error email appears, but
        ' ImportComplete is still raised.
        If Not gblnSuppressMessages Then
            If Abort Then
                ImportErrorEmail("CSV Contacts", mstrFile, "")
            Else
                MessageBox.Show("File imported successfully!", "Import Contacts", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        Raise_ImportComplete()
    End Sub
    ''' <summary>
    ''' Fills the checklist, pre-checked, with every row whose Surname is not blank. If the table
    ''' has no Surname column, nothing is listed.
    ''' </summary>
    Public Overrides Sub ListEntries(lstItems As System.Windows.Forms.CheckedListBox)
        Dim strText As String
        Dim lngCount As Integer

        Dim datRowView As System.Data.DataRowView

        For Each datRowView In ImportDefinition.ResultsView
            'If using old style cangesong, it may not end up with a first
            'name field, so to stop a syntax error, we'll check to make
            'sure that the name is present before inserting it
            If Not ImportDefinition.RawTable.Columns.Item("Surname") Is Nothing Then
                ' Each part is appended only if its column exists and its trimmed value is not
                ' blank, but the untrimmed value is what gets added. For example, Surname "Smith",
                ' FirstName "Jan", Address1 "1 High St" and Postcode "3000", with the other
                ' columns blank, give "Smith, Jan   1 High St 3000".
                If datRowView("Surname").ToString.Trim <> vbNullString Then
                    strText = datRowView("Surname").ToString
                    If Not ImportDefinition.RawTable.Columns.Item("FirstName") Is Nothing Then
                        If datRowView("FirstName").ToString.Trim <> vbNullString Then
                            strText = strText & ", " & datRowView("FirstName").ToString
                        End If
                    End If

                    If Not ImportDefinition.RawTable.Columns.Item("Email") Is Nothing Then
                        If datRowView("Email").ToString.Trim <> vbNullString Then
                            strText = strText & " (" & datRowView("Email").ToString & ")"
                        End If
                    End If

                    If Not ImportDefinition.RawTable.Columns.Item("Address1") Is Nothing Then
                        If datRowView("Address1").ToString.Trim <> vbNullString Then
                            strText = strText & "   " & datRowView("Address1").ToString
                        End If
                    End If

                    If Not ImportDefinition.RawTable.Columns.Item("Suburb") Is Nothing Then
                        If datRowView("Suburb").ToString.Trim <> vbNullString Then
                            strText = strText & " " & datRowView("Suburb").ToString
                        End If
                    End If

                    If Not ImportDefinition.RawTable.Columns.Item("State") Is Nothing Then
                        If datRowView("State").ToString.Trim <> vbNullString Then
                            strText = strText & " " & datRowView("State").ToString
                        End If
                    End If

                    If Not ImportDefinition.RawTable.Columns.Item("Postcode") Is Nothing Then
                        If datRowView("Postcode").ToString.Trim <> vbNullString Then
                            strText = strText & " " & datRowView("Postcode").ToString
                        End If
                    End If

                    ' The second argument carries the row's "_Index", which ImportData later reads
                    ' back through IntegerValue.
                    lstItems.Items.Add(New clsListItem(strText, datRowView("_Index").ToString), True)
                    '5.5.6010 track progress of load
                    lngCount = lngCount + 1
                    ' Progress counts only the rows that were listed.
                    Raise_PreloadProgress(lngCount)
                End If
            End If
        Next
        If lstItems.Items.Count > 0 Then
            lstItems.SelectedIndex = 0
        End If
        Raise_PreloadComplete()

    End Sub

    ''' <summary>
    ''' Left empty, because the file and definition arrive through PassControl.
    ''' </summary>
    Public Overrides Sub SelectSource(sender As Object, e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' This is the only place that sets mstrFile and ImportDefinition, so it must run before
    ''' ListEntries or ImportData. ImportControl is called only after both fields are stored.
    ''' </summary>
    Public Sub PassControl(cCSVImp As clsCSVDef, pstrFile As String)
        mstrFile = pstrFile
        ImportDefinition = cCSVImp
        ImportControl()
    End Sub
End Class
