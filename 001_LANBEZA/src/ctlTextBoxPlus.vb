Imports System.Globalization

''' <summary>
''' The text box used by every LANBEZA form. The designers set its flags: a number field takes only
''' numbers and a date field only what a date is written with; a Key box opens frmKeySelector and a
''' BibleReference box opens frmSelectBibleReference when double-clicked (or PerformDoubleClick);
''' UseKeyboardShortCuts leaves the editing keys (Ctrl+A, C, X, V, Z) to the box, and when off the
''' form gets every Ctrl key itself (the chord editor builds chords with them). DataFieldName is
''' the database column the box searches or stores. It owns an editing ContextMenuStrip from the
''' start, to which ctlTextBoxSearch and the chord editor add their items; ContextMenuOpening is
''' raised each time it opens.
''' </summary>
Public Class ctlTextBoxPlus
    Inherits TextBox

    Private mblnKey As Boolean = False
    Private mblnBibleReference As Boolean = False
    Private mblnNumberField As Boolean = False
    Private mblnDateField As Boolean = False
    Private mstrDataFieldName As String = ""
    Private mblnUseKeyboardShortCuts As Boolean = True

    ''' <summary>
    ''' Number of DoubleClick handlers a form attached through this class. A form that handles the
    ''' double-click itself (frmMeeting's reference box) opens its own picker, so the box does not.
    ''' </summary>
    Private mintDoubleClickHandlers As Integer = 0

    Private WithEvents mnuEdit As ContextMenuStrip
    Private WithEvents mnuEditUndo As ToolStripMenuItem
    Private WithEvents mnuEditCut As ToolStripMenuItem
    Private WithEvents mnuEditCopy As ToolStripMenuItem
    Private WithEvents mnuEditPaste As ToolStripMenuItem
    Private WithEvents mnuEditDelete As ToolStripMenuItem
    Private WithEvents mnuEditSelectAll As ToolStripMenuItem

    ''' <summary>
    ''' Raised as the box's context menu opens, after the editing items are enabled to suit the
    ''' text, so handlers can show or hide their own items.
    ''' </summary>
    Public Event ContextMenuOpening()

    ''' <summary>
    ''' The DoubleClick of TextBox, counted so the box knows when a form opens a picker itself.
    ''' </summary>
    Public Shadows Custom Event DoubleClick As EventHandler
        AddHandler(ByVal value As EventHandler)
            mintDoubleClickHandlers += 1
            AddHandler MyBase.DoubleClick, value
        End AddHandler
        RemoveHandler(ByVal value As EventHandler)
            mintDoubleClickHandlers -= 1
            RemoveHandler MyBase.DoubleClick, value
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
        End RaiseEvent
    End Event

    Public Sub New()
        MyBase.New()

        mnuEdit = New ContextMenuStrip
        mnuEdit.Name = "mnuEdit"
        mnuEditUndo = New ToolStripMenuItem("Undo")
        mnuEditUndo.ShortcutKeyDisplayString = "Ctrl+Z"
        mnuEditCut = New ToolStripMenuItem("Cut")
        mnuEditCut.ShortcutKeyDisplayString = "Ctrl+X"
        mnuEditCopy = New ToolStripMenuItem("Copy")
        mnuEditCopy.ShortcutKeyDisplayString = "Ctrl+C"
        mnuEditPaste = New ToolStripMenuItem("Paste")
        mnuEditPaste.ShortcutKeyDisplayString = "Ctrl+V"
        mnuEditDelete = New ToolStripMenuItem("Delete")
        mnuEditSelectAll = New ToolStripMenuItem("Select All")
        mnuEditSelectAll.ShortcutKeyDisplayString = "Ctrl+A"
        mnuEdit.Items.AddRange(New ToolStripItem() {mnuEditUndo, New ToolStripSeparator, mnuEditCut, mnuEditCopy, mnuEditPaste, mnuEditDelete, New ToolStripSeparator, mnuEditSelectAll})
        Me.ContextMenuStrip = mnuEdit
        ' Mono's TextBox sets a menu of its own, which would be shown instead of the strip.
        Me.ContextMenu = Nothing
    End Sub

#Region "Properties"

    ''' <summary>
    ''' True for a song key box: double-clicking it opens frmKeySelector.
    ''' </summary>
    Public Property Key() As Boolean
        Get
            Key = mblnKey
        End Get
        Set(ByVal value As Boolean)
            mblnKey = value
        End Set
    End Property

    ''' <summary>
    ''' True for a Bible reference box: double-clicking it opens frmSelectBibleReference.
    ''' </summary>
    Public Property BibleReference() As Boolean
        Get
            BibleReference = mblnBibleReference
        End Get
        Set(ByVal value As Boolean)
            mblnBibleReference = value
        End Set
    End Property

    ''' <summary>
    ''' True when the box holds a number: typing and pasting keep out everything but digits, the
    ''' decimal separator and a minus sign.
    ''' </summary>
    Public Property NumberField() As Boolean
        Get
            NumberField = mblnNumberField
        End Get
        Set(ByVal value As Boolean)
            mblnNumberField = value
        End Set
    End Property

    ''' <summary>
    ''' True when the box holds a date: typing and pasting keep out everything but letters (month
    ''' names), digits, spaces and the separators / - . , :
    ''' </summary>
    Public Property DateField() As Boolean
        Get
            DateField = mblnDateField
        End Get
        Set(ByVal value As Boolean)
            mblnDateField = value
        End Set
    End Property

    ''' <summary>
    ''' The database column this box searches or stores.
    ''' </summary>
    Public Property DataFieldName() As String
        Get
            DataFieldName = mstrDataFieldName
        End Get
        Set(ByVal value As String)
            mstrDataFieldName = value
        End Set
    End Property

    ''' <summary>
    ''' True (the default) lets the box act on the editing keys Ctrl+A, C, X, V and Z. False passes
    ''' every Ctrl key to the form's own handlers untouched.
    ''' </summary>
    Public Property UseKeyboardShortCuts() As Boolean
        Get
            UseKeyboardShortCuts = mblnUseKeyboardShortCuts
        End Get
        Set(ByVal value As Boolean)
            mblnUseKeyboardShortCuts = value
            Me.ShortcutsEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' The text as a date (formats gsDateFormat, then the culture's own), or Nothing when the
    ''' text is empty or not a date.
    ''' </summary>
    Public ReadOnly Property DateValue() As Object
        Get
            Dim dteValue As Date
            Dim strText As String = Me.Text.Trim

            If strText = "" Then Return Nothing
            If Not String.IsNullOrEmpty(gsDateFormat) AndAlso Date.TryParseExact(strText, gsDateFormat, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, dteValue) Then
                Return dteValue
            End If
            If Date.TryParse(strText, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, dteValue) Then
                Return dteValue
            End If
            Return Nothing
        End Get
    End Property

