''' <summary>
''' Imports meetings from an XML-style text file. PassControl stores the path and starts the shared
''' ImportControl flow. ListEntries splits the file into one text block per meeting and fills a
''' checked list with a readable label for each. ImportData sends every checked block through
''' ProcessXMLMeeting to clsMeeting inside one transaction, and the transaction is terminated
''' instead of ended if any meeting fails. The override choice asked for in ImportData is kept in a
''' field that ProcessXMLMeeting reads.
''' </summary>
Public Class clsImportMeetingLANBEZA
    Inherits clsImportDefinition

    Private mstrFile As String
    ''' <summary>
    ''' Holds the override choice from frmImportMeetingQuestion, or 1 when messages are suppressed;
    ''' ProcessXMLMeeting passes it to clsMeeting.ProcessXML for every meeting.
    ''' </summary>
    Private mintMeetingOverride As Integer

    Public Sub New()

        MyBase.New

        Me.Visible = False
        Me.Section = ListTypes.MeetingList

    End Sub

    ''' <summary>
    ''' The loop stops at the first meeting whose processing fails. The transaction is then
    ''' terminated rather than ended, and the error-email offer replaces the success message.
    ''' ImportComplete is raised in both cases.
    ''' </summary>
    Public Overrides Sub ImportData(ByVal lstItems As System.Windows.Forms.CheckedListBox)

        Dim intCount As Integer
        Dim intItem As Integer

        If Not gblnSuppressMessages Then
            Using frmI As New frmImportMeetingQuestion

                frmI.ShowDialog()

                mintMeetingOverride = frmI.Result

            End Using
        Else
            mintMeetingOverride = 1
        End If

        'Mark transaction to store all changes
        BeginTransaction()

        intCount = 0

        For intItem = 0 To lstItems.Items.Count - 1

            If lstItems.GetItemChecked(intItem) Then
                'Load meeting xml and process
                If Not ProcessXMLMeeting(DirectCast(lstItems.Items(intItem), clsListItem).Value) Then
                    Abort = True
                End If

                ' Counts only checked items, so progress runs from 1 to the number checked.
                intCount += 1

                Me.Raise_ImportProgress(intCount)

            End If

            If Abort Then

                Exit For

            End If

        Next

        If Abort Then
            'Don't update file if importing failed at any stage
            TerminateTransaction()

        Else
            EndTransaction()

        End If

        If Not gblnSuppressMessages Then

            If Abort Then
                ImportErrorEmail("LANBEZA Meeting", mstrFile, "")

            Else

                MessageBox.Show("File imported successfully!", "Import Meetings", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        End If
        Raise_ImportComplete()

    End Sub

    Public Overrides Sub ListEntries(ByVal lstItems As System.Windows.Forms.CheckedListBox)

        Dim strHold As String
        Dim strMeetingList() As String
        Dim i As Integer
        Dim strMeetingData As String = ""
        Dim strDescrip As String
        Dim intCount As Integer
        Dim dtmHold As Date

        ' There is nothing to list until PassControl has supplied a path.
        If mstrFile = "" Then

            Exit Sub

        End If

        ' Forces a collection first, to free memory before the whole file is loaded as one string.
        GC.Collect()
        GC.WaitForPendingFinalizers()

        Try
            ' Splitting on the closing tag drops it from every piece, and the loop below adds it
            ' back. On OutOfMemoryException the streaming AlternateFileReader builds the list
            ' instead.
            strMeetingList = System.Text.RegularExpressions.Regex.Split(System.IO.File.ReadAllText(mstrFile, Me.TextEncoding), "</meeting>")

        Catch m As OutOfMemoryException

            AlternateFileReader(mstrFile, strMeetingList, "<meeting>")

            If Abort Then
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("An error occurred while trying to read data from the file." & System.Environment.NewLine & ex.Message & System.Environment.NewLine & "Unable to import data.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Raise_AbortProcess()

            Exit Sub

        End Try

        For i = 0 To strMeetingList.Length - 1

            strMeetingData = strMeetingList(i)

            ' The piece after the last meeting holds only the closing </meetings> tag and
            ' whitespace, so it ends the loop just like an empty piece.
            If strMeetingData.Trim = "</meetings>" Then

                strMeetingData = ""

            End If

            If strMeetingData = "" Then

                Exit For

            Else
                'Add close to end
                strMeetingData = strMeetingData & System.Environment.NewLine & "</meeting>"

                ' The first piece also carries the file header up to <meetings>, which is cut away
                ' here.
                If strMeetingData.Contains("<meetings>") Then

                    ' Skips the 10-character "<meetings>" tag from its start.
                    strMeetingData = strMeetingData.Substring(strMeetingData.IndexOf("<meetings>", System.StringComparison.OrdinalIgnoreCase) + 10)

                End If

                ' Meetings whose <date> does not parse get no list entry. For example, type
                ' Midweek, description Talk and theme Faith give the formatted date followed by "
                ' Midweek: Talk (Faith)"; missing parts are simply left out.
                If Date.TryParse(GetItemData(strMeetingData, "<date>"), dtmHold) Then strHold = dtmHold.ToString(gsDateFormat) Else strHold = ""

                If strHold <> "" Then

                    strDescrip = GetItemData(strMeetingData, "<meetingType>")

                    If strDescrip.Length <> 0 Then

                        strHold = strHold & "   " & strDescrip

                    End If

                    strDescrip = GetItemData(strMeetingData, "<description>")

                    If strDescrip.Length <> 0 Then

                        strHold = strHold & ": " & strDescrip

                    End If

                    strDescrip = GetItemData(strMeetingData, "<theme>")

                    If strDescrip.Length <> 0 Then

                        strHold = strHold & " (" & strDescrip & ")"

                    End If

                    ' Items are added already checked and hold the whole meeting text for
                    ' ImportData.
                    lstItems.Items.Add(New clsListItem(strHold, strMeetingData), True)

                End If

                strMeetingData = ""

            End If

            ' Counts every piece, whether listed or not.
            intCount += 1

            Me.Raise_PreloadProgress(intCount)

            If Abort Then
                Exit For
            End If

        Next

        strMeetingList = Nothing

        If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0

        Me.Raise_PreloadComplete()

    End Sub

    Public Overrides Sub SelectSource(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'n/a

    End Sub

    Public Sub PassControl(ByVal pstrFile As String)

        mstrFile = pstrFile

        ImportControl()

    End Sub

    Private Function ProcessXMLMeeting(ByVal pstrData As String) As Boolean

        Dim cMeeting As New clsMeeting

        ' Any <groupTitle> in the data sets GroupsUpdated, which ImportControl reports through
        ' PostLoadUpdate; it is never cleared here.
        If pstrData.Contains("<groupTitle>") Then

            GroupsUpdated = True

        End If

        ProcessXMLMeeting = cMeeting.ProcessXML(pstrData, mintMeetingOverride)

        ' The bookmark and group options apply only after ProcessXML succeeds, and the record is
        ' saved again once the group is added.
        If ProcessXMLMeeting Then

            If AddBookmark Then

                gcBookmarks.AddMeeting(cMeeting.MeetingID)

            End If

            If AddToGroup <> "" Then

                cMeeting.Grouping.AddGroup(AddToGroup)
                cMeeting.SaveRecord()

            End If

        End If

        cMeeting = Nothing

    End Function

End Class
