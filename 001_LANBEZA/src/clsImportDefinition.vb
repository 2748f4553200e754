''' <summary>
''' Base class for importers that run through frmImportSelector. ImportControl gives the form this
''' instance and either shows it or, when AutoRun is set, calls its load and OK handlers directly.
''' Derived classes must supply SelectSource, ListEntries and ImportData. Public fields such as
''' Section, GroupsUpdated, AddToGroup and AddBookmark carry settings and results between the form,
''' the subclass and PostLoadUpdate listeners. AlternateFileReader is a streaming fallback that
''' splits a large file into marker-delimited records and writes embedded base64 attachments to temp
''' files, which Cleanup later deletes. The shared Abort flag stops reading and importing loops.
''' </summary>
Public MustInherit Class clsImportDefinition

    Private mblnAbort As Boolean
    Private mlstFiles As List(Of String)

    Public Visible As Boolean = False
    Public MenuText As String = ""
    Public IsDefault As Boolean = False
    Public MenuImage As Image
    Public CanBeGroupedMarked As Boolean = True
    ''' <summary>
    ''' A non-empty value makes subclasses add each imported record to this group, as
    ''' ProcessXMLMeeting does after a successful import.
    ''' </summary>
    Public AddToGroup As String
    Public AddBookmark As Boolean
    ''' <summary>
    ''' Set by subclasses when imported data carries group information; ImportControl passes it to
    ''' PostLoadUpdate listeners after the dialog closes with OK.
    ''' </summary>
    Public GroupsUpdated As Boolean
    Public Section As ListTypes
    Public GlobalMenu As Boolean = False
    Public AutoRun As Boolean = False
    Public ImportFileRef As Integer = 0

    Public Event PreloadProgress(ByVal iCount As Integer)
    ''' <summary>
    ''' AlternateFileReader raises this once per completed record, while subclasses raise
    ''' PreloadProgress themselves through Raise_PreloadProgress.
    ''' </summary>
    Public Event SlowPreloadProgress(ByVal iCount As Integer)
    Public Event AbortProcess()
    Public Event PreloadComplete()
    Public Event PostLoadUpdate(ByVal iType As ListTypes, ByVal blnGrouping As Boolean)
    Public Event ImportProgress(ByVal iCount As Integer)
    Public Event ImportComplete()

    ''' <summary>
    ''' Shared stop flag: AlternateFileReader checks it after every line and sets it on a read
    ''' error, and subclass loops check it after each item; nothing in this class resets it to
    ''' False.
    ''' </summary>
    Public Property Abort() As Boolean
        Get
            Return (mblnAbort)
        End Get
        Set(ByVal blnNewValue As Boolean)
            mblnAbort = blnNewValue
        End Set
    End Property

    Public MustOverride Sub SelectSource(ByVal sender As System.Object, ByVal e As System.EventArgs)

    Protected Friend Sub AlternateFileReader(ByVal pstrFile As String, ByRef pstrRecords() As String, ByVal pstrMarker As String)

        Dim strClose As String = pstrMarker.Replace("<", "</")
        Dim strLine As String = ""
        Dim sFile As New System.Text.StringBuilder
        Dim intCount As Integer = 0

        Dim s As System.IO.Stream
        Dim bw As System.IO.BinaryWriter
        Dim bytWrite As Byte()

        Dim blnRecord As Boolean
        Dim blnFile As Boolean = False
        Dim strTempName As String = ""
        Dim intLine As Integer = 0

        ' Replaced on each call, so Cleanup removes only attachments written by the most recent
        ' read.
        mlstFiles = New List(Of String)

        ' Starts with one empty slot; the first finished record fills index 0 and each later one
        ' grows the array by one.
        ReDim pstrRecords(0)

        Try

            Dim sr As New System.IO.StreamReader(pstrFile, TextEncoding)

            Do Until sr.EndOfStream

                intLine += 1

                ' A non-empty strTempName means the previous line was a <filename> line, so the
                ' stream now sits at that file's <data> element.
                If strTempName <> "" Then
                    'Read binary file
                    Dim intChars As Integer = ((1024 * 100) - 1)
                    Dim chrBuffer(intChars) As Char
                    Dim bytRead As Integer = 0
                    Dim chrResponse(6) As Char
                    Dim i As Integer = 1

                    ' If the temp folder already holds the name, the code prefixes 1_, 2_ and so
                    ' on until a name is free, e.g. report.pdf becomes 1_report.pdf, then
                    ' 2_report.pdf.
                    If System.IO.File.Exists(System.IO.Path.Combine(System.IO.Path.GetTempPath, strTempName)) Then
                        'Ensure file has a unique name
                        Do While System.IO.File.Exists(System.IO.Path.Combine(System.IO.Path.GetTempPath, i.ToString & "_" & strTempName))
                            i += 1
                        Loop
                        strTempName = i.ToString & "_" & strTempName
                    End If

                    'Add to list for later deletion
                    mlstFiles.Add(strTempName)

                    'Read 6 characters
                    sr.ReadBlock(chrResponse, 0, 6)

                    ' The six characters just read must spell the opening <data> tag, so that tag
                    ' has to start the line right after <filename> with no leading whitespace.
                    Dim str As String = New String(chrResponse)

                    If str.Contains("<data>") Then
                        'Valid binary attachment
                        'Open temp file for binary writer
                        s = New System.IO.FileStream(System.IO.Path.Combine(System.IO.Path.GetTempPath, strTempName), IO.FileMode.Create, IO.FileAccess.Write)

                        'Create writer to write specified file
                        bw = New System.IO.BinaryWriter(s)

                        ' Copies one character at a time until the '<' of the closing tag, which
                        ' this loop consumes.
                        Do
                            'Read the stream...
                            sr.ReadBlock(chrResponse, 0, 1)

                            If chrResponse(0) = "<"c Then
                                'End of chunk, exit, but keep placeholder where loop is.

                                Exit Do

                            End If

                            If bytRead >= chrBuffer.Length Then
                                'Buffer is full, write and clear
                                'Write data to output file
                                bytWrite = System.Convert.FromBase64CharArray(chrBuffer, 0, chrBuffer.Length)

                                bw.Write(bytWrite, 0, bytWrite.Length)

                                bytRead = 0

                            End If

                            chrBuffer(bytRead) = chrResponse(0)

                            bytRead += 1

                        Loop

                        'Write data to output file
                        bytWrite = System.Convert.FromBase64CharArray(chrBuffer, 0, bytRead)

                        ' Decodes the partly filled last buffer, passing only the bytRead
                        ' characters actually filled.
                        bw.Write(bytWrite, 0, bytWrite.Length)

                        bw.Flush()
                        bw.Close()
                        bw = Nothing

                        ' After the streams close, the next eight characters read cover the rest
                        ' of the closing tag ("/data>") plus a two-character line break. strLine
                        ' then becomes a <data> placeholder naming the temp file instead of the
                        ' base64 text.
                        s.Close()
                        s.Dispose()
                        s = Nothing

                        'Close data section
                        sr.ReadBlock(chrBuffer, 0, 8)

                        'Flag file name
                        strLine = "<data>**tempfile:" & strTempName & "</data>"

                    Else
                        'Corrupt
                        blnFile = False

                    End If

                    ' Cleared whether or not the data was valid, so the next pass reads ordinary
                    ' lines again.
                    strTempName = ""

                Else

                    'Read next line
                    strLine = sr.ReadLine

                End If

                If strLine.Contains("<file>") And blnRecord Then

                    blnFile = True

                End If

                If strLine.Contains("</file>") And blnRecord Then

                    blnFile = False

                End If

                If blnFile And strLine.Contains("<filename>") Then

                    ' Expects the line to be exactly <filename>name</filename>. It skips the
                    ' 10-character opening tag and drops 21 characters in all (10 plus the
                    ' 11-character closing tag). GetFileName then strips any folder part, so the
                    ' path built from the temp folder stays inside it.
                    strTempName = System.IO.Path.GetFileName(XMLUnfix(strLine.Substring(10, strLine.Length - 21)))

                End If

                ' The marker test runs before appending, so the opening line joins the record; the
                ' close test runs after appending, so the closing line does too.
                If strLine.Contains(pstrMarker) Then

                    blnRecord = True

                End If

                If blnRecord Then

                    sFile.AppendLine(strLine)

                End If

                If strLine.Contains(strClose) Then

                    'End of record
                    ReDim Preserve pstrRecords(intCount)

                    pstrRecords(intCount) = sFile.ToString

                    sFile.Clear()

                    intCount += 1
                    blnRecord = False

                    RaiseEvent SlowPreloadProgress(intCount)

                End If

                ' Checked once per line, so an Abort set from an event handler stops the read at
                ' the next line and keeps the records already completed.
                If mblnAbort Then

                    Exit Do

                End If

            Loop
            sr.Close()
            sr.Dispose()
            sr = Nothing

        Catch ex As Exception
            MessageBox.Show("An error occurred while trying to read data from the file (line " & intLine.ToString & "." & System.Environment.NewLine & ex.Message & System.Environment.NewLine & "Unable to import data.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            mblnAbort = True

        End Try

        If mblnAbort Then
            RaiseEvent AbortProcess()
        Else
            RaiseEvent PreloadComplete()
        End If

    End Sub

    Public MustOverride Sub ListEntries(ByVal lstItems As System.Windows.Forms.CheckedListBox)

    Public MustOverride Sub ImportData(ByVal lstItems As System.Windows.Forms.CheckedListBox)

    ''' <summary>
    ''' With AutoRun the form is never shown: its load-timer and OK handlers are called directly,
    ''' with DoEvents letting queued messages run between them, and PostLoadUpdate is not raised
    ''' here. Otherwise PostLoadUpdate fires only when the dialog closes with OK.
    ''' </summary>
    Public Sub ImportControl()

        ' Resets the global remembered-choice state before each run.
        gblnRememberChoice = False
        gintRememberedChoice = 0

        Using frmI As New frmImportSelector

            frmI.ImportDefinition = Me

            If AutoRun Then

                frmI.tmrLoadItemList_Tick(Nothing, Nothing)

                Application.DoEvents()

                frmI.cmdOK_Click(Nothing, Nothing)

                Application.DoEvents()

            Else

                If frmI.ShowDialog = Windows.Forms.DialogResult.OK Then

                    RaiseEvent PostLoadUpdate(Section, GroupsUpdated)

                End If

            End If

        End Using

    End Sub

    ''' <summary>
    ''' VB lets only the declaring class raise its events, so these protected wrappers are how
    ''' subclasses fire them.
    ''' </summary>
    Protected Sub Raise_PreloadComplete()
        RaiseEvent PreloadComplete()
    End Sub

    Protected Sub Raise_AbortProcess()
        RaiseEvent AbortProcess()
    End Sub

    Protected Sub Raise_PreloadProgress(ByVal iCount As Integer)
        RaiseEvent PreloadProgress(iCount)
    End Sub

    Protected Sub Raise_ImportProgress(ByVal iCount As Integer)
        RaiseEvent ImportProgress(iCount)
    End Sub

    Protected Sub Raise_ImportComplete()
        RaiseEvent ImportComplete()
    End Sub

    Protected Sub Raise_PostLoadUpdate(ByVal iSection As ListTypes, ByVal pblnGroupsUpdated As Boolean)
        RaiseEvent PostLoadUpdate(iSection, pblnGroupsUpdated)
    End Sub

    ''' <summary>
    ''' Offers to open frmEmail with the source file attached; a non-empty pstrError is added to
    ''' both the prompt and the message body. IIf returns Object, hence the ToString calls.
    ''' </summary>
    Protected Sub ImportErrorEmail(ByVal pstrType As String, ByVal pstrFile As String, ByVal pstrError As String)

        Dim strError As String = ""

        If MessageBox.Show("An error occurred during the import process and the import process did not complete successully. No records have been imported. " & IIf(pstrError <> "", " The error is: " & pstrError, "").ToString & System.Environment.NewLine & System.Environment.NewLine & _
                           "Would you like to send this " & IIf(pstrError <> "", "error message and ", "").ToString & "file to the developer for analysis?", "Import error", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            'Yes

            Using frmEmail As New frmEmail

                frmEmail.EmailAddress = "Support Team|support@software-help.example"
                frmEmail.AttachFile = pstrFile
                frmEmail.Body = "I was attempting to import " & pstrType & " song data from attached file, but " & IIf(pstrError = "", "it failed to load.", "received error: " & pstrError).ToString & _
                                System.Environment.NewLine & System.Environment.NewLine & "Thanks"
                frmEmail.Subject = "Error Importing from " & pstrType

                frmEmail.ShowDialog()

            End Using

        End If

    End Sub

    ''' <summary>
    ''' Runs after the TextEncoding field initializer, so the value taken from modGeneral replaces
    ''' Encoding.Default.
    ''' </summary>
    Public Sub New()

        TextEncoding = modGeneral.TextEncoding

    End Sub

    ''' <summary>
    ''' Deletes the attachment temp files listed by AlternateFileReader; a file that cannot be
    ''' deleted is skipped silently.
    ''' </summary>
    Public Sub Cleanup()

        If Not mlstFiles Is Nothing Then
            If mlstFiles.Count > 0 Then
                'Delete all created files
                For Each s In mlstFiles

                    Try
                        System.IO.File.Delete(System.IO.Path.Combine(System.IO.Path.GetTempPath(), s))

                    Catch ex As Exception

                    End Try

                Next
            End If
        End If

    End Sub

    Public TextEncoding As System.Text.Encoding = System.Text.Encoding.Default

End Class
