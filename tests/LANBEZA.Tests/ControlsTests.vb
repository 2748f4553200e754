Imports System.Drawing
Imports System.Reflection
Imports LANBEZA

''' <summary>
''' LANBEZA's controls and every form's resources. The controls are driven inside the
''' program's own forms, as those forms use them.
''' </summary>
<Collection("LANBEZA")>
Public Class ControlsTests

    ''' <summary>True when the method's IL creates a ComponentResourceManager (the designer reads a .resx).</summary>
    Private Shared Function ReadsResources(ByVal pmthMethod As MethodInfo) As Boolean
        ' GetMethodBody gives Nothing for a method without a body, such as an abstract or external
        ' one, so the null-conditional turns that case into a False result rather than an
        ' exception.
        Dim abytIL() As Byte = pmthMethod.GetMethodBody()?.GetILAsByteArray()
        If abytIL Is Nothing Then Return False
        ' Every byte is tried as an opcode. The loop stops at Length - 5 so that the four token
        ' bytes after position intByte are always inside the array.
        For intByte As Integer = 0 To abytIL.Length - 5
            If abytIL(intByte) = &H73 Then ' newobj <token>
                Try
                    ' A 0x73 byte that is really part of another instruction's operand gives a
                    ' token that is not a method. ResolveMethod then throws ArgumentException,
                    ' which is swallowed so the scan moves on.
                    Dim mbrCtor As MethodBase = pmthMethod.Module.ResolveMethod(BitConverter.ToInt32(abytIL, intByte + 1))
                    If mbrCtor.DeclaringType Is GetType(ComponentModel.ComponentResourceManager) Then Return True
                Catch ex As ArgumentException
                End Try
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Pumps the message loop while waiting, so timers, popups and closing forms get to run. The 10
    ''' ms sleep between pumps keeps the loop from spinning the CPU.
    ''' </summary>
    Private Shared Sub Wait(ByVal pintMilliseconds As Integer)
        Dim dteEnd As Date = Date.Now.AddMilliseconds(pintMilliseconds)
        Do While Date.Now < dteEnd
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    <Fact>
    Public Sub EveryFormAndControlThatReadsResourcesFindsThem()
        ' frmSyncProcess's constructor reads the sync columns of Version, which only a database set
        ' up for sync has (SyncDB.sql); on a new one DBDataReader shows an error box that blocks.
        Dim astrSkip() As String = {"frmSyncProcess"}
        ' Failures are gathered instead of asserted one by one, so a single run reports every form
        ' with a missing resource.
        Dim colFailed As New List(Of String)
        Dim intBuilt As Integer = 0
        StartProgram(pblnShowMain:=False)
        Try
            For Each typType As Type In GetType(frmBaseForm).Assembly.GetTypes()
                ' Only concrete types that derive from Form or UserControl are built.
                If typType.IsAbstract OrElse Not (GetType(Form).IsAssignableFrom(typType) OrElse GetType(UserControl).IsAssignableFrom(typType)) Then Continue For
                ' Activator.CreateInstance is called with no arguments below, so types without a
                ' parameterless constructor are skipped.
                If typType.GetConstructor(Type.EmptyTypes) Is Nothing OrElse astrSkip.Contains(typType.Name) Then Continue For
                ' DeclaredOnly leaves out an InitializeComponent inherited from a base form, so a
                ' derived type counts only if its own designer code creates a resource manager.
                Dim mthInit As MethodInfo = typType.GetMethod("InitializeComponent", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
                If mthInit Is Nothing OrElse Not ReadsResources(mthInit) Then Continue For
                Try
                    ' Reflection wraps a constructor's exception in TargetInvocationException.
                    ' Only a missing manifest resource is recorded; any other exception escapes
                    ' and fails the test.
                    CType(Activator.CreateInstance(typType), IDisposable).Dispose()
                    intBuilt += 1
                Catch ex As TargetInvocationException When TypeOf ex.InnerException Is Resources.MissingManifestResourceException
                    colFailed.Add(typType.Name & ": " & ex.InnerException.Message)
                End Try
            Next
        Finally
            CloseProgram()
        End Try
        Assert.Empty(colFailed)
        ' The lower bound keeps the test from passing with nothing checked, for example if the IL
        ' scan stopped finding resource managers.
        Assert.True(intBuilt > 40, intBuilt & " forms and controls read resources")
    End Sub

    <Fact>
    Public Sub NumberAndDateBoxesOfResourceSearchKeepOutWhatTheyDontTake()
        StartProgram(pblnShowMain:=False)
        Try
            Using frmSearch As New frmResourceSearch
                Dim astrTyped() As String = {"a", "5", "-", "/"}
                Dim ablnTaken As New List(Of Boolean)
                For Each strChar As String In astrTyped
                    Dim kpe As New KeyPressEventArgs(strChar(0))
                    ' The protected OnKeyPress is called directly, without real keyboard input. A
                    ' character is taken when the box leaves Handled False.
                    CallPrivate(frmSearch.txtCopies, "OnKeyPress", kpe)
                    ablnTaken.Add(Not kpe.Handled)
                Next
                ' The copies box takes digits and the minus sign but rejects letters and the
                ' slash.
                Assert.Equal(New Boolean() {False, True, True, False}, ablnTaken.ToArray)
                ' a date box takes month names and separators but no other signs
                Dim kpeDate As New KeyPressEventArgs("/"c)
                CallPrivate(frmSearch.txtPurchased, "OnKeyPress", kpeDate)
                Assert.False(kpeDate.Handled)
                kpeDate = New KeyPressEventArgs("*"c)
                CallPrivate(frmSearch.txtPurchased, "OnKeyPress", kpeDate)
                Assert.True(kpeDate.Handled)

                Dim dteDate As New Date(2024, 3, 15)
                ' The text is written in the program's date format, falling back to the short date
                ' pattern when gsDateFormat is empty, so it should read back as the same date.
                frmSearch.txtPurchased.Text = If(String.IsNullOrEmpty(gsDateFormat), dteDate.ToString("d"), dteDate.ToString(gsDateFormat))
                Assert.Equal(dteDate, frmSearch.txtPurchased.DateValue)
                ' "31/31/2024" has 31 in both the day and month positions, so it fails in either
                ' field order. Empty text gives no date either.
                For Each strText As String In {"abc", "", "31/31/2024"}
                    frmSearch.txtPurchased.Text = strText
                    Assert.Null(frmSearch.txtPurchased.DateValue)
                Next
            End Using
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub SongKeyBoxOpensKeySelectorAndTakesTheChosenKey()
        StartProgram(pblnShowMain:=False)
        Dim strShown As String = Nothing
        Dim intTicks As Integer = 0
        Dim tmrClose As New Timer With {.Interval = 200}
        ' Opening the key selector blocks inside the double-click, so this timer does its work on
        ' the selector's own message loop. Ticks before the selector opens just return.
        AddHandler tmrClose.Tick, Sub()
                                      intTicks += 1
                                      Dim frmKey As frmKeySelector = Application.OpenForms.OfType(Of frmKeySelector).FirstOrDefault
                                      If frmKey Is Nothing Then Exit Sub
                                      ' After more than 10 ticks, about two seconds, the selector
                                      ' is closed without a choice so the test cannot hang.
                                      If intTicks > 10 Then frmKey.Close() : Exit Sub
                                      ' The label text is captured before any option is changed,
                                      ' so strShown holds the key the selector was opened with.
                                      strShown = frmKey.lblDisplay.Text
                                      frmKey.optKeyD.Checked = True
                                      frmKey.optNatural.Checked = True
                                      frmKey.optMinor.Checked = True
                                      ' D, natural and minor together are expected to give "Dm"
                                      ' back in the song's key box.
                                      frmKey.cmdOK.PerformClick()
                                  End Sub
        Try
            Using frmSongForm As New frmSong
                frmSongForm.Show()
                Application.DoEvents()
                ' The box is enabled and given "G#" so the first assert can check that the
                ' selector opens showing the box's current key.
                frmSongForm.txtKey.Enabled = True
                frmSongForm.txtKey.Text = "G#"
                tmrClose.Start()
                frmSongForm.txtKey.PerformDoubleClick()
                tmrClose.Stop()
                Assert.Equal("G#", strShown)
                Assert.Equal("Dm", frmSongForm.txtKey.Text)
                ' a box that can't be edited opens no picker
                frmSongForm.txtKey.ReadOnly = True
                ' Both values are reset so a tick count or key left over from the first opening
                ' cannot be mistaken for a second one.
                intTicks = 0 : strShown = Nothing
                tmrClose.Start()
                frmSongForm.txtKey.PerformDoubleClick()
                ' The double-click may return at once here. Waiting lets the timer tick a few
                ' times, so a selector that did open would set strShown.
                Wait(500)
                tmrClose.Stop()
                Assert.Null(strShown)
            End Using
        Finally
            tmrClose.Dispose()
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub PaddingSliderInOptionsPreviewsAndRestylesOpenToolbars()
        StartProgram()
        Try
            ' A fixed font and zero padding make the starting state known and keep it below
            ' MaxValue, so the click must change the value.
            INIFile.FontName = "Tahoma" : INIFile.FontSize = 8.25F
            INIFile.ToolStripPadding = 0
            Dim frmOpt As New frmOptions
            frmOpt.Show()
            Application.DoEvents()
            Dim intChanges As Integer = 0
            AddHandler frmOpt.gtbPadding.ValueChanged, Sub() intChanges += 1
            Dim gtb As gTrackBar = frmOpt.gtbPadding
            ' a click at the right end of the track jumps there; values beyond MaxValue stay at it
            CallPrivate(gtb, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, gtb.Width - 4, gtb.Height \ 2, 0))
            CallPrivate(gtb, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, gtb.Width - 4, gtb.Height \ 2, 0))
            Assert.Equal(gtb.MaxValue, gtb.Value)
            gtb.Value = gtb.MaxValue + 3
            ' Only the click raised ValueChanged. The over-range set keeps the value at MaxValue
            ' and raises no second event.
            Assert.Equal(1, intChanges)
            Assert.Equal(New Padding(gtb.MaxValue), frmOpt.cmdSample.Padding)

            ' The setting reaches INIFile only after OK.
            frmOpt.cmdOK.PerformClick()
            frmOpt.Close()
            Assert.Equal(gtb.MaxValue, INIFile.ToolStripPadding)
            ' the main window's section switcher is a "stack" toolbar: it gets 3 more
            Dim tsStack As ToolStrip = CType(GetPrivate(Global.LANBEZA.My.MyProject.Forms.frmMDIMain.StackView1, "_tsStack"), ToolStrip)
            Assert.Equal(New Padding(gtb.MaxValue + 3), tsStack.Items(0).Padding)
        Finally
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub FontSelectorDropsItsEditorUnderItsButtonAndForceCloseHidesIt()
        StartProgram(pblnShowMain:=False)
        ' A manual start position fixes the host on screen, so the popup's screen coordinates can
        ' be checked against the button's.
        Dim frmHost As New Form With {.StartPosition = FormStartPosition.Manual, .Location = New Point(300, 40), .Size = New Size(300, 120)}
        Try
            Dim ctlSelector As New ctlFontSelector With {.Location = New Point(10, 10)}
            frmHost.Controls.Add(ctlSelector)
            frmHost.Show()
            Application.DoEvents()
            Dim cPopup As Popup = CType(GetPrivate(ctlSelector, "_cPopup"), Popup)
            Dim frmPopup As Form = CType(GetPrivate(cPopup, "_mfrmPopup"), Form)
            ' The button's bounds are taken in screen coordinates because the popup is a separate
            ' top-level form.
            Dim rctButton As Rectangle = ctlSelector.cmdShow.RectangleToScreen(ctlSelector.cmdShow.ClientRectangle)

            ctlSelector.cmdShow.PerformClick()
            Wait(400)
            Assert.True(frmPopup.Visible)
            ' Placed below the button: the popup's top meets the button's bottom and the right
            ' edges line up.
            Assert.Equal(rctButton.Bottom, frmPopup.Top)
            Assert.Equal(rctButton.Right, frmPopup.Right)
            Assert.True(frmPopup.Height > 20)
            cPopup.ForceClose()
            Wait(400)
            Assert.False(frmPopup.Visible)

            ' with no room below the button it opens above it, its left edge under the button's
            frmHost.Location = New Point(300, Screen.FromControl(frmHost).WorkingArea.Bottom - 60)
            cPopup.HorizontalPlacement = Popup.ePlacement.TopLeft
            Application.DoEvents()
            ' The button moved with its form, so its screen rectangle is read again.
            rctButton = ctlSelector.cmdShow.RectangleToScreen(ctlSelector.cmdShow.ClientRectangle)
            ctlSelector.cmdShow.PerformClick()
            Wait(400)
            Assert.True(frmPopup.Visible)
            Assert.Equal(rctButton.Top, frmPopup.Bottom)
            Assert.Equal(rctButton.Left, frmPopup.Left)
            cPopup.ForceClose()
            Wait(400)
            Assert.False(frmPopup.Visible)
        Finally
            ' The host is disposed before CloseProgram, whether or not an assert failed.
            frmHost.Dispose()
            CloseProgram()
        End Try
    End Sub

    <Fact>
    Public Sub ReportsGridPrintsOverSeveralPagesEachPassStartsAgainAndThePreviewSetsTheTextSize()
        StartProgram(pblnShowMain:=False)
        Try
            Using frmRep As New frmReports
                frmRep.grdResults.Columns.Add("colTitle", "Title")
                frmRep.grdResults.Columns.Add("colNumber", "Number")
                ' 150 rows are enough to spread the grid over several pages.
                For intRow As Integer = 1 To 150
                    frmRep.grdResults.Rows.Add("Song " & intRow, intRow)
                Next
                CallPrivate(frmRep, "SetupThePrinting", "Test report")
                Dim prnDoc As Printing.PrintDocument = CType(GetPrivate(frmRep, "_prnDoc"), Printing.PrintDocument)
                Dim aintPages(1) As Integer
                ' Each pass gets a fresh PreviewPrintController. Equal page counts for both passes
                ' show that printing starts again from the first row rather than carrying on from
                ' where the last pass ended.
                For intPass As Integer = 0 To 1
                    Dim ppc As New Printing.PreviewPrintController
                    prnDoc.PrintController = ppc
                    prnDoc.Print()
                    aintPages(intPass) = ppc.GetPreviewPageInfo().Length
                Next
                Assert.True(aintPages(0) > 1, aintPages(0) & " pages")
                Assert.True(aintPages(0) < 20, aintPages(0) & " pages")
                Assert.Equal(aintPages(0), aintPages(1))

                ' the largest text size chosen in the print preview window reaches the next pass
                Dim lstMessages As New List(Of String)
                Dialogs.Answering(Sub() CallPrivate(frmRep, "PrintReport", "Test report"), "",
                                  Function(f)
                                      If Not TypeOf f Is EnhancedPrintPreviewDialog Then Return False
                                      Dim cboSize = CType(CType(f.Controls("tsOptions"), ToolStrip).Items("cboFontSize"), ToolStripComboBox)
                                      cboSize.SelectedIndex = cboSize.Items.Count - 1
                                      f.BeginInvoke(Sub() f.Close())
                                      Return True
                                  End Function, lstMessages)
                Dim ppcLarge As New Printing.PreviewPrintController
                prnDoc.PrintController = ppcLarge
                ' Printing again after the preview gives more pages than the first pass, showing
                ' that the larger text size stayed on prnDoc.
                prnDoc.Print()
                Assert.True(ppcLarge.GetPreviewPageInfo().Length > aintPages(0), ppcLarge.GetPreviewPageInfo().Length & " pages")
                ' The list collected during the preview must stay empty.
                Assert.Empty(lstMessages)
            End Using
        Finally
            CloseProgram()
        End Try
    End Sub
End Class
