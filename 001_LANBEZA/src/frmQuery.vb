' Runs SQL typed or loaded by the user against a SQLite database file on a worker thread, shows
' the results as stacked read-only grids, as messages, or as tab-separated export files, and
' offers a schema tree that loads on first expansion. ProcessStart splits the text into mstrCmd;
' DoNextCommand picks the next non-blank command, classifies it and starts a thread on SubProcess,
' which raises ThreadComplete. tmrCheckComplete polls mblnComplete on the UI thread, renders any
' new result tables and calls DoNextCommand again until miPointer reaches the last command. mds
' collects one table per row-returning command across the whole batch, and miErrors counts
' failures. Option Compare Text makes every = and <> string comparison in this class
' case-insensitive.
Option Compare Text

#Region "Imports statements"

Imports System.Data.SQLite
Imports System.IO
Imports System.Threading

#End Region

Public Class frmQuery

#Region "Class-wide variables"

    ''' <summary>
    ''' Connection kind selector. Load sets it to 3, which hides the Procedures and Functions schema
    ''' roots and selects the SQLite branches in ExtractFieldData and IsKeyColumn.
    ''' </summary>
    Private mintConnType As Integer
    ''' <summary>
    ''' Full path of the database file. Every connection uses FailIfMissing=True, so a missing file
    ''' raises an error rather than creating an empty database.
    ''' </summary>
    Private mstrDatabase As String
    ''' <summary>
    ''' Last export file name, offered again as the default in the export save dialog.
    ''' </summary>
    Private mstrDataFile As String
    ''' <summary>
    ''' Worker thread for the command now running; cmdStopQuery_Click aborts it.
    ''' </summary>
    Private mthrSQL As Thread
    ''' <summary>
    ''' 0 means the command is filled into mds by CompileResults; 1 means it runs through
    ''' ExecuteNonQuery in RunSQL. DoNextCommand sets it, and SubProcess and the timer read it.
    ''' </summary>
    Private mintType As Integer
    ''' <summary>
    ''' Command text handed from the UI thread to the worker thread.
    ''' </summary>
    Private mstrSQL As String
    ''' <summary>
    ''' Completion handshake. The ThreadComplete handler or the stop button sets it, and
    ''' tmrCheckComplete polls it.
    ''' </summary>
    Private mblnComplete As Boolean
    ''' <summary>
    ''' Result set for the current batch. ProcessStart clears it, CompileResults creates it on first
    ''' use, and each row-returning command adds a table named "Results n".
    ''' </summary>
    Private mds As DataSet
    Private mstrCmd() As String
    ''' <summary>
    ''' Index into mstrCmd of the command now running; -1 before the first.
    ''' </summary>
    Private miPointer As Integer
    ''' <summary>
    ''' Failures in the current batch; a nonzero count makes the final step show the Messages tab.
    ''' </summary>
    Private miErrors As Integer
    ''' <summary>
    ''' Unsaved-edit flag for txtSQL, checked when the form closes.
    ''' </summary>
    Private mblnChanged As Boolean

#End Region

