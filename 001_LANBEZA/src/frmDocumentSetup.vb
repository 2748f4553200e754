''' <summary>
''' Edits page margins and paper type, and shows a scaled preview of the page with its margin lines.
''' Callers assign DocumentSettings to fill the boxes, show the form, then read DocumentSettings
''' back. Reading it copies the edited boxes into the stored settings before returning them. Any
''' margin or paper change repaints the preview. The default button writes the same values into
''' INIFile.DocumentSettings.
''' </summary>
Public Class frmDocumentSetup
    Inherits frmBaseForm

    Private mDocSettings As DocSettings

    Friend Property DocumentSettings() As DocSettings
        Get
            ' Each get re-reads the boxes, so it returns the values as edited rather than as first
            ' assigned.
            mDocSettings.DocumentMarginTop = ValSng(txtTop.Text)
            mDocSettings.DocumentMarginBottom = ValSng(txtBottom.Text)
            mDocSettings.DocumentMarginLeft = ValSng(txtLeft.Text)
            mDocSettings.DocumentMarginRight = ValSng(txtRight.Text)
            mDocSettings.DocumentPaperType = cboPaper.Text
            Return mDocSettings
        End Get
        Set(ByVal value As DocSettings)
            mDocSettings = value
            ' Each Text assignment can raise TextChanged, which repaints the preview through
            ' MarginsChanged.
            txtTop.Text = mDocSettings.DocumentMarginTop.ToString
            txtBottom.Text = mDocSettings.DocumentMarginBottom.ToString
            txtLeft.Text = mDocSettings.DocumentMarginLeft.ToString
            txtRight.Text = mDocSettings.DocumentMarginRight.ToString
            cboPaper.Text = mDocSettings.DocumentPaperType
        End Set
    End Property

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' When the form is shown modally, setting DialogResult closes it.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub pbPage_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pbPage.Paint
        Dim xScale As Single
        Dim yScale As Single
        Dim PageWidth As Single
        Dim PageHeight As Single

        ' Sizes are in millimetres, as the caption shows. An unknown paper name exits before the
        ' clear, so nothing is drawn.
        Select Case cboPaper.Text
            Case "A4"
                PageWidth = 210
                PageHeight = 297
            Case "A5"
                PageWidth = 148
                PageHeight = 210
            Case "Letter"
                PageWidth = 216
                PageHeight = 279
            Case Else
                Exit Sub
        End Select

        ' Pixels per millimetre: with A4 in a 105-pixel-wide box, xScale is 0.5, so a 20 mm left
        ' margin draws at x 10.
        xScale = pbPage.Width / PageWidth
        yScale = pbPage.Height / PageHeight

        e.Graphics.Clear(Color.White)

        Using strFormat As New StringFormat, captionFont As New Font("Arial", 8)
            strFormat.Alignment = StringAlignment.Center
            strFormat.LineAlignment = StringAlignment.Center

            e.Graphics.DrawString(cboPaper.Text & Environment.NewLine & PageWidth & "mm x " & PageHeight & "mm", captionFont, Brushes.DarkGray, _
                New RectangleF(0, 0, pbPage.Width, pbPage.Height), strFormat)
        End Using

        e.Graphics.DrawLine(Pens.Black, New Point(CInt(ValInt(txtLeft.Text) * xScale), 0), _
            New Point(CInt(ValInt(txtLeft.Text) * xScale), pbPage.Height))

        ' Right and bottom margins are subtracted from the client size so they are measured inward
        ' from the far edge: 105 - 20 * 0.5 = 95.
        e.Graphics.DrawLine(Pens.Black, New Point(CInt(pbPage.ClientRectangle.Width - (ValInt(txtRight.Text) * xScale)), 0), _
            New Point(CInt(pbPage.ClientRectangle.Width - (ValInt(txtRight.Text) * xScale)), pbPage.Height))

        e.Graphics.DrawLine(Pens.Black, New Point(0, CInt(ValInt(txtTop.Text) * yScale)), _
            New Point(pbPage.Width, CInt(ValInt(txtTop.Text) * yScale)))

        e.Graphics.DrawLine(Pens.Black, New Point(0, CInt(pbPage.ClientRectangle.Height - (ValInt(txtBottom.Text) * yScale))), _
            New Point(pbPage.Width, CInt(pbPage.ClientRectangle.Height - (ValInt(txtBottom.Text) * yScale))))
    End Sub

    ''' <summary>
    ''' One handler serves all four margin boxes, and Refresh repaints at once so the lines follow
    ''' each keystroke.
    ''' </summary>
    Private Sub MarginsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBottom.TextChanged, _
        txtRight.TextChanged, txtLeft.TextChanged, txtTop.TextChanged
        pbPage.Refresh()
    End Sub

    Private Sub cmdDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefault.Click
        ' ValSng converts each box the same way as the DocumentSettings property, keeping
        ' fractions such as 12.5.
        INIFile.DocumentSettings.DocumentMarginTop = ValSng(txtTop.Text)
        INIFile.DocumentSettings.DocumentMarginBottom = ValSng(txtBottom.Text)
        INIFile.DocumentSettings.DocumentMarginLeft = ValSng(txtLeft.Text)
        INIFile.DocumentSettings.DocumentMarginRight = ValSng(txtRight.Text)
        ' This writes straight into INIFile.DocumentSettings. The Cancel handler only sets
        ' DialogResult, so pressing Cancel afterwards does not undo it.
        INIFile.DocumentSettings.DocumentPaperType = cboPaper.Text


        MessageBox.Show("Document defaults now set.", "Defaults set", MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
    End Sub

    Private Sub cboPaper_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPaper.SelectedIndexChanged
        ' A new paper size changes both the scale and the caption, so the whole preview is
        ' redrawn.
        pbPage.Refresh()
    End Sub
End Class
