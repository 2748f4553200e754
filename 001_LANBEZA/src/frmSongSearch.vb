' A search dialog that shows and rebuilds the search clauses held by a song record list. Assigning
' SongList gives that list to each search text box in the panel. On load, the theme list is
' filled, and Populate has each box show its current clause, then reselects the matching themes
' and the AND/OR choice. On OK, UpdateSearch clears the clauses and rebuilds them from the boxes
' and the selected themes. Number errors raised during that rebuild are collected by NumberErrors
' and keep the dialog open.
Option Strict Off
Option Explicit On

Public Class frmSongSearch
    Private mcSongList As clsRecordList
    ''' <summary>
    ''' Reset at the start of UpdateSearch, set by NumberErrors, and read by cmdOK_Click right after
    ''' the rebuild.
    ''' </summary>
    Private mblnError As Boolean = False
    Private mstrNumberErrors As String = ""

    Public Property SongList() As clsRecordList
        Get
            Return mcSongList
        End Get
        Set(ByVal Value As clsRecordList)
            Dim ctlTextBox As Control
            mcSongList = Value

            ' Only direct children of pnlSearch are visited, so a search box placed inside another
            ' container would not get the list.
            For Each ctlTextBox In pnlSearch.Controls
                If TypeOf ctlTextBox Is ctlTextBoxSearch Then
                    DirectCast(ctlTextBox, ctlTextBoxSearch).RecordList = mcSongList
                End If
            Next
        End Set
    End Property

    Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
        ' Clear controls
        Dim ctlControl As Control
        Dim lngLoop As Integer

        For Each ctlControl In Me.pnlSearch.Controls
            If TypeOf ctlControl Is ctlTextBoxSearch Then
                DirectCast(ctlControl, ctlTextBoxSearch).Reset()
            End If

            If TypeOf ctlControl Is ListBox Then
                ' Every item is deselected first so that a multi-select list is fully cleared;
                ' SelectedIndex = -1 then removes any remaining focus selection.
                For lngLoop = 0 To DirectCast(ctlControl, ListBox).Items.Count - 1
                    DirectCast(ctlControl, ListBox).SetSelected(lngLoop, False)
                Next lngLoop
                DirectCast(ctlControl, ListBox).SelectedIndex = -1
            End If
        Next ctlControl

        Me.pnlSearch.Refresh()

        ' Clearing also restores AND as the operator.
        optSearchAnd.Checked = True

    End Sub

    Public Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        UpdateSearch()
        ' UpdateSearch resets the flags first, so this sees only NumberError events raised during
        ' this rebuild.
        If mblnError Then
            Dim strMessage As String = ""
            If mstrNumberErrors <> "" Then
                strMessage = "The number in the following fields has not been entered correctly. Please ensure you have entered a valid number." & Environment.NewLine & _
                       mstrNumberErrors
            End If
            MessageBox.Show(strMessage, "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' Setting DialogResult closes a modal dialog. On error the form stays open with the
            ' entered values intact.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If

    End Sub

    Private Sub frmSearch_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        LoadThemeList()
        ' Themes must be loaded before Populate, or there would be no items to reselect.
        Me.lstThemes.SelectedIndex = -1

        ' Populate reads mcSongList, so SongList must be assigned before the form loads.
        Populate()
    End Sub

    Private Sub LoadThemeList()
        PopulateList("select Description from Themes order by lower(Description)", Me.lstThemes)
    End Sub

    Private Sub Populate()

        Dim lngLoop As Integer
        Dim lngLoop2 As Integer
        Dim lngFirst As Integer = -1
        Dim ctlControl As Control

        For Each ctlControl In Me.pnlSearch.Controls
            If TypeOf ctlControl Is ctlTextBoxSearch Then
                DirectCast(ctlControl, ctlTextBoxSearch).PopulateSearchClause()
            End If
        Next ctlControl

        ' A simple search matches theme text by substring, so one clause can select several
        ' themes. For example, the value "Pra" selects both "Praise" and "Prayer". Otherwise the
        ' value must match exactly, only the first match is selected, and lngFirst keeps the first
        ' selected index so the list scrolls to it.
        For lngLoop = 0 To mcSongList.Search.Count - 1
            Select Case mcSongList.Search.Item(lngLoop).FieldName
                Case "Themes"
                    If mcSongList.SimpleSearch Then
                        For lngLoop2 = 0 To lstThemes.Items.Count - 1
                            If lstThemes.Items(lngLoop2).ToString.Contains(mcSongList.Search.Item(lngLoop).Value.ToString) Then
                                lstThemes.SetSelected(lngLoop2, True)
                            End If
                        Next
                    Else
                        For lngLoop2 = 0 To Me.lstThemes.Items.Count - 1
                            If lstThemes.Items.Item(lngLoop2).ToString = mcSongList.Search.Item(lngLoop).Value.ToString Then
                                If lngFirst = -1 Then
                                    lngFirst = lngLoop2
                                End If
                                lstThemes.SetSelected(lngLoop2, True)
                                Exit For
                            End If
                        Next lngLoop2
                    End If
            End Select
        Next

        If lngFirst <> -1 Then
            Me.lstThemes.TopIndex = lngFirst
        End If

        ' Set Operator
        If mcSongList.Operator = "OR" Then
            Me.optSearchOr.Checked = True
        End If
        If mcSongList.Operator = "AND" Then
            Me.optSearchAnd.Checked = True
        End If

    End Sub

    Private Sub UpdateSearch()
        mblnError = False
        mstrNumberErrors = ""
        ' Adds fuzzy search word to list with type for later parsing
        mcSongList.ClearSearch()
        ' A rebuilt search is marked as not simple, so a later Populate uses exact theme matching.
        mcSongList.SimpleSearch = False

        ' Set Operator
        If optSearchAnd.Checked Then
            mcSongList.Operator = "AND"
        End If
        If optSearchOr.Checked Then
            mcSongList.Operator = "OR"
        End If

        ' Add search objects
        Dim ctlControl As Control
        Dim lngLoop As Integer

        For Each ctlControl In pnlSearch.Controls
            If TypeOf ctlControl Is ctlTextBoxSearch Then
                DirectCast(ctlControl, ctlTextBoxSearch).AddSearchClause()
            End If

            If TypeOf ctlControl Is ListBox Then
                If ctlControl.Name = "lstThemes" Then
                    For lngLoop = 0 To DirectCast(ctlControl, ListBox).Items.Count - 1
                        If DirectCast(ctlControl, ListBox).GetSelected(lngLoop) Then
                            ' Each selected theme becomes its own "Themes" clause, combined with
                            ' the others by the chosen operator.
                            mcSongList.AddSearchClause("Themes", "LIKE", DirectCast(ctlControl, ListBox).Items.Item(lngLoop).ToString, True)
                        End If
                    Next lngLoop
                End If
            End If
        Next ctlControl

    End Sub

    Private Sub lblBibleRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBibleRef.Click
        ' Clicking a label has the same effect as double-clicking its text box.
        txtReference.PerformDoubleClick()
    End Sub

    Private Sub lblKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblKey.Click
        Me.txtKey.PerformDoubleClick()
    End Sub

    Private Sub NumberErrors(ByVal sender As Object) Handles txtOHNum.NumberError, _
                                                             txtCCLI.NumberError, _
                                                             txtRecentUsage.NumberError, _
                                                             txtSongNum.NumberError, _
                                                             txtLastUsed.NumberError
        mblnError = True
        ' Each failing field adds a line " - DataFieldName", with a newline before every entry
        ' except the first, so two bad fields give two lines.
        mstrNumberErrors &= IIf(mstrNumberErrors = "", "", Environment.NewLine).ToString & " - " & DirectCast(sender, LANBEZA.ctlTextBoxSearch).DataFieldName
    End Sub
End Class
