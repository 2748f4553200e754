Option Compare Text
Option Strict On
Option Explicit On

Imports MigraDoc
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Shapes
Imports MigraDoc.RtfRendering
Imports MigraDoc.DocumentObjectModel.Tables
Imports LANBEZA.Presentations.OverheadDisplay
Imports LANBEZA.Presentations

Partial Public Class frmOverheadDisplay
    Inherits LANBEZA.frmBaseForm

#Region "Class Variables"
    ' Stores the selected element from the listbox in - i.e. the first click
    ' Stores the black slide
    ' Stores the lyrics items, without the black pages


#End Region

#Region "Foldback Display next item routines"

    Private Sub SetFoldbackNextItem()
        ' Go through the maList array looking for either
        ' 1) black - found by looking at the first item in the array
        ' 2) the current item - need to take account of multiple occurences of the same item
        ' make a note of where we are in the array and return thr following item, if there is one

        Dim strNext As String = ""
        Dim blnDoDouble As Boolean = False
        ' With no non-black items, an empty string is shown.
        If maList.Count > 0 Then
            ' Get the item to look for
            ' If it's black, and the previous item was black, then we are looking for the item 
            ' before the point selected
            Dim strCurrent As String = DirectCast(lstOverheads.Items(mlngSelected), clsListItem).DisplayText
            ' Standing on a black slide that follows a real one counts as still being on that
            ' earlier item. Option Compare Text makes all these DisplayText comparisons
            ' case-insensitive.
            If (strCurrent = mstrBlackPage) And (mlngSelected > 0) Then
                strCurrent = DirectCast(lstOverheads.Items(mlngSelected - 1), clsListItem).DisplayText
                ' Also drop off the last
                blnDoDouble = True
            End If

            ' A black slide at the top, or two blacks in a row, points at the first non-black
            ' item.
            If strCurrent = mstrBlackPage Then
                strNext = CStr(maList(0))
            Else
                Dim intNextIndex As Integer = -1
                ' Work out how many previous occurences we have of the current one
                Dim intCounter As Integer = 0
                Dim intPrevNum As Integer = 0
                ' Count earlier copies of the current text, leaving out the slide itself. For
                ' example, a black slide at 5 whose text was taken from 4 scans items 0 to 3.
                For intScan As Integer = 0 To mlngSelected - 1 - CInt(IIf(blnDoDouble, 1, 0))
                    If DirectCast(lstOverheads.Items(intScan), clsListItem).DisplayText = strCurrent Then intPrevNum += 1
                Next

                ' Now scan through the going array to find this item for the n'th time
                For intScan As Integer = 0 To maList.Count - 1
                    ' Only the match whose position equals intPrevNum is kept, because intCounter
                    ' moves past it. So the second copy in the list maps to the second copy in
                    ' maList.
                    If CStr(maList.Item(intScan)) = strCurrent Then
                        If intCounter = intPrevNum Then intNextIndex = intScan
                        intCounter += 1
                    End If
                Next
                ' If the match is the last non-black item, nothing follows and strNext stays
                ' empty.
                If intNextIndex <= (maList.Count - 2) Then
                    ' Make this the one to use
                    strNext = CStr(maList.Item(intNextIndex + 1))
                End If
            End If

            ' Now we have the index in the main display, (mlngSelected + 1) lock for any extra
            Dim intListLoc As Integer = mlngSelected + 1
            If intListLoc <= (lstOverheads.Items.Count - 1) Then
                ' Check to see if item after this is black. If so, skip it
                If DirectCast(lstOverheads.Items(intListLoc), clsListItem).DisplayText = mstrBlackPage Then
                    ' Only one following black slide is skipped.
                    intListLoc += 1
                End If
                ' The result reads "next lyric/next list item". When strNext is empty, it starts
                ' with the slash.
                If (intListLoc <= lstOverheads.Items.Count - 1) Then

                    ' Store the next non-black item
                    Dim strDisplay As String = DirectCast(lstOverheads.Items(intListLoc), clsListItem).DisplayText
                    ' We don't want to duplicate the item if it's already in the list
                    If Not (strDisplay = strNext) Then strNext &= "/" & strDisplay
                End If
            End If
        End If

        UpdateFoldbackDisplayNextItem(strNext)

    End Sub


    ''' <summary>
    ''' Run this whenever lstOverheads changes. The occurrence matching needs maList to hold the
    ''' non-black items in list order.
    ''' </summary>
    Private Sub ResetFoldbackItemList()
        ' Populate the main array
        maList.Clear()
        For intCount As Integer = 0 To lstOverheads.Items.Count - 1
            Dim strDisp As String = DirectCast(lstOverheads.Items(intCount), clsListItem).DisplayText
            If strDisp <> mstrBlackPage Then maList.Add(strDisp)
        Next
    End Sub

#End Region

#Region "Form Events/Resizing"

    Private Sub AdjustLyricDisplay()
        ' The gap grows with the font. With FontSize 12, a label bottom of 20 gives 30.75, rounded
        ' to 31. rtfLyrics always sits one pixel lower.
        txtRTFOutline.Top = CInt(lblLyrics.Top + lblLyrics.Height + 7 + (INIFile.FontSize - 8.25))
        rtfLyrics.Top = CInt(lblLyrics.Top + lblLyrics.Height + 8 + (INIFile.FontSize - 8.25))
    End Sub

    Private Sub pnlMediaControls_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMediaControls.Resize
        AdjustLyricDisplay()
    End Sub

    Private Sub Splitter2_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter2.SplitterMoved
        AdjustLyricDisplay()
    End Sub

    Private Sub frmOverheadDisplay_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim intDiff As Integer = 0
        ' Any other size leaves intDiff at 0, so the link sits flush with the panel edge.
        Select Case INIFile.FontSize
            Case 8.25 : intDiff = -5
            Case 9 : intDiff = 0
            Case 10 : intDiff = -15
            Case 12 : intDiff = 0
        End Select
        ' The label used to store the link to the get the global image
        lnkGlobalImage.Left = pnlPreview.Width - lnkGlobalImage.Width + intDiff
        AdjustLyricDisplay()
    End Sub

    Private Sub Splitter1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter1.SplitterMoved
        AdjustLyricDisplay()
    End Sub

    Private Sub UpdateMediaLabels()
        Dim lngScratch As TimeSpan
        ' Value is in seconds, so 3725 shows 01:02:05. Hours drops whole days, so 24 hours or more
        ' wraps.
        lngScratch = TimeSpan.FromSeconds(gtbPosition.Value)
        lblPosition.Text = lngScratch.Hours.ToString.PadLeft(2, CChar("0")) & ":" & lngScratch.Minutes.ToString.PadLeft(2, CChar("0")) & ":" & lngScratch.Seconds.ToString.PadLeft(2, CChar("0"))
        ' Repaint now rather than waiting for the message loop.
        lblPosition.Refresh()

        lngScratch = TimeSpan.FromSeconds(gtbPosition.MaxValue - gtbPosition.Value)
        lblRemaining.Text = lngScratch.Hours.ToString.PadLeft(2, CChar("0")) & ":" & lngScratch.Minutes.ToString.PadLeft(2, CChar("0")) & ":" & lngScratch.Seconds.ToString.PadLeft(2, CChar("0"))
        lblRemaining.Refresh()
    End Sub

#End Region

End Class
