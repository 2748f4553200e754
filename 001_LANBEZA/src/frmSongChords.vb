' A form for editing a song's chord-sheet markup and previewing it. The source box holds the
' markup; selecting the second tab, changing the transpose spinner or pressing Alt+P builds a
' clsSong from that markup plus the key, beat and tempo on the main window's song form, and shows
' its rendered sheet in txtDisplay. While Ctrl is held, letter and digit keys accumulate a chord
' name that is inserted in braces when Ctrl is released. A dirty flag set by edits drives a
' confirmation when the form is cancelled.
#Region "Option Statements"
Option Strict On
Option Explicit On
#End Region

Public Class frmSongChords

#Region "Private variables"
    ''' <summary>
    ''' Set by every TextChanged of the source box and cleared only when SongChords is assigned, so
    ''' only later edits or imports trigger the close confirmation.
    ''' </summary>
    Private mblnChanged As Boolean
    ''' <summary>
    ''' Chord name built during one Ctrl-held sequence, such as "Am7" or "G/B", emptied once it is
    ''' inserted on Ctrl release.
    ''' </summary>
    Private mstrBuild As String = ""
    ''' <summary>
    ''' True from Ctrl key-down until Ctrl key-up; accumulation in txtSource_KeyDown happens only
    ''' while it is set.
    ''' </summary>
    Private mblnRecording As Boolean = False
#End Region

#Region "Public properties"
    Public Property SongChords() As String
        Get
            Return Me.txtSource.Text
        End Get
        Set(ByVal value As String)
            txtSource.Text = value
            ' Assigning Text raises TextChanged, which sets the flag, so it is reset afterwards;
            ' otherwise loading a song would count as an edit.
            mblnChanged = False
        End Set
    End Property

    Public Property Transpose() As Integer
        Get
            Return Convert.ToInt32(Me.udTranspose.Value)
        End Get
        Set(ByVal value As Integer)
            ' Setting a different Value raises ValueChanged, which re-renders the preview; a value
            ' outside the spinner's range throws.
            Me.udTranspose.Value = value
        End Set
    End Property
#End Region

