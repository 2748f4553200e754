''' <summary>
''' A dialog for resolving a clash between an item already in the database and one being added. The
''' caller fills ExistingItem and NewItem with the two texts, sets Section so the labels and buttons
''' name the right kind of item, may preset RememberChoice, and then shows the form. Each of the
''' four buttons stores its response code in mintReturn and closes the form. Once the form has
''' closed, the caller reads ReturnValue and RememberChoice.
''' </summary>
Public Class frmDataConflict
    Inherits LANBEZA.frmBaseForm
    ''' <summary>
    ''' Starts at -1, so closing the form without pressing Keep existing, Overwrite or Keep both
    ''' (for example with the window's close box) reports a cancel.
    ''' </summary>
    Private mintReturn As Integer = -1 'contains user response

    ''' <summary>
    ''' Returns the users response:<para>
    ''' 1 = keep existing</para><para>
    ''' 2 = keep new</para><para>
    ''' 3 = keep both</para><para>
    ''' -1 = cancel</para>
    ''' </summary>
    ''' <remarks>Defaults to -1</remarks>
    Public ReadOnly Property ReturnValue() As Integer
        Get
            ' Only meaningful after the form has closed; before any button is pressed it still
            ' holds the -1 default.
            ReturnValue = mintReturn
        End Get
    End Property
    ''' <summary>
    ''' Sets the existing song text
    ''' </summary>
    Public WriteOnly Property ExistingItem() As String
        Set(ByVal Value As String)
            ' Writes straight into the text box with nothing stored separately, so it must be set
            ' before the form is shown for the user to compare the two items.
            txtExisting.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' Sets the new song text
    ''' </summary>
    Public WriteOnly Property NewItem() As String
        Set(ByVal Value As String)
            ' Same as ExistingItem, but fills the box for the item being added.
            txtNew.Text = Value

        End Set
    End Property
    Public Property RememberChoice() As Boolean
        Get
            ' Reads and writes the check box directly, so the caller should read it after the
            ' dialog closes to get what the user left ticked.
            RememberChoice = chkRemember.Checked
        End Get
        Set(ByVal value As Boolean)
            chkRemember.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Sets the form's labels to show the diff elements
    ''' </summary>
    Friend WriteOnly Property Section() As ListTypes
        Set(ByVal Value As ListTypes)
            ' Only the six listed ListTypes values change the texts; any other value leaves the
            ' labels and buttons as they were.
            Select Case Value
                Case ListTypes.SongList
                    lblMessage.Text = "There is a song in the database with the same name as the song you are trying to add."
                    lblExisting.Text = "Existing song"
                    lblNew.Text = "New song"
                    cmdKeepExisting.Text = "Keep existing song and ignore new song"
                    cmdOverwrite.Text = "Keep new song and overwrite existing song"
                    cmdKeepBoth.Text = "Keep both songs"
                Case ListTypes.MeetingList
                    lblMessage.Text = "There is a meeting in the database with the date as the meeting you are trying to add."
                    lblExisting.Text = "Existing meeting"
                    lblNew.Text = "New meeting"
                    cmdKeepExisting.Text = "Keep existing meeting and ignore new meeting"
                    cmdOverwrite.Text = "Keep new meeting and overwrite existing meeting"
                    cmdKeepBoth.Text = "Keep both meetings"
                Case ListTypes.ContactList
                    lblMessage.Text = "There is a contact in the database with the same name as the contact you are trying to add."
                    lblExisting.Text = "Existing contact"
                    lblNew.Text = "New contact"
                    cmdKeepExisting.Text = "Keep existing contact and ignore new contact"
                    cmdOverwrite.Text = "Keep new contact and overwrite existing contact"
                    cmdKeepBoth.Text = "Keep both contacts"
                Case ListTypes.ResourceList
                    lblMessage.Text = "There is a resource in the database with the same description and type as the resource you are trying to add."
                    lblExisting.Text = "Existing resource"
                    lblNew.Text = "New resource"
                    cmdKeepExisting.Text = "Keep existing resource and ignore new resource"
                    cmdOverwrite.Text = "Keep new resouce and overwrite existing resource"
                    cmdKeepBoth.Text = "Keep both resources"
                Case ListTypes.RosterList
                    lblMessage.Text = "There is a roster in the database with the same name as the roster you are trying to add."
                    lblExisting.Text = "Existing roster"
                    lblNew.Text = "New roster"
                    cmdKeepExisting.Text = "Keep existing roster and ignore new roster"
                    cmdOverwrite.Text = "Keep new roster and overwrite existing roster"
                    cmdKeepBoth.Text = "Keep both rosters"
                    ' For rosters the Keep both button is hidden, so a roster conflict can only
                    ' end as 1, 2 or -1, never 3.
                    cmdKeepBoth.Visible = False
                Case ListTypes.CustomMessagesList
                    lblMessage.Text = "There is a custom message in the database with the same name as the custom message you are trying to add."
                    lblExisting.Text = "Existing custom message"
                    lblNew.Text = "New custom message"
                    cmdKeepExisting.Text = "Keep existing custom message and ignore new custom message"
                    cmdOverwrite.Text = "Keep new custom message and overwrite existing custom message"
                    cmdKeepBoth.Text = "Keep both custom messages"
                    ' Custom messages also hide Keep both, limiting the answer to keep existing,
                    ' overwrite or cancel.
                    cmdKeepBoth.Visible = False
            End Select
        End Set
    End Property
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        'cancel
        mintReturn = -1
        ' The code is set before Close so it is already in place when the caller reads ReturnValue
        ' after the dialog ends.
        Me.Close()
    End Sub

    Private Sub cmdKeepBoth_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeepBoth.Click
        'keep both items
        mintReturn = 3
        ' 3 tells the caller to keep both items; this is only reachable where Section left the
        ' button visible.
        Me.Close()
    End Sub

    Private Sub cmdKeepExisting_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeepExisting.Click
        'keep existing item only
        mintReturn = 1
        ' 1 tells the caller to ignore the new item and leave the existing one unchanged.
        Me.Close()
    End Sub

    Private Sub cmdOverwrite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOverwrite.Click
        'overwrite existing with new item
        mintReturn = 2
        ' 2 tells the caller to replace the existing item with the new one.
        Me.Close()
    End Sub

End Class
