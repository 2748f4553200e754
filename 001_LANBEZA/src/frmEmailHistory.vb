''' <summary>
''' Lists sent emails from the Emails table in a grid, newest first, and lets the user filter them
''' by a contact's email address and by free text. Load fills the contact list and runs an
''' unfiltered search. The search button, the reset button and the return from the email dialog all
''' end in the four-argument SearchEmails, which the shorter overloads also call. That method
''' rebuilds the grid's columns on every call and, when given a row index, reselects the same email
''' by ID after reloading. The search panel's collapsed or expanded state is judged only by its
''' height.
''' </summary>
Public Class frmEmailHistory

    Private Sub lblSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSearch.Click
        ' The panel counts as collapsed only when its height is exactly the label height plus 3,
        ' which Load and the else branch set. Any other height is treated as expanded, so a resize
        ' that changes it would reverse the toggle.
        If pnlSearch.Height = lblSearch.Height + 3 Then
            pnlSearch.Height = cmdSearch.Top + cmdSearch.Height + 5
            CType(sender, Label).Image = imlGlyphs.Images(3)
            CType(sender, Label).Tag = True
            cboContact.Enabled = True
            txtSearch.Enabled = True
            cmdSearch.Enabled = True
        Else
            pnlSearch.Height = lblSearch.Height + 3
            CType(sender, Label).Image = imlGlyphs.Images(2)
            CType(sender, Label).Tag = False
            cboContact.Enabled = False
            txtSearch.Enabled = False
            cmdSearch.Enabled = False
        End If
    End Sub

    Private Sub frmEmailHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only contacts with Active = -1 are listed. ID is passed as the value column, which
        ' DoSearch later reads back through clsListItem.IntegerValue to load the contact.
        PopulateList("select " & INIFile.ContactListNameDisplay & " as ContactName, ID from Contacts where Active = -1 order by lower(Surname)", cboContact, "ID")

        ' search emails and load matches into the data grid
        SearchEmails()

        ' collapse the search panel
        pnlSearch.Height = lblSearch.Height + 3

    End Sub

    ''' <summary>
    ''' The shorter overloads pass an empty string for each missing filter and -1 for the row,
    ''' meaning no filter and no reselection afterwards.
    ''' </summary>
    Private Sub SearchEmails()
        SearchEmails("", "", -1)
    End Sub

    Private Sub SearchEmails(ByVal pstrEmail As String)
        SearchEmails(pstrEmail, "", -1)
    End Sub

    Private Sub SearchEmails(ByVal pstrEmail As String, ByVal pstrText As String)
        SearchEmails(pstrEmail, pstrText, -1)
    End Sub

    ''' <summary>
    ''' The Recipients expression turns stored lines into one display string. For example,
    ''' "To:&lt;tab&gt;Joe&lt;tab&gt;joe@x" and "Cc:&lt;tab&gt;Ann&lt;tab&gt;ann@y" on separate
    ''' lines become "Joe (joe@x); Ann (ann@y)". Each newline becomes "); ", the prefixes are
    ''' dropped, the remaining tabs become " (", and a final ")" is appended.
    ''' </summary>
    Private Sub SearchEmails(ByVal pstrEmail As String, ByVal pstrText As String, ByVal pintCurrentRow As Integer)
        Dim strSQL As String
        Dim lngID As Integer
        Dim objDS As DataSet
        Dim objDA As SQLite.SQLiteDataAdapter
        Dim objConn As SQLite.SQLiteConnection
        ' search emails and load matches into the data grid
        strSQL = "select ID, DateSent, Status, Subject, " & _
            "case when Recipients = '' then '' else replace(replace(replace(replace(replace(Recipients,'" & Environment.NewLine & "', '); '), 'To:" & vbTab & "', ''), 'Cc:" & vbTab & "', ''), 'Bcc:" & vbTab & "', ''), '" & vbTab & "', ' (') || ')' end " & _
            "as Recipients, " & _
            "case when FileList = '' or FileList is null then 0 else -1 end as Attachments from Emails"
        ' A where clause is added only when at least one filter is non-empty, and the two
        ' conditions are joined with "and" only when both are present.
        If pstrEmail <> "" Or pstrText <> "" Then strSQL = strSQL & " where "
        If pstrEmail <> "" Then
            strSQL = strSQL & "Recipients like @Email"
            If pstrText <> "" Then strSQL = strSQL & " and "
        End If
        If pstrText <> "" Then strSQL = strSQL & "(Subject like @Text or Body like @Text or FileList like @Text)"
        strSQL = strSQL & " order by DateSent DESC"
        objDS = New DataSet
        objConn = New SQLite.SQLiteConnection(DBConnectionString)
        ' The connection is closed and disposed in Finally, so a failing Fill still releases it
        ' before the exception reaches the caller.
        Try
            objConn.Open()
            objDA = New SQLite.SQLiteDataAdapter(strSQL, objConn)
            ' Both values are wrapped in % for substring matching. The single @Text parameter
            ' binds all three places it appears in the SQL.
            If pstrEmail <> "" Then objDA.SelectCommand.Parameters.AddWithValue("@Email", "%" & pstrEmail & "%")
            If pstrText <> "" Then objDA.SelectCommand.Parameters.AddWithValue("@Text", "%" & pstrText & "%")
            ' now load the dataset
            objDA.Fill(objDS)
        Finally
            objConn.Close()
            objConn.Dispose()
        End Try
        ' The ID of the row at that index is read from the old grid before its data source is
        ' replaced, because the reload may change row order or count. If the grid is empty, lngID
        ' stays 0.
        If pintCurrentRow <> -1 Then
            ' position cursor on the correct record ready for displaying it
            If grdEmails.Rows.Count > 0 Then lngID = grdEmails.Rows(pintCurrentRow).Cells(0).Value
        End If
        grdEmails.DataSource = Nothing
        Dim objCheckBoxColumn As New DataGridViewCheckBoxColumn
        objCheckBoxColumn.Name = "colAttachments"
        objCheckBoxColumn.HeaderText = "Attachments"
        grdEmails.Columns.Clear()
        grdEmails.Columns.Add("colID", "ID")
        grdEmails.Columns.Add("colDateSent", "Date Sent")
        grdEmails.Columns.Add("colStatus", "Status")
        grdEmails.Columns.Add("colSubject", "Subject")
        grdEmails.Columns.Add("colRecipients", "Recipients")
        grdEmails.Columns.Add(objCheckBoxColumn)
        grdEmails.Columns.Item("colID").Visible = False
        grdEmails.Columns("colDateSent").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        grdEmails.Columns("colStatus").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        grdEmails.Columns("colSubject").AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        grdEmails.Columns("colRecipients").Width = 300
        grdEmails.Columns("colAttachments").AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        grdEmails.Columns("colDateSent").ValueType = GetType(Date)
        ' The query returns 0 or -1 for Attachments, which this Boolean checkbox column shows as
        ' unchecked or checked.
        grdEmails.Columns("colAttachments").ValueType = GetType(Boolean)
        grdEmails.Columns.Item("colID").DataPropertyName = "ID"
        grdEmails.Columns.Item("colDateSent").DataPropertyName = "DateSent"
        grdEmails.Columns.Item("colStatus").DataPropertyName = "Status"
        grdEmails.Columns.Item("colSubject").DataPropertyName = "Subject"
        grdEmails.Columns.Item("colRecipients").DataPropertyName = "Recipients"
        grdEmails.Columns.Item("colAttachments").DataPropertyName = "Attachments"
        grdEmails.DataSource = objDS.Tables(0)
        grdEmails.Refresh()
        objDS = Nothing
        objConn = Nothing
        If pintCurrentRow <> -1 Then
            ' re-position active cell
            Dim intCounter As Integer
            ' The first row whose ID matches is selected. If the email is no longer in the
            ' results, nothing is selected.
            For intCounter = 0 To grdEmails.Rows.Count - 1
                If CInt(grdEmails.Rows(intCounter).Cells(0).Value) = lngID Then
                    grdEmails.Rows(intCounter).Selected = True
                    Exit Sub
                End If
            Next
        End If

    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        DoSearch()
    End Sub

    Private Sub DoSearch()
        DoSearch(-1)
    End Sub

    Private Sub DoSearch(ByVal pintCurrentRow As Integer)
        Dim strEmail As String = ""
        ' The selected contact's record is loaded by ID so its email address can become the
        ' Recipients filter.
        If cboContact.SelectedIndex >= 0 Then
            With New clsContact
                If cboContact.SelectedIndex = -1 Then Exit Sub
                .LoadRecord(CType(cboContact.SelectedItem, clsListItem).IntegerValue)
                strEmail = .Email
            End With
        End If
        SearchEmails(strEmail, txtSearch.Text, pintCurrentRow)

    End Sub

    Private Sub grdEmails_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdEmails.CellDoubleClick

        ' if current record in the grid is double clicked, display the associated email
        If Not e.RowIndex = -1 Then
            Using frmD As New frmEmail
                frmD.EmailID = CInt(grdEmails.Rows(e.RowIndex).Cells(0).Value)
                ' The list is reloaded only when the dialog returns OK. The clicked row index is
                ' passed on so the same email stays selected.
                If frmD.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    DoSearch(e.RowIndex)
                End If
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Both filters are cleared first, so the search that follows is unfiltered and does no
    ''' reselection.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        cboContact.SelectedIndex = -1
        txtSearch.Text = ""
        SearchEmails("", "")
    End Sub

    Private Sub frmEmailHistory_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FontChanged
        Return
    End Sub
End Class
