Imports System.Data.SQLite

''' <summary>
''' Parses one rule string of the form RuleType~MeetingType|Frequency|ItemType into public fields,
''' using "{any}" to mark a part that was left out.
''' </summary>
Public Class clsRule
    ' ================================================
    Public RuleType As String
    Public MeetingType As String
    ''' <summary>
    ''' Frequency is 0 when the rule has no "|" section, 1 when that section is present but empty,
    ''' and otherwise the ValInt result of its text.
    ''' </summary>
    Public Frequency As Int32
    Public ItemType As String
    ' ================================================
    Sub New(pstrRule As String)

        ' A Nothing rule string throws here. An empty one yields a single empty element, so
        ' RuleType becomes "" and MeetingType becomes "{any}".
        Dim varTheseElements() As String = pstrRule.Split("|")
        ' Only the part before the first "|" is split on "~". Any third "~" part, as in "A~B~X",
        ' is ignored.
        Dim varElements() As String = varTheseElements(0).Split("~")

        Me.RuleType = varElements(0)
        If varElements.Length > 1 Then Me.MeetingType = varElements(1) Else Me.MeetingType = "{any}"

        ' Without a "|" section, Frequency stays 0 and ItemType stays Nothing rather than taking
        ' the defaults below. For example "A~B|2|C" gives RuleType A, MeetingType B, Frequency 2
        ' and ItemType C.
        If varTheseElements.Length > 1 Then
            ' "A~B||C" gives Frequency 1 because the section is empty, while "A~B|x|C" passes "x"
            ' to ValInt.
            If varTheseElements(1) <> "" Then
                Me.Frequency = ValInt(varTheseElements(1))
            Else
                Me.Frequency = 1
            End If
            ' AndAlso keeps index 2 from being read when it does not exist, so "A|3" gives
            ' ItemType "{any}". Sections after the third are ignored.
            If varTheseElements.Length > 2 AndAlso varTheseElements(2) <> "" Then
                Me.ItemType = varTheseElements(2)
            Else
                Me.ItemType = "{any}"
            End If
        End If

    End Sub

End Class

