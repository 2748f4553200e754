Option Explicit On

Imports System.Drawing
Imports System.Windows.Forms
Imports System.Collections
Imports System.IO
Imports System.ComponentModel

''' -----------------------------------------------------------------------------
''' Project	 : ThumbnailView
''' Class	 : ThumbnailView
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Provides a Panel derived control that displays all images within a
''' specified directory, laying them out in a grid that will change as
''' the parent form is resized.
''' </summary>
''' -----------------------------------------------------------------------------
Public Class ThumbnailView
    Inherits System.Windows.Forms.Panel


#Region " Member Variables "

    Private _directory As String = String.Empty
    Private _files As New ArrayList
    Private _fileToControlMap As New Hashtable

    Private _redoLayout As Boolean = False
    ''' <summary>
    ''' This holds the one selected image, or Nothing. SelectFile and OnMouseDown keep its
    ''' Selected flag in step with this field.
    ''' </summary>
    Private _currentSelection As ImageControl = Nothing
    '=== Layout variables
    Private _forceSingleRow As Boolean = False
    Private _thumbnailWidth As Integer = 100
    Private _thumbnailHeight As Integer = 100
    Private _horizontalSpacer As Integer = 0
    ''' <summary>
    ''' This starts True so that the first layout pass creates the children. After that, it is
    ''' set again only by EnumerateFiles.
    ''' </summary>
    Private _regenChildren As Boolean = True
    Private _row As Integer = 0
    Private _col As Integer = 0
    Private _rows As Integer = 0
    Private _cols As Integer = 0
    Private _showLabels As Boolean = True
    Private _contextMenu As ContextMenu = Nothing

#End Region

#Region " Events "

    Public Event SelectionChanged As EventHandler
    Public Event LaunchFile As EventHandler

#End Region

#Region " Constructor / Initialize "

    Public Sub New()
        MyBase.New()

        '= Call Designer Generated Code
        Me.InitializeComponent()

    End Sub

#End Region

#Region " Public Properties "
    ''' <summary>
    ''' Gets/Sets the Directory that will be displayed in the thumbnail view
    ''' </summary>
    <Description("The directory that will be displayed within the control."), Category("Behavior")> _
    Public Property Directory() As String
        Get
            Return _directory
        End Get
        Set(ByVal newValue As String)
            ' In VB, Nothing compares equal to String.Empty, so both null and "" are ignored
            ' and the current directory is kept.
            If newValue <> String.Empty Then
                Dim dir As DirectoryInfo = New DirectoryInfo(newValue)
                If Not dir.Exists Then
                    Throw New ArgumentOutOfRangeException("value", "A valid directory must be specified.")
                End If

                ' Setting the same path again does not re-read the folder.
                If newValue <> _directory Then
                    _directory = newValue
                    ' EnumerateFiles sets _regenChildren. _redoLayout and the invalidate then
                    ' make the next paint rebuild every child control.
                    EnumerateFiles()
                    _redoLayout = True
                    Me.Invalidate(True)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets whether labels should be drawn beneath image
    ''' </summary>
    Public Property ShowLabels() As Boolean
        Get
            Return _showLabels
        End Get
        Set(ByVal newValue As Boolean)
            ' No layout flag is set, so child controls pick up the new value only on the next
            ' CreateChildren or RepositionChildren pass.
            _showLabels = newValue
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets the number of images within the control.
    ''' </summary>
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <Browsable(False)> _
    Public ReadOnly Property FileCount() As Integer
        Get
            ' This counts the entries added as controls are created, not the entries in
            ' _files. Before the first layout after a directory is set, it can differ from the
            ' number of files found.
            Return _fileToControlMap.Count
        End Get
    End Property

    ''' <summary>
    ''' Gets/sets the filename of the selected image.
    ''' </summary>
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <Browsable(False)> _
    <Bindable(False)> _
    Public Property SelectedFileName() As String
        Get
            If _currentSelection Is Nothing Then
                Return Nothing
            Else
                Return _currentSelection.FileName
            End If
        End Get
        Set(ByVal newValue As String)
            For Each sourceControl As ImageControl In Me.Controls
                ' Each match selects the file and raises SelectionChanged. If no name matches,
                ' the selection is left as it was.
                If sourceControl.FileName = newValue Then
                    SelectFile(sourceControl)
                End If
            Next

        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets whether the files will be forced to display in a single row.
    ''' </summary>
    ''' <remarks>The images will be displayed in a single row (if the control is
    ''' able to be vertically resized and still show all images, this will force
    ''' it to show them all).
    ''' </remarks>
    <Description("Determines if images are displayed in a single row."), Category("Layout")> _
    Public Property SingleRow() As Boolean
        Get
            Return _forceSingleRow
        End Get
        Set(ByVal newValue As Boolean)
            _forceSingleRow = newValue
            _redoLayout = True
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the size of each thumbnail image.
    ''' </summary>
    <Description("Size of the thumbnail images that will be displayed."), Category("Design")> _
    Public Property ThumbnailSize() As Size
        Get
            Return New Size(_thumbnailWidth, _thumbnailHeight)
        End Get
        Set(ByVal size As Size)
            ' No layout flag is set here, so nothing moves until the next layout pass.
            _thumbnailWidth = size.Width
            _thumbnailHeight = size.Height
        End Set
    End Property


    ''' <summary>
    ''' Gets the number of rows currently shown in the layout.
    ''' </summary>
    <Description("The number of rows in the control."), Category("Layout")> _
    Public ReadOnly Property Rows() As Integer
        Get
            Return _rows
        End Get
    End Property

    ''' <summary>
    ''' Gets the number of columns currently shown in the layout.
    ''' </summary>
    <Description("The number of columns in the control."), Category("Layout")> _
    Public ReadOnly Property Columns() As Integer
        Get
            Return _cols
        End Get
    End Property

#Region " Hidden Properties "
    ''' <summary>
    ''' These Overloads forward to the base properties unchanged. The attributes only hide them
    ''' from the designer and IntelliSense.
    ''' </summary>
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <Browsable(False)> _
    <Bindable(False)> _
    Public Overloads Property AllowDrop() As Boolean
        Get
            Return MyBase.AllowDrop
        End Get
        Set(ByVal newValue As Boolean)
            MyBase.AllowDrop = newValue
        End Set
    End Property

    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <Browsable(False)> _
    <Bindable(False)> _
    Public Overloads Property AutoScroll() As Boolean
        Get
            Return MyBase.AutoScroll
        End Get
        Set(ByVal newValue As Boolean)
            MyBase.AutoScroll = newValue
        End Set
    End Property

    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <Browsable(False)> _
    <Bindable(False)> _
    Public Overloads Property AutoScrollMargin() As Size
        Get
            Return MyBase.AutoScrollMargin
        End Get
        Set(ByVal value As Size)
            MyBase.AutoScrollMargin = value
        End Set
    End Property

    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <Browsable(False)> _
    <Bindable(False)> _
    Public Overloads Property AutoScrollMinSize() As Size
        Get
            Return MyBase.AutoScrollMinSize
        End Get
        Set(ByVal value As Size)
            MyBase.AutoScrollMinSize = value
        End Set
    End Property

    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <Browsable(False)> _
    <Bindable(False)> _
    Public Overloads Property BackgroundImage() As System.Drawing.Image
        Get
            Return MyBase.BackgroundImage
        End Get
        Set(ByVal Value As System.Drawing.Image)
            MyBase.BackgroundImage = Value
        End Set
    End Property

    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <Browsable(False)> _
    <Bindable(False)> _
    Public Overloads Property CausesValidation() As Boolean
        Get
            Return MyBase.CausesValidation
        End Get
        Set(ByVal newValue As Boolean)
            MyBase.CausesValidation = newValue
        End Set
    End Property

    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <Browsable(False)> _
    <Bindable(False)> _
    Public Overloads Property Cursor() As System.Windows.Forms.Cursor
        Get
            Return MyBase.Cursor
        End Get
        Set(ByVal value As System.Windows.Forms.Cursor)
            MyBase.Cursor = value
        End Set
    End Property

#End Region
#End Region

#Region " Overridden Methods "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Deselects all selected items when they user clicks on the background of the
    ''' control.
    ''' </summary>
    ''' <param name="e"></param>
    ''' -----------------------------------------------------------------------------
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)

        'Deselect current selection if there is one.
        If _currentSelection IsNot Nothing Then
            _currentSelection.Selected = False
            _currentSelection = Nothing
            RaiseEvent SelectionChanged(Me, System.EventArgs.Empty)
        End If
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles the Paint event.
    ''' </summary>
    ''' <param name="e"></param>
    ''' -----------------------------------------------------------------------------
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        LayoutChildControls()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles the resize event in order to force the children controls to be moved
    ''' to their appropriate locations based on the new size of the control.
    ''' </summary>
    ''' <param name="e"></param>
    ''' -----------------------------------------------------------------------------
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        _redoLayout = True
    End Sub
    ''' <summary>
    ''' Used to handle arrow keys to select different images within
    ''' the control.
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            ' Returning True marks the key as handled, so the arrows do not move focus or
            ' scroll the panel.
            Case Keys.Left
                ProcessArrowKey(KeyDirection.Left)
                Return True
            Case Keys.Right
                ProcessArrowKey(KeyDirection.Right)
                Return True
            Case Keys.Up
                ProcessArrowKey(KeyDirection.Up)
                Return True
            Case Keys.Down
                ProcessArrowKey(KeyDirection.Down)
                Return True
            ' Enter raises LaunchFile even when nothing is selected. LaunchFile carries no
            ' file name, so handlers read SelectedFileName, which is Nothing in that case.
            Case Keys.Enter
                'If there's an image selected and the user presses ENTER then the view the selected image
                Image_DoubleClick(Me, System.EventArgs.Empty)
                Return True
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    ''' <summary>
    ''' Overridable so a derived view can offer a different menu. The point is given in this
    ''' panel's client coordinates.
    ''' </summary>
    Protected Overridable Sub ShowContextMenu(ByVal point As Point)
        If _contextMenu Is Nothing Then
            _contextMenu = New ContextMenu
            _contextMenu.MenuItems.Add(New MenuItem("Select", AddressOf Select_Click))
        End If

        _contextMenu.Show(Me, point)
    End Sub
#End Region

#Region " ImageControl Layout Methods "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Layout the child controls (images) within this control based on the _redoLayout
    ''' variable.  This is done so that the layout of the images will not happen every
    ''' time the control is painted, but rather only when the control is resized or
    ''' if files are added/removed from the thumbnail view directory.
    ''' </summary>
    ''' <remarks>
    ''' The _regenChildren variable is defaulted to true, and only becomes false
    ''' when a full method regeneration of the children has taken place.  This is
    ''' because it is more efficient to simply move the control if the parent
    ''' control is simply resized, rather than creat a new instance of each
    ''' image control which always created a new instance of the thumbnail
    ''' graphic and loads the image again.  Removing and adding controls would require
    ''' that to happen, and thus make the control less performing if used on a resize
    ''' method.  It is important to note that this method sets _redoLayout to false,
    ''' and _regenChildren to False so that when the method finishes, if there is
    ''' another resize the method will only move/re-layout the control rather than
    ''' regenerate the entire set of image control children.
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Protected Sub LayoutChildControls()

        Try

            ' This runs from OnPaint. Work happens only after a resize, a directory change or
            ' a SingleRow change has set _redoLayout. Any other repaint does nothing here.
            If _redoLayout Then

                If _regenChildren Then
                    CreateChildren()
                Else
                    RepositionChildren()
                    '= If there is a currently selected image, re-select
                    '= it after the control is resized and its children
                    '= re-positioned.
                    If _currentSelection IsNot Nothing Then
                        ' Select() gives the image focus again so the arrow keys keep reaching
                        ' this panel.
                        _currentSelection.Select()
                    End If
                End If
            End If

        Finally
            ' The flags are cleared even when creating a control throws, so a failing file
            ' does not restart the whole layout on every paint.
            _redoLayout = False
            _regenChildren = False
        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Removes the current children controls from this control, and creates a new 
    ''' Image control for each image file found in the directory.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub CreateChildren()
        ' Removing the controls here means SetImageControlLocation starts again from an empty
        ' grid.
        If _currentSelection IsNot Nothing Then
            _currentSelection = Nothing
            RaiseEvent SelectionChanged(Me, System.EventArgs.Empty)
        End If
        For i As Integer = Me.Controls.Count - 1 To 0 Step -1
            Me.Controls(i).Dispose()
        Next
        Me.Controls.Clear()
        _fileToControlMap.Clear()
        Me.SuspendLayout()

        ' The row and column counters are advanced by every placement, so they must be reset
        ' before the first control is placed.
        InitializeLayoutPosition()

        '= Create 1 control per file we found
        For Each file As String In _files
            CreateImageControl(file)
        Next

        Me.ResumeLayout(True)
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Repositions or alters the layout of the child controls (images) within
    ''' this control.
    ''' </summary>
    ''' <remarks>
    ''' It is important that the Show Labels property is set as the control
    ''' class may not have updated the property yet depending on whether the
    ''' ShowLabels property was changed.
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub RepositionChildren()
        Me.SuspendLayout()
        InitializeLayoutPosition()

        '= Move the controls to the appropriate location.
        For Each ctrl As Control In Me.Controls
            Dim image As ImageControl = TryCast(ctrl, ImageControl)
            If image IsNot Nothing Then
                ' The value is pushed to each child here because the ShowLabels setter does
                ' not update the children.
                image.ShowLabels = _showLabels
                SetImageControlLocation(image)
            End If
        Next

        Me.ResumeLayout(True)
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Creates a new instance of an ImageControl based on the specified file.
    ''' </summary>
    ''' <param name="file"></param>
    ''' -----------------------------------------------------------------------------
    Private Sub CreateImageControl(ByVal file As String)
        Dim image As New ImageControl(file)
        Dim bitmapRepresentation As Bitmap

        image.ShowLabels = _showLabels

        ' A bitmap is built only when none is already stored under this full path, so
        ' rebuilding the children does not reload images already stored there.
        If Not gdictThumnails.Contains(file) Then
            gdictThumnails.Add(file, ThumbnailBitmap(file))
        End If

        bitmapRepresentation = gdictThumnails(file)

        image.Image = bitmapRepresentation
        ' The extra height holds the label: 27 pixels with labels and 3 without.
        image.Height = _thumbnailHeight + CInt(IIf(_showLabels, 27, 3))
        image.Width = _thumbnailWidth
        AddHandler image.Click, AddressOf Image_Click
        AddHandler image.DoubleClick, AddressOf Image_DoubleClick
        AddHandler image.MouseDown, AddressOf Image_MouseDown
        ' The key is the full path taken from _files. SelectFile(index) looks controls up by
        ' that key.
        _fileToControlMap(file) = image

        ' The location is set before the control is added, so it never appears at its default
        ' position.
        SetImageControlLocation(image)

        Me.Controls.Add(image)

    End Sub

    Private Sub SetImageControlLocation(ByVal image As ImageControl)
        If Not _forceSingleRow Then
            '= See if this image will run out of the parent control horizontally.
            Dim wiggleRoom As Integer = 1
            If Me.VScroll Then
                wiggleRoom = 2
            End If

            Dim _layoutWidth As Integer = (_thumbnailWidth + _horizontalSpacer)
            ' Worked example: with a width of 100, a spacer of 0, no padding and a client
            ' right edge of 350, the tests give 101, 201 and 301, then 401 on the fourth
            ' image, which wraps it. That leaves 3 columns per row. The wiggle room grows to 2
            ' when the vertical scroll bar is showing.
            If Me.DockPadding.Left + (_layoutWidth * (_col + 1)) + wiggleRoom > Me.ClientRectangle.Right Then
                _cols = _col
                _col = 0
                _row += 1
            End If
        End If

        '= Set the initial control location
        Dim left As Integer = Me.DockPadding.Left + ((_thumbnailWidth + _horizontalSpacer) * _col) + Me.AutoScrollPosition.X
        Dim labelSpacer As Integer = CInt(IIf(_showLabels, 27, 0))
        ' The row stride uses the same 27 pixels that CreateImageControl adds to each
        ' control's height when labels are shown, so labelled rows sit edge to edge.
        Dim top As Integer = Me.DockPadding.Top + ((_thumbnailHeight + labelSpacer) * _row) + Me.AutoScrollPosition.Y

        image.Location = New Point(left, top)

        _col += 1
        ' _cols ends up as the widest row. With SingleRow there is never a wrap, so _rows
        ' stays 1 and _cols equals the number of controls.
        If _col > _cols Then
            _cols = _col
        End If
        ' With no files this line is never reached, so _rows and _cols stay at the 0 set by
        ' InitializeLayoutPosition.
        _rows = _row + 1

    End Sub

    ''' <summary>
    ''' Initializes the layout location 
    ''' </summary>
    Private Sub InitializeLayoutPosition()
        _col = 0
        _row = 0
        _cols = 0
        _rows = 0
    End Sub

    Private Sub SelectFile(ByVal row As Integer, ByVal col As Integer)
        ' The index is row-major and follows the order of _files, which is also the order the
        ' controls were laid out in. For example, with _cols 3, row 2 and col 1 give 7. With
        ' only 6 files it drops to 5, the last image.
        Dim index As Integer = (row * CInt(_cols)) + col
        If index >= _files.Count Then
            index = _files.Count - 1
        End If

        SelectFile(index)
    End Sub

    Private Sub SelectFile(ByVal index As Integer)
        Dim filename As String = _files(index).ToString()
        Dim image As ImageControl = TryCast(_fileToControlMap(filename), ImageControl)

        SelectFile(image)
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Selects the specified image control and raises the SelectionChanged event,
    ''' passing this control class as the raiser of the event.
    ''' </summary>
    ''' <param name="control"></param>
    ''' -----------------------------------------------------------------------------
    Private Sub SelectFile(ByVal control As ImageControl)
        '= De-select the old selected image if we found it
        '= in the control collection.
        If _currentSelection IsNot Nothing Then
            _currentSelection.Selected = False
            _currentSelection = Nothing
        End If

        control.Selected = True
        ' Focus moves to the image. Keys pressed afterwards still reach this panel's
        ' ProcessCmdKey, since it is the image's parent.
        control.Select()
        _currentSelection = control

        '= Raise event for anyone listening.
        RaiseEvent SelectionChanged(Me, System.EventArgs.Empty)

    End Sub

