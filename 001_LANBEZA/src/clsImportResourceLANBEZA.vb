' Imports resources from a LANBEZA XML export file. PassControl stores the path and calls
' ImportControl. ListEntries splits the file text at each "</resource>" and lists one entry per
' resource, keeping the whole XML fragment as the item's value. ImportData passes each checked
' fragment to ProcessXMLResource, where clsResource parses and saves it. All checked resources
' share one transaction, which is rolled back if any of them fails.
Imports System.Text.RegularExpressions
Imports System.IO
Public Class clsImportResourceLANBEZA
    Inherits clsImportDefinition

    ''' <summary>
    ''' Path read by ListEntries. When it is empty, ListEntries lists nothing and raises no
    ''' completion event.
    ''' </summary>
    Private mstrFile As String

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

        Dim intItems As Integer = 0
        Dim i As Integer, intListCount As Integer

        intListCount = lstItems.Items.Count - 1

        For i = 0 To intListCount
            If lstItems.GetItemChecked(i) Then
                ' The item's value is the complete resource XML fragment built by ListEntries.
                If Not ProcessXMLResource(DirectCast(lstItems.Items(i), clsListItem).Value, 0) Then
                    Abort = True
                End If

                intItems += 1
                Raise_ImportProgress(intItems)
            End If
            If Abort Then Exit For
        Next

        If Abort Then
            modDB.TerminateTransaction()
        Else
            modDB.EndTransaction()
        End If

        If Not gblnSuppressMessages Then
            If Abort Then
                ' The error report carries no message text.
                ImportErrorEmail("LANBEZA Resource", mstrFile, "")
            Else
                MessageBox.Show("File imported successfully!", "Import Resources", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        Raise_ImportComplete()
    End Sub

    ''' <summary>
    ''' Populates the listbox with the data available to import
    ''' </summary>
    ''' <param name="lstItems">List box</param>
    Public Overrides Sub ListEntries(lstItems As CheckedListBox)
        Dim strItem As String, strLine As String = "", strResourceType As String
        Dim intItems As Integer, intSection As Integer
        Dim arySections() As String = Nothing

        If Not mstrFile = "" Then
            ' Forces a collection before the whole file is read into one string, to free as much
            ' memory as possible.
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
            Try
                ' The split drops the closing tags.
                ' "<resources><resource>A</resource><resource>B</resource></resources>" gives
                ' "<resources><resource>A", "<resource>B" and "</resources>".
                arySections = Regex.Split(File.ReadAllText(mstrFile, TextEncoding), "</resource>")
            Catch ex As OutOfMemoryException
                ' If the file is too large to read at once, AlternateFileReader fills arySections
                ' instead. If it sets Abort, listing stops without raising PreloadComplete.
                AlternateFileReader(mstrFile, arySections, "<resource>")
                If Abort Then Return

            Catch ex As Exception
                MessageBox.Show("An error occurred while trying to read data from the file." & Environment.NewLine & ex.Message & Environment.NewLine & "Unable to import data.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Raise_AbortProcess()

                Return
            End Try

            For intSection = 0 To arySections.Length - 1
                strLine = arySections(intSection)
                ' The trailing "</resources>" piece, or any empty piece, ends the scan.
                If strLine.Trim = "</resources>" Then strLine = ""
                If strLine = "" Then Exit For

                ' Puts back the closing tag removed by the split, so the fragment is whole again
                ' for ProcessXML.
                strLine &= Environment.NewLine & "</resource>"
                ' Skips the 11-character "<resources>" tag from its start.
                If strLine.Contains("<resources>") Then strLine = strLine.Substring(strLine.IndexOf("<resources>", StringComparison.OrdinalIgnoreCase) + 11)

                strItem = GetItemData(strLine, "<description>")
                If ValInt(GetItemData(strLine, "<type>")) = 0 Then
                    'Pre 3.2.1 version - resource types were held as text in plain XML files
                    strResourceType = GetItemData(strLine, "<type>")
                Else
                    'Post 3.2.1 version - resource types are held as an integer reflecting the ResourceType table in the database
                    strResourceType = GetResourceType(ValInt(GetItemData(strLine, "<type>")))
                End If
                ' A type name, when found, prefixes the label as "type: description". A piece with
                ' neither a type nor a description is not listed but is still counted in progress.
                If strResourceType.Length <> 0 Then strItem = strResourceType & ": " & strItem
                If strItem.Length <> 0 Then lstItems.Items.Add(New clsListItem(strItem, strLine), True)

                strLine = ""
                intItems += 1
                Raise_PreloadProgress(intItems)
                If Abort Then Exit For
            Next

            arySections = Nothing
            If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0
            Raise_PreloadComplete()
        End If
    End Sub

    Public Overrides Sub SelectSource(sender As Object, e As System.EventArgs)
    End Sub

    Public Sub PassControl(pstrFile As String)
        mstrFile = pstrFile
        ImportControl()
    End Sub

    ''' <summary>
    ''' Returns False when clsResource.ProcessXML fails, which makes ImportData abort and roll back.
    ''' </summary>
    Private Function ProcessXMLResource(pstrData As String, pintOverride As Integer) As Boolean
        Dim cRes As clsResource, blnSuccess As Boolean

        cRes = New clsResource

        ' A fragment containing <groupTitle> sets GroupsUpdated, whether or not its import
        ' succeeds.
        If pstrData.Contains("<groupTitle>") Then
            GroupsUpdated = True
        End If

        ' Parsing and saving are left to clsResource.ProcessXML; ImportData always passes 0 as the
        ' override.
        blnSuccess = cRes.ProcessXML(pstrData, pintOverride)

        If blnSuccess Then
            If AddBookmark Then
                gcBookmarks.AddResource(cRes.ResourceID)
            End If

            ' Bookmark and group are applied only after ProcessXML succeeds, and adding a group
            ' needs a second save.
            If AddToGroup <> "" Then
                cRes.Grouping.AddGroup(AddToGroup)
                cRes.SaveRecord()
            End If
        End If

        cRes = Nothing

        Return blnSuccess
    End Function


End Class
