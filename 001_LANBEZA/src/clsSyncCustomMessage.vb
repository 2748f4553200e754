' Moves custom-message records between the _sync_CustomMessages table, the inherited
' clsCustomMessage properties and client sync export XML. Both LoadRecord overloads select
' matching rows and copy each column into the properties. They hand the same reader to
' SyncData.LoadSyncData, so the sync fields come from the same row. ProcessXML fills the
' properties from tagged text, lets SyncData parse its own part, then calls SaveRecord. SaveRecord
' chooses between insert and update by looking up the row that already holds SyncData.SyncID, and
' after an insert takes the new identity as MessageID. All SQL is built as text, with single
' quotes doubled inside string literals.
Imports System.Data.SQLite
''' <summary>
''' Adds sync-table loading, saving and XML import to clsCustomMessage; the string LoadRecord sits
''' beside the inherited one as an overload, while the integer LoadRecord overrides it.
''' </summary>
Public Class clsSyncCustomMessage
    Inherits clsCustomMessage
    ''' <summary>
    ''' Load data from the database into the class based on the sync-ID
    ''' </summary>
    ''' <param name="pstrSyncID">Sync-ID string to load the custom message by</param>
    ''' <returns>True or false</returns>
    ''' <remarks></remarks>
    Public Overloads Function LoadRecord(pstrSyncID As String) As Boolean
        Dim strSQL As String
        Dim sdrCustoms As SQLiteDataReader

        ' Stays False unless the loop reads at least one row, so an unknown sync-ID returns False
        ' and leaves every property as it was.
        LoadRecord = False

        'load the customs
        strSQL = "select * from _sync_CustomMessages where SyncID = '" & Replace(pstrSyncID, "'", "''") & "'"
        ' Doubling single quotes keeps a sync-ID such as O'Neil inside one SQL literal, written as
        ' 'O''Neil'.
        sdrCustoms = DBDataReader(strSQL, False)
        ' If several rows share the sync-ID, each one overwrites the properties in turn, so the
        ' last row read wins.
        While sdrCustoms.Read
            Name = sdrCustoms("Name").ToString
            Title = sdrCustoms("Title").ToString
            SubTitle = sdrCustoms("Subtitle").ToString
            Content = sdrCustoms("Content").ToString
            BackgroundImages = sdrCustoms("BackgroundImages").ToString
            ' Flags are stored as -1 or 0 by SaveRecord; CBool turns any non-zero value into True,
            ' so -1 reads back as True and 0 as False.
            Include = IIf(CBool(sdrCustoms("Include")) = True, True, False)
            IncludeRule = sdrCustoms("IncludeRule").ToString
            Animate = IIf(CBool(sdrCustoms("Animate")) = True, True, False)
            AutoAdvance = IIf(CBool(sdrCustoms("AutoAdvance")) = True, True, False)
            [Loop] = IIf(CBool(sdrCustoms("Loop")) = True, True, False)
            ' CInt throws on a null or non-numeric column, so the numeric columns here are
            ' expected to always hold numbers.
            AutoAdvanceTime = CInt(sdrCustoms("AutoAdvanceTime"))
            ColorContent = CInt(sdrCustoms("ColorContent"))
            FontContent.AllDefaults = IIf(CBool(sdrCustoms("FontContentDefault")) = True, True, False)
            FontContent.ExtractData = sdrCustoms("FontContent").ToString
            ColorTitle = CInt(sdrCustoms("ColorTitle"))
            FontTitle.AllDefaults = IIf(CBool(sdrCustoms("FontTitleDefault")) = True, True, False)
            FontTitle.ExtractData = sdrCustoms("FontTitle").ToString
            ColorSubtitle = CInt(sdrCustoms("ColorSubtitle"))
            FontSubtitle.AllDefaults = IIf(CBool(sdrCustoms("FontSubtitleDefault")) = True, True, False)
            FontSubtitle.ExtractData = sdrCustoms("FontSubtitle").ToString
            Background.UseDefault = IIf(CBool(sdrCustoms("BackgroundDefault")) = True, True, False)
            Background.BackColor = CInt(sdrCustoms("BackgroundColor"))
            Background.GradientColor = CInt(sdrCustoms("GradientColor"))
            ' CColorShade turns the stored text back into the gradient direction; SaveRecord
            ' writes it with ToString, so the two conversions must stay matched.
            Background.GradientDirection = CColorShade(sdrCustoms("GradientDirection").ToString)
            Background.ImageFile = sdrCustoms("ImageFile").ToString

            ' Passes the current reader row to SyncData so the sync columns load from the same row
            ' whose message fields were just read.
            SyncData.LoadSyncData(sdrCustoms)
            LoadRecord = True
        End While
        ' Runs whether or not a row was found, releasing the reader before any later command uses
        ' the database.
        sdrCustoms.Close()
        sdrCustoms = Nothing
    End Function
    ''' <summary>
    ''' Loads by the table's own ID rather than the sync-ID and, unlike the string overload, records
    ''' that ID in MessageID.
    ''' </summary>
    Public Overrides Function LoadRecord(pintMessageID As Integer) As Boolean
        Dim strSQL As String
        Dim sdrCustoms As SQLiteDataReader

        'load the customs
        LoadRecord = False
        strSQL = "select * from _sync_CustomMessages where ID = " & pintMessageID.ToString

        ' Set before the query runs, so MessageID holds pintMessageID even when no row matches and
        ' the method returns False.
        MessageID = pintMessageID

        sdrCustoms = DBDataReader(strSQL, False)
        ' Uses the same column-to-property mapping as the sync-ID overload; the two loops must be
        ' kept in step when a column is added or renamed.
        While sdrCustoms.Read
            Name = sdrCustoms("Name").ToString
            Title = sdrCustoms("Title").ToString
            SubTitle = sdrCustoms("Subtitle").ToString
            Content = sdrCustoms("Content").ToString
            BackgroundImages = sdrCustoms("BackgroundImages").ToString
            Include = IIf(CBool(sdrCustoms("Include")) = True, True, False)
            IncludeRule = sdrCustoms("IncludeRule").ToString
            Animate = IIf(CBool(sdrCustoms("Animate")) = True, True, False)
            AutoAdvance = IIf(CBool(sdrCustoms("AutoAdvance")) = True, True, False)
            [Loop] = IIf(CBool(sdrCustoms("Loop")) = True, True, False)
            AutoAdvanceTime = CInt(sdrCustoms("AutoAdvanceTime"))
            ColorContent = CInt(sdrCustoms("ColorContent"))
            FontContent.AllDefaults = IIf(CBool(sdrCustoms("FontContentDefault")) = True, True, False)
            FontContent.ExtractData = sdrCustoms("FontContent").ToString
            ColorTitle = CInt(sdrCustoms("ColorTitle"))
            FontTitle.AllDefaults = IIf(CBool(sdrCustoms("FontTitleDefault")) = True, True, False)
            FontTitle.ExtractData = sdrCustoms("FontTitle").ToString
            ColorSubtitle = CInt(sdrCustoms("ColorSubtitle"))
            FontSubtitle.AllDefaults = IIf(CBool(sdrCustoms("FontSubtitleDefault")) = True, True, False)
            FontSubtitle.ExtractData = sdrCustoms("FontSubtitle").ToString
            Background.UseDefault = IIf(CBool(sdrCustoms("BackgroundDefault")) = True, True, False)
            Background.BackColor = CInt(sdrCustoms("BackgroundColor"))
            Background.GradientColor = CInt(sdrCustoms("GradientColor"))
            Background.GradientDirection = CColorShade(sdrCustoms("GradientDirection").ToString)
            Background.ImageFile = sdrCustoms("ImageFile").ToString

            SyncData.LoadSyncData(sdrCustoms)
            LoadRecord = True
        End While
        sdrCustoms.Close()
        sdrCustoms = Nothing
    End Function
    ''' <summary>
    ''' Save the custom message properties to the database
    ''' </summary>
    ''' <returns>True or false</returns>
    ''' <remarks></remarks>
    Public Function SaveRecord() As Boolean
        Dim strSQL As String
        Dim sdrCustoms As SQLiteDataReader
        Dim lngIdent As Integer

        ' Becomes True only after the write and any identity lookup finish; an exception from
        ' either propagates to the caller instead.
        SaveRecord = False

        Dim intCustomID As Integer = 0
        Dim intCount As Integer = 0

        ' Looks for a row already holding this sync-ID, so importing the same message again
        ' updates that row instead of adding a copy.
        strSQL = "select ID from _sync_CustomMessages where SyncID = '" & Replace(SyncData.SyncID, "'", "''") & "'"
        sdrCustoms = DBDataReader(strSQL, False)
        ' If more than one row matches, intCustomID ends as the last ID read; intCount only
        ' records whether any row was found.
        While sdrCustoms.Read
            intCustomID = CInt(sdrCustoms("ID"))
            intCount += 1
        End While
        ' The lookup reader is closed before the insert or update below runs.
        sdrCustoms.Close()
        ' No match sets MessageID to 0, which both picks the insert branch and later triggers the
        ' identity lookup; a match on ID 7 gives MessageID 7 and an update ending in "where ID =
        ' 7".
        If intCount = 0 Then
            MessageID = 0
        Else
            MessageID = intCustomID
        End If

        ' Flags are written as -1 and 0 so the loaders can read them back through CBool; SyncData
        ' adds its own column names and values to the insert and its own assignments to the
        ' update.
        If MessageID = 0 Then
            'new message
            strSQL = "insert into _sync_CustomMessages ([Name], [Title], [Subtitle], [Content], " & _
                     "BackgroundImages, " & _
                     "Include, IncludeRule, " & _
                     "Animate, AutoAdvance, Loop, AutoAdvanceTime, " & _
                     "ColorContent, FontContent, " & _
                     "FontContentDefault, " & _
                     "ColorTitle, FontTitle, FontTitleDefault, " & _
                     "ColorSubtitle, FontSubtitle, FontSubtitleDefault, " & _
                     "BackgroundDefault, " & _
                     "BackgroundColor, GradientColor, GradientDirection, ImageFile" & _
                     SyncData.SaveNewRecordHeader & _
                     ") values ('" & _
                     Name.Replace("'", "''") & "', '" & _
                     Title.Replace("'", "''") & "', '" & _
                     SubTitle.Replace("'", "''") & "', '" & _
                     Content.Replace("'", "''") & "', '" & _
                     BackgroundImages.Replace("'", "''") & "', " & _
                     IIf(Include, "-1", "0") & ", '" & _
                     IncludeRule.Replace("'", "''") & "', " & _
                     IIf(Animate, "-1", "0") & ", " & IIf(AutoAdvance, "-1", "0") & ", " & _
                     IIf([Loop], "-1", "0") & ", " & _
                     AutoAdvanceTime.ToString & ", " & _
                     ColorContent.ToString & ", '" & _
                     FontContent.SaveData.Replace("'", "''") & "', " & _
                     IIf(FontContent.AllDefaults, "-1", "0") & ", " & _
                     ColorTitle.ToString & ", '" & _
                     FontTitle.SaveData.Replace("'", "''") & "', " & _
                     IIf(FontTitle.AllDefaults, "-1", "0") & ", " & _
                     ColorSubtitle.ToString & ", '" & _
                     FontSubtitle.SaveData.Replace("'", "''") & "', " & _
                     IIf(FontSubtitle.AllDefaults, "-1", "0") & ", " & _
                     IIf(Background.UseDefault, "-1", "0") & ", " & _
                     Background.BackColor.ToString & ", " & _
                     Background.GradientColor.ToString & ", '" & _
                     Background.GradientDirection.ToString & "', '" & _
                     Background.ImageFile.Replace("'", "''") & "'" & _
                     SyncData.SaveNewRecordData(IDTypes.CustomMessage) & _
                     ")"
        Else
            'existing message

            strSQL = "update _sync_CustomMessages set " & _
                     "[Name] = '" & Name.Replace("'", "''") & "', " & _
                     "[Title] = '" & Title.Replace("'", "''") & "', " & _
                     "[Subtitle] = '" & SubTitle.Replace("'", "''") & "', " & _
                     "[Content] = '" & Content.Replace("'", "''") & "', " & _
                     "BackgroundImages = '" & BackgroundImages.Replace("'", "''") & "', " & _
                     "Include = " & IIf(Include, "-1", "0") & ", " & _
                     "IncludeRule = '" & IncludeRule.Replace("'", "''") & "', " & _
                     "Animate = " & IIf(Animate, "-1", "0") & ", " & _
                     "AutoAdvance = " & IIf(AutoAdvance, "-1", "0") & ", " & _
                     "Loop = " & IIf([Loop], "-1", "0") & ", " & _
                     "AutoAdvanceTime = " & AutoAdvanceTime.ToString & ", " & _
                     "ColorContent = " & ColorContent.ToString & ", " & _
                     "FontContent = '" & FontContent.SaveData.Replace("'", "''") & "', " & _
                     "FontContentDefault = " & IIf(FontContent.AllDefaults, "-1", "0") & ", " & _
                     "ColorTitle = " & ColorTitle.ToString & ", " & _
                     "FontTitle = '" & FontTitle.SaveData.Replace("'", "''") & "', " & _
                     "FontTitleDefault = " & IIf(FontTitle.AllDefaults, "-1", "0") & ", " & _
                     "ColorSubtitle = " & ColorSubtitle.ToString & ", " & _
                     "FontSubtitle = '" & FontSubtitle.SaveData.Replace("'", "''") & "', " & _
                     "FontSubtitleDefault = " & IIf(FontSubtitle.AllDefaults, "-1", "0") & ", " & _
                     "BackgroundDefault = " & IIf(Background.UseDefault, "-1", "0") & ", " & _
                     "BackgroundColor = " & Background.BackColor.ToString & ", " & _
                     "GradientColor = " & Background.GradientColor.ToString & ", " & _
                     "GradientDirection = '" & Background.GradientDirection.ToString & "', " & _
                     "ImageFile = '" & Background.ImageFile.Replace("'", "''") & "' " & _
                     SyncData.SaveExistingRecord(IDTypes.CustomMessage) & _
                     "where ID = " & MessageID.ToString
        End If
        DBExecute(strSQL)

        ' MessageID is still 0 only on the insert path, so GetIdentity runs straight after the
        ' insert and its result becomes the new row's MessageID.
        If MessageID = 0 Then
            lngIdent = GetIdentity()
            MessageID = lngIdent
        End If

        SaveRecord = True
    End Function
    ''' <summary>
    ''' Take data from a client sync export file and import into the database
    ''' </summary>
    ''' <param name="pstrData">XML exract to be used</param>
    ''' <returns>True or false</returns>
    ''' <remarks></remarks>
    Public Function ProcessXML(pstrData As String) As Boolean
        Dim strData As String

        ' Name is cut to 200 characters, and an empty name skips the whole import, so the function
        ' returns its default False without saving anything.
        Name = LeftStr(GetItemData(pstrData, "<name>"), 200)
        If Name <> "" Then
            ' Title and subtitle are cut to 50 and 100 characters; the other text fields, content
            ' included, are taken at full length.
            Title = LeftStr(GetItemData(pstrData, "<title>"), 50)
            SubTitle = LeftStr(GetItemData(pstrData, "<subtitle>"), 100)
            BackgroundImages = GetItemData(pstrData, "<backgroundImages>")
            ' Include, Animate, AutoAdvanceTime and the three text colours take the tag text with
            ' no explicit conversion, while the other flags go through CBool.
            Include = GetItemData(pstrData, "<include>")
            IncludeRule = GetItemData(pstrData, "<includeRule>")
            Animate = GetItemData(pstrData, "<animate>")
            AutoAdvance = CBool(GetItemData(pstrData, "<autoAdvance>"))
            [Loop] = CBool(GetItemData(pstrData, "<loop>"))
            AutoAdvanceTime = GetItemData(pstrData, "<autoAdvanceTime>")

            ColorContent = GetItemData(pstrData, "<colorContent>")
            FontContent.AllDefaults = CBool(GetItemData(pstrData, "<fontContentDefault>"))
            FontContent.ExtractData = GetItemData(pstrData, "<fontContent>")
            ColorTitle = GetItemData(pstrData, "<colorTitle>")
            FontTitle.AllDefaults = CBool(GetItemData(pstrData, "<fontTitleDefault>"))
            FontTitle.ExtractData = GetItemData(pstrData, "<fontTitle>")
            ColorSubtitle = GetItemData(pstrData, "<colorSubtitle>")
            FontSubtitle.AllDefaults = CBool(GetItemData(pstrData, "<fontSubtitleDefault>"))
            FontSubtitle.ExtractData = GetItemData(pstrData, "<fontSubtitle>")
            Background.UseDefault = CBool(GetItemData(pstrData, "<backgroundDefault>"))
            ' CInt makes an empty or non-numeric backgroundColor or gradientColor tag throw
            ' instead of falling back to a default.
            Background.BackColor = CInt(GetItemData(pstrData, "<backgroundColor>"))
            Background.GradientColor = CInt(GetItemData(pstrData, "<gradientColor>"))
            Background.GradientDirection = CColorShade(GetItemData(pstrData, "<gradientDirection>"))
            Background.ImageFile = GetItemData(pstrData, "<imageFile>")

            'make changes to content sent to remove the <line> validation
            strData = GetItemData(pstrData, "<content>")
            ' Strips the <line> wrappers from the exported content with no separator added, so
            ' "<line>Hi</line><line>there</line>" becomes "Hithere" before trimming.
            If strData.Contains("<line>") = True Then
                strData = strData.Replace("<line>", "")
                strData = strData.Replace("</line>", "")
            End If
            Content = ExtraTrim(strData)

            ' Runs before SaveRecord, whose choice between insert and update reads
            ' SyncData.SyncID.
            SyncData.ProcessXML(pstrData)

            ' Mirrors SaveRecord's result, which is True whenever SaveRecord completes without an
            ' exception.
            If SaveRecord() = False Then
                ProcessXML = False
            Else
                ProcessXML = True
            End If
        End If
    End Function
End Class
