' Builds the scrolling preview of an overhead's pages, edits which background image each page
' uses, and handles black-screen, media, lyric-click and sequence-click actions for the live
' display. DisplayPreview stacks one ctlDisplay per lyric page and tags each with
' "listIndex|pageRef". The background context-menu handlers read that tag from the clicked page
' and change either the list item's ExtraText or the INIFile.OHD.Backgrounds settings. ExtraText
' holds "|"-separated "pageRef~image" entries maintained by SetImageName. Each handler then calls
' DisplayPreview with pblnKeepPosition so the rebuilt panel stays at the same scroll offset.
' Option Compare Text makes the = and <> string tests below case-insensitive, though
' String.Contains calls still match case exactly.
Option Compare Text

Partial Public Class frmOverheadDisplay
    Inherits frmBaseForm



#Region "Options"

    ''' <summary>
    ''' Rebuilds pnlPreview for one song and lays each shown page out vertically with a 2 pixel gap.
    ''' It leaves miPos at the total height used, which pnlPreview_Resize then reads to size the
    ''' scroll bar.
    ''' </summary>
    Private Sub DisplayPreview(ByVal pintSongID As Integer, Optional ByVal pblnKeepPosition As Boolean = False)

        Dim objSong As New clsSong            'DB object holding the selected song data
        Dim strVerses As String()             'Unique verse elements
        Dim intElement As Integer             'Loop counter
        Dim objControl As ctlDisplay          'Control for display in the preview panel
        Dim strImageFile As String            'Background image to use
        Dim intScrollPosition As Integer

        ' Read before the panel is rebuilt so that, when pblnKeepPosition is set, the same offset
        ' can be put back afterwards.
        intScrollPosition = scrPreview.Value

        ' First page starts just under the header; with a 20 pixel header and miPreviewHeight of
        ' 100, pages land at Y = 22, 124, 226 and so on.
        miPos = lblSampleHeader.Height + 2

        'Make sure we cannot see the process happening so disable the drawing
        pnlPreview.Visible = False

        ClearPreview()
        objSong.LoadRecord(pintSongID)

        'Get all the verses of the song
        objSong.PopulateVerseHoldingArea()

        'Split into an array again
        strVerses = objSong.UniqueVerses.Split(CChar(","))

        ' If UniqueVerses is empty, Split returns a single empty element, and the GetVerse test
        ' below decides whether it gets a page.
        For intElement = 0 To strVerses.Length - 1

            ' Pages with no text get no control and do not advance miPos, so the layout and scroll
            ' range count only visible pages.
            If objSong.GetVerse(strVerses(intElement)) <> "" Then

                'Create a new instance of the DisplayPage control
                objControl = New ctlDisplay()

                objControl.AutoScaleMode = Windows.Forms.AutoScaleMode.Dpi

                'Add the control onto the preview
                objControl.Size = New Size(miPreviewWidth, miPreviewHeight)
                objControl.DisplayType = DisplayTypes.Sample
                objControl.GetSongInfo(pintSongID)

                ' Resolves the page's image from its background type, its page reference and the
                ' selected list item's ExtraText, which carries the per-page choices written by
                ' SetImageName.
                strImageFile = modGeneral.GetImageName(objControl.BackgroundType, strVerses(intElement), DirectCast(lstOverheads.SelectedItem, clsListItem).ExtraText).Trim

                'Select the page to display
                objControl.DisplayPage = strVerses(intElement)

                'Add the control to the preview window
                pnlPreview.Controls.Add(objControl)


                'Make the control visible
                objControl.Visible = True
                objControl.Location = New System.Drawing.Point(2, miPos)
                ' Path.Combine returns strImageFile unchanged when it is already a rooted path;
                ' otherwise it is looked up under the configured image folder.
                objControl.DrawSongLyrics(System.IO.Path.Combine(INIFile.ImagePath, strImageFile))

                ' The context-menu handlers split this tag on "|" to recover the list index and
                ' page reference; for example "3|C" means list item 3, page C.
                objControl.Tag = lstOverheads.SelectedIndex.ToString & "|" & strVerses(intElement)
                ' Sharing one menu means its SourceControl identifies which page was
                ' right-clicked.
                objControl.ContextMenuStrip = mnuBackgrounds

                ' These drive the highlight frame drawn by PreviewItemMouseEnter and removed by
                ' PreviewItemMouseLeave.
                AddHandler objControl.DisplayMouseEnter, New ctlDisplay.DisplayMouseEnterEventHandler(AddressOf PreviewItemMouseEnter)
                AddHandler objControl.DisplayMouseLeave, New ctlDisplay.DisplayMouseLeaveEventHandler(AddressOf PreviewItemMouseLeave)


                'Increase the vertical positioning for the next control
                miPos += miPreviewHeight + 2

            End If


        Next intElement

        ' Called directly because adding controls does not resize the panel, yet the scroll range
        ' must follow the new miPos.
        pnlPreview_Resize(Nothing, Nothing)

        If pblnKeepPosition Then
            scrPreview.Value = intScrollPosition
            ' Setting Value does not raise Scroll, so the handler is invoked by hand to move the
            ' pages to the restored offset.
            scrPreview_Scroll(Nothing, Nothing)
        End If
        pnlPreview.Visible = True

    End Sub


    ''' <summary>
    ''' Repositions every ctlDisplay from the top, in Controls order, with the same header offset
    ''' and spacing as DisplayPreview, shifted up by the scroll value. For example, with a 20 pixel
    ''' header, Value 50 and height 100, the pages go to Y = -28, 74, 176. Other controls in the
    ''' panel are not moved.
    ''' </summary>
    Private Sub scrPreview_Scroll(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.ScrollEventArgs) _
                            Handles scrPreview.Scroll

        Dim intPos As Integer     'Position of the display object
        Dim objControl As Control 'Control to be tracked

        intPos = lblSampleHeader.Height + 2

        ' Drawing stays off while the pages move so they are not painted at half-updated
        ' positions.
        DisableDrawing(pnlPreview)

        For Each objControl In pnlPreview.Controls
            If TypeOf objControl Is ctlDisplay Then
                objControl.Location = New System.Drawing.Point(objControl.Location.X, intPos - scrPreview.Value)
                intPos += miPreviewHeight + 2
            End If
        Next

        EnableDrawing(pnlPreview)

    End Sub


#End Region


#Region "Splitter Resize events"

    ''' <summary>
    ''' The refresh is only wanted while a display is running, and it is handed to tmrDisplayDouble
    ''' rather than done inside the resize event.
    ''' </summary>
    Private Sub pbCanvas_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCanvas.Resize

        'Resize any new controls
        If mblnDisplaying Then tmrDisplayDouble.Enabled = True

    End Sub


#End Region


#Region "Background right-click menu"


    ''' <summary>
    ''' Edits one list item's ExtraText. Every entry whose part before "~" equals pstrPageRef is
    ''' replaced, or blanked when pstrImage is empty. A new entry is appended only if none matched
    ''' and an image was given. For example, "|V1~a.jpg|C~b.jpg" with ("V1", "") splits to "", "",
    ''' "C~b.jpg", joins to "||C~b.jpg" and collapses to "|C~b.jpg".
    ''' </summary>
    Private Sub SetImageName(ByVal pstrPageRef As String, ByVal pstrImage As String, ByVal pintIndex As Integer)

        Dim strElements() As String
        Dim intLoop As Integer
        Dim blnFound As Boolean = False

        ' The leading "|" that SetImageName writes makes element 0 empty; an empty ExtraText also
        ' splits to a single empty element.
        strElements = DirectCast(lstOverheads.Items(pintIndex), clsListItem).ExtraText.Split(System.Convert.ToChar("|"))

        For intLoop = 0 To strElements.Length - 1

            If strElements(intLoop).Split(System.Convert.ToChar("~"))(0) = pstrPageRef Then

                If pstrImage = "" Then
                    strElements(intLoop) = ""
                Else
                    strElements(intLoop) = pstrPageRef & "~" & pstrImage
                End If
                blnFound = True
            End If

        Next intLoop

        If Not blnFound And pstrImage <> "" Then
            ' VB arrays are sized by upper bound, so using the old length as the new bound adds
            ' exactly one slot; from an empty ExtraText this produces "|V1~x.jpg".
            ReDim Preserve strElements(strElements.Length)
            strElements(strElements.Length - 1) = pstrPageRef & "~" & pstrImage
        End If

        ' Blanked entries leave double separators, and Replace folds each pair back to one so the
        ' string keeps its "|pageRef~" shape.
        DirectCast(lstOverheads.Items(pintIndex), clsListItem).ExtraText = Join(strElements, "|").Replace("||", "|")

    End Sub


    Private Sub mnuBackgroundSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackgroundSet.Click

        'Set the background to a specific image for this page
        Dim intIndex As Integer
        Dim strPageRef As String
        Dim tdtType As BackgroundImageType

        ' The tag's first part is converted implicitly from String to Integer here and in the
        ' handlers below.
        intIndex = mnuBackgrounds.SourceControl.Tag.ToString.Split(System.Convert.ToChar("|"))(0)
        strPageRef = mnuBackgrounds.SourceControl.Tag.ToString.Split(System.Convert.ToChar("|"))(1)
        tdtType = DirectCast(mnuBackgrounds.SourceControl, ctlDisplay).BackgroundType

        Using frmThumbnails As New frmThumbnailViewer

            If frmThumbnails.ShowDialog() = Windows.Forms.DialogResult.OK Then

                'Set the new image name
                SetImageName(strPageRef, frmThumbnails.Filename, intIndex)

            End If

        End Using

        ' The preview is rebuilt whether or not the dialog was confirmed; IntegerValue is the ID
        ' passed to DisplayPreview.
        DisplayPreview(DirectCast(lstOverheads.Items(intIndex), clsListItem).IntegerValue, True)

    End Sub

    ''' <summary>
    ''' Removes the clicked page's own image entry. If the page has none, it removes the item's "0"
    ''' entry instead.
    ''' </summary>
    Private Sub mnuBackgroundClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackgroundClear.Click

        Dim intIndex As Integer
        Dim strPageRef As String
        Dim tdtType As BackgroundImageType
        Dim strImage As String

        intIndex = mnuBackgrounds.SourceControl.Tag.ToString.Split(System.Convert.ToChar("|"))(0)
        strPageRef = mnuBackgrounds.SourceControl.Tag.ToString.Split(System.Convert.ToChar("|"))(1)
        tdtType = DirectCast(mnuBackgrounds.SourceControl, ctlDisplay).BackgroundType

        strImage = DirectCast(lstOverheads.Items(intIndex), clsListItem).ExtraText

        'A background isn't cleared in these cases so return to the default
        If Not strImage.Contains("|" & strPageRef & "~") And strImage.Contains("|0~") Then
            ' For example, ExtraText "|0~x.jpg" and page "V1": V1 has no entry, so the "0" entry
            ' is cleared.
            strPageRef = "0"
        End If

        'Set the image to "None"
        SetImageName(strPageRef, "", intIndex)

        DisplayPreview(DirectCast(lstOverheads.Items(intIndex), clsListItem).IntegerValue, True)


    End Sub

    ''' <summary>
    ''' Writes the configured image for the page's background type into that page's entry. The
    ''' general "Default" image is used when the type is set to use the default or has no image of
    ''' its own. When the chosen name is empty, SetImageName removes the entry. Any other background
    ''' type changes nothing but still redraws.
    ''' </summary>
    Private Sub mnuBackgroundDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackgroundDefault.Click

        'Set the background to the default (song or otherwise)

        Dim intIndex As Integer
        Dim strPageRef As String
        Dim tdtType As BackgroundImageType

        intIndex = mnuBackgrounds.SourceControl.Tag.ToString.Split(System.Convert.ToChar("|"))(0)
        strPageRef = mnuBackgrounds.SourceControl.Tag.ToString.Split(System.Convert.ToChar("|"))(1)
        tdtType = DirectCast(mnuBackgrounds.SourceControl, ctlDisplay).BackgroundType


        'Set to song defaults
        If tdtType = BackgroundImageType.Song Then

            If INIFile.OHD.Backgrounds("Song").UseDefault Then
                SetImageName(strPageRef, INIFile.OHD.Backgrounds("Default").ImageFile, intIndex)
            Else
                If INIFile.OHD.Backgrounds("Song").ImageFile = "" Then
                    SetImageName(strPageRef, INIFile.OHD.Backgrounds("Default").ImageFile, intIndex)
                Else
                    SetImageName(strPageRef, INIFile.OHD.Backgrounds("Song").ImageFile, intIndex)
                End If
            End If

        End If

        'Bible
        If tdtType = BackgroundImageType.Bible Then

            If INIFile.OHD.Backgrounds("Bible").UseDefault Then
                SetImageName(strPageRef, INIFile.OHD.Backgrounds("Default").ImageFile, intIndex)
            Else
                If INIFile.OHD.Backgrounds("Bible").ImageFile = "" Then
                    SetImageName(strPageRef, INIFile.OHD.Backgrounds("Default").ImageFile, intIndex)
                Else
                    SetImageName(strPageRef, INIFile.OHD.Backgrounds("Bible").ImageFile, intIndex)
                End If
            End If
        End If

        'Custom message
        If tdtType = BackgroundImageType.Custom Then

            If INIFile.OHD.Backgrounds("CustomMessage").UseDefault Then
                SetImageName(strPageRef, INIFile.OHD.Backgrounds("Default").ImageFile, intIndex)
            Else
                If INIFile.OHD.Backgrounds("CustomMessage").ImageFile = "" Then
                    SetImageName(strPageRef, INIFile.OHD.Backgrounds("Default").ImageFile, intIndex)
                Else
                    SetImageName(strPageRef, INIFile.OHD.Backgrounds("CustomMessage").ImageFile, intIndex)
                End If
            End If
        End If

        DisplayPreview(DirectCast(lstOverheads.Items(intIndex), clsListItem).IntegerValue, True)

    End Sub

    ''' <summary>
    ''' Captures the image the page currently resolves to before removing the page's own entry, then
    ''' stores that image under page reference "0". mnuBackgroundClear treats that entry as the
    ''' item's default. If the resolved name is empty, any "0" entry is removed instead.
    ''' </summary>
    Private Sub mnuBackgroundSongDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackgroundSongDefault.Click

        Dim tdtType As BackgroundImageType
        Dim intIndex As Integer
        Dim strPageRef As String
        Dim strImage As String

        tdtType = DirectCast(mnuBackgrounds.SourceControl, ctlDisplay).BackgroundType

        intIndex = mnuBackgrounds.SourceControl.Tag.ToString.Split(System.Convert.ToChar("|"))(0)
        strPageRef = mnuBackgrounds.SourceControl.Tag.ToString.Split(System.Convert.ToChar("|"))(1)

        strImage = GetImageName(tdtType, strPageRef, DirectCast(lstOverheads.Items(intIndex), clsListItem).ExtraText)
        SetImageName(strPageRef, "", intIndex)
        SetImageName("0", strImage, intIndex)

        DisplayPreview(DirectCast(lstOverheads.Items(intIndex), clsListItem).IntegerValue, True)

    End Sub

    ''' <summary>
    ''' Makes the page's resolved image the saved image for its whole background type, turning off
    ''' UseDefault for that type. It then drops the page's own entry so the page follows the new
    ''' type setting. Other list items' entries are left as they are.
    ''' </summary>
    Private Sub mnuBackgroundAllDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackgroundAllDefault.Click

        Dim tdtType As BackgroundImageType
        Dim intIndex As Integer
        Dim strPageRef As String
        Dim strImage As String

        tdtType = DirectCast(mnuBackgrounds.SourceControl, ctlDisplay).BackgroundType

        intIndex = mnuBackgrounds.SourceControl.Tag.ToString.Split(System.Convert.ToChar("|"))(0)
        strPageRef = mnuBackgrounds.SourceControl.Tag.ToString.Split(System.Convert.ToChar("|"))(1)

        strImage = GetImageName(tdtType, strPageRef, DirectCast(lstOverheads.Items(intIndex), clsListItem).ExtraText)
        SetImageName(strPageRef, "", intIndex)

        If tdtType = BackgroundImageType.Song Then
            INIFile.OHD.Backgrounds("Song").UseDefault = False
            INIFile.OHD.Backgrounds("Song").ImageFile = strImage
        End If

        ' Bible
        If tdtType = BackgroundImageType.Bible Then
            INIFile.OHD.Backgrounds("Bible").UseDefault = False
            INIFile.OHD.Backgrounds("Bible").ImageFile = strImage
        End If

        ' Custom message
        If tdtType = BackgroundImageType.Custom Then
            INIFile.OHD.Backgrounds("CustomMessage").UseDefault = False
            INIFile.OHD.Backgrounds("CustomMessage").ImageFile = strImage
        End If

        DisplayPreview(DirectCast(lstOverheads.Items(intIndex), clsListItem).IntegerValue, True)

    End Sub

    ''' <summary>
    ''' Empties every entry for this item at once, including any "0" default, so all its pages fall
    ''' back to the type and general settings.
    ''' </summary>
    Private Sub mnuBackgroundSongClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackgroundSongClear.Click

        Dim intIndex As Integer

        intIndex = mnuBackgrounds.SourceControl.Tag.ToString.Split(System.Convert.ToChar("|"))(0)

        'Clear out the prefs
        DirectCast(lstOverheads.Items(intIndex), clsListItem).ExtraText = ""


        DisplayPreview(DirectCast(lstOverheads.Items(intIndex), clsListItem).IntegerValue, True)
    End Sub

    ''' <summary>
    ''' Clears type images only where UseDefault is off. It empties ExtraText only on items whose
    ''' IntegerValue is above zero, so other items keep theirs. It then blanks the general "Default"
    ''' image.
    ''' </summary>
    Private Sub mnuBackgroundAllClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackgroundAllClear.Click

        Dim intIndex As Integer
        Dim intLoop As Integer

        intIndex = mnuBackgrounds.SourceControl.Tag.ToString.Split(System.Convert.ToChar("|"))(0)

        'If the defaults was set to "none" then make sure that the value has been cleared
        If Not INIFile.OHD.Backgrounds("Song").UseDefault Then INIFile.OHD.Backgrounds("Song").ImageFile = ""
        If Not INIFile.OHD.Backgrounds("Bible").UseDefault Then INIFile.OHD.Backgrounds("Bible").ImageFile = ""
        If Not INIFile.OHD.Backgrounds("CustomMessage").UseDefault Then INIFile.OHD.Backgrounds("CustomMessage").ImageFile = ""

        'Clear out the defaults
        For intLoop = 0 To lstOverheads.Items.Count - 1
            If DirectCast(lstOverheads.Items(intLoop), clsListItem).IntegerValue > 0 Then DirectCast(lstOverheads.Items(intLoop), clsListItem).ExtraText = ""
        Next intLoop

        'Set the default background to "None"
        INIFile.OHD.Backgrounds("Default").ImageFile = ""

        DisplayPreview(DirectCast(lstOverheads.Items(intIndex), clsListItem).IntegerValue, True)


    End Sub

    ''' <summary>
    ''' Only the general "Default" image is blanked; per-page entries and the type settings are left
    ''' unchanged.
    ''' </summary>
    Private Sub mnuBackgroundClearDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackgroundClearDefault.Click

        Dim intIndex As Integer

        'Get the current value from the context menu
        intIndex = mnuBackgrounds.SourceControl.Tag.ToString.Split(System.Convert.ToChar("|"))(0)

        'Set to a black background
        INIFile.OHD.Backgrounds("Default").ImageFile = ""

        DisplayPreview(DirectCast(lstOverheads.Items(intIndex), clsListItem).IntegerValue, True)

    End Sub


    ''' <summary>
    ''' Together with mnuBackgrounds_Opened, brackets the time the menu is shown so
    ''' PreviewItemMouseLeave keeps the highlight while the pointer is over the menu.
    ''' </summary>
    Private Sub mnuBackgrounds_Closed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles mnuBackgrounds.Closed

        mblnSelectionPopup = False

    End Sub

    Private Sub mnuBackgrounds_Opened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackgrounds.Opened

        mblnSelectionPopup = True

    End Sub

    ''' <summary>
    ''' Relabels the three type-specific items for the clicked page's background type before the
    ''' menu appears. Any other type keeps the labels from the last opening.
    ''' </summary>
    Private Sub mnuBackgrounds_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuBackgrounds.Opening

        'Alters the "set as default" for current type
        Select Case DirectCast(mnuBackgrounds.SourceControl, ctlDisplay).BackgroundType

            Case BackgroundImageType.Custom
                mnuBackgroundSongDefault.Text = "Set background as default for this Custom Message"
                mnuBackgroundAllDefault.Text = "Set background as default for Custom Messages"
                mnuBackgroundSongClear.Text = "Clear all background images on Custom Messages"

            Case BackgroundImageType.Bible
                mnuBackgroundSongDefault.Text = "Set background as default for this set of Bible references"
                mnuBackgroundAllDefault.Text = "Set background as default for all Bible references"
                mnuBackgroundSongClear.Text = "Clear all background images on this set of Bible references"

            Case BackgroundImageType.Song
                mnuBackgroundSongDefault.Text = "Set background as default for this song"
                mnuBackgroundAllDefault.Text = "Set background as default for all songs"
                mnuBackgroundSongClear.Text = "Clear all background images on this song"

        End Select

    End Sub

    ''' <summary>
    ''' Passes each item with a positive IntegerValue, together with its ExtraText, to
    ''' SetSongBackgrounds. Items with zero or negative values are skipped.
    ''' </summary>
    Private Sub UpdateSongBackgroundChanges()

        'Update the background preferences for the songs in the current sequence
        Dim intLoop As Integer

        For intLoop = 0 To lstOverheads.Items.Count - 1
            If DirectCast(lstOverheads.Items(intLoop), clsListItem).IntegerValue > 0 Then
                SetSongBackgrounds(DirectCast(lstOverheads.Items(intLoop), clsListItem).IntegerValue, DirectCast(lstOverheads.Items(intLoop), clsListItem).ExtraText)
            End If
        Next intLoop

    End Sub
