' Moves display settings between the INIFile.OHD settings object and this form's controls, and
' manages named profiles held in INIFile.OHDProfiles (name to settings object) and
' INIFile.OHDProfileList (the names in order). LoadData fills the controls from INIFile.OHD, and
' SaveData writes the controls into whichever clsOHD it is given. The profile handlers use both,
' with INIFile.SelectedOHDProfile marking which stored profile the settings on screen belong to.
' When switching profiles, the controls are first saved into the outgoing profile's stored object.
' A deep clone of the incoming profile then becomes INIFile.OHD, and only after that are the
' controls reloaded.
Imports IXTADOR.Enums

Partial Public Class frmOverheadOptions
    Inherits frmBaseForm

    ''' <summary>
    ''' Always reads from INIFile.OHD and never from a profile entry, so a caller that wants a
    ''' profile shown must first place that profile's settings in INIFile.OHD, as
    ''' cmdLoadProfile_Click does with a clone.
    ''' </summary>
    Private Sub LoadData()

        ' The "Default" background has no UseDefault check box, unlike the Song, Bible and
        ' CustomMessage backgrounds below.
        ctlDefaultBackground.BackgroundColor = INIFile.OHD.Backgrounds("Default").BackColor
        ctlDefaultBackground.GradientColor = INIFile.OHD.Backgrounds("Default").GradientColor
        ctlDefaultBackground.GradientDirection = INIFile.OHD.Backgrounds("Default").GradientDirection
        ctlDefaultBackground.ImageFile = INIFile.OHD.Backgrounds("Default").ImageFile

        chkSongBackgroundDefault.Checked = INIFile.OHD.Backgrounds("Song").UseDefault
        ctlSongBackground.BackgroundColor = INIFile.OHD.Backgrounds("Song").BackColor
        ctlSongBackground.GradientColor = INIFile.OHD.Backgrounds("Song").GradientColor
        ctlSongBackground.GradientDirection = INIFile.OHD.Backgrounds("Song").GradientDirection
        ctlSongBackground.ImageFile = INIFile.OHD.Backgrounds("Song").ImageFile

        chkBibleBackgroundDefault.Checked = INIFile.OHD.Backgrounds("Bible").UseDefault
        ctlBibleBackground.BackgroundColor = INIFile.OHD.Backgrounds("Bible").BackColor
        ctlBibleBackground.GradientColor = INIFile.OHD.Backgrounds("Bible").GradientColor
        ctlBibleBackground.GradientDirection = INIFile.OHD.Backgrounds("Bible").GradientDirection
        ctlBibleBackground.ImageFile = INIFile.OHD.Backgrounds("Bible").ImageFile

        chkCustomBackgroundDefault.Checked = INIFile.OHD.Backgrounds("CustomMessage").UseDefault
        ctlCustomBackground.BackgroundColor = INIFile.OHD.Backgrounds("CustomMessage").BackColor
        ctlCustomBackground.GradientColor = INIFile.OHD.Backgrounds("CustomMessage").GradientColor
        ctlCustomBackground.GradientDirection = INIFile.OHD.Backgrounds("CustomMessage").GradientDirection
        ctlCustomBackground.ImageFile = INIFile.OHD.Backgrounds("CustomMessage").ImageFile

        ' Colours are stored as OLE colour integers and shown as the back colour of the swatch
        ' boxes; SaveData converts back with ToOle, so the two methods round-trip the same value.
        pbColourTitle.BackColor = ColorTranslator.FromOle(INIFile.OHD.Colours("Title"))
        pbColourAuthor.BackColor = ColorTranslator.FromOle(INIFile.OHD.Colours("Author"))
        pbColourLyrics.BackColor = ColorTranslator.FromOle(INIFile.OHD.Colours("Lyrics"))
        pbColourChorus.BackColor = ColorTranslator.FromOle(INIFile.OHD.Colours("Chorus"))
        pbColourBridge.BackColor = ColorTranslator.FromOle(INIFile.OHD.Colours("Bridge"))
        pbColourPreChorus.BackColor = ColorTranslator.FromOle(INIFile.OHD.Colours("PreChorus"))
        pbColourEnding.BackColor = ColorTranslator.FromOle(INIFile.OHD.Colours("Ending"))
        pbColourCopyright.BackColor = ColorTranslator.FromOle(INIFile.OHD.Colours("Copyright"))
        pbColourBible.BackColor = ColorTranslator.FromOle(INIFile.OHD.Colours("Bible"))
        pbColourBibleTitle.BackColor = ColorTranslator.FromOle(INIFile.OHD.Colours("Bible.Title"))
        pbColourBibleVersion.BackColor = ColorTranslator.FromOle(INIFile.OHD.Colours("Bible.Version"))
        pbColourCustom.BackColor = ColorTranslator.FromOle(INIFile.OHD.Colours("CustomMessage"))
        pbColourCustomTitle.BackColor = ColorTranslator.FromOle(INIFile.OHD.Colours("CustomMessage.Title"))
        pbColourCustomSubtitle.BackColor = ColorTranslator.FromOle(INIFile.OHD.Colours("CustomMessage.Subtitle"))

        ctlFontDefault.FontInfo = INIFile.OHD.Fonts("Default")
        ctlFontTitle.FontInfo = INIFile.OHD.Fonts("Title")
        ctlFontAuthor.FontInfo = INIFile.OHD.Fonts("Author")
        ctlFontLyrics.FontInfo = INIFile.OHD.Fonts("Lyrics")
        ctlFontChorus.FontInfo = INIFile.OHD.Fonts("Chorus")
        ctlFontCopyright.FontInfo = INIFile.OHD.Fonts("Copyright")
        ctlFontBridge.FontInfo = INIFile.OHD.Fonts("Bridge")
        ctlFontPreChorus.FontInfo = INIFile.OHD.Fonts("PreChorus")
        ctlFontEnding.FontInfo = INIFile.OHD.Fonts("Ending")
        ctlFontBible.FontInfo = INIFile.OHD.Fonts("Bible")
        ctlFontBibleTitle.FontInfo = INIFile.OHD.Fonts("Bible.Title")
        ctlFontBibleVersion.FontInfo = INIFile.OHD.Fonts("Bible.Version")
        ctlFontCustom.FontInfo = INIFile.OHD.Fonts("CustomMessage")
        ctlFontCustomTitle.FontInfo = INIFile.OHD.Fonts("CustomMessage.Title")
        ctlFontCustomSubtitle.FontInfo = INIFile.OHD.Fonts("CustomMessage.Subtitle")

        ' Selects the item whose text equals the stored string; if nothing matches, SelectedIndex
        ' is left as it was before this call rather than being cleared.
        For s = 0 To cboTitleDisplay.Items.Count - 1
            If cboTitleDisplay.Items(s).ToString = INIFile.OHD.TitleDisplay Then cboTitleDisplay.SelectedIndex = s
        Next
        For s = 0 To cboAuthorDisplay.Items.Count - 1
            If cboAuthorDisplay.Items(s).ToString = INIFile.OHD.AuthorDisplay Then cboAuthorDisplay.SelectedIndex = s
        Next

        ' Called directly with Nothing for both arguments, which it never reads, so the title-size
        ' controls are shown or hidden to match the combo values just selected.
        TitleAuthorDisplay_CheckedChanged(Nothing, Nothing)

        ' Each item's text is passed through ValInt and compared with the stored integer; the last
        ' matching item wins.
        For s = 0 To cboMaxFontSize.Items.Count - 1
            If ValInt(cboMaxFontSize.Items(s).ToString) = INIFile.OHD.MaxFontSize Then cboMaxFontSize.SelectedIndex = s
        Next
        ' A stored minimum of 0 means no minimum and selects item 0; SaveData writes 0 when the
        ' text reads "(no min)". The search for non-zero values starts at index 1 so item 0 is
        ' never matched numerically.
        If INIFile.OHD.MinFontSize = 0 Then
            cboMinFontSize.SelectedIndex = 0
        Else
            For s = 1 To cboMinFontSize.Items.Count - 1
                If ValInt(cboMinFontSize.Items(s).ToString) = INIFile.OHD.MinFontSize Then cboMinFontSize.SelectedIndex = s
            Next
        End If
        ' Fallbacks apply only when no item is selected, even from an earlier load. The maximum
        ' gets the typed text "36", which SaveData's CInt reads as 36, and the minimum falls back
        ' to item 0.
        If cboMaxFontSize.SelectedIndex = -1 Then cboMaxFontSize.Text = "36"
        If cboMinFontSize.SelectedIndex = -1 Then cboMinFontSize.SelectedIndex = 0

        For s = 0 To cboTitleMaxFontSize.Items.Count - 1
            If ValInt(cboTitleMaxFontSize.Items(s).ToString) = INIFile.OHD.TitleMaxFontSize Then cboTitleMaxFontSize.SelectedIndex = s
        Next
        If INIFile.OHD.TitleMinFontSize = 0 Then
            cboTitleMinFontSize.SelectedIndex = 0
        Else
            For s = 1 To cboTitleMinFontSize.Items.Count - 1
                If ValInt(cboTitleMinFontSize.Items(s).ToString) = INIFile.OHD.TitleMinFontSize Then cboTitleMinFontSize.SelectedIndex = s
            Next
        End If
        ' The title fallbacks differ from the main pair: the minimum is typed as "12" instead of
        ' selecting item 0.
        If cboTitleMaxFontSize.SelectedIndex = -1 Then cboTitleMaxFontSize.Text = "32"
        If cboTitleMinFontSize.SelectedIndex = -1 Then cboTitleMinFontSize.Text = "12"

        chkSongTitleLine.Checked = INIFile.OHD.TitleLine("Song")
        chkSongFooterLine.Checked = INIFile.OHD.FooterLine("Song")
        chkBibleTitleLine.Checked = INIFile.OHD.TitleLine("Bible")
        chkCustomMessageTitleLine.Checked = INIFile.OHD.TitleLine("CustomMessage")

        ' The enum value is used directly as a list index, and SaveData stores SelectedIndex back,
        ' so the combo's item order must match the DisplayType enum order.
        cboCopyrightDisplay.SelectedIndex = Convert.ToInt32(INIFile.OHD.CopyrightOptions.DisplayType)
        chkCopyrightIncludeCCLINumber.Checked = INIFile.OHD.CopyrightOptions.IncludeCCLISongNumber
        chkCopyrightIncludeTitle.Checked = INIFile.OHD.CopyrightOptions.IncludeSongTitle
        For s = 0 To cboCopyrightMaxFont.Items.Count - 1
            If ValInt(cboCopyrightMaxFont.Items(s).ToString) = INIFile.OHD.CopyrightOptions.MaxFontSize Then cboCopyrightMaxFont.SelectedIndex = s
        Next
        If INIFile.OHD.CopyrightOptions.MinFontSize = 0 Then
            cboCopyrightMinFont.SelectedIndex = 0
        Else
            For s = 1 To cboCopyrightMinFont.Items.Count - 1
                If ValInt(cboCopyrightMinFont.Items(s).ToString) = INIFile.OHD.CopyrightOptions.MinFontSize Then cboCopyrightMinFont.SelectedIndex = s
            Next
        End If

        ctlLyricAlign.SetValues(INIFile.OHD.Alignment("Song").Vertical, INIFile.OHD.Alignment("Song").Horizontal)
        ctlTitleAlign.SetValues(INIFile.OHD.Alignment("Song.Title").Horizontal)
        ctlCopyrightAlign.SetValues(INIFile.OHD.Alignment("Song.Copyright").Horizontal)
        ctlBibleAlign.SetValues(INIFile.OHD.Alignment("Bible").Vertical, INIFile.OHD.Alignment("Bible").Horizontal)
        ctlBibleTitleAlign.SetValues(INIFile.OHD.Alignment("Bible.Title").Horizontal)
        ctlCustomAlign.SetValues(INIFile.OHD.Alignment("CustomMessage").Vertical, INIFile.OHD.Alignment("CustomMessage").Horizontal)
        ctlCustomTitleAlign.SetValues(INIFile.OHD.Alignment("CustomMessage.Title").Horizontal)

        chkKeyboard.Checked = INIFile.OHD.SimpleKeyboard
        chkStretchImages.Checked = INIFile.OHD.StretchImage
        chkIncludeReadings.Checked = INIFile.OHD.DisplayBibleReadings
        chkBlackDefault.Checked = INIFile.OHD.BlackScreenDefault
        chkDisplayBibleVerseNumbers.Checked = INIFile.OHD.DisplayBibleVerseNumbers

        ' IIf returns Object, hence the ToString; an empty SelectedOHDProfile leaves the label as
        ' plain "Profile".
        lblProfile.Text = "Profile" & IIf(INIFile.SelectedOHDProfile <> "", " (Current: " & INIFile.SelectedOHDProfile & ")", "").ToString

    End Sub

    ''' <summary>
    ''' Writes every control value into the given object, which may be INIFile.OHD or a stored
    ''' profile entry. CInt on combo text throws if a size box holds non-numeric text.
    ''' </summary>
    Private Sub SaveData(ByVal cOHD As clsSettings.clsOHD)

        cOHD.Backgrounds("Default").BackColor = ctlDefaultBackground.BackgroundColor
        cOHD.Backgrounds("Default").GradientColor = ctlDefaultBackground.GradientColor
        cOHD.Backgrounds("Default").GradientDirection = ctlDefaultBackground.GradientDirection
        cOHD.Backgrounds("Default").ImageFile = ctlDefaultBackground.ImageFile

        cOHD.Backgrounds("Song").UseDefault = chkSongBackgroundDefault.Checked
        cOHD.Backgrounds("Song").BackColor = ctlSongBackground.BackgroundColor
        cOHD.Backgrounds("Song").GradientColor = ctlSongBackground.GradientColor
        cOHD.Backgrounds("Song").GradientDirection = ctlSongBackground.GradientDirection
        cOHD.Backgrounds("Song").ImageFile = ctlSongBackground.ImageFile

        cOHD.Backgrounds("Bible").UseDefault = chkBibleBackgroundDefault.Checked
        cOHD.Backgrounds("Bible").BackColor = ctlBibleBackground.BackgroundColor
        cOHD.Backgrounds("Bible").GradientColor = ctlBibleBackground.GradientColor
        cOHD.Backgrounds("Bible").GradientDirection = ctlBibleBackground.GradientDirection
        cOHD.Backgrounds("Bible").ImageFile = ctlBibleBackground.ImageFile

        cOHD.Backgrounds("CustomMessage").UseDefault = chkCustomBackgroundDefault.Checked
        cOHD.Backgrounds("CustomMessage").BackColor = ctlCustomBackground.BackgroundColor
        cOHD.Backgrounds("CustomMessage").GradientColor = ctlCustomBackground.GradientColor
        cOHD.Backgrounds("CustomMessage").GradientDirection = ctlCustomBackground.GradientDirection
        cOHD.Backgrounds("CustomMessage").ImageFile = ctlCustomBackground.ImageFile

        cOHD.Colours("Title") = ColorTranslator.ToOle(pbColourTitle.BackColor)
        cOHD.Colours("Author") = ColorTranslator.ToOle(pbColourAuthor.BackColor)
        cOHD.Colours("Lyrics") = ColorTranslator.ToOle(pbColourLyrics.BackColor)
        cOHD.Colours("Chorus") = ColorTranslator.ToOle(pbColourChorus.BackColor)
        cOHD.Colours("Bridge") = ColorTranslator.ToOle(pbColourBridge.BackColor)
        cOHD.Colours("PreChorus") = ColorTranslator.ToOle(pbColourPreChorus.BackColor)
        cOHD.Colours("Ending") = ColorTranslator.ToOle(pbColourEnding.BackColor)
        cOHD.Colours("Copyright") = ColorTranslator.ToOle(pbColourCopyright.BackColor)
        cOHD.Colours("Bible") = ColorTranslator.ToOle(pbColourBible.BackColor)
        cOHD.Colours("Bible.Title") = ColorTranslator.ToOle(pbColourBibleTitle.BackColor)
        cOHD.Colours("Bible.Version") = ColorTranslator.ToOle(pbColourBibleVersion.BackColor)
        cOHD.Colours("CustomMessage") = ColorTranslator.ToOle(pbColourCustom.BackColor)
        cOHD.Colours("CustomMessage.Title") = ColorTranslator.ToOle(pbColourCustomTitle.BackColor)
        cOHD.Colours("CustomMessage.Subtitle") = ColorTranslator.ToOle(pbColourCustomSubtitle.BackColor)

        cOHD.MaxFontSize = CInt(cboMaxFontSize.Text)
        ' Mirrors LoadData: the "(no min)" text is stored as 0 and any other text must convert to
        ' an integer.
        If cboMinFontSize.Text = "(no min)" Then
            cOHD.MinFontSize = 0
        Else
            cOHD.MinFontSize = CInt(cboMinFontSize.Text)
        End If

        cOHD.TitleMaxFontSize = CInt(cboTitleMaxFontSize.Text)
        If cboTitleMinFontSize.Text = "(no min)" Then
            cOHD.TitleMinFontSize = 0
        Else
            cOHD.TitleMinFontSize = CInt(cboTitleMinFontSize.Text)
        End If

        cOHD.Fonts("Default") = ctlFontDefault.FontInfo
        cOHD.Fonts("Title") = ctlFontTitle.FontInfo
        cOHD.Fonts("Author") = ctlFontAuthor.FontInfo
        cOHD.Fonts("Lyrics") = ctlFontLyrics.FontInfo
        cOHD.Fonts("Chorus") = ctlFontChorus.FontInfo
        cOHD.Fonts("Bridge") = ctlFontBridge.FontInfo
        cOHD.Fonts("PreChorus") = ctlFontPreChorus.FontInfo
        cOHD.Fonts("Ending") = ctlFontEnding.FontInfo
        cOHD.Fonts("Copyright") = ctlFontCopyright.FontInfo
        cOHD.Fonts("Bible") = ctlFontBible.FontInfo
        cOHD.Fonts("Bible.Title") = ctlFontBibleTitle.FontInfo
        cOHD.Fonts("Bible.Version") = ctlFontBibleVersion.FontInfo
        cOHD.Fonts("CustomMessage") = ctlFontCustom.FontInfo
        cOHD.Fonts("CustomMessage.Title") = ctlFontCustomTitle.FontInfo
        cOHD.Fonts("CustomMessage.Subtitle") = ctlFontCustomSubtitle.FontInfo

        cOHD.UpdateDefaults()

        cOHD.TitleDisplay = cboTitleDisplay.Text
        cOHD.AuthorDisplay = cboAuthorDisplay.Text
        cOHD.TitleLine("Song") = chkSongTitleLine.Checked
        cOHD.TitleLine("Bible") = chkBibleTitleLine.Checked
        cOHD.TitleLine("CustomMessage") = chkCustomMessageTitleLine.Checked
        cOHD.FooterLine("Song") = chkSongFooterLine.Checked

        ' SelectedIndex is stored straight into DisplayType, the reverse of the conversion in
        ' LoadData.
        cOHD.CopyrightOptions.DisplayType = cboCopyrightDisplay.SelectedIndex
        cOHD.CopyrightOptions.MaxFontSize = CInt(cboCopyrightMaxFont.Text)
        If cboCopyrightMinFont.Text = "(no min)" Then
            cOHD.CopyrightOptions.MinFontSize = 0
        Else
            cOHD.CopyrightOptions.MinFontSize = CInt(cboCopyrightMinFont.Text)
        End If
        cOHD.CopyrightOptions.IncludeCCLISongNumber = chkCopyrightIncludeCCLINumber.Checked
        cOHD.CopyrightOptions.IncludeSongTitle = chkCopyrightIncludeTitle.Checked

        cOHD.Alignment("Song.Copyright").Horizontal = ctlCopyrightAlign.HorizontalAlign
        cOHD.Alignment("Song.Title").Horizontal = ctlTitleAlign.HorizontalAlign
        cOHD.Alignment("Song").Horizontal = ctlLyricAlign.HorizontalAlign
        cOHD.Alignment("Song").Vertical = ctlLyricAlign.VerticalAlign
        cOHD.Alignment("Bible").Horizontal = ctlBibleAlign.HorizontalAlign
        cOHD.Alignment("Bible").Vertical = ctlBibleAlign.VerticalAlign
        cOHD.Alignment("Bible.Title").Horizontal = ctlBibleTitleAlign.HorizontalAlign
        cOHD.Alignment("CustomMessage").Horizontal = ctlCustomAlign.HorizontalAlign
        cOHD.Alignment("CustomMessage").Vertical = ctlCustomAlign.VerticalAlign
        cOHD.Alignment("CustomMessage.Title").Horizontal = ctlCustomTitleAlign.HorizontalAlign

        cOHD.BlackScreenDefault = chkBlackDefault.Checked
        cOHD.SimpleKeyboard = chkKeyboard.Checked
        cOHD.StretchImage = chkStretchImages.Checked
        cOHD.DisplayBibleReadings = chkIncludeReadings.Checked
        cOHD.DisplayBibleVerseNumbers = chkDisplayBibleVerseNumbers.Checked

    End Sub

    ''' <summary>
    ''' Rebuilds both profile combos from OHDProfileList. cboCopyFrom gets "{current settings}"
    ''' inserted at index 0, so its indices are one higher than cboProfiles' for the same name. The
    ''' braces are rejected in profile names, so no real profile can share that entry's text.
    ''' </summary>
    Private Sub LoadProfileList()

        cboProfiles.Items.Clear()
        cboCopyFrom.Items.Clear()
        For Each ProfileItem As String In INIFile.OHDProfileList
            cboProfiles.Items.Add(ProfileItem)
            cboCopyFrom.Items.Add(ProfileItem)
        Next
        cboCopyFrom.Items.Insert(0, "{current settings}")
        ' Clears the load/delete selection and defaults the copy source to the current settings.
        cboProfiles.SelectedIndex = -1
        cboCopyFrom.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Switches the active settings to the profile chosen in cboProfiles.
    ''' </summary>
    Private Sub cmdLoadProfile_Click(sender As Object, e As EventArgs) Handles cmdLoadProfile.Click

        If cboProfiles.SelectedIndex = -1 Then
            MessageBox.Show("No profile selected. Select a profile from the list to load it.", "No profile selected", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            cboProfiles.Focus()
            Exit Sub
        End If
        If cboProfiles.SelectedItem.ToString = INIFile.SelectedOHDProfile Then
            MessageBox.Show("This profile is already loaded. Select a different profile from the list to load it.", "Profile already loaded", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            cboProfiles.Focus()
            Exit Sub
        End If
        ' Keeps edits made on screen by saving them into the outgoing profile's stored object
        ' before anything is replaced; skipped when no profile is current, so those edits stay
        ' only in the controls and are then overwritten by LoadData.
        If INIFile.SelectedOHDProfile <> "" Then SaveData(INIFile.OHDProfiles(INIFile.SelectedOHDProfile))
        ' A deep clone is taken so later changes to INIFile.OHD do not alter the stored profile
        ' until the next switch saves into it.
        INIFile.OHD = DeepCloneHelper.DeepClone(INIFile.OHDProfiles(cboProfiles.SelectedItem.ToString))
        INIFile.SelectedOHDProfile = cboProfiles.SelectedItem.ToString 'the loaded profile is now the current profile
        ' Refreshes the controls from the newly assigned INIFile.OHD, after SelectedOHDProfile is
        ' set so the label names the new profile.
        LoadData()
        MessageBox.Show("The profile has been loaded successfully.", "Profile loaded", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

    End Sub

    Private Sub cmdDeleteProfile_Click(sender As Object, e As EventArgs) Handles cmdDeleteProfile.Click

        If cboProfiles.SelectedIndex = -1 Then
            MessageBox.Show("No profile selected. Select a profile from the list to delete it.", "No profile selected", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            cboProfiles.Focus()
            Exit Sub
        End If

        ' The name is captured before LoadProfileList clears the combo.
        Dim s As String = cboProfiles.SelectedItem.ToString

        If MessageBox.Show("Are you sure you want to delete to profile '" & s & "'?", "Confirm delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

            ' The dictionary and the name list are kept in parallel, so the name is removed from
            ' both.
            INIFile.OHDProfiles.Remove(s)
            INIFile.OHDProfileList.Remove(s)

            ' Deleting the active profile only detaches it: INIFile.OHD and the controls keep
            ' their values, but nothing is marked as current.
            If INIFile.SelectedOHDProfile = s Then
                INIFile.SelectedOHDProfile = ""
                lblProfile.Text = "Profile"
            End If

            LoadProfileList()

            MessageBox.Show("The profile has been deleted successfully.", "Profile deleted", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

        End If

    End Sub

    ''' <summary>
    ''' Creates a profile that starts as defaults, as a clone of another profile, or as the settings
    ''' now on screen.
    ''' </summary>
    Private Sub cmdCreateProfile_Click(sender As Object, e As EventArgs) Handles cmdCreateProfile.Click

        Dim i As Integer
        Dim IsCurrentSettings As Boolean
        Dim cOHD As clsSettings.clsOHD

        ' Only the trimmed name is checked for emptiness, so a name of spaces is rejected.
        If txtProfileName.Text.Trim = "" Then
            MessageBox.Show("You must enter a profile name.", "Profile name missing", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            txtProfileName.Focus()
            Exit Sub
        End If

        'check for invalid characters in the profile name
        For Each checkval As String In New String() {"[", "]", "{", "}", ":"}
            ' The character check runs on the untrimmed text; the brackets, braces and colon are
            ' barred, which also keeps names from colliding with the "{current settings}" entry.
            If txtProfileName.Text.Contains(checkval) Then
                MessageBox.Show("Invalid character '" & checkval & "' found in profile name. Remove these characters and try again.", "Invalid characters in profile name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtProfileName.Focus()
                Exit Sub
            End If
        Next

        ' Compares the trimmed name with each existing name; without this, the dictionary Add
        ' below would throw on a duplicate key.
        For i = 0 To INIFile.OHDProfileList.Count - 1
            If INIFile.OHDProfileList(i) = txtProfileName.Text.Trim Then
                MessageBox.Show("A profile with that name already exists. Please use a different name.", "Profile already exists.", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                txtProfileName.Focus()
                Exit Sub
            End If
        Next

        IsCurrentSettings = False

        ' LoadProfileList selects index 0, so -1 arises only if the selection was cleared. Yes
        ' uses the current settings, No starts from a new default object, and Cancel aborts before
        ' anything is added.
        If cboCopyFrom.SelectedIndex = -1 Then
            Dim r As DialogResult = MessageBox.Show("Do you want to use the current overhead settings for this profile?", "Use current settings", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If r = Windows.Forms.DialogResult.Yes Then
                IsCurrentSettings = True
            End If
            If r = Windows.Forms.DialogResult.Cancel Then Exit Sub
        End If
        If cboCopyFrom.SelectedIndex <> -1 AndAlso cboCopyFrom.SelectedItem.ToString = "{current settings}" Then
            IsCurrentSettings = True
        End If

        ' The name is added to the list before the settings object, and both additions happen
        ' before any further validation can fail.
        INIFile.OHDProfileList.Add(txtProfileName.Text.Trim)
        cOHD = New clsSettings.clsOHD
        ' A named source profile is deep-cloned so the new profile does not share objects with it.
        If cboCopyFrom.SelectedIndex <> -1 And IsCurrentSettings = False Then
            cOHD = DeepCloneHelper.DeepClone(INIFile.OHDProfiles(cboCopyFrom.SelectedItem.ToString))
        End If
        ' Interrupt settings are copied by hand because SaveData never writes them; without this a
        ' profile made from current settings would hold the interrupt values of a new clsOHD.
        If IsCurrentSettings Then
            cOHD.Interrupt.FontSize = INIFile.OHD.Interrupt.FontSize
            cOHD.Interrupt.Message = INIFile.OHD.Interrupt.Message
            cOHD.Interrupt.Position = INIFile.OHD.Interrupt.Position
            cOHD.Interrupt.Time = INIFile.OHD.Interrupt.Time
        End If
        INIFile.OHDProfiles.Add(txtProfileName.Text.Trim, cOHD)

        ' Fills the rest of the new profile from the controls, so it matches what is on screen.
        If IsCurrentSettings Then SaveData(INIFile.OHDProfiles(txtProfileName.Text.Trim))  'save the data to the new profile
        LoadProfileList()

        ' For a blank or copied profile, offers to load it by setting cboProfiles to the name and
        ' running the load handler. That handler first saves the controls into the previously
        ' active profile, if there is one.
        If Not IsCurrentSettings Then
            If MessageBox.Show("Profile '" & txtProfileName.Text & "' created successfully. Do you want to load this profile now?", "Profile created", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                cboProfiles.Text = txtProfileName.Text.Trim
                cmdLoadProfile.PerformClick()
            End If
        Else
            MessageBox.Show("Profile '" & txtProfileName.Text & "' created successfully.", "Profile created", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            ' The settings on screen already equal the new profile, so it is marked current
            ' without reloading; INIFile.OHD itself is not replaced by the stored object.
            INIFile.SelectedOHDProfile = txtProfileName.Text.Trim  'so the data that is currently in RAM becomes associated with the new profile
            lblProfile.Text = "Profile (Current: " & txtProfileName.Text.Trim & ")"
        End If

        txtProfileName.Text = ""

    End Sub

    ''' <summary>
    ''' Shows the title alignment, title line and title size controls unless both the title and
    ''' author displays read "Off"; the two conditions are exact opposites, so exactly one block
    ''' runs.
    ''' </summary>
    Private Sub TitleAuthorDisplay_CheckedChanged(sender As Object, e As EventArgs)

        If cboTitleDisplay.Text = "Off" And cboAuthorDisplay.Text = "Off" Then

            lblTitleAlign.Visible = False
            ctlTitleAlign.Visible = False
            chkSongTitleLine.Visible = False
            lblTitleSize.Visible = False
            lblTitleMaxSize.Visible = False
            lblTitleMinSize.Visible = False
            cboTitleMaxFontSize.Visible = False
            cboTitleMinFontSize.Visible = False
        End If

        If cboTitleDisplay.Text <> "Off" Or cboAuthorDisplay.Text <> "Off" Then

            lblTitleAlign.Visible = True
            ctlTitleAlign.Visible = True
            chkSongTitleLine.Visible = True
            lblTitleSize.Visible = True
            lblTitleMaxSize.Visible = True
            lblTitleMinSize.Visible = True
            cboTitleMaxFontSize.Visible = True
            cboTitleMinFontSize.Visible = True
        End If

    End Sub


End Class