#Region "Form events"

    ''' <summary>
    ''' Focus is moved by the one-shot timer rather than here, so it happens after activation has
    ''' finished.
    ''' </summary>
    Private Sub frmQuery_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        tmrFocus.Enabled = True

    End Sub

    ''' <summary>
    ''' Prompts only after edits. Yes cancels the close if the save dialog is cancelled, No closes
    ''' without saving, and Cancel keeps the form open.
    ''' </summary>
    Private Sub frmQuery_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If mblnChanged Then
            Select Case MessageBox.Show("Do you want to save the changes made to the SQL?", "Save changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case DialogResult.Yes : e.Cancel = Not SaveSQLFile()
                Case DialogResult.Cancel : e.Cancel = True
            End Select
        End If

    End Sub

    Private Sub frmQuery_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' The enabled state of cmdProcess doubles as the "no batch running" test, so F5 cannot
        ' start a second batch while one is in progress.
        If e.KeyCode.ToString = "F5" And Me.cmdProcess.Enabled Then ProcessStart()

    End Sub

    Private Sub frmQuery_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Must be set before SetSchemaHeaders, which decides from this value which root nodes to
        ' create.
        mintConnType = 3
        mstrDatabase = IO.Path.Combine(gstrDBPath, gstrDBName)

        SetSchemaHeaders()

        ' Cleared last so the form starts in the unchanged state.
        mblnChanged = False

        MessageBox.Show("Warning: This utility is provided as is and is designed for critical maintenance only. Using this tool to make changes can damage your database resulting in data loss.", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Warning)

    End Sub

#End Region

#Region "Form controls events"

    Private Sub tmrFocus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrFocus.Tick

        ' Disabled first so the focus move happens only once per activation.
        Me.tmrFocus.Enabled = False
        Me.txtSQL.Focus()

    End Sub

    Private Sub txtSQL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSQL.TextChanged

        ' Programmatic text changes also land here, which is why cmdOpenFile_Click clears the flag
        ' after loading a file.
        mblnChanged = True

    End Sub

#End Region

#Region "Query functions"

    ''' <summary>
    ''' Starts a batch: it clears old results and messages, locks the buttons, splits the SQL into
    ''' commands and runs the first one. A non-blank selection is run instead of the whole text.
    ''' </summary>
    Private Sub ProcessStart()

        Dim iLoop As Integer
        Dim strCmd As String = ""

        If Me.txtSQL.Text = "" Then Exit Sub

        Me.txtMessages.Text = ""
        Me.miErrors = 0
        mds = Nothing
        If Me.pnlResults.Controls.Count > 0 Then
            ' Walks backwards so that RemoveAt does not shift the indexes still to be visited.
            ' Grid handlers are detached before removal, and splitters are removed along with the
            ' grids.
            For iLoop = Me.pnlResults.Controls.Count - 1 To 0 Step -1
                If TypeOf Me.pnlResults.Controls(iLoop) Is DataGridView Then
                    RemoveHandler Me.pnlResults.Controls(iLoop).GotFocus, AddressOf DataGrid_GotFocus
                    RemoveHandler CType(Me.pnlResults.Controls(iLoop), DataGridView).RowPostPaint, AddressOf DataGrid_RowPostPaint
                End If
                Me.pnlResults.Controls.RemoveAt(iLoop)
            Next
        End If
        Me.pnlResults.Refresh()

        ' These stay locked until the final step in tmrCheckComplete_Tick or the stop button
        ' re-enables them.
        Me.cmdProcess.Enabled = False
        Me.cmdViewFile.Enabled = False
        Me.cmdViewGrid.Enabled = False
        Me.cmdStopQuery.Enabled = True

        If Me.txtSQL.SelectedText.Trim = "" Then
            strCmd = Me.txtSQL.Text
        Else
            strCmd = Me.txtSQL.SelectedText
        End If

        ' Commands are split only at a semicolon followed by a line break, so "a; b" on one line
        ' stays a single command. Text without such a break and without a final semicolon, such as
        ' "select 1", runs as one command.
        If strCmd.Contains(";" & Environment.NewLine) = False And Not strCmd.EndsWith(";") Then
            ReDim mstrCmd(0)
            mstrCmd(0) = strCmd
        Else
            Dim strNewCmd As String = strCmd.Trim
            ' Adds a line break after a final semicolon so the last command ends with the
            ' separator like the others.
            If strNewCmd.EndsWith(";") Then strNewCmd &= Environment.NewLine
            mstrCmd = SplitEx(strNewCmd, ";" & Environment.NewLine)
            ' Removes empty entries from the end only, stopping at the first non-empty one. If
            ' every entry is empty the array ends with no elements, and DoNextCommand then
            ' completes at once.
            For iLoop = mstrCmd.Length - 1 To 0 Step -1
                If mstrCmd(iLoop) <> "" Then Exit For
                If mstrCmd(iLoop) = "" Then ReDim Preserve mstrCmd(iLoop - 1)
            Next
        End If
        ' Starts at -1 so the first increment in DoNextCommand lands on index 0.
        miPointer = -1

        DoNextCommand()


    End Sub

    ''' <summary>
    ''' Moves to the next non-blank command. If none is left it marks the batch complete for the
    ''' timer; otherwise it classifies the command and runs it on a new thread.
    ''' </summary>
    Private Sub DoNextCommand()

        Dim strCmd As String = ""
        Dim iLastUpdate, iLastDelete, iLastInsert, iLastSelect, iLastOpenPar, iLastClosePar As Integer

        ' Stops at the first non-blank command or at the last index. Trailing blanks therefore
        ' leave strCmd blank, which takes the completion branch.
        Do Until strCmd.Trim <> "" Or miPointer = mstrCmd.Length - 1
            miPointer += 1
            strCmd = mstrCmd(miPointer)
        Loop

        If strCmd.Trim = "" Then
            mblnComplete = True
            Me.tmrCheckComplete.Enabled = True
        Else

            ' Classification uses the last position of each keyword. "delete from t" contains no
            ' select, so mintType is 1. "select * from t" has select at index 0, and the
            ' parenthesis positions stay 0, so it always takes the Fill path (0). Type 1 with a
            ' select happens only when the select comes before a later update, delete or insert
            ' and sits after an unclosed "(".
            iLastUpdate = strCmd.LastIndexOf("update ", StringComparison.OrdinalIgnoreCase)
            iLastDelete = strCmd.LastIndexOf("delete from ", StringComparison.OrdinalIgnoreCase)
            iLastInsert = strCmd.LastIndexOf("insert into ", StringComparison.OrdinalIgnoreCase)
            iLastSelect = strCmd.LastIndexOf("select ", StringComparison.OrdinalIgnoreCase)
            If iLastSelect > 0 Then
                iLastOpenPar = strCmd.LastIndexOf("(", iLastSelect)
                iLastClosePar = strCmd.LastIndexOf(")", iLastSelect)
            End If

            If iLastSelect = -1 Then
                mintType = 1
            ElseIf (((iLastSelect < iLastUpdate) And (iLastUpdate >= 0)) Or ((iLastSelect < iLastDelete) And (iLastDelete >= 0)) Or ((iLastSelect < iLastInsert) And (iLastInsert >= 0))) And (iLastOpenPar > iLastClosePar) Then
                mintType = 1
            Else
                mintType = 0
            End If
            mstrSQL = strCmd

            mblnComplete = False
            ' Shows the 1-based command number, for example "Running query 2..." for miPointer 1.
            Me.lblStatus.Text = "Running query " & (Me.miPointer + 1).ToString & "..."
            Me.lblRecords.Text = ""
            Me.sbrStatus.Refresh()
            ' Each command gets a new thread. The timer, not a join, waits for it, so the UI stays
            ' responsive.
            mthrSQL = New Thread(AddressOf SubProcess)
            mthrSQL.Start()
            Me.tmrCheckComplete.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and passes 0 for success or 1 for failure to ThreadComplete.
    ''' Handlers of that event therefore run off the UI thread.
    ''' </summary>
    Private Sub SubProcess()

        Dim iResult As Integer

        If mintType = 0 Then
            iResult = CompileResults(mstrSQL)
        Else
            iResult = RunSQL(mstrSQL)
        End If
        RaiseEvent ThreadComplete(iResult)

    End Sub

    ''' <summary>
    ''' Opens a new connection for each command and runs it with ExecuteNonQuery. Errors are written
    ''' to the messages box and counted, and the function returns 1 on failure.
    ''' </summary>
    Private Function RunSQL(ByVal pstrSQL As String) As Integer

        Dim cnSQL As SQLiteConnection
        Dim cmSQL As SQLiteCommand
        Dim iResult As Integer = 0
        Dim iFail As Integer = 0

        cnSQL = New SQLiteConnection("Data Source=" & mstrDatabase & ";FailIfMissing=True;")
        cmSQL = New SQLiteCommand(pstrSQL, cnSQL)
        With cmSQL
            Try
                .CommandType = CommandType.Text
                cnSQL.Open()
                iResult = cmSQL.ExecuteNonQuery
            Catch ex As Exception
                ' Thread.Abort raises ThreadAbortException here. Testing its type keeps a user
                ' abort out of the error count.
                If Not TypeOf ex Is ThreadAbortException Then
                    AppendMessageText(Environment.NewLine & ex.Message & Environment.NewLine)
                    Me.miErrors += 1
                    iFail = 1
                End If
            Finally
                cnSQL.Close()
            End Try
            cnSQL.Close()
        End With
        cmSQL = Nothing
        cnSQL = Nothing

        ' Also reported after a failure, when iResult is still 0.
        AppendMessageText(Environment.NewLine & " " & iResult & " record(s) affected by the query." & Environment.NewLine)
        Return iFail

    End Function

    ''' <summary>
    ''' Fills the shared mds with the command's result under "Results n", where n is the 1-based
    ''' command position, unique within a batch. Comparing the table count before and after detects
    ''' commands that returned no result set.
    ''' </summary>
    Private Function CompileResults(ByVal pstrSQL As String) As Integer

        Dim cnSQL As SQLiteConnection
        Dim daSQL As SQLiteDataAdapter
        Dim iTables As Integer = 0
        Dim iFail As Integer = 0

        cnSQL = New SQLiteConnection("Data Source=" & mstrDatabase & ";FailIfMissing=True;")
        daSQL = New SQLiteDataAdapter(pstrSQL, cnSQL)
        Try
            If mds Is Nothing Then
                mds = New DataSet
            End If
            iTables = mds.Tables.Count
            daSQL.Fill(mds, "Results " & (Me.miPointer + 1).ToString)
            ' An update with a subselect, for example, is classified as 0 and ends up here without
            ' adding a table.
            If mds.Tables.Count = iTables Then
                AppendMessageText(Environment.NewLine & " Non-SELECT query executed - unknown number of records changed." & Environment.NewLine)
            End If
        Catch ex As Exception
            If Not TypeOf ex Is ThreadAbortException Then
                AppendMessageText(Environment.NewLine & ex.Message & Environment.NewLine)
                Me.miErrors += 1
                iFail = 1
            End If
        End Try

        Return iFail

    End Function

    ''' <summary>
    ''' Runs on the worker thread, so the status goes through SetStatusText. The 0/1 result is
    ''' shifted by one to pick between the success and error texts. mblnComplete is set last so the
    ''' timer only sees completion after the status is written.
    ''' </summary>
    Private Sub frmQuery_ThreadComplete(ByVal pintResult As Integer) Handles Me.ThreadComplete

        SetStatusText(ChooseItem(pintResult + 1, "Query completed successfully", "Errors were encountered while processing the query", "Query process aborted"))
        mblnComplete = True

    End Sub

    ''' <summary>
    ''' Runs on the UI thread. When a command finishes, it adds grids for new result tables, then
    ''' either starts the next command or, after the last one, sums the rows, runs any export, picks
    ''' the tab to show and unlocks the buttons.
    ''' </summary>
    Private Sub tmrCheckComplete_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCheckComplete.Tick

        Dim iLoop As Integer
        Dim iCount As Integer
        Dim iRows As Integer
        Dim iExisting As Integer
        Dim blnSplitter As Boolean = False
        Dim strSeparator As String
        Dim strValue As String
        Dim strDelimiter As String = Convert.ToChar(34).ToString

        If mblnComplete Then
            Me.tmrCheckComplete.Enabled = False
            ' The number of grids already present equals the index of the first table not yet
            ' shown. For example, after two selects the second tick finds one grid and adds a grid
            ' only for table index 1.
            If mintType = 0 And Me.cmdViewGrid.Checked Then
                Dim cntControl As Control
                For Each cntControl In Me.pnlResults.Controls
                    If TypeOf cntControl Is DataGridView Then
                        blnSplitter = True
                        iExisting += 1
                    End If
                Next
                If mds IsNot Nothing AndAlso mds.Tables.Count <> iExisting Then
                    For iLoop = iExisting To mds.Tables.Count - 1
                        If Not mds.Tables(iLoop) Is Nothing Then
                            ' A splitter goes before every grid except the first, so each boundary
                            ' can be resized.
                            If blnSplitter Then
                                Dim splBreak As New Splitter
                                Me.pnlResults.Controls.Add(splBreak)
                                splBreak.Visible = True
                                splBreak.Dock = DockStyle.Top
                                splBreak.BringToFront()
                            End If
                            Dim grdOutput As New DataGridView
                            Me.pnlResults.Controls.Add(grdOutput)
                            ' These handlers are removed again in ProcessStart before the grid is
                            ' discarded.
                            AddHandler grdOutput.RowPostPaint, AddressOf DataGrid_RowPostPaint
                            AddHandler grdOutput.GotFocus, AddressOf DataGrid_GotFocus
                            grdOutput.ContextMenuStrip = Me.mnuResultsPopup
                            grdOutput.DataSource = mds.Tables(iLoop)
                            grdOutput.AllowUserToAddRows = False
                            grdOutput.AllowUserToDeleteRows = False
                            grdOutput.ReadOnly = True
                            grdOutput.Visible = True
                            ' Auto-sizing measures every cell, so it is skipped for results over
                            ' 5000 rows.
                            If mds.Tables(iLoop).Rows.Count <= 5000 Then grdOutput.AutoResizeColumns()
                            ' BringToFront moves the grid to index 0 of the panel's controls. The
                            ' later Fill loop relies on this to find the newest grid first.
                            grdOutput.BringToFront()
                            blnSplitter = True
                            grdOutput.Dock = DockStyle.Top
                            ' Called after each grid is added, so every grid gets an equal share
                            ' of the panel height.
                            AdjustGrids()
                            grdOutput.Refresh()

                            SetMessageText(Me.txtMessages.Text & Environment.NewLine & " (" & mds.Tables(iLoop).Rows.Count.ToString & " row(s) affected)" & Environment.NewLine)
                            Me.pnlResults.Refresh()

                        End If
                    Next
                End If
            End If

            ' The finishing steps below run only after the last command. For three commands,
            ' miPointer 0 and 1 continue the batch and 2 finishes it.
            If miPointer < mstrCmd.Length - 1 Then
                mblnComplete = False
                DoNextCommand()
                Exit Sub
            End If

            If Me.splQuery.Panel2Collapsed Then Me.splQuery.Panel2Collapsed = False
            If mintType = 0 And Me.cmdViewGrid.Checked Then
                If Not IsNothing(mds) Then
                    For iLoop = 0 To mds.Tables.Count - 1
                        ' Total rows across all result tables of the batch.
                        iCount += mds.Tables(iLoop).Rows.Count
                    Next
                    Me.lblRecords.Text = iCount & " row(s)"
                End If
            End If

            If Me.pnlResults.Controls.Count > 0 Then
                ' Only the first grid in collection order, the one added last, is switched to Fill
                ' so it takes up the remaining space.
                For iLoop = 0 To Me.pnlResults.Controls.Count - 1
                    If TypeOf Me.pnlResults.Controls.Item(iLoop) Is DataGridView Then
                        Me.pnlResults.Controls(iLoop).Dock = DockStyle.Fill
                        Exit For
                    End If
                Next
            End If

            ' Writes each result table to its own file, with one save dialog per table. Cancelling
            ' any dialog stops the remaining exports and unlocks the buttons, and files already
            ' written stay in place.
            If mintType = 0 And Me.cmdViewFile.Checked AndAlso mds IsNot Nothing Then

                ' Fields are separated by tabs even though the default extension is .csv; text
                ' values and headers are wrapped in double quotes.
                strSeparator = Convert.ToChar(9).ToString
                strDelimiter = Convert.ToChar(34).ToString
                Dim outFile As StreamWriter = Nothing
                For iLoop = 0 To mds.Tables.Count - 1
                    dlgSave.CheckFileExists = False
                    dlgSave.CheckPathExists = True
                    dlgSave.DefaultExt = ".csv"
                    ' Combines the drive and folder into c:\temp.
                    dlgSave.InitialDirectory = IO.Path.Combine("c:" & IO.Path.DirectorySeparatorChar, "temp")
                    dlgSave.OverwritePrompt = True
                    dlgSave.Title = "Save Query Data (Result set " & (iLoop + 1).ToString & ")"
                    dlgSave.AddExtension = True
                    If mstrDataFile <> "" Then dlgSave.FileName = mstrDataFile
                    dlgSave.Filter = "All files (*.*)|*.*|CSV files (*.csv)|*.csv"
                    dlgSave.FilterIndex = 1
                    If dlgSave.ShowDialog() = DialogResult.OK Then
                        mstrDataFile = Me.dlgSave.FileName
                    Else
                        Me.lblStatus.Text = "Query process aborted"
                        Me.cmdViewFile.Enabled = True
                        Me.cmdViewGrid.Enabled = True
                        Me.cmdStopQuery.Enabled = False
                        Me.cmdProcess.Enabled = True
                        Exit Sub
                    End If
                    Try
                        outFile = New StreamWriter(mstrDataFile)
                        ' Output headers to file
                        iCount = 0
                        ' The first column has no leading separator. Columns id and name give
                        ' "id", a tab, then "name".
                        For iRows = 0 To mds.Tables(iLoop).Columns.Count - 1
                            outFile.Write(IIf(iRows = 0, "", strSeparator).ToString & strDelimiter & mds.Tables(iLoop).Columns(iRows).ColumnName & strDelimiter)
                        Next
                        outFile.Write(Environment.NewLine)
                        ' Output records to file
                        For Each dtrRow As System.Data.DataRow In mds.Tables(iLoop).Rows
                            For iRows = 0 To mds.Tables(iLoop).Columns.Count - 1
                                ' Chooses the output format from the runtime type name. -2.5
                                ' becomes (2.50000), with negatives in parentheses. A date becomes
                                ' yyyy/MM/dd HH:mm:ss. Null values fall into Case Else and are
                                ' written as empty text.
                                Select Case dtrRow(iRows).GetType.ToString
                                    Case "System.Decimal", "System.Single", "System.Double"
                                        strValue = Format(dtrRow(iRows), "###0.00000;(###0.00000)")
                                    Case "System.DateTime"
                                        strValue = Format(dtrRow(iRows), "yyyy/MM/dd HH:mm:ss")
                                    Case "System.String"
                                        Dim strString As String = dtrRow(iRows).ToString
                                        ' CRLF is replaced before the lone CR and LF so that a
                                        ' Windows line break becomes one space, not two. This
                                        ' keeps each record on one line and the columns aligned.
                                        strString = strString.Replace(Environment.NewLine, " ")
                                        strString = strString.Replace(vbCr, " ")
                                        strString = strString.Replace(vbLf, " ")
                                        strString = strString.Replace(vbTab, " ")
                                        ' Embedded quotes are doubled, so the value he said "hi"
                                        ' is written as "he said ""hi""".
                                        strString = strString.Replace(strDelimiter, strDelimiter & strDelimiter)
                                        strValue = strDelimiter & strString & strDelimiter
                                    Case Else
                                        strValue = dtrRow(iRows).ToString
                                End Select
                                outFile.Write(IIf(iRows = 0, "", strSeparator).ToString & strValue)
                            Next
                            outFile.Write(Environment.NewLine)
                            iCount += 1
                        Next
                    Catch ex As Exception
                        ' Abort errors are recognised by their message text and are not counted.
                        If ex.Message <> "Thread was being aborted." Then
                            SetMessageText(Me.txtMessages.Text & Environment.NewLine & ex.Message & Environment.NewLine)
                            Me.miErrors += 1
                        End If
                    End Try

                    ' Closed after each table, including after a write error, so the next table
                    ' can open its own file.
                    If outFile IsNot Nothing Then
                        outFile.Close()
                        outFile.Dispose()
                    End If

                    ' iCount counts rows actually written, so after a failure it reports a partial
                    ' count.
                    SetMessageText(Me.txtMessages.Text & Environment.NewLine & " " & iCount.ToString & " record(s) exported" & Environment.NewLine)

                Next

            End If

            ' Shows the Messages tab, scrolled to the end, when there were errors or no grids were
            ' produced; otherwise it shows the results tab.
            If Me.miErrors <> 0 Or Me.pnlResults.Controls.Count = 0 Then
                Me.tabResultPages.SelectTab(1)
                Me.txtMessages.SelectionStart = Me.txtMessages.Text.Length
            Else
                Me.tabResultPages.SelectTab(0)
            End If
            Me.cmdProcess.Enabled = True
            Me.cmdViewFile.Enabled = True
            Me.cmdViewGrid.Enabled = True
            Me.cmdStopQuery.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Aborts the worker; RunSQL and CompileResults catch ThreadAbortException without counting it.
    ''' Stopping the timer and setting mblnComplete here means the rest of the batch never runs.
    ''' </summary>
    Private Sub cmdStopQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStopQuery.Click

        mthrSQL.Abort()
        Me.lblStatus.Text = "Query process aborted"
        SetMessageText(Me.txtMessages.Text & Environment.NewLine & " 0 records processed" & Environment.NewLine)
        Me.cmdProcess.Enabled = True
        Me.cmdViewFile.Enabled = True
        Me.cmdViewGrid.Enabled = True
        Me.cmdStopQuery.Enabled = False
        Me.tmrCheckComplete.Enabled = False
        mblnComplete = True

    End Sub

#End Region

#Region "Results tree functions"

    ''' <summary>
    ''' Draws the 1-based row number in each row header, 12 pixels right of and 4 pixels below the
    ''' row's top-left corner.
    ''' </summary>
    Private Sub DataGrid_RowPostPaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs)

        TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString, Me.Font, New Point(e.RowBounds.Location.X + 12, e.RowBounds.Location.Y + 4), CType(sender, DataGridView).RowHeadersDefaultCellStyle.ForeColor)

    End Sub

    ''' <summary>
    ''' Shows the row count of whichever result grid last received focus.
    ''' </summary>
    Private Sub DataGrid_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.lblRecords.Text = CType(sender, DataGridView).RowCount & " row(s)"

    End Sub

    Public Delegate Sub SetTextCallback(ByVal text As String)

    ''' <summary>
    ''' Replaces the whole message text, so callers pass the current text with their addition
    ''' appended. The caret is then placed at the end so the latest message is in view.
    ''' </summary>
    Private Sub SetMessageText(ByVal [text] As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.txtMessages.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetMessageText)
            Me.txtMessages.Invoke(d, New Object() {[text]})
            SetTextSelectionStart([text].Length)
        Else
            Me.txtMessages.Text = [text]
            SetTextSelectionStart([text].Length)
        End If
    End Sub

    ''' <summary>
    ''' Marshals to the UI thread before reading txtMessages.Text, so the read and the write happen
    ''' together on that thread.
    ''' </summary>
    Private Sub AppendMessageText(ByVal [text] As String)
        If Me.txtMessages.InvokeRequired Then
            Me.txtMessages.Invoke(New SetTextCallback(AddressOf AppendMessageText), New Object() {[text]})
        Else
            SetMessageText(Me.txtMessages.Text & [text])
        End If
    End Sub

    ''' <summary>
    ''' Checks the form instead of the label because the label has no InvokeRequired of its own.
    ''' </summary>
    Private Sub SetStatusText(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New SetTextCallback(AddressOf SetStatusText), New Object() {[text]})
        Else
            Me.lblStatus.Text = [text]
        End If
    End Sub

    Public Delegate Sub SetTextSelectionStartCallBack(ByVal position As Integer)

    Private Sub SetTextSelectionStart(ByVal position As Integer)


        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.txtMessages.InvokeRequired Then
            Dim d As New SetTextSelectionStartCallBack(AddressOf SetTextSelectionStart)
            Me.txtMessages.Invoke(d, New Object() {position})
        Else
            ' Placing the caret at the end and scrolling to it keeps the newest message in view.
            Me.txtMessages.SelectionStart = position
            Me.txtMessages.ScrollToCaret()
        End If

    End Sub

    ''' <summary>
    ''' Gives every grid an equal share of the panel height using integer division. A 600-pixel
    ''' panel with 3 grids gives 200 pixels each.
    ''' </summary>
    Private Sub AdjustGrids()

        Dim ctlControl As Control
        Dim iCount As Integer

        For Each ctlControl In Me.pnlResults.Controls
            If TypeOf ctlControl Is DataGridView Then
                iCount += 1
            End If
        Next
        For Each ctlControl In Me.pnlResults.Controls
            If TypeOf ctlControl Is DataGridView Then
                ctlControl.Height = Me.pnlResults.Height \ iCount
            End If
        Next

    End Sub

    Private Sub pnlResults_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlResults.Resize

        ' The bottom scroll margin equals the tallest grid height, so the last grid can be
        ' scrolled fully into view.
        Me.pnlResults.AutoScrollMargin = New Size(0, GetLastGridHeight)

    End Sub

    ''' <summary>
    ''' Returns the tallest grid's height, or 0 when the panel holds no grids.
    ''' </summary>
    Private Function GetLastGridHeight() As Integer

        Dim ctlControl As Control
        Dim iCount As Integer
        Dim iHeight As Integer

        For Each ctlControl In Me.pnlResults.Controls
            If TypeOf ctlControl Is DataGridView Then
                iCount += 1
            End If
        Next
        For Each ctlControl In Me.pnlResults.Controls
            If TypeOf ctlControl Is DataGridView Then
                If iHeight < ctlControl.Height Then iHeight = ctlControl.Height
            End If
        Next
        Return iHeight

    End Function

    ''' <summary>
    ''' Follows the ActiveControl chain through nested containers and returns the innermost control.
    ''' A non-container argument is returned as is, and a container with no active control ends the
    ''' walk with Nothing.
    ''' </summary>
    Public Function FindFocussedControl(ByVal ctr As Control) As Control

        Dim cctr As ContainerControl = TryCast(ctr, ContainerControl)
        Do While cctr IsNot Nothing
            ctr = cctr.ActiveControl
            cctr = TryCast(ctr, ContainerControl)
        Loop
        Return ctr

    End Function

#End Region

#Region "Schema functions"

    ''' <summary>
    ''' Each root node gets one placeholder child with the text " ". This makes the expand glyph
    ''' appear, and tvwSchema_BeforeExpand swaps the placeholder for real data.
    ''' </summary>
    Private Sub SetSchemaHeaders()

        Me.tvwSchema.Nodes.Clear()
        Me.tvwSchema.Nodes.Add("Tables", "Tables", 0)
        Me.tvwSchema.Nodes.Item("Tables").Nodes.Add("delete", " ")
        Me.tvwSchema.Nodes.Add("Views", "Views", 0)
        Me.tvwSchema.Nodes.Item("Views").Nodes.Add("delete", " ")
        If mintConnType < 3 Then
            Me.tvwSchema.Nodes.Add("Procedures", "Procedures", 0)
            Me.tvwSchema.Nodes.Item("Procedures").Nodes.Add("delete", " ")
        End If
        If mintConnType < 2 Then
            Me.tvwSchema.Nodes.Add("Functions", "Functions", 0)
            Me.tvwSchema.Nodes.Item("Functions").Nodes.Add("delete", " ")
        End If

    End Sub

    ''' <summary>
    ''' Lists base tables under the Tables node, with their columns loaded at once through
    ''' LoadFieldSchema. Schema columns are found by name because their positions are not fixed.
    ''' </summary>
    Private Sub LoadTablesSchema()

        Dim cnSQL As SQLiteConnection
        Dim dtbSchema As DataTable
        Dim dtrSchema As DataRow
        Dim iLoop As Integer
        Dim iTable As Integer = -1
        Dim iType As Integer = -1

        Dim strColumnName As String

        ' Clearing also removes the placeholder, so BeforeExpand will not reload this node.
        Me.tvwSchema.Nodes("Tables").Nodes.Clear()
        Me.lblStatus.Text = "Reading database schema..."
        Me.sbrStatus.Refresh()

        cnSQL = New SQLiteConnection("Data Source=" & mstrDatabase & ";FailIfMissing=True;")
        cnSQL.Open()

        dtbSchema = New DataTable
        dtbSchema = cnSQL.GetSchema("Tables")

        For iLoop = 0 To dtbSchema.Columns.Count - 1
            strColumnName = dtbSchema.Columns(iLoop).ColumnName
            If strColumnName = "TABLE_NAME" Then
                iTable = iLoop
            ElseIf strColumnName = "TABLE_TYPE" Then
                iType = iLoop
            End If
        Next
        ' Sorted by the schema table's third column. The type test accepts "TABLE" or "BASE TABLE"
        ' in any letter case.
        For Each dtrSchema In dtbSchema.Select("", dtbSchema.Columns(2).ColumnName & " ASC")
            If dtrSchema(iType).ToString = "TABLE" Or dtrSchema(iType).ToString = "BASE TABLE" Then
                Me.tvwSchema.Nodes("Tables").Nodes.Add(dtrSchema(iTable).ToString, dtrSchema(iTable).ToString, 1, 1)
                LoadFieldSchema(dtrSchema(iTable).ToString, "Tables")
            End If
        Next

        dtbSchema = Nothing

        cnSQL.Close()
        cnSQL = Nothing
        Me.lblStatus.Text = ""

    End Sub

    ''' <summary>
    ''' Like LoadTablesSchema, but it keeps every view with a non-empty name, in the order the
    ''' provider returns them.
    ''' </summary>
    Private Sub LoadViewsSchema()

        Dim cnSQL As SQLiteConnection
        Dim dtbSchema As DataTable
        Dim dtrSchema As DataRow
        Dim iLoop As Integer
        Dim iTable As Integer = -1

        Dim strColumnName As String

        Me.tvwSchema.Nodes("Views").Nodes.Clear()
        Me.lblStatus.Text = "Reading database schema..."
        Me.sbrStatus.Refresh()


        cnSQL = New SQLiteConnection("Data Source=" & mstrDatabase & ";FailIfMissing=True;")
        cnSQL.Open()

        dtbSchema = New DataTable
        dtbSchema = cnSQL.GetSchema("Views")

        For iLoop = 0 To dtbSchema.Columns.Count - 1
            strColumnName = dtbSchema.Columns(iLoop).ColumnName
            If strColumnName = "TABLE_NAME" Then
                iTable = iLoop
            End If
        Next
        For Each dtrSchema In dtbSchema.Rows
            If dtrSchema(iTable).ToString <> "" Then
                Me.tvwSchema.Nodes("Views").Nodes.Add(dtrSchema(iTable).ToString, dtrSchema(iTable).ToString, 1, 1)
                LoadFieldSchema(dtrSchema(iTable).ToString, "Views")
            End If
        Next

        dtbSchema = Nothing

        cnSQL.Close()
        cnSQL = Nothing
        Me.lblStatus.Text = ""

    End Sub

    ''' <summary>
    ''' Fetches column metadata for all tables and all index columns; ExtractFieldData then filters
    ''' them by table name. It opens a new connection each time, so once per table or view.
    ''' </summary>
    Private Sub LoadFieldSchema(ByVal pstrTable As String, ByVal pstrTarget As String)

        Dim cnSQL As SQLiteConnection
        Dim dtbSchema As DataTable
        Dim dtbIndex As DataTable
        Dim strRestrictions() As String = Nothing

        cnSQL = New SQLiteConnection("Data Source=" & mstrDatabase & ";FailIfMissing=True;")
        cnSQL.Open()

        dtbSchema = New DataTable
        ' A Nothing restriction array applies no filter to the column rows.
        dtbSchema = cnSQL.GetSchema("Columns", strRestrictions)
        dtbIndex = New DataTable
        dtbIndex = cnSQL.GetSchema("IndexColumns")

        ExtractFieldData(pstrTarget, pstrTable, dtbSchema, dtbIndex)

        dtbSchema = Nothing
        dtbIndex = Nothing
        cnSQL.Close()

    End Sub

    ''' <summary>
    ''' Like LoadFieldSchema but for parameters. The parameter rows are fetched without
    ''' restrictions.
    ''' </summary>
    Private Sub LoadParameterSchema(ByVal pstrProc As String, ByVal pstrTarget As String)

        Dim cnSQL As SQLiteConnection
        Dim dtbSchema As DataTable
        Dim strRestrictions() As String = Nothing

        cnSQL = New SQLiteConnection("Data Source=" & mstrDatabase & ";FailIfMissing=True;")
        cnSQL.Open()

        dtbSchema = New DataTable
        dtbSchema = cnSQL.GetSchema("ProcedureParameters", strRestrictions)

        ExtractParameterData(pstrTarget, pstrProc, dtbSchema)

        dtbSchema = Nothing
        cnSQL.Close()

    End Sub

    ''' <summary>
    ''' Adds a node for each column of pstrTable, with child nodes for its type, length or size, and
    ''' not-null status. Schema column positions are looked up by name because providers name them
    ''' differently.
    ''' </summary>
    Private Sub ExtractFieldData(ByVal pstrTarget As String, ByVal pstrTable As String, ByVal dt As DataTable, ByVal dtI As DataTable)

        Dim dtrSchema As DataRow
        Dim iLoop, iName, iPos, iDigits, iDecimals As Integer
        Dim iTypename As Integer = -1
        Dim iLength As Integer = -1
        Dim iNullable As Integer = -1
        Dim blnIsKey As Boolean
        Dim strColumnName As String

        iName = -1
        iPos = -1
        iDigits = -1
        iDecimals = -1
        For iLoop = 0 To dt.Columns.Count - 1
            strColumnName = dt.Columns(iLoop).ColumnName
            If strColumnName = "COLUMN_NAME" Then
                iName = iLoop
            ElseIf strColumnName = "TYPE_NAME" Then
                iTypename = iLoop
            ElseIf strColumnName = "ORDINAL_POSITION" Then
                iPos = iLoop
            ElseIf strColumnName = "DATA_TYPE" Then
                ' For connection types 0 and 3, DATA_TYPE also supplies the type name. Whichever
                ' of TYPE_NAME and DATA_TYPE comes later in the schema wins.
                If mintConnType = 0 Or mintConnType = 3 Then
                    iTypename = iLoop
                End If
            ElseIf strColumnName = "IS_NULLABLE" Then
                iNullable = iLoop
            ElseIf strColumnName = "NUMERIC_PRECISION" Or strColumnName = "DECIMAL_DIGITS" Then
                iDigits = iLoop
            ElseIf strColumnName = "NUMERIC_SCALE" Or strColumnName = "NUM_PREC_RADIX" Then
                iDecimals = iLoop
            ElseIf strColumnName = "CHARACTER_MAXIMUM_LENGTH" Or strColumnName = "COLUMN_SIZE" Then
                iLength = iLoop
            End If
        Next
        ' Quotes in the table name are doubled for the filter, so O'Brien becomes 'O''Brien'. Rows
        ' are ordered by ordinal position.
        For Each dtrSchema In dt.Select("TABLE_NAME = '" & pstrTable.Replace("'", "''") & "'", dt.Columns(iPos).ColumnName)
            blnIsKey = IsKeyColumn(dtrSchema(iName).ToString, dtI)
            ' Image 3 marks key columns and image 2 all other columns.
            Me.tvwSchema.Nodes(pstrTarget).Nodes(pstrTable).Nodes.Add(dtrSchema(iName).ToString, dtrSchema(iName).ToString, IIf(blnIsKey = False, 2, 3), IIf(blnIsKey = False, 2, 3))
            Me.tvwSchema.Nodes(pstrTarget).Nodes(pstrTable).Nodes(dtrSchema(iName).ToString).Nodes.Add("fielddef1", "Type " & dtrSchema(iTypename).ToString, 10, 10)
            ' Length is shown only when there is no precision. varchar(50) shows "Length 50",
            ' while a decimal with precision 10 and scale 2 shows "Size 10,2" on the next branch
            ' instead.
            If dtrSchema(iLength).ToString <> "" And dtrSchema(iLength).ToString <> "0" And (dtrSchema(iDigits).ToString = "" Or dtrSchema(iDigits).ToString = "0") Then
                Me.tvwSchema.Nodes(pstrTarget).Nodes(pstrTable).Nodes(dtrSchema(iName).ToString).Nodes.Add("fielddef2", "Length " & dtrSchema(iLength).ToString, 10, 10)
            End If
            If dtrSchema(iDigits).ToString <> "" And dtrSchema(iDigits).ToString <> "0" Then
                Me.tvwSchema.Nodes(pstrTarget).Nodes(pstrTable).Nodes(dtrSchema(iName).ToString).Nodes.Add("fielddef3", "Size " & dtrSchema(iDigits).ToString & IIf(dtrSchema(iDecimals).ToString <> "" And dtrSchema(iDecimals).ToString <> "0", "," & dtrSchema(iDecimals).ToString, "").ToString, 10, 10)
            End If
            ' Not null is shown when the nullable value reads False, 0 or NO, covering the
            ' providers' different styles.
            If dtrSchema(iNullable).ToString = "False" Or dtrSchema(iNullable).ToString = "0" Or dtrSchema(iNullable).ToString = "NO" Then
                Me.tvwSchema.Nodes(pstrTarget).Nodes(pstrTable).Nodes(dtrSchema(iName).ToString).Nodes.Add("fielddef4", "Not null", 10, 10)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Adds parameter nodes under pstrProc. A parameter with an empty name is shown as "Return
    ''' value" with image 8; the others use image 7. The TYPE_NAME and DATA_TYPE branches set no
    ''' index, so no type line is added.
    ''' </summary>
    Private Sub ExtractParameterData(ByVal pstrTarget As String, ByVal pstrProc As String, ByVal dt As DataTable)

        Dim dtrSchema As DataRow
        Dim iLoop, iName, iType, iPos, iDigits, iDecimals As Integer
        Dim iLength As Integer = -1
        Dim strName As String
        Dim strColumnName As String

        iName = -1
        iType = -1
        iPos = -1
        iDigits = -1
        iDecimals = -1
        For iLoop = 0 To dt.Columns.Count - 1
            strColumnName = dt.Columns(iLoop).ColumnName
            If strColumnName = "PARAMETER_NAME" Then
                iName = iLoop
            ElseIf strColumnName = "PARAMETER_MODE" Then
                iType = iLoop
            ElseIf strColumnName = "TYPE_NAME" Then
            ElseIf strColumnName = "ORDINAL_POSITION" Then
                iPos = iLoop
            ElseIf strColumnName = "DATA_TYPE" Then
                If mintConnType = 0 Then
                End If
            ElseIf strColumnName = "NUMERIC_PRECISION" Or strColumnName = "DECIMAL_DIGITS" Then
                iDigits = iLoop
            ElseIf strColumnName = "NUMERIC_SCALE" Or strColumnName = "NUM_PREC_RADIX" Then
                iDecimals = iLoop
            ElseIf strColumnName = "CHARACTER_MAXIMUM_LENGTH" Or strColumnName = "COLUMN_SIZE" Then
                iLength = iLoop
            End If
        Next
        ' Every parameter row is added, sorted by ordinal position.
        For Each dtrSchema In dt.Select("", dt.Columns(iPos).ColumnName)
            strName = dtrSchema(iName).ToString
            If strName = "" Then strName = "Return value"
            Me.tvwSchema.Nodes(pstrTarget).Nodes(pstrProc).Nodes.Add(strName, strName, IIf(strName = "Return value", 8, 7), IIf(strName = "Return value", 8, 7))
            If iType <> -1 Then
                If dtrSchema(iType).ToString <> "" Then Me.tvwSchema.Nodes(pstrTarget).Nodes(pstrProc).Nodes(strName).Nodes.Add("fielddef4", "Direction " & dtrSchema(iType).ToString, 10, 10)
            End If
            If dtrSchema(iLength).ToString <> "" And dtrSchema(iLength).ToString <> "0" Then
                Me.tvwSchema.Nodes(pstrTarget).Nodes(pstrProc).Nodes(strName).Nodes.Add("fielddef2", "Size " & dtrSchema(iLength).ToString, 10, 10)
            End If
            If dtrSchema(iDigits).ToString <> "" And dtrSchema(iDigits).ToString <> "0" Then
                Me.tvwSchema.Nodes(pstrTarget).Nodes(pstrProc).Nodes(strName).Nodes.Add("fielddef3", "Size " & dtrSchema(iDigits).ToString & IIf(dtrSchema(iDecimals).ToString <> "" And dtrSchema(iDecimals).ToString <> "0", "," & dtrSchema(iDecimals).ToString, "").ToString, 10, 10)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Uses a different test per connection type. Type 0 needs an index name starting with "PK_".
    ''' Types 1 and 2 need a zero in NON_UNIQUE or PRIMARY_KEY. Type 3 counts any index-column row
    ''' with the same column name, in whichever table or index it appears.
    ''' </summary>
    Private Function IsKeyColumn(ByVal pstrColumn As String, ByVal dtI As DataTable) As Boolean

        Dim dtrIndex As DataRow
        Dim iLoop, iColumn, iDef, iIndex As Integer
        Dim strColumnName As String

        iColumn = -1
        iDef = -1
        iIndex = -1
        IsKeyColumn = False

        For iLoop = 0 To dtI.Columns.Count - 1
            strColumnName = dtI.Columns(iLoop).ColumnName
            If strColumnName = "COLUMN_NAME" Then
                iColumn = iLoop
            ElseIf strColumnName = "NON_UNIQUE" Or strColumnName = "PRIMARY_KEY" Then
                iDef = iLoop
            ElseIf strColumnName = "INDEX_NAME" Then
                iIndex = iLoop
            End If
        Next
        Select Case mintConnType
            Case 0
                For Each dtrIndex In dtI.Rows
                    If dtrIndex(iColumn).ToString = pstrColumn And dtrIndex(iIndex).ToString.StartsWith("PK_") Then
                        IsKeyColumn = True
                        Exit For
                    End If
                Next
            Case 1, 2
                For Each dtrIndex In dtI.Rows
                    If dtrIndex(iColumn).ToString = pstrColumn And CInt(dtrIndex(iDef)) = 0 Then
                        IsKeyColumn = True
                        Exit For
                    End If
                Next
            Case 3
                For Each dtrIndex In dtI.Select("COLUMN_NAME = '" & pstrColumn.Replace("'", "''") & "'")
                    If dtrIndex(iColumn).ToString = pstrColumn Then
                        IsKeyColumn = True
                        Exit For
                    End If
                Next
        End Select

    End Function

    Private Sub tvwSchema_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvwSchema.BeforeExpand

        If e.Node.Text = "Tables" Then
            ' Loads only while the single child is the placeholder, so each root is read from the
            ' database at most once per SetSchemaHeaders call.
            If Me.tvwSchema.Nodes("Tables").Nodes.Count = 1 And Me.tvwSchema.Nodes("Tables").Nodes(0).Text = " " Then LoadTablesSchema()
        End If
        If e.Node.Text = "Views" Then
            If Me.tvwSchema.Nodes("Views").Nodes.Count = 1 And Me.tvwSchema.Nodes("Views").Nodes(0).Text = " " Then LoadViewsSchema()
        End If

    End Sub

#End Region

#Region "Button functions"

    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click

        ProcessStart()

    End Sub

    Private Sub cmdOpenFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOpenFile.Click

        Dim dlgOpen As New OpenFileDialog With {.Filter = "SQL files (*.sql)|*.sql|All files (*.*)|*.*"}
        If dlgOpen.ShowDialog() = DialogResult.OK Then
            ' Loading the file fires TextChanged, so the flag is cleared only after the text is
            ' set.
            Me.txtSQL.Text = File.ReadAllText(dlgOpen.FileName)
            mblnChanged = False
        End If

    End Sub

    Private Sub cmdSaveFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSaveFile.Click

        SaveSQLFile()

    End Sub

    ''' <summary>
    ''' Writes the SQL text to a file chosen in dlgSave. Returns False when the dialog is cancelled.
    ''' </summary>
    Private Function SaveSQLFile() As Boolean

        ' dlgSave is shared with the result export, so its extension, filter and title are reset
        ' on every call. The last chosen file name carries over between the two uses.
        dlgSave.DefaultExt = ".sql"
        dlgSave.Filter = "SQL files (*.sql)|*.sql|All files (*.*)|*.*"
        dlgSave.Title = "Save SQL"
        If dlgSave.ShowDialog() <> DialogResult.OK Then Return False
        File.WriteAllText(dlgSave.FileName, Me.txtSQL.Text)
        mblnChanged = False
        Return True

    End Function

    Private Sub cmdViewGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdViewGrid.Click

        ' The two view buttons act as a pair of options; tmrCheckComplete_Tick reads their Checked
        ' state to choose between grid and file output.
        Me.cmdViewGrid.CheckState = CheckState.Checked
        Me.cmdViewFile.CheckState = CheckState.Unchecked

    End Sub

    Private Sub cmdViewFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdViewFile.Click

        Me.cmdViewGrid.CheckState = CheckState.Unchecked
        Me.cmdViewFile.CheckState = CheckState.Checked

    End Sub

#End Region

#Region "Dropdown functions"

    Private Sub mnuViewHideResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewHideResults.Click

        Me.splQuery.Panel2Collapsed = Not Me.splQuery.Panel2Collapsed

    End Sub

    Private Sub mnuViewHideSchema_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewHideSchema.Click

        Me.splMain.Panel1Collapsed = Not Me.splMain.Panel1Collapsed

    End Sub

    Private Sub mnuResultsSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuResultsSelectAll.Click

        Dim control As Control

        ' Uses the grid the context menu was opened on. When there is none, it falls back to the
        ' focused control, found by walking nested containers.
        If CType(CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip).SourceControl, DataGridView) Is Nothing Then
            control = FindFocussedControl(Me)
            If TypeOf control Is DataGridView Then CType(control, DataGridView).SelectAll()
        Else
            CType(CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip).SourceControl, DataGridView).SelectAll()
        End If

    End Sub

    Private Sub mnuResultsCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuResultsCopy.Click

        Dim control As Control

        ' Copies the selected cells in the clipboard format that the grid itself produces.
        If CType(CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip).SourceControl, DataGridView) Is Nothing Then
            control = FindFocussedControl(Me)
            If TypeOf control Is DataGridView Then Clipboard.SetDataObject(CType(control, DataGridView).GetClipboardContent)
        Else
            Clipboard.SetDataObject(CType(CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip).SourceControl, DataGridView).GetClipboardContent)
        End If

    End Sub

    Private Sub mnuTextSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTextSelectAll.Click

        Me.txtSQL.SelectAll()

    End Sub

    Private Sub mnuTextCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTextCopy.Click

        If Me.txtSQL.SelectedText <> "" Then Clipboard.SetText(Me.txtSQL.SelectedText, TextDataFormat.Text)

    End Sub

    Private Sub mnuTextCut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTextCut.Click

        If Me.txtSQL.SelectedText <> "" Then
            Clipboard.SetText(Me.txtSQL.SelectedText, TextDataFormat.Text)
            Me.txtSQL.SelectedText = ""
        End If

    End Sub

    Private Sub mnuTextPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTextPaste.Click

        ' Replaces the current selection with the clipboard text, or inserts it at the caret.
        Me.txtSQL.SelectedText = Clipboard.GetText

    End Sub

    Private Sub tvwSchema_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvwSchema.DoubleClick

        ' Level 1 is a table or view name and level 2 a column or parameter name; either is
        ' inserted at the caret. Root nodes and detail nodes are ignored.
        Select Case CType(sender, TreeView).SelectedNode.Level
            Case 1, 2
                txtSQL.SelectedText = CType(sender, TreeView).SelectedNode.Text
        End Select

    End Sub

    Private Sub mnuTextDelete_Click(sender As Object, e As EventArgs) Handles mnuTextDelete.Click

        ' With nothing selected it selects one character, so Delete removes the character after
        ' the caret.
        If txtSQL.SelectionLength = 0 Then txtSQL.SelectionLength = 1
        txtSQL.SelectedText = ""

    End Sub

#End Region

    ''' <summary>
    ''' Raised from the worker thread in SubProcess, so its handlers run on that thread.
    ''' </summary>
    Public Event ThreadComplete(ByVal pintResult As Integer)

End Class