#End Region


#Region "Preview functionality"

    ''' <summary>
    ''' Frames the hovered page with lblItemSelection, 2 pixels larger on every side. A 200x150 page
    ''' at (2, 22) gives a 204x154 label at (0, 20). SendToBack keeps the label behind the page so
    ''' only its border shows.
    ''' </summary>
    Private Sub PreviewItemMouseEnter(ByVal sender As Object, ByVal eventArgs As EventArgs)

        'Highlight the surround
        Dim pntPosition As Point

        pntPosition = DirectCast(sender, ctlDisplay).Location
        pntPosition.X -= 2
        pntPosition.Y -= 2

        lblItemSelection.SendToBack()
        lblItemSelection.Location = pntPosition
        lblItemSelection.Height = DirectCast(sender, ctlDisplay).Height + 4
        lblItemSelection.Width = DirectCast(sender, ctlDisplay).Width + 4
        lblItemSelection.Visible = True

    End Sub

    ''' <summary>
    ''' While the context menu is open, the frame is kept so the user can still see which page the
    ''' menu acts on.
    ''' </summary>
    Private Sub PreviewItemMouseLeave(ByVal sender As Object, ByVal eventArgs As EventArgs)

        'The mouse has left this control - remove the highlight
        If Not mblnSelectionPopup Then
            lblItemSelection.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' With a 20 pixel header, three 100 pixel pages and a 200 pixel panel, miPos is 328. That
    ''' gives Maximum 228 and LargeChange 102, so one page-click moves exactly one page.
    ''' </summary>
    Private Sub pnlPreview_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlPreview.Resize

        'Size the scroll bar
        If miPos > pnlPreview.Height Then
            scrPreview.Visible = True
            scrPreview.Maximum = miPos + miPreviewHeight - pnlPreview.Height
            scrPreview.LargeChange = miPreviewHeight + 2
        Else
            scrPreview.Visible = False
        End If

    End Sub


#End Region


    ''' <summary>
    ''' Walks left from the character under the cursor to the nearest tab that does not follow a
    ''' line feed. The text from the start of that line up to the tab is taken as the page
    ''' reference. For example, clicking in "V1" + tab + "Amazing grace" gives "V1". A tab that
    ''' starts a line is passed over and the search goes on leftward. If no tab qualifies, an empty
    ''' reference is sent.
    ''' </summary>
    Private Sub rtfLyrics_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtfLyrics.DoubleClick

        Dim strLyrics As String
        Dim intPos As Integer
        Dim strPageRef As String

        strLyrics = rtfLyrics.Text
        intPos = rtfLyrics.GetCharIndexFromPosition(rtfLyrics.PointToClient(Windows.Forms.Cursor.Position))
        strPageRef = ""

        Do While intPos >= 1

            If strLyrics.Substring(intPos - 1, 1) = vbTab Then
                If strLyrics.Substring(intPos - 2, 1) <> vbLf Then
                    strPageRef = strLyrics.Substring(strLyrics.LastIndexOf(vbLf, intPos - 1) + 1, (intPos - 1) - (strLyrics.LastIndexOf(vbLf, intPos - 1) + 1))
                    Exit Do
                End If
            End If

            intPos -= 1

        Loop

        ' Each display window is pointed at the selected list item before the page change, so
        ' ChangePage acts on that item.
        For Each frmDisplayWindow As frmDisplay In maDisplay
            frmDisplayWindow.Destination = DirectCast(lstOverheads.Items(mlngSelected), clsListItem).IntegerValue
            frmDisplayWindow.ChangePage(strPageRef)
        Next

    End Sub

    ''' <summary>
    ''' Saves the profile name before the dialog so a profile switch can be detected on OK. The
    ''' interrupt form is reloaded only when the profile changed and that form still exists. The
    ''' preview is redrawn for the selected item unless it is the black page.
    ''' </summary>
    Private Sub cmdOverheadOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOverheadOptions.Click

        Dim strCurrentProfile As String

        'Used to check to see if the OHD profile has changed

        'Get a copy of the old settings
        strCurrentProfile = INIFile.SelectedOHDProfile

        'Set the options
        Using frmOptions As New frmOverheadOptions

            If frmOptions.ShowDialog() = Windows.Forms.DialogResult.OK Then

                'Need to redisplay the alerts to amend the font
                'Check to see if the settings have changed
                If INIFile.SelectedOHDProfile <> strCurrentProfile AndAlso _
                        Not frmOverheadInterrupt.IsDisposed Then frmOverheadInterrupt.ReloadData()

                'Redraw the preview
                If lstOverheads.SelectedItem IsNot Nothing AndAlso lstOverheads.SelectedItem.ToString <> mstrBlackPage Then
                    DisplayPreview(DirectCast(lstOverheads.SelectedItem, clsListItem).IntegerValue)
                End If
            End If


        End Using

    End Sub

    ''' <summary>
    ''' Saves BlackScreenDefault, forces it on for this one black display, then restores it. The
    ''' setting only changes for the duration of the ProcessDisplay call.
    ''' </summary>
    Private Sub DefaultBlackScreen(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBlackDefault.Click

        If mblnDisplaying Then

            Dim blnDefault As Boolean

            'Preserve the current option and force it to black
            blnDefault = INIFile.OHD.BlackScreenDefault : rtfLyrics.Clear() : INIFile.OHD.BlackScreenDefault = True

            ProcessDisplay(DisplayDestinations.Black)

            'Reinstate the original setting
            INIFile.OHD.BlackScreenDefault = blnDefault

        End If

    End Sub

    ''' <summary>
    ''' Handles both the split button and the menu item. For the split button, only a press on the
    ''' button part, not the drop-down arrow, blanks all screens; a Nothing sender or any other
    ''' sender type always proceeds.
    ''' </summary>
    Private Sub FullBlackScreen(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBlackMulti.Click, mnuBlackFull.Click

        If mblnDisplaying Then

            'Only go for the default screen if from one of these options
            If sender Is Nothing OrElse Not sender.GetType.ToString.Contains("ToolStripSplitButton") OrElse _
                        DirectCast(sender, ToolStripSplitButton).ButtonPressed Then
                rtfLyrics.Clear() : ProcessDisplay(DisplayDestinations.BlackAll)
            End If
        End If

    End Sub


#Region "Media / Powerpoint Routines"


    ''' <summary>
    ''' Hides the media window, ignoring any error from doing so, and returns the display to black.
    ''' It processes pending window messages, then advances to the next overhead as if Next had been
    ''' clicked.
    ''' </summary>
    Private Sub frmMedia_MediaEnded() Handles frmMedia.MediaEnded

        'Media finished - go to the next overhead
        Try
            If frmMedia IsNot Nothing Then frmMedia.Hide()
        Catch
        End Try

        'Put display into "text mode"
        ResetDisplayAfterMedia()

        System.GC.Collect()
        System.Windows.Forms.Application.DoEvents()

        cmdNextPage.PerformClick()

    End Sub


    ''' <summary>
    ''' MaxValue is refreshed on every tick while the media window is visible and reports a non-zero
    ''' length. For example, a length of 120.4 seconds gives 120; a position of 120.6 then rounds to
    ''' 121 and is not written, keeping Value within range.
    ''' </summary>
    Private Sub frmMedia_PositionChanged(ByVal pdblPosition As Double) Handles frmMedia.PositionChanged

        'Flag to show the track bar is being changed via the movie
        mblnNoMediaChange = True

        'Update the maximum value if it has changed (even in vlc, this is the case!)
        If Me.frmMedia.Visible AndAlso Me.frmMedia.LengthOfMedia <> 0 Then
            gtbPosition.MaxValue = CInt(Me.frmMedia.LengthOfMedia)
            'Display the media controls if they are not visible
            If Not pnlMediaControls.Visible Then tmrShowMediaControls.Enabled = True
            UpdateFoldbackDisplayTimeRemaining(pdblPosition)
        End If

        ' Only positions below the current maximum are written, so the track bar is never set past
        ' its end.
        If CInt(pdblPosition) < gtbPosition.MaxValue Then
            'Update the media label on the display panel
            gtbPosition.Value = CInt(pdblPosition)
            UpdateMediaLabels()
        End If

        'Update the live display panels
        DisplayDouble()

        'Return to normal
        mblnNoMediaChange = False

    End Sub

    ''' <summary>
    ''' Same reset as when media ends, but steps back with the Previous button instead of forward.
    ''' </summary>
    Private Sub frmMedia_PreviousPage() Handles frmMedia.PreviousPage

        'Media disposing
        Try
            If frmMedia IsNot Nothing Then frmMedia.Hide()
        Catch ex As Exception
        End Try

        'Put display into "text mode"
        ResetDisplayAfterMedia()

        cmdPreviousPage.PerformClick()

    End Sub

    Private Sub cPP_Finished() Handles cPP.Finished

        ' Setting a WithEvents field to Nothing also detaches its Finished handler.
        cPP = Nothing

        'Put display into "text mode"
        ResetDisplayAfterMedia()

    End Sub


    ''' <summary>
    ''' Paints a black bitmap the size of the canvas into pbCanvas and hides the media controls. It
    ''' resets foldback windows' time readout, and brings back any PowerPoint or media window on the
    ''' display screen maximised and in front.
    ''' </summary>
    Private Sub ResetDisplayAfterMedia()

        Dim frmDisplayWindow As frmDisplay
        Dim bmpCanvas As Bitmap
        Dim g As Graphics

        'Put display into "black mode"
        bmpCanvas = New Bitmap(pbCanvas.Bounds.Width, pbCanvas.Bounds.Height)
        g = Graphics.FromImage(bmpCanvas)
        g.Clear(Color.Black)
        pbCanvas.BackgroundImage = bmpCanvas
        g.Dispose()

        'Hide the media controls
        HideMediaControls()

        For Each frmDisplayWindow In maDisplay

            'Need to reset the current display window
            If frmDisplayWindow.DisplayType = DisplayTypes.Foldback Then
                frmDisplayWindow.TimeRemaining = "--:--:--"
            End If

            'If the preview window is not visible
            If (frmDisplayWindow.Destination = DisplayDestinations.PowerPoint Or _
                frmDisplayWindow.Destination = DisplayDestinations.Media) AndAlso _
                    frmDisplayWindow.ScreenIndex = GetDisplayScreen() Then

                frmDisplayWindow.WindowState = FormWindowState.Maximized
                frmDisplayWindow.BringToFront()

            End If

        Next frmDisplayWindow

        System.GC.Collect()

    End Sub


    ''' <summary>
    ''' Returns the index of the last combo whose text is "Front of house". Failing that, it returns
    ''' the last one reading "Foldback display", and otherwise 0. For example, texts "Foldback
    ''' display" then "Front of house" give 1. The loops run up to and including MaxMonitorCombo.
    ''' </summary>
    Public Function GetDisplayScreen() As Integer

        Dim intDestination As Integer = -1
        Dim IntLoop As Integer

        For IntLoop = 0 To MaxMonitorCombo()

            If GetMonitorCombo(IntLoop).Text = "Front of house" Then
                intDestination = IntLoop
            End If

        Next

        'Try foldback (later renumbered to primary, but no screen #)
        If intDestination = -1 Then
            For IntLoop = 0 To MaxMonitorCombo()

                If GetMonitorCombo(IntLoop).Text = "Foldback display" Then
                    intDestination = IntLoop
                End If

            Next
        End If

        If intDestination = -1 Then intDestination = 0

        Return intDestination

    End Function


#End Region

    ''' <summary>
    ''' Adds the chosen file to the overhead list only when the path is non-empty and the file
    ''' exists; otherwise the boxes are left as typed. Start and end default to 0. Numeric text is
    ''' converted implicitly, so "2.5" rounds to 2.
    ''' </summary>
    Private Sub cmdAddMediaFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddMediaFile.Click

        Dim strMediaFile As String
        Dim intStart As Integer
        Dim intEnd As Integer
        Dim strItemTitle As String
        Dim intDestination As Integer

        strMediaFile = ""
        intStart = 0
        intEnd = 0

        strMediaFile = txtMediaFile.Text

        If txtStart.Text.Trim <> "" AndAlso IsNumeric(txtStart.Text) Then intStart = txtStart.Text
        If txtEnd.Text.Trim <> "" AndAlso IsNumeric(txtEnd.Text) Then intEnd = txtEnd.Text

        If strMediaFile <> "" Then

            If IO.File.Exists(strMediaFile) Then

                ' Any path containing ".ppt", including ".pptx", is treated as PowerPoint;
                ' everything else counts as media.
                strItemTitle = IIf(strMediaFile.ToLowerInvariant().Contains(".ppt"), "PowerPoint", "Media").ToString

                'Distinguish between media and powerpoint files
                intDestination = IIf(strItemTitle = "PowerPoint", DisplayDestinations.PowerPoint, DisplayDestinations.Media)

                'Add the selected media
                AddItemToList(-1, New clsListItem(strItemTitle & ": " & IO.Path.GetFileName(strMediaFile), _
                                                    intDestination.ToString, strMediaFile & _
                                                    IIf(intDestination = DisplayDestinations.Media, "|" & intStart.ToString & "|" & _
                                                    intEnd.ToString, "").ToString))

                'Clear the boxes
                txtMediaFile.Text = ""
                txtStart.Text = ""
                txtEnd.Text = ""

            End If
        End If

    End Sub

    ''' <summary>
    ''' mblnChanging stops the layout from re-entering itself while control sizes change. The canvas
    ''' keeps a 0.67 height-to-width ratio, so 300 pixels wide gives 201 high. The controls below
    ''' sit at fixed offsets from the canvas, and the outline and lyrics boxes fill what is left of
    ''' the panel.
    ''' </summary>
    Private Sub pnlDisplaying_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlDisplaying.Resize

        If Not mblnChanging Then

            mblnChanging = True

            pbCanvas.Height = pbCanvas.Width * 0.67
            lblSequence.Top = pbCanvas.Top + pbCanvas.Height + 5
            pbSequenceBox.Top = pbCanvas.Top + pbCanvas.Height + 3
            lblLyrics.Top = pbCanvas.Top + pbCanvas.Height + 23
            txtRTFOutline.Top = pbCanvas.Top + pbCanvas.Height + 41
            rtfLyrics.Top = pbCanvas.Top + pbCanvas.Height + 46
            txtRTFOutline.Height = pnlDisplaying.Height - txtRTFOutline.Top - 2
            rtfLyrics.Height = pnlDisplaying.Height - rtfLyrics.Top - 3

            mblnChanging = False

        End If

    End Sub


    ''' <summary>
    ''' Maps a left double-click in the marker band, Y from 2 to mintMarkerHeight + 2, to an entry
    ''' in the space-separated sequence held in the box's Tag. Each entry is measured with a space
    ''' on both sides, starting at X = 2, and claims X values above its start up to its end. For
    ''' example, widths 30 and 20 give 3–32 for the first and 33–52 for the second. A click outside
    ''' every span does nothing.
    ''' </summary>
    Private Sub pbSequenceBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbSequenceBox.MouseDown

        Dim intLoop As Integer
        Dim strCurrentSet As String()
        Dim lngEnd As Integer
        Dim lngStart As Integer
        Dim lngIndex As Integer
        Dim g As System.Drawing.Graphics
        Dim bmpMeasure As Bitmap
        Dim objDisplay As frmDisplay


        'The sequence marker is a set of "*" characters on
        'the line below those shown in the lyrics window.
        'The user double-clicks on this to select that verse
        'or chorus.

        'Return if not double clicked on the lower part of the sequence box...
        With e
            If Not (.Button = System.Windows.Forms.MouseButtons.Left And .Clicks = 2 AndAlso _
                    .Y >= 2 And .Y <= mintMarkerHeight + 2 AndAlso CStr(pbSequenceBox.Tag.ToString()) <> "") Then
                Exit Sub
            End If
        End With

        lngEnd = 2
        lngIndex = -1
        strCurrentSet = DirectCast(pbSequenceBox.Tag.ToString(), String).Split(" "c)

        ' The bitmap exists only to obtain a Graphics object for MeasureString, and both are
        ' disposed at the end.
        bmpMeasure = New Bitmap(pbSequenceBox.Bounds.Width, pbSequenceBox.Bounds.Height)
        g = Drawing.Graphics.FromImage(bmpMeasure)

        For intLoop = 0 To strCurrentSet.Length - 1
            'We calculate which verse/chorus the user has clicked on
            'by the length of the previous fields.
            'Spaces are added to separate the fields.

            lngStart = lngEnd
            lngEnd += CInt(g.MeasureString(" " & strCurrentSet(intLoop) & " ", pbSequenceBox.Font).Width)

            'between the end of the last verse and the end of this verse = choose this verse/chorus
            If e.X > lngStart And e.X <= lngEnd Then
                lngIndex = intLoop
            End If

        Next intLoop

        If lngIndex <> -1 Then
            'Indicates what loop verse/chorus we have chosen

            For Each objDisplay In maDisplay
                ' Every display window moves to the chosen sequence entry, and the timer then
                ' refreshes the displayed page.
                objDisplay.CurrentSequence = lngIndex
            Next objDisplay

            'Change the selected lyric page on the display
            tmrDisplayDouble.Enabled = True

        End If

        g.Dispose()
        bmpMeasure.Dispose()

    End Sub

    ''' <summary>
    ''' Fills txtMediaFile from a file dialog. For a PowerPoint file, the start and end boxes are
    ''' emptied and disabled, because PowerPoint items store no time range.
    ''' </summary>
    Private Sub cmdOpenMedia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpenMedia.Click

        Dim objFileOpen As New System.Windows.Forms.OpenFileDialog

        objFileOpen.Title = "Select Media File"
        objFileOpen.AutoUpgradeEnabled = True
        objFileOpen.CheckPathExists = True
        objFileOpen.CheckFileExists = True
        objFileOpen.ShowReadOnly = False
        objFileOpen.Filter = "All media/PowerPoint files|*.ppt;*.pptx;*.asf;*.asx;*.wav;*.wax;*.wvx;*.wpl;*.wma;*.wm;*.dvr-ms;*.wmd;*.wmv;*.avi;*.mpg;*.mpeg;*.m1v;*.mp2;*.mp3;*.mp4;*.mpa;*.mpe;*.mpv2;*.m3u;*.mid;*.midi;*.rmi;*.aif;*.aifc;*.aiff;*.au;*.snd;*.cda;*.ivf;|All Files (*.*)|*.*|PowerPoint Files (*.ppt;*.pptx)|*.ppt;*.pptx|Windows Media Files (*.asf;*.asx;*.wav;*.wax;*.wvx;*.wpl;*.wma;*.wm;*.dvr-ms;*.wmd;*.wmv;*.avi;*.mpg;*.mpeg;*.m1v;*.mp2;*.mp3;*.mp4;*.mpa;*.mpe;*.mpv2;*.m3u;*.mid;*.midi;*.rmi;*.aif;*.aifc;*.aiff;*.au;*.snd;*.cda;*.ivf;)|*.asf;*.asx;*.wav;*.wax;*.wvx;*.wpl;*.wma;*.wm;*.dvr-ms;*.wmd;*.wmv;*.avi;*.mpg;*.mpeg;*.m1v;*.mp2;*.mp3;*.mp4;*.mpa;*.mpe;*.mpv2;*.m3u;*.mid;*.midi;*.rmi;*.aif;*.aifc;*.aiff;*.au;*.snd;*.cda;*.ivf;"
        objFileOpen.FilterIndex = 1

        If objFileOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtMediaFile.Text = objFileOpen.FileName

            If txtMediaFile.Text.ToLowerInvariant().Contains(".ppt") Then

                lblStart.Enabled = False
                lblEnd.Enabled = False
                txtStart.Enabled = False
                txtStart.Text = ""
                txtEnd.Enabled = False
                txtEnd.Text = ""

            Else

                lblStart.Enabled = True
                lblEnd.Enabled = True
                txtStart.Enabled = True
                txtEnd.Enabled = True

            End If
        End If

        objFileOpen.Dispose()
        objFileOpen = Nothing

    End Sub

    Public Sub UpdateActiveSong(ByVal pintSongID As Integer)

        'Not in use at the moment - will bring the edit screen on the top of the relevant slide to allow minor changes

    End Sub


End Class