#End Region

#Region " File Enumeration "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Enumerates through each file within the specified directory (this does not
    ''' check subdirectories.  It determines if the file is an image type file
    ''' and adds it to the file list if so.  In turn, the file list is used
    ''' to determine how many image controls will eventually be shown in the
    ''' thumbnail view.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Protected Sub EnumerateFiles()
        Dim dir As New DirectoryInfo(_directory)
        _files.Clear()

        '= Find all image files within this directory, 
        '= add to the _files array that will eventually be used
        '= to create the image controls within this control
        For Each file As FileInfo In dir.GetFiles
            ' FileInfo.Extension includes the leading dot, which the list in IsImageFile
            ' expects. A file with no extension gives an empty string and is skipped.
            If IsImageFile(file.Extension) Then
                _files.Add(file.FullName)
            End If
        Next
        ' Only the regeneration flag is set here. A caller must also set _redoLayout and
        ' invalidate before the new files are shown.
        _regenChildren = True
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Determines if the file extension passed in points to an image file type.
    ''' </summary>
    ''' <param name="extension">File extension to check</param>
    ''' <returns>True if the file type is an image, false otherwise.</returns>
    ''' -----------------------------------------------------------------------------
    Protected Function IsImageFile(ByVal extension As String) As Boolean
        Dim arrFiles() As String = _
                New String() {".bmp", ".jpg", ".jpeg", ".gif", ".png"}
        For i As Integer = 0 To arrFiles.Length - 1
            ' The comparison ignores case, so ".JPG" matches as well.
            If String.Equals(extension, arrFiles(i), StringComparison.OrdinalIgnoreCase) Then Return True
        Next

        Return False
    End Function

