' Holds the event handlers of the overhead options dialog. They load the saved display settings
' into the controls and redraw a sample slide after each edit, then write the values back when OK
' is pressed. Every redraw goes through UpdateOverheadSample, which rebuilds a temporary
' clsSettings in mtINI from the controls and gives it to ctlSample with a sample song or message.
' The mblnLoading flag is shared state: while it is True, redraws are skipped, so bulk changes in
' Load and Reset produce one redraw instead of one per control event. Load must fill the combo
' lists before LoadData assigns saved texts to them.
Imports VB = Microsoft.VisualBasic
Partial Public Class frmOverheadOptions
    Inherits LANBEZA.frmBaseForm

    ''' <summary>
    ''' Changes nothing unless the user answers Yes. It only moves the controls back to their
    ''' defaults; nothing is stored until OK writes the control values through SaveData.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click

        If MessageBox.Show("Are you sure you want to reset the overhead settings back to the default?", "Reset Settings", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Every assignment below can raise a Changed or CheckedChanged event that calls
            ' UpdateOverheadSample. With the flag set, each of those calls returns at once, and
            ' the single redraw happens at the end.
            mblnLoading = True
            ctlDefaultBackground.BackgroundColor = 0 
            ctlDefaultBackground.GradientColor = 16711680 
            ctlDefaultBackground.ImageFile = "" 
            ctlSongBackground.BackgroundColor = 0 
            ctlSongBackground.GradientColor = 0 
            ctlSongBackground.ImageFile = "" 
            ctlBibleBackground.BackgroundColor = 0 
            ctlBibleBackground.GradientColor = 0 
            ctlBibleBackground.ImageFile = "" 
            ctlCustomBackground.BackgroundColor = 0 
            ctlCustomBackground.GradientColor = 0 
            ctlCustomBackground.ImageFile = "" 
            ' Any of these checkboxes that changes state fires DefaultCheckChanged, which hides
            ' the matching background control. Its redraw is suppressed by the loading flag.
            chkSongBackgroundDefault.Checked = True
            chkBibleBackgroundDefault.Checked = True
            chkCustomBackgroundDefault.Checked = True
            
            pbColourTitle.BackColor = System.Drawing.ColorTranslator.FromOle(16744576)
            pbColourAuthor.BackColor = System.Drawing.ColorTranslator.FromOle(12632256)
            ' The lyric section colours come from each named section's default in gcLyric rather
            ' than from fixed values, so they follow whatever defaults those sections define.
            pbColourLyrics.BackColor = System.Drawing.ColorTranslator.FromOle(gcLyric.Section("Lyrics").DefaultOHDColor)
            pbColourChorus.BackColor = System.Drawing.ColorTranslator.FromOle(gcLyric.Section("Chorus").DefaultOHDColor)
            pbColourBridge.BackColor = System.Drawing.ColorTranslator.FromOle(gcLyric.Section("Bridge").DefaultOHDColor)
            pbColourPreChorus.BackColor = System.Drawing.ColorTranslator.FromOle(gcLyric.Section("PreChorus").DefaultOHDColor)
            pbColourEnding.BackColor = System.Drawing.ColorTranslator.FromOle(gcLyric.Section("Ending").DefaultOHDColor)
            pbColourCopyright.BackColor = System.Drawing.ColorTranslator.FromOle(8421504)
            pbColourBible.BackColor = System.Drawing.ColorTranslator.FromOle(16777215)
            pbColourBibleTitle.BackColor = System.Drawing.ColorTranslator.FromOle(16744576)
            pbColourBibleVersion.BackColor = System.Drawing.ColorTranslator.FromOle(12632256)
            pbColourCustomTitle.BackColor = System.Drawing.ColorTranslator.FromOle(16744576)
            pbColourCustomSubtitle.BackColor = System.Drawing.ColorTranslator.FromOle(12632256)
            pbColourCustom.BackColor = System.Drawing.ColorTranslator.FromOle(16777215)

            ctlDefaultBackground.GradientDirection = LANBEZA.ColourShadeDirection.Vertical
            ctlSongBackground.GradientDirection = LANBEZA.ColourShadeDirection.Vertical
            ctlBibleBackground.GradientDirection = LANBEZA.ColourShadeDirection.Vertical
            ctlCustomBackground.GradientDirection = LANBEZA.ColourShadeDirection.Vertical
            ' This matches the LoadFonts flags used in Load. The default font control is the only
            ' one loaded and reset with False and a real font name; the others use True and the
            ' "(default)" entry.
            ctlFontDefault.Reset(False, "Arial", False, False, False)
            ctlFontTitle.Reset(True, "(default)", False, False, False)
            ctlFontAuthor.Reset(True, "(default)", False, False, False)
            ' The lyric section fonts are rebuilt from each gcLyric section's default font instead
            ' of being reset to "(default)".
            ctlFontLyrics.FontInfo = New LANBEZA.clsSettings.clsFontInfo(gcLyric.Section("Lyrics").DefaultOHDFont)
            ctlFontChorus.FontInfo = New LANBEZA.clsSettings.clsFontInfo(gcLyric.Section("Chorus").DefaultOHDFont)
            ctlFontBridge.FontInfo = New LANBEZA.clsSettings.clsFontInfo(gcLyric.Section("Bridge").DefaultOHDFont)
            ctlFontPreChorus.FontInfo = New LANBEZA.clsSettings.clsFontInfo(gcLyric.Section("PreChorus").DefaultOHDFont)
            ctlFontEnding.FontInfo = New LANBEZA.clsSettings.clsFontInfo(gcLyric.Section("Ending").DefaultOHDFont)
            ctlFontCopyright.Reset(True, "(default)", False, False, False)
            ctlFontBible.Reset(True, "(default)", False, False, False)
            ctlFontBibleTitle.Reset(True, "(default)", False, False, False)
            ctlFontBibleVersion.Reset(True, "(default)", False, False, False)
            ctlFontCustomTitle.Reset(True, "(default)", False, False, False)
            ctlFontCustomSubtitle.Reset(True, "(default)", False, False, False)
            ctlFontCustom.Reset(True, "(default)", False, False, False)

            ' These texts must match items that Load put in the lists. For example, "50" is in the
            ' 24 to 72 range of cboMaxFontSize, and "(no min)" is the entry inserted at index 0 of
            ' cboMinFontSize.
            cboTitleDisplay.Text = "On"
            cboAuthorDisplay.Text = "On"
            cboMaxFontSize.Text = "50"
            cboMinFontSize.Text = "(no min)"
            ' "32" lies in the 24 to 72 list and "12" is the first numeric entry of the 12 to 72
            ' list.
            cboTitleMaxFontSize.Text = "32"
            cboTitleMinFontSize.Text = "12"

            ctlTitleAlign.SetValues(AlignmentOptions.HorizontalAlignLeft)
            ctlLyricAlign.SetValues(AlignmentOptions.VerticalAlignTop, AlignmentOptions.HorizontalAlignLeft)
            ctlCopyrightAlign.SetValues(AlignmentOptions.HorizontalAlignLeft)
            ctlBibleAlign.SetValues(AlignmentOptions.VerticalAlignTop, AlignmentOptions.HorizontalAlignLeft)
            ctlBibleTitleAlign.SetValues(AlignmentOptions.HorizontalAlignLeft)

            ctlCustomAlign.SetValues(AlignmentOptions.VerticalAlignCentre, AlignmentOptions.HorizontalAlignCentre)

            ctlCustomTitleAlign.SetValues(AlignmentOptions.HorizontalAlignLeft)

            chkKeyboard.Checked = True
            chkStretchImages.Checked = True
            chkIncludeReadings.Checked = True
            cboCopyrightDisplay.SelectedIndex = 1
            cboCopyrightMaxFont.Text = "30"
            ' "5" is the lowest numeric entry of cboCopyrightMinFont, whose list runs from 5 to 72
            ' after "(no min)".
            cboCopyrightMinFont.Text = "5"
            chkCopyrightIncludeCCLINumber.Checked = False
            chkCopyrightIncludeTitle.Checked = False
            chkBlackDefault.Checked = False
            chkSongTitleLine.Checked = True
            chkSongFooterLine.Checked = True
            chkBibleTitleLine.Checked = True
            chkCustomMessageTitleLine.Checked = True
            chkDisplayBibleVerseNumbers.Checked = False

            ' The flag is cleared before the call because UpdateOverheadSample returns immediately
            ' while it is True.
            mblnLoading = False
            UpdateOverheadSample()
        End If
    End Sub

    ''' <summary>
    ''' Writes the control values into the main overhead settings, then the media player choice. If
    ''' a profile is selected, the same control values are written into that profile too, so the
    ''' profile and the main settings end up identical.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        SaveData(INIFile.OHD)

        ' Maps the display text back to the stored code, the reverse of the mapping in Load. Any
        ' other text, such as an empty selection, leaves INIFile.MediaPlayback unchanged.
        Select Case cboMediaPlayback.Text
            Case "Windows Media Player"
                INIFile.MediaPlayback = "WMP"
            Case "VLC Media Player"
                INIFile.MediaPlayback = "VLC"
        End Select


        ' An empty SelectedOHDProfile means no profile is active, so only the main settings are
        ' written.
        If INIFile.SelectedOHDProfile <> "" Then
            SaveData(INIFile.OHDProfiles(INIFile.SelectedOHDProfile))
        End If

        ' Setting DialogResult closes the form when it is shown modally and reports OK to the
        ' caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' One handler serves fourteen colour buttons. The Select maps each button's Name string to its
    ''' swatch PictureBox, so renaming a button without updating its Case leaves the target as
    ''' Nothing. The swatch BackColor is where the chosen colour is kept, and the preview code reads
    ''' it back from there.
    ''' </summary>
    Private Sub SelectColour(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdColourTitle.Click, cmdColourAuthor.Click, cmdColourLyrics.Click, cmdColourChorus.Click, cmdColourBridge.Click, cmdColourPreChorus.Click, cmdColourEnding.Click, cmdColourCopyright.Click, cmdColourBible.Click, cmdColourBibleTitle.Click, cmdColourBibleVersion.Click, cmdColourCustom.Click, cmdColourCustomTitle.Click, cmdColourCustomSubtitle.Click
        Dim dlgColour As New ColorDialog
        Dim tmpColourTarget As PictureBox = Nothing
        Select Case CType(eventSender, System.Windows.Forms.Button).Name
            Case "cmdColourTitle"
                tmpColourTarget = pbColourTitle
            Case "cmdColourAuthor"
                tmpColourTarget = pbColourAuthor
            Case "cmdColourLyrics"
                tmpColourTarget = pbColourLyrics
            Case "cmdColourChorus"
                tmpColourTarget = pbColourChorus
            Case "cmdColourBridge"
                tmpColourTarget = pbColourBridge
            Case "cmdColourPreChorus"
                tmpColourTarget = pbColourPreChorus
            Case "cmdColourEnding"
                tmpColourTarget = pbColourEnding
            Case "cmdColourCopyright"
                tmpColourTarget = pbColourCopyright
            Case "cmdColourBible"
                tmpColourTarget = pbColourBible
            Case "cmdColourBibleTitle"
                tmpColourTarget = pbColourBibleTitle
            Case "cmdColourBibleVersion"
                tmpColourTarget = pbColourBibleVersion
            Case "cmdColourCustom"
                tmpColourTarget = pbColourCustom
            Case "cmdColourCustomTitle"
                tmpColourTarget = pbColourCustomTitle
            Case "cmdColourCustomSubtitle"
                tmpColourTarget = pbColourCustomSubtitle
        End Select

        ' The dialog opens on the swatch's current colour. Cancelling leaves the swatch and the
        ' preview unchanged.
        dlgColour.Color = tmpColourTarget.BackColor
        If dlgColour.ShowDialog = Windows.Forms.DialogResult.OK Then
            tmpColourTarget.BackColor = dlgColour.Color
            UpdateOverheadSample()
        End If
        dlgColour = Nothing

    End Sub
    

    ''' <summary>
    ''' Releases the temporary settings object that each preview redraw replaces.
    ''' </summary>
    Private Sub frmOverheadOptions_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mtINI IsNot Nothing Then
            mtINI = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Ctrl+1 to Ctrl+7 select the preview type. Checking a radio button raises
    ''' DisplayType_CheckedChanged, which redraws the sample.
    ''' </summary>
    Private Sub frmOverheadOptions_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.Control Then
            With e
                Select Case .KeyCode
                    Case Keys.D1
                        optSongLyrics.Checked = True
                    Case Keys.D2
                        optSongChorus.Checked = True
                    Case Keys.D3
                        optSongBridge.Checked = True
                    Case Keys.D4
                        optSongPreChorus.Checked = True
                    Case Keys.D5
                        optSongEnding.Checked = True
                    Case Keys.D6
                        optBible.Checked = True
                    Case Keys.D7
                        optCustomMessage.Checked = True
                End Select
            End With
        End If
    End Sub

    ''' <summary>
    ''' Fills the font controls and the size lists, then loads the saved values with the loading
    ''' flag set. It draws the sample once at the end.
    ''' </summary>
    Private Sub frmOverheadOptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim intCount As Integer
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Places the three buttons against the bottom edge of the client area, leaving a gap of
        ' FontScaling(4) below each one.
        cmdCancel.Top = Me.ClientRectangle.Height - (cmdCancel.Height + FontScaling(4))
        cmdOK.Top = Me.ClientRectangle.Height - (cmdOK.Height + FontScaling(4))
        cmdReset.Top = Me.ClientRectangle.Height - (cmdReset.Height + FontScaling(4))

        mblnLoading = True

        ctlDefaultBackground.StretchImage = True
        ctlSongBackground.StretchImage = True
        ctlBibleBackground.StretchImage = True
        ctlCustomBackground.StretchImage = True

        ' Only the default font control is loaded with False. All others are loaded with True,
        ' matching the flags used by Reset.
        ctlFontDefault.LoadFonts(False)
        ctlFontTitle.LoadFonts(True)
        ctlFontAuthor.LoadFonts(True)
        ctlFontLyrics.LoadFonts(True)
        ctlFontChorus.LoadFonts(True)
        ctlFontBridge.LoadFonts(True)
        ctlFontPreChorus.LoadFonts(True)
        ctlFontEnding.LoadFonts(True)
        ctlFontCopyright.LoadFonts(True)
        ctlFontBible.LoadFonts(True)
        ctlFontBibleTitle.LoadFonts(True)
        ctlFontBibleVersion.LoadFonts(True)
        ctlFontCustom.LoadFonts(True)
        ctlFontCustomTitle.LoadFonts(True)
        ctlFontCustomSubtitle.LoadFonts(True)

        cboMaxFontSize.Items.Clear()
        cboMinFontSize.Items.Clear()
        cboTitleMaxFontSize.Items.Clear()
        cboTitleMinFontSize.Items.Clear()
        cboCopyrightMaxFont.Items.Clear()
        cboCopyrightMinFont.Items.Clear()

        For intCount = 24 To 72
            cboMaxFontSize.Items.Add(intCount.ToString)
            cboTitleMaxFontSize.Items.Add(intCount.ToString)
        Next
        For intCount = 12 To 72
            cboCopyrightMaxFont.Items.Add(intCount.ToString)
            cboMinFontSize.Items.Add(intCount.ToString)
            cboTitleMinFontSize.Items.Add(intCount.ToString)
        Next
        For intCount = 5 To 72
            cboCopyrightMinFont.Items.Add(intCount.ToString)
        Next
        cboMinFontSize.Items.Insert(0, "(no min)")
        cboCopyrightMinFont.Items.Insert(0, "(no min)")

        ' The VLC entry is added only when CheckForVLCPlayer returns True. Both items exist before
        ' LoadData and the MediaPlayback mapping below assign the combo's text.
        cboMediaPlayback.Items.Add("Windows Media Player")
        If CheckForVLCPlayer() Then
            cboMediaPlayback.Items.Add("VLC Media Player")
        End If

        ' The profile list is loaded before LoadData and before the combo texts are set from the
        ' stored values.
        LoadProfileList()
        LoadData()

        Select Case INIFile.MediaPlayback
            Case "WMP"
                Me.cboMediaPlayback.Text = "Windows Media Player"
            Case "VLC"
                Me.cboMediaPlayback.Text = "VLC Media Player"
        End Select

        mblnLoading = False
        ' Sets the profile panel to one pixel taller than lblProfile.
        Me.pnlProfile.Height = lblProfile.Height + 1
        ' This is the first redraw, run now that the flag is clear.
        UpdateOverheadSample()

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Redraws the sample when any of the seven alignment controls changes.
    ''' </summary>
    Private Sub AlignmentCheckedChanged() Handles ctlBibleAlign.OptionChanged, ctlCopyrightAlign.OptionChanged, ctlCustomAlign.OptionChanged, ctlCustomTitleAlign.OptionChanged, ctlLyricAlign.OptionChanged, ctlTitleAlign.OptionChanged, ctlBibleTitleAlign.OptionChanged
        UpdateOverheadSample()
    End Sub

    ''' <summary>
    ''' Builds a throwaway clsSong with ID 999999 for the selected preview type, plus a
    ''' clsCustomMessage for the custom type. It chooses the background image and hands everything,
    ''' with the freshly rebuilt mtINI, to ctlSample to draw.
    ''' </summary>
    Private Sub UpdateOverheadSample()
        If mblnLoading Then Exit Sub

        Dim strLyricType As String
        Dim tstrOHDOrder As String
        Dim Song As New clsSong
        Dim blnShowNumbers As Boolean
        Dim strImage As String
        Dim objMessage As clsCustomMessage = Nothing

        strImage = ""

        ' This must run before drawing, because ctlSample.Settings is given the mtINI that is
        ' rebuilt here from the current control values.
        UpdateTempSettings()

        ' First get the background image

        strImage = ctlDefaultBackground.ImageFile

        ' Song background image is done in the song section
        ' Bible background image is done in the bible section
        ' Custom background image is done in the custom background image

        Select Case True
            ' Select Case True takes the first Case whose condition is True. If no option is
            ' checked, the song stays empty, objMessage stays Nothing and the default background
            ' image is used.
            Case optSongLyrics.Checked, optSongChorus.Checked, optSongBridge.Checked, optSongEnding.Checked, optSongPreChorus.Checked
                ' Lyrics/Chorus/Bridge
                strLyricType = ""
                tstrOHDOrder = ""

                ' Each section gets a one-letter OHDOrder code. Plain lyrics use an empty order
                ' and no header line.
                Select Case True
                    Case optSongLyrics.Checked
                        tstrOHDOrder = ""
                        strLyricType = "Lyrics"
                    Case optSongChorus.Checked
                        tstrOHDOrder = "C"
                        strLyricType = "Chorus"
                    Case optSongBridge.Checked
                        tstrOHDOrder = "B"
                        strLyricType = "Bridge"
                    Case optSongEnding.Checked
                        tstrOHDOrder = "E"
                        strLyricType = "Ending"
                    Case optSongPreChorus.Checked
                        tstrOHDOrder = "P"
                        strLyricType = "PreChorus"
                End Select

                Song.SongID = 999999
                Song.Title = "Sample Song Title"
                Song.AuthorMusic = "Sample Author"
                Song.Copyright = "Copyright Information"
                Song.CCLINumber = 123456
                Song.OHDOrder = tstrOHDOrder

                Song.Words = IIf(tstrOHDOrder = "", "", strLyricType & System.Environment.NewLine).ToString() & _
                    "Sample song " & strLyricType.ToLower & " line 1" & System.Environment.NewLine & _
                    "Sample song " & strLyricType.ToLower & " line 2" & System.Environment.NewLine & _
                    "Sample song " & strLyricType.ToLower & " line 3" & System.Environment.NewLine & _
                    "Sample song " & strLyricType.ToLower & " line 4" & System.Environment.NewLine & _
                    "Sample song " & strLyricType.ToLower & " line 5" & System.Environment.NewLine

                ' The per-type image replaces the default only when "use default" is unchecked. An
                ' empty ImageFile there still replaces the default, which leaves the sample with
                ' no image.
                If Me.chkSongBackgroundDefault.Checked = False Then strImage = ctlSongBackground.ImageFile
            Case optBible.Checked
                ' Bible Reading
                Song.SongID = 999999
                Song.Title = "#BibleReference#"
                Song.BibleReference = "John 3:16"
                Song.Copyright = ""
                Song.CCLINumber = 0

                ' The global verse-number setting is swapped for the unsaved checkbox value for
                ' the rest of this case and restored at its end. This lets the preview follow the
                ' checkbox without changing the stored setting.
                blnShowNumbers = INIFile.OHD.DisplayBibleVerseNumbers
                INIFile.OHD.DisplayBibleVerseNumbers = chkDisplayBibleVerseNumbers.Checked

                If BiblesPresent Then
                    ' Builds the verse text from the installed Bibles. When none are present, or
                    ' the result is blank, the fixed text below is used instead.
                    Song.Words = ProcessReference("John 3:16", True, False, "", False, True)
                End If
                If Song.Words.Trim = "" Then
                    ' The fallback prefixes the superscript verse number only when the checkbox is
                    ' checked. AuthorMusic carries the version label for that fallback text.
                    Song.Words = IIf(chkDisplayBibleVerseNumbers.Checked, "¹⁶", "").ToString() & "For God so loved the world that he gave his only Son, that whosoever believes in him will not perish, but have everlasting life."
                    Song.AuthorMusic = "English Standard Version (ESV)"
                End If

                If chkBibleBackgroundDefault.Checked = False Then strImage = ctlBibleBackground.ImageFile

                INIFile.OHD.DisplayBibleVerseNumbers = blnShowNumbers
            Case optCustomMessage.Checked
                'Custom Message details
                objMessage = New clsCustomMessage()
                objMessage.Name = "#temp"
                objMessage.Title = "Custom Message Title"
                objMessage.SubTitle = "Custome Message Subtitle"
                objMessage.Content = "Sample Custom Message"

                objMessage.FontContent = ctlFontCustom.FontInfo
                objMessage.ColorContent = System.Drawing.ColorTranslator.ToOle(pbColourCustom.BackColor)
                objMessage.FontTitle = ctlFontCustomTitle.FontInfo
                objMessage.ColorTitle = System.Drawing.ColorTranslator.ToOle(pbColourCustomTitle.BackColor)
                objMessage.FontSubtitle = ctlFontCustomSubtitle.FontInfo
                objMessage.ColorSubtitle = System.Drawing.ColorTranslator.ToOle(pbColourCustomSubtitle.BackColor)
                objMessage.Animate = False
                objMessage.Loop = False
                objMessage.AutoAdvance = False
                objMessage.AutoAdvanceTime = 0

                ' The message carries its own background settings, including whether to use the
                ' default, taken straight from the custom background control.
                objMessage.Background.UseDefault = Me.chkCustomBackgroundDefault.Checked
                objMessage.Background.BackColor = Me.ctlCustomBackground.BackgroundColor
                objMessage.Background.GradientColor = Me.ctlCustomBackground.GradientColor
                objMessage.Background.GradientDirection = Me.ctlCustomBackground.GradientDirection
                objMessage.Background.ImageFile = Me.ctlCustomBackground.ImageFile

                ' As in the Bible case, the song gets a Title between # marks. Its BibleReference
                ' and AuthorMusic fields carry the message's title and subtitle text.
                Song.SongID = 999999
                Song.Title = "#CustomMessage#"
                Song.BibleReference = "Custom Message Title"
                Song.AuthorMusic = "Custom Message SubTitle"
                Song.Copyright = ""
                Song.CCLINumber = 0
                Song.Words = "Sample Custom Message"

                If Me.chkCustomBackgroundDefault.Checked = False Then strImage = ctlCustomBackground.ImageFile
        End Select
        
        ' Image names are relative to INIFile.ImagePath, so "bg.jpg" becomes ImagePath joined with
        ' "bg.jpg". An empty name stays empty, meaning no image.
        If strImage <> "" Then strImage = System.IO.Path.Combine(INIFile.ImagePath, strImage)

        ' Called on the finished Words before the song is handed to the sample control.
        Song.PopulateVerseHoldingArea()

        ' A Nothing message is passed for the song and Bible types. Page 0 shows the first page of
        ' the sample.
        ctlSample.DisplayType = DisplayTypes.Sample
        ctlSample.SetSong(Song)
        ctlSample.SetMessage(objMessage)
        ctlSample.Settings = mtINI
        ctlSample.Page = 0
        ctlSample.DrawSongLyrics(strImage)
    End Sub

    ''' <summary>
    ''' Creates a new clsSettings on every call, so nothing from earlier edits carries over.
    ''' SaveData fills its overhead section from the controls. The CCLI format and number are copied
    ''' from the global settings rather than taken from controls.
    ''' </summary>
    Private Sub UpdateTempSettings()
        mtINI = New clsSettings()
        SaveData(mtINI.OHD)
        mtINI.CCLI.OutputFormat = INIFile.CCLI.OutputFormat
        mtINI.CCLI.Number = INIFile.CCLI.Number
    End Sub

    Private Sub cboCopyrightDisplay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCopyrightDisplay.SelectedIndexChanged
        Select Case cboCopyrightDisplay.SelectedIndex
            Case 0 ' Off
                pnlCopyrightDetails.Visible = False
                lblCopyrightAlign.Visible = False
                ctlCopyrightAlign.Visible = False
                chkSongFooterLine.Visible = False
            Case 1 'Only Title
                pnlCopyrightDetails.Visible = True
                Label9.Visible = False
                cboCopyrightMaxFont.Visible = False
                Label8.Visible = False
                cboCopyrightMinFont.Visible = False
                chkCopyrightIncludeTitle.Visible = True
                lblCopyrightAlign.Visible = True
                ctlCopyrightAlign.Visible = True
                chkSongFooterLine.Visible = True
            Case 2 ' Full Details
                pnlCopyrightDetails.Visible = True
                Label9.Visible = True
                cboCopyrightMaxFont.Visible = True
                Label8.Visible = True
                cboCopyrightMinFont.Visible = True
                chkCopyrightIncludeTitle.Visible = True
                lblCopyrightAlign.Visible = True
                ctlCopyrightAlign.Visible = True
                chkSongFooterLine.Visible = False
        End Select
        UpdateOverheadSample()
    End Sub

    Private Sub optCopyrightAlignLeft_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCopyrightIncludeCCLINumber.CheckedChanged, chkCopyrightIncludeTitle.CheckedChanged
        UpdateOverheadSample()
    End Sub

    ''' <summary>
    ''' Redraws when any of the four background controls changes.
    ''' </summary>
    Private Sub BackColourControl_Changed() Handles ctlBibleBackground.Changed, ctlCustomBackground.Changed, ctlSongBackground.Changed, ctlDefaultBackground.Changed
        UpdateOverheadSample()
    End Sub

    ''' <summary>
    ''' Shows a per-type background control only while its "use default" box is unchecked, then
    ''' redraws.
    ''' </summary>
    Private Sub DefaultCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBibleBackgroundDefault.CheckedChanged, chkCustomBackgroundDefault.CheckedChanged, chkSongBackgroundDefault.CheckedChanged
        Select Case CType(sender, System.Windows.Forms.CheckBox).Name
            Case "chkSongBackgroundDefault"
                ctlSongBackground.Visible = Not chkSongBackgroundDefault.Checked
            Case "chkBibleBackgroundDefault"
                ctlBibleBackground.Visible = Not chkBibleBackgroundDefault.Checked
            Case "chkCustomBackgroundDefault"
                ctlCustomBackground.Visible = Not chkCustomBackgroundDefault.Checked
        End Select
        UpdateOverheadSample()
    End Sub

    ''' <summary>
    ''' Redraws when any of the fifteen font controls changes.
    ''' </summary>
    Private Sub FontControl_Changed() Handles ctlFontAuthor.Changed, ctlFontBible.Changed, ctlFontBibleTitle.Changed, ctlFontBridge.Changed, ctlFontChorus.Changed, ctlFontCopyright.Changed, ctlFontCustomSubtitle.Changed, ctlFontCustomTitle.Changed, ctlFontCustom.Changed, ctlFontDefault.Changed, ctlFontLyrics.Changed, ctlFontPreChorus.Changed, ctlFontTitle.Changed, ctlFontBibleVersion.Changed, ctlFontEnding.Changed
        UpdateOverheadSample()
    End Sub

    ''' <summary>
    ''' Redraws when the preview type changes or any line or verse-number checkbox changes.
    ''' </summary>
    Private Sub DisplayType_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBible.CheckedChanged, optCustomMessage.CheckedChanged, optSongBridge.CheckedChanged, optSongChorus.CheckedChanged, optSongPreChorus.CheckedChanged, optSongLyrics.CheckedChanged, optSongEnding.CheckedChanged, chkDisplayBibleVerseNumbers.CheckedChanged, chkSongFooterLine.CheckedChanged, chkBibleTitleLine.CheckedChanged, chkCustomMessageTitleLine.CheckedChanged, chkSongTitleLine.CheckedChanged
        UpdateOverheadSample()
    End Sub
End Class
