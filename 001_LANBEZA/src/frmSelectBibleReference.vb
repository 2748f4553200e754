''' <summary>
''' Lets the user build a Bible reference by picking a book, chapter and verses from three linked
''' lists, then appending each pick to the reference text box. Choosing a book fills the chapter
''' list, and choosing a chapter fills the verse list. Choosing verses composes a string such as
''' "Book 3:1-3,6", kept in mstrHoldReference and previewed when Bibles are installed. ResetView
''' discards that pending reference, so each list change drops it. On OK the trimmed text box
''' content is returned through BibleReference, and Cancel empties it.
''' </summary>
Public Class frmSelectBibleReference

    Private mintSectionOffset As Int32 = 0
    ''' <summary>
    ''' Reference composed from the current selection; cmdAdd does nothing while this is empty.
    ''' </summary>
    Private mstrHoldReference As String
    ''' <summary>
    ''' Unabbreviated book name (BookName with False), used to find the book in the text box and to
    ''' strip it when the book need not repeat.
    ''' </summary>
    Private mstrHoldBook As String
    ''' <summary>
    ''' Copy of the book items in load order, used to restore canonical order after an alphabetic
    ''' sort.
    ''' </summary>
    Private mcList As New Generic.List(Of clsListItem)

    ''' <summary>
    ''' Set while the book list is rebuilt, so the resulting selection events do not clear the
    ''' chapter and verse lists.
    ''' </summary>
    Private mblnNoUpdate As Boolean = False
    ''' <summary>
    ''' Stays true until Load finishes, so chkAll changes before then do not reload the book list.
    ''' </summary>
    Private mblnLoading As Boolean = True

    ''' <summary>
    ''' Holds the initial text on entry and the chosen reference after OK.
    ''' </summary>
    Public BibleReference As String

    Private Sub frmSelectBibleReference_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.txtReference.Text = Me.BibleReference
        ' Runs before BiblesPresent is read.
        modBible.CheckForBibleClass()

        ' With no Bibles there is nothing to preview, so the form shrinks to end 16 pixels past
        ' the reference panel.
        If modBible.BiblesPresent = False Then
            Me.pnlDisplay.Visible = False
            Me.cboBibleList.Visible = False
            Me.Width = Me.pnlReferences.Left + Me.pnlReferences.Width + 16
        Else
            modBible.PopulateBibleList(Me.cboBibleList)
            Me.cboBibleList.Text = modBible.CurrentBibleDescription
        End If

        Me.LoadBookList(0)

        Me.mblnLoading = False

    End Sub

    Private Sub lstBooks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBooks.SelectedIndexChanged

        If mblnNoUpdate Then Exit Sub

        Me.lstChapters.Items.Clear()
        Me.lstVerses.Items.Clear()

        If Me.lstBooks.SelectedIndex <> -1 Then

            ' IntegerValue of the list item is the book ID passed to every BibleStructure call.
            Me.mstrHoldBook = modBible.BibleStructure.BookName(CType(Me.lstBooks.SelectedItem, clsListItem).IntegerValue, False)

            Dim i As Int32
            Dim maxChapters As Int32

            maxChapters = modBible.BibleStructure.GetBookChapters(CType(Me.lstBooks.SelectedItem, clsListItem).IntegerValue)

            For i = 1 To maxChapters
                Me.lstChapters.Items.Add(i.ToString)
            Next

            ' Any earlier reference no longer matches the new book.
            Me.ResetView()

        End If

    End Sub

    Private Sub lstChapters_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstChapters.SelectedIndexChanged

        Me.lstVerses.Items.Clear()

        If Me.lstChapters.SelectedItem Is Nothing OrElse Me.lstBooks.SelectedItem Is Nothing Then Exit Sub

        Dim i As Int32
        Dim maxVerses As Int32

        maxVerses = modBible.BibleStructure.GetBookChapterVerses(CType(Me.lstBooks.SelectedItem, clsListItem).IntegerValue, CInt(Me.lstChapters.SelectedItem.ToString))

        For i = 1 To maxVerses
            Me.lstVerses.Items.Add(i.ToString)
        Next

        ResetView()

        ' Set after ResetView, which would clear it, so a whole chapter such as "Book 3" can be
        ' added with no verse chosen.
        Me.mstrHoldReference = Me.mstrHoldBook & " " & Me.lstChapters.SelectedItem.ToString

        Me.Label6.Text = Me.mstrHoldReference

    End Sub

    Private Sub lstVerses_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstVerses.SelectedIndexChanged

        Me.ResetView()

        ' ResetView has already cleared the chapter reference, so with no verses selected nothing
        ' is pending.
        If Me.lstVerses.SelectedIndices.Count = 0 Then Exit Sub

        Dim strReference As String = ""
        Dim strVString As String = ""
        ' Starting at -2 means index 0 never counts as following the previous index.
        Dim intHold As Int32 = -2
        Dim blnDone As Boolean = False
        Dim intStore As Int32 = 0

        strReference = modBible.BibleStructure.BookName(CType(Me.lstBooks.SelectedItem, clsListItem).IntegerValue, False)
        Me.mstrHoldBook = strReference
        strReference &= " " & Me.lstChapters.SelectedItem.ToString & ":"

        ' Indices arrive in ascending order, and index i shows verse i+1. Runs are merged as
        ' follows: for indices 0,1,2,5 the string goes "1", "1-" (store 1), store 2, then "1-3"
        ' and ",6", giving "1-3,6". intStore uses 0 for "no open run", which is safe because index
        ' 0 can never close a run.
        For Each intV As Int32 In Me.lstVerses.SelectedIndices
            blnDone = False
            If intV = intHold + 1 And Not strVString.EndsWith("-") Then
                strVString &= "-"
                intStore = intV
                blnDone = True
            End If
            If intV = intHold + 1 And strVString.EndsWith("-") Then
                intStore = intV
                blnDone = True
            End If
            If intV <> intHold + 1 And strVString <> "" Then
                If intStore <> 0 Then
                    strVString &= Me.lstVerses.Items(intStore).ToString
                    intStore = 0
                End If
                strVString &= "," & Me.lstVerses.Items(intV).ToString
                blnDone = True
            End If
            If strVString = "" Then
                strVString = Me.lstVerses.Items(intV).ToString
                blnDone = True
            End If
            If blnDone = False Then
                strVString &= Me.lstVerses.Items(intV).ToString
            End If
            intHold = intV
        Next
        ' Closes a run that reaches the last selected verse.
        If intStore <> 0 Then
            strVString &= Me.lstVerses.Items(intStore).ToString
        End If

        Me.mstrHoldReference = strReference & strVString

        Me.Label6.Text = Me.mstrHoldReference

        rtfBible.Rtf = modBible.ProcessReference(Me.mstrHoldReference, True, False, "", True, False)

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Me.BibleReference = Me.txtReference.Text.Trim
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.BibleReference = ""

    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click

        ' Clearing the selection raises the book list's SelectedIndexChanged, which empties the
        ' chapter and verse lists.
        Me.lstBooks.SelectedItems.Clear()
        Me.ResetView()

    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        Dim i As Int32

        Dim intLastPosition As Int32 = -1
        Dim blnAddBook As Boolean = False

        If Me.mstrHoldReference = "" Then Exit Sub

        ' Finds the end of the last occurrence of any form of the book name. The lookbehind
        ' rejects a match preceded by a word and spaces, so "John" inside "1 John" is not counted.
        For Each s As String In modBible.BibleStructure.BookNameVariations(Me.mstrHoldBook)
            For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(Me.txtReference.Text, "(?<!\w\s*)" & System.Text.RegularExpressions.Regex.Escape(s))
                If m.Index + m.Length > intLastPosition Then
                    intLastPosition = m.Index + m.Length
                End If
            Next
        Next

        ' The book does not appear yet, so the full reference is needed.
        If intLastPosition = -1 Then
            blnAddBook = True
        Else
            ' Any character after the last occurrence that is not part of a chapter or verse list
            ' means another book followed, so the book must be written again.
            For i = intLastPosition + 1 To Me.txtReference.Text.Length - 1
                If "0123456789:;-, ".Contains(Me.txtReference.Text.Substring(i, 1)) = False Then
                    blnAddBook = True
                End If
            Next
        End If
        ' For example, with "John 3:16" in the box, adding "John 4" gives "John 3:16; 4".
        Me.txtReference.Text &= IIf(Me.txtReference.Text.Trim = "", "", "; ").ToString & _
                                IIf(blnAddBook = True, Me.mstrHoldReference, Me.mstrHoldReference.Replace(Me.mstrHoldBook & " ", "")).ToString

        Me.lstBooks.SelectedItems.Clear()
        Me.ResetView()

    End Sub

    Private Sub ResetView()

        Me.rtfBible.Clear()
        Me.mstrHoldReference = ""
        Me.Label6.Text = ""

    End Sub

    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged

        If Me.mblnLoading Then Exit Sub
        ' The three boxes act as exclusive choices. Unchecking the others re-enters their
        ' handlers, which do nothing when unchecked.
        If Me.chkAll.Checked Then
            Me.chkOT.Checked = False
            Me.chkNT.Checked = False
            Me.ResetView()
            Me.lstChapters.Items.Clear()
            Me.lstVerses.Items.Clear()
            Me.LoadBookList(0)
        End If

    End Sub

    Private Sub chkOT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOT.CheckedChanged

        If Me.chkOT.Checked Then
            Me.chkAll.Checked = False
            Me.chkNT.Checked = False
            Me.ResetView()
            Me.lstChapters.Items.Clear()
            Me.lstVerses.Items.Clear()
            Me.LoadBookList(1)
        End If

    End Sub

    Private Sub chkNT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNT.CheckedChanged

        If Me.chkNT.Checked Then
            Me.chkAll.Checked = False
            Me.chkOT.Checked = False
            Me.ResetView()
            Me.lstChapters.Items.Clear()
            Me.lstVerses.Items.Clear()
            Me.LoadBookList(2)
        End If

    End Sub

    ''' <summary>
    ''' pintInclude 0 loads all books, 1 only "OT" books and 2 only "NT" books. Each item shows
    ''' BookName(i, True) and carries the book ID as its value.
    ''' </summary>
    Private Sub LoadBookList(ByVal pintInclude As Int32)

        Me.lstBooks.Items.Clear()
        Me.lstBooks.Sorted = False

        For i = 1 To modBible.BibleStructure.TotalBooks
            Select Case pintInclude
                Case 0
                    Me.lstBooks.Items.Add(New clsListItem(modBible.BibleStructure.BookName(i, True), modBible.BibleStructure.BookID(modBible.BibleStructure.BookName(i, False)).ToString))
                Case 1
                    If modBible.BibleStructure.BookTestament(modBible.BibleStructure.BookName(i, False)) = "OT" Then
                        Me.lstBooks.Items.Add(New clsListItem(modBible.BibleStructure.BookName(i, True), modBible.BibleStructure.BookID(modBible.BibleStructure.BookName(i, False)).ToString))
                    End If
                Case 2
                    If modBible.BibleStructure.BookTestament(modBible.BibleStructure.BookName(i, False)) = "NT" Then
                        Me.lstBooks.Items.Add(New clsListItem(modBible.BibleStructure.BookName(i, True), modBible.BibleStructure.BookID(modBible.BibleStructure.BookName(i, False)).ToString))
                    End If
            End Select

        Next

        ' The list was just loaded in canonical order, so the header toggle restarts from
        ' "Normal".
        Me.lblBookHeader.Tag = "Normal"
        Me.lstBooks.Tag = pintInclude.ToString

        ' Refreshes the order snapshot so that it matches the current filter.
        Me.mcList.Clear()

        For i = 0 To Me.lstBooks.Items.Count - 1
            Dim li As clsListItem

            li = CType(Me.lstBooks.Items(i), clsListItem)

            Me.mcList.Add(New clsListItem(li.DisplayText, li.Value))

        Next

    End Sub

    Private Sub lblBookHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBookHeader.Click

        Dim s As String = ""

        ' Remembers the selected book so it can be reselected after the list is rebuilt.
        If Me.lstBooks.SelectedItem Is Nothing = False Then
            s = CType(Me.lstBooks.SelectedItem, clsListItem).DisplayText
        End If

        If lblBookHeader.Tag.ToString = "Normal" Then
            lblBookHeader.Tag = "Alpha"
        Else
            lblBookHeader.Tag = "Normal"
        End If

        Select Case lblBookHeader.Tag.ToString
            Case "Alpha"
                ' Sorting reorders the items in place by display text. Setting Sorted back to
                ' False does not restore the old order, so the "Normal" branch rebuilds from
                ' mcList.
                Me.lstBooks.Sorted = True
            Case "Normal"
                ' Suppresses selection handling, so clearing and reselecting keeps the current
                ' chapter and verse lists.
                Me.mblnNoUpdate = True
                Me.lstBooks.Sorted = False

                Me.lstBooks.Items.Clear()

                For Each li As clsListItem In Me.mcList
                    Me.lstBooks.Items.Add(New clsListItem(li.DisplayText, li.Value))
                Next

                If s <> "" Then

                    For i = 0 To Me.lstBooks.Items.Count - 1

                        ' Items are matched by display text, because the rebuilt items are new
                        ' objects.
                        If Me.lstBooks.Items(i).ToString = s Then
                            Me.lstBooks.SelectedIndex = i
                            Exit For
                        End If

                    Next

                End If
                Me.mblnNoUpdate = False
        End Select

    End Sub

    Private Sub cboBibleList_SelectedIndexChanged( _
ByVal sender As Object, ByVal e As System.EventArgs) _
Handles cboBibleList.SelectedIndexChanged

        ' Without Bibles the combo box is hidden and there is nothing to preview.
        If modBible.BiblesPresent = False Then Exit Sub

        Me.rtfBible.Clear()

        modBible.CurrentBibleDescription = Me.cboBibleList.Text

        ' Renders the pending reference again in the newly chosen Bible.
        If Me.mstrHoldReference <> "" Then
            Me.rtfBible.Rtf = modBible.ProcessReference(Me.mstrHoldReference, True, _
            False, modBible.BibleAbbreviation(Me.cboBibleList.Text), True, False)
        End If

    End Sub
End Class
