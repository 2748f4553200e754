' Restyles a form and its controls from the font and toolbar-padding settings read off INIFile
' when the form's handle is created. When the font differs from 8.25 pt Tahoma, the handler may
' shrink the size until the form fits the screen, sets the form font, and then ControlWalker
' copies it onto bold labels, tool strips, grids and custom controls. It then recentres the form,
' and separately applies any non-zero toolbar padding through the ToolbarControlWalker chain. On
' load, the form is also clamped to its screen's working area.
Option Explicit On
Option Strict On

Public Class frmBaseForm
    Inherits Form
    ''' <summary>
    ''' Working font size, seeded from INIFile.FontSize and lowered one point at a time until the
    ''' scaled form height fits the screen.
    ''' </summary>
    Private mfFontSize As Single


    Private Sub frmBaseForm_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated

        Dim blnDone As Boolean
        Dim rect As Rectangle
        Dim nLeft As Integer
        Dim nTop As Integer

        Try
            If Not INIFile Is Nothing Then
                ' Restyling runs when either the size or the face name differs from 8.25 pt
                ' Tahoma.
                If Not (INIFile.FontSize = 8.25) Or (INIFile.FontName <> "Tahoma") Then
                    mfFontSize = INIFile.FontSize
                    blnDone = False
                    ' The main form and MDI children keep the configured size without the fit
                    ' check.
                    If Me.Name <> "frmMDIMain" And Not Me.IsMdiChild Then
                        Do
                            ' Height is scaled by the ratio of new to base size: a 700 px form at
                            ' 12 pt gives about 1018 px, which fails against a 1000 px area (limit
                            ' 985), and at 11 pt gives about 933 px, which passes.
                            If ((Me.Height / 8.25) * mfFontSize) < (Screen.PrimaryScreen.WorkingArea.Height - 15) Then
                                blnDone = True
                            Else
                                mfFontSize -= 1
                            End If
                        Loop Until blnDone
                    End If

                    ' The form font must be set first, because ControlWalker copies Me.Font onto
                    ' the controls.
                    Me.Font = New Font(INIFile.FontName, mfFontSize)
                    ControlWalker(Me)
                    ' Centring runs after the new font is in place, so it uses the form's size at
                    ' that point.
                    If Me.StartPosition = FormStartPosition.CenterScreen Or Me.StartPosition = FormStartPosition.CenterParent Then
                        If Me.StartPosition = FormStartPosition.CenterScreen Or Me.StartPosition = FormStartPosition.CenterParent And Me.Parent Is Nothing Then rect = Screen.FromHandle(frmMDIMain.Handle).WorkingArea
                        If (Me.StartPosition = FormStartPosition.CenterParent) And (Not Me.Parent Is Nothing) Then rect = Me.Parent.RectangleToScreen(Me.Parent.ClientRectangle)
                        ' For example, a 1920 px wide area and an 800 px form give a left of 560.
                        ' Both coordinates are clamped at the area's own edge.
                        nLeft = rect.Left + (rect.Width - Me.Width) \ 2
                        If nLeft < rect.Left Then nLeft = rect.Left
                        nTop = rect.Top + (rect.Height - Me.Height) \ 2
                        If nTop < rect.Top Then nTop = rect.Top
                        Me.Location = New Point(nLeft, nTop)
                    End If
                End If
                ' Padding is applied whenever INIFile exists, whether or not the font was changed.
                If INIFile.ToolStripPadding <> 0 Then SetToolbarPadding(INIFile.ToolStripPadding)
            End If
        Catch ex As Exception
            ' Errors are appended to errors.txt under a LANBEZA temp folder and shown, so they
            ' never leave the handler.
            CheckTempFolder()
            System.IO.File.AppendAllText(IO.Path.Combine(IO.Path.GetTempPath, "LANBEZA", "errors.txt"), "error occured while applying font restyling - " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only a plain F1 is consumed; with Shift, Ctrl or Alt held, the key passes through untouched.
    ''' </summary>
    Private Sub clsBaseForm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.Shift = False And e.Control = False And e.Alt = False Then
            If e.KeyCode = Keys.F1 Then
                e.Handled = True
                e.SuppressKeyPress = True
                gcHelp.GetKeyword()
            End If
        End If
    End Sub

    'resizes font in labels and linklabels
    Private Sub ControlWalker(ByVal pctl As Control)

        ' Walks the whole control tree recursively. Only bold labels are restyled, and the ten
        ' named title and header labels get one point extra.
        Dim ctl As Control
        For Each ctl In pctl.Controls
            If TypeOf ctl Is Label Then
                If CType(ctl, Label).Font.Bold Then
                    If ctl.Name <> "lblContactTitle" And ctl.Name <> "lblSongTitle" And ctl.Name <> "lblMeetingTitle" And ctl.Name <> "lblResourceTitle" And ctl.Name <> "lblContactListHeader" And ctl.Name <> "lblSongListHeader" And ctl.Name <> "lblMeetingListHeader" And ctl.Name <> "lblResourceListHeader" And ctl.Name <> "lblItemTitle" And ctl.Name <> "lblTeamTitle" Then
                        CType(ctl, Label).Font = New Font(Me.Font.FontFamily, Me.Font.Size, FontStyle.Bold)
                    Else
                        CType(ctl, Label).Font = New Font(Me.Font.FontFamily, Me.Font.Size + 1.0!, FontStyle.Bold)
                    End If
                End If
            End If

            ' LinkLabel derives from Label, so a bold link label passes both checks, and this one
            ' sets its final font.
            If TypeOf ctl Is LinkLabel Then
                If CType(ctl, LinkLabel).Font.Bold Then
                    CType(ctl, LinkLabel).Font = New Font(Me.Font.FontFamily, Me.Font.Size, FontStyle.Bold)
                End If
            End If

            If TypeOf ctl Is ContextMenuStrip Then
                CType(ctl, ContextMenuStrip).Font = Me.Font
            End If

            If TypeOf ctl Is MenuStrip Then
                CType(ctl, MenuStrip).Font = Me.Font
            End If

            ' MenuStrip and ContextMenuStrip derive from ToolStrip, so they also reach this block
            ' and have their items' fonts set. The "stack" match here is case-sensitive.
            If TypeOf ctl Is ToolStrip Then
                If Not ctl.Name.Contains("stack") Then
                    CType(ctl, ToolStrip).Font = Me.Font
                    If CType(ctl, ToolStrip).Items.Count > 0 Then
                        Dim oToolstripItem As ToolStripItem
                        For Each oToolstripItem In CType(ctl, ToolStrip).Items
                            oToolstripItem.Font = Me.Font
                        Next
                    End If
                Else
                    CType(ctl, ToolStrip).Font = New Font(Me.Font.FontFamily, Me.Font.Size + 2.0!, FontStyle.Bold)
                End If
            End If

            If TypeOf ctl Is ctlBackground Then
                CType(ctl, ctlBackground).Font = Me.Font
            End If

            If TypeOf ctl Is ctlMessageOptions Then
                CType(ctl, ctlMessageOptions).Font = Me.Font
            End If

            If TypeOf ctl Is ctlListBoxPlus Then
                CType(ctl, ctlListBoxPlus).Font = Me.Font
            End If

            If TypeOf ctl Is gTrackBar Then
                CType(ctl, gTrackBar).LabelFont = Me.Font
                CType(ctl, gTrackBar).ValueBoxFont = Me.Font
            End If

            If TypeOf ctl Is DataGridView Then
                ' Row height follows the font: 9 pt gives CInt(9) + 14 = 23 px.
                CType(ctl, DataGridView).RowTemplate.Height = CInt(Me.Font.Size) + 14
            End If

            ' Recursion reaches controls inside panels, group boxes and other containers.
            If ctl.HasChildren Then
                ControlWalker(ctl)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Public entry, so callers can reapply a padding value after the form is built.
    ''' </summary>
    Public Sub SetToolbarPadding(ByVal pintPad As Integer)
        ToolbarControlWalker(Me, pintPad)
    End Sub

    'sets padding for toolbars
    Private Sub ToolbarControlWalker(ByVal pctl As Control, ByVal pintPad As Integer)
        ' Each container whose name contains "stack" (any case) adds 3 to the padding passed down
        ' to everything below it. Nested ones add again, e.g. 4 becomes 7, then 10.
        If pctl.Name.ToLower.Contains("stack") Then
            pintPad += 3
        End If
        Dim ctl As Control
        For Each ctl In pctl.Controls
            If TypeOf ctl Is ToolStrip Then
                FoundToolbar(CType(ctl, ToolStrip), pintPad)
            End If
            ' Recursion stops at tool strips; their items are handled by FoundToolbar instead.
            If Not TypeOf ctl Is ToolStrip Then
                If ctl.HasChildren Then
                    ToolbarControlWalker(ctl, pintPad)
                End If
            End If
        Next
    End Sub

    'sets toolbar items to specified padding, for toolbars on the form
    Private Sub FoundToolbar(ByVal tbr As ToolStrip, ByVal pintPad As Integer)
        ' Every top-level item gets uniform padding, and dropdown and menu items then have their
        ' sub-items handled.
        For Each itm As ToolStripItem In tbr.Items
            itm.Padding = New System.Windows.Forms.Padding(pintPad)
            If TypeOf itm Is ToolStripDropDownButton Then
                FoundToolStripDropDownButton(CType(itm, ToolStripDropDownButton), pintPad)
            End If
            If TypeOf itm Is ToolStripMenuItem Then
                FoundToolStripMenuItem(CType(itm, ToolStripMenuItem), pintPad)
            End If
        Next
    End Sub

    'sets toolbar items to required padding for dropdown buttons on a toolbar
    Private Sub FoundToolStripDropDownButton(ByVal tblItem As ToolStripDropDownButton, ByVal pintPad As Integer)
        ' Only the first level of dropdown items is given vertical margins here.
        For Each itm As ToolStripItem In tblItem.DropDownItems
            itm.Margin = New System.Windows.Forms.Padding(0, pintPad, 0, pintPad)
        Next
    End Sub

    'set toolbar items to required padding for toolstripmenuitems on a toolbar
    Private Sub FoundToolStripMenuItem(ByVal tblItem As ToolStripMenuItem, ByVal pintPad As Integer)
        ' Recurses through nested submenus, so every level gets the same top and bottom margin.
        For Each itm As ToolStripItem In tblItem.DropDownItems
            itm.Margin = New System.Windows.Forms.Padding(0, pintPad, 0, pintPad)
            If TypeOf itm Is ToolStripMenuItem Then
                If CType(itm, ToolStripMenuItem).HasDropDownItems Then
                    FoundToolStripMenuItem(CType(itm, ToolStripMenuItem), pintPad)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clamps the height and width to the working area of the screen showing the form.
    ''' </summary>
    Private Sub frmBaseForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.Height > Screen.FromControl(Me).WorkingArea.Height Then Me.Height = Screen.FromControl(Me).WorkingArea.Height
        If Me.Width > Screen.FromControl(Me).WorkingArea.Width Then Me.Width = Screen.FromControl(Me).WorkingArea.Width
    End Sub
End Class
