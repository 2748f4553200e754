Imports System.Data.SQLite
Imports System.Xml
''' <summary>
''' The group titles of one record (RecordType "SONG", "MEETING", "CONTACT" or "RESOURCE" and
''' RecordID), kept in the GroupItems table (GroupTitle, [Type], ItemID); the titles themselves are
''' listed per type in GroupTitles. A record list uses one, with no record, as its groups filter.
''' </summary>
Public Class clsGrouping

    Private mstrRecordType As String = ""
    Private mintRecordID As Integer

    ''' <summary>
    ''' The group titles. Entries may be empty (a derived loader sets one empty entry when the
    ''' record has no groups); empty entries are skipped everywhere.
    ''' </summary>
    Protected Groups() As String = New String() {}

    ''' <summary>
    ''' The kind of record, as stored in GroupItems.[Type] (upper case, e.g. "SONG").
    ''' </summary>
    Public Property RecordType() As String
        Get
            Return mstrRecordType
        End Get
        Set(ByVal value As String)
            mstrRecordType = value
        End Set
    End Property

    ''' <summary>
    ''' The ID of the record the groups belong to.
    ''' </summary>
    Public Property RecordID() As Integer
        Get
            Return mintRecordID
        End Get
        Set(ByVal value As Integer)
            mintRecordID = value
        End Set
    End Property

    ''' <summary>
    ''' The number of groups held; 0 when none.
    ''' </summary>
    Public ReadOnly Property TotalGroups() As Integer
        Get
            Return GroupArray.Length
        End Get
    End Property

    ''' <summary>
    ''' The group titles joined with "|", e.g. "Choir|Easter".
    ''' </summary>
    Public ReadOnly Property GroupList() As String
        Get
            Return String.Join("|", GroupArray)
        End Get
    End Property

    ''' <summary>
    ''' The groups as hand-built XML: "&lt;groups&gt;", one "&lt;groupTitle&gt;" line a group,
    ''' "&lt;/groups&gt;", each on its own line.
    ''' </summary>
    Public ReadOnly Property GroupXML() As String
        Get
            Dim sbXML As New System.Text.StringBuilder

            sbXML.AppendLine("<groups>")
            For Each strGroup As String In GroupArray
                sbXML.AppendLine("<groupTitle>" & XMLFix(strGroup) & "</groupTitle>")
            Next
            sbXML.AppendLine("</groups>")
            Return sbXML.ToString
        End Get
    End Property

    ''' <summary>
    ''' Adds a group title, unless the record already has it.
    ''' </summary>
    Public Sub AddGroup(ByVal pstrGroup As String)
        If pstrGroup = "" Or HasGroup(pstrGroup) Then Exit Sub
        If Groups Is Nothing Then Groups = New String() {}
        ReDim Preserve Groups(Groups.Length)
        Groups(Groups.Length - 1) = pstrGroup
    End Sub

    ''' <summary>
    ''' Removes a group title, if the record has it.
    ''' </summary>
    Public Sub DeleteGroup(ByVal pstrGroup As String)
        Dim lstGroups As New List(Of String)(GroupArray)

        lstGroups.Remove(pstrGroup)
        Groups = lstGroups.ToArray
    End Sub

    ''' <summary>
    ''' Removes every group title.
    ''' </summary>
    Public Sub ClearGroups()
        Groups = New String() {}
    End Sub

    ''' <summary>
    ''' Returns a group title by its position, 0 to TotalGroups - 1; "" outside that range.
    ''' </summary>
    Public Function GetGroup(ByVal pintIndex As Integer) As String
        Dim astrGroups() As String = GroupArray

        If pintIndex < 0 Or pintIndex >= astrGroups.Length Then Return ""
        Return astrGroups(pintIndex)
    End Function

    ''' <summary>
    ''' True when the record has the group title.
    ''' </summary>
    Public Function HasGroup(ByVal pstrGroup As String) As Boolean
        Return Array.IndexOf(GroupArray, pstrGroup) >= 0
    End Function

    ''' <summary>
    ''' Writes the groups through an XmlWriter: the same elements as GroupXML.
    ''' </summary>
    Public Sub XML(ByVal xwriter As XmlWriter)
        xwriter.WriteStartElement("groups")
        For Each strGroup As String In GroupArray
            xwriter.WriteElementString("groupTitle", strGroup)
        Next
        xwriter.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Load the groups of a record from GroupItems, sorted without regard to case.
    ''' </summary>
    ''' <param name="pstrType">Type of record; "" keeps RecordType</param>
    ''' <param name="pintRecordID">ID of the record; 0 keeps RecordID</param>
    ''' <returns>True when a record was named</returns>
    Public Overridable Function LoadRecords(ByVal pstrType As String, ByVal pintRecordID As Integer) As Boolean
        Dim sqlCommand As SQLiteCommand
        Dim sdrGroupings As SQLiteDataReader
        Dim lstGroups As New List(Of String)

        If pstrType <> "" Then mstrRecordType = pstrType
        If pintRecordID <> 0 Then mintRecordID = pintRecordID
        Groups = New String() {}
        If mstrRecordType = "" Or mintRecordID = 0 Then Return False

        If DBConnect(True) = False Then Return False
        If ConnectionObject.State <> ConnectionState.Open Then ConnectionObject.Open()

        sqlCommand = New SQLiteCommand("select GroupTitle from GroupItems where [Type] = @type and ItemID = @id order by lower(GroupTitle)", ConnectionObject)
        sqlCommand.Parameters.Add(New SQLiteParameter("@type", mstrRecordType))
        sqlCommand.Parameters.Add(New SQLiteParameter("@id", mintRecordID))
        sdrGroupings = sqlCommand.ExecuteReader()
        While sdrGroupings.Read
            lstGroups.Add(sdrGroupings("GroupTitle").ToString)
        End While
        sdrGroupings.Close()
        sqlCommand.Dispose()

        Groups = lstGroups.ToArray
        Return True
    End Function

    ''' <summary>
    ''' Save the groups of the record to GroupItems, replacing the rows it had. Set RecordType
    ''' and RecordID first.
    ''' </summary>
    ''' <returns>True when saved</returns>
    Public Overridable Function SaveRecords() As Boolean
        Dim sqlCommand As SQLiteCommand

        If mstrRecordType = "" Or mintRecordID = 0 Then Return False
        If DBConnect(True) = False Then Return False
        If ConnectionObject.State <> ConnectionState.Open Then ConnectionObject.Open()

        sqlCommand = New SQLiteCommand("delete from GroupItems where [Type] = @type and ItemID = @id", ConnectionObject)
        sqlCommand.Parameters.Add(New SQLiteParameter("@type", mstrRecordType))
        sqlCommand.Parameters.Add(New SQLiteParameter("@id", mintRecordID))
        sqlCommand.ExecuteNonQuery()
        sqlCommand.Dispose()

        For Each strGroup As String In GroupArray
            sqlCommand = New SQLiteCommand("insert into GroupItems (GroupTitle, [Type], ItemID) values (@title, @type, @id)", ConnectionObject)
            sqlCommand.Parameters.Add(New SQLiteParameter("@title", strGroup))
            sqlCommand.Parameters.Add(New SQLiteParameter("@type", mstrRecordType))
            sqlCommand.Parameters.Add(New SQLiteParameter("@id", mintRecordID))
            sqlCommand.ExecuteNonQuery()
            sqlCommand.Dispose()
        Next

        Return True
    End Function

    ''' <summary>
    ''' Read the groups from an XML extract (the inside of "&lt;groups&gt;": one
    ''' "&lt;groupTitle&gt;" a group). Titles not yet listed in GroupTitles are added there. The
    ''' groups are saved with the record's SaveRecords.
    ''' </summary>
    ''' <param name="pstrData">XML extract</param>
    ''' <param name="pstrType">Type of record; "" keeps RecordType</param>
    ''' <returns>True when the extract was read</returns>
    Public Overridable Function ProcessXML(ByVal pstrData As String, ByVal pstrType As String) As Boolean
        Dim strGroups As String

        If pstrType <> "" Then mstrRecordType = pstrType

        If pstrData.Contains("<groupTitle>") Then
            ' Each closing tag becomes a line break and opening tags are removed.
            strGroups = pstrData.Replace("<groupTitle>", "").Replace("</groupTitle>", Environment.NewLine)
            If CheckArrayLength(strGroups, 255) = False Then Return False
            For Each strGroup As String In SplitEx(strGroups, Environment.NewLine)
                strGroup = strGroup.Trim
                If strGroup <> "" Then
                    AddNewGroup(mstrRecordType, strGroup)
                    AddGroup(strGroup)
                End If
            Next
        End If

        Return True
    End Function

    ''' <summary>
    ''' The non-empty group titles.
    ''' </summary>
    Private Function GroupArray() As String()
        If Groups Is Nothing Then Return New String() {}
        Return Array.FindAll(Groups, Function(s) s IsNot Nothing AndAlso s <> "")
    End Function
End Class
