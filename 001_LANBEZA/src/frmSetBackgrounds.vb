' Lets the user pick a background image for each verse of a song, and saves the choices when OK is
' clicked. The choices are kept in one serialized string of "pageRef~image" entries joined by "|",
' where page reference "0" holds the song default. GetImageName reads that string and SetImageName
' rewrites it. DisplayPreview builds a column of ctlDisplay previews, one per verse that has text,
' and tags each with its verse reference so the shared context menu knows which entry to edit.
' Each menu action edits the string, then redraws with the scroll position kept.
Option Strict Off
Option Explicit On

Public Class frmSetBackgrounds
    Inherits frmBaseForm

    ''' <summary>
    ''' Must be set before the form is shown, because Load renders the previews from this ID.
    ''' </summary>
    Private mintSongID As Integer
    Public Property SongID() As Integer
        Get
            Return mintSongID
        End Get
        Set(ByVal value As Integer)
            mintSongID = value
        End Set
    End Property

    ''' <summary>
    ''' Serialized backgrounds, for example "0~sky.jpg|V1~sea.jpg", where the entry "0" is the song
    ''' default and each other entry is one verse's override.
    ''' </summary>
    Private mstrBackgrounds As String
    Public Property Backgrounds() As String
        Get
            Return mstrBackgrounds
        End Get
        Set(ByVal value As String)
            mstrBackgrounds = value
        End Set
    End Property

    ''' <summary>
    ''' True while the context menu is open, so moving the mouse off an item does not hide its
    ''' highlight while the user picks an action.
    ''' </summary>
    Private mblnSelectionPopup As Boolean

    Private miPreviewHeight As Integer = 211
    Private miPreviewWidth As Integer = 282

    ''' <summary>
    ''' Running Y offset of the next preview row. After DisplayPreview it is the total content
    ''' height, which pnlPreview_Resize uses to size the scrollbar. For example, a 20 px header and
    ''' three verses give 22 + 3 × 213 = 661.
    ''' </summary>
    Private miPos As Integer

    Private Sub ClearPreview()

        ' Clears the preview panel of all content, including
        ' any controls.

        Dim i As Integer

        lblItemSelection.Visible = False

        ' Walks backwards because RemoveAt shifts the indexes of the controls after it.
        For i = pnlPreview.Controls.Count - 1 To 0 Step -1
            If TypeOf pnlPreview.Controls.Item(i) Is ctlDisplay Then
                With CType(pnlPreview.Controls.Item(i), ctlDisplay)
                    ' Detaches the handlers added in DisplayPreview before the control is
                    ' disposed.
                    RemoveHandler .MouseEnter, AddressOf PreviewItemMouseEnter
                    RemoveHandler .MouseLeave, AddressOf PreviewItemMouseLeave
                    pnlPreview.Controls.RemoveAt(i)
                    .Dispose()
                End With
            End If
        Next

        scrPreview.Value = 0
        scrPreview.Visible = False

        pnlPreview.Refresh()

    End Sub

    Private Sub DisplayPreview()

        ' Renders the preview panel contents.
        DisplayPreview(False)

    End Sub

    Private Sub DisplayPreview(ByVal pblnKeepPosition As Boolean)

        ' Renders the preview panel contents, one item for
        ' each verse of the song.

        ' pblnKeepPosition determines whether the scroll location
        ' is retained.

        Dim objSong As New clsSong

        Dim iLoop As Integer

        Dim aryVerses() As String

        Dim oDisplay As ctlDisplay

        ' Remember our current scroll position
        Dim iPos As Integer = scrPreview.Value

        miPos = lblSampleHeader.Height + 2  ' Remember to init the header offset!
        ' Hidden during the rebuild so the rows do not paint one by one.
        pnlPreview.Visible = False

        ClearPreview()

        objSong.LoadRecord(mintSongID)
        ' Verses whose text is empty are skipped below, so they get no row and cannot be given a
        ' background.
        aryVerses = objSong.UniqueVerses.Split(CChar(","))

        For iLoop = 0 To aryVerses.Length - 1

            If objSong.GetVerse(aryVerses(iLoop)) <> "" Then

                oDisplay = New ctlDisplay
                oDisplay.AutoScaleMode = Windows.Forms.AutoScaleMode.None
                oDisplay.Size = New System.Drawing.Size(Me.miPreviewWidth, miPreviewHeight)

                oDisplay.DisplayType = DisplayTypes.Sample
                oDisplay.GetSongInfo(mintSongID)

                ' Get this verse's background, falling back to the song default
                Dim strImage As String = GetImageName(aryVerses(iLoop), mstrBackgrounds).Trim

                ' A verse with no override uses the "0" entry. If that is also absent, the path
                ' below is just the image folder.
                If strImage = "" Then strImage = GetImageName("0", mstrBackgrounds)

                oDisplay.DisplayPage = aryVerses(iLoop)

                oDisplay.Width = Me.miPreviewWidth
                oDisplay.Height = Me.miPreviewHeight

                pnlPreview.Controls.Add(oDisplay)
                oDisplay.Visible = True

                oDisplay.Location = New System.Drawing.Point(2, miPos)
                oDisplay.DrawSongLyrics(System.IO.Path.Combine(INIFile.ImagePath, strImage))

                Dim strTag As String = aryVerses(iLoop)

                ' The menu handlers read this tag through SourceControl to know which verse entry
                ' to change.
                oDisplay.Tag = strTag

                oDisplay.ContextMenuStrip = mnuBackgrounds

                AddHandler oDisplay.MouseEnter, AddressOf PreviewItemMouseEnter
                AddHandler oDisplay.MouseLeave, AddressOf PreviewItemMouseLeave

                ' Each row takes the preview height plus a 2 px gap, the same pitch
                ' scrPreview_Scroll uses.
                miPos += miPreviewHeight + 2

            End If

        Next

        ' Called directly so the scrollbar is sized from the final miPos.
        pnlPreview_Resize(Nothing, Nothing)

        If pblnKeepPosition Then
            scrPreview.Value = iPos
            ' Setting Value does not raise Scroll, so the handler is called by hand to move the
            ' rows.
            scrPreview_Scroll(Nothing, Nothing)
        End If

        pnlPreview.Visible = True

    End Sub

    Private Sub scrPreview_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles scrPreview.Scroll

        ' Breaking with tradition, this routine handles the preview
        ' panel's scrolling, by moving the controls on the panel.
        ' It is significantly faster than clearing & redrawing
        ' the panel.

        Dim iPos As Integer = lblSampleHeader.Height + 2

        Dim oControl As Windows.Forms.Control

        DisableDrawing(pnlPreview)

        For Each oControl In pnlPreview.Controls
            If TypeOf (oControl) Is ctlDisplay Then
                oControl.Location = New System.Drawing.Point(oControl.Location.X, iPos - scrPreview.Value)
                iPos += miPreviewHeight + 2
            End If
        Next

        EnableDrawing(pnlPreview)

    End Sub

    Private Function GetImageName(ByVal pstrPageRef As String, ByVal pstrImageText As String) As String

        Dim aryBackgrounds() As String

        ' Takes a page reference & a backgrounds serialized string and
        ' returns the matching image name if present (empty otherwise)
        aryBackgrounds = pstrImageText.Split(CChar("|"))

        ' When a reference appears more than once, the last match wins. For example,
        ' GetImageName("V1", "0~sky.jpg|V1~sea.jpg") returns "sea.jpg".
        GetImageName = ""

        For i As Integer = 0 To aryBackgrounds.Length - 1
            If aryBackgrounds(i).Split(CChar("~"))(0) = pstrPageRef Then
                GetImageName = aryBackgrounds(i).Split(CChar("~"))(1)
            End If
        Next

    End Function

    Private Sub SetImageName(ByVal pstrPageRef As String, ByVal pstrImage As String)

        Dim aryBackgrounds() As String
        Dim iLoop As Integer

        Dim blnDone As Boolean
        Dim blnFoundBackground As Boolean

        ' Sets the background for the specific pageref to the supplied
        ' image name
        aryBackgrounds = mstrBackgrounds.Split(CChar("|"))
        blnDone = False

        For iLoop = 0 To aryBackgrounds.Length - 1

            ' Every matching entry is replaced or blanked, not only the first one.
            blnFoundBackground = aryBackgrounds(iLoop).Split(CChar("~"))(0) = pstrPageRef

            If blnFoundBackground Then

                If pstrImage = "" Then
                    ' A blanked entry leaves "||" in the joined string, which is collapsed below.
                    aryBackgrounds(iLoop) = ""

                Else
                    aryBackgrounds(iLoop) = pstrPageRef & "~" & pstrImage

                End If

                blnDone = True

            End If

        Next

        ' An entry is appended only when no entry matched and an image was given, so clearing a
        ' reference that is absent changes nothing.
        If Not blnDone And pstrImage <> "" Then
            ReDim Preserve aryBackgrounds(aryBackgrounds.Length)
            ' For example, setting V2 to "a.jpg" on "0~sky.jpg" gives "0~sky.jpg|V2~a.jpg".
            aryBackgrounds(aryBackgrounds.Length - 1) = pstrPageRef & "~" & pstrImage

        End If

        mstrBackgrounds = Join(aryBackgrounds, "|").Replace("||", "|")

    End Sub

    Private Sub mnuBackgroundSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackgroundSet.Click

        Dim strReference As String
        ' SourceControl is the preview item the context menu was opened on.
        strReference = mnuBackgrounds.SourceControl.Tag.ToString

        Using frmImg As New frmThumbnailViewer

            ' Cancelling the dialog leaves the string unchanged, but the preview is still redrawn.
            If frmImg.ShowDialog = Windows.Forms.DialogResult.OK Then
                SetImageName(strReference, frmImg.Filename)
            End If

        End Using

        DisplayPreview(True)

    End Sub

    Private Sub mnuBackgroundClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackgroundClear.Click

        Dim strReference As String
        strReference = mnuBackgrounds.SourceControl.Tag.ToString
        SetImageName(strReference, "")

        DisplayPreview(True)

    End Sub

    Private Sub mnuBackgroundSongDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackgroundSongDefault.Click

        Dim strReference As String
        Dim strImageName As String

        strReference = mnuBackgrounds.SourceControl.Tag.ToString
        ' Moves this verse's image up to the song default and removes the verse's own entry. If
        ' the verse had no image, this clears the song default.
        strImageName = GetImageName(strReference, mstrBackgrounds)

        SetImageName(strReference, "")
        SetImageName("0", strImageName)

        DisplayPreview(True)

    End Sub

    Private Sub PreviewItemMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Handles management of the preview panel
        ' when the mouse enters an item on the panel.

        Dim pos As Point

        ' The highlight sits 2 px outside the item on every side and is sent behind it, so it
        ' shows as a border.
        pos = CType(sender, ctlDisplay).Location
        pos.X -= 2
        pos.Y -= 2

        ' Move the selection panel to the back, set it to
        ' the same height and location as this item
        lblItemSelection.SendToBack()
        lblItemSelection.Location = pos
        lblItemSelection.Height = CType(sender, ctlDisplay).Height + 4
        lblItemSelection.Width = CType(sender, ctlDisplay).Width + 4
        lblItemSelection.Visible = True

    End Sub

    Private Sub PreviewItemMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)

        If Not mblnSelectionPopup Then
            lblItemSelection.Visible = False
        End If

    End Sub

    Private Sub mnuBackgrounds_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles mnuBackgrounds.Closed
        mblnSelectionPopup = False
    End Sub

    Private Sub mnuBackgrounds_Opened(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBackgrounds.Opened
        mblnSelectionPopup = True
    End Sub

    Private Sub mnuBackgroundSongClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackgroundSongClear.Click

        ' Removes every entry, including the song default.
        mstrBackgrounds = ""
        DisplayPreview(True)

    End Sub

    Private Sub frmSetBackgrounds_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        DisplayPreview()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' Only OK writes the edited string back for the song.
        SetSongBackgrounds(mintSongID, mstrBackgrounds)

    End Sub

    Private Sub pnlPreview_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlPreview.Resize
        If miPos > pnlPreview.Height Then
            scrPreview.Visible = True
            ' The extra preview height offsets LargeChange, since the highest reachable value is
            ' Maximum − LargeChange + 1. For example, with miPos 661 and a 400 px panel, Maximum
            ' is 472 and the reachable value is 260, which puts the last row's bottom (659) at
            ' 399.
            scrPreview.Maximum = miPos + Me.miPreviewHeight - pnlPreview.Height
            scrPreview.LargeChange = miPreviewHeight + 2
        Else
            scrPreview.Visible = False
        End If
    End Sub

End Class
