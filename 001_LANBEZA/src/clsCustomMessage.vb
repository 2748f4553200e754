''' <summary>
''' Holds one custom message: its text, display options, fonts, colours, background and sync data,
''' and moves it between the CustomMessages table, XML export text and XML import text. LoadRecord
''' fills the properties from one row, and SaveRecord writes them back, inserting when MessageID is
''' 0 and updating otherwise. Before an insert, CheckForExistingRecord looks for rows with the same
''' trimmed, lower-cased name and passes the chosen row ID back through mlngCheckID. The two writers
''' emit the same element names and -1/0 flags that ProcessXML reads back. ProcessXML fills the
''' object from that text and then calls SaveRecord, so an import also goes through the duplicate
''' check. The constructor must run first, because every method reads the font and background
''' objects it creates without checking for Nothing.
''' </summary>
Public Class clsCustomMessage

    ''' <summary>
    ''' Row ID of the duplicate picked in CheckForExistingRecord; SaveRecord reads it right after
    ''' that call for answers 1 and 2, so the two calls must stay in that order.
    ''' </summary>
    Private mlngCheckID As Integer
    ''' <summary>
    ''' Zero marks a message with no database row yet; SaveRecord then inserts and replaces it with
    ''' the new identity value.
    ''' </summary>
    Private mintID As Integer
    Private mstrName As String
    Private mstrTitle As String = ""
    Private mstrSubTitle As String = ""
    Private mstrContent As String = ""
    Private mstrBackgroundImages As String = ""
    Private mblnInclude As Boolean = False
    Private mstrIncludeRule As String = ""
    Private mblnAnimate As Boolean = False
    Private mblnAutoAdvance As Boolean = False
    Private mblnLoop As Boolean = False
    ''' <summary>
    ''' Taken as is from the table or the import text; no range check is applied anywhere in this
    ''' class.
    ''' </summary>
    Private mintAutoAdvanceTime As Integer = 0

    ''' <summary>
    ''' Created with the instance, so LoadRecord, ProcessXML and both writers can call into it on a
    ''' fresh object.
    ''' </summary>
    Private mcSync As New clsSync

    ''' <summary>
    ''' Set to separate default objects in New, so changing one section's font never changes
    ''' another's.
    ''' </summary>
    Private mcFontContent As clsSettings.clsFontInfo
    Private mcFontTitle As clsSettings.clsFontInfo
    Private mcFontSubtitle As clsSettings.clsFontInfo
    Private mcBackground As clsSettings.clsBackground
    ''' <summary>
    ''' Colours are plain integers, written with ToString and read back with CInt or implicit
    ''' conversion.
    ''' </summary>
    Private mintColorContent As Integer
    Private mintColorTitle As Integer
    Private mintColorSubtitle As Integer

    Public Property MessageID() As Integer
        Get
            Return mintID
        End Get
        Set(ByVal Value As Integer)
            mintID = Value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            mstrName = Value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return mstrTitle
        End Get
        Set(ByVal Value As String)
            mstrTitle = Value
        End Set
    End Property
    Public Property SubTitle() As String
        Get
            Return mstrSubTitle
        End Get
        Set(ByVal Value As String)
            mstrSubTitle = Value
        End Set
    End Property
    Public Property Content() As String
        Get
            Return mstrContent
        End Get
        Set(ByVal Value As String)
            mstrContent = Value
        End Set
    End Property
    Public Property BackgroundImages() As String
        Get
            Return mstrBackgroundImages
        End Get
        Set(ByVal value As String)
            mstrBackgroundImages = value
        End Set
    End Property
    Public Property Include() As Boolean
        Get
            Return mblnInclude
        End Get
        Set(ByVal Value As Boolean)
            mblnInclude = Value
        End Set
    End Property
    Public Property IncludeRule() As String
        Get
            Return mstrIncludeRule
        End Get
        Set(ByVal Value As String)
            mstrIncludeRule = Value
        End Set
    End Property
    Public Property Animate() As Boolean
        Get
            Return mblnAnimate
        End Get
        Set(ByVal Value As Boolean)
            mblnAnimate = Value
        End Set
    End Property
    Public Property AutoAdvance() As Boolean
        Get
            Return mblnAutoAdvance
        End Get
        Set(ByVal Value As Boolean)
            mblnAutoAdvance = Value
        End Set
    End Property
    Public Property AutoAdvanceTime() As Integer
        Get
            Return mintAutoAdvanceTime
        End Get
        Set(ByVal Value As Integer)
            mintAutoAdvanceTime = Value
        End Set
    End Property
    ''' <summary>
    ''' Bracketed because Loop is a Visual Basic keyword.
    ''' </summary>
    Public Property [Loop]() As Boolean
        Get
            Return mblnLoop
        End Get
        Set(ByVal Value As Boolean)
            mblnLoop = Value
        End Set
    End Property

    Public Property ColorContent() As Integer
        Get
            Return mintColorContent
        End Get
        Set(ByVal Value As Integer)
            mintColorContent = Value
        End Set
    End Property
    Public Property ColorTitle() As Integer
        Get
            Return mintColorTitle
        End Get
        Set(ByVal Value As Integer)
            mintColorTitle = Value
        End Set
    End Property
    Public Property ColorSubtitle() As Integer
        Get
            Return mintColorSubtitle
        End Get
        Set(ByVal Value As Integer)
            mintColorSubtitle = Value
        End Set
    End Property

    Public Property Background() As clsSettings.clsBackground
        Get
            Return mcBackground
        End Get
        Set(ByVal value As clsSettings.clsBackground)
            mcBackground = value
        End Set
    End Property

    Public Property FontContent() As clsSettings.clsFontInfo
        Get
            Return mcFontContent
        End Get
        Set(ByVal Value As clsSettings.clsFontInfo)
            mcFontContent = Value
        End Set
    End Property

    Public Property FontTitle() As clsSettings.clsFontInfo
        Get
            Return mcFontTitle
        End Get
        Set(ByVal Value As clsSettings.clsFontInfo)
            mcFontTitle = Value
        End Set
    End Property
    Public Property FontSubtitle() As clsSettings.clsFontInfo
        Get
            Return mcFontSubtitle
        End Get
        Set(ByVal Value As clsSettings.clsFontInfo)
            mcFontSubtitle = Value
        End Set
    End Property

    Public Property SyncData() As clsSync
        Get
            Return mcSync
        End Get
        Set(ByVal value As clsSync)
            mcSync = value
        End Set
    End Property

    ''' <summary>
    ''' Writes the message as raw XML text, one element per line, in the layout ProcessXML reads
    ''' back by tag name.
    ''' </summary>
    Public Sub CustomMessageXML(ByVal outfile As System.IO.StreamWriter)

        Dim sb As String

        ' Text values go through XMLFix before being placed between tags; numbers and -1/0 flags
        ' are written directly.
        outfile.WriteLine("<customMessage>")
        outfile.WriteLine("<name>" & modGeneral.XMLFix(Name) & "</name>")
        outfile.WriteLine("<title>" & XMLFix(Title) & "</title>")
        outfile.WriteLine("<subTitle>" & XMLFix(SubTitle) & "</subTitle>")
        ' Each CRLF in the trimmed content becomes a line boundary, so "Hello" CRLF "World" is
        ' written as <line>Hello</line> CRLF <line>World</line>, and ProcessXML gets the breaks
        ' back by stripping only the tags.
        sb = "<line>" & XMLFix(modGeneral.ExtraTrim(Content)).Replace(vbCrLf, "</line>" & vbCrLf & "<line>") & "</line>"
        outfile.WriteLine("<content>" & sb & "</content>")
        outfile.WriteLine("<backgroundImages>" & XMLFix(BackgroundImages) & "</backgroundImages>")
        ' Booleans are written as -1 for True and 0 for False, matching the database columns and
        ' the values ProcessXML converts back.
        outfile.WriteLine("<include>" & IIf(Include, "-1", "0") & "</include>")
        outfile.WriteLine("<includeRule>" & XMLFix(IncludeRule) & "</includeRule>")
        outfile.WriteLine("<animate>" & IIf(Animate, "-1", "0") & "</animate>")
        outfile.WriteLine("<autoAdvance>" & IIf(AutoAdvance, "-1", "0") & "</autoAdvance>")
        outfile.WriteLine("<loop>" & IIf([Loop], "-1", "0") & "</loop>")
        outfile.WriteLine("<autoAdvanceTime>" & AutoAdvanceTime.ToString & "</autoAdvanceTime>")

        outfile.WriteLine("<colorContent>" & ColorContent.ToString & "</colorContent>")
        ' SaveData gives the font as one string, and the AllDefaults flag is written beside it so
        ' an import can restore both.
        outfile.WriteLine("<fontContent>" & FontContent.SaveData() & "</fontContent>")
        outfile.WriteLine("<fontContentDefault>" & IIf(FontContent.AllDefaults, "-1", "0") & "</fontContentDefault>")
        outfile.WriteLine("<colorTitle>" & ColorTitle.ToString & "</colorTitle>")
        outfile.WriteLine("<fontTitle>" & FontTitle.SaveData() & "</fontTitle>")
        outfile.WriteLine("<fontTitleDefault>" & IIf(FontTitle.AllDefaults, "-1", "0") & "</fontTitleDefault>")
        outfile.WriteLine("<colorSubtitle>" & ColorSubtitle.ToString & "</colorSubtitle>")
        outfile.WriteLine("<fontSubtitle>" & FontSubtitle.SaveData() & "</fontSubtitle>")
        outfile.WriteLine("<fontSubtitleDefault>" & IIf(FontSubtitle.AllDefaults, "-1", "0") & "</fontSubtitleDefault>")

        ' Background values come from the clsBackground object that New always creates.
        outfile.WriteLine("<backgroundColor>" & Background.BackColor.ToString & "</backgroundColor>")
        outfile.WriteLine("<gradientColor>" & Background.GradientColor.ToString & "</gradientColor>")
        outfile.WriteLine("<gradientDirection>" & Background.GradientDirection.ToString & "</gradientDirection>")
        outfile.WriteLine("<backgroundDefault>" & IIf(Background.UseDefault, "-1", "0").ToString & "</backgroundDefault>")
        outfile.WriteLine("<imageFile>" & XMLFix(Background.ImageFile) & "</imageFile>")

        ' Written with Write rather than WriteLine, so no line break is added after the sync
        ' block.
        outfile.Write(SyncData.SyncXML)

        outfile.WriteLine("</customMessage>")

    End Sub

    ''' <summary>
    ''' Writes the same elements as CustomMessageXML through an XmlWriter, which escapes the text
    ''' itself, so XMLFix is not called here.
    ''' </summary>
    Public Sub XML(ByVal xwriter As Xml.XmlWriter)

        Dim sb As String
        Dim s() As String
        Dim intLoop As Integer

        xwriter.WriteStartElement("customMessage")
        xwriter.WriteElementString("name", Name)
        xwriter.WriteElementString("title", Title)
        xwriter.WriteElementString("subTitle", SubTitle)
        xwriter.WriteStartElement("content")
        sb = modGeneral.ExtraTrim(Content)
        ' One line element per CRLF-separated piece; content with no CRLF becomes a single line
        ' element.
        s = Split(sb, vbCrLf)
        For intLoop = 0 To s.Length - 1
            xwriter.WriteElementString("line", s(intLoop))
        Next
        xwriter.WriteEndElement()
        xwriter.WriteElementString("backgroundImages", BackgroundImages)
        ' IIf returns Object, so ToString turns the chosen "-1" or "0" into the string
        ' WriteElementString needs.
        xwriter.WriteElementString("include", IIf(Include, "-1", "0").ToString)
        xwriter.WriteElementString("includeRule", IncludeRule)
        xwriter.WriteElementString("animate", IIf(Animate, "-1", "0").ToString)
        xwriter.WriteElementString("autoAdvance", IIf(AutoAdvance, "-1", "0").ToString)
        xwriter.WriteElementString("loop", IIf([Loop], "-1", "0").ToString)
        xwriter.WriteElementString("autoAdvanceTime", AutoAdvanceTime.ToString)

        xwriter.WriteElementString("colorContent", ColorContent.ToString)
        xwriter.WriteElementString("fontContent", FontContent.SaveData())
        xwriter.WriteElementString("fontContentDefault", IIf(FontContent.AllDefaults, "-1", "0").ToString)
        xwriter.WriteElementString("colorTitle", ColorTitle.ToString)
        xwriter.WriteElementString("fontTitle", FontTitle.SaveData())
        xwriter.WriteElementString("fontTitleDefault", IIf(FontTitle.AllDefaults, "-1", "0").ToString)
        xwriter.WriteElementString("colorSubtitle", ColorSubtitle.ToString)
        xwriter.WriteElementString("fontSubtitle", FontSubtitle.SaveData())
        xwriter.WriteElementString("fontSubtitleDefault", IIf(FontSubtitle.AllDefaults, "-1", "0").ToString)

        xwriter.WriteElementString("backgroundColor", Background.BackColor.ToString)
        xwriter.WriteElementString("gradientColor", Background.GradientColor.ToString)
        xwriter.WriteElementString("gradientDirection", Background.GradientDirection.ToString)
        xwriter.WriteElementString("backgroundDefault", IIf(Background.UseDefault, "-1", "0").ToString)
        xwriter.WriteElementString("imageFile", Background.ImageFile)

        ' The sync elements go inside customMessage, before the closing tag written next.
        SyncData.XML(xwriter)

        xwriter.WriteEndElement()

    End Sub


    ''' <summary>
    ''' Short multi-line summary of name, title, subtitle and text; CheckForExistingRecord shows it
    ''' for the existing and the incoming message in the conflict dialog.
    ''' </summary>
    Public ReadOnly Property KeyInformation() As String
        Get
            Dim strTemp As String

            strTemp = "Name: " & Name & vbCrLf &
                "Title: " & Title & vbCrLf &
                "SubTitle: " & SubTitle & vbCrLf &
                "Text: " & Content & vbCrLf

            Return strTemp
        End Get
    End Property

    ''' <summary>
    ''' Fills this object from the CustomMessages row with the given ID and returns True only if a
    ''' row was read.
    ''' </summary>
    Public Overridable Function LoadRecord(ByVal pintMessageID As Integer) As Boolean
        Dim strSQL As String
        Dim rsTemp As SQLite.SQLiteDataReader
        Dim blnOK As Boolean = False

        strSQL = "select * from CustomMessages where ID = " & pintMessageID.ToString

        ' MessageID is set before the query, so it holds the requested ID even when no row is
        ' found and the result is False.
        MessageID = pintMessageID

        rsTemp = DBDataReader(strSQL, False)

        ' Each row read overwrites every property; blnOK turns True as soon as one row has been
        ' read.
        Do While rsTemp.Read
            Name = (rsTemp("Name")).ToString
            Title = (rsTemp("Title")).ToString
            SubTitle = (rsTemp("Subtitle")).ToString
            Content = (rsTemp("Content")).ToString
            BackgroundImages = (rsTemp("BackgroundImages")).ToString
            ' CBool treats any non-zero stored value as True, so -1 written by SaveRecord reads
            ' back as True.
            Include = IIf(CBool(rsTemp("Include")) = True, True, False)
            IncludeRule = (rsTemp("IncludeRule")).ToString
            Animate = IIf(CBool(rsTemp("Animate")) = True, True, False)
            AutoAdvance = IIf(CBool(rsTemp("AutoAdvance")) = True, True, False)
            [Loop] = IIf(CBool(rsTemp("Loop")) = True, True, False)
            AutoAdvanceTime = CInt(rsTemp("AutoAdvanceTime"))

            ColorContent = CInt(rsTemp("ColorContent"))
            ' The default flag is assigned before the font string is extracted, the same order
            ' ProcessXML uses.
            FontContent.AllDefaults = IIf(CBool(rsTemp("FontContentDefault")) = True, True, False)
            FontContent.ExtractData = (rsTemp("FontContent")).ToString

            ColorTitle = CInt(rsTemp("ColorTitle"))
            FontTitle.AllDefaults = IIf(CBool(rsTemp("FontTitleDefault")) = True, True, False)
            FontTitle.ExtractData = (rsTemp("FontTitle")).ToString

            ColorSubtitle = CInt(rsTemp("ColorSubtitle"))
            FontSubtitle.AllDefaults = IIf(CBool(rsTemp("FontSubtitleDefault")) = True, True, False)
            FontSubtitle.ExtractData = (rsTemp("FontSubtitle")).ToString

            Background.UseDefault = IIf(CBool(rsTemp("BackgroundDefault")) = True, True, False)
            Background.BackColor = CInt(rsTemp("BackgroundColor"))
            Background.GradientColor = CInt(rsTemp("GradientColor"))
            ' The gradient direction is stored as text and turned back into a value by
            ' CColorShade.
            Background.GradientDirection = CColorShade((rsTemp("GradientDirection")).ToString)
            Background.ImageFile = (rsTemp("ImageFile")).ToString

            ' The reader is handed on so the sync object can take its own columns from the same
            ' row.
            SyncData.LoadSyncData(rsTemp)

            blnOK = True
        Loop

        rsTemp.Close()
        rsTemp = Nothing

        ' A missing row leaves the properties unchanged apart from MessageID.
        Return blnOK

    End Function



    ''' <summary>
    ''' Saves with override 0, so a duplicate name is resolved by the dialogs or a remembered
    ''' choice.
    ''' </summary>
    Public Function SaveRecord() As Boolean
        Dim blnOK As Boolean

        blnOK = SaveRecord(0)

        Return blnOK
    End Function

    ''' <summary>
    ''' A non-zero pintOverride is passed on as the answer to a duplicate name; the result is False
    ''' only when that answer is -1.
    ''' </summary>
    Public Function SaveRecord(ByVal pintOverride As Integer) As Boolean

        Dim strSQL As String
        Dim blnOK As Boolean = False
        Dim lngResult As Integer

        ' Only new messages are checked for duplicates; one that already has an ID is updated
        ' without any check.
        If MessageID = 0 Then
            ' first check whether this is a potential duplicate
            lngResult = CheckForExistingRecord(pintOverride)
            ' An answer of 0 means no row with the same name was found; it matches no case, so a
            ' new row is inserted.
            Select Case lngResult
                ' Leaving here returns the initial False without any database write.
                Case -1
                    ' we don't want to save this record,
                    ' don't try, just get out
                    Exit Function
                ' The object takes over the existing row's ID, so callers see it as saved although
                ' nothing is written.
                Case 1
                    ' keep the existing record without saving this one
                    MessageID = mlngCheckID
                    blnOK = True
                    GoTo ExitProcedure
                ' With MessageID now non-zero, the update branch below overwrites that existing
                ' row.
                Case 2
                    ' we want to over-write the existing record
                    MessageID = mlngCheckID
                Case 3
                    ' we want to save this as a new record anyway
                    ' so just fall through to the insert code
            End Select
        End If

        ' Still 0 here for a new name, for answer 3, or for any answer not handled above.
        If MessageID = 0 Then
            ' The column list and the values list must stay in the same order; the sync header and
            ' sync data add their own matching columns and values at the end, and single quotes in
            ' text are doubled to keep the SQL literals intact.
            strSQL = "insert into CustomMessages ([Name], [Title], [Subtitle], [Content], BackgroundImages, Include, IncludeRule, Animate, AutoAdvance, Loop, AutoAdvanceTime, ColorContent, FontContent, FontContentDefault, ColorTitle, FontTitle, FontTitleDefault, ColorSubtitle, FontSubtitle, FontSubtitleDefault, BackgroundDefault, BackgroundColor, GradientColor, GradientDirection, ImageFile" & SyncData.SaveNewRecordHeader & ")" &
                " values (" &
                "'" & Name.Replace("'", "''") & "', " &
                "'" & Title.Replace("'", "''") & "', " &
                "'" & SubTitle.Replace("'", "''") & "', " &
                "'" & Content.Replace("'", "''") & "', " &
                "'" & BackgroundImages.Replace("'", "''") & "', " &
                IIf(Include, "-1", "0") & ", " &
                "'" & IncludeRule.Replace("'", "''") & "', " &
                IIf(Animate, "-1", "0") & ", " &
                IIf(AutoAdvance, "-1", "0") & ", " &
                IIf([Loop], "-1", "0") & ", " &
                AutoAdvanceTime.ToString & ", " &
                ColorContent.ToString & ", " &
                "'" & FontContent.SaveData().Replace("'", "''") & "', " &
                IIf(FontContent.AllDefaults, "-1", "0") & ", " &
                ColorTitle.ToString & ", " &
                "'" & FontTitle.SaveData().Replace("'", "''") & "', " &
                IIf(FontTitle.AllDefaults, "-1", "0") & ", " &
                ColorSubtitle.ToString & ", " &
                "'" & FontSubtitle.SaveData().Replace("'", "''") & "', " &
                IIf(FontSubtitle.AllDefaults, "-1", "0") & ", " &
                IIf(Background.UseDefault, "-1", "0") & ", " &
                Background.BackColor.ToString & ", " &
                Background.GradientColor.ToString & ", " &
                "'" & Background.GradientDirection.ToString & "', " &
                "'" & Background.ImageFile.Replace("'", "''") & "'" &
                SyncData.SaveNewRecordData(IDTypes.CustomMessage) &
                ")"
        Else
            ' Same fields as the insert; the space after the ImageFile literal keeps the sync
            ' assignments and the where clause apart in the built statement.
            strSQL = "update CustomMessages set " &
                "[Name] = '" & Name.Replace("'", "''") & "', " &
                "[Title] = '" & Title.Replace("'", "''") & "', " &
                "[Subtitle] = '" & SubTitle.Replace("'", "''") & "', " &
                "[Content] = '" & Content.Replace("'", "''") & "', " &
                "BackgroundImages = '" & BackgroundImages.Replace("'", "''") & "', " &
                "Include = " & IIf(Include, "-1", "0") & ", " &
                "IncludeRule = '" & IncludeRule.Replace("'", "''") & "', " &
                "Animate = " & IIf(Animate, "-1", "0") & ", " &
                "AutoAdvance = " & IIf(AutoAdvance, "-1", "0") & ", " &
                "Loop = " & IIf([Loop], "-1", "0") & ", " &
                "AutoAdvanceTime = " & AutoAdvanceTime.ToString & ", " &
                "ColorContent = " & ColorContent.ToString & ", " &
                "FontContent = " & "'" & FontContent.SaveData().Replace("'", "''") & "', " &
                "FontContentDefault = " & IIf(FontContent.AllDefaults, "-1", "0") & ", " &
                "ColorTitle = " & ColorTitle.ToString & ", " &
                "FontTitle = " & "'" & FontTitle.SaveData().Replace("'", "''") & "', " &
                "FontTitleDefault = " & IIf(FontTitle.AllDefaults, "-1", "0") & ", " &
                "ColorSubtitle = " & ColorSubtitle.ToString & ", " &
                "FontSubtitle = " & "'" & FontSubtitle.SaveData().Replace("'", "''") & "', " &
                "FontSubtitleDefault = " & IIf(FontSubtitle.AllDefaults, "-1", "0") & ", " &
                "BackgroundDefault = " & IIf(Background.UseDefault, "-1", "0") & ", " &
                "BackgroundColor = " & Background.BackColor.ToString & ", " &
                "GradientColor = " & Background.GradientColor.ToString & ", " &
                "GradientDirection = '" & Background.GradientDirection.ToString & "', " &
                "ImageFile = '" & Background.ImageFile.Replace("'", "''") & "' " &
                SyncData.SaveExistingRecord(IDTypes.CustomMessage) &
                "where ID = " & MessageID.ToString
        End If

        ' Runs the insert or update built above; the SQL is fully assembled in one string.
        DBExecute(strSQL)

        ' After an insert the new identity value becomes MessageID, so a later SaveRecord on this
        ' object updates instead of inserting again.
        If MessageID = 0 Then MessageID = GetIdentity()

        blnOK = True

