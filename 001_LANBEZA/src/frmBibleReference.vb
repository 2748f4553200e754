''' <summary>
''' Shows a Bible passage as rich text and lets the user switch translations. BibleReference must be
''' set before the form loads, because setting it renders the passage and records the description
''' that Load preselects in the list. Each list change re-renders the same reference with the chosen
''' Bible's abbreviation.
''' </summary>
Public Class frmBibleReference
    Private mstrReference As String
    Private mstrBible As String = ""

    Public WriteOnly Property BibleReference() As String
        Set(ByVal Value As String)
            mstrReference = Value
            rtfBible.Rtf = modBible.ProcessReference(mstrReference, True, False, "", True, False)
            mstrBible = modBible.CurrentBibleDescription
        End Set
    End Property


    Private Sub cmdOK_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdOK.Click

        Close()

    End Sub

    Private Sub frmBibleReference_Load(sender As Object, e As EventArgs) Handles Me.Load
        PopulateBibleList(Me.cboBibleList)
        If mstrBible <> "" Then
            Me.cboBibleList.Text = mstrBible
        End If
    End Sub

    Private Sub cboBibleList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBibleList.SelectedIndexChanged
        Me.rtfBible.Clear()
        Me.rtfBible.Rtf = modBible.ProcessReference(mstrReference, True, False, BibleAbbreviation(Me.cboBibleList.Text), True, False)
        ' Storing the chosen description makes it the starting Bible when a reference is next set.
        modBible.CurrentBibleDescription = Me.cboBibleList.Text
    End Sub
End Class