''' <summary>
''' Holds one row of the Emails table. LoadRecord fills the fields from the row with a given ID.
''' SaveRecord writes them back, inserting when EmailID is 0 and updating otherwise. For a new
''' email, Subject, Body, Status and Recipients must be set before saving.
''' </summary>
Public Class clsEmail
    ' =================================
    Private mstrSubject As String
    Private mstrBody As String
    Private mstrRecipients As String
    ''' <summary>
    ''' Compared against gdteNull to decide whether DateSent is stored as null.
    ''' </summary>
    Private mdteSent As Date
    ''' <summary>
    ''' 0 means the object has no row yet. SaveRecord replaces it with the new identity after
    ''' inserting.
    ''' </summary>
    Private mintID As Integer
    Private mstrStatus As String
    Private mstrFileList As String = ""
    Private mblnZipFiles As Boolean
    ' =================================
    Public Property EmailID() As Integer
        Get
            Return mintID
        End Get
        Set(value As Integer)
            mintID = value
        End Set
    End Property
    Public Property Subject() As String
        Get
            Return mstrSubject
        End Get
        Set(value As String)
            mstrSubject = value
        End Set
    End Property
    Public Property Body() As String
        Get
            Return mstrBody
        End Get
        Set(value As String)
            mstrBody = value
        End Set
    End Property
    Public Property Recipients() As String
        Get
            Return mstrRecipients
        End Get
        Set(value As String)
            mstrRecipients = value
        End Set
    End Property
    Public Property DateSent() As Date
        Get
            Return mdteSent
        End Get
        Set(value As Date)
            mdteSent = value
        End Set
    End Property
    Public Property Status() As String
        Get
            Return mstrStatus
        End Get
        Set(value As String)
            mstrStatus = value
        End Set
    End Property
    Public Property FileList() As String
        Get
            Return mstrFileList
        End Get
        Set(value As String)
            mstrFileList = value
        End Set
    End Property
    Public Property ZipFiles() As Boolean
        Get
            Return mblnZipFiles
        End Get
        Set(value As Boolean)
            mblnZipFiles = value
        End Set
    End Property
    ' ================================================
    Public Function LoadRecord(pintID As Integer) As Boolean
        ' -----------------------------------------------------------------
        Dim blnOK As Boolean = False
        ' The ID is an Integer, so it is concatenated without quotes and cannot break the SQL
        ' text.
        Dim strSQL As String = "select * from Emails where ID=" & pintID
        ' The ID is kept even when no row matches, so a later SaveRecord updates that ID instead
        ' of inserting.
        mintID = pintID
        Dim rsData As SQLiteDataReader = DBDataReader(strSQL, False)
        ' -----------------------------
        ' Get the information
        ' ---------------------
        Do While rsData.Read
            ' ToString turns a null column into "". A loaded record therefore never leaves these
            ' fields as Nothing and can be saved again without Replace failing.
            mstrSubject = rsData("Subject").ToString
            mstrBody = rsData("Body").ToString
            mstrRecipients = rsData("Recipients").ToString
            ' A null DateSent becomes gdteNull, the same value SaveRecord writes back as null.
            If Convert.IsDBNull(rsData("DateSent")) Then
                mdteSent = gdteNull
            Else
                mdteSent = Convert.ToDateTime(rsData("DateSent"))
            End If
            mstrFileList = rsData("FileList").ToString
            mstrStatus = rsData("Status").ToString
            ' ZipFiles is saved as -1 or 0. CBool reads any nonzero value as True.
            mblnZipFiles = IIf(CBool(rsData("ZipFiles")), True, False)
            ' If no row matches, the fields keep whatever values they held before and False is
            ' returned. If several rows matched, the values of the last one read would remain.
            blnOK = True
        Loop
        ' ------------------------
        rsData.Close()
        ' --------------
        Return blnOK
        ' -----------------------------------------------------------------
    End Function
    ' ================================================
    Public Function SaveRecord() As Boolean
        ' ----------------------------------
        Dim blnOK As Boolean = False
        ' Both branches write every column, so an update overwrites all of them with the current
        ' field values. Only the date part of DateSent is stored, as yyyy-MM-dd, so any time of
        ' day is lost.
        Dim strSQL As String
        ' ------------------
        If mintID = 0 Then
            ' Quotes are doubled to keep text inside the SQL literals. Subject, Body, Status and
            ' Recipients must not be Nothing here, or Replace throws. FileList starts as "" so it
            ' can be left unset.
            strSQL = "insert into Emails (Subject, Body, Status, DateSent, Recipients, FileList, ZipFiles) " &
                        "values ('" & mstrSubject.Replace("'", "''") & "', " &
                        "'" & mstrBody.Replace("'", "''") & "', " &
                        "'" & mstrStatus.Replace("'", "''") & "', " &
                        IIf(mdteSent = gdteNull, "null, ", "date('" & mdteSent.ToString("yyyy-MM-dd") & "'), ").ToString &
                        "'" & mstrRecipients.Replace("'", "''") & "', " &
                        "'" & mstrFileList.Replace("'", "''") & "', " &
                        IIf(mblnZipFiles, "-1", "0").ToString & ")"
        Else
            ' Uses the same quoting and null handling as the insert. The where clause limits the
            ' change to the row with mintID, and if no such row exists nothing is changed.
            strSQL = "update Emails set " &
                        "Subject = '" & mstrSubject.Replace("'", "''") & "', " &
                        "Body = '" & mstrBody.Replace("'", "''") & "', " &
                        "Status = '" & mstrStatus.Replace("'", "''") & "', " &
                        "DateSent = " & IIf(mdteSent = gdteNull, "null, ", "date('" & mdteSent.ToString("yyyy-MM-dd") & "'), ").ToString &
                        "Recipients = '" & mstrRecipients.Replace("'", "''") & "', " &
                        "FileList = '" & mstrFileList.Replace("'", "''") & "', " &
                        "ZipFiles = " & IIf(mblnZipFiles, "-1", "0").ToString &
                        " where ID = " & mintID.ToString
        End If
        ' --------------
        DBExecute(strSQL)
        ' ------------------
        If mintID = 0 Then
            ' The new ID is only fetched after an insert, so later saves of this object update the
            ' same row.
            mintID = GetIdentity()
        End If
        ' ------------------
        blnOK = True
        ' ------------
        Return blnOK
        ' ----------------------------------
    End Function
    ' ================================================
End Class
