' Lists and imports roster records from an XML export whose rosters sit inside a <rosters>
' element. PassControl stores the file path and starts the import cycle. ListEntries cuts the text
' into one fragment per roster and adds each named fragment as a checked item. ImportData asks
' once for a meeting override, then passes each checked fragment, with that override, to
' clsRoster.ProcessXML inside a single transaction. The path in mstrFile is used both for listing
' and for the error report, so it must be set before either runs.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms.MessageBoxButtons
Imports System.Windows.Forms.MessageBoxIcon

''' <summary>
''' Imports rosters from a LANBEZA XML export. It is hidden from the menu; clsImportSongLANBEZA.SelectSource
''' hands roster files to it through PassControl.
''' </summary>
Public Class clsImportRosterLANBEZA
    Inherits clsImportDefinition
    ''' <summary>
    ''' Path of the source file. ListEntries does nothing while it is empty, and ImportErrorEmail
    ''' reports it when an import fails.
    ''' </summary>
    Private mstrFile As String
    Private mintMeetingOverride As Integer

    Public Sub New()
        Visible = False
        Section = ListTypes.RosterList
        CanBeGroupedMarked = False
    End Sub

    Public Overrides Sub ImportData(lstItems As System.Windows.Forms.CheckedListBox)
        Dim intCount As Integer, intLoop As Integer

        ' The question is asked once, before the transaction opens, so every selected roster in
        ' this run gets the same override.
        Using frmImp As New frmImportMeetingQuestion
            frmImp.Rosters = True
            frmImp.ShowDialog()
            mintMeetingOverride = frmImp.Result
        End Using

        BeginTransaction()
        intCount = 0
        For intLoop = 0 To lstItems.Items.Count - 1
            If lstItems.GetItemChecked(intLoop) Then
                ' Value holds the whole roster fragment that ListEntries stored. A False result
                ' sets Abort, and the loop stops after this item's progress is raised.
                If Not ProcessXMLRoster(CType(lstItems.Items.Item(intLoop), clsListItem).Value) Then
                    Abort = True
                End If
                intCount += 1
                Raise_ImportProgress(intCount)
            End If
            If Abort Then
                Exit For
            End If
        Next
        ' A failure ends the batch with TerminateTransaction rather than EndTransaction.
        If Abort Then
            TerminateTransaction()
        Else
            EndTransaction()
        End If
        If Not gblnSuppressMessages Then
            If Abort Then
                ImportErrorEmail("LANBEZA Roster", mstrFile, "")
            Else
                MessageBox.Show("File imported successfully!", "Import Rosters", OK, Asterisk)
            End If
        End If
        Raise_ImportComplete()
    End Sub

    Public Overrides Sub ListEntries(lstItems As System.Windows.Forms.CheckedListBox)
        Dim strName As String, strBuffer As String = ""
        Dim strImportArray() As String = Nothing, intCount As Integer, IntLoop As Integer

        If mstrFile <> "" Then
            GC.Collect()
            GC.WaitForPendingFinalizers()
            Try
                ' Splitting on the closing tag drops it from each piece. For
                ' "<rosters><roster>A</roster><roster>B</roster></rosters>" the pieces are
                ' "<rosters><roster>A", "<roster>B" and "</rosters>". The loop below puts the tag
                ' back and stops at the last piece.
                strImportArray = System.Text.RegularExpressions.Regex.Split(File.ReadAllText(mstrFile, TextEncoding), "</roster>")
            Catch oErr As OutOfMemoryException
                AlternateFileReader(mstrFile, strImportArray, "<roster>")
                If Abort Then Exit Sub
            Catch oErr As Exception
                MessageBox.Show("An error occurred while trying to read data from the file." & Environment.NewLine & oErr.Message & Environment.NewLine & "Unable to import data.", "Error", OK, Exclamation)
                Raise_AbortProcess()
                Exit Sub
            End Try

            For IntLoop = 0 To strImportArray.Length - 1
                strBuffer = strImportArray(IntLoop)
                If strBuffer.Trim = "</rosters>" Then strBuffer = ""
                ' An empty piece or the closing </rosters> remainder ends the listing, so anything
                ' after it is ignored.
                If strBuffer = "" Then Exit For
                strBuffer &= Environment.NewLine & "</roster>"
                ' Skips the 9-character "<rosters>" tag from its start.
                If strBuffer.Contains("<rosters>") Then strBuffer = strBuffer.Substring(strBuffer.IndexOf("<rosters>", StringComparison.OrdinalIgnoreCase) + 9)
                strName = GetItemData(strBuffer, "<rosterName>")
                If strName.Length <> 0 Then
                    ' Only fragments with a non-empty rosterName are listed, each added checked.
                    ' The progress count below still includes fragments without a name.
                    lstItems.Items.Add(New clsListItem(strName, strBuffer), True)
                End If
                strBuffer = ""
                intCount += 1
                Raise_PreloadProgress(intCount)
                If Abort Then
                    Exit For
                End If
            Next
            strImportArray = Nothing
            If lstItems.Items.Count > 0 Then
                lstItems.SelectedIndex = 0
            End If
            Raise_PreloadComplete()
        End If
    End Sub

    Public Overrides Sub SelectSource(sender As Object, e As EventArgs)
        'Nothing to do!
    End Sub

    Public Sub PassControl(pstrFile As String)
        mstrFile = pstrFile
        ImportControl()
    End Sub

    Private Function ProcessXMLRoster(pstrData As String) As Boolean
        Dim objRoster As New clsRoster
        Dim blnReturn As Boolean = objRoster.ProcessXML(pstrData, mintMeetingOverride)

        Return blnReturn
    End Function
End Class
