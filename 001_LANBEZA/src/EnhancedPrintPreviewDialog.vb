''' <summary>
''' The print preview of the reports and rosters grids: a PrintPreviewDialog with a bar of its own
''' for the report's text size and for centring it on the page. A change raises ChangeFontSize or
''' CenterReport, so the calling form can pass it to its DataGridViewPrinter, and then draws the
''' preview again (the form's BeginPrint picks the change up).
''' </summary>
Public Class EnhancedPrintPreviewDialog
    Inherits PrintPreviewDialog

    Public Event ChangeFontSize(ByVal pfSize As Single)
    Public Event CenterReport(ByVal pbCenterReport As Boolean)

    Private WithEvents tsOptions As ToolStrip
    Private WithEvents cboFontSize As ToolStripComboBox
    Private WithEvents tsbCentre As ToolStripButton

    Private msngSizes() As Single = {6.0!, 7.0!, 8.0!, 8.25!, 9.0!, 10.0!, 11.0!, 12.0!, 14.0!, 16.0!, 18.0!}

    Public Sub New()
        MyBase.New()

        tsOptions = New ToolStrip
        tsOptions.Name = "tsOptions"
        tsOptions.Dock = DockStyle.Top
        tsOptions.GripStyle = ToolStripGripStyle.Hidden

        cboFontSize = New ToolStripComboBox("cboFontSize")
        cboFontSize.DropDownStyle = ComboBoxStyle.DropDownList
        cboFontSize.AutoSize = False
        cboFontSize.Width = 60
        cboFontSize.ToolTipText = "Size of the report's text"
        For Each sngSize As Single In msngSizes
            cboFontSize.Items.Add(sngSize.ToString)
        Next

        tsbCentre = New ToolStripButton("Centre on page")
        tsbCentre.Name = "tsbCentre"
        tsbCentre.CheckOnClick = True
        tsbCentre.ToolTipText = "Centre the report across the page"

        tsOptions.Items.AddRange(New ToolStripItem() {New ToolStripLabel("Text size:"), cboFontSize, New ToolStripSeparator, tsbCentre})
        Me.Controls.Add(tsOptions)
    End Sub

    ''' <summary>
    ''' Draws the preview pages again from the document.
    ''' </summary>
    Private Sub RefreshPreview()
        Try
            Me.PrintPreviewControl.InvalidatePreview()
        Catch ex As Exception
            MessageBox.Show("The preview could not be drawn again: " & ex.Message, "Print Preview", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub cboFontSize_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboFontSize.SelectedIndexChanged
        If cboFontSize.SelectedIndex < 0 Then Exit Sub
        RaiseEvent ChangeFontSize(msngSizes(cboFontSize.SelectedIndex))
        RefreshPreview()
    End Sub

    Private Sub tsbCentre_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tsbCentre.CheckedChanged
        RaiseEvent CenterReport(tsbCentre.Checked)
        RefreshPreview()
    End Sub

End Class
