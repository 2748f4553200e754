Imports System.IO
Imports System.Text

''' <summary>
''' Catches exceptions that nothing else handles. Each one is written to UnhandledExceptionLog.txt,
''' and a picture of the screen at that moment to UnhandledException.png, both in the folder given
''' by GetApplicationPath; Help > Send Exception Report attaches the two files to an e-mail.
''' The application's UnhandledException event passes its exception to HandleException.
''' </summary>
Public Class UnhandledExceptionManager

    Private Const LOG_FILE As String = "UnhandledExceptionLog.txt"
    Private Const SCREENSHOT_FILE As String = "UnhandledException.png"

    Private Shared mblnHandling As Boolean = False

    ''' <summary>
    ''' The folder that holds the exception report: the program's folder when it can be written to,
    ''' otherwise the user's data folder.
    ''' </summary>
    Public Shared Function GetApplicationPath() As String
        Dim strPath As String = AppDomain.CurrentDomain.BaseDirectory

        If Not IsWritable(strPath) Then
            If gstrUserDataPath <> "" Then
                strPath = gstrUserDataPath
            Else
                strPath = Path.Combine(Path.GetTempPath, "LANBEZA")
                If Not Directory.Exists(strPath) Then Directory.CreateDirectory(strPath)
            End If
        End If

        Return strPath
    End Function

    Private Shared Function IsWritable(ByVal pstrPath As String) As Boolean
        Dim strTest As String = Path.Combine(pstrPath, "~write.tmp")
        Try
            File.WriteAllText(strTest, "")
            File.Delete(strTest)
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves the report and the screen picture, then tells the user where they are and how to send
    ''' them. An exception raised while doing so is not handled again.
    ''' </summary>
    Public Shared Sub HandleException(ByVal pexError As Exception)
        Dim strLog As String

        If mblnHandling Then Exit Sub
        mblnHandling = True
        Try
            ' The picture is taken first, while the screen still shows what led to the error.
            SaveScreenshot(Path.Combine(GetApplicationPath, SCREENSHOT_FILE))

            strLog = Path.Combine(GetApplicationPath, LOG_FILE)
            File.AppendAllText(strLog, ExceptionReport(pexError))

            MessageBox.Show("An unexpected error has occurred in Church Music Organiser." & Environment.NewLine & Environment.NewLine & _
                            If(pexError Is Nothing, "", pexError.Message & Environment.NewLine & Environment.NewLine) & _
                            "A report has been saved in " & strLog & "." & Environment.NewLine & _
                            "You can send it to the support team from the 'Help>Send Exception Report...' menu.", _
                            "Unexpected Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch
            ' Nothing more can be done: the report itself failed.
        Finally
            mblnHandling = False
        End Try
    End Sub

    ''' <summary>
    ''' The text written to the log for one exception: when, which program and system, then every
    ''' exception in the chain with its stack trace.
    ''' </summary>
    Private Shared Function ExceptionReport(ByVal pexError As Exception) As String
        Dim sbReport As New StringBuilder
        Dim exLoop As Exception = pexError

        sbReport.AppendLine(New String("-"c, 70))
        sbReport.AppendLine("Date and time:     " & Now.ToString("yyyy-MM-dd HH:mm:ss"))
        sbReport.AppendLine("Application:       " & Application.ProductName & " " & Application.ProductVersion)
        sbReport.AppendLine("Operating system:  " & Environment.OSVersion.ToString)
        sbReport.AppendLine("Runtime:           " & Environment.Version.ToString)
        sbReport.AppendLine("Database:          " & Path.Combine(gstrDBPath & "", gstrDBName & ""))
        sbReport.AppendLine()

        If exLoop Is Nothing Then
            sbReport.AppendLine("No exception details were passed.")
        End If
        Do While exLoop IsNot Nothing
            sbReport.AppendLine("Exception:         " & exLoop.GetType.FullName)
            sbReport.AppendLine("Message:           " & exLoop.Message)
            sbReport.AppendLine("Source:            " & exLoop.Source)
            If exLoop.TargetSite IsNot Nothing Then
                sbReport.AppendLine("Method:            " & exLoop.TargetSite.ToString)
            End If
            sbReport.AppendLine("Stack trace:")
            sbReport.AppendLine(exLoop.StackTrace)
            sbReport.AppendLine()
            exLoop = exLoop.InnerException
        Loop

        Return sbReport.ToString
    End Function

    ''' <summary>
    ''' Saves a picture of the whole desktop (every screen) as a PNG file.
    ''' </summary>
    Private Shared Sub SaveScreenshot(ByVal pstrFile As String)
        Dim rctBounds As Rectangle = Rectangle.Empty

        Try
            For Each scr As Screen In Screen.AllScreens
                rctBounds = Rectangle.Union(rctBounds, scr.Bounds)
            Next
            If rctBounds.Width = 0 Or rctBounds.Height = 0 Then Exit Sub

            Using bmpScreen As New Bitmap(rctBounds.Width, rctBounds.Height)
                Using g As Graphics = Graphics.FromImage(bmpScreen)
                    g.CopyFromScreen(rctBounds.Location, Point.Empty, rctBounds.Size)
                End Using
                bmpScreen.Save(pstrFile, Imaging.ImageFormat.Png)
            End Using
        Catch
            ' A missing picture must not stop the log being written.
        End Try
    End Sub

End Class
