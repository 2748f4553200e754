''' <summary>
''' A dialog for choosing what to do when an item being added clashes with records of the same kind
''' already in the database. The caller sets Section to pick the wording and record type,
''' ExistingItemQuery to fill the grid from SQLite, and NewItem to show the incoming item. Selecting
''' a grid row loads that record through the matching class and shows its key information. After the
''' form closes, the caller reads ReturnValue for the chosen action and ReturnID for the last
''' selected record. Setting Section before ExistingItemQuery lets the selection raised during
''' binding load the right record type.
''' </summary>
Public Class frmDataConflictMulti
  Inherits LANBEZA.frmBaseForm
  Private mintSection As ListTypes
  ''' <summary>
  ''' Action code for the caller: -1 cancel, 1 keep existing, 2 overwrite, 3 keep both; it stays 0
  ''' if the form is closed without pressing any of these buttons.
  ''' </summary>
  Private mintReturn As Integer
  Private msQuery As String
  ''' <summary>
  ''' Id taken from the hidden first column of the current grid row; it stays 0 until a row becomes
  ''' current.
  ''' </summary>
  Private miSelectedID As Integer

 Public ReadOnly Property ReturnID() As Integer
 Get
  ReturnID = miSelectedID

 End Get
 End Property
 Public ReadOnly Property ReturnValue() As Integer 
  Get
   ReturnValue = mintReturn
  End Get
 End Property
 ''' <summary>
 ''' The query runs as soon as it is assigned, and its first column must be the record id. That
 ''' column is hidden and read as the id on selection; for example, "SELECT ID, Name ..." shows only
 ''' Name.
 ''' </summary>
 Public WriteOnly Property ExistingItemQuery() As String
  Set(ByVal value As String)
   msQuery = value
   Dim oData As New DataSet
   Dim DBCMD As New SQLite.SQLiteConnection(DBConnectionString)
   Dim DBDA As SQLite.SQLiteDataAdapter

   Try
    DBCMD.Open()

    DBDA = New SQLite.SQLiteDataAdapter(msQuery, DBCMD)
    DBDA.Fill(oData)
   Finally
    If DBDA IsNot Nothing Then DBDA.Dispose()
    ' The connection is closed even when Fill throws, and the exception then leaves the setter
    ' before the grid is bound.
    DBCMD.Close()
   End Try

   ' Only the first result table is shown, and binding it can raise SelectionChanged and so fill
   ' the existing-item box.
   grdData.DataSource = oData.Tables(0)
   grdData.Columns(0).Visible = False

  End Set
 End Property
 Public WriteOnly Property NewItem() As String
  Set(ByVal value As String)
   txtNew.Text = value
  End Set
 End Property


 Friend WriteOnly Property Section() As ListTypes

  Set(ByVal value As ListTypes)
   mintSection = value
   ' Any section not listed here keeps the designer's label and button text.
   Select Case value
    Case ListTypes.SongList
     lblMessage.Text = "There are songs in the database with the same name as the song you are trying to add."
     lblExisting.Text = "Selected song"
     lblExistingGrid.Text = "Existing songs"
     lblNew.Text = "New song"
     cmdKeepExisting.Text = "Keep existing songs, use selected song and ignore new song"
     cmdOverwrite.Text = "Keep new song and overwrite selected song"
     cmdKeepBoth.Text = "Keep all songs"

    Case ListTypes.MeetingList
     lblMessage.Text = "There are meetings in the database with the date as the meeting you are trying to add."
     lblExisting.Text = "Selected meeting"
     lblExistingGrid.Text = "Existing meetings"
     lblNew.Text = "New meeting"
     cmdKeepExisting.Text = "Keep existing meetings, use selected meeting and ignore new meeting"
     cmdOverwrite.Text = "Keep new meeting and overwrite selected meeting"
     cmdKeepBoth.Text = "Keep all meetings"

    Case ListTypes.ContactList
     lblMessage.Text = "There are contacts in the database with the same name as the contact you are trying to add."
     lblExisting.Text = "Selected contact"
     lblExistingGrid.Text = "Existing contacts"
     lblNew.Text = "New contact"
     cmdKeepExisting.Text = "Keep existing contacts, use selected contact and ignore new contact"
     cmdOverwrite.Text = "Keep new contact and overwrite selected contact"
     cmdKeepBoth.Text = "Keep all contacts"

    Case ListTypes.ResourceList
     lblMessage.Text = "There are resources in the database with the same description and type as the resource you are trying to add."
     lblExisting.Text = "Selected resource"
     lblExistingGrid.Text = "Existing resources"
     lblNew.Text = "New resource"
     cmdKeepExisting.Text = "Keep existing resources, use selected resource and ignore new resource"
     cmdOverwrite.Text = "Keep new resource and overwrite selected resource"
     cmdKeepBoth.Text = "Keep all resources"

    Case ListTypes.RosterList
     lblMessage.Text = "There are rosters in the database with the same name as the roster you are trying to add."
     lblExisting.Text = "Selected roster"
     lblExistingGrid.Text = "Existing rosters"
     lblNew.Text = "New roster"
     cmdKeepExisting.Text = "Keep existing rosters, use selected roster and ignore new roster"
     cmdOverwrite.Text = "Keep new roster and overwrite selected roster"
     cmdKeepBoth.Text = "Keep all rosters"
     ' For rosters and custom messages the keep-all button is hidden, so only keep existing,
     ' overwrite or cancel can be chosen.
     cmdKeepBoth.Visible = False
    Case ListTypes.CustomMessagesList
     lblMessage.Text = "There are custom messages in the database with the same name as the custom message you are trying to add."
     lblExisting.Text = "Selected custom message"
     lblExistingGrid.Text = "Existing custom messages"
     lblNew.Text = "New custom message"
     cmdKeepExisting.Text = "Keep existing custom messages, use selected custom message and ignore new custom message"
     cmdOverwrite.Text = "Keep new custom message and overwrite selected custom message"
     cmdKeepBoth.Text = "Keep all custom messages"
     cmdKeepBoth.Visible = False

   End Select
  End Set
 End Property

 Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
  ' -1 marks an explicit cancel, which the caller can tell apart from the 0 left when the form is
  ' closed another way.
  mintReturn = -1
  Me.Close()
 End Sub

 Private Sub cmdKeepBoth_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeepBoth.Click
  mintReturn = 3
  Me.Close()
 End Sub
 Private Sub cmdKeepExisting_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeepExisting.Click
  'Keep existing
  mintReturn = 1
  Me.Close()

 End Sub

 Private Sub cmdOverwrite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOverwrite.Click
  'Overwrite
  mintReturn = 2
  Me.Close()

 End Sub

 Private Sub grdData_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdData.SelectionChanged
  ' Binding the grid can raise this before any row is current.
  If grdData.CurrentRow Is Nothing Then Exit Sub
  ' The id is read before the section switch, so ReturnID tracks the selection even when no case
  ' below matches.
  miSelectedID = CInt(grdData.CurrentRow.Cells(0).Value)

  ' Each case builds the matching record object, loads it by id and copies its KeyInformation, so
  ' the existing-item box always follows the grid. Rosters load through LoadRecords rather than
  ' LoadRecord, and an unlisted section leaves the box unchanged.
  Select Case mintSection
   Case ListTypes.SongList
    Dim oSong As New clsSong
    oSong.LoadRecord(miSelectedID)
    txtExisting.Text = oSong.KeyInformation
    oSong = Nothing

   Case ListTypes.MeetingList
    Dim oMeeting As New clsMeeting
    oMeeting.LoadRecord(miSelectedID)
    txtExisting.Text = oMeeting.KeyInformation
    oMeeting = Nothing

   Case ListTypes.ContactList
    Dim oContact As New clsContact
    oContact.LoadRecord(miSelectedID)
    txtExisting.Text = oContact.KeyInformation
    oContact = Nothing

   Case ListTypes.ResourceList
    Dim oResource As New clsResource
    oResource.LoadRecord(miSelectedID)
    txtExisting.Text = oResource.KeyInformation
    oResource = Nothing

   Case ListTypes.RosterList
    Dim oRoster As New clsRoster
    oRoster.LoadRecords(miSelectedID)
    txtExisting.Text = oRoster.KeyInformation
    oRoster = Nothing
   Case ListTypes.CustomMessagesList
    Dim oCustomMessage As New clsCustomMessage
    oCustomMessage.LoadRecord(miSelectedID)
    txtExisting.Text = oCustomMessage.KeyInformation
    oCustomMessage = Nothing

  End Select

 End Sub
End Class
