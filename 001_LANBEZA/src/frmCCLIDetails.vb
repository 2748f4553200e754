' Shows a stored song's details beside a grid of candidate web matches, so the user can pick the
' one that corresponds to it. The caller sets SongID and the four parallel lists before showing
' the form, and Load fills both panes from them. In the grid, a Display click previews that
' match's page in the embedded browser. A Select click records the match's number and closes the
' dialog with OK, and the caller then reads CCLI.
Imports System.Runtime.InteropServices.Marshal

Public Class frmCCLIDetails
    Inherits frmBaseForm

    Private mintID As Integer
    Private mstrRegion As String
    Private mintSongID As Integer
    ''' <summary>
    ''' IDList, TitleList, AuthorList and CatalogList are parallel: index i in each describes one
    ''' result, so each must be at least as long as TitleList.
    ''' </summary>
    Private mintIDList() As Integer
    Private mstrTitleList() As String
    Private mstrAuthorList() As String
    Private mstrCatalogList() As String

    Public WriteOnly Property SongID() As Integer
        Set(ByVal value As Integer)
            mintSongID = value
        End Set
    End Property
    Public WriteOnly Property TitleList() As String()
        Set(ByVal value As String())
            mstrTitleList = value
        End Set
    End Property
    Public WriteOnly Property AuthorList() As String()
        Set(ByVal value As String())
            mstrAuthorList = value
        End Set
    End Property
    Public WriteOnly Property CatalogList() As String()
        Set(ByVal value As String())
            mstrCatalogList = value
        End Set
    End Property
    Public WriteOnly Property IDList() As Integer()
        Set(ByVal value As Integer())
            mintIDList = value
        End Set
    End Property

    ''' <summary>
    ''' Stays 0 unless a row's Select cell was clicked.
    ''' </summary>
    Public ReadOnly Property CCLI() As Integer
        Get
            Return mintID
        End Get
    End Property


    Public Property WebRegion() As String
        Get
            Return mstrRegion
        End Get
        Set(ByVal value As String)
            mstrRegion = value
        End Set
    End Property

    Private Sub frmCCLIDetails_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FontChanged
    End Sub

    Private Sub frmCCLIDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cSong As New clsSong
        ' populate the details of the song from the database
        cSong.LoadRecord(mintSongID)
        ' Layout is key information, a blank line, a "Words:" heading, then the lyrics.
        txtDetails.Text = cSong.KeyInformation & Environment.NewLine & Environment.NewLine & "Words:" & Environment.NewLine & cSong.Words
        cSong = Nothing

        ' populate the list of matching web songs
        grdResults.Rows.Clear()
        ' Driven by TitleList's length, so three titles give rows 0 to 2, each reading index i
        ' from the other lists.
        For i As Integer = 0 To mstrTitleList.Length - 1
            ' The first two cells are button captions, so Select is column 0 and Display is column
            ' 1, as the click handler expects.
            grdResults.Rows.Add("Select", "Display", mintIDList(i), mstrTitleList(i), mstrAuthorList(i), mstrCatalogList(i))
        Next
    End Sub

    Private Sub grdResults_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdResults.CellContentClick
        If e.ColumnIndex = 1 Then
            ' Turns off the navigation click sound for the whole process before the preview loads.
            URLSecurityZoneAPI.InternetSetFeatureEnabled(URLSecurityZoneAPI.InternetFeaturelist.DISABLE_NAVIGATION_SOUNDS, URLSecurityZoneAPI.SetFeatureOn.PROCESS, True)
            ' The song's page on CCLI SongSelect, the site the search ran on (as frmCCLIDownload
            ' links to it).
            WebBrowser1.Navigate("https://songselect.ccli.com/Songs/" & grdResults.Rows(e.RowIndex).Cells("colCCLI").Value.ToString)
        End If
        If e.ColumnIndex = 0 Then
            mintID = CType(grdResults.Rows(e.RowIndex).Cells("colCCLI").Value, Integer)
            ' Setting DialogResult closes the modal form, returning OK with mintID already set.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
End Class
