' Builds PowerPoint output in two independent ways: it drives an installed PowerPoint through
' late-bound COM to show an existing presentation until its slide show ends, and it writes a new
' .pptx package by filling XML text templates from resources and zipping them with DotNetZip. The
' show path keeps the application and presentation in fields so that AbortPresentation can close
' them while the wait loop is pumping messages. The export path sets the widescreen flag first,
' because the coordinate converters read it while PPTXTextBox and PPTXLine emit each shape.
' PPTXTextBox also feeds the word and paragraph counters that end up in app.xml.
Imports Ionic.Zip

Public Class clsPowerpoint
    ''' <summary>
    ''' Raised only when RunPowerpointPresentation reaches its end normally. The early exits, the
    ''' outer error handler and the abort path all return without raising it.
    ''' </summary>
    Event Finished()
    ''' <summary>
    ''' Late-bound PowerPoint.Application object. It is held in a field so AbortPresentation can
    ''' quit it and the wait loop can see that it has been cleared.
    ''' </summary>
    Private mpptApp As Object
    ''' <summary>
    ''' The Presentation object returned by Presentations.Open, shared with AbortPresentation in the
    ''' same way as the application object.
    ''' </summary>
    Private mpptFile As Object
    ''' <summary>
    ''' Cached result of PowerPointVersion. The value -1 means not probed yet, 0 means the probe
    ''' failed, and any other value is the parsed Version property.
    ''' </summary>
    Private msngPowerPointVersion As Single = -1
    ''' <summary>
    ''' The zip being assembled. It exists only between the start of the build step in
    ''' CreatePPTXFile and the Dispose after saving.
    ''' </summary>
    Private mzipPPTX As ZipFile
    ''' <summary>
    ''' Running totals filled by ProcessWordCount for every text-box line, substituted into the
    ''' %wordcount% and %paracount% placeholders of app.xml.
    ''' </summary>
    Private mintWordCount As Integer
    Private mintParaCount As Integer
    ''' <summary>
    ''' Set at the start of CreatePPTXFile and read by ConvertXValue, ConvertYValue and the
    ''' slide-size choice, so it must be assigned before any shape markup is produced.
    ''' </summary>
    Private mblnWidescreen As Boolean = False

    ''' <summary>
    ''' Closes the presentation before quitting the application, then clears both fields. If this
    ''' runs from an event handled during the DoEvents loop in RunPowerpointPresentation, the loop
    ''' sees a cleared field and returns at once, so neither the Assistant restore nor Finished
    ''' happens. These InvokeMember calls have no Try of their own, so a COM failure here reaches
    ''' the caller.
    ''' </summary>
    Public Sub AbortPresentation()
        If mpptFile IsNot Nothing Then
            mpptFile.GetType.InvokeMember("Close", Reflection.BindingFlags.InvokeMethod, Nothing, mpptFile, Nothing)
            mpptFile = Nothing
        End If
        If mpptApp IsNot Nothing Then
            mpptApp.GetType.InvokeMember("Quit", Reflection.BindingFlags.InvokeMethod, Nothing, mpptApp, Nothing)
            mpptApp = Nothing
        End If
        ' Forces a collection so the dropped late-bound COM references are released now rather
        ' than at some later collection.
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Opens the file in a new PowerPoint instance and starts its slide show. It moves the show
    ''' window onto the screen at pintScreenIndex in Screen.AllScreens, then pumps Windows messages
    ''' until no slide-show window remains. Finally it closes everything down and raises Finished.
    ''' Any exception after PowerPoint is created goes to the outer handler, which shows a message
    ''' and returns. That includes an out-of-range screen index and AppActivate finding no window.
    ''' </summary>
    Public Sub RunPowerpointPresentation(ByVal pstrFilename As String, ByVal pintScreenIndex As Integer)
        Dim objAssistant As Object
        Dim blnAssistOn As Boolean
        Dim arrPowerPointSettings() As Object
        Dim propType As Type
        Dim objPresentations As Object
        Dim objSlideShowSettings As Object
        Dim objSlideShowWindow As Object
        Dim blnRunning As Boolean
        Dim objSlideShowWindows As Object

        ' PowerPointVersion returns 0 when PowerPoint could not be created, and the result is
        ' cached. On the very first call this test may itself start and quit a PowerPoint
        ' instance.
        If PowerPointVersion() = 0 Then
            'PowerPoint not installed
            If frmMDIMain.OverheadDisplayForm IsNot Nothing Then
                frmMDIMain.OverheadDisplayForm.Focus()
            End If
            MessageBox.Show("Unable to run PowerPoint presentation - PowerPoint is either not installed or the installation is damaged. Unable to create PowerPoint object.", "PowerPoint not installed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' A path chosen earlier can point to a file deleted since, so existence is checked before
        ' PowerPoint is started.
        If Not IO.File.Exists(pstrFilename) Then
            'Have selected a presentation file which has been deleted
            If frmMDIMain.OverheadDisplayForm IsNot Nothing Then
                frmMDIMain.OverheadDisplayForm.Focus()
            End If
            MessageBox.Show("Unable to find PowerPoint presentation.", "File not found", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If


        Try
            'Create the PowerPoint application
            ' PowerPoint is created late-bound from its ProgID, and every call goes through
            ' InvokeMember. No interop assembly is needed, but member names are checked only at
            ' run time.
            mpptApp = CreateObject("PowerPoint.Application")

            'Make visible
            ReDim arrPowerPointSettings(0)
            ' The same object array is reused as the argument list for every property set.
            ' SetProperty with one element assigns that element as the new value.
            arrPowerPointSettings(0) = True
            mpptApp.GetType.InvokeMember("Visible", Reflection.BindingFlags.SetProperty, Nothing, mpptApp, arrPowerPointSettings)
            arrPowerPointSettings(0) = 2 '2 = Normal, 1 = Minimized
            mpptApp.GetType.InvokeMember("WindowState", Reflection.BindingFlags.SetProperty, Nothing, mpptApp, arrPowerPointSettings)

            'Open the presentation
            objPresentations = mpptApp.GetType.InvokeMember("Presentations", Reflection.BindingFlags.GetProperty, Nothing, mpptApp, Nothing)
            ' Presentations.Open takes FileName, ReadOnly, Untitled and WithWindow in that order.
            ' WithWindow 0 opens the file without a normal editing window, so only the slide show
            ' appears.
            ReDim arrPowerPointSettings(3)
            arrPowerPointSettings(0) = pstrFilename
            arrPowerPointSettings(1) = 1
            arrPowerPointSettings(2) = Nothing
            arrPowerPointSettings(3) = 0
            mpptFile = objPresentations.GetType.InvokeMember("Open", Reflection.BindingFlags.InvokeMethod, Nothing, objPresentations, arrPowerPointSettings)

            'Run the presentation
            objSlideShowSettings = mpptFile.GetType.InvokeMember("SlideShowSettings", Reflection.BindingFlags.GetProperty, Nothing, mpptFile, Nothing)
            ' The array is shrunk back to one element because every following SetProperty call
            ' passes exactly one value.
            ReDim arrPowerPointSettings(0)
            arrPowerPointSettings(0) = -1 'msoTrue to have animations happen, msoFalse to ignore animations
            objSlideShowSettings.GetType.InvokeMember("ShowWithAnimation", Reflection.BindingFlags.SetProperty, Nothing, objSlideShowSettings, arrPowerPointSettings)
            objAssistant = Nothing
            ' Below version 14 the Assistant's current On state is saved in blnAssistOn and the
            ' Assistant is switched off for the show. The restore step after the loop uses the
            ' same version test, so objAssistant is only used where it was fetched here.
            If PowerPointVersion() < 14 Then
                objAssistant = mpptApp.GetType.InvokeMember("Assistant", Reflection.BindingFlags.GetProperty, Nothing, mpptApp, Nothing)
                blnAssistOn = objAssistant.GetType.InvokeMember("On", Reflection.BindingFlags.GetProperty, Nothing, objAssistant, Nothing)
                arrPowerPointSettings(0) = False 'Turn Office Assistant ON or OFF
                objAssistant.GetType.InvokeMember("On", Reflection.BindingFlags.SetProperty, Nothing, objAssistant, arrPowerPointSettings)
            End If
            ' SlideShowWindow exists only after Run has started the show, so the window
            ' positioning must come after this call.
            objSlideShowSettings.GetType.InvokeMember("Run", Reflection.BindingFlags.InvokeMethod, Nothing, objSlideShowSettings, Nothing)

            'Set the location of the presentation screen
            objSlideShowWindow = mpptFile.GetType.InvokeMember("SlideShowWindow", Reflection.BindingFlags.GetProperty, Nothing, mpptFile, Nothing)
            ' Screen bounds are in pixels, while the slide-show window's Left, Top, Width and
            ' Height are in points. Multiplying by 0.75 (72 points over 96 pixels) converts them.
            ' For example, a monitor at X = 1920 and 1280 pixels wide gives Left 1440 and Width
            ' 960.
            arrPowerPointSettings(0) = (Screen.AllScreens(pintScreenIndex).Bounds.X * 0.75)
            objSlideShowWindow.GetType.InvokeMember("Left", Reflection.BindingFlags.SetProperty, Nothing, objSlideShowWindow, arrPowerPointSettings)
            arrPowerPointSettings(0) = (Screen.AllScreens(pintScreenIndex).Bounds.Y * 0.75)
            objSlideShowWindow.GetType.InvokeMember("Top", Reflection.BindingFlags.SetProperty, Nothing, objSlideShowWindow, arrPowerPointSettings)
            arrPowerPointSettings(0) = (Screen.AllScreens(pintScreenIndex).Bounds.Width * 0.75)
            objSlideShowWindow.GetType.InvokeMember("Width", Reflection.BindingFlags.SetProperty, Nothing, objSlideShowWindow, arrPowerPointSettings)
            arrPowerPointSettings(0) = (Screen.AllScreens(pintScreenIndex).Bounds.Height * 0.75)
            objSlideShowWindow.GetType.InvokeMember("Height", Reflection.BindingFlags.SetProperty, Nothing, objSlideShowWindow, arrPowerPointSettings)

            'Set the focus to the slideshow window
            AppActivate("PowerPoint Slide Show")

            'Wait for slideshow to finish
            blnRunning = True
            Try
                Do While blnRunning
                    System.Windows.Forms.Application.DoEvents()
                    If mpptApp Is Nothing Then
                        Exit Sub
                    End If
                    If mpptFile Is Nothing Then
                        Exit Sub
                    End If
                    'Check whether still running (if cancel early)
                    objSlideShowWindows = mpptApp.GetType.InvokeMember("SlideShowWindows", Reflection.BindingFlags.GetProperty, Nothing, mpptApp, Nothing)
                    If CInt(objSlideShowWindows.GetType.InvokeMember("Count", Reflection.BindingFlags.GetProperty, Nothing, objSlideShowWindows, Nothing)) < 1 Then
                        'It's stopped
                        blnRunning = False
                    End If
                Loop
            Catch ex As Exception
                'Continue - user must have closed down the powerpoint
            End Try

            'Close down Office Assistant
            objSlideShowSettings = Nothing
            If PowerPointVersion() < 14 Then
                If blnAssistOn Then
                    arrPowerPointSettings(0) = True
                    objAssistant.GetType.InvokeMember("On", Reflection.BindingFlags.SetProperty, Nothing, objAssistant, arrPowerPointSettings)
                    arrPowerPointSettings(0) = False
                    objAssistant.GetType.InvokeMember("Visible", Reflection.BindingFlags.SetProperty, Nothing, objAssistant, arrPowerPointSettings)
                End If
            End If

            'Close down PowerPoint
            If mpptFile IsNot Nothing Then
                Try
                    mpptFile.GetType.InvokeMember("Close", Reflection.BindingFlags.InvokeMethod, Nothing, mpptFile, Nothing)
                Catch ex As Exception
                    'In case already got closed
                End Try
                mpptFile = Nothing
            End If
            If mpptApp IsNot Nothing Then
                Try
                    mpptApp.GetType.InvokeMember("Quit", Reflection.BindingFlags.InvokeMethod, Nothing, mpptApp, Nothing)
                Catch ex As Exception
                    'In case the application has already closed
                End Try
                mpptApp = Nothing
            End If
            GC.Collect()
        Catch ex As Exception
            If frmMDIMain.OverheadDisplayForm IsNot Nothing Then
                frmMDIMain.OverheadDisplayForm.Focus()
            End If
            MessageBox.Show("An error occurred while attempting to run the PowerPoint presentation." & Environment.NewLine & ex.Message, "PowerPoint Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        RaiseEvent Finished()
    End Sub

    ''' <summary>
    ''' Probes PowerPoint once per object by starting a separate instance, reading its Version text
    ''' through ValSng, and quitting it. Because a failure stores 0 and only -1 triggers a probe, a
    ''' failed probe is never retried: later calls return 0 straight away. RunPowerpointPresentation
    ''' compares the result with 14 to decide whether the Assistant calls are made.
    ''' </summary>
    Public Function PowerPointVersion() As Single
        Dim objPowerPoint As Object

        If msngPowerPointVersion <> -1 Then Return msngPowerPointVersion

        msngPowerPointVersion = 0
        Try
            objPowerPoint = CreateObject("PowerPoint.Application")
            msngPowerPointVersion = ValSng(objPowerPoint.GetType.InvokeMember("Version", Reflection.BindingFlags.GetProperty, Nothing, objPowerPoint, Nothing).ToString())
            objPowerPoint.GetType.InvokeMember("Quit", Reflection.BindingFlags.InvokeMethod, Nothing, objPowerPoint, Nothing)
            objPowerPoint = Nothing
        Catch ex As Exception
            'PowerPoint not installed
        End Try
        Return msngPowerPointVersion
    End Function

    ''' <summary>
    ''' ColorTranslator.FromOle reads an OLE colour with red in the low byte. Each channel is then
    ''' written as two hex digits in RRGGBB order, as srgbClr expects. For example, OLE 255 becomes
    ''' "FF0000" and OLE 16711680 becomes "0000FF".
    ''' </summary>
    Private Function ToRGBHex(ByVal pintOLEColor As Integer) As String
        Dim strReturn As String

        'Translate OLE to RGB
        strReturn = ColorTranslator.FromOle(pintOLEColor).R.ToString("X2") & ColorTranslator.FromOle(pintOLEColor).G.ToString("X2") & ColorTranslator.FromOle(pintOLEColor).B.ToString("X2")
        Return strReturn
    End Function

    ''' <summary>
    ''' Turns a horizontal slide position in points into EMU text. The 4:3 factor is 12700 EMU per
    ''' point; widescreen uses 17000. For example, the usual left edge 12 becomes 152400 at 4:3 and
    ''' 204000 in widescreen. The right edge 708 becomes 8991600 at 4:3, inside the 9144000 slide
    ''' width, and 12036000 in widescreen, inside 12192000.
    ''' </summary>
    Private Function ConvertXValue(ByVal psngValue As Single) As String
        Return Convert.ToInt32(psngValue * IIf(Not mblnWidescreen, 12700I, 17000I)).ToString
    End Function

    ''' <summary>
    ''' Vertical counterpart of ConvertXValue. Widescreen uses 14500 instead of 12700, so the same
    ''' value lands higher on the shorter slide. For example, y 100 gives 1270000 at 4:3 and 1450000
    ''' in widescreen.
    ''' </summary>
    Private Function ConvertYValue(ByVal psngValue As Single) As String
        Return Convert.ToInt32(psngValue * IIf(Not mblnWidescreen, 12700I, 14500I)).ToString
    End Function

    ''' <summary>
    ''' DrawingML font sizes are in hundredths of a point, so 31.68 becomes "3168". Convert.ToInt32
    ''' rounds to the nearest whole number.
    ''' </summary>
    Private Function ConvertFontSize(ByVal psngValue As Single) As String
        Return Convert.ToInt32(psngValue * 100I).ToString
    End Function

    ''' <summary>
    ''' Asks for a target file, then builds one slide per entry in pintSongs. Entries below -3 are
    ''' skipped, -1 makes a plain blank slide, -2 and -3 become dummy songs carrying that ID, and
    ''' any other value is loaded as a song. A loaded song gives one slide per entry of its verse
    ''' sequence. pstrExtra is read by the same index as pintSongs, so it must be at least as long.
    ''' Parts are written to a temp folder, added to the zip, and the zip is saved only when every
    ''' step succeeded.
    ''' </summary>
    Public Sub CreatePPTXFile(ByRef pintSongs() As Integer, ByRef pstrExtra() As String, ByVal pblnWidescreen As Boolean)
        Dim intCopyrightPos As Integer
        Dim intImageIndex As Integer
        Dim blnItalic As Boolean
        Dim blnOutline As Boolean
        Dim blnShadow As Boolean
        Dim sngCopyrightFontSize As Single

        ' Must be set before any ConvertXValue or ConvertYValue call, because both read the field.
        mblnWidescreen = pblnWidescreen

        Dim strTempFolder As String = ""
        Dim dlgProperties As New SaveFileDialog
        Dim strFilename As String = ""
        Dim intSlideNumber As Integer
        Dim blnCancel As Boolean = False
        Dim intSongIndex As Integer
        Dim intLoop1 As Integer
        Dim strImages() As String
        ' Used only for MeasureString, so every measured width and height below is in pixels for
        ' the main form's device, not in slide units.
        Dim objGraphics As Graphics = Graphics.FromHwnd(frmMDIMain.Handle)
        Dim intBackColour As Integer
        Dim intGradientColour As Integer
        Dim intGradientDirection As ColourShadeDirection
        Dim bisImageType As BackgroundImageType = BackgroundImageType.Song

        'Set mouse-pointer to hour-glass
        Cursor.Current = Cursors.WaitCursor

        'Get the save file name
        dlgProperties.Title = "PowerPoint File"
        dlgProperties.DefaultExt = ".pptx"
        dlgProperties.OverwritePrompt = True
        dlgProperties.CheckPathExists = True
        dlgProperties.Filter = "All Files (*.*)|*.*|PPTX Files (*.pptx)|*.pptx"
        dlgProperties.FilterIndex = 2
        dlgProperties.AddExtension = True
        dlgProperties.FileName = "overheads"
        ' A cancelled dialog or empty name skips the whole export; nothing is created or written.
        If dlgProperties.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel AndAlso dlgProperties.FileName <> "" Then
            strFilename = dlgProperties.FileName
            dlgProperties.Dispose()
            dlgProperties = Nothing

            ' strImages lists the distinct background image file names in first-use order. The
            ' file at position i is stored in the package as image(i+1). Its single starting
            ' element is Nothing, which VB string comparison treats as equal to "".
            ReDim strImages(0)

            'Set mouse-pointer to hour-glass
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            Try
                'Create the powerpoint zip file
                mzipPPTX = New ZipFile

                'Set zip file details
                mzipPPTX.CompressionLevel = Ionic.Zlib.CompressionLevel.BestCompression

                'Set filename details
                strTempFolder = System.IO.Path.GetTempPath()
                ' CreateDirectory does nothing if the folder already exists. The folder is then
                ' cleared with DeleteFilesInFolder before any part is written into it.
                System.IO.Directory.CreateDirectory(System.IO.Path.Combine(strTempFolder, "pptxfile"))
                DeleteFilesInFolder(System.IO.Path.Combine(strTempFolder, "pptxfile"))

                ' Each template carries markers. "***" marks where repeated entries are inserted,
                ' and every insertion writes its entry followed by a fresh "***" so the next one
                ' lands after it. "###" plays the same role for image content types. All markers
                ' are stripped just before each part is written.
                Dim strContentTypes As String = My.Resources.Resources.pptx_Content_Types.ToString
                Dim strAppContent As String = My.Resources.Resources.pptx_docProps_app.ToString
                Dim strCoreContent As String = My.Resources.Resources.pptx_docProps_core.ToString
                Dim strPresRelsContent As String = My.Resources.Resources.pptx_ppt_rels_presentation_xml.ToString
                Dim strPresContent As String = My.Resources.Resources.pptx_ppt_presentation.ToString

                'Add slides - starts at 256 for the ID and 6 for the relationship ID
                intSlideNumber = 1
                ' Skipped entries do not advance intSlideNumber, so slide files, IDs and
                ' relationship IDs stay consecutive. For example, slide 3 becomes slide3.xml with
                ' sldId 258 and rId8.
                For intSongIndex = 0 To pintSongs.Length - 1

                    If pintSongs(intSongIndex) >= -3 Then 'Don't run any bible quick links

                        ' Each slide, blank or not, is registered in four places: a content-type
                        ' override, a sldId in presentation.xml, a relationship in
                        ' presentation.xml.rels and a title entry in app.xml. All four use the
                        ' same slide number.
                        If pintSongs(intSongIndex) = -1 Then
                            'Blank slide
                            strContentTypes = strContentTypes.Replace("***", "<Override PartName=""/ppt/slides/slide" & intSlideNumber.ToString & ".xml"" ContentType=""application/vnd.openxmlformats-officedocument.presentationml.slide+xml""/>***")
                            strPresContent = strPresContent.Replace("***", "<p:sldId id=""" & (intSlideNumber + 255).ToString & """ r:id=""rId" & (intSlideNumber + 5).ToString & """/>***")
                            strPresRelsContent = strPresRelsContent.Replace("***", "<Relationship Id=""rId" & (intSlideNumber + 5).ToString & """ Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/slide"" Target=""slides/slide" & intSlideNumber.ToString & ".xml""/>***")
                            strAppContent = strAppContent.Replace("***", "<vt:lpstr>Slide " & intSlideNumber.ToString & "</vt:lpstr>***")

                            'Add slide for this song
                            System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slide" & intSlideNumber.ToString & ".xml"), My.Resources.Resources.pptx_ppt_slides_blackslide)
                            ' The blank slide's relationships are the template with its marker
                            ' removed, so no image relationship is added.
                            System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slide" & intSlideNumber.ToString & ".xml.rels"), My.Resources.Resources.pptx_ppt_slides_rels_slide.Replace("***", ""))

                            mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slide" & intSlideNumber.ToString & ".xml"), "ppt\slides")
                            mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slide" & intSlideNumber.ToString & ".xml.rels"), "ppt\slides\_rels")

                            intSlideNumber += 1

                        Else
                            Dim objSong As clsSong
                            Dim objMessage As clsCustomMessage = Nothing
                            Dim strTitle As String
                            Dim strCopyright As String
                            Dim intTitlePosY2 As Integer
                            Dim intAuthorTextBoxHeight As Integer
                            Dim intTitleBottom As Integer
                            Dim intContentPosY2 As Integer
                            Dim strVerses() As String
                            Dim intVerseNumber As Integer
                            Dim blnFinished As Boolean
                            Dim strContentVerse As String
                            Dim strVerseLines() As String
                            Dim intMaxWidth As Integer
                            Dim strLongestLine As String = ""
                            Dim fntMain As Font = Nothing
                            Dim strSlideContent As String = ""
                            Dim strSlideRelsContent As String = ""
                            ' Layout is measured on a virtual 1280-pixel-wide slide. The height is
                            ' 1280 divided by the ratio: about 819 at 4:3 and 720 in widescreen.
                            ' Widescreen width then becomes 2048. sngTextScale uses the unscaled
                            ' 1280, giving about 0.792 at 4:3 and 0.66 in widescreen, and turns
                            ' measured font sizes into slide font sizes.
                            Dim intPresWidth As Integer = 1280
                            Dim intPresHeight As Integer = intPresWidth / IIf(mblnWidescreen, 1.7777777777777777, 1.56293)
                            Dim intFontSize As Integer
                            Dim sngTextScale As Single = (307.2 / ((intPresWidth * IIf(mblnWidescreen, 1.2, 1)) / 3.3))
                            ' Every measured pixel height is divided by this before ConvertYValue.
                            ' For example, 819 / 1.543235 gives about 530.7, which ConvertYValue
                            ' turns into about 6,740,000 EMU at 4:3.
                            Dim sngLineHeight As Single = 1.543235
                            Dim intObjectID As Integer
                            Dim intTextBoxID As Integer
                            Dim intLineID As Integer
                            Dim strFont As String = ""
                            Dim intTextColour As Integer = 0

                            intPresWidth = intPresWidth * IIf(mblnWidescreen, 1.6, 1)

                            'Get the objects in this song (or dummy song for non-song items)
                            objSong = New clsSong

                            bisImageType = BackgroundImageType.Song
                            'Check whether a quick song or bible chapter
                            If pintSongs(intSongIndex) < -1 Then
                                'Bible quick selection
                                objSong.SongID = pintSongs(intSongIndex)
                            Else
                                objSong.LoadRecord(pintSongs(intSongIndex))
                            End If


                            objSong.PopulateVerseHoldingArea()
                            ' The stored sequence is replaced by the comma-split UniqueVerses when
                            ' DisplayOrder is empty, so each verse then appears once, in that
                            ' order.
                            strVerses = objSong.Sequence
                            If objSong.DisplayOrder = "" Then
                                strVerses = objSong.UniqueVerses.Split(","c)
                            End If

                            ' The background starts from the "Default" settings. It is replaced by
                            ' the Bible, custom message or Song settings only when that source's
                            ' UseDefault is False.
                            intBackColour = INIFile.OHD.Backgrounds("Default").BackColor
                            intGradientColour = INIFile.OHD.Backgrounds("Default").GradientColor
                            intGradientDirection = INIFile.OHD.Backgrounds("Default").GradientDirection
                            If objSong.DisplayingBible Then
                                bisImageType = BackgroundImageType.Bible
                                objSong.AuthorWords = CurrentBibleDescription
                                If INIFile.OHD.Backgrounds("Bible").UseDefault = False Then
                                    intBackColour = INIFile.OHD.Backgrounds("Bible").BackColor
                                    intGradientColour = INIFile.OHD.Backgrounds("Bible").GradientColor
                                    intGradientDirection = INIFile.OHD.Backgrounds("Bible").GradientDirection
                                End If
                            ElseIf objSong.DisplayingCustom Then
                                objMessage = New clsCustomMessage
                                objMessage.LoadRecord(objSong.CustomMessageID)
                                objMessage.FontContent.SetDefaults = INIFile.OHD.Fonts("Default")
                                bisImageType = BackgroundImageType.Custom
                                If objMessage.Background.UseDefault = False Then
                                    intBackColour = objMessage.Background.BackColor
                                    intGradientColour = objMessage.Background.GradientColor
                                    intGradientDirection = objMessage.Background.GradientDirection
                                End If
                            Else
                                If INIFile.OHD.Backgrounds("Song").UseDefault = False Then
                                    intBackColour = INIFile.OHD.Backgrounds("Song").BackColor
                                    intGradientColour = INIFile.OHD.Backgrounds("Song").GradientColor
                                    intGradientDirection = INIFile.OHD.Backgrounds("Song").GradientDirection
                                End If
                                ' Only real songs with a positive ID are passed to
                                ' gcUpdateCCLI.Add.
                                If objSong.SongID > 0 Then gcUpdateCCLI.Add(objSong.SongID, False, False, True, False, False)
                            End If

                            'Calculate copyright size (used for song borders)
                            strCopyright = ""
                            intTitlePosY2 = 0
                            If objSong.SongID > 0 Then
                                Dim intCopyrightLines As Integer = 0
                                If Not objSong.DisplayingBible Then
                                    If Not objSong.DisplayingCustom Then
                                        If INIFile.OHD.CopyrightOptions.IncludeSongTitle Then
                                            strCopyright &= objSong.Title.Trim & Environment.NewLine & objSong.DisplayAuthor
                                            intCopyrightLines += 2
                                        End If
                                    End If
                                End If
                                If objSong.DisplayCopyright <> "" Then
                                    strCopyright &= IIf(strCopyright.Trim = "", "", Environment.NewLine).ToString & objSong.DisplayCopyright
                                    intCopyrightLines += 1
                                End If
                                If Not objSong.DisplayingBible Then
                                    If Not objSong.DisplayingCustom Then
                                        ' ToString("#") gives "" for 0, so a song without a CCLI
                                        ' number gets no number line.
                                        If INIFile.OHD.CopyrightOptions.IncludeCCLISongNumber And objSong.CCLINumber.ToString("#").Trim <> "" Then
                                            strCopyright &= IIf(strCopyright.Trim = "", "", Environment.NewLine) & "CCLI Song number " & objSong.CCLINumber.ToString("#")
                                            intCopyrightLines += 1
                                        End If
                                    End If
                                End If

                                If Not objSong.Copyright.ToUpper.Contains("PUBLIC DOMAIN") Then
                                    If Not objSong.DisplayingBible And Not objSong.DisplayingCustom Then
                                        If INIFile.CCLI.OutputFormat = "" Then
                                            strCopyright &= IIf(strCopyright.Trim = "", "", Environment.NewLine) & "CCLI Licence # " & INIFile.CCLI.Number
                                        Else
                                            ' A configured OutputFormat replaces the default
                                            ' wording, with "<#>" standing for the licence number.
                                            strCopyright &= IIf(strCopyright.Trim = "", "", Environment.NewLine) & INIFile.CCLI.OutputFormat.Replace("<#>", INIFile.CCLI.Number)
                                        End If
                                        intCopyrightLines += 1
                                    End If
                                End If

                                intTitlePosY2 = intCopyrightLines * 20 + 15

                            End If

                            'Add each verse
                            intVerseNumber = 0
                            blnFinished = False
                            ' The body always runs at least once and emits one slide per element
                            ' of strVerses. intSlideNumber advances on every pass.
                            Do
                                strContentTypes = strContentTypes.Replace("***", "<Override PartName=""/ppt/slides/slide" & intSlideNumber.ToString & ".xml"" ContentType=""application/vnd.openxmlformats-officedocument.presentationml.slide+xml""/>***")
                                strPresContent = strPresContent.Replace("***", "<p:sldId id=""" & (intSlideNumber + 255).ToString & """ r:id=""rId" & (intSlideNumber + 5).ToString & """/>***")
                                strPresRelsContent = strPresRelsContent.Replace("***", "<Relationship Id=""rId" & (intSlideNumber + 5).ToString & """ Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/slide"" Target=""slides/slide" & intSlideNumber.ToString & ".xml""/>***")
                                strAppContent = strAppContent.Replace("***", "<vt:lpstr>Slide " & intSlideNumber.ToString & "</vt:lpstr>***")

                                'Start the slide at 1 each time
                                intObjectID = 2
                                intTextBoxID = 1
                                intLineID = 1
                                Dim blnFirstVerse As Boolean = False

                                strContentVerse = objSong.GetVerse(strVerses(intVerseNumber))

                                'Split so can get longest line of text
                                strVerseLines = System.Text.RegularExpressions.Regex.Split(strContentVerse, Environment.NewLine)

                                If intVerseNumber = 0 Then
                                    blnFirstVerse = True
                                End If

                                strTitle = objSong.Title.Trim
                                If objSong.DisplayingBible Then
                                    ' For Bible content the title changes per verse, taken from
                                    ' VerseTitle for the same index.
                                    strTitle = objSong.VerseTitle(intVerseNumber)
                                End If

                                'Longest line calculations (for font size)
                                intMaxWidth = 0
                                Dim sngContentScaling As Single
                                For Each objLyricSection As clsLyricSection In gcLyric.Sections
                                    If objSong.VerseLyricName(objSong.SelectPage(strVerses(intVerseNumber))) = objLyricSection.Name.ToString Then
                                        blnItalic = INIFile.OHD.Fonts(objLyricSection.Name).GetItalic
                                        fntMain = New Font(INIFile.OHD.Fonts(objLyricSection.Name).GetFontName, 10, If(blnItalic, FontStyle.Italic, CType(Nothing, System.Drawing.FontStyle)))
                                        blnOutline = INIFile.OHD.Fonts(objLyricSection.Name).GetOutline
                                        blnShadow = INIFile.OHD.Fonts(objLyricSection.Name).GetShadow
                                    End If
                                Next
                                If objSong.DisplayingBible Then
                                    blnItalic = INIFile.OHD.Fonts("Bible").GetItalic
                                    fntMain = New Font(INIFile.OHD.Fonts("Bible").GetFontName, 10, If(blnItalic, FontStyle.Italic, CType(Nothing, System.Drawing.FontStyle)))
                                    blnOutline = INIFile.OHD.Fonts("Bible").GetOutline
                                    blnShadow = INIFile.OHD.Fonts("Bible").GetShadow
                                End If
                                If objSong.DisplayingCustom Then
                                    blnItalic = objMessage.FontContent.GetItalic
                                    fntMain = New Font(objMessage.FontContent.GetFontName, 10, If(blnItalic, FontStyle.Italic, CType(Nothing, System.Drawing.FontStyle)))
                                    blnOutline = objMessage.FontContent.GetOutline
                                    blnShadow = objMessage.FontContent.GetShadow
                                End If
                                For intLoop1 = 0 To strVerseLines.Length - 1
                                    If objGraphics.MeasureString(strVerseLines(intLoop1), fntMain).Width > intMaxWidth Then
                                        intMaxWidth = Convert.ToInt32(objGraphics.MeasureString(strVerseLines(intLoop1), fntMain).Width)
                                        strLongestLine = strVerseLines(intLoop1)
                                    End If
                                Next

                                ' The slide relationship template keeps its "***" marker until an
                                ' image relationship is inserted or the marker is stripped on
                                ' save.
                                strSlideRelsContent = My.Resources.Resources.pptx_ppt_slides_rels_slide
                                strSlideContent = "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" & Environment.NewLine
                                strSlideContent &= "<p:sld xmlns:a=""http://schemas.openxmlformats.org/drawingml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships"" xmlns:p=""http://schemas.openxmlformats.org/presentationml/2006/main"">"
                                strSlideContent &= "<p:cSld>"
                                'Add the background
                                Dim strImage As String = ""
                                ' pstrExtra for this entry is passed to GetImageName. For a custom
                                ' message with its own background, an image that equals what
                                ' GetImageName returns with no extra value is dropped, so the
                                ' message's colours are used instead.
                                strImage = GetImageName(bisImageType, strVerses(intVerseNumber), pstrExtra(intSongIndex)).Trim
                                If objSong.DisplayingCustom Then
                                    If Not objMessage.Background.UseDefault Then
                                        If strImage = GetImageName(bisImageType, strVerses(intVerseNumber), "") Then strImage = ""
                                    End If
                                End If

                                If strImage <> "" Then
                                    Dim strExtension As String = System.IO.Path.GetExtension(strImage).ToLower.Replace(".", "")
                                    ' Extensions other than jpg and jpeg need a Default
                                    ' content-type entry, inserted once at the "###" marker.
                                    If strExtension <> "jpg" And strExtension <> "jpeg" And Not strContentTypes.Contains("<Default Extension=""" & strExtension & """") Then
                                        'Have to add the extension to the contents type
                                        strContentTypes = strContentTypes.Replace("###", "<Default Extension=""" & strExtension & """ ContentType=""image/" & strExtension & """/>###")
                                    End If
                                    ' Each image file is copied into the package once. The first
                                    ' goes to image1 with its original extension. A later distinct
                                    ' file grows strImages by one and takes the next number, so a
                                    ' second new file becomes image2.
                                    If strImages(0) = "" Then
                                        strImages(0) = strImage
                                        System.IO.File.Copy(System.IO.Path.Combine(INIFile.ImagePath, strImage), System.IO.Path.Combine(strTempFolder, "pptxfile", "image1" & System.IO.Path.GetExtension(strImage)))
                                        mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "image1" & System.IO.Path.GetExtension(strImage)), "ppt\media")
                                    Else
                                        Dim blnFound As Boolean = False
                                        For intLoop1 = 0 To strImages.Length - 1
                                            If strImages(intLoop1) = strImage Then
                                                blnFound = True
                                            End If
                                        Next
                                        If Not blnFound Then
                                            ReDim Preserve strImages(strImages.Length)
                                            strImages(strImages.Length - 1) = strImage
                                            System.IO.File.Copy(System.IO.Path.Combine(INIFile.ImagePath, strImage), System.IO.Path.Combine(strTempFolder, "pptxfile", "image" & strImages.Length.ToString & System.IO.Path.GetExtension(strImage)))
                                            mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "image" & strImages.Length.ToString & System.IO.Path.GetExtension(strImage)), "ppt\media")
                                        End If
                                    End If
                                    ' Looks up the image's position again so that reused images
                                    ' point at the media file already added rather than a new
                                    ' copy.
                                    For intLoop1 = 0 To strImages.Length - 1
                                        If strImages(intLoop1) = strImage Then
                                            intImageIndex = intLoop1 + 1
                                        End If
                                    Next
                                    ' The relationship ID rId2 must match the r:embed value in the
                                    ' background markup that follows.
                                    strSlideRelsContent = strSlideRelsContent.Replace("***", "<Relationship Id=""rId2"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/image"" Target=""../media/image" & intImageIndex.ToString & System.IO.Path.GetExtension(strImage) & """/>")
                                    strSlideContent &= "<p:bg><p:bgPr><a:blipFill dpi=""0"" rotWithShape=""1""><a:blip r:embed=""rId2"" cstate=""print""/><a:srcRect/><a:stretch><a:fillRect/></a:stretch></a:blipFill><a:effectLst/></p:bgPr></p:bg>"
                                ElseIf intGradientColour <> intBackColour Then
                                    ' The gradient runs from the back colour at position 0 to the
                                    ' gradient colour at position 100000. Angles in a:lin are in
                                    ' 60000ths of a degree, so 5400000 is 90°, 2700000 is 45° and
                                    ' 8100000 is 135°. A direction matching none of the cases
                                    ' writes no a:lin element.
                                    strSlideContent &= "<p:bg><p:bgPr><a:gradFill flip=""none"" rotWithShape=""1""><a:gsLst><a:gs pos=""0""><a:srgbClr val=""" & ToRGBHex(intBackColour) & """/></a:gs><a:gs pos=""100000""><a:srgbClr val=""" & ToRGBHex(intGradientColour) & """/></a:gs></a:gsLst>"
                                    Select Case intGradientDirection
                                        Case ColourShadeDirection.Vertical : strSlideContent &= "<a:lin ang=""5400000"" scaled=""1""/>"
                                        Case ColourShadeDirection.Horizontal : strSlideContent &= "<a:lin ang=""0"" scaled=""1""/>"
                                        Case ColourShadeDirection.DiagonalBwd : strSlideContent &= "<a:lin ang=""2700000"" scaled=""1""/>"
                                        Case ColourShadeDirection.DiagonalFwd : strSlideContent &= "<a:lin ang=""8100000"" scaled=""1""/>"
                                    End Select
                                    strSlideContent &= "<a:tileRect/></a:gradFill><a:effectLst/></p:bgPr></p:bg>"
                                Else
                                    ' Equal back and gradient colours make a solid fill.
                                    strSlideContent &= "<p:bg><p:bgPr><a:solidFill><a:srgbClr val=""" & ToRGBHex(intBackColour) & """/></a:solidFill><a:effectLst/></p:bgPr></p:bg>"
                                End If

                                strSlideContent &= "<p:spTree><p:nvGrpSpPr><p:cNvPr id=""1"" name=""""/><p:cNvGrpSpPr/><p:nvPr/></p:nvGrpSpPr><p:grpSpPr><a:xfrm><a:off x=""0"" y=""0""/><a:ext cx=""0"" cy=""0""/><a:chOff x=""0"" y=""0""/><a:chExt cx=""0"" cy=""0""/></a:xfrm></p:grpSpPr>"

                                intTitleBottom = 0
                                intAuthorTextBoxHeight = 0
                                ' Title, author and separator only appear for items with a
                                ' positive SongID. intTitleBottom and intAuthorTextBoxHeight stay
                                ' 0 otherwise, so the content box starts at the top.
                                If objSong.SongID > 0 Then
                                    'TITLE SLIDE
                                    'Get details
                                    Dim fntTitle As clsSettings.clsFontInfo = INIFile.OHD.Fonts("Title")
                                    Dim fntAuthor As clsSettings.clsFontInfo = INIFile.OHD.Fonts("Author")
                                    Dim sintTitleColour As Integer = INIFile.OHD.Colours("Title")
                                    Dim sintAuthorColour As Integer = INIFile.OHD.Colours("Author")
                                    Dim phorizTitleAlign As AlignmentOptions = INIFile.OHD.Alignment("Song.Title").Horizontal
                                    If objSong.DisplayingBible Then
                                        fntTitle = INIFile.OHD.Fonts("Bible.Title")
                                        fntAuthor = INIFile.OHD.Fonts("Bible.Version")
                                        sintTitleColour = INIFile.OHD.Colours("Bible.Title")
                                        sintAuthorColour = INIFile.OHD.Colours("Bible.Version")
                                        phorizTitleAlign = INIFile.OHD.Alignment("Bible.Title").Horizontal
                                    End If
                                    If objSong.DisplayingCustom Then
                                        fntTitle = objMessage.FontTitle
                                        fntAuthor = objMessage.FontSubtitle
                                        sintTitleColour = objMessage.ColorTitle
                                        sintAuthorColour = objMessage.ColorSubtitle
                                        phorizTitleAlign = INIFile.OHD.Alignment("CustomMessage.Title").Horizontal
                                    End If

                                    ' Songs show the title when TitleDisplay is "On", or when it
                                    ' is "First" and this is the first verse. Bible content always
                                    ' shows it, and custom messages show it when the title is
                                    ' non-empty.
                                    If (Not objSong.DisplayingBible And Not objSong.DisplayingCustom And (INIFile.OHD.TitleDisplay = "On" Or (INIFile.OHD.TitleDisplay = "First" And blnFirstVerse))) Or objSong.DisplayingBible Or (objSong.DisplayingCustom And objSong.Title <> "") Then
                                        'Title
                                        fntMain = New Font(fntTitle.GetFontName, INIFile.OHD.TitleMinFontSize)
                                        Dim sngScaling As Single = sngTextScale
                                        If INIFile.OHD.TitleMinFontSize <> INIFile.OHD.TitleMaxFontSize Then
                                            Do Until objGraphics.MeasureString(objSong.Title, fntMain).Width + 66 > intPresWidth
                                                fntMain = New Font(fntTitle.GetFontName, fntMain.SizeInPoints + 2)
                                                If fntMain.SizeInPoints >= INIFile.OHD.TitleMaxFontSize Then Exit Do
                                            Loop
                                            fntMain = New Font(fntTitle.GetFontName, fntMain.SizeInPoints - 2)
                                        Else
                                            sngScaling = 1
                                        End If
                                        ' The height of "X" in the chosen title font becomes the
                                        ' title box height. It is also the offset for the author
                                        ' box, the separator line and the content box.
                                        intTitleBottom = Convert.ToInt32(objGraphics.MeasureString("X", fntMain).Height)
                                        intCopyrightPos = 1
                                        ' intCopyrightPos is a method-level variable set to 1
                                        ' here. The author step reads it to decide whether to
                                        ' place its box under a title.
                                        strSlideContent &= PPTXTextBox(intObjectID, intTextBoxID, 12, 0, 696, intTitleBottom / sngLineHeight, fntTitle.GetFontName, fntMain.SizeInPoints * sngScaling, True, fntTitle.GetItalic, fntTitle.GetShadow, fntTitle.GetOutline, sintTitleColour, phorizTitleAlign, AlignmentOptions.VerticalAlignTop, strTitle)
                                        intObjectID += 1
                                        intTextBoxID += 1
                                    End If

                                    If (Not objSong.DisplayingBible And Not objSong.DisplayingCustom And (INIFile.OHD.AuthorDisplay = "On" Or (INIFile.OHD.AuthorDisplay = "First" And blnFirstVerse))) Or objSong.DisplayingBible Or (objSong.DisplayingCustom And objSong.AuthorWords <> "") Then
                                        'Author
                                        fntMain = New Font(fntAuthor.GetFontName, 14)
                                        ' The author block is always measured at 14 points. Its
                                        ' height is added to the title height to place the
                                        ' separator line and the lyrics below it.
                                        intAuthorTextBoxHeight = Convert.ToInt32(objGraphics.MeasureString(objSong.DisplayAuthor, fntMain).Height)
                                        ' The top is 0 when intCopyrightPos is still 0, and
                                        ' otherwise just under the title bottom. The height value
                                        ' passed is the combined title-plus-author height.
                                        strSlideContent &= PPTXTextBox(intObjectID, intTextBoxID, 12, IIf(intCopyrightPos = 0, 0.0, (intTitleBottom / sngLineHeight) - 1), 696, ((intTitleBottom + intAuthorTextBoxHeight) / sngLineHeight) - 1, fntAuthor.GetFontName, 14 * sngTextScale, True, fntAuthor.GetItalic, fntAuthor.GetShadow, fntAuthor.GetOutline, sintAuthorColour, phorizTitleAlign, AlignmentOptions.VerticalAlignTop, objSong.DisplayAuthor)
                                        intObjectID += 1
                                        intTextBoxID += 1
                                        intCopyrightPos = IIf(intCopyrightPos = 1, 3, 2)
                                    End If

                                    'Add separator line
                                    If (Not objSong.DisplayingBible And Not objSong.DisplayingCustom And INIFile.OHD.TitleLine("Song") And (INIFile.OHD.TitleDisplay = "On" Or (INIFile.OHD.TitleDisplay = "First" And blnFirstVerse) Or (INIFile.OHD.AuthorDisplay = "On" Or (INIFile.OHD.AuthorDisplay = "First" And blnFirstVerse)))) Or (objSong.DisplayingBible And INIFile.OHD.TitleLine("Bible")) Or (objSong.DisplayingCustom And INIFile.OHD.TitleLine("CustomMessage") And strTitle.Trim & objSong.DisplayAuthor.Trim <> "") Then
                                        strSlideContent &= PPTXLine(intObjectID, intLineID, 18.29, (intTitleBottom + intAuthorTextBoxHeight + 2) / sngLineHeight, 708, (intTitleBottom + intAuthorTextBoxHeight + 2) / sngLineHeight, INIFile.OHD.Colours("Author"))
                                        intObjectID += 1
                                        intLineID += 1
                                    End If
                                End If

                                'Add the content
                                Dim phorizAlign As AlignmentOptions = INIFile.OHD.Alignment("Song").Horizontal
                                Dim pvertAlign As AlignmentOptions = INIFile.OHD.Alignment("Song").Vertical
                                For Each objLyricSection As clsLyricSection In gcLyric.Sections
                                    If objSong.VerseLyricName(objSong.SelectPage(strVerses(intVerseNumber))) = objLyricSection.Name.ToString Then
                                        strFont = INIFile.OHD.Fonts(objLyricSection.Name).GetFontName
                                        intTextColour = INIFile.OHD.Colours(objLyricSection.Name)
                                    End If
                                Next
                                If objSong.DisplayingBible Then
                                    strFont = INIFile.OHD.Fonts("Bible").GetFontName
                                    intTextColour = INIFile.OHD.Colours("Bible")
                                    phorizAlign = INIFile.OHD.Alignment("Bible").Horizontal
                                    pvertAlign = INIFile.OHD.Alignment("Bible").Vertical
                                End If
                                If objSong.DisplayingCustom Then
                                    strFont = objMessage.FontContent.GetFontName
                                    intTextColour = objMessage.ColorContent
                                    phorizAlign = INIFile.OHD.Alignment("CustomMessage").Horizontal
                                    pvertAlign = INIFile.OHD.Alignment("CustomMessage").Vertical
                                End If

                                'Locate the largest font size that will fit
                                intFontSize = INIFile.OHD.MinFontSize
                                sngContentScaling = sngTextScale
                                If INIFile.OHD.MaxFontSize <> INIFile.OHD.MinFontSize Then
                                    If INIFile.OHD.MinFontSize = 0 Then intFontSize = 1
                                    fntMain = New Font(strFont, intFontSize, If(blnItalic, FontStyle.Italic, FontStyle.Regular))
                                    Do Until objGraphics.MeasureString(strLongestLine, fntMain).Width + 200 > intPresWidth
                                        intFontSize += 1
                                        If intFontSize >= INIFile.OHD.MaxFontSize + 1 Then Exit Do
                                        fntMain = New Font(strFont, intFontSize, If(blnItalic, FontStyle.Italic, FontStyle.Regular))
                                    Loop
                                    intFontSize -= 1
                                Else
                                    sngContentScaling = 1
                                End If

                                fntMain = New Font(strFont, intFontSize, If(blnItalic, FontStyle.Italic, FontStyle.Regular))
                                Do Until objGraphics.MeasureString(strContentVerse, fntMain, intPresWidth).Height <= intPresHeight - (intTitlePosY2 + intTitleBottom + intAuthorTextBoxHeight)
                                    intFontSize -= 1
                                    fntMain = New Font(strFont, intFontSize, If(blnItalic, FontStyle.Italic, FontStyle.Regular))
                                Loop

                                'MAIN LYRICS
                                intContentPosY2 = objGraphics.MeasureString(strContentVerse, fntMain, intPresWidth).Height

                                'SONG COPYRIGHT
                                If objSong.SongID > 0 And Not objSong.DisplayingBible Then
                                    'Fit the copyright in the space below the lyrics
                                    Select Case INIFile.OHD.CopyrightOptions.DisplayType
                                        Case CopyrightDisplay.BottomAllSlides, CopyrightDisplay.BottomLastSlide
                                            If intVerseNumber = strVerses.Length - 1 Or INIFile.OHD.CopyrightOptions.DisplayType = CopyrightDisplay.BottomAllSlides Then
                                                Dim intCopyrightPosY2 As Integer = intContentPosY2 + intTitleBottom + intAuthorTextBoxHeight + 2
                                                sngCopyrightFontSize = INIFile.OHD.CopyrightOptions.MaxFontSize
                                                If INIFile.OHD.CopyrightOptions.DisplayType = CopyrightDisplay.BottomAllSlides Then
                                                    sngCopyrightFontSize = 14
                                                End If
                                                fntMain = New Font(INIFile.OHD.Fonts("Copyright").GetFontName, sngCopyrightFontSize, If(INIFile.OHD.Fonts("Copyright").GetItalic, FontStyle.Italic, FontStyle.Regular))
                                                Do Until objGraphics.MeasureString(strCopyright, fntMain, intPresWidth).Height <= intPresHeight - intCopyrightPosY2
                                                    sngCopyrightFontSize -= 1
                                                    fntMain = New Font(INIFile.OHD.Fonts("Copyright").GetFontName, sngCopyrightFontSize, If(INIFile.OHD.Fonts("Copyright").GetItalic, FontStyle.Italic, FontStyle.Regular))
                                                    If sngCopyrightFontSize <= INIFile.OHD.CopyrightOptions.MinFontSize Or sngCopyrightFontSize <= 5 Then Exit Do
                                                Loop
                                                intTitlePosY2 = Convert.ToInt32(objGraphics.MeasureString(strCopyright, fntMain, intPresWidth).Height)
                                            Else
                                                intTitlePosY2 = 0
                                            End If
                                    End Select
                                End If

                                strSlideContent &= PPTXTextBox(intObjectID, intTextBoxID, 12, (intTitleBottom + intAuthorTextBoxHeight + 2) / sngLineHeight, 696, (intPresHeight - (intTitlePosY2 + intTitleBottom + intAuthorTextBoxHeight)) / sngLineHeight, strFont, intFontSize * sngContentScaling, True, blnItalic, blnShadow, blnOutline, intTextColour, phorizAlign, pvertAlign, strContentVerse)
                                intObjectID += 1
                                intTextBoxID += 1

                                If objSong.SongID > 0 And Not objSong.DisplayingBible And Not objSong.DisplayingCustom Then
                                    'SONG COPYRIGHT DISPLAY
                                    If INIFile.OHD.CopyrightOptions.DisplayType = CopyrightDisplay.BottomAllSlides Or (INIFile.OHD.CopyrightOptions.DisplayType = CopyrightDisplay.BottomLastSlide And intVerseNumber = strVerses.Length - 1) Then
                                        intFontSize = sngCopyrightFontSize
                                        ' The three cases differ only in the alignment passed. Any
                                        ' other alignment value adds no box, although the ID
                                        ' counters still advance.
                                        Select Case INIFile.OHD.Alignment("Song.Copyright").Horizontal
                                            Case AlignmentOptions.HorizontalAlignLeft
                                                strSlideContent &= PPTXTextBox(intObjectID, intTextBoxID, 12, (intPresHeight - intTitlePosY2) / sngLineHeight - 2, 696, intTitlePosY2 / sngLineHeight, INIFile.OHD.Fonts("Copyright").GetFontName, intFontSize * sngTextScale, True, INIFile.OHD.Fonts("Copyright").GetItalic, INIFile.OHD.Fonts("Copyright").GetShadow, INIFile.OHD.Fonts("Copyright").GetOutline, INIFile.OHD.Colours("Copyright"), AlignmentOptions.HorizontalAlignLeft, AlignmentOptions.VerticalAlignTop, strCopyright)
                                            Case AlignmentOptions.HorizontalAlignCentre
                                                strSlideContent &= PPTXTextBox(intObjectID, intTextBoxID, 12, (intPresHeight - intTitlePosY2) / sngLineHeight - 2, 696, intTitlePosY2 / sngLineHeight, INIFile.OHD.Fonts("Copyright").GetFontName, intFontSize * sngTextScale, True, INIFile.OHD.Fonts("Copyright").GetItalic, INIFile.OHD.Fonts("Copyright").GetShadow, INIFile.OHD.Fonts("Copyright").GetOutline, INIFile.OHD.Colours("Copyright"), AlignmentOptions.HorizontalAlignCentre, AlignmentOptions.VerticalAlignTop, strCopyright)
                                            Case AlignmentOptions.HorizontalAlignRight
                                                strSlideContent &= PPTXTextBox(intObjectID, intTextBoxID, 12, (intPresHeight - intTitlePosY2) / sngLineHeight - 2, 696, intTitlePosY2 / sngLineHeight, INIFile.OHD.Fonts("Copyright").GetFontName, intFontSize * sngTextScale, True, INIFile.OHD.Fonts("Copyright").GetItalic, INIFile.OHD.Fonts("Copyright").GetShadow, INIFile.OHD.Fonts("Copyright").GetOutline, INIFile.OHD.Colours("Copyright"), AlignmentOptions.HorizontalAlignRight, AlignmentOptions.VerticalAlignTop, strCopyright)
                                        End Select
                                        intObjectID += 1
                                        intTextBoxID += 1
                                        'Footer Line
                                        If INIFile.OHD.FooterLine("Song") And INIFile.OHD.CopyrightOptions.DisplayType <> CopyrightDisplay.BottomLastSlide Then
                                            strSlideContent &= PPTXLine(intObjectID, intLineID, 18.29, (intPresHeight - intTitlePosY2) / sngLineHeight - 2, 708, (intPresHeight - intTitlePosY2) / sngLineHeight - 2, INIFile.OHD.Colours("Copyright"))
                                            intObjectID += 1
                                            intLineID = 1
                                        End If
                                    End If
                                End If

                                strSlideContent &= "</p:spTree></p:cSld><p:clrMapOvr><a:masterClrMapping/></p:clrMapOvr></p:sld>"

                                'Save slide
                                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slide" & intSlideNumber.ToString & ".xml"), strSlideContent)
                                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slide" & intSlideNumber.ToString & ".xml"), "ppt\slides")

                                'Save rels
                                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slide" & intSlideNumber.ToString & ".xml.rels"), strSlideRelsContent.Replace("***", ""))
                                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slide" & intSlideNumber.ToString & ".xml.rels"), "ppt\slides\_rels")

                                ' The slide number advances even on the last verse, so after the
                                ' loop intSlideNumber is always one past the last slide written.
                                If intVerseNumber < strVerses.Length - 1 Then
                                    intVerseNumber += 1
                                Else
                                    blnFinished = True
                                End If
                                intSlideNumber += 1
                            Loop Until blnFinished
                        End If
                    End If
                Next

                'Build presentation here (also replaces the widescreen option)
                Dim strSlideSize As String = "cx=""9144000"" cy=""6858000"" type=""screen4x3"""
                If mblnWidescreen Then
                    strSlideSize = "cx=""12192000"" cy=""6858000"""
                End If
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "presentation.xml"), strPresContent.Replace("***", "").Replace("!SCREENSIZE!", strSlideSize))
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "presentation.xml"), "ppt")

                'Save rels
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "presentation.xml.rels"), strPresRelsContent.Replace("***", ""))
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "presentation.xml.rels"), "ppt\_rels")

                'Save Content_Types
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "[Content_Types].xml"), strContentTypes.Replace("***", "").Replace("###", ""))
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "[Content_Types].xml"), "")

                'Add rels
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", ".rels"), My.Resources.Resources.pptx_rels__rels)
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", ".rels"), "_rels")

                strAppContent = strAppContent.Replace("%wordcount%", mintWordCount.ToString)
                ' With five slides written, intSlideNumber is 6, so %slidecount% becomes 5 and
                ' %slidecount+1% becomes 6.
                strAppContent = strAppContent.Replace("%slidecount%", (intSlideNumber - 1).ToString)
                strAppContent = strAppContent.Replace("%slidecount+1%", intSlideNumber.ToString)
                strAppContent = strAppContent.Replace("%paracount%", mintParaCount.ToString)

                'Write the app.xml file
                Dim strPresentationFormat As String = "On-screen Show (4:3)"
                If mblnWidescreen Then
                    strPresentationFormat = "Widescreen"
                End If
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "app.xml"), strAppContent.Replace("***", "").Replace("!SCREENSIZE!", strPresentationFormat))
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "app.xml"), "docProps")


                'Add in date-time
                strCoreContent = strCoreContent.Replace("%datetime%", Now.ToString("s") & "Z")
                'Write the core.xml
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "core.xml"), strCoreContent)
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "core.xml"), "docProps")

                'Thumbnail
                My.Resources.Resources.thumbnail.Save(System.IO.Path.Combine(strTempFolder, "pptxfile", "thumbnail.jpeg"))
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "thumbnail.jpeg"), "docProps")

                'Presentation properties
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "presProps.xml"), My.Resources.Resources.pptx_ppt_presProps.ToString())
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "presProps.xml"), "ppt")

                'Table styles
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "tableStyles.xml"), My.Resources.Resources.pptx_ppt_tableStyles.ToString())
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "tableStyles.xml"), "ppt")

                'View properties
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "viewProps.xml"), My.Resources.Resources.pptx_ppt_viewProps.ToString())
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "viewProps.xml"), "ppt")

                'Slide layouts
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout1.xml"), My.Resources.Resources.pptx_ppt_slideLayouts_slideLayout1.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout2.xml"), My.Resources.Resources.pptx_ppt_slideLayouts_slideLayout2.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout3.xml"), My.Resources.Resources.pptx_ppt_slideLayouts_slideLayout3.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout4.xml"), My.Resources.Resources.pptx_ppt_slideLayouts_slideLayout4.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout5.xml"), My.Resources.Resources.pptx_ppt_slideLayouts_slideLayout5.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout6.xml"), My.Resources.Resources.pptx_ppt_slideLayouts_slideLayout6.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout7.xml"), My.Resources.Resources.pptx_ppt_slideLayouts_slideLayout7.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout8.xml"), My.Resources.Resources.pptx_ppt_slideLayouts_slideLayout8.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout9.xml"), My.Resources.Resources.pptx_ppt_slideLayouts_slideLayout9.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout10.xml"), My.Resources.Resources.pptx_ppt_slideLayouts_slideLayout10.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout11.xml"), My.Resources.Resources.pptx_ppt_slideLayouts_slideLayout11.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout1.xml.rels"), My.Resources.Resources.pptx_ppt_slideLayouts_rels_slideLayout1_xml.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout2.xml.rels"), My.Resources.Resources.pptx_ppt_slideLayouts_rels_slideLayout2_xml.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout3.xml.rels"), My.Resources.Resources.pptx_ppt_slideLayouts_rels_slideLayout3_xml.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout4.xml.rels"), My.Resources.Resources.pptx_ppt_slideLayouts_rels_slideLayout4_xml.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout5.xml.rels"), My.Resources.Resources.pptx_ppt_slideLayouts_rels_slideLayout5_xml.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout6.xml.rels"), My.Resources.Resources.pptx_ppt_slideLayouts_rels_slideLayout6_xml.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout7.xml.rels"), My.Resources.Resources.pptx_ppt_slideLayouts_rels_slideLayout7_xml.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout8.xml.rels"), My.Resources.Resources.pptx_ppt_slideLayouts_rels_slideLayout8_xml.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout9.xml.rels"), My.Resources.Resources.pptx_ppt_slideLayouts_rels_slideLayout9_xml.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout10.xml.rels"), My.Resources.Resources.pptx_ppt_slideLayouts_rels_slideLayout10_xml.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout11.xml.rels"), My.Resources.Resources.pptx_ppt_slideLayouts_rels_slideLayout11_xml.ToString())
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout1.xml"), "ppt\slideLayouts")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout2.xml"), "ppt\slideLayouts")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout3.xml"), "ppt\slideLayouts")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout4.xml"), "ppt\slideLayouts")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout5.xml"), "ppt\slideLayouts")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout6.xml"), "ppt\slideLayouts")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout7.xml"), "ppt\slideLayouts")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout8.xml"), "ppt\slideLayouts")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout9.xml"), "ppt\slideLayouts")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout10.xml"), "ppt\slideLayouts")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout11.xml"), "ppt\slideLayouts")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout1.xml.rels"), "ppt\slideLayouts\_rels")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout2.xml.rels"), "ppt\slideLayouts\_rels")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout3.xml.rels"), "ppt\slideLayouts\_rels")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout4.xml.rels"), "ppt\slideLayouts\_rels")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout5.xml.rels"), "ppt\slideLayouts\_rels")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout6.xml.rels"), "ppt\slideLayouts\_rels")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout7.xml.rels"), "ppt\slideLayouts\_rels")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout8.xml.rels"), "ppt\slideLayouts\_rels")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout9.xml.rels"), "ppt\slideLayouts\_rels")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout10.xml.rels"), "ppt\slideLayouts\_rels")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideLayout11.xml.rels"), "ppt\slideLayouts\_rels")

                'Slide master
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideMaster1.xml"), My.Resources.Resources.pptx_ppt_slideMasters_slideMaster1.ToString())
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideMaster1.xml.rels"), My.Resources.Resources.pptx_ppt_slideMasters_rels_slideMaster1_xml.ToString())
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideMaster1.xml"), "ppt\slideMasters")
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "slideMaster1.xml.rels"), "ppt\slideMasters\_rels")

                'Theme
                System.IO.File.WriteAllText(System.IO.Path.Combine(strTempFolder, "pptxfile", "theme1.xml"), My.Resources.Resources.pptx_ppt_theme_theme1.ToString())
                mzipPPTX.AddFile(System.IO.Path.Combine(strTempFolder, "pptxfile", "theme1.xml"), "ppt\theme")

            Catch ex As Exception
                MessageBox.Show("An error occurred while building the PowerPoint file. The error is: " & ex.Message, "PowerPoint Build Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                blnCancel = True
            End Try

            If Not blnCancel Then
                'Save the zip file
                Try
                    ' DotNetZip reads files added with AddFile when Save runs, so the temp files
                    ' must still exist at this point. Cleanup therefore comes after saving.
                    mzipPPTX.Save(strFilename)
                Catch ex As Exception
                    MessageBox.Show("An error occurred while trying to save the PowerPoint file. The error is: " & ex.Message, "PowerPoint Save Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    blnCancel = True
                End Try
            End If

            mzipPPTX.Dispose()
            mzipPPTX = Nothing

            ' Cleanup failures are ignored; a leftover folder is cleared by the next export
            ' anyway.
            Try
                objGraphics.Dispose()
                DeleteFilesInFolder(System.IO.Path.Combine(strTempFolder, "pptxfile"))
                System.IO.Directory.Delete(System.IO.Path.Combine(strTempFolder, "pptxfile"))
            Catch
                'Nothing to do - not important
            End Try

            'Set mouse-pointer back to normal
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            If Not blnCancel Then
                Using dlgWait As New frmUpdateCCLI
                    dlgWait.TextMessage = "The export to PowerPoint has been completed successfully."
                    dlgWait.ShowDialog()
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Emits one text-box shape. psngX1 and psngY1 are the offset, while psngX2 and psngY2 are used
    ''' directly as width and height, unlike in PPTXLine. Each line of pstrText becomes a paragraph
    ''' with its own run. Every paragraph but the last is closed inside the loop; the last is closed
    ''' after the end-paragraph properties.
    ''' </summary>
    Private Function PPTXTextBox(ByVal pintObjID As Integer, ByVal pintTextBoxID As Integer, ByVal psngX1 As Single, ByVal psngY1 As Single, ByVal psngX2 As Single, ByVal psngY2 As Single, ByVal pstrFont As String, ByVal psngSize As Single, ByVal pblnBold As Boolean, ByVal pblnItalic As Boolean, ByVal pblnShadow As Boolean, ByVal pblnOutline As Boolean, ByVal pintColor As Integer, ByVal phorizAlign As AlignmentOptions, ByVal pvertAlign As AlignmentOptions, ByVal pstrText As String) As String
        Dim pstrContent As String
        Dim arrLines() As String = System.Text.RegularExpressions.Regex.Split(pstrText, Environment.NewLine)

        'Align = 'l', 'ctr', 'r'

        pstrContent = "<p:sp><p:nvSpPr><p:cNvPr id=""" & pintObjID.ToString & """ name=""TextBox " & pintTextBoxID.ToString & """/>"
        pstrContent &= "<p:cNvSpPr txBox=""1""/><p:nvPr/></p:nvSpPr><p:spPr><a:xfrm><a:off x=""" & ConvertXValue(psngX1) & """ y=""" & ConvertYValue(psngY1) & """/><a:ext cx=""" & ConvertXValue(psngX2) & """ cy=""" & ConvertYValue(psngY2) & """/></a:xfrm>"

        ' Bottom and centre vertical alignment set anchor "b" or "ctr". Any other value leaves the
        ' default top anchor. spAutoFit lets the box grow to fit its text.
        pstrContent &= "<a:prstGeom prst=""rect""><a:avLst/></a:prstGeom><a:noFill/></p:spPr><p:txBody><a:bodyPr vert=""horz"" wrap=""square"" rtlCol=""0""" & IIf(pvertAlign = AlignmentOptions.VerticalAlignBottom, " anchor=""b""", "") & IIf(pvertAlign = AlignmentOptions.VerticalAlignCentre, " anchor=""ctr""", "") & "><a:spAutoFit/></a:bodyPr><a:lstStyle/>"

        For intLoop1 As Integer = 0 To arrLines.Length - 1
            ' Lines containing "{countdown:" in any letter case are replaced with an empty
            ' paragraph, so that text never reaches the slide.
            If arrLines(intLoop1).ToLower.Contains("{countdown:") Then arrLines(intLoop1) = ""
            ' Every line is counted, including blank ones, so app.xml's totals grow by one
            ' paragraph per emitted line.
            ProcessWordCount(arrLines(intLoop1))
            pstrContent &= "<a:p>"
            ' Left alignment adds no pPr element because left is the default.
            If phorizAlign = AlignmentOptions.HorizontalAlignCentre Then pstrContent &= "<a:pPr algn=""ctr""/>"
            If phorizAlign = AlignmentOptions.HorizontalAlignRight Then pstrContent &= "<a:pPr algn=""r""/>"
            ' lang comes from the current culture's name, so the same export run on different
            ' machines can tag text differently, for example "en-GB" or "en-US".
            pstrContent &= "<a:r><a:rPr lang=""" & Globalization.CultureInfo.CurrentCulture.Name & """ sz=""" & ConvertFontSize(psngSize) & """ "
            pstrContent &= IIf(pblnBold, "b=""1"" ", "").ToString & IIf(pblnItalic, "i=""1"" ", "").ToString & "smtClean=""0"">"
            If pblnOutline Then pstrContent &= "<a:ln><a:solidFill><a:schemeClr val=""tx1""/></a:solidFill></a:ln>"
            pstrContent &= "<a:solidFill><a:srgbClr val=""" & ToRGBHex(pintColor) & """/></a:solidFill>"
            ' The shadow is offset at 45° (2700000), with blur 50800 and distance 63500 EMU, in
            ' the background scheme colour at 50% luminance and 40% alpha.
            If pblnShadow Then pstrContent &= "<a:effectLst><a:outerShdw blurRad=""50800"" dist=""63500"" dir=""2700000"" algn=""tl"" rotWithShape=""0""><a:schemeClr val=""bg1""><a:lumMod val=""50000""/><a:alpha val=""40000""/></a:schemeClr></a:outerShdw></a:effectLst>"
            pstrContent &= "<a:latin typeface=""" & pstrFont & """/></a:rPr>"
            ' Text is trimmed and passed through XMLFix before being placed inside a:t.
            pstrContent &= "<a:t>" & XMLFix(arrLines(intLoop1).Trim) & "</a:t></a:r>"
            If intLoop1 <> arrLines.Length - 1 Then pstrContent &= "</a:p>"
        Next
        pstrContent &= "<a:endParaRPr lang=""" & Globalization.CultureInfo.CurrentCulture.Name & """ sz=""" & ConvertFontSize(psngSize) & """" & IIf(pblnBold, " b=""1""", "").ToString & ">"
        pstrContent &= "<a:solidFill><a:srgbClr val=""" & ToRGBHex(pintColor) & """/></a:solidFill><a:latin typeface=""" & pstrFont & """/></a:endParaRPr></a:p></p:txBody></p:sp>"

        Return pstrContent
    End Function

    ''' <summary>
    ''' Emits a straight connector from (psngX1, psngY1) to (psngX2, psngY2). The extent is the
    ''' difference of the two points, so equal y values give a horizontal line. For example, the
    ''' separator from 18.29 to 708 at 4:3 has an offset of 232283 and a width of 8759317 EMU.
    ''' </summary>
    Private Function PPTXLine(ByVal pintObjID As Integer, ByVal pintLineID As Integer, ByVal psngX1 As Single, ByVal psngY1 As Single, ByVal psngX2 As Single, ByVal psngY2 As Single, ByVal pintColor As Integer) As String
        Dim pstrContent As String

        'Add separator line
        pstrContent = "<p:cxnSp><p:nvCxnSpPr><p:cNvPr id=""" & pintObjID.ToString & """ name=""Straight Connector " & pintLineID.ToString & """/><p:cNvCxnSpPr/><p:nvPr/></p:nvCxnSpPr>"
        pstrContent &= "<p:spPr><a:xfrm><a:off x=""" & ConvertXValue(psngX1) & """ y=""" & ConvertYValue(psngY1) & """/><a:ext cx=""" & ConvertXValue(psngX2 - psngX1) & """ cy=""" & ConvertYValue(psngY2 - psngY1) & """/></a:xfrm>"
        pstrContent &= "<a:prstGeom prst=""line""><a:avLst/></a:prstGeom><a:ln><a:solidFill><a:srgbClr val=""" & ToRGBHex(pintColor) & """/></a:solidFill></a:ln></p:spPr>"
        pstrContent &= "<p:style><a:lnRef idx=""1""><a:schemeClr val=""accent1""/></a:lnRef><a:fillRef idx=""0""><a:schemeClr val=""accent1""/></a:fillRef>"
        pstrContent &= "<a:effectRef idx=""0""><a:schemeClr val=""accent1""/></a:effectRef><a:fontRef idx=""minor""><a:schemeClr val=""tx1""/></a:fontRef></p:style></p:cxnSp>"

        Return pstrContent
    End Function

    ''' <summary>
    ''' Words are counted by splitting on single spaces. "Amazing grace how" counts 3, an empty line
    ''' counts 1, and a double space adds an extra empty element. Each call adds one paragraph.
    ''' </summary>
    Private Sub ProcessWordCount(ByVal pstrLine As String)
        Dim arrWords() As String = pstrLine.Split(" "c)

        mintWordCount += arrWords.Length
        mintParaCount += 1
    End Sub

End Class
