''' <summary>
''' A dialog that takes a group title and the sections it applies to, then adds that title as a
''' group once per checked section. A caller can preselect a section through Section and read the
''' entered title through NewGroup; cmdOK_Click validates first and sets DialogResult to OK only
''' after the groups are added.
''' </summary>
Public Class frmAddGroup

    ''' <summary>
    ''' Only ticks the matching box and never clears the others; an unmatched value changes nothing.
    ''' </summary>
    Friend WriteOnly Property Section() As ListTypes
        Set(ByVal value As ListTypes)
            Select Case value
                Case ListTypes.SongList
                    chkSongs.Checked = True
                Case ListTypes.MeetingList
                    chkMeetings.Checked = True
                Case ListTypes.ContactList
                    chkContacts.Checked = True
                Case ListTypes.ResourceList
                    chkResources.Checked = True
            End Select
        End Set
    End Property

    Public ReadOnly Property NewGroup() As String
        Get
            Return txtGroupTitle.Text
        End Get
    End Property

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Dim FoundError As Boolean = False
        ErrorProvider1.Clear()

        ' Only checked when a title exists, so an empty title alone shows just the title error.
        If chkSongs.Checked = False And chkMeetings.Checked = False And _
            chkContacts.Checked = False And chkResources.Checked = False And _
            txtGroupTitle.Text <> "" Then
            ErrorProvider1.SetError(chkSongs, "You must select the sections that this group will be available for.")
            ErrorProvider1.SetIconAlignment(chkSongs, ErrorIconAlignment.TopLeft)
            FoundError = True
        End If

        If txtGroupTitle.Text = "" Then
            ErrorProvider1.SetError(lblErrorHold, "You must enter a group title.")
            ErrorProvider1.SetIconAlignment(lblErrorHold, ErrorIconAlignment.MiddleLeft)
            FoundError = True
        End If

        If FoundError Then Exit Sub

        ' Each checked section gets its own AddNewGroup call with the same title; Songs plus
        ' Contacts gives two calls.
        If chkSongs.Checked Then
            AddNewGroup("SONG", txtGroupTitle.Text)
        End If

        If chkMeetings.Checked Then
            AddNewGroup("MEETING", txtGroupTitle.Text)
        End If

        If chkContacts.Checked Then
            AddNewGroup("CONTACT", txtGroupTitle.Text)
        End If

        If chkResources.Checked Then
            AddNewGroup("RESOURCE", txtGroupTitle.Text)
        End If

        ' Left unset on any error, so the dialog stays open for correction.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub
End Class