#End Region

#Region "Double-click pickers"

    ''' <summary>
    ''' Acts as if the user double-clicked the box (a caption label calls this for its field).
    ''' </summary>
    Public Sub PerformDoubleClick()
        OnDoubleClick(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' A Key box opens frmKeySelector and a BibleReference box frmSelectBibleReference, unless the
    ''' form handles the double-click itself or the box can't be edited.
    ''' </summary>
    Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
        MyBase.OnDoubleClick(e)

        If mintDoubleClickHandlers > 0 Then Exit Sub
        If Not Me.Enabled Or Me.ReadOnly Then Exit Sub

        If mblnKey Then
            SelectKey()
        ElseIf mblnBibleReference Then
            SelectBibleReference()
        End If
    End Sub

    Private Sub SelectKey()
        Using frmKey As New frmKeySelector
            frmKey.Key = Me.Text
            If frmKey.ShowDialog(Me.FindForm) = DialogResult.OK Then
                Me.Text = frmKey.Key
            End If
        End Using
        Me.Focus()
    End Sub

    Private Sub SelectBibleReference()
        Using frmReference As New frmSelectBibleReference
            frmReference.BibleReference = Me.Text
            If frmReference.ShowDialog(Me.FindForm) = DialogResult.OK Then
                Me.Text = frmReference.BibleReference
            End If
        End Using
        Me.Focus()
    End Sub

#End Region

#Region "Keeping out what the flags keep out"

    ''' <summary>
    ''' True when the character may be typed into this box. Control characters (backspace, Ctrl
    ''' keys) always pass.
    ''' </summary>
    Private Function CharAllowed(ByVal pchrChar As Char) As Boolean
        If Char.IsControl(pchrChar) Then Return True

        If mblnNumberField Then
            If Char.IsDigit(pchrChar) Then Return True
            If pchrChar = "-"c Then Return True
            Return CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator.Contains(pchrChar)
        End If

        If mblnDateField Then
            If Char.IsLetterOrDigit(pchrChar) Or Char.IsWhiteSpace(pchrChar) Then Return True
            Return "/-.,:".Contains(pchrChar)
        End If

        Return True
    End Function

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        If Not CharAllowed(e.KeyChar) Then
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        If e.Handled Then Exit Sub

        If mblnUseKeyboardShortCuts Then
            ' A multi-line box does not select all on Ctrl+A by itself.
            If e.KeyCode = Keys.A And e.Modifiers = Keys.Control Then
                Me.SelectAll()
                e.Handled = True
                e.SuppressKeyPress = True
                Exit Sub
            End If
            ' Number and date boxes paste only the characters they take.
            If (mblnNumberField Or mblnDateField) And Not Me.ReadOnly And _
               ((e.KeyCode = Keys.V And e.Modifiers = Keys.Control) Or (e.KeyCode = Keys.Insert And e.Modifiers = Keys.Shift)) Then
                PasteAllowed()
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pastes the clipboard text over the selection, less the characters the box keeps out.
    ''' </summary>
    Private Sub PasteAllowed()
        Dim strClip As String = ""
        Dim sbText As New System.Text.StringBuilder

        Try
            If Clipboard.ContainsText Then strClip = Clipboard.GetText(TextDataFormat.Text)
        Catch ex As Exception
            strClip = ""
        End Try

        For Each chrChar As Char In strClip
            If CharAllowed(chrChar) And Not Char.IsControl(chrChar) Then sbText.Append(chrChar)
        Next
        Me.SelectedText = sbText.ToString
    End Sub

