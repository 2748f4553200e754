' Displays a song's title and lyrics. Lyrics load as RTF when the stored text contains "{" and as
' plain text otherwise. Callers set Title, Lyrics and optionally WordSearch before the form loads.
' On load, each space-separated search word is coloured and bolded wherever it appears as a whole
' word. Setting AllowUpdate to True makes the text editable and shows an Update button that sets
' the dialog result to OK, so edits can be read back through Lyrics.
Imports MigraDoc.RtfRendering
Imports MigraDoc.DocumentObjectModel

Public Class frmSongWordsPopup

	Private mstrLyrics As String
	Private mstrTitle As String
	Private mstrWordSearch As String
	Private mblnAllowUpdate As Boolean

	''' <summary>
	''' Only True changes the controls, so setting False later does not make the text read-only
	''' again.
	''' </summary>
	Public Property AllowUpdate() As Boolean
		Get
			AllowUpdate = mblnAllowUpdate
		End Get
		Set(ByVal Value As Boolean)
			mblnAllowUpdate = Value
			If Value = True Then
				Me.rtfLyrics.ReadOnly = False
				Me.rtfLyrics.BackColor = System.Drawing.Color.White
				Me.txtRTFOutline.ReadOnly = False
				Me.cmdUpdate.Visible = True
			End If
		End Set
	End Property

	Public WriteOnly Property WordSearch() As String
		Set(ByVal Value As String)
			mstrWordSearch = Value
		End Set
	End Property

	Public WriteOnly Property Title() As String
		Set(ByVal Value As String)
			mstrTitle = Value
		End Set
	End Property

	''' <summary>
	''' Get returns the box's current plain text, not RTF markup. Set only stores the string, which
	''' is shown on load or by RefreshLyrics.
	''' </summary>
	Public Property Lyrics() As String
		Get
			Lyrics = Me.rtfLyrics.Text
		End Get
		Set(ByVal Value As String)
			mstrLyrics = Value
		End Set
	End Property

	Public Sub RefreshLyrics()

		lblTitle.Text = mstrTitle

		If mstrLyrics.Contains("{") Then
			rtfLyrics.Clear()
			rtfLyrics.Rtf = mstrLyrics
		Else
			rtfLyrics.Text = mstrLyrics
		End If

	End Sub

	Private Sub frmSongWordsPopup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		lblTitle.Text = mstrTitle

		If mstrLyrics.Contains("{") Then
			rtfLyrics.Clear()
			rtfLyrics.Rtf = mstrLyrics
		Else
			rtfLyrics.Text = mstrLyrics
		End If
		If mstrWordSearch <> "" Then
			HighlightWord()
		End If

	End Sub

	Private Sub HighlightWord()
		Dim iIndex As Integer
		Dim iPos As Integer

		Dim astrWords() As String
		Dim iLoop As Integer

		astrWords = mstrWordSearch.Split(CChar(" "))

		For iLoop = 0 To astrWords.Length - 1
			iPos = -1
			Do
				' Each search restarts one past the previous match, so every occurrence is visited
				' once. For example, a match at 10 makes the next search start at 11. A result of
				' -1 ends the loop.
				iPos = Me.rtfLyrics.Find(astrWords(iLoop), iPos + 1, RichTextBoxFinds.WholeWord)
				If iPos <> -1 Then
					rtfLyrics.SelectionColor = ColorTranslator.FromOle(&HFF0000)
					Me.rtfLyrics.SelectionFont = New System.Drawing.Font(Me.rtfLyrics.Font.FontFamily, Me.rtfLyrics.Font.Size, FontStyle.Bold)
				End If
			Loop While iPos <> -1
		Next iLoop
		' Moves the caret near the start so the last match is not left selected.
		rtfLyrics.SelectionStart = 1
	End Sub

	Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
		Me.DialogResult = Windows.Forms.DialogResult.OK
	End Sub

End Class
