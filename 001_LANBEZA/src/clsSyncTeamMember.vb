''' <summary>
''' A team assignment from the sync feed, stored in _sync_MeetingTeam.
''' </summary>
Public Class clsSyncTeamMember
   Inherits LANBEZA.clsTeamMember

#Region "Constructor"
   Public Sub New()
      MyBase.New()

   End Sub
#End Region

   ''' <summary>
   ''' Always inserts a new row, never updates, and returns True whenever no exception is raised.
   ''' </summary>
   Public Overrides Function SaveRecord() As Boolean
      ' **************************************************************
      ' Purpose: Save data to database
      '
      ' Parameters:
      '
      ' Returns: True if successful save
      '
      ' Modification history:
      '
      ' Date     Reason
      ' 13/06/07 Rewrote
      ' **************************************************************
      Dim mstrClause As String

      ' Execute (run) the SQL
      mstrClause = "insert into _sync_MeetingTeam (MeetingID, ContactID, RoleID, Sequence) VALUES " & _
                      "(" & MeetingID.ToString & ", " & ContactID.ToString & ", " & RoleID.ToString & ", " & Sequence.ToString & ")"
      DBExecute(mstrClause)

      Return True
   End Function

   ''' <summary>
   ''' Overwrites ContactID and RoleID in place. Calling it twice would treat the local IDs as sync
   ''' IDs. Contacts are matched by SyncID and roles by Description.
   ''' </summary>
   Public Sub LoadLocalValues()
      ' Get the local version IDs for the draggage from the sync version IDs.
      Dim mstrClause As String = "select Contacts.ID from Contacts where SyncID = (select A.SyncID from _sync_Contacts as A where A.ID = " & ContactID & ")"

      ContactID = ValInt(ReturnKeyValue(mstrClause))

      mstrClause = "select RoleTypes.ID from RoleTypes where Description = (select A.Description from _sync_RoleTypes as A where A.ID = " & RoleID & ")"

      RoleID = ValInt(ReturnKeyValue(mstrClause))
   End Sub
#Region "Properties"
   ''' <summary>
   ''' Each read loads the contact from the database.
   ''' </summary>
   Public Overrides ReadOnly Property DisplayText() As String
      Get
         Dim mclsContact As New clsSyncContact
         Dim mstrText As String

         mclsContact.LoadRecord(ContactID)

         mstrText = mclsContact.DisplayName & " (" & Role & ")"

         Return mstrText
      End Get
   End Property
#End Region

End Class
