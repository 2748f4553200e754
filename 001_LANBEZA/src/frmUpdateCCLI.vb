''' <summary>
''' A dialog that lists songs with pending CCLI usage flags and lets the user adjust them before
''' they are applied. When no CCLI number is set or nothing is pending, Load hides the grid and
''' shrinks the form, and OK calls Reset instead. Otherwise OK copies each grid row back through
''' gcUpdateCCLI.Update, then runs Process.
''' </summary>
Public Class frmUpdateCCLI

    Public WriteOnly Property TextMessage() As String
        Set(ByVal Value As String)
            lblMessage.Text = Value
        End Set
    End Property

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Same test as in Load, so Reset runs exactly when the grid was hidden.
        If INIFile.CCLI.Number.Trim = "" Or Not gcUpdateCCLI.PendingUpdates Then
            gcUpdateCCLI.Reset()
        Else
            ' Must run before Process so the user's edited ticks are what gets processed.
            UpdateData()
            Cursor.Current = Cursors.WaitCursor
            cmdOK.Enabled = False
            gcUpdateCCLI.Process()
            Cursor.Current = Cursors.Default
        End If
        Me.Close()
    End Sub

    Private Sub frmUpdateCCLI_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.U And e.Control = True Then
            'CTRL-U
            For iLoop As Integer = 0 To Me.grdResults.Rows.Count - 1
                ' Columns 2 to 4 are Digital, Print and Music, matching the Rows.Add order in
                ' Load.
                For lLoop As Integer = 2 To 4
                    Me.grdResults.Rows(iLoop).Cells(lLoop).Value = False
                Next
            Next
        End If
    End Sub

    Private Sub frmUpdateCCLI_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If INIFile.CCLI.Number.Trim = "" Or Not gcUpdateCCLI.PendingUpdates Then
            'No CCLI data held
            Me.lblInfo.Visible = False
            Me.lblExtra.Visible = False
            Me.pnlData.Visible = False
            Me.Text = "Church Music Organiser"
            Me.Height = 110
        Else
            Dim dObj As clsUpdateCCLI
            Dim sObj As clsSong

            Me.grdResults.Rows.Clear()

            ' Hidden Music values are still added and read back in UpdateData.
            If Not INIFile.CCLI.PhotocopyLicence Then Me.grdResults.Columns("colMusic").Visible = False

            For Each dObj In gcUpdateCCLI.UpdateList
                ' Songs with no flag set get no row, so UpdateData never sends them.
                If dObj.Music Or dObj.Print Or dObj.Digital Then
                    sObj = New clsSong
                    sObj.LoadRecord(dObj.SongID)
                    Me.grdResults.Rows.Add(sObj.SongID, sObj.Title, dObj.Digital, dObj.Print, dObj.Music)
                    sObj = Nothing
                    Me.grdResults.Sort(Me.grdResults.Columns("colTitle"), System.ComponentModel.ListSortDirection.Ascending)
                End If
            Next
        End If
    End Sub

    Private Sub UpdateData()
        Dim lID As Integer
        Dim bPrint, bDigital, bMusic As Boolean

        For iLoop As Integer = 0 To Me.grdResults.Rows.Count - 1
            ' Cells are read by column name, so the title sort does not affect which values are
            ' sent.
            lID = CInt(Me.grdResults.Rows(iLoop).Cells("colID").Value.ToString)
            bPrint = CBool(Me.grdResults.Rows(iLoop).Cells("colPrint").Value.ToString)
            bDigital = CBool(Me.grdResults.Rows(iLoop).Cells("colDigital").Value.ToString)
            bMusic = CBool(Me.grdResults.Rows(iLoop).Cells("colMusic").Value.ToString)

            gcUpdateCCLI.Update(lID, bPrint, False, bDigital, False, bMusic)
        Next

    End Sub

End Class
