Public Class frmCCLIPublisher

    ''' <summary>
    ''' Set the text of the song head
    ''' </summary>
    Public Property SetSong() As String
        Get
            Return lblSong.Text
        End Get
        Set(ByVal Value As String)
            lblSong.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be assigned before SetSongbooks, because the preselection runs only inside that setter;
    ''' left empty, nothing is preselected.
    ''' </summary>
    Private mstrSource As String = ""

    ''' <summary>
    ''' Use the original book title
    ''' </summary>
    Public WriteOnly Property SetSource() As String
        Set(ByVal Value As String)
            mstrSource = Value
        End Set
    End Property

    ''' <summary>
    ''' Populate the listbox with available Songbooks.
    ''' </summary>
    Public WriteOnly Property SetSongbooks() As List(Of String)
        Set(ByVal value As List(Of String))
            'hymnbooks
            For Each strHymnbook As String In value
                ' Items are appended without clearing, so a second assignment duplicates the list.
                lstSongbook.Items.Add(strHymnbook)
            Next
            'select the first book whose title contains the original source
            If mstrSource = "" Then Exit Property
            For iBook As Integer = 0 To lstSongbook.Items.Count - 1
                ' The match ignores case and takes the first hit: source "praise" selects "Songs
                ' of Praise" even if later titles also contain it.
                If lstSongbook.Items(iBook).ToString().ToLower.Contains(mstrSource.ToLower) = True Then
                    lstSongbook.SelectedIndex = iBook
                    Exit For
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Get the selected Songbook
    ''' </summary>
    Public ReadOnly Property SelectedSongbook() As String
        Get
            Return lstSongbook.SelectedItem.ToString()
        End Get
    End Property

    ''' <summary>
    ''' Get the index of the selected Songbook
    ''' </summary>
    Public ReadOnly Property SelectedSongbookIndex() As Integer
        Get
            Return lstSongbook.SelectedIndex
        End Get
    End Property

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' With no selection the dialog stays open, so an OK result means SelectedSongbook has an
        ' item to return.
        If Not lstSongbook.SelectedItem Is Nothing Then
            Me.DialogResult = DialogResult.OK
        End If
    End Sub
End Class
