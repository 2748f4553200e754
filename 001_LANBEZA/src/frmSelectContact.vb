''' <summary>
''' Dialog that lets the user tick the contacts to use, for example the contacts who hold a
''' resource. SelectedContacts passes the contact IDs in and out, one ID per line.
''' </summary>
Public Class frmSelectContact

#Region " Private class-level variables "
    Private mstrSelectedContacts As String = ""
    Private mblnLoaded As Boolean = False
#End Region

    ''' <summary>
    ''' Contact IDs, one per line (Environment.NewLine between them). Set before ShowDialog to tick
    ''' those contacts; read after OK for the ticked contacts in list order.
    ''' </summary>
    Public Property SelectedContacts() As String
        Get
            If mblnLoaded Then
                Dim strList As String = ""
                For intCount As Integer = 0 To lstContacts.CheckedItems.Count - 1
                    strList &= IIf(strList <> "", System.Environment.NewLine, "").ToString & CType(lstContacts.CheckedItems(intCount), clsListItem).Value
                Next
                Return strList
            Else
                Return mstrSelectedContacts
            End If
        End Get
        Set(ByVal value As String)
            mstrSelectedContacts = IIf(value Is Nothing, "", value).ToString
            If mblnLoaded Then TickSelectedContacts()
        End Set
    End Property

    Private Sub frmSelectContact_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strIDs As String = ""

        ' Inactive contacts are listed only when they are already selected, so they can be removed.
        For Each strID As String In SplitEx(mstrSelectedContacts, System.Environment.NewLine)
            If ValInt(strID) <> 0 Then strIDs &= "," & ValInt(strID).ToString
        Next
        PopulateList("select " & INIFile.ContactListNameDisplay & " as ContactName, ID from Contacts where Active = -1" & _
                     If(strIDs <> "", " or ID in (" & strIDs.TrimStart(","c) & ")", "") & _
                     " order by lower(Surname), lower(FirstName)", lstContacts, "ID")
        mblnLoaded = True
        TickSelectedContacts()
    End Sub

    ''' <summary>
    ''' Ticks the listed contacts whose ID appears in mstrSelectedContacts and unticks the rest.
    ''' </summary>
    Private Sub TickSelectedContacts()
        Dim strIDs() As String = SplitEx(mstrSelectedContacts, System.Environment.NewLine)

        For intCount As Integer = 0 To lstContacts.Items.Count - 1
            lstContacts.SetItemChecked(intCount, Array.IndexOf(strIDs, CType(lstContacts.Items(intCount), clsListItem).Value) >= 0)
        Next
        If lstContacts.CheckedIndices.Count > 0 Then lstContacts.TopIndex = lstContacts.CheckedIndices(0)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        For intCount As Integer = 0 To lstContacts.Items.Count - 1
            lstContacts.SetItemChecked(intCount, False)
        Next
    End Sub

End Class
