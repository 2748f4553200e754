' Dialog that asks how an import should treat duplicate entries found in the import file, and
' reports the choice as a number. The caller sets Rosters before the form loads, because the Load
' handler reads it once to choose the wording. The caller reads Result after the form closes: 0
' means Prompt, 1 means Match and 2 means Overwrite.
Option Strict Off
Option Explicit On

Public Class frmImportMeetingQuestion
    Inherits frmBaseForm

    ''' <summary>
    ''' Holds the code of the button that closed the form. It stays 0 if the form is closed without
    ''' a button, which reads the same as Prompt.
    ''' </summary>
    Private mintReturn As Short
    ''' <summary>
    ''' When True, the roster wording is shown; when False, the meeting wording is shown.
    ''' </summary>
    Private mblnRosters As Boolean

    Public Property Rosters() As Boolean
        Get
            Rosters = mblnRosters
        End Get
        Set(ByVal Value As Boolean)
            mblnRosters = Value
        End Set
    End Property

    Public ReadOnly Property Result() As Short
        Get
            Result = mintReturn
        End Get
    End Property

    Private Sub cmdPrompt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrompt.Click
        mintReturn = 0
        Me.Close()
    End Sub

    Private Sub cmdMatch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMatch.Click
        mintReturn = 1
        Me.Close()
    End Sub

    Private Sub cmdOverwrite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOverwrite.Click
        mintReturn = 2
        Me.Close()
    End Sub

    Private Sub frmImportMeetingQuestion_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Rosters is read only here, so setting it after the form has loaded has no effect on the
        ' text.
        If Rosters = False Then
            With lblInfo
                .Text = "When importing meetings, you have three options if duplicate songs or contacts are found in the meeting file:" & Environment.NewLine & Environment.NewLine & _
                        "Click on the Overwrite button to overwrite all songs and contacts in the database with the entries in the import file. " & Environment.NewLine & Environment.NewLine & _
                        "Click on the Match button to assume that any match for songs or contacts is correct." & Environment.NewLine & Environment.NewLine & _
                        "Click on the Prompt button to review each song or contact match prior to saving."
            End With
        Else
            With lblInfo
                .Text = "When importing rosters, you have three options if duplicate contacts are found in the roster file:" & Environment.NewLine & Environment.NewLine & _
                        "Click on the Overwrite button to overwrite all contacts in the database with the entries in the import file. " & Environment.NewLine & Environment.NewLine & _
                        "Click on the Match button to assume that any match for contacts is correct." & Environment.NewLine & Environment.NewLine & _
                        "Click on the Prompt button to review each contact match prior to saving."
            End With
            ' Only the roster case changes the window title.
            Me.Text = "Import Rosters"
        End If


    End Sub
End Class
