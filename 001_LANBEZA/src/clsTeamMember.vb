''' <summary>
''' Links one contact to a meeting in a role, and sorts members by Sequence. Both XML writers and
''' DisplayText load the contact from ContactID on every call, so ContactID must be set before any
''' of them is used. SaveRecord stores only the four integer fields as a MeetingTeam row.
''' </summary>
Public Class clsTeamMember
    Implements IComparable
    Public ContactName As String
    Public ContactID As Integer
    Public Role As String
    Public RoleID As Integer
    Public Sequence As Integer
    Public MeetingID As Integer
    Public Sub TeamMemberXML(ByVal outfile As IO.StreamWriter, ByVal pblnIncludeFiles As Boolean)
        'Write the member node
        outfile.WriteLine("<member>")
        outfile.WriteLine("<role>" & XMLFix(Role) & "</role>")
        Dim aContact As New clsContact
        aContact.LoadRecord(ContactID)
        ' The contact's own nodes are nested inside member, before the closing tag below.
        aContact.ContactXML(outfile, pblnIncludeFiles)
        'End of member node
        outfile.WriteLine("</member>")
    End Sub
    Public Sub XML(ByVal xwriter As System.Xml.XmlWriter, ByVal pblnIncludeFiles As Boolean)
        'Write the member node
        xwriter.WriteStartElement("member")
        ' WriteElementString escapes the text itself, so Role needs no XMLFix on this path.
        xwriter.WriteElementString("role", Role)
        Dim aContact As New clsContact
        aContact.LoadRecord(ContactID)
        aContact.XML(xwriter, pblnIncludeFiles)
        xwriter.WriteEndElement()
    End Sub
    Public Overridable Function SaveRecord() As Boolean
        ' Role and ContactName are not stored; Role is only kept in RoleID.
        DBExecute("insert into MeetingTeam (MeetingID, ContactID, RoleID, Sequence) VALUES (" & _
                MeetingID.ToString & ", " & _
                ContactID.ToString & ", " & _
                RoleID.ToString & ", " & _
                Sequence.ToString & ")")
        Return True
    End Function

    Public Overridable ReadOnly Property DisplayText As String
        Get
            Dim aContact As New clsContact
            aContact.LoadRecord(ContactID)
            ' With Role "Chair", this gives the display name followed by " (Chair)".
            Return aContact.DisplayName & " (" & Role & ")"
        End Get
    End Property

    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        ' Nothing fails this check too, so it throws rather than sorting first.
        If Not TypeOf obj Is clsTeamMember Then
            Throw New Exception("Object is not clsTeamMember")
        End If
        Dim item As clsTeamMember = obj
        ' Ascending order: Sequence 2 against 5 gives a negative value, so 2 sorts first.
        Dim retValue As Integer = Sequence.CompareTo(item.Sequence)

        If retValue = 0 Then
            retValue = Sequence.CompareTo(item.Sequence)
        End If

        Return retValue
    End Function

End Class
