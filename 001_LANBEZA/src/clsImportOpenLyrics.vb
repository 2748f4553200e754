' Imports songs from a folder of XML song files. SelectSource lets the user pick a folder and
' accepts it only when one of its *.xml files contains the format's namespace string, then starts
' ImportControl; PassControl starts the same way with a folder given by code and makes no check.
' ListEntries reads each top-level *.xml file line by line for a version marker and a title, and
' it lists the qualifying files by path. ImportData reads every checked file in full and hands it
' to clsOpenLyricsImportExport, all in one transaction that is terminated on the first error.
Imports System.IO

Public Class clsImportOpenLyrics
    Inherits clsImportDefinition

    Private mstrPath As String

    Public Sub New()
        Visible = True
        Section = ListTypes.SongList
        MenuText = "From OpenLyrics files (.xml)..."
        MenuImage = My.Resources.openlyrics
    End Sub

    Public Overrides Sub ImportData(ByVal lstItems As CheckedListBox)
        Dim iLoop As Integer
        Dim sError As String = ""
        Dim iCount As Integer
        Dim strItem As String
        Dim strLastItem As String = "" 'Filename incase of error

        BeginTransaction()

        Try
            For iLoop = 0 To lstItems.Items.Count - 1
                If lstItems.GetItemChecked(iLoop) Then
                    'This item has been selected.
                    Dim oImportExport As New clsOpenLyricsImportExport

                    ' The list value is the full file path; it is recorded before reading so that
                    ' an error report names the failing file even if ReadAllText throws.
                    strLastItem = CType(lstItems.Items(iLoop), clsListItem).Value
                    strItem = System.IO.File.ReadAllText(CType(lstItems.Items(iLoop), clsListItem).Value, TextEncoding)

                    ' ProcessXML returns the literal text Error on failure; otherwise its result
                    ' is passed through ValInt as the song id for the bookmark.
                    Dim strResult As String = oImportExport.ProcessXML(strItem, AddToGroup)

                    If strResult = "Error" Then
                        Abort = True
                    Else
                        'Add to bookmarks if requested
                        If AddBookmark Then
                            gcBookmarks.AddSong(ValInt(strResult))
                        End If
                    End If

                    iCount += 1
                    Raise_ImportProgress(iCount)
                End If

                If Abort Then
                    'Tidy up and get out
                    Exit For
                End If
            Next
        Catch ex As Exception
            ' File and processing exceptions abort the whole run, and the message goes into the
            ' error report.
            sError = ex.Message
            Abort = True
        End Try

        If Abort Then
            TerminateTransaction()
        Else
            EndTransaction()
        End If
        If Abort And Not gblnSuppressMessages Then
            ImportErrorEmail("OpenLyrics", strLastItem, sError)
        ElseIf Not Abort And Not gblnSuppressMessages Then
            ' The text depends on the count: one file gives 'File imported successfully!', two or
            ' more give 'Files imported successfully!'.
            MessageBox.Show("File" & CStr(IIf(iCount > 1, "s", "")) & " imported successfully!", "Import OpenLyrics Songs", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Raise_ImportComplete()

    End Sub

    Public Overrides Sub ListEntries(ByVal lstItems As CheckedListBox)
        Dim sText As String = ""
        Dim sTitle As String = ""
        Dim sFile As String
        Dim iCount As Integer
        Dim blnVersionCheck As Boolean
        Dim srReader As StreamReader

        ' Only files directly in the folder are scanned; subfolders are ignored.
        For Each sFile In System.IO.Directory.GetFiles(mstrPath, "*.xml", SearchOption.TopDirectoryOnly)
            blnVersionCheck = False
            sTitle = ""
            srReader = New StreamReader(sFile, TextEncoding)
            Do While Not srReader.EndOfStream
                sText = srReader.ReadLine
                ' A line containing version="0.8 marks the file as listable, but reading stops at
                ' the first accepted title, so a marker after that title is never seen.
                If sText.Contains("version=") Then
                    If sText.Contains("version=""0.8") Then blnVersionCheck = True
                End If
                ' This matches <title but not <titles. A title with no lang attribute is accepted,
                ' as is one whose lang matches the current culture's name or its two-letter code,
                ' such as lang="en"; other languages are skipped.
                If sText.ToLower.Contains("<title") And Not sText.ToLower.Contains("<titles") Then
                    If Not sText.ToLower.Contains("lang") OrElse sText.ToLower.Contains("lang=""" & System.Globalization.CultureInfo.CurrentCulture.Name) OrElse sText.ToLower.Contains("lang=""" & System.Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName) Then
                        sTitle = GetItemContent(sText, "title")
                        Exit Do
                    End If
                End If
            Loop
            ' Files without the marker are left out but still advance the preload progress, so
            ' iCount counts files scanned rather than files listed.
            If blnVersionCheck Then
                lstItems.Items.Add(New clsListItem(sTitle, sFile), True)
            End If
            srReader.Close()
            srReader.Dispose()

            iCount += 1
            Raise_PreloadProgress(iCount)
            If Abort Then Exit For
        Next

        If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0
        Raise_PreloadComplete()
    End Sub

    Public Overrides Sub SelectSource(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dlgFolder As New FolderBrowserDialog
        mstrPath = ""

        dlgFolder.RootFolder = Environment.SpecialFolder.MyComputer
        dlgFolder.ShowNewFolderButton = False
        dlgFolder.Description = "Select the folder where the OpenLyrics files are located."

        If dlgFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            'If this folder has .xml files, then assume that this is the correct folder
            Dim sFileEntries As String() = System.IO.Directory.GetFiles(dlgFolder.SelectedPath, "*.xml")
            If sFileEntries.Length = 0 Then
                MessageBox.Show("No OpenLyrics files (*.xml) were found in the selected folder", "No OpenLyrics files found.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                Dim srReader As StreamReader
                Dim blnVersionCheck As Boolean = False
                For Each sFile In sFileEntries
                    srReader = New StreamReader(sFile, TextEncoding)
                    Do
                        ' ReadLine returns Nothing at end of stream, as with an empty file, so If
                        ' substitutes an empty string; the loop stops at the first line holding
                        ' the namespace or at end of file.
                        If If(srReader.ReadLine, "").Contains("http://openlyrics.info/namespace") Then
                            blnVersionCheck = True
                        End If
                    Loop Until srReader.EndOfStream Or blnVersionCheck
                    srReader.Close()
                    srReader.Dispose()
                    ' One matching file is enough to accept the folder.
                    If blnVersionCheck Then Exit For
                Next
                If Not blnVersionCheck Then
                    MessageBox.Show("No OpenLyrics files (*.xml) were found in the selected folder", "No OpenLyrics files found.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    mstrPath = dlgFolder.SelectedPath
                End If
            End If
        End If

        dlgFolder.Dispose()
        dlgFolder = Nothing

        ' mstrPath is cleared at the start, so ImportControl runs only for a folder that passed
        ' the check; cancel or failure leaves it empty.
        If Not mstrPath = "" Then
            ImportControl()
        End If

    End Sub

    Public Sub PassControl(ByVal pstrPath As String)
        ' A path supplied here gets no namespace check.
        mstrPath = pstrPath
        ImportControl()
    End Sub

End Class
