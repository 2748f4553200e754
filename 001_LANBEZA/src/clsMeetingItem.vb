Imports System.Text.RegularExpressions

''' <summary>
''' One item of a meeting. Items sort by Sequence through IComparable.
''' </summary>
Public Class clsMeetingItem
	Implements IComparable
    ' Public items
    Public TypeID As Integer
	Public TypeDescription As String
	Public Description As String
	Public SongID As Integer
	Public MediaFile As String
	Public MediaStart As Integer
	Public MediaEnd As Integer
	Public Time As String
	Public Notes As String
	Public Sequence As Integer
	Public MeetingID As Integer

    Public Sub MeetingItemXML(ByVal outfile As IO.StreamWriter, ByVal pblnIncludeFiles As Boolean)

        Dim strNotes As String = ""

        outfile.WriteLine("<item>")
        outfile.WriteLine("<type>" & GetItemType(Me.TypeID) & "</type>")

        Select Case GetItemType(Me.TypeID)
            Case Is = "Song"
                Dim objSong As New clsSong()
                objSong.LoadRecord(SongID)
                objSong.SongXML(outfile, pblnIncludeFiles)

            Case Is = "Custom Message"
                Dim objCustomMessage As New clsCustomMessage()
                ' For custom message items, SongID holds the message's record ID.
                objCustomMessage.LoadRecord(SongID)
                objCustomMessage.CustomMessageXML(outfile)

            Case Is = "PowerPoint", "Media"
                ' With a blank file name no description or file elements are written, but type,
                ' time and notes still are.
                If Me.MediaFile.Trim = "" Then
                    Exit Select
                End If
                outfile.WriteLine("<description>" & modGeneral.XMLFix(Description) & "</description>")
                outfile.WriteLine("<mediaFilename>" & modGeneral.XMLFix(MediaFile) & "</mediaFilename>")
                ' Zero means "not set", so a start point of 0 is never written.
                If MediaStart = 0 Then
                Else
                    outfile.WriteLine("<mediaStartPoint>" & MediaStart.ToString & "</mediaStartPoint>")
                End If
                If MediaEnd = 0 Then
                Else
                    outfile.WriteLine("<mediaEndPoint>" & MediaEnd.ToString & "</mediaEndPoint>")
                End If

            Case Else
                ' Shouldn't ever get here
                outfile.WriteLine("<description>" & modGeneral.XMLFix(Description) & "</description>")
        End Select

        If Me.Time = "" Then
        Else
            outfile.WriteLine("<time>" & Me.Time & "</time>")
        End If

        If Me.Notes = "" Then
        Else
            ' Text is escaped before the line tags are inserted, so the tags stay unescaped.
            ' Example: "a<CRLF>b" becomes "<line>a</line><CRLF><line>b</line>".
            strNotes = "<line>" & modGeneral.XMLFix(ExtraTrim(Me.Notes)).Replace(System.Environment.NewLine, "</line>" & System.Environment.NewLine & "<line>") & "</line>"
            outfile.WriteLine("<notes>" & strNotes & "</notes>")
        End If
        outfile.WriteLine("</item>")

    End Sub

    ''' <summary>
    ''' XmlWriter escapes text itself, so no XMLFix is used here. The structure mirrors
    ''' MeetingItemXML; change both together.
    ''' </summary>
    Public Sub XML(ByVal xwriter As System.Xml.XmlWriter, ByVal pblnIncludeFiles As Boolean)

        Dim n As Integer
        Dim vntNotesArr() As String

        ' <item>

        xwriter.WriteStartElement("item")
        xwriter.WriteElementString("type", GetItemType(Me.TypeID))

        Select Case GetItemType(Me.TypeID)
            Case Is = "Song"
                Dim objSong As New clsSong()
                objSong.LoadRecord(SongID)
                objSong.XML(xwriter, pblnIncludeFiles)

            Case Is = "Custom Message"
                Dim objCustomMessage As New clsCustomMessage()
                objCustomMessage.LoadRecord(SongID)
                objCustomMessage.XML(xwriter)

            Case Is = "PowerPoint", "Media"
                If Me.MediaFile.Trim = "" Then
                    Exit Select
                End If
                xwriter.WriteElementString("description", Me.Description)
                xwriter.WriteElementString("mediaFilename", Me.MediaFile)
                If MediaStart = 0 Then
                Else
                    xwriter.WriteElementString("mediaStartPoint", Me.MediaStart.ToString)
                End If
                If MediaEnd = 0 Then
                Else
                    xwriter.WriteElementString("mediaEndPoint", Me.MediaEnd.ToString)
                End If

            Case Else
                ' Shouldn't ever get here
                xwriter.WriteElementString("description", Me.Description)
        End Select

        If Me.Time = "" Then
        Else
            xwriter.WriteElementString("time", Me.Time)
        End If
        If Me.Notes = "" Then
        Else
            xwriter.WriteStartElement("notes")
            ' Environment.NewLine holds no regex metacharacters, so this is a literal split; notes
            ' using a bare LF stay one line.
            vntNotesArr = Regex.Split(ExtraTrim(Me.Notes), System.Environment.NewLine)
            For n = 0 To vntNotesArr.Length - 1
                xwriter.WriteElementString("line", vntNotesArr(n))
            Next
            xwriter.WriteEndElement()
        End If

        ' </item>

        xwriter.WriteEndElement()

    End Sub

    Public Overridable Function SaveRecord() As Boolean

		' Always inserts a new row and never updates one. Single quotes are doubled so text fits
		' inside SQL literals. A nonzero SongID stores an empty Description with the ID; zero
		' stores the Description with a NULL SongID. Time, Notes and MediaFile must not be
		' Nothing.
		DBExecute("insert into MeetingItems (MeetingID, ItemTypeID, Sequence, Description, SongID, ItemTime, Notes, FileName, StartPoint, EndPoint) VALUES (" & MeetingID.ToString & ", " & TypeID.ToString & ", " & Sequence.ToString & ", " & IIf(SongID <> 0, "'', " & SongID.ToString, "'" & Me.Description.Replace("'", "''") & "', NULL").ToString & ", '" & Time.Replace("'", "''") & "', '" & Notes.Replace("'", "''") & "', '" & MediaFile.Replace("'", "''") & "', " & MediaStart.ToString & ", " & MediaEnd.ToString & ")")

		' Always returns True.
		Return True

	End Function

	Public Overridable Function DisplayText(pblnEnhanced As Boolean) As String

		Dim strTemp As String = ""
		Dim objSong As clsSong = New clsSong
		Dim strKeyTempoBeat As String

		Select Case modDB.GetItemType(TypeID)
			Case "Song"
				objSong = New clsSong()
				objSong.LoadRecord(SongID)
				' Example: "Key: G  Tempo: 120  Beat: 4/4"; empty parts are left out.
				strKeyTempoBeat = (IIf(objSong.KeySignature <> "", "Key: " & objSong.KeySignature & "  ", "").ToString &
				IIf(objSong.Tempo <> "", "Tempo: " & objSong.Tempo & "  ", "").ToString &
				IIf(objSong.Beat <> "", "Beat: " & objSong.Beat, "").ToString).Trim
				' IIf evaluates both arms, so Notes.Replace runs even when pblnEnhanced is False;
				' Notes must not be Nothing. Enhanced example: "10:30<Tab>Song: Title  (OHD: 12)
				' (Source: Hymnal #45)" with the notes below, indented two tabs.
				strTemp = strTemp & _
						  IIf(pblnEnhanced, Me.Time & vbTab, "").ToString & _
						  "Song: " & objSong.Title & IIf(objSong.OverheadNumber <> 0, "  (OHD: " & objSong.OverheadNumber & ")", "").ToString & _
						  IIf(objSong.Source <> "", "  (Source: " & objSong.Source & IIf(objSong.SourceNumber <> 0, " #" & objSong.SourceNumber.ToString, "").ToString & ")", "").ToString & _
						  IIf(strKeyTempoBeat <> "", "  (" & strKeyTempoBeat & ")", "").ToString & _
						  IIf(pblnEnhanced And Me.Notes <> "", Environment.NewLine & vbTab & vbTab & Me.Notes.Replace(System.Environment.NewLine, System.Environment.NewLine & vbTab & vbTab), "").ToString
				objSong = Nothing
			Case "Media"
				' Example: MediaStart 30 and MediaEnd 0 give "Clip (Start: 30 sec)".
				strTemp = strTemp & _
						  IIf(pblnEnhanced, Me.Time & vbTab, "").ToString & _
						  Me.Description & IIf(Me.MediaStart <> 0 Or Me.MediaEnd <> 0, IIf(Me.MediaStart <> 0, " (Start: " & Me.MediaStart.ToString & " sec)", "").ToString & _
						  IIf(Me.MediaEnd <> 0, " (End: " & Me.MediaEnd.ToString & " sec)", "").ToString, "").ToString & _
						  IIf(pblnEnhanced And Me.Notes <> "", Environment.NewLine & vbTab & vbTab & Me.Notes.Replace(System.Environment.NewLine, System.Environment.NewLine & vbTab & vbTab), "").ToString
			' PowerPoint and Custom Message items show only their Description.
			Case Else
				strTemp = strTemp & _
						  IIf(pblnEnhanced, Me.Time & vbTab, "").ToString & _
						  Me.Description & _
						  IIf(pblnEnhanced And Me.Notes <> "", Environment.NewLine & vbTab & vbTab & Me.Notes.Replace(System.Environment.NewLine, System.Environment.NewLine & vbTab & vbTab), "").ToString
		End Select

		Return strTemp

	End Function

	''' <summary>
	''' Items are ordered by Sequence alone. List sorting is unstable, so items with equal Sequence
	''' have no fixed order.
	''' </summary>
	Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
		Dim retval As Integer
		Dim other As clsMeetingItem

		If TypeOf obj Is clsMeetingItem Then
			other = CType(obj, clsMeetingItem)
		Else
			' Nothing also lands here, because TypeOf Nothing Is clsMeetingItem is False.
			Throw New Exception("Object is not clsMeetingItem")
		End If

		retval = Sequence.CompareTo(other.Sequence)
		If retval = 0 Then
			retval = Me.Sequence.CompareTo(other.Sequence)
		End If

		Return retval
	End Function

End Class

''' <summary>
''' Shared helpers over Microsoft.Win32 registry keys.
''' </summary>
Public Class RegistryAccess

    ''' <summary>
    ''' Returns most regestry types. If your are looking for
    ''' ExpandSz just use GetRegistryValue, that will return
    ''' you the expanded value of the ExpandSZ.  If you are
    ''' wanted the unexpanded version you will have to use the
    ''' @"" to escape the.ReturnValue.ToString() paragma
    ''' </summary>
    ''' <param name="rootLocation">The root of the registry
    ''' branch to open.</param>
    ''' <param name="keyPath">The path to your value. If you
    ''' want the return the value for "HKEY_CURRENT_USER\Software
    ''' \Microsoft\VBScript\1.0" then you key path is "software\
    ''' microsoft\VbScript\1.0"</param>
    ''' <param name="keyName">The name of the key to be retrieved.
    ''' </param>
    ''' <param name="defaultValue">Default object to display if
    ''' registry does not containe a value for the Key/Value combination</param>
    ''' <returns>The value of the registry key or the
    ''' defaultValue</returns>
    Public Shared Function GetRegistryValue(ByVal rootLocation As RegistryRoot, ByVal keyPath As String, ByVal keyName As String, ByVal defaultValue As Object) As String

        ' An empty machine name is used only by the local roots, which ignore it.
        Return GetRegistryValue(rootLocation, "", keyPath, keyName, defaultValue)

    End Function

    ''' <summary>
    ''' Returns most regestry types. If your are looking for
    ''' ExpandSz just use GetRegistryValue, that will return
    ''' you the expanded value of the ExpandSZ.  If you are
    ''' wanted the unexpanded version you will have to use the
    ''' @"" to escape the.ReturnValue.ToString() paragma
    ''' </summary>
    ''' <param name="rootLocation">The root of the registry
    ''' branch to open.</param>
    ''' <param name="machineName">Name of the computer in
    ''' "\\mycomputer" format.</param>
    ''' <param name="keyPath">The path to your value. If you
    ''' want the return the value for "HKEY_CURRENT_USER\Software
    ''' \Microsoft\VBScript\1.0" then you key path is "software\
    ''' microsoft\VbScript\1.0"</param>
    ''' <param name="keyName">The name of the key to be retrieved.
    ''' </param>
    ''' <param name="defaultValue">Default object to display if
    ''' registry does not containe a value for the Key/Value combination</param>
    ''' <returns>The value of the registry key or the
    ''' defaultValue</returns>
    Public Shared Function GetRegistryValue(ByVal rootLocation As RegistryRoot, ByVal machineName As String, ByVal keyPath As String, ByVal keyName As String, ByVal defaultValue As Object) As String

        ' defaultValue covers only a missing value name. A missing keyPath makes OpenSubKey return
        ' Nothing, and this line then throws.
        Return CType(GetRootKey(rootLocation, machineName).OpenSubKey(keyPath).GetValue(keyName, defaultValue), String)

    End Function

    ''' <summary>
    ''' Sets a respective key value in the given keypath. KeyPath must exists.
    ''' Default behaviour overwrites the existing key.
    ''' </summary>
    ''' <param name="rootLocation">The root of the registry
    ''' branch to open.</param>
    ''' <param name="keyPath">The path to your value. If you
    ''' want the return the value for "HKEY_CURRENT_USER\Software
    ''' \Microsoft\VBScript\1.0" then you key path is "software\
    ''' microsoft\VbScript\1.0"</param>
    ''' <param name="keyName">The name of the key to be retrieved.</param>
    ''' <param name="value">String formatted value to
    ''' be stored in registry.</param>
    Public Shared Sub SetKeyValue(ByVal rootLocation As RegistryRoot, ByVal keyPath As String, ByVal keyName As String, ByVal value As Object)

        SetKeyValue(rootLocation, "", keyPath, keyName, value)

    End Sub

    ''' <summary>
    ''' Sets a respective key value in the given keypath. KeyPath must exists.
    ''' Default behaviour overwrites the existing key.
    ''' </summary>
    ''' <param name="rootLocation">The root of the registry
    ''' branch to open.</param>
    ''' <param name="machineName">Name of the computer in
    ''' "\\mycomputer" format.</param>
    ''' <param name="keyPath">The path to your value. If you
    ''' want the return the value for "HKEY_CURRENT_USER\Software
    ''' \Microsoft\VBScript\1.0" then you key path is "software\
    ''' microsoft\VbScript\1.0"</param>
    ''' <param name="keyName">The name of the key to be retrieved.</param>
    ''' <param name="value">String formatted value to
    ''' be stored in registry.</param>
    Public Shared Sub SetKeyValue(ByVal rootLocation As RegistryRoot, ByVal machineName As String, ByVal keyPath As String, ByVal keyName As String, ByVal value As Object)

        GetRootKey(rootLocation, machineName).OpenSubKey(keyPath, True).SetValue(keyName, value)

    End Sub

    ''' <summary>
    ''' Gets sub keys from specified key path.
    ''' </summary>
    ''' <param name="rootLocation">The root of the registry
    ''' branch to open.</param>
    ''' <param name="machineName">Name of the computer in
    ''' "\\mycomputer" format.</param>
    ''' <param name="keyPath">The path to your value. If you
    ''' want the return the value for "HKEY_CURRENT_USER\Software
    ''' \Microsoft\VBScript\1.0" then you key path is "software\
    ''' microsoft\VbScript\1.0"</param>
    Public Shared Function GetSubKeys(ByVal rootLocation As RegistryRoot, ByVal machineName As String, ByVal keyPath As String) As String()

        Return GetRootKey(rootLocation, machineName).OpenSubKey(keyPath).GetSubKeyNames

    End Function

    ''' <summary>
    ''' Only the Remote roots use machineName. A value not matched below returns Nothing.
    ''' </summary>
    Private Shared Function GetRootKey(ByVal location As RegistryRoot, ByVal machineName As String) As Microsoft.Win32.RegistryKey

        Dim key As Microsoft.Win32.RegistryKey = Nothing

        Select Case location

            Case RegistryRoot.ClassRoot
                key = Microsoft.Win32.Registry.ClassesRoot

            Case RegistryRoot.CurrentUser
                key = Microsoft.Win32.Registry.CurrentUser

            Case RegistryRoot.LocalMachine
                key = Microsoft.Win32.Registry.LocalMachine

            Case RegistryRoot.Users
                key = Microsoft.Win32.Registry.Users

            Case RegistryRoot.RemoteClassRoot
                key = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(Microsoft.Win32.RegistryHive.ClassesRoot, machineName)

            Case RegistryRoot.RemoteCurrentUser
                key = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(Microsoft.Win32.RegistryHive.CurrentUser, machineName)

            Case RegistryRoot.RemoteLocalMachine
                key = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, machineName)

            Case RegistryRoot.RemoteUsers
                key = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(Microsoft.Win32.RegistryHive.Users, machineName)

        End Select

        Return key

    End Function

    ''' <summary>
    ''' Enumaration for all the registry names.
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum RegistryRoot

        ClassRoot

        CurrentUser

        LocalMachine

        Users

        ''' <summary>
        ''' The Remote values need a machine name; the first four ignore it.
        ''' </summary>
        RemoteClassRoot

        RemoteCurrentUser

        RemoteLocalMachine

        RemoteUsers

    End Enum

End Class
