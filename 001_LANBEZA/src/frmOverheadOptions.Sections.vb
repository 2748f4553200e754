' Each click handler toggles one collapsible options section. A collapsed panel is exactly its
' header label's height plus one scaled unit. An expanded panel reaches the bottom of its last
' child control plus a few scaled units of padding. The header glyph flips between up and down
' arrows to match. Only the profile section moves the panels below it; the other sections change
' height without repositioning anything else.
Option Strict Off
Option Explicit On
Partial Public Class frmOverheadOptions
    Inherits LANBEZA.frmBaseForm

    Private Sub lblProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblProfile.Click

        ' The collapsed state is recognised only by this exact height, so the panel's starting
        ' height must equal the header height plus FontScaling(1) for the first click to expand it
        ' rather than collapse it.
        If pnlProfile.Height = lblProfile.Height + FontScaling(1) Then
            pnlProfile.Height = cboCopyFrom.Top + cboCopyFrom.Height + FontScaling(4)
            lblProfile.Image = frmMDIMain.imlGlyphs.Images("up_white")
        Else
            pnlProfile.Height = lblProfile.Height + FontScaling(1)
            lblProfile.Image = frmMDIMain.imlGlyphs.Images("down_white")
        End If

        ' The sample panel and the sample selector sit directly below the profile panel, so both
        ' are pushed down or pulled up by its new height, keeping four scaled units between each.
        pnlSample.Top = pnlProfile.Top + pnlProfile.Height + FontScaling(4)
        pnlSampleSelect.Top = pnlSample.Top + pnlSample.Height + FontScaling(4)

    End Sub

    Private Sub lblTextAlignOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTextAlignOptions.Click

        If pnlAlignment.Height = lblTextAlignOptions.Height + FontScaling(1) Then
            'Expand
            pnlAlignment.Height = CtlCustomPanel11.Top + CtlCustomPanel11.Height + FontScaling(6)
            lblTextAlignOptions.Image = frmMDIMain.imlGlyphs.Images("up_white")
        Else
            'Contract
            pnlAlignment.Height = lblTextAlignOptions.Height + FontScaling(1)
            lblTextAlignOptions.Image = frmMDIMain.imlGlyphs.Images("down_white")
        End If

    End Sub

    Private Sub lblOtherOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOtherOptions.Click

        If pnlOtherOptions.Height = lblOtherOptions.Height + FontScaling(1) Then
            'Expand
            pnlOtherOptions.Height = chkDisplayBibleVerseNumbers.Top + chkDisplayBibleVerseNumbers.Height + FontScaling(6)
            lblOtherOptions.Image = frmMDIMain.imlGlyphs.Images("up_white")
        Else
            'Contract
            pnlOtherOptions.Height = lblOtherOptions.Height + FontScaling(1)
            lblOtherOptions.Image = frmMDIMain.imlGlyphs.Images("down_white")
        End If

    End Sub

    Private Sub lblColours_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblColours.Click

        If pnlColours.Height = lblColours.Height + FontScaling(1) Then
            'Expand
            pnlColours.Height = cboMinFontSize.Top + cboMinFontSize.Height + FontScaling(6)
            lblColours.Image = frmMDIMain.imlGlyphs.Images("up_white")
        Else
            'Contract
            pnlColours.Height = lblColours.Height + FontScaling(1)
            lblColours.Image = frmMDIMain.imlGlyphs.Images("down_white")
        End If

    End Sub

    Private Sub lblCopyrightHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCopyrightHeader.Click

        If pnlCopyright.Height = lblCopyrightHeader.Height + FontScaling(1) Then
            ' The expanded height stops at the bottom of the details panel, so anything placed
            ' below pnlCopyrightDetails stays hidden.
            pnlCopyright.Height = pnlCopyrightDetails.Top + pnlCopyrightDetails.Height + FontScaling(4)
            lblCopyrightHeader.Image = frmMDIMain.imlGlyphs.Images("up_white")
        Else
            pnlCopyright.Height = lblCopyrightHeader.Height + FontScaling(1)
            lblCopyrightHeader.Image = frmMDIMain.imlGlyphs.Images("down_white")
        End If

    End Sub

End Class