#End Region

#Region " Keyboard Handling Methods "

    Private Enum KeyDirection
        Left
        Right
        Up
        Down
    End Enum

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles the movement of the selected image based on the arrow key pressed.
    ''' </summary>
    ''' <param name="direction"></param>
    ''' -----------------------------------------------------------------------------
    Private Sub ProcessArrowKey(ByVal direction As KeyDirection)
        Try
            If _currentSelection Is Nothing Then
                If _files.Count > 0 Then
                    SelectFile(0)
                End If
                Return
            End If

            Dim fileIdx As Integer = _files.IndexOf(Me.SelectedFileName)
            ' VB's "/" divides as floating point, so Floor is needed to get the row. With
            ' _cols 3, index 7 gives column 1 and row 2. _cols is 0 until a layout has run,
            ' and then this line throws; the catch below turns that into a message box.
            Dim colStart As Integer = fileIdx Mod _cols
            Dim rowStart As Integer = CInt(Math.Floor(fileIdx / _cols))

            Select Case direction
                Case KeyDirection.Left
                    colStart -= 1
                Case KeyDirection.Right
                    colStart += 1
                Case KeyDirection.Up
                    rowStart -= 1
                Case KeyDirection.Down
                    rowStart += 1
            End Select

            ' Movement stops at the edges rather than wrapping. Left from column 0 stays on
            ' column 0, and Right from the last column stays where it is.
            If colStart = -1 Then
                colStart = 0
            ElseIf colStart = _cols Then
                colStart = _cols - 1
            End If

            If rowStart = -1 Then
                rowStart = 0
            ElseIf rowStart = _rows Then
                rowStart = _rows - 1
            End If

            SelectFile(rowStart, colStart)

        Catch ex As Exception
            MessageBox.Show(Me, "Error Handling Arrow Key: " & ex.Message)
        End Try
    End Sub

#End Region

#Region " Events "

    ''' <summary>
    ''' Selects the hit item
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Image_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim image As ImageControl = CType(sender, ImageControl)
        SelectFile(image)
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles the mouse down event on the images to determine if a Right click
    ''' occurred, and  if so translate the point so that the context menu will appear
    ''' within the control properly.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' -----------------------------------------------------------------------------
    Private Sub Image_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim image As ImageControl = CType(sender, ImageControl)
        If e.Clicks = 1 AndAlso e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' The click point is given relative to the image, so the image's offset turns it
            ' into panel coordinates for menu.Show(Me, ...).
            Dim pointOnForm As New Point(image.Left + e.X, image.Top + e.Y)
            ' The image is selected before the menu opens, so "Select" acts on the image that
            ' was right-clicked.
            Image_Click(image, System.EventArgs.Empty)
            ShowContextMenu(pointOnForm)
        Else
            ' This calls the base handler directly, not the override above. A left click on an
            ' image therefore raises the panel's MouseDown without clearing the selection. The
            ' event arguments keep coordinates relative to the image.
            MyBase.OnMouseDown(e)
        End If
    End Sub

    ''' <summary>
    ''' Handles the right click context menu's Select option to raise an event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Select_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The menu's "Select" item raises LaunchFile, the same event as a double click.
        RaiseEvent LaunchFile(Me, e)
    End Sub

    ''' <summary>
    ''' Handles when a user double clicks on an image, raising an event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Image_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent LaunchFile(Me, e)
    End Sub

#End Region
End Class
