''' <summary>
''' Shows the themes loaded from the database as a selectable list: the caller assigns SongThemes to
''' preselect entries, shows the form, and after OK reads SongThemes back as the selected
''' descriptions joined by newlines.
''' </summary>
Public Class frmAddTheme

    Public Property SongThemes() As String
        Get
            Dim i As Integer
            Dim s As String

            s = ""
            ' Every selected item gets a trailing newline, so picking A and B gives "A" &
            ' vbNewLine & "B" & vbNewLine.
            For i = 0 To lstThemes.Items.Count - 1
                If lstThemes.GetSelected(i) Then
                    s = s & lstThemes.Items(i).ToString & vbNewLine
                End If
            Next

            SongThemes = s

        End Get

        Set(value As String)
            Dim s() As String
            Dim i, j As Integer

            s = SplitEx(value, vbNewLine)

            ' Filling the list here lets preselection run before the form loads.
            If lstThemes.Items.Count = 0 Then LoadThemeList()

            For i = 0 To s.Length - 1
                For j = 0 To lstThemes.Items.Count - 1
                    If lstThemes.Items(j).ToString = s(i) Then
                        lstThemes.SetSelected(j, True)
                        ' Only the first item with equal text is selected; unmatched lines are
                        ' ignored.
                        Exit For
                    End If
                Next
            Next
        End Set
    End Property

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub LoadThemeList()
        PopulateList("select Description, ID from Themes order by lower(Description)", lstThemes, "ID")
    End Sub

    Private Sub frmAddTheme_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        lstThemes.TopIndex = 0
    End Sub

    Private Sub cmdClear_Click(sender As System.Object, e As System.EventArgs) Handles cmdClear.Click
        ' With nothing selected, SongThemes returns an empty string.
        lstThemes.SelectedItems.Clear()
    End Sub
End Class
