' Shows one of three read-only lists, chosen in Load from properties the caller sets before the
' form is shown. A nonzero SongID lists the people who performed that song. A nonzero ContactID
' lists the songs that contact performed, or the resources the contact holds when ShowResources is
' true. Each view retitles the form, sets its width, column headings, list popup type and help
' keyword, then fills lstPerformed with clsListItem entries carrying display text and a related
' record ID, or a plain "(none)" string. The copy button turns the list and the visible headings
' into tab-separated clipboard text.
Option Strict Off
Option Explicit On
Imports System.Text

Public Class frmPerformed

    Private mintSongID As Integer
    Private mintContactID As Integer

    ''' <summary>
    ''' Chooses the resources list over the performed-songs list when a contact ID is given; the
    ''' song view ignores it.
    ''' </summary>
    Private mblnResource As Boolean

    Public Property ShowResources() As Boolean
        Get
            Return mblnResource
        End Get
        Set(ByVal value As Boolean)
            mblnResource = value
        End Set
    End Property

    Public Property ContactID() As Integer
        Get
            Return mintContactID
        End Get
        Set(ByVal Value As Integer)
            mintContactID = Value
        End Set
    End Property

    Public Property SongID() As Integer
        Get
            Return mintSongID
        End Get
        Set(ByVal Value As Integer)
            mintSongID = Value
        End Set
    End Property

    Private Sub frmPerformed_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim objSong As clsSong
        Dim objContact As clsContact
        Dim objResource As clsResource
        Dim objPerformedBy As clsPerformedBy
        Dim objPerformed As clsPerformed

        If mintSongID <> 0 Then

            'If songid passed then show people who have performed that song
            Me.Text = "Performed By"
            Me.Width = 440
            gcHelp.SetKeyword(Me.Name, "Form", "Song page")

            Label1.Text = "Name"
            Label2.Visible = True
            Label3.Visible = True

            lstPerformed.PopupType = 3

            Using objGraphics As System.Drawing.Graphics = Me.CreateGraphics()
                ' Tab stops are written in 96 DPI units and scaled to the screen, so at 144 DPI
                ' these columns start at 300 and 450 pixels.
                lstPerformed.AddTab(CInt(200 * (objGraphics.DpiX / 96)))
                lstPerformed.AddTab(CInt(300 * (objGraphics.DpiX / 96)))
            End Using

            'get all musicians who have performed this song
            objSong = New clsSong
            If objSong.LoadRecord(mintSongID) Then
                Call objSong.GetPerformedByData()

                lstPerformed.Items.Clear()

                If objSong.PerformedBy.Count <> 0 Then
                    For Each objPerformedBy In objSong.PerformedBy

                        objContact = New clsContact
                        objContact.LoadRecord(objPerformedBy.ContactID)

                        ' Each row holds the name, role and last performed date separated by tabs
                        ' so they line up with the tab stops; the contact ID is stored as the
                        ' item's value.
                        lstPerformed.Items.Add(New clsListItem(objContact.DisplayName & vbTab & objPerformedBy.RoleType.Trim & vbTab & objPerformedBy.LastDate.ToString(gsDateFormat).Trim, objContact.ContactID.ToString))

                        objContact = Nothing
                    Next objPerformedBy
                End If

                If objSong.PerformedBy.Count = 0 Then
                    ' The placeholder is added as a plain string rather than a clsListItem, which
                    ' is why cmdCopy_Click checks for it by text before casting.
                    lstPerformed.Items.Add("(none)")
                End If

            End If
            objSong = Nothing

        End If

        If mintContactID <> 0 And mblnResource = False Then

            'If contactid passed then show songs performed by person
            Me.Text = "Songs Performed"
            Me.Width = 490

            lstPerformed.PopupType = 2

            Using objGraphics As System.Drawing.Graphics = Me.CreateGraphics()
                lstPerformed.AddTab(CInt(250 * (objGraphics.DpiX / 96)))
                lstPerformed.AddTab(CInt(350 * (objGraphics.DpiX / 96)))
            End Using

            Label1.Text = "Title"
            Label2.Visible = True
            Label3.Visible = True

            Label2.Left = 258
            Label3.Left = 358

            gcHelp.SetKeyword(Me.Name, "Form", "Contact details")


            objContact = New clsContact
            If objContact.LoadRecord(mintContactID) = True Then

                Call objContact.GetPerformedData()

                If objContact.PerformedList.Count <> 0 Then

                    For Each objPerformed In objContact.PerformedList

                        objSong = New clsSong
                        objSong.LoadRecord(objPerformed.SongID)

                        lstPerformed.Items.Add(New clsListItem(objSong.Title & vbTab & objPerformed.RoleType.Trim & vbTab & objPerformed.LastPerformed.ToString(gsDateFormat), objSong.SongID.ToString))

                        objSong = Nothing

                    Next
                End If

                If objContact.PerformedList.Count = 0 Then
                    lstPerformed.Items.Add("(none)")
                End If
            End If
            objContact = Nothing

        End If


        If mintContactID <> 0 And mblnResource = True Then

            'If contactid passed then show resources owned by person
            Me.Text = "Resources Held"
            ' Resource rows are a single column, so no tab stops are added and the second and
            ' third headings are hidden, which also keeps them out of the copied header.
            Me.Width = 234

            lstPerformed.PopupType = 0

            objContact = New clsContact

            Label2.Visible = False
            Label3.Visible = False

            Label1.Text = "Resource"

            gcHelp.SetKeyword(Me.Name, "Form", "Contact details")


            If objContact.LoadRecord(mintContactID) = True Then

                Call objContact.GetResourcesData()

                If objContact.Resources.Count <> 0 Then

                    For Each objResource In objContact.Resources

                        ' Each row reads as the description followed by the resource type name in
                        ' parentheses, with the resource ID as the item's value.
                        lstPerformed.Items.Add(New clsListItem(objResource.Description & " (" & GetResourceType(objResource.ResourceTypeID) & ")", objResource.ResourceID.ToString))

                    Next

                End If

                If objContact.Resources.Count = 0 Then
                    lstPerformed.Items.Add("(none)")
                End If
            End If
            objContact = Nothing

        End If

    End Sub

    Private Sub cmdCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCopy.Click

        Dim strText As System.Text.StringBuilder = New StringBuilder
        Dim intIndex As Integer
        Dim strLine As String

        For intIndex = 0 To lstPerformed.Items.Count - 1

            ' The placeholder row is skipped; every other item is cast to clsListItem, so its
            ' tab-separated display text is copied as one line.
            If lstPerformed.Items.Item(intIndex).ToString = "(none)" Then

            Else
                strLine = CType(lstPerformed.Items.Item(intIndex), clsListItem).DisplayText
                strText.AppendLine(strLine)
            End If

        Next

        ' A list holding only the placeholder leaves the builder empty and falls through to the
        ' no-data message.
        If strText.Length > 0 Then

            'Add header line
            strText.Insert(0, System.Environment.NewLine)

            If Label3.Visible = True Then
                strText.Insert(0, vbTab & Label3.Text)
            End If

            If Label2.Visible = True Then
                strText.Insert(0, vbTab & Label2.Text)
            End If

            strText.Insert(0, Label1.Text)

            'Write to the clipboard
            Clipboard.Clear()
            Clipboard.SetText(strText.ToString)

            MessageBox.Show("The data has been copied to the clipboard.", "Data copied", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("No data was found to be copied.", "No data found", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

End Class