ExitProcedure:
        Return blnOK

    End Function

    ''' <summary>
    ''' Deletes a custom message with its sync data and meeting order-of-service entries; pblnSilent
    ''' skips both confirmation prompts.
    ''' </summary>
    Public Function DeleteRecord(ByVal plngMessageID As Integer, ByVal pblnSilent As Boolean) As Boolean

        ' Starting at Yes lets a silent call delete without asking.
        Dim lngResult As DialogResult = DialogResult.Yes
        Dim rsref As SQLite.SQLiteDataReader
        Dim blnRef As Boolean
        Dim strMessage As String = ""
        Dim blnOK As Boolean = False

        If pblnSilent = False Then
            'obtain confirmation of the delete
            lngResult = MessageBox.Show("Are you sure you want to delete this custom message?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If lngResult = DialogResult.No Then GoTo ExitProcedure
        End If

        'determine if the present record is being used as part of a meeting order of service
        rsref = DBDataReader("select * from MeetingItems where ItemTypeID = (select ID from ItemTypes where [Description] = 'Custom Message') and SongID = " & plngMessageID, False)

        ' One matching row is enough to mark the message as referenced.
        If rsref.Read = True Then
            'reference exists
            blnRef = True
        End If
        rsref.Close()

        ' The reference message is only shown when a reference exists and the call is not silent.
        strMessage = "The custom message you are deleting is being referenced in other parts of the system:" & vbCrLf

        If blnRef = True Then strMessage = strMessage & "- as part of a meeting order of service." & vbCrLf
        strMessage = strMessage & "Deleting this custom message will also remove all these references."

        'obtain confirmation of the delete
        If blnRef = True And pblnSilent = False Then
            lngResult = MessageBox.Show(strMessage & vbCrLf & vbCrLf & "Do you want to continue?", "Delete References", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        End If

        ' A No to the second prompt leaves everything in place and returns False.
        If lngResult = DialogResult.Yes Then
            ' The sync data and the meeting item entries are removed before the message row
            ' itself.
            SyncData.DeleteRecord(plngMessageID, IDTypes.CustomMessage)
            DBExecute("DELETE FROM MeetingItems WHERE ItemTypeID = (select ID from ItemTypes where [Description] = 'Custom Message') and SongID=" & plngMessageID)
            DBExecute("DELETE FROM CustomMessages WHERE ID=" & plngMessageID)
            blnOK = True
        End If

        rsref = Nothing

ExitProcedure:

        Return blnOK

    End Function

    ''' <summary>
    ''' Same as calling the check with override 0, which means ask the user.
    ''' </summary>
    Private Function CheckForExistingRecord() As Integer

        Dim lngResponse As Integer

        lngResponse = CheckForExistingRecord(0)

        Return lngResponse

    End Function

    ''' <summary>
    ''' Returns how to treat a new message whose trimmed, lower-cased name matches existing rows: 0
    ''' when none match, otherwise the answer from a dialog, the override or a remembered choice,
    ''' and it stores the matching row ID in mlngCheckID.
    ''' </summary>
    Private Function CheckForExistingRecord(pintOverride As Integer) As Integer

        Dim strTest As String
        Dim lngResponse As Integer = 0
        Dim rsTemp As SQLite.SQLiteDataReader
        Dim objCustomMessage As clsCustomMessage
        Dim lngCount As Integer

        ' see if there is already an existing record for a custom message with this name
        strTest = "select ID, [Name], [Title], SubTitle, Content from CustomMessages where trim(lower([Name])) = '" & Name.Trim.ToLower.Replace("'", "''") & "'"

        ' First pass only counts the matches, since the reader moves forward only.
        rsTemp = DBDataReader(strTest, False)

        Do While rsTemp.Read
            lngCount = lngCount + 1
        Loop

        rsTemp.Close()

        ' The query is run again so the first matching row can be read after counting.
        rsTemp = DBDataReader(strTest, False)

        If rsTemp.Read Then
            ' With exactly one match, the answer comes from the dialog, from a positive
            ' pintOverride or from a remembered choice, and a remembered choice beats the
            ' override.
            If lngCount = 1 Then
                ' Ask the user only when no override was given and no earlier answer was kept;
                ' ticking RememberChoice stores the answer for later saves.
                If pintOverride = 0 And gblnRememberChoice = False Then
                    ' duplicate exists
                    objCustomMessage = New clsCustomMessage()
                    mlngCheckID = rsTemp("ID")
                    objCustomMessage.LoadRecord(mlngCheckID)

                    Using obj As New frmDataConflict()
                        obj.Section = ListTypes.CustomMessagesList
                        obj.ExistingItem = objCustomMessage.KeyInformation
                        obj.NewItem = KeyInformation()
                        obj.ShowDialog()
                        lngResponse = obj.ReturnValue
                        If obj.RememberChoice Then
                            gblnRememberChoice = True
                            gintRememberedChoice = lngResponse
                        End If
                    End Using
                    objCustomMessage = Nothing
                End If
                ' A positive override is used only when no choice has been remembered.
                If pintOverride > 0 And gblnRememberChoice = False Then
                    mlngCheckID = rsTemp("ID")
                    lngResponse = pintOverride
                End If
                ' This also runs right after the dialog sets the remembered choice, where it
                ' simply gives back the same answer.
                If gblnRememberChoice = True Then
                    mlngCheckID = rsTemp("ID")
                    lngResponse = gintRememberedChoice
                End If
            ElseIf lngCount > 1 Then
                ' With several matches the remembered choice is not consulted: either the
                ' multi-row dialog picks the row and answer, or the first match is used with the
                ' override.
                If pintOverride = 0 Then
                    ' more than one duplicate exists
                    rsTemp.Close()

                    Using obj = New frmDataConflictMulti()
                        obj.Section = ListTypes.CustomMessagesList
                        obj.NewItem = KeyInformation()
                        obj.ExistingItemQuery = strTest
                        obj.ShowDialog()
                        lngResponse = obj.ReturnValue
                        ' The dialog runs the same query itself and returns the ID of the row the
                        ' user picked.
                        mlngCheckID = obj.ReturnID
                    End Using
                Else
                    mlngCheckID = rsTemp("ID")
                    lngResponse = pintOverride
                End If
            End If
        End If

        rsTemp.Close()
        rsTemp = Nothing

        ' SaveRecord acts on this value together with mlngCheckID.
        Return lngResponse

    End Function

    ''' <summary>
    ''' Imports with override 0, so name conflicts are settled by the dialogs or a remembered
    ''' choice.
    ''' </summary>
    Public Function ProcessXML(pstrData As String) As Boolean
        Dim bln As Boolean
        bln = ProcessXML(pstrData, 0)
        Return bln
    End Function

    ''' <summary>
    ''' Fills the properties from XML text written by CustomMessageXML and saves them; it returns
    ''' False when the name is empty or the save is declined.
    ''' </summary>
    Public Function ProcessXML(ByVal pstrData As String, ByVal pintOverride As Integer) As Boolean

        Dim sb As String

        ' The name is cut to 200 characters, the title to 50 and the subtitle to 100 characters.
        Name = LeftStr(GetItemData(pstrData, "<name>"), 200)
        ' Without a name nothing else is read and nothing is saved.
        If Name <> "" Then

            Title = LeftStr(GetItemData(pstrData, "<title>"), 50)
            SubTitle = LeftStr(GetItemData(pstrData, "<subtitle>"), 100)
            BackgroundImages = GetItemData(pstrData, "<backgroundImages>")
            ' Boolean and integer properties take the element text through implicit conversion, so
            ' "-1" becomes True and "0" becomes False.
            Include = GetItemData(pstrData, "<include>")
            IncludeRule = GetItemData(pstrData, "<includeRule>")
            Animate = GetItemData(pstrData, "<animate>")
            AutoAdvance = GetItemData(pstrData, "<autoAdvance>")
            [Loop] = GetItemData(pstrData, "<loop>")
            AutoAdvanceTime = GetItemData(pstrData, "<autoAdvanceTime>")

            ColorContent = GetItemData(pstrData, "<colorContent>")

            ' As in LoadRecord, the default flag is assigned before the font data is extracted.
            FontContent.AllDefaults = GetItemData(pstrData, "<fontContentDefault>")
            FontContent.ExtractData = GetItemData(pstrData, "<fontContent>")
            ColorTitle = GetItemData(pstrData, "<colorTitle>")

            FontTitle.AllDefaults = GetItemData(pstrData, "<fontTitleDefault>")
            FontTitle.ExtractData = GetItemData(pstrData, "<fontTitle>")

            ColorSubtitle = GetItemData(pstrData, "<colorSubtitle>")

            FontSubtitle.AllDefaults = GetItemData(pstrData, "<fontSubtitleDefault>")
            FontSubtitle.ExtractData = GetItemData(pstrData, "<fontSubtitle>")

            Background.UseDefault = GetItemData(pstrData, "<backgroundDefault>")
            Background.BackColor = GetItemData(pstrData, "<backgroundColor>")
            Background.GradientColor = GetItemData(pstrData, "<gradientColor>")
            Background.GradientDirection = modGeneral.CColorShade(GetItemData(pstrData, "<gradientDirection>"))
            Background.ImageFile = GetItemData(pstrData, "<imageFile>")

            ' Only the line tags are removed; the CRLFs that CustomMessageXML put between lines
            ' stay and become the content's line breaks again.
            sb = GetItemData(pstrData, "<content>")
            If sb.Contains("<line>") Then
                sb = sb.Replace("<line>", "")
                sb = sb.Replace("</line>", "")
            End If
            Content = modGeneral.ExtraTrim(sb)

            ' The sync data is read before saving, so it goes into the same insert or update.
            SyncData.ProcessXML(pstrData)

            ' MessageID is left as it was, so a fresh object (ID 0) goes through the duplicate
            ' check, while one that already holds an ID updates that row.
            If SaveRecord(pintOverride) = False Then
                ' don't save this record
                Return False
            End If

            Return True

        End If

        ' Reached only when the name element is empty or missing.
        Return False

    End Function


    ''' <summary>
    ''' Gives each section its own default font object and a default background, because the save,
    ''' load and XML methods use them without checking for Nothing.
    ''' </summary>
    Public Sub New()

        Dim objFontInfo As clsSettings.clsFontInfo

        ' Each font starts with AllDefaults True and the font name "(default)".
        objFontInfo = New clsSettings.clsFontInfo()
        objFontInfo.AllDefaults = True
        objFontInfo.FontName = "(default)"
        FontContent = objFontInfo

        objFontInfo = New clsSettings.clsFontInfo()
        objFontInfo.AllDefaults = True
        objFontInfo.FontName = "(default)"
        FontTitle = objFontInfo

        objFontInfo = New clsSettings.clsFontInfo()
        objFontInfo.AllDefaults = True
        objFontInfo.FontName = "(default)"
        FontSubtitle = objFontInfo

        ' The background also starts in default mode until a load or import sets UseDefault.
        Background = New clsSettings.clsBackground
        Background.UseDefault = True

    End Sub


End Class