#End Region

#Region "Context menu"

    Private Sub mnuEdit_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuEdit.Opening
        Dim blnHasClip As Boolean = False

        Try
            blnHasClip = Clipboard.ContainsText
        Catch ex As Exception
            blnHasClip = False
        End Try

        mnuEditUndo.Enabled = Me.CanUndo And Not Me.ReadOnly
        mnuEditCut.Enabled = Me.SelectionLength > 0 And Not Me.ReadOnly
        mnuEditCopy.Enabled = Me.SelectionLength > 0
        mnuEditPaste.Enabled = blnHasClip And Not Me.ReadOnly
        mnuEditDelete.Enabled = Me.SelectionLength > 0 And Not Me.ReadOnly
        mnuEditSelectAll.Enabled = Me.TextLength > 0

        RaiseEvent ContextMenuOpening()
    End Sub

    Private Sub mnuEditUndo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditUndo.Click
        Me.Undo()
    End Sub

    Private Sub mnuEditCut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditCut.Click
        Me.Cut()
    End Sub

    Private Sub mnuEditCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditCopy.Click
        Me.Copy()
    End Sub

    Private Sub mnuEditPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditPaste.Click
        If mblnNumberField Or mblnDateField Then
            PasteAllowed()
        Else
            Me.Paste()
        End If
    End Sub

    Private Sub mnuEditDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditDelete.Click
        Me.SelectedText = ""
    End Sub

    Private Sub mnuEditSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditSelectAll.Click
        Me.Focus()
        Me.SelectAll()
    End Sub

#End Region

End Class
