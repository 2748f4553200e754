''' <summary>
''' Presents a musical key picker whose radio buttons (letter A–G, sharp/flat/natural, major/minor)
''' and the label lblDisplay stay in step in both directions. Setting Key normalises the text and
''' calls PopulateKey, which checks the matching buttons. Each button's CheckedChanged event then
''' runs CalcKey, which rebuilds the label from the buttons. Clicking OK copies the label back into
''' the stored key and closes with an OK result.
''' </summary>
Public Class frmKeySelector
    ' Select a key from a Standard Keyboard display
    Private mstrKey As String
    ' --------------------------------------------
    ' Properties
    ' --------------------------------------------
    Public Property Key() As String
        Get
            Key = mstrKey
        End Get
        Set(ByVal Value As String)
            ' Spaces are removed before parsing, so "F# m" becomes "F#m".
            mstrKey = Value.Replace(" ", "").Trim
            ' Checking buttons here raises their CheckedChanged events, so lblDisplay is refreshed
            ' by CalcKey without an explicit call.
            Call PopulateKey()
        End Set
    End Property
    ' --------------------------------------------
    ' Flow Control
    ' --------------------------------------------
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' After OK, Key returns the text CalcKey built, not the value originally assigned.
        mstrKey = lblDisplay.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
    Private Sub optKey_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optKeyG.CheckedChanged, optKeyF.CheckedChanged, optKeyE.CheckedChanged, optKeyD.CheckedChanged, optKeyC.CheckedChanged, optKeyB.CheckedChanged, optKeyA.CheckedChanged, optFlat.CheckedChanged, optSharp.CheckedChanged, optNatural.CheckedChanged, optMinor.CheckedChanged, optMajor.CheckedChanged
        ' CheckedChanged also fires on the button losing its check, so only the newly checked one
        ' triggers a recalculation.
        If CType(eventSender, RadioButton).Checked Then
            Call CalcKey()
        End If
    End Sub
    Private Sub CalcKey()
        ' Calculate the Key from the selectors
        Dim strKey As String = ""
        ' The letter comes first, then "#", "b" and "m" are appended in that order; for example F
        ' with sharp and minor gives "F#m".
        If optKeyA.Checked Then strKey = "A"
        If optKeyB.Checked Then strKey = "B"
        If optKeyC.Checked Then strKey = "C"
        If optKeyD.Checked Then strKey = "D"
        If optKeyE.Checked Then strKey = "E"
        If optKeyF.Checked Then strKey = "F"
        If optKeyG.Checked Then strKey = "G"
        If optSharp.Checked Then strKey = strKey & "#"
        If optFlat.Checked Then strKey = strKey & "b"
        If optMinor.Checked Then strKey = strKey & "m"
        lblDisplay.Text = strKey
    End Sub
    Private Sub PopulateKey()
        ' Populate the Form from the supplied Key
        If mstrKey.Length = 0 Then Exit Sub
        Dim strKey As String
        ' Get the Letter
        strKey = modGeneral.LeftStr(mstrKey, 1).ToUpper
        Select Case strKey
            Case "A"
                optKeyA.Checked = True
            Case "B"
                optKeyB.Checked = True
            Case "C"
                optKeyC.Checked = True
            Case "D"
                optKeyD.Checked = True
            Case "E"
                optKeyE.Checked = True
            Case "F"
                optKeyF.Checked = True
            Case "G"
                optKeyG.Checked = True
        End Select

        ' Set defaults
        optNatural.Checked = True
        ' Resetting to natural and major first stops a previous key's sharp or minor from carrying
        ' over.
        optMajor.Checked = True
        ' Get the optional Sharp/Flat/Minor modifier
        If mstrKey.Length >= 2 Then
            ' Modifiers are matched case-sensitively at the second and third characters only; for
            ' example "Bbm" sets flat, then minor.
            strKey = mstrKey.Substring(1, 1)
            Select Case strKey
                Case "m"
                    optMinor.Checked = True
                Case "#"
                    optSharp.Checked = True
                Case "b"
                    optFlat.Checked = True
            End Select
        End If

        If mstrKey.Length >= 3 Then
            strKey = mstrKey.Substring(2, 1)
            Select Case strKey
                Case "m"
                    optMinor.Checked = True
                Case "#"
                    optSharp.Checked = True
                Case "b"
                    optFlat.Checked = True
            End Select
        End If
    End Sub

End Class
