''' <summary>
''' One entry of a contact's meeting history: a meeting the contact was on the team of, its date
''' and the role taken. Filled by clsContact.LoadRecord from MeetingTeam, shown in the contact
''' pane's activity list (the item value is the meeting ID).
''' </summary>
Public Class clsActivity
    Private mintMeetingID As Integer
    Private mdteActivityDate As Date
    Private mstrRole As String = ""

    ''' <summary>
    ''' ID of the meeting (Meetings.ID) the contact served in.
    ''' </summary>
    Public Property MeetingID() As Integer
        Get
            Return mintMeetingID
        End Get
        Set(ByVal value As Integer)
            mintMeetingID = value
        End Set
    End Property

    ''' <summary>
    ''' Date of that meeting.
    ''' </summary>
    Public Property ActivityDate() As Date
        Get
            Return mdteActivityDate
        End Get
        Set(ByVal value As Date)
            mdteActivityDate = value
        End Set
    End Property

    ''' <summary>
    ''' Description of the role (RoleTypes.Description) taken in that meeting.
    ''' </summary>
    Public Property Role() As String
        Get
            Return mstrRole
        End Get
        Set(ByVal value As String)
            mstrRole = value
        End Set
    End Property

End Class
