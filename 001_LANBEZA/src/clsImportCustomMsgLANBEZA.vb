''' <summary>
''' Imports custom messages from a LANBEZA XML export. Each list entry keeps the raw XML of one message.
''' </summary>
Public Class clsImportCustomMsgLANBEZA
    Inherits clsImportDefinition

    ''' <summary>
    ''' Path of the XML export; ListEntries does nothing while it is empty, and the error email
    ''' names it.
    ''' </summary>
    Private mstrFile As String

    '5.4.86 moved processXML to clsCustomMessage
    Public Sub New()
        Visible = False
        Section = ListTypes.CustomMessagesList
        '20101206 prevent the list of items being marked
        CanBeGroupedMarked = False
    End Sub
    ''' <summary>
    ''' Processes each checked entry's XML inside one transaction and stops after the first failure,
    ''' which ends the batch through TerminateTransaction.
    ''' </summary>
    Public Overrides Sub ImportData(lstItems As System.Windows.Forms.CheckedListBox)
        Dim lngCtr As Integer
        Dim lngCount As Integer

        BeginTransaction()

        For lngCtr = 0 To lstItems.Items.Count - 1
            If lstItems.GetItemChecked(lngCtr) Then
                ' Value holds the message's XML, including the closing tag that ListEntries added
                ' back.
                If Not ProcessXMLCustomMessage(CType(lstItems.Items(lngCtr), clsListItem).Value) Then
                    Me.Abort = True
                End If
                lngCount = lngCount + 1
                Raise_ImportProgress(lngCount)
            End If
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
                ImportErrorEmail("LANBEZA CustomMessages", mstrFile, "")
            Else
                MessageBox.Show("File imported successfully!", "Import Custom Messages", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        Raise_ImportComplete()
    End Sub
    ''' <summary>
    ''' Splits the file in the same way as the contact import, but on "&lt;/customMessage&gt;", and
    ''' lists a chunk, pre-checked, only when its name is not empty.
    ''' </summary>
    Public Overrides Sub ListEntries(lstItems As System.Windows.Forms.CheckedListBox)
        Dim strReadLine As String = ""
        Dim strText As String
        Dim lngCount As Integer
        Dim lngCtr As Integer
        Dim arrstrData() As String = Nothing

        If mstrFile = vbNullString Then Exit Sub

        GC.Collect()
        GC.WaitForPendingFinalizers()
        Try
            ' The split removes the closing tag, and the final chunk is normally the
            ' "</customMessages>" tag.
            arrstrData = System.Text.RegularExpressions.Regex.Split(IO.File.ReadAllText(mstrFile, TextEncoding), "</customMessage>")

        Catch ex As OutOfMemoryException

            ' When memory runs out, AlternateFileReader supplies the chunks and is given the
            ' opening tag; if it sets Abort, nothing is listed.
            AlternateFileReader(mstrFile, arrstrData, "<customMessage>")
            If Abort Then Exit Sub

        Catch ex As Exception
            MessageBox.Show("An error occurred while trying to read data from the file." & Environment.NewLine & ex.Message & Environment.NewLine &
                            "Unable to import data.", "Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Raise_AbortProcess()
            Exit Sub
        End Try

        For lngCtr = 0 To arrstrData.Length - 1
            strReadLine = arrstrData(lngCtr)
            If strReadLine.Trim = "</customMessages>" Then
                '#892 July 2021 If end of list reached, set to blank
                strReadLine = ""
            End If

            ' The first empty chunk, including the end tag cleared above, stops the listing.
            If strReadLine = vbNullString Then Exit For
            '#892 July 2021 Replace missing closing tag as split character removed by the split function
            strReadLine = strReadLine & Environment.NewLine & "</customMessage>"
            ' Cuts the first chunk after "<customMessages>", which is 16 characters long; unlike
            ' the contact import, leading whitespace is not trimmed.
            If strReadLine.Contains("<customMessages>") Then
                '5.4.36
                strReadLine = strReadLine.Substring(strReadLine.IndexOf("<customMessages>", StringComparison.OrdinalIgnoreCase) + 16)
            End If

            strText = GetItemData(strReadLine, "<name>")
            If strText.Length <> 0 Then
                lstItems.Items.Add(New clsListItem(strText, strReadLine), True)
            End If
            strReadLine = ""
            '5.5.6010 track progress of load
            lngCount = lngCount + 1
            ' Counts every chunk, whether or not it was listed.
            Raise_PreloadProgress(lngCount)
            If Abort Then Exit For
        Next
        arrstrData = Nothing

        If lstItems.Items.Count > 0 Then
            lstItems.SelectedIndex = 0
        End If
        Raise_PreloadComplete()
    End Sub
    ''' <summary>
    ''' Left empty, because the file arrives through PassControl.
    ''' </summary>
    Public Overrides Sub SelectSource(sender As Object, e As System.EventArgs)

    End Sub
    Public Sub PassControl(pstrFile As String)
        mstrFile = pstrFile
        ImportControl()
    End Sub

    '5.4.58 replaces readxml
    Private Function ProcessXMLCustomMessage(pstrData As String, Optional pintOverride As Integer = 0) As Boolean
        ' Returns only the result of clsCustomMessage.ProcessXML. There is no bookmark, group or
        ' GroupsUpdated handling here, so AddBookmark and AddToGroup have no effect on this
        ' import.
        Dim oCustomMessage As New clsCustomMessage
        Dim blnOK As Boolean

        blnOK = oCustomMessage.ProcessXML(pstrData, pintOverride)
        Return blnOK

    End Function
End Class
