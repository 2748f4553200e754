' Part of the overhead options form that declares label, button, picture box, check box and combo
' box controls, and handles changes to the font size and display selections. The two font size
' handlers keep the pair ordered: whichever combo was just changed is pulled back to match the
' other if it would cross it. Each handler ends by calling UpdateOverheadSample, so the sample is
' redrawn after the correction is applied.
Partial Public Class frmOverheadOptions
    Inherits frmBaseForm

    Public WithEvents lblTitleAlign As System.Windows.Forms.Label
    Public WithEvents lblCopyrightAlign As System.Windows.Forms.Label
    Public WithEvents lblLyricAlign As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents cmdColourBibleVersion As System.Windows.Forms.Button
    Public WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents pbColourBibleVersion As System.Windows.Forms.PictureBox
    Public WithEvents cmdColourBibleTitle As System.Windows.Forms.Button
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents pbColourBibleTitle As System.Windows.Forms.PictureBox
    Public WithEvents Label26 As System.Windows.Forms.Label
    Public WithEvents Label27 As System.Windows.Forms.Label
    Public WithEvents cmdColourCustomSubtitle As System.Windows.Forms.Button
    Public WithEvents pbColourCustomSubtitle As System.Windows.Forms.PictureBox
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents chkDisplayBibleVerseNumbers As System.Windows.Forms.CheckBox
    Public WithEvents cboTitleMinFontSize As System.Windows.Forms.ComboBox
    Public WithEvents lblTitleMinSize As System.Windows.Forms.Label
    Public WithEvents cboTitleMaxFontSize As System.Windows.Forms.ComboBox
    Public WithEvents lblTitleMaxSize As System.Windows.Forms.Label

    Private Sub cboMaxFontSize_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboMaxFontSize.SelectedIndexChanged

        ' A maximum below the minimum snaps up to the minimum; for example, with minimum 24 and
        ' maximum chosen as 18, the maximum becomes 24.
        If ValInt(cboMaxFontSize.Text) < ValInt(cboMinFontSize.Text) Then
            cboMaxFontSize.Text = cboMinFontSize.Text
        End If
        Call UpdateOverheadSample()
    End Sub

    Private Sub cboMinFontSize_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboMinFontSize.SelectedIndexChanged

        ' A minimum above the maximum snaps down to it; for example, minimum 30 with maximum 24
        ' gives minimum 24.
        If ValInt(cboMinFontSize.Text) > ValInt(cboMaxFontSize.Text) Then
            cboMinFontSize.Text = cboMaxFontSize.Text
        End If
        Call UpdateOverheadSample()
    End Sub

    Private Sub DisplayingStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAuthorDisplay.SelectedIndexChanged, cboTitleDisplay.SelectedIndexChanged
        ' Both the author and title display combos share this handler, and the sample is refreshed
        ' only after TitleAuthorDisplay_CheckedChanged returns.
        Call TitleAuthorDisplay_CheckedChanged(eventSender, eventArgs)

        Call UpdateOverheadSample()
    End Sub

End Class
