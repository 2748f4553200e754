Imports System.Data.SQLite
''' <summary>
''' Files in the sync area. The record row is inserted first, and the binary data is written into it
''' afterwards by a parameterised update.
''' </summary>
Public Class clsSyncFile
    Inherits clsFile
    'specific file import
    ''' <summary>
    ''' Save the file to the _sync_Files table in the database. This version of the
    ''' function is slightly different as it should add the filename to the record
    ''' but disregard it to me saved as a file.
    ''' </summary>
    ''' <param name="pstrFullFilename">Filename to be saved</param>
    ''' <returns>True or false</returns>
    ''' <remarks></remarks>
    Public Overrides Function SaveRecord(pstrFullFilename As String) As Boolean
        Dim strSQL As String
        Dim sqlConnect As SQLiteConnection
        Dim sqlCommand As SQLiteCommand

        Dim paramFile As SQLiteParameter
        Dim paramID As SQLiteParameter

        SaveRecord = False

        ' An empty filename writes nothing and returns False.
        If pstrFullFilename <> "" Then
            ' "CURRENT" keeps the Filename already set; otherwise only the name part of the path
            ' is stored, e.g. "C:\Music\song.pdf" gives "song.pdf". With CURRENT, FileData should
            ' already be set, since otherwise the path passed in is opened as a file.
            If pstrFullFilename <> "CURRENT" Then Filename = System.IO.Path.GetFileName(pstrFullFilename)

            strSQL = "insert into _sync_Files (SourceIDType, SourceID, Filename, Added) values (" & _
                     "'" & SourceIDType.Replace("'", "''") & "', " & _
                     SourceID.ToString & ", " & _
                     "'" & Filename.Replace("'", "''") & "', " & _
                     "datetime('" & _
                     Added.ToString("yyyy-MM-dd HH:mm:ss") & "'))"
            ' Added is written as yyyy-MM-dd HH:mm:ss, which SQLite's datetime() accepts.
            ' LoadRecord_Sync parses it back with DateTime.Parse.
            DBExecute(strSQL)

            ' ID must be 0 on entry for the binary data to go to the row just inserted.
            If ID = 0 Then ID = GetIdentity()

            ' The row already exists at this point. A read or write failure leaves it without
            ' FileData and returns False.
            Try
                ' FileData that is already set skips the disk read.
                If FileData Is Nothing Then
                    'load the file thta was passed into the byte array
                    Dim fileRead As New IO.FileStream(pstrFullFilename, IO.FileMode.Open, IO.FileAccess.Read)
                    Dim binRead As New IO.BinaryReader(fileRead)
                    Try
                        ' CInt throws OverflowException for a file longer than 2,147,483,647 bytes.
                        FileData = binRead.ReadBytes(CInt(binRead.BaseStream.Length))
                    Finally
                        binRead.Close()
                        fileRead.Close()
                        fileRead.Dispose()
                        binRead.Dispose()
                    End Try
                End If

                'save the file
                sqlConnect = New SQLiteConnection
                sqlConnect = ConnectionObject()
                ' The shared connection is opened only when it is closed, and it is left open
                ' afterwards.
                If sqlConnect.State = ConnectionState.Closed Then
                    sqlConnect.Open()
                End If
                sqlCommand = New SQLiteCommand(sqlConnect)

                ' Byte data cannot go into SQL text, so it is passed as a parameter.
                strSQL = "update _sync_Files set FileData = @file where ID = @id"
                paramFile = New SQLiteParameter("@file", FileData)
                paramID = New SQLiteParameter("@id", ID)

                sqlCommand.CommandText = strSQL
                sqlCommand.Parameters.Add(paramFile)
                sqlCommand.Parameters.Add(paramID)

                Try
                    sqlCommand.ExecuteNonQuery()
                Finally
                    sqlCommand.Dispose()
                End Try

                SaveRecord = True

            Catch ex As Exception
                MessageBox.Show("Unable to insert file data into database." & Environment.NewLine & ex.Message, "Data error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                SaveRecord = False
            End Try
        End If
    End Function
    ''' <summary>
    ''' Load a file record from the sync files table
    ''' </summary>
    ''' <param name="pintID">ID of the file record to load</param>
    ''' <param name="pblnLoadFile">Also load the file data</param>
    ''' <returns>True or false</returns>
    ''' <remarks></remarks>
    Public Function LoadRecord_Sync(pintID As Integer, pblnLoadFile As Boolean) As Boolean
        Dim strSQL As String
        Dim sdrFiles As SQLiteDataReader

        LoadRecord_Sync = False
        strSQL = "select SourceIDType, SourceID, Filename, Added from _sync_Files where ID = " & pintID.ToString
        ' The FileData column is only read when it is asked for, which keeps plain record loads
        ' light.
        If pblnLoadFile = True Then strSQL = "select SourceIDType, SourceID, Filename, FileData, Added from _sync_Files where ID = " & pintID.ToString

        ' ID is set even when no row matches.
        ID = pintID

        sdrFiles = DBDataReader(strSQL, False)
        Try
            While sdrFiles.Read
                SourceIDType = sdrFiles("SourceIDType").ToString
                SourceID = CInt(sdrFiles("SourceID"))
                Filename = sdrFiles("Filename").ToString
                ' A NULL Added leaves the previous value in place.
                If Convert.IsDBNull(sdrFiles("Added")) = False Then Added = DateTime.Parse(sdrFiles("Added").ToString)
                ' A NULL FileData throws here when the file is requested.
                If pblnLoadFile = True Then FileData = CType(sdrFiles("FileData"), Byte())
                LoadRecord_Sync = True
            End While
        Finally
            sdrFiles.Close()
        End Try
        sdrFiles = Nothing
    End Function
End Class
