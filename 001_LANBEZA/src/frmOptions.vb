' Loads the options stored on INIFile into the controls when the form opens, and writes them back
' when OK is clicked. Apply does something different: it pushes the CCLI default numbers into
' every Songs row through one SQL UPDATE. The CheckedChanged and TextChanged handlers show or hide
' dependent fields so they match their checkbox or text box. Load also calls txtCCLI_TextChanged
' directly to set up the CCLI panel. The padding and font settings are read and saved only when
' the tab control has at least three pages.
#Region " Namespace "

#End Region ' Namespace


#Region " Classes "

    ''' ====================================================
    ''' <summary>
    ''' Options form for editing the church music options.
    ''' </summary>
    ''' ====================================================
Partial Public Class frmOptions
	Inherits frmBaseForm

#End Region ' Classes


#Region " Class Level Variables "

		''' <summary>
		''' Captured when the form is constructed, before the user edits anything, so OK can tell
		''' whether the trackbar really moved before it resets toolbars on other forms.
		''' </summary>
		Private mintPadding As Integer = INIFile.ToolStripPadding

#End Region ' Class Level Variables


#Region " Windows Code "

	Public Sub New()
		MyBase.New()

        'This call is required by Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region ' Windows Code


#Region " Event Handlers "

	''' <summary>
	''' Load assigns Checked from the stored licence, which can also raise this event. Load's later
	''' explicit hide covers the case where the value is already False and no event fires.
	''' </summary>
	Private Sub chkPhotocopy_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPhotocopy.CheckedChanged
		If chkPhotocopy.Checked Then
			lblInfoMusic.Visible = True
			txtMusic.Visible = True
		Else
			lblInfoMusic.Visible = False
			txtMusic.Visible = False
		End If
	End Sub

    Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
        Dim strSQL As String
        Dim lngRecords As Integer
        Dim strMessage As String

        ' The UPDATE has no WHERE clause, so every row in Songs gets these values. Each box goes
        ' through ValInt and ToString, so the values are spliced in as unquoted numbers.
        strSQL = "update Songs set CCLIDigital = " & ValInt(txtDigital.Text).ToString _
            & ", CCLIPrint = " & ValInt(txtPrint.Text).ToString _
            & ", CCLIRecord = " & ValInt(txtRecord.Text).ToString _
            & ", CCLITranslation = " & ValInt(txtTranslation.Text).ToString

        ' CCLIMusic is written only while the photocopy licence is ticked. Otherwise the column is
        ' left as it is.
        If chkPhotocopy.Checked Then strSQL = strSQL & ", CCLIMusic = " & ValInt(txtMusic.Text).ToString

        ' Answering No returns before any SQL runs. Answering Yes stamps ChangeDate on every row
        ' with the current UTC time, formatted for SQL datetime(), so the next sync picks up all
        ' songs.
        If INIFile.SyncDBSettings.SyncDB Then
            If MessageBox.Show("By applying these values to all records, you will cause all songs to be included in your next sync event. Are you sure you want to do this?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> Windows.Forms.DialogResult.Yes Then
                Return
            Else
                strSQL = strSQL & ", ChangeDate = datetime('" & Now.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss") & "')"
            End If
        End If

        Cursor.Current = Cursors.WaitCursor
        ' The DBExecute result is treated as the affected-row count. Zero or a negative value both
        ' produce the "0 records updated." message.
        lngRecords = DBExecute(strSQL)
        Cursor.Current = Cursors.Default

        If lngRecords <= 0 Then
            strMessage = "0 records updated."
        Else
            strMessage = lngRecords.ToString & " records updated."
        End If

        MessageBox.Show(strMessage, "Completed", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Apply only updates the database and never saves these defaults. Only this handler writes the
    ''' settings to INIFile. Setting DialogResult at the end closes the form when it was shown as a
    ''' dialog.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        INIFile.ChurchName = txtChurch.Text
        INIFile.CCLI.Number = txtCCLI.Text
        INIFile.CCLI.DigitalDefault = ValInt(txtDigital.Text)
        INIFile.CCLI.PrintDefault = ValInt(txtPrint.Text)
        INIFile.CCLI.RecordDefault = ValInt(txtRecord.Text)
        INIFile.CCLI.TranslationDefault = ValInt(txtTranslation.Text)
        INIFile.CCLI.MusicDefault = ValInt(txtMusic.Text)
        INIFile.CCLI.OutputFormat = txtFormat.Text
        INIFile.CCLI.ReportedDefault = chkReported.Checked

        INIFile.EnhancedMeetings = chkEnhancedMeetings.Checked

        INIFile.CCLI.IncludeSongNumber = chkIncludeSongNumber.Checked
        INIFile.CCLI.SongOutputFormat = txtSongNumberFormat.Text

        ' The stored value is an SQL string expression that uses || concatenation to build the
        ' contact display name. If neither option is checked, the existing setting is kept.
        If optSurnameFirstname.Checked Then INIFile.ContactListNameDisplay = "Surname || ', ' || FirstName"
        If optFirstnameSurname.Checked Then INIFile.ContactListNameDisplay = "FirstName || ' ' || Surname"

        ' This runs before PhotocopyLicence is saved, so no licence is stored without a CCLI
        ' number. Unticking here also fires CheckedChanged, which hides the music field.
        If INIFile.CCLI.Number.Trim = "" Then
            chkPhotocopy.Checked = False
        End If
        ' IIf returns Object, so CType converts it back. The saved value equals
        ' chkPhotocopy.Checked after the CCLI-number check above.
        INIFile.CCLI.PhotocopyLicence = CType(IIf(chkPhotocopy.Checked, True, False), Boolean)

        ' The item text is stored, which is the same string Load later uses to reselect the item.
        INIFile.TextEncoding = cboTextEncoding.SelectedItem.ToString

        ' Load uses the same guard, so the padding and font controls are only read when that third
        ' tab exists.
        If tabOptions.TabPages.Count >= 3 Then
            If gtbPadding.Value <> mintPadding Then
                INIFile.ToolStripPadding = gtbPadding.Value

                ' Every open form derived from frmBaseForm gets the new padding at once; other
                ' forms are skipped.
                For Each frmForm As Form In Application.OpenForms
                    If TypeOf frmForm Is frmBaseForm Then
                        CType(frmForm, frmBaseForm).SetToolbarPadding(INIFile.ToolStripPadding)
                    End If
                Next
            End If

            Dim strFont As String = INIFile.FontName
            Dim sngFontSize As Single = INIFile.FontSize
            Dim blnFontChanged As Boolean = False
            ' The first checked option wins. If none is checked, strFont and sngFontSize keep the
            ' current INIFile values, so nothing changes. Segoe UI is chosen only when the option
            ' text says Segoe, and Load rewrites that text to Tahoma when Segoe UI is missing. For
            ' example, ticking Larger on such a machine saves Tahoma at 10.
            Select Case True
                Case optClassic.Checked
                    strFont = "Tahoma"
                    sngFontSize = 8.25
                Case optModernLarge.Checked
                    If optModernLarge.Text.Contains("Segoe") Then
                        strFont = "Segoe UI"
                    Else
                        strFont = "Tahoma"
                    End If
                    sngFontSize = 9
                Case optModernLarger.Checked
                    If optModernLarger.Text.Contains("Segoe") Then
                        strFont = "Segoe UI"
                    Else
                        strFont = "Tahoma"
                    End If
                    sngFontSize = 10
                Case optModernLargest.Checked
                    If optModernLargest.Text.Contains("Segoe") Then
                        strFont = "Segoe UI"
                    Else
                        strFont = "Tahoma"
                    End If
                    sngFontSize = 12
            End Select
            ' The font is not reapplied to open forms here, so the restart message appears only
            ' when the name or the size actually changed.
            If INIFile.FontName <> strFont Then
                INIFile.FontName = strFont
                blnFontChanged = True
            End If
            If INIFile.FontSize <> sngFontSize Then
                INIFile.FontSize = sngFontSize
                blnFontChanged = True
            End If
            If blnFontChanged Then
                MessageBox.Show("You will need to close and re-open the application for the font changes to take affect.", "Application restart required", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If

        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub frmOptions_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' Fills each control from INIFile in the reverse direction of cmdOK_Click.
    ''' </summary>
    Private Sub frmOptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

        txtChurch.Text = INIFile.ChurchName
        txtCCLI.Text = INIFile.CCLI.Number
        txtDigital.Text = INIFile.CCLI.DigitalDefault.ToString
        txtPrint.Text = INIFile.CCLI.PrintDefault.ToString
        txtRecord.Text = INIFile.CCLI.RecordDefault.ToString
        txtTranslation.Text = INIFile.CCLI.TranslationDefault.ToString
        txtMusic.Text = INIFile.CCLI.MusicDefault.ToString
        txtFormat.Text = INIFile.CCLI.OutputFormat
        chkReported.Checked = INIFile.CCLI.ReportedDefault
        chkPhotocopy.Checked = INIFile.CCLI.PhotocopyLicence
        chkEnhancedMeetings.Checked = INIFile.EnhancedMeetings
        chkIncludeSongNumber.Checked = INIFile.CCLI.IncludeSongNumber
        txtSongNumberFormat.Text = INIFile.CCLI.SongOutputFormat
        If Not INIFile.CCLI.PhotocopyLicence Then
            lblInfoMusic.Visible = False
            txtMusic.Visible = False
        End If

        ' Matches on the start of the stored expression written by OK. If neither prefix matches,
        ' the designer's default option stays selected.
        If INIFile.ContactListNameDisplay.StartsWith("Surname") Then
            optSurnameFirstname.Checked = True
            optFirstnameSurname.Checked = False
        End If
        If INIFile.ContactListNameDisplay.StartsWith("FirstName") Then
            optFirstnameSurname.Checked = True
            optSurnameFirstname.Checked = False
        End If

        ' Called directly so the CCLI panel is correct even when assigning the text raised no
        ' TextChanged, such as an empty number assigned over an already empty box.
        txtCCLI_TextChanged(txtCCLI, New EventArgs)

        cboTextEncoding.SelectedItem = INIFile.TextEncoding

        If tabOptions.TabPages.Count >= 3 Then

            gtbPadding.Value = INIFile.ToolStripPadding
            If Not FontExists("Segoe UI") Then
                optModernLarge.Text = "Classic Large (Tahoma 9pt)"
                optModernLarger.Text = "Classic Larger (Tahoma 10pt)"
                optModernLargest.Text = "Classic Largest (Tahoma 12pt)"
                lblSample3.Font = New Font("Tahoma", 9, FontStyle.Regular)
                lblSample4.Font = New Font("Tahoma", 10, FontStyle.Regular)
                lblSample5.Font = New Font("Tahoma", 12, FontStyle.Regular)
            End If

            ' Only the four sizes that OK writes select an option; the 8.25F literal matches the
            ' Single value. Any other stored size leaves every option unchecked, so OK keeps the
            ' existing font.
            Select Case INIFile.FontSize
                Case 8.25F : optClassic.Checked = True
                Case 9 : optModernLarge.Checked = True
                Case 10 : optModernLarger.Checked = True
                Case 12 : optModernLargest.Checked = True
            End Select
        End If

    End Sub

    Private Sub txtCCLI_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCCLI.TextChanged
        If txtCCLI.Text.Trim = "" Then
            pnlDefaultCCLI.Visible = False
        Else
            pnlDefaultCCLI.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The format label and box are shown only while song numbers are included.
    ''' </summary>
    Private Sub chkIncludeSongNumber_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncludeSongNumber.CheckedChanged

        Label1.Visible = chkIncludeSongNumber.Checked
        txtSongNumberFormat.Visible = chkIncludeSongNumber.Checked

    End Sub

    ''' <summary>
    ''' The sample button previews the padding live. The value is saved to INIFile only by OK.
    ''' </summary>
    Private Sub gtbPadding_ValueChanged(sender As Object, e As EventArgs) Handles gtbPadding.ValueChanged

        cmdSample.Padding = New Padding(gtbPadding.Value)

    End Sub

#End Region ' Event Handlers


End Class
