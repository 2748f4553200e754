Option Explicit On

Imports System.Drawing.Text

''' <summary>
''' Helpers of the overhead display: background image names, fonts and the media player check.
''' </summary>
Partial Module modGeneral

#Region "Backgrounds"
    ''' <summary>
    ''' The background image (bare file name) for page pstrPageRef of an item. pstrImageText holds
    ''' the item's own choices as "page~image" entries joined by "|", where page "0" is the item's
    ''' default (for example "0~a.jpg|C1~b.jpg"); a later entry for the same page wins. Without a
    ''' choice of its own the page gets the default image of its type (Song, Bible or
    ''' CustomMessage in the overhead options), or the general default image when that type uses
    ''' the default. A one-letter page such as "C" also finds the entry for "C1".
    ''' </summary>
    Public Function GetImageName(ByVal pintType As BackgroundImageType, ByVal pstrPageRef As String, ByVal pstrImageText As String) As String
        Dim strImage As String = ""
        Dim strDefault As String = ""
        Dim strAlternative As String = IIf(pstrPageRef.Length = 1 AndAlso Not Char.IsDigit(pstrPageRef(0)), pstrPageRef & "1", pstrPageRef).ToString

        For Each strEntry As String In If(pstrImageText, "").Split("|"c)
            Dim aryParts() As String = strEntry.Split("~"c)
            If aryParts.Length < 2 Then Continue For
            If aryParts(0) = pstrPageRef Or aryParts(0) = strAlternative Then strImage = aryParts(1)
            If aryParts(0) = "0" Then strDefault = aryParts(1)
        Next
        If strImage.Trim <> "" Then Return strImage
        If strDefault.Trim <> "" Then Return strDefault

        Dim strKey As String = "Song"
        If pintType = BackgroundImageType.Bible Then strKey = "Bible"
        If pintType = BackgroundImageType.Custom Then strKey = "CustomMessage"
        If INIFile.OHD.Backgrounds(strKey) IsNot Nothing AndAlso Not INIFile.OHD.Backgrounds(strKey).UseDefault Then
            Return INIFile.OHD.Backgrounds(strKey).ImageFile
        End If
        If INIFile.OHD.Backgrounds("Default") IsNot Nothing Then Return INIFile.OHD.Backgrounds("Default").ImageFile
        Return ""
    End Function

    ''' <summary>
    ''' A thumbnail of an image file: the longer side scaled to 100 and the other side keeping the
    ''' aspect ratio, then 10 taken off both. For example, 800x600 gives a 90x65 thumbnail, and a
    ''' square image gives 90x90.
    ''' </summary>
    Public Function ThumbnailBitmap(ByVal filename As String) As Bitmap
        Dim srcImg As Image = Image.FromFile(filename)
        Dim dummy As Integer
        Dim dstWidth As Integer = srcImg.Width
        Dim dstHeight As Integer = srcImg.Height
        Dim result As Bitmap

        If dstWidth > dstHeight Then
            dstHeight = CInt(100 * (dstHeight / dstWidth))
            dstWidth = 100
        ElseIf dstHeight > dstWidth Then
            dstWidth = CInt(100 * (dstWidth / dstHeight))
            dstHeight = 100
        Else
            dstWidth = 100
            dstHeight = 100
        End If

        'Create a bitmap with the image in it
        result = DirectCast(srcImg.GetThumbnailImage(dstWidth - 10, dstHeight - 10, Nothing, CType(dummy, IntPtr)).Clone, Bitmap)

        ' Dispose of supplied bitmap
        srcImg.Dispose()

        Return result
    End Function
#End Region

#Region "Fonts"
    ''' <summary>
    ''' The names of the installed font families, filled by LoadFontNames.
    ''' </summary>
    Public paFontNames As New List(Of String)

    ''' <summary>
    ''' Fills paFontNames with the installed font families (once; later calls keep the list).
    ''' </summary>
    Public Sub LoadFontNames()
        If paFontNames.Count > 0 Then Exit Sub
        Using ifcFonts As New InstalledFontCollection
            For Each ffFamily As FontFamily In ifcFonts.Families
                If Not paFontNames.Contains(ffFamily.Name) Then paFontNames.Add(ffFamily.Name)
            Next
        End Using
    End Sub

    Public Function FontExists(ByVal pstrFontName As String) As Boolean
        Using ifcFonts As New InstalledFontCollection
            For Each ffFamily As FontFamily In ifcFonts.Families
                If String.Compare(ffFamily.Name, pstrFontName, True) = 0 Then Return True
            Next
        End Using
        Return False
    End Function

    Public Function CanFontBeBold(ByVal pstrFontName As String) As Boolean
        Return FontHasStyle(pstrFontName, FontStyle.Bold)
    End Function

    Public Function CanFontBeRegular(ByVal pstrFontName As String) As Boolean
        Return FontHasStyle(pstrFontName, FontStyle.Regular)
    End Function

    Private Function FontHasStyle(ByVal pstrFontName As String, ByVal pFontStyle As FontStyle) As Boolean
        Try
            Using ffFamily As New FontFamily(pstrFontName)
                Return ffFamily.IsStyleAvailable(pFontStyle)
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A style the font can draw, as near to pFontStyle as it has: the style asked for, else
    ''' without bold, without italic, with bold, and finally regular. Underline and strikeout are
    ''' kept. Fonts that are not installed are given the style asked for (another font stands in).
    ''' </summary>
    Public Function CheckFontCapabilities(ByVal pstrFontName As String, ByVal pFontStyle As FontStyle) As FontStyle
        Dim ffFamily As FontFamily
        Try
            ffFamily = New FontFamily(pstrFontName)
        Catch ex As Exception
            Return pFontStyle
        End Try
        Dim iLines As FontStyle = pFontStyle And (FontStyle.Underline Or FontStyle.Strikeout)
        Dim iBase As FontStyle = pFontStyle And (FontStyle.Bold Or FontStyle.Italic)
        Dim aTries() As FontStyle = {iBase, iBase And Not FontStyle.Bold, iBase And Not FontStyle.Italic, iBase Or FontStyle.Bold, FontStyle.Italic, FontStyle.Bold Or FontStyle.Italic, FontStyle.Regular}
        Try
            For Each iTry As FontStyle In aTries
                If ffFamily.IsStyleAvailable(iTry Or iLines) Then Return iTry Or iLines
            Next
        Finally
            ffFamily.Dispose()
        End Try
        Return pFontStyle
    End Function

    ''' <summary>
    ''' A pixel distance scaled with the program's font size (INIFile.FontSize against the 8.25
    ''' point standard), so gaps grow with larger fonts. For example, 4 at 12 point gives 6.
    ''' </summary>
    Public Function FontScaling(ByVal pintPixels As Integer) As Integer
        If INIFile Is Nothing OrElse INIFile.FontSize <= 0 Then Return pintPixels
        Return CInt(pintPixels * INIFile.FontSize / 8.25!)
    End Function
#End Region

#Region "Media"
    ''' <summary>
    ''' True when the VLC media player is installed: VideoLAN's registry entry on Windows, or a
    ''' vlc program on the search path.
    ''' </summary>
    Public Function CheckForVLCPlayer() As Boolean
        Try
            Using rkVLC As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\VideoLAN\VLC")
                If rkVLC IsNot Nothing Then Return True
            End Using
        Catch ex As Exception
        End Try
        For Each strFolder As String In If(Environment.GetEnvironmentVariable("PATH"), "").Split(IO.Path.PathSeparator)
            If strFolder.Trim = "" Then Continue For
            Try
                If IO.File.Exists(IO.Path.Combine(strFolder, "vlc")) Or IO.File.Exists(IO.Path.Combine(strFolder, "vlc.exe")) Then Return True
            Catch ex As Exception
            End Try
        Next
        Return False
    End Function
#End Region

End Module
