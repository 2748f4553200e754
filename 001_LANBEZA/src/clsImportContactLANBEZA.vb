''' <summary>
''' Imports contacts from a LANBEZA XML export. Each list entry carries the raw XML of one contact,
''' which is parsed only when it is imported.
''' </summary>
Public Class clsImportContactLANBEZA
    Inherits clsImportDefinition

    ''' <summary>
    ''' Path of the XML export; ListEntries does nothing while it is empty, and the error email
    ''' names it.
    ''' </summary>
    Private mstrFile As String

    '5.4.86 ProcessXML moved to clsContact
    Public Sub New()
        Visible = False
        Section = ListTypes.ContactList
    End Sub
    ''' <summary>
    ''' Imports the raw XML held by each checked entry inside one transaction, stopping after the
    ''' first entry that fails to process.
    ''' </summary>
    Public Overrides Sub ImportData(lstItems As System.Windows.Forms.CheckedListBox)
        Dim lngCtr As Integer
        Dim lngCount As Integer

        BeginTransaction()

        For lngCtr = 0 To lstItems.Items.Count - 1
            If lstItems.GetItemChecked(lngCtr) Then
                ' Value holds one contact's XML, including the closing tag that ListEntries added
                ' back.
                If Not ProcessXMLContact(CType(lstItems.Items(lngCtr), clsListItem).Value) Then
                    Me.Abort = True
                End If
                lngCount = lngCount + 1
                Raise_ImportProgress(lngCount)
            End If
            ' Tested for every entry, checked or not, so the loop stops right after a failed entry
            ' has been counted.
            If Abort Then
                Exit For
            End If
        Next
        If Abort Then
            TerminateTransaction()

        Else
            EndTransaction()
        End If
        If Not gblnSuppressMessages Then
            If Abort Then
                ImportErrorEmail("LANBEZA Contacts", mstrFile, "")
            Else
                MessageBox.Show("File imported successfully!", "Import Contacts", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        Raise_ImportComplete()
    End Sub
    ''' <summary>
    ''' Splits the file into one chunk per contact and lists, pre-checked, each chunk that gives
    ''' display text, with the chunk itself as the entry's value.
    ''' </summary>
    Public Overrides Sub ListEntries(lstItems As System.Windows.Forms.CheckedListBox)
        Dim strReadLine As String = ""
        Dim strValue As String
        Dim strText As String
        Dim lngCount As Integer
        Dim lngCtr As Integer
        Dim arrstrData() As String = Nothing

        If mstrFile = vbNullString Then Exit Sub

        ' Forces a collection before the whole file is read into a single string.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Try
            ' Splitting on the closing tag drops that tag from each chunk. For example,
            ' "<contacts><contact>A</contact><contact>B</contact></contacts>" gives
            ' "<contacts><contact>A", "<contact>B" and "</contacts>".
            arrstrData = System.Text.RegularExpressions.Regex.Split(IO.File.ReadAllText(mstrFile, TextEncoding), "</contact>")

        Catch ex As OutOfMemoryException

            ' When memory runs out, AlternateFileReader supplies the chunks and is given the
            ' opening tag instead. If it sets Abort, nothing is listed and PreloadComplete is not
            ' raised.
            AlternateFileReader(mstrFile, arrstrData, "<contact>")
            If Abort Then Exit Sub

        Catch ex As Exception
            ' Any other read failure shows the error and aborts the whole process without listing
            ' anything.
            MessageBox.Show("An error occurred while trying to read data from the file." & Environment.NewLine & ex.Message & Environment.NewLine &
                            "Unable to import data.", "Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Raise_AbortProcess()
            Exit Sub
        End Try

        For lngCtr = 0 To arrstrData.Length - 1
            strReadLine = arrstrData(lngCtr)
            ' The final chunk is the list's closing tag, possibly with whitespace around it.
            If strReadLine.Trim = "</contacts>" Then
                '#892 July 2021 If end of list reached, set to blank
                strReadLine = ""
            End If

            ' The first empty chunk ends the loop, so no later chunk is listed.
            If strReadLine = vbNullString Then Exit For
            '#892 July 2021 Replace missing closing tag as split character removed by the split function
            strReadLine = strReadLine & Environment.NewLine & "</contact>"
            ' Cuts everything up to and including "<contacts>" (10 characters) from the first
            ' chunk, so the chunk starts at its own contact.
            If strReadLine.Contains("<contacts>") Then
                '5.4.36
                strReadLine = strReadLine.Substring(strReadLine.IndexOf("<contacts>", StringComparison.OrdinalIgnoreCase) + 10).TrimStart()
            End If

            ' GetItemData is passed the opening tag. Name and first name form the display text,
            ' and only entries whose text is not empty get address parts and a list entry.
            strText = GetItemData(strReadLine, "<name>")

            strValue = GetItemData(strReadLine, "<firstName>")
            If strValue.Length <> 0 Then
                strText &= ", " & strValue
            End If

            If strText.Length <> 0 Then
                strValue = GetItemData(strReadLine, "<address>")
                If strValue.Length <> 0 Then
                    strText = strText & "   " & strValue
                End If

                strValue = GetItemData(strReadLine, "<suburb>")
                If strValue.Length <> 0 Then
                    strText = strText & " " & strValue
                End If

                strValue = GetItemData(strReadLine, "<state>")
                If strValue.Length <> 0 Then
                    strText = strText & " " & strValue
                End If

                strValue = GetItemData(strReadLine, "<postcode>")
                If strValue.Length <> 0 Then
                    strText = strText & " " & strValue
                End If

                lstItems.Items.Add(New clsListItem(strText, strReadLine), True)
            End If
            strReadLine = ""
            '5.5.6010 track progress of load
            lngCount = lngCount + 1
            ' Counts every chunk that is read, whether or not it was listed.
            Raise_PreloadProgress(lngCount)
            If Abort Then Exit For
        Next
        ' Releases the chunk array once the list has been built.
        arrstrData = Nothing

        If lstItems.Items.Count > 0 Then
            lstItems.SelectedIndex = 0
        End If
        Raise_PreloadComplete()
    End Sub

    Public Overrides Sub SelectSource(sender As Object, e As System.EventArgs)

    End Sub
    Public Sub PassControl(pstrFile As String)
        mstrFile = pstrFile
        ImportControl()
    End Sub
    ''' <summary>
    ''' Sets GroupsUpdated whenever the XML has a group title, before parsing and whatever its
    ''' result. It then leaves clsContact.ProcessXML to handle the contact, and adds the bookmark
    ''' and group only if that succeeds.
    ''' </summary>
    Private Function ProcessXMLContact(pstrData As String, Optional pintOverride As Integer = 0) As Boolean
        Dim oContact As New clsContact
        Dim blnOK As Boolean

        If pstrData.Contains("<groupTitle>") Then
            GroupsUpdated = True
        End If

        blnOK = oContact.ProcessXML(pstrData, pintOverride)

        If blnOK Then
            If AddBookmark Then
                gcBookmarks.AddContact(oContact.ContactID)
            End If
            If AddToGroup <> vbNullString Then
                oContact.Grouping.AddGroup(AddToGroup)
                oContact.SaveRecord(0)  'INC0016302 - Group not updating on User Defined Fields tab
            End If

        End If
        oContact = Nothing
        Return blnOK

    End Function
End Class
