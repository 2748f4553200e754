Imports System.Data.SQLite
Imports System.IO
Imports System.Xml
''' <summary>
''' A file attached to a record (song, meeting, contact, contact image or resource), kept in the
''' Files table: SourceIDType names the kind of record ("SONG", "MEETING", "CONTACT",
''' "CONTACT_IMAGE", "RESOURCE") and SourceID its ID. The file itself is a blob in FileData, which
''' is only read when asked for.
''' </summary>
Public Class clsFile
    Implements IDisposable

    Private mintID As Integer
    Private mstrFilename As String = ""
    Private mstrSourceIDType As String = ""
    Private mintSourceID As Integer
    Private mdteAdded As Date
    Private mbytFileData As Byte()

    ''' <summary>
    ''' ID of the row in the Files table; 0 while the file is not stored.
    ''' </summary>
    Public Property ID() As Integer
        Get
            Return mintID
        End Get
        Set(ByVal value As Integer)
            mintID = value
        End Set
    End Property

    ''' <summary>
    ''' The file's name without its folder, e.g. "song.pdf".
    ''' </summary>
    Public Property Filename() As String
        Get
            Return mstrFilename
        End Get
        Set(ByVal value As String)
            mstrFilename = value
        End Set
    End Property

    ''' <summary>
    ''' The kind of record the file belongs to, e.g. "SONG" or "CONTACT_IMAGE".
    ''' </summary>
    Public Property SourceIDType() As String
        Get
            Return mstrSourceIDType
        End Get
        Set(ByVal value As String)
            mstrSourceIDType = value
        End Set
    End Property

    ''' <summary>
    ''' The ID of the record the file belongs to.
    ''' </summary>
    Public Property SourceID() As Integer
        Get
            Return mintSourceID
        End Get
        Set(ByVal value As Integer)
            mintSourceID = value
        End Set
    End Property

    ''' <summary>
    ''' When the file was attached. A file saved without a date gets the time of the save.
    ''' </summary>
    Public Property Added() As Date
        Get
            Return mdteAdded
        End Get
        Set(ByVal value As Date)
            mdteAdded = value
        End Set
    End Property

    ''' <summary>
    ''' The content of the file; Nothing until it is loaded or set.
    ''' </summary>
    Public Property FileData() As Byte()
        Get
            Return mbytFileData
        End Get
        Set(ByVal value As Byte())
            mbytFileData = value
        End Set
    End Property

    ''' <summary>
    ''' Load a file record from the Files table.
    ''' </summary>
    ''' <param name="pintID">ID of the file record to load</param>
    ''' <param name="pblnLoadFile">Also load the file data</param>
    ''' <returns>True when the record was found</returns>
    Public Function LoadRecord(ByVal pintID As Integer, ByVal pblnLoadFile As Boolean) As Boolean
        Dim sqlCommand As SQLiteCommand
        Dim sdrFiles As SQLiteDataReader

        LoadRecord = False
        mintID = pintID

        If DBConnect(True) = False Then Exit Function
        If ConnectionObject.State <> ConnectionState.Open Then ConnectionObject.Open()

        sqlCommand = New SQLiteCommand(ConnectionObject)
        If pblnLoadFile Then
            sqlCommand.CommandText = "select SourceIDType, SourceID, Filename, Added, FileData from Files where ID = @id"
        Else
            sqlCommand.CommandText = "select SourceIDType, SourceID, Filename, Added from Files where ID = @id"
        End If
        sqlCommand.Parameters.Add(New SQLiteParameter("@id", pintID))

        sdrFiles = sqlCommand.ExecuteReader()
        While sdrFiles.Read
            mstrSourceIDType = sdrFiles("SourceIDType").ToString
            mintSourceID = CInt(IIf(Convert.IsDBNull(sdrFiles("SourceID")), 0, sdrFiles("SourceID")))
            mstrFilename = sdrFiles("Filename").ToString
            If Not Convert.IsDBNull(sdrFiles("Added")) Then mdteAdded = DateTime.Parse(sdrFiles("Added").ToString)
            If pblnLoadFile Then
                If Convert.IsDBNull(sdrFiles("FileData")) Then
                    mbytFileData = New Byte() {}
                Else
                    mbytFileData = CType(sdrFiles("FileData"), Byte())
                End If
            End If
            LoadRecord = True
        End While
        sdrFiles.Close()
        sqlCommand.Dispose()
    End Function

    ''' <summary>
    ''' Store the file as a new row of the Files table under SourceIDType and SourceID, and set ID
    ''' to the new row.
    ''' </summary>
    ''' <param name="pstrFullFilename">Path of the file to read in; "CURRENT" keeps Filename and
    ''' FileData as they are set.</param>
    ''' <returns>True when the row and its data were written</returns>
    Public Overridable Function SaveRecord(ByVal pstrFullFilename As String) As Boolean
        Dim sqlCommand As SQLiteCommand

        SaveRecord = False

        ' An empty filename writes nothing and returns False.
        If pstrFullFilename = "" Then Exit Function

        Try
            If pstrFullFilename <> "CURRENT" Then
                mstrFilename = Path.GetFileName(pstrFullFilename)
                mbytFileData = File.ReadAllBytes(pstrFullFilename)
            End If
            If mbytFileData Is Nothing Then mbytFileData = New Byte() {}
            If mdteAdded = Date.MinValue Then mdteAdded = Now

            If DBConnect(True) = False Then Exit Function
            If ConnectionObject.State <> ConnectionState.Open Then ConnectionObject.Open()

            ' Byte data cannot go into SQL text, so every value is passed as a parameter.
            sqlCommand = New SQLiteCommand(ConnectionObject)
            sqlCommand.CommandText = "insert into Files (SourceIDType, SourceID, Filename, FileData, Added) values (@type, @source, @name, @file, datetime(@added))"
            sqlCommand.Parameters.Add(New SQLiteParameter("@type", mstrSourceIDType))
            sqlCommand.Parameters.Add(New SQLiteParameter("@source", mintSourceID))
            sqlCommand.Parameters.Add(New SQLiteParameter("@name", mstrFilename))
            sqlCommand.Parameters.Add(New SQLiteParameter("@file", mbytFileData))
            sqlCommand.Parameters.Add(New SQLiteParameter("@added", mdteAdded.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)))
            sqlCommand.ExecuteNonQuery()
            sqlCommand.Dispose()

            mintID = GetIdentity()
            SaveRecord = True

        Catch ex As Exception
            gstrError = ex.Message
            If Not gblnSuppressMessages Then
                MessageBox.Show("Unable to insert file data into database." & Environment.NewLine & ex.Message, "Data error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Delete a file record from the Files table.
    ''' </summary>
    ''' <param name="pintID">ID of the file record</param>
    ''' <returns>True when a row was deleted</returns>
    Public Function DeleteRecord(ByVal pintID As Integer) As Boolean
        Dim sqlCommand As SQLiteCommand

        DeleteRecord = False
        If DBConnect(True) = False Then Exit Function
        If ConnectionObject.State <> ConnectionState.Open Then ConnectionObject.Open()

        sqlCommand = New SQLiteCommand("delete from Files where ID = @id", ConnectionObject)
        sqlCommand.Parameters.Add(New SQLiteParameter("@id", pintID))
        DeleteRecord = (sqlCommand.ExecuteNonQuery() > 0)
        sqlCommand.Dispose()
    End Function

    ''' <summary>
    ''' Write the file's content to disk, loading it from the database first when it is not
    ''' loaded. An existing file of that name is overwritten.
    ''' </summary>
    ''' <param name="pstrFullFilename">Path of the file to write</param>
    ''' <returns>True when the file was written</returns>
    Public Function SaveFile(ByVal pstrFullFilename As String) As Boolean
        SaveFile = False
        Try
            If mbytFileData Is Nothing And mintID <> 0 Then LoadRecord(mintID, True)
            If mbytFileData Is Nothing Then Exit Function
            File.WriteAllBytes(pstrFullFilename, mbytFileData)
            SaveFile = True
        Catch ex As Exception
            gstrError = ex.Message
            If Not gblnSuppressMessages Then
                MessageBox.Show("Unable to save the file." & Environment.NewLine & ex.Message, "File error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Read a file from an XML extract written by FileXML or XML:
    ''' "&lt;filename&gt;a.pdf&lt;/filename&gt;&lt;data&gt;base64&lt;/data&gt;". The import readers
    ''' may have put the content into the temp folder already, leaving
    ''' "&lt;data&gt;**tempfile:name&lt;/data&gt;". Nothing is saved here: the caller sets
    ''' SourceIDType and SourceID and calls SaveRecord("CURRENT").
    ''' </summary>
    ''' <param name="pstrData">XML extract of one file</param>
    ''' <param name="pintOverride">Choice for records that already exist; a file is always added
    ''' as a new row, so it is not needed here.</param>
    ''' <returns>True when a file name and its content were read</returns>
    Public Function ProcessXML(ByVal pstrData As String, Optional ByVal pintOverride As Integer = 0) As Boolean
        Dim strData As String
        Dim strAdded As String

        ProcessXML = False
        mstrFilename = Path.GetFileName(GetItemData(pstrData, "<filename>").Trim)
        strData = GetItemData(pstrData, "<data>").Trim
        strAdded = GetItemData(pstrData, "<added>").Trim
        If strAdded <> "" AndAlso IsDateValid(strAdded) Then mdteAdded = DateTime.Parse(strAdded)

        If mstrFilename = "" Then Exit Function

        Try
            If strData.StartsWith("**tempfile:") Then
                mbytFileData = File.ReadAllBytes(Path.Combine(Path.GetTempPath, strData.Substring(11)))
            Else
                mbytFileData = Convert.FromBase64String(strData)
            End If
            ProcessXML = True
        Catch ex As Exception
            gstrError = ex.Message
            mstrFilename = ""
            mbytFileData = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Write the file as hand-built XML, one element a line with no indent, because the import
    ''' readers read the data line straight after the filename line:
    ''' &lt;file&gt; / &lt;filename&gt; / &lt;data&gt;base64&lt;/data&gt; / &lt;added&gt; /
    ''' &lt;/file&gt;. Load the record with its data first.
    ''' </summary>
    Public Sub FileXML(ByVal outfile As StreamWriter)
        outfile.WriteLine("<file>")
        outfile.WriteLine("<filename>" & XMLFix(mstrFilename) & "</filename>")
        If mbytFileData Is Nothing Then
            outfile.WriteLine("<data></data>")
        Else
            outfile.WriteLine("<data>" & Convert.ToBase64String(mbytFileData) & "</data>")
        End If
        outfile.WriteLine("<added>" & mdteAdded.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "</added>")
        outfile.WriteLine("</file>")
    End Sub

    ''' <summary>
    ''' Write the file through an XmlWriter: the same elements as FileXML.
    ''' </summary>
    Public Sub XML(ByVal xwriter As XmlWriter)
        xwriter.WriteStartElement("file")
        xwriter.WriteElementString("filename", mstrFilename)
        xwriter.WriteStartElement("data")
        If mbytFileData IsNot Nothing Then xwriter.WriteBase64(mbytFileData, 0, mbytFileData.Length)
        xwriter.WriteEndElement()
        xwriter.WriteElementString("added", mdteAdded.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture))
        xwriter.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Frees the file content, so records that write many files hold one at a time.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        mbytFileData = Nothing
        GC.SuppressFinalize(Me)
    End Sub
End Class
