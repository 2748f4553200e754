''' <summary>
''' Shows the meetings a song was used in. The caller sets SongID before the form loads; Load then
''' gives that ID to a clsSong, calls LoadUsage, and adds one list row per usage entry. Each row is
''' the meeting day, a tab, and the date formatted with gsDateFormat, paired with the meeting ID as
''' text. The tab stop is 30 scaled by screen DPI over 96.
''' </summary>
Public Class frmSongUsagePopup

	Private mintSongID As Integer

	Public WriteOnly Property SongID() As Integer
		Set(ByVal Value As Integer)
			mintSongID = Value
		End Set
	End Property

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

	Private Sub frmSongUsagePopup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim oSong As New clsSong
		Dim oSongUsage As clsSongUsage
		Dim objGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromHwnd(Me.Handle)

		Me.lstDatesUsed.ListType = ListTypes.MeetingList
		Me.lstDatesUsed.AddTab(CInt(30 * (objGraphics.DpiX / 96)))
		objGraphics.Dispose()

		Me.lstDatesUsed.Items.Clear()
		oSong.SongID = mintSongID
		oSong.LoadUsage()
		If oSong.Usage.Count <> 0 Then
			For Each oSongUsage In oSong.Usage
				Me.lstDatesUsed.Items.Add(New clsListItem(oSongUsage.MeetingDay + ControlChars.Tab + oSongUsage.MeetingDate.ToString(gsDateFormat), oSongUsage.MeetingID.ToString))
			Next
		End If
		oSong = Nothing
	End Sub


End Class
