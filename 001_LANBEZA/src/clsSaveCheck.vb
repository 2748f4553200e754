''' <summary>
''' Watches the data controls of a form and notes when the user changes one, so the form can ask
''' before the change is lost. Controls named in the exclude list, or with Tag "SaveExclude", are
''' not watched.
''' </summary>
Public Class clsSaveCheck

    Private mblnSaveRequired As Boolean
    Private mblnPreviousSaveCheck As Boolean

    ''' <summary>
    ''' Raised whenever SaveRequired changes.
    ''' </summary>
    Public Event SaveStateChanged(ByVal pblnRequired As Boolean)

    ''' <summary>
    ''' Hooks the change events of the data controls in the list.
    ''' </summary>
    ''' <param name="pcolControls">Controls (and tool strip items) of the form.</param>
    ''' <param name="pstrExcludeControls">Names of controls not to watch, separated by "|",
    ''' e.g. "rtfDisplay|lstDatesUsed".</param>
    Public Sub New(ByVal pcolControls As ArrayList, ByVal pstrExcludeControls As String)
        Dim strExclude As String = "|" & pstrExcludeControls & "|"

        For Each objControl As Object In pcolControls
            Dim strName As String = ""
            Dim objTag As Object = Nothing

            ' The combo box inside a ToolStripComboBox and the text box inside a NumericUpDown are
            ' watched through their owner.
            If TypeOf objControl Is Control AndAlso (TypeOf CType(objControl, Control).Parent Is ToolStrip OrElse TypeOf CType(objControl, Control).Parent Is UpDownBase) Then Continue For

            If TypeOf objControl Is Control Then
                strName = CType(objControl, Control).Name
                objTag = CType(objControl, Control).Tag
            ElseIf TypeOf objControl Is ToolStripItem Then
                strName = CType(objControl, ToolStripItem).Name
                objTag = CType(objControl, ToolStripItem).Tag
            End If

            If (strName = "" OrElse Not strExclude.Contains("|" & strName & "|")) And
               Not (TypeOf objTag Is String AndAlso CStr(objTag) = "SaveExclude") Then

                If TypeOf objControl Is TextBoxBase Then
                    AddHandler CType(objControl, TextBoxBase).TextChanged, AddressOf ControlChanged
                ElseIf TypeOf objControl Is CheckBox Then
                    AddHandler CType(objControl, CheckBox).CheckedChanged, AddressOf ControlChanged
                ElseIf TypeOf objControl Is RadioButton Then
                    AddHandler CType(objControl, RadioButton).CheckedChanged, AddressOf ControlChanged
                ElseIf TypeOf objControl Is ComboBox Then
                    AddHandler CType(objControl, ComboBox).SelectedIndexChanged, AddressOf ControlChanged
                    AddHandler CType(objControl, ComboBox).TextChanged, AddressOf ControlChanged
                ElseIf TypeOf objControl Is ToolStripComboBox Then
                    AddHandler CType(objControl, ToolStripComboBox).SelectedIndexChanged, AddressOf ControlChanged
                    AddHandler CType(objControl, ToolStripComboBox).TextChanged, AddressOf ControlChanged
                ElseIf TypeOf objControl Is DateTimePicker Then
                    AddHandler CType(objControl, DateTimePicker).ValueChanged, AddressOf ControlChanged
                ElseIf TypeOf objControl Is NumericUpDown Then
                    AddHandler CType(objControl, NumericUpDown).ValueChanged, AddressOf ControlChanged
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' True while the form holds changes that are not saved. Setting it raises SaveStateChanged
    ''' when the value changes.
    ''' </summary>
    Public Property SaveRequired() As Boolean
        Get
            Return mblnSaveRequired
        End Get
        Set(ByVal value As Boolean)
            If mblnSaveRequired <> value Then
                mblnSaveRequired = value
                RaiseEvent SaveStateChanged(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Whether the last ConfirmSave found changes to ask about.
    ''' </summary>
    Public ReadOnly Property PreviousSaveCheck() As Boolean
        Get
            Return mblnPreviousSaveCheck
        End Get
    End Property

    ''' <summary>
    ''' Asks the user whether to save the changes. Yes returns True (SaveRequired stays set until
    ''' the form saves); No returns False and clears SaveRequired; Cancel returns False and keeps
    ''' SaveRequired set, which is how callers tell No from Cancel. With nothing changed it returns
    ''' False without asking.
    ''' </summary>
    ''' <param name="pstrWarningMessage">The question; a general one when empty.</param>
    ''' <param name="pblnIncludeCancel">Offer a Cancel button as well.</param>
    Public Function ConfirmSave(ByVal pstrWarningMessage As String, ByVal pblnIncludeCancel As Boolean) As Boolean
        Dim dlgResult As DialogResult

        mblnPreviousSaveCheck = mblnSaveRequired
        If Not mblnSaveRequired Then Return False

        If pstrWarningMessage = "" Then pstrWarningMessage = "The current record has been changed. Do you want to save the changes?"

        dlgResult = MessageBox.Show(pstrWarningMessage, "Save changes",
                                    CType(IIf(pblnIncludeCancel, MessageBoxButtons.YesNoCancel, MessageBoxButtons.YesNo), MessageBoxButtons),
                                    MessageBoxIcon.Question)
        Select Case dlgResult
            Case DialogResult.Yes
                Return True
            Case DialogResult.No
                SaveRequired = False
                Return False
            Case Else
                Return False
        End Select
    End Function

    Private Sub ControlChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Forms clear SaveRequired after they fill the controls with a record, so only later
        ' changes remain flagged.
        SaveRequired = True
    End Sub
End Class
