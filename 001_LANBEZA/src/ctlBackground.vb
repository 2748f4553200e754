''' <summary>
''' A user control for editing a background setting: a base colour, a gradient colour, a gradient
''' direction picked with four option buttons, and an optional image whose preview is drawn into
''' pbImage. The image name is kept in pbImage.Tag, and setting ImageFile stores it there, then
''' calls LoadImage, which resolves it against INIFile.ImagePath and renders a bitmap the size of
''' the box. Colours cross the public interface as OLE integers through ColorTranslator. Dialog
''' colour picks, swatch swaps, direction changes and image changes raise Changed so the host can
''' react.
''' </summary>
Public Class ctlBackground
    Public Event Changed()

    ''' <summary>
    ''' Only LoadImage reads this, so changing it has no effect until ImageFile is next set.
    ''' </summary>
    Public StretchImage As Boolean = True

    Public Property ImageFile() As String
        Get
            ' Tag is never Nothing after construction because the constructor assigns an empty
            ' string, so an unset image reads back as "".
            Return pbImage.Tag.ToString()
        End Get
        Set(ByVal value As String)
            pbImage.Tag = value

            ' Tag must hold the new name before this call because LoadImage reads the file name
            ' from Tag, not from the value.
            Call LoadImage()

            RaiseEvent Changed()
        End Set
    End Property

    Private mblnShowImage As Boolean = True
    Public Property ShowImage() As Boolean
        Get
            Return mblnShowImage
        End Get
        Set(ByVal value As Boolean)
            ' Only toggles visibility; it neither reloads the preview nor raises Changed.
            mblnShowImage = value
            pbImage.Visible = value
        End Set
    End Property

    Public Property BackgroundColor() As Integer
        Get
            ' The setter below raises no Changed, unlike picking a colour through the dialog.
            Return ColorTranslator.ToOle(pbBackcolour.BackColor)
        End Get
        Set(ByVal value As Integer)
            pbBackcolour.BackColor = ColorTranslator.FromOle(value)
        End Set
    End Property

    Public Property GradientColor() As Integer
        Get
            Return ColorTranslator.ToOle(pbGradient.BackColor)
        End Get
        Set(ByVal value As Integer)
            pbGradient.BackColor = ColorTranslator.FromOle(value)
        End Set
    End Property

    ''' <summary>
    ''' A control to allow selection of colours and gradient dirtection
    ''' </summary>
    ''' <value>
    ''' 0 - vertical
    ''' 1 - horizontal
    ''' 2 - diagonal backward
    ''' 3 - diagonal forward
    ''' </value>
    ''' <returns>as value</returns>
    Public Property GradientDirection() As ColourShadeDirection
        Get
            ' If no option is checked, colDir keeps the enum's default zero value.
            Dim colDir As ColourShadeDirection

            If optVertical.Checked = True Then
                colDir = ColourShadeDirection.Vertical
            End If

            If optHorizontal.Checked = True Then
                colDir = ColourShadeDirection.Horizontal
            End If

            If optDiagonalBwd.Checked = True Then
                colDir = ColourShadeDirection.DiagonalBwd
            End If

            If optDiagonalFwd.Checked = True Then
                colDir = ColourShadeDirection.DiagonalFwd
            End If

            Return colDir
        End Get
        Set(ByVal value As ColourShadeDirection)
            ' A value matching none of the four members leaves the current option unchanged; a
            ' matching one raises Changed through OptionClick.
            If value = ColourShadeDirection.Vertical Then optVertical.Checked = True
            If value = ColourShadeDirection.Horizontal Then optHorizontal.Checked = True
            If value = ColourShadeDirection.DiagonalBwd Then optDiagonalBwd.Checked = True
            If value = ColourShadeDirection.DiagonalFwd Then optDiagonalFwd.Checked = True
        End Set
    End Property

    Private Sub ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackcolour.Click, cmdGradient.Click
        Dim dlgPicker As New ColorDialog
        Dim pctPicker As PictureBox = Nothing

        ' Dispatch is by control name, so these strings must match the designer names or pctPicker
        ' stays Nothing and the next line fails.
        Select Case DirectCast(sender, Button).Name
            Case "cmdGradient"
                pctPicker = pbGradient
            Case "cmdBackcolour"
                pctPicker = pbBackcolour
        End Select

        dlgPicker.Color = pctPicker.BackColor
        ' Changed is raised only when the user confirms with OK; Cancel leaves the swatch
        ' untouched.
        If dlgPicker.ShowDialog = Windows.Forms.DialogResult.OK Then
            pctPicker.BackColor = dlgPicker.Color
            RaiseEvent Changed()
        End If
        dlgPicker = Nothing
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the option being cleared as well as the one being checked, so a
    ''' single click raises Changed twice.
    ''' </summary>
    Private Sub OptionClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optVertical.CheckedChanged, optHorizontal.CheckedChanged, optDiagonalBwd.CheckedChanged, optDiagonalFwd.CheckedChanged
        RaiseEvent Changed()
    End Sub

    ''' <summary>
    ''' Double-clicking either swatch swaps the two colours.
    ''' </summary>
    Private Sub QuickSwitch(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbBackcolour.DoubleClick, pbGradient.DoubleClick
        Dim tempColor As Color

        tempColor = pbBackcolour.BackColor
        pbBackcolour.BackColor = pbGradient.BackColor
        pbGradient.BackColor = tempColor

        RaiseEvent Changed()
    End Sub

    Private Sub LoadImage()
        Dim objOriginal As Image = Nothing

        Dim backGround As Bitmap
        Dim grfDraw As Graphics
        Dim x As Integer
        Dim y As Integer

        ' x and y start as the box size and later become the drawn image size.
        x = pbImage.Width
        y = pbImage.Height

        backGround = New Bitmap(x, y)
        grfDraw = Graphics.FromImage(backGround)

        Try

        ' A preview is drawn only for a non-empty name whose file exists under ImagePath; anything
        ' else shows the placeholder text.
        If Not String.IsNullOrEmpty(pbImage.Tag.ToString) AndAlso IO.File.Exists(IO.Path.Combine(INIFile.ImagePath, pbImage.Tag.ToString())) Then
            Dim tempx As Integer = 0
            Dim tempy As Integer = 0

            objOriginal = Image.FromFile(IO.Path.Combine(INIFile.ImagePath, pbImage.Tag.ToString()))

            grfDraw.Clear(ColorTranslator.FromOle(RGB(0, 0, 0)))

            ' With stretching on, x and y remain the box size, so the image fills the box and its
            ' aspect ratio is ignored.
            If Not StretchImage Then
                x = objOriginal.Width
                y = objOriginal.Height
                ' Centring offsets; they go negative when the image is larger than the box and are
                ' recomputed below.
                tempx = (pbImage.Width - objOriginal.Width) \ 2
                tempy = (pbImage.Height - objOriginal.Height) \ 2

                If x > pbImage.Width Or y > pbImage.Height Then
                    ' Example: box 200x100, image 400x300; both overshoot by 200, so the else
                    ' branch sets y=100, x=CInt(400*100/300)=133, tempx=33, tempy=0.
                    If x > pbImage.Width And y > pbImage.Height Then
                        If x - pbImage.Width > y - pbImage.Height Then
                            x = pbImage.Width
                            y = CInt(objOriginal.Height * (CSng(x) / CSng(objOriginal.Width)))
                            tempx = 0
                            tempy = (pbImage.Height - y) \ 2
                        Else
                            y = pbImage.Height
                            x = CInt(objOriginal.Width * (CSng(y) / CSng(objOriginal.Height)))
                            tempx = (pbImage.Width - x) \ 2
                            tempy = 0
                        End If
                    End If

                    ' Catches a single overshooting dimension, e.g. box 200x100, image 300x50
                    ' gives x=200, y=33, tempy=33; images smaller than the box are drawn at
                    ' natural size, centred.
                    If x > pbImage.Width Then
                        x = pbImage.Width
                        y = CInt(objOriginal.Height * (CSng(x) / CSng(objOriginal.Width)))
                        tempx = 0
                        tempy = (pbImage.Height - y) \ 2
                    End If

                    If y > pbImage.Height Then
                        y = pbImage.Height
                        x = CInt(objOriginal.Width * (CSng(y) / CSng(objOriginal.Height)))
                        tempy = 0
                        tempx = (pbImage.Width - x) \ 2
                    End If
                End If
            End If

            grfDraw.DrawImage(objOriginal, 0 + tempx, 0 + tempy, x, y)

            ' Disposing releases the file handle that Image.FromFile keeps open.
            objOriginal.Dispose()
        Else
            Dim sf As New StringFormat

            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            grfDraw.Clear(ColorTranslator.FromOle(RGB(0, 0, 0)))
            Using myBrush As Brush = New SolidBrush(Drawing.Color.White), myFont As New Font("Tahoma", 8)
                grfDraw.DrawString("No image selected", myFont, myBrush, New RectangleF(0, 0, CType(x, Single), CType(y, Single)), sf)
            End Using

        End If
        Catch
            ' On failure the half-built GDI objects are freed and the exception rethrown, leaving
            ' the previous preview in place.
            If objOriginal IsNot Nothing Then objOriginal.Dispose()
            grfDraw.Dispose()
            backGround.Dispose()
            Throw
        End Try

        ' The new bitmap is assigned before the old one is disposed, so the picture box never
        ' holds a disposed image.
        Dim oldBackground As Image = pbImage.BackgroundImage
        pbImage.BackgroundImage = backGround
        If oldBackground IsNot Nothing Then oldBackground.Dispose()

        grfDraw.Dispose()
    End Sub

    Public Sub New()
        Call InitializeComponent()

        ' Running the setter draws the placeholder and raises Changed while the control is still
        ' being constructed.
        Me.ImageFile = ""
        pbImage.Tag = ""
    End Sub

    Private Sub mnuImageSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImageSelect.Click
        Using dlgThumbnails As New frmThumbnailViewer
            If dlgThumbnails.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Assigning through ImageFile reloads the preview and raises Changed.
                ImageFile = dlgThumbnails.Filename
            End If
        End Using
    End Sub

    Private Sub mnuImageClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImageClear.Click
        ' An empty name makes LoadImage draw the placeholder text.
        Me.ImageFile = ""
    End Sub

End Class