#Region "Form control event handlers"
    Private Sub tabChords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabChords.Click
        ' Also called directly by other handlers to refresh the view; on the source tab it only
        ' focuses the editor.
        Select Case tabChords.SelectedIndex
            Case 0
                txtSource.Focus()
            Case 1
                Dim c As New clsSong
                ' Key, beat and tempo are read from the main window's song form, so that form must
                ' exist when previewing.
                With frmMDIMain.SongForm
                    c.Chords = txtSource.Text
                    c.Transpose = Convert.ToInt32(udTranspose.Value)
                    c.KeySignature = .txtKey.Text
                    c.Beat = .txtBeat.Text
                    c.Tempo = .txtTempo.Text
                End With
                Dim page1 As String
                page1 = c.RenderChordSheet(False)
                ' An empty render of non-empty markup is treated as a markup error and leaves the
                ' previous preview text in place; empty markup shows no message.
                If page1 = "" And txtSource.Text <> "" Then
                    MessageBox.Show("There was a problem with opening and closing tags in the source, or some other error, that prevented the program from displaying the chord sheet. Please check your markup, correct all errors, making sure that all { or [ tags have matching } and ] tags.", "Render error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                txtDisplay.Text = page1
            Case Else
        End Select
    End Sub

    Private Sub udTranspose_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udTranspose.ValueChanged
        ' Re-renders only if the preview tab is showing, since tabChords_Click branches on
        ' SelectedIndex.
        tabChords_Click(sender, e)
    End Sub

    Private Sub frmSongChords_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Looking the form up by name avoids touching the default instance, which would create a
        ' help form just to close it.
        If Application.OpenForms.Item("frmSongChordsHelp") IsNot Nothing Then
            frmSongChordsHelp.Close()
            frmSongChordsHelp.Dispose()
        End If
        ' Only a cancelled close with unsaved edits asks; the default button is No, and No keeps
        ' the form open.
        If Me.DialogResult = Windows.Forms.DialogResult.Cancel And mblnChanged = True Then
            If MessageBox.Show("Are you sure you want to close this window? You will lose all the changes you have made to the chord sheet.", "Confirm close", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then e.Cancel = True
        End If
    End Sub

    Private Sub frmSongChords_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        If Application.OpenForms.Item("frmSongChordsHelp") Is Nothing Then
            frmSongChordsHelp.Show(Me)
            ' Places the help form's right edge at this form's left edge, e.g. this form at X=500
            ' and a help width of 200 gives X=300.
            frmSongChordsHelp.DesktopLocation = New Drawing.Point(Me.DesktopLocation.X - frmSongChordsHelp.Width, Me.DesktopLocation.Y)
            Me.Focus()
        End If
        ' Cancelling stops the standard context-help cursor mode.
        e.Cancel = True
    End Sub

    Private Sub frmSongChords_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Setting SelectedIndex does not raise Click, so Alt+P renders explicitly; Alt+S just
        ' returns to the source tab.
        If e.KeyCode = Keys.P And e.Shift = False And e.Control = False And e.Alt = True And tabChords.SelectedIndex <> 1 Then
            tabChords.SelectedIndex = 1
            tabChords_Click(tabChords, EventArgs.Empty)
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.S And e.Shift = False And e.Control = False And e.Alt = True And tabChords.SelectedIndex <> 0 Then
            tabChords.SelectedIndex = 0
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub frmSongChords_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Deferred until after the form is shown, when Timer1_Tick moves the caret to the start.
        Timer1.Enabled = True
        ' Appends to the source box's existing context menu, so that menu must already be
        ' assigned.
        txtSource.ContextMenuStrip.Items.Add(New ToolStripMenuItem("Import from ChordPro file...", Nothing, AddressOf mnuImportChordPro_Click))
        SetToolbarPadding(modGeneral.INIFile.ToolStripPadding)
    End Sub

    Private Sub txtSource_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSource.KeyDown
        'Key in chord, e.g. ctrl-A is A, ctrl-shift-C is C#, ctrl-alt-D is Db
        If txtSource.SelectionLength > 0 And e.KeyCode = Keys.C And e.Control = True Then
            System.Windows.Forms.Clipboard.Clear()
            Dim d As New System.Windows.Forms.DataObject
            d.SetData(System.Windows.Forms.DataFormats.Text, True, txtSource.SelectedText)
            System.Windows.Forms.Clipboard.SetDataObject(d)
            e.Handled = True
            Exit Sub
        End If
        ' Pressing Ctrl alone starts recording.
        If e.KeyCode = Keys.ControlKey Then
            mblnRecording = True
            e.Handled = True
            e.SuppressKeyPress = True
        End If
        If e.Control = True And mblnRecording Then
            Dim strNote As String = ""
            Dim strCharacter As String = ""
            ' Letters A-G give the root or bass note, M and digits give suffixes; the other listed
            ' keys add nothing.
            Select Case e.KeyCode
                Case Keys.A
                    strNote = "A"
                Case Keys.B
                    strNote = "B"
                Case Keys.C
                    strNote = "C"
                Case Keys.D
                    strNote = "D"
                Case Keys.E
                    strNote = "E"
                Case Keys.F
                    strNote = "F"
                Case Keys.G
                    strNote = "G"
                Case Keys.M
                    strCharacter = "m"
                Case Keys.D7
                    strCharacter = "7"
                Case Keys.D6
                    strCharacter = "6"
                Case Keys.D5
                    strCharacter = "add5"
                Case Keys.D4
                    strCharacter = "sus4"
                Case Keys.D2
                    strCharacter = "add2"
                Case Keys.D3
                Case Keys.D8
                Case Keys.D9
                Case CType(58, Keys) To CType(64, Keys)
            End Select
            If strNote <> "" Or strCharacter <> "" Then
                e.SuppressKeyPress = True
                e.Handled = True
            End If
            ' Shift adds a sharp and Alt a flat; with both or neither held nothing is added.
            If e.Shift = True And e.Alt = False Then strNote += "#"
            If e.Shift = False And e.Alt = True Then strNote += "b"
            ' Drops B#, Cb, E# and Fb so that only their plain spellings can be entered.
            If "B# Cb E# Fb ".Contains(strNote & " ") Then strNote = ""
            If mstrBuild = "" And strCharacter <> "" Then strCharacter = "" 'a chord cannot start with a character, a note must come first
            If mstrBuild.Contains("/") And strCharacter = "m" Then strCharacter = "" 'if a bass note is already pressed do not add an m
            If strCharacter <> "" AndAlso mstrBuild.EndsWith(strCharacter) Then strCharacter = "" 'do not allow character to be added if last two characters are the same
            If strCharacter = "m" AndAlso mstrBuild.Contains("m") Then strCharacter = "" 'do not allow a chord to be constructed with more than one "m" in it
            ' Only single-character suffixes are checked here, so "add5" may still follow a digit.
            If strCharacter <> "" AndAlso strCharacter.Length = 1 AndAlso "0123456789".Contains(mstrBuild.Substring(mstrBuild.Length - 1, 1)) Then strCharacter = "" 'do not allow a chord to be constructed with a number after a number
            If strNote <> "" Or strCharacter <> "" Then
                ' A suffix is appended directly, while a note after existing text is joined with
                ' "/" as a bass note; e.g. A, M, 7, then Shift+C gives "Am7/C#".
                mstrBuild &= CStr(IIf(mstrBuild = "", "", IIf(strCharacter <> "", "", "/").ToString()))
                mstrBuild &= strNote & strCharacter
            End If
        End If
    End Sub

    Private Sub txtSource_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSource.KeyUp
        If e.KeyCode = Keys.ControlKey Then
            mblnRecording = False
            Dim strInsert As String
            If mstrBuild <> "" Then
                ' Replaces any selection with the braced chord, e.g. "{Am7/C#}".
                strInsert = "{" & mstrBuild & "}"
                txtSource.SelectedText = strInsert
                e.SuppressKeyPress = True
                e.Handled = True
                mstrBuild = ""
            End If
        End If
    End Sub

    Private Sub txtSource_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSource.TextChanged
        mblnChanged = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' One-shot: disabled on the first tick so the caret is reset only once.
        Timer1.Enabled = False
        txtSource.SelectionStart = 0
        txtSource.SelectionLength = 0
        txtSource.Focus()
    End Sub

    Private Sub mnuImportChordPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Using ofd As New OpenFileDialog
            ' Starts in the user's Documents folder.
            ofd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            ofd.AutoUpgradeEnabled = True
            ofd.Filter = "ChordPro Files (*.chopro)|*.chopro|All Files (*.*)|*.*"
            ofd.Title = "Select ChordPro Import File"
            If ofd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim strFile As String = ofd.FileName
                Dim clsImportChordPro As New clsImportChordPro
                Dim strChordSheet As String = clsImportChordPro.Chords_ProcessFile(strFile)
                ' A blank import leaves the current markup untouched; a non-blank one replaces it
                ' and marks the form changed through TextChanged.
                If strChordSheet.Trim() <> "" Then
                    txtSource.Text = strChordSheet
                End If
            End If
        End Using
    End Sub
#End Region

End Class
