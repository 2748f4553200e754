' Gathers the controls of a Windows Forms container into one flat list and acts on that list as a
' group: clearing values, disabling or enabling input, and routing save checks. ControlWalker
' fills m_controls recursively when the class is built or when ManualAddition is called. A
' clsSaveCheck is then built over the same list. Save confirmation, the save-required flag and its
' change event all go through that object, so those members need save checking to have been turned
' on first.
Option Strict On
Option Explicit On
Option Compare Binary

Public Class ControlsCollection

    'This class sets up a custom collection of all
    'controls on a given form. This provides more
    'control of Save Buttons and Checks over the build
    'in ones which are too generic and require far too much
    'coding to overcome on a per form basis.

    Private m_controls As New ArrayList

    ''' <summary>
    ''' WithEvents lets the Handles clause on mcSaveReq_SaveStateChanged follow whichever instance
    ''' is currently assigned, so replacing it in ManualAddition moves the event hook to the new
    ''' object.
    ''' </summary>
    Private WithEvents mcSaveReq As clsSaveCheck

    Private mstrWarningMessage As String
    ''' <summary>
    ''' Read by ControlWalker, so it must be set before the walk; only the four-argument constructor
    ''' changes it from False.
    ''' </summary>
    Private mblnIncludeLabels As Boolean = False

    Public Event SaveStateChanged(ByVal pblnRequired As Boolean)

    Public Property SaveWarningMessage() As String
        Get
            Return mstrWarningMessage
        End Get
        Set(ByVal strMessage As String)
            mstrWarningMessage = strMessage
        End Set
    End Property

    'Always requires at least a form instance.
    'You can also specify whether or not to include save checking.
    'If save checking is being used, you can specify which controls
    'you wish to exclude from save checking.

    'Each save-check constructor automatically creates a
    'save-check object.

    Public Sub New(ByVal myForm As Object)

        ControlWalker(myForm)

        ' Unlike the other constructors, this one always creates the save-check object, with an
        ' empty exclusion string.
        mcSaveReq = New clsSaveCheck(m_controls, "")

    End Sub

    Public Sub New(ByVal myForm As Object, ByVal pblnSaveChecking As Boolean)

        ControlWalker(myForm)

        ' When False, mcSaveReq stays Nothing, and ConfirmSave, PreviousSaveCheck, SaveRequired
        ' and ClearControls then raise NullReferenceException.
        If pblnSaveChecking Then

            mcSaveReq = New clsSaveCheck(m_controls, "")

        End If

    End Sub

    Public Sub New(ByVal myForm As Object, ByVal pblnSaveChecking As Boolean, ByVal pstrExcludeControls As String)

        ControlWalker(myForm)

        If pblnSaveChecking Then

            mcSaveReq = New clsSaveCheck(m_controls, pstrExcludeControls)

        End If

    End Sub

    Public Sub New(ByVal myForm As Object, ByVal pblnSaveChecking As Boolean, ByVal pstrExcludeControls As String, ByVal pblnIncludeLabels As Boolean)

        ' Set before ControlWalker runs, because the walk decides whether to skip labels from this
        ' flag.
        mblnIncludeLabels = pblnIncludeLabels

        ControlWalker(myForm)

        If pblnSaveChecking Then

            mcSaveReq = New clsSaveCheck(m_controls, pstrExcludeControls)

        End If

    End Sub

    'Use this to add controls to collection after instantiation.
    Public Sub ManualAddition(ByVal myForm As Object)

        ' This overload turns save checking on, so a new save-check object replaces any earlier
        ' one.
        ManualAddition(myForm, True, "")

    End Sub

    Public Sub ManualAddition(ByVal myForm As Object, ByVal pblnSaveChecking As Boolean)

        ManualAddition(myForm, pblnSaveChecking, "")

    End Sub

    Public Sub ManualAddition(ByVal myForm As Object, ByVal pblnSaveChecking As Boolean, ByVal pstrExcludeControls As String)

        ' Appends to the existing list without clearing it, so walking the same container twice
        ' adds its controls twice.
        ControlWalker(myForm)

        If pblnSaveChecking Then

            ' The new save-check object is built over the whole list so far, not just the newly
            ' added controls, and it replaces the previous object.
            mcSaveReq = New clsSaveCheck(m_controls, pstrExcludeControls)

        End If

    End Sub

    Public Sub ManualControlAddition(ByVal ctl As Control)
        ' Adds only this control: its children are not walked and no save-check object is rebuilt.
        m_controls.Add(ctl)
    End Sub

    'Sends the custom save warning message
    'to the save check object.
    Public Function ConfirmSave() As Boolean
        ' Defaults to a prompt without a cancel option.
        ConfirmSave = ConfirmSave(False)
    End Function

    Public Function ConfirmSave(ByVal pblnIncludeCancel As Boolean) As Boolean

        ' Sends the stored warning message, which ClearControls resets to an empty string.
        ConfirmSave = mcSaveReq.ConfirmSave(mstrWarningMessage, pblnIncludeCancel)

    End Function

    Public ReadOnly Property Controls() As ArrayList

        Get
            ' Returns the live list rather than a copy, so callers who add or remove items change
            ' what every other method here acts on.
            Return m_controls
        End Get

    End Property

    'Checks if the previous save check created
    'returned changes.
    Public ReadOnly Property PreviousSaveCheck() As Boolean

        Get

            PreviousSaveCheck = mcSaveReq.PreviousSaveCheck

        End Get

    End Property

    'Gets or sets the save required flag. This
    'is exposed incase you need to set save
    'required without making a change to a
    'control on a form. Eg: adding controls
    'to a collection after instantiation.
    Public Property SaveRequired() As Boolean

        Get

            Return mcSaveReq.SaveRequired

        End Get

        Set(ByVal value As Boolean)

            mcSaveReq.SaveRequired = value

        End Set

    End Property

    Private Sub ControlWalker(ByVal Container As Object)

        Dim ctl As Control

        ' Container must be a Control, or the CType raises InvalidCastException; a container with
        ' no children adds nothing.
        If CType(Container, Control).HasChildren = True Then

            For Each ctl In CType(Container, Control).Controls

                ' And binds tighter than Or, so this reads as (not a label And labels excluded) Or
                ' labels included. With the flag False, a TextBox passes and a Label is skipped
                ' together with anything inside it. With the flag True, every child passes.
                If TypeOf ctl Is Label = False And mblnIncludeLabels = False Or mblnIncludeLabels = True Then

                    'In case the label has controls on it,
                    'but don't add labels twice.
                    m_controls.Add(ctl)

                    ' Depth-first: a child's own controls are added right after it, before its
                    ' next sibling.
                    If ctl.HasChildren = True Then
                        ControlWalker(ctl)
                    End If

                    If TypeOf ctl Is ToolStrip Then

                        ' ToolStrip items are components, not controls, so they never appear in
                        ' Controls and are added here. Only the top-level Items are added;
                        ' drop-down items under them are not.
                        For Each objItem As Object In CType(ctl, ToolStrip).Items

                            m_controls.Add(objItem)

                        Next

                    End If

                End If

            Next

        End If

    End Sub

    Public Sub ClearControls()

        Dim objControl As Object

        ' Separate If blocks rather than ElseIf, so an item that matches more than one type test
        ' gets each matching reset. Types not tested here are left as they are.
        For Each objControl In m_controls

            If TypeOf objControl Is TextBox Then
                CType(objControl, TextBox).Text = ""
            End If

            If TypeOf objControl Is RichTextBox Then
                CType(objControl, RichTextBox).Clear()
            End If

            If TypeOf objControl Is CheckBox Then
                CType(objControl, CheckBox).Checked = False
            End If

            If TypeOf objControl Is ComboBox Then
                CType(objControl, ComboBox).SelectedIndex = -1
            End If

            If TypeOf objControl Is ToolStripComboBox Then
                CType(objControl, ToolStripComboBox).SelectedIndex = -1
            End If

            If TypeOf objControl Is DateTimePicker Then
                ' Sets the picker to the shared gdteNull value. A DateTimePicker raises
                ' ArgumentOutOfRangeException if that value is outside its MinDate/MaxDate.
                CType(objControl, DateTimePicker).Value = gdteNull
            End If

            If TypeOf objControl Is ListBox Then
                CType(objControl, ListBox).Items.Clear()
            End If

            If TypeOf objControl Is ctlListBoxPlus Then
                CType(objControl, ctlListBoxPlus).Items.Clear()
            End If

            If TypeOf objControl Is NumericUpDown Then
                ' Raises ArgumentOutOfRangeException if 0 is outside the control's Minimum to
                ' Maximum range.
                CType(objControl, NumericUpDown).Value = 0
            End If

        Next

        mstrWarningMessage = ""

        ' Reset after the loop, so the form ends with no save pending whatever the clearing
        ' changed.
        mcSaveReq.SaveRequired = False

    End Sub

    Public Sub DisableControls()

        DisableControls("")

    End Sub

    Public Sub DisableControls(ByVal pstrParent As String)

        Dim objControl As Object

        For Each objControl In m_controls

            ' Input controls also get a ButtonFace background to look read-only. Labels, check
            ' boxes and buttons are only disabled.
            If TypeOf objControl Is TextBox Then
                CType(objControl, TextBox).Enabled = False
                CType(objControl, TextBox).BackColor = SystemColors.ButtonFace
            End If

            If TypeOf objControl Is RichTextBox Then
                CType(objControl, RichTextBox).Enabled = False
                CType(objControl, RichTextBox).BackColor = SystemColors.ButtonFace
            End If

            ' UpDownBase covers both NumericUpDown and DomainUpDown.
            If TypeOf objControl Is UpDownBase Then
                CType(objControl, UpDownBase).Enabled = False
                CType(objControl, UpDownBase).BackColor = SystemColors.ButtonFace
            End If

            If TypeOf objControl Is Label Then
                CType(objControl, Label).Enabled = False
            End If

            If TypeOf objControl Is CheckBox Then
                CType(objControl, CheckBox).Enabled = False
            End If

            If TypeOf objControl Is Button Then
                CType(objControl, Button).Enabled = False
            End If

            ' ToolStrip items are in the list only because ControlWalker adds them from each
            ' ToolStrip's Items.
            If TypeOf objControl Is ToolStripButton Then
                CType(objControl, ToolStripButton).Enabled = False
            End If

            If TypeOf objControl Is ToolStripSplitButton Then
                CType(objControl, ToolStripSplitButton).Enabled = False
            End If

            If TypeOf objControl Is ToolStripDropDownButton Then
                CType(objControl, ToolStripDropDownButton).Enabled = False
            End If

            If TypeOf objControl Is DateTimePicker Then
                CType(objControl, DateTimePicker).Enabled = False
                CType(objControl, DateTimePicker).BackColor = SystemColors.ButtonFace
            End If

            If TypeOf objControl Is ListBox Then
                CType(objControl, ListBox).Enabled = False
                CType(objControl, ListBox).BackColor = SystemColors.ButtonFace
            End If

            If TypeOf objControl Is ctlListBoxPlus Then
                CType(objControl, ctlListBoxPlus).Enabled = False
                CType(objControl, ctlListBoxPlus).BackColor = SystemColors.ButtonFace
            End If

            If TypeOf objControl Is ComboBox Then
                CType(objControl, ComboBox).Enabled = False
                CType(objControl, ComboBox).BackColor = SystemColors.ButtonFace
            End If

            If TypeOf objControl Is ToolStripComboBox Then
                CType(objControl, ToolStripComboBox).Enabled = False
                CType(objControl, ToolStripComboBox).BackColor = SystemColors.ButtonFace
            End If

        Next

    End Sub

    Public Sub EnableControls()

        Dim objControl As Object

        For Each objControl In m_controls

            If TypeOf objControl Is TextBox Then
                CType(objControl, TextBox).Enabled = True
                ' These two named text boxes are enabled but keep their current background instead
                ' of being reset to Window.
                If CType(objControl, TextBox).Name <> "txtDatesUsed" And _
                CType(objControl, TextBox).Name <> "txtSongTiming" Then
                    CType(objControl, TextBox).BackColor = SystemColors.Window
                End If
            End If

            If TypeOf objControl Is RichTextBox Then
                CType(objControl, RichTextBox).Enabled = True
                CType(objControl, RichTextBox).BackColor = SystemColors.Window
            End If

            If TypeOf objControl Is UpDownBase Then
                CType(objControl, UpDownBase).Enabled = True
                CType(objControl, UpDownBase).BackColor = SystemColors.Window
            End If

            If TypeOf objControl Is Label Then
                CType(objControl, Label).Enabled = True
            End If

            If TypeOf objControl Is CheckBox Then
                CType(objControl, CheckBox).Enabled = True
            End If

            If TypeOf objControl Is Button Then
                CType(objControl, Button).Enabled = True
            End If

            If TypeOf objControl Is ComboBox Then
                CType(objControl, ComboBox).Enabled = True
                CType(objControl, ComboBox).BackColor = SystemColors.Window
            End If

            If TypeOf objControl Is DateTimePicker Then
                CType(objControl, DateTimePicker).Enabled = True
                CType(objControl, DateTimePicker).BackColor = SystemColors.Window
            End If

            If TypeOf objControl Is ListBox Then
                CType(objControl, ListBox).Enabled = True
                CType(objControl, ListBox).BackColor = SystemColors.Window
            End If

            If TypeOf objControl Is ctlListBoxPlus Then
                CType(objControl, ctlListBoxPlus).Enabled = True
                CType(objControl, ctlListBoxPlus).BackColor = SystemColors.Window
            End If

        Next

    End Sub

    ''' <summary>
    ''' Passes the save-check object's state change on to this class's listeners unchanged.
    ''' </summary>
    Private Sub mcSaveReq_SaveStateChanged(ByVal pblnRequired As Boolean) Handles mcSaveReq.SaveStateChanged

        RaiseEvent SaveStateChanged(pblnRequired)

    End Sub

End Class
