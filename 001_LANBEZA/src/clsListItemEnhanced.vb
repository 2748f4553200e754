''' <summary>
''' clsListItem holds one entry of code-list data: a display string, a value string and an optional
''' extra string. ToString returns the display text, so controls that show items by ToString show
''' it. CompareTo orders items by that display text. IntegerValue reads and writes the same value
''' string as a number. clsListItemEnhanced derives from it and adds an ID, file, path, time, notes
''' and audio start, end and volume fields. Its ToString builds a tab- and pipe-separated line when
''' the Enhanced flag is set.
''' </summary>
Public Class clsListItem
    Implements IComparable
    ' class to store CodeList data, such as Service Types

    Protected mstrDisplay As String
    Private mstrValue As String
    Private mstrExtra As String

    ''' <summary>
    ''' Items made with the empty constructor have no display text until DisplayText is set, so
    ''' comparing such an item raises a NullReferenceException here.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        'compare this instance with obj 
        Dim iCompared As Integer
        'If the current instance and obj are both of the same type 
        If TypeOf obj Is clsListItem Then
            Dim clsOther As clsListItem = CType(obj, clsListItem)
            'use the String implementation of CompareTo 
            iCompared = mstrDisplay.CompareTo(clsOther.mstrDisplay)
        Else
            ' A Nothing argument also fails the TypeOf test, so it raises this exception too.
            Throw New ArgumentException("object is not a clsListItem")
        End If
        Return iCompared
    End Function

    Public Property DisplayText() As String
        Get
            Return mstrDisplay
        End Get
        Set(ByVal Value As String)
            mstrDisplay = Value
        End Set
    End Property

    Public Property ExtraText() As String
        Get
            Return mstrExtra
        End Get
        Set(ByVal Value As String)
            mstrExtra = Value
        End Set
    End Property

    ''' <summary>
    ''' All three strings stay Nothing until their properties are set.
    ''' </summary>
    Public Sub New()
        ' empty constructor

    End Sub

    Public Sub New(ByVal pstrDisplay As String, _
        ByVal pstrValue As String)
        ' initialise variables

        mstrDisplay = pstrDisplay
        mstrValue = pstrValue
        ' The extra text is set to an empty string, so ExtraText never returns Nothing for items
        ' built with this constructor.
        mstrExtra = ""
    End Sub

    Public Sub New(ByVal pstrDisplay As String, _
        ByVal pstrValue As String, _
        ByVal pstrExtra As String)
        ' initialise variables

        mstrDisplay = pstrDisplay
        mstrValue = pstrValue
        mstrExtra = pstrExtra
    End Sub

    Public Overrides Function ToString() As String
        Return mstrDisplay
    End Function

    Public Property Value() As String
        Get
            Return mstrValue
        End Get
        Set(ByVal Value As String)
            mstrValue = Value
        End Set
    End Property

    Public Property IntegerValue() As Integer
        Get
            ' The value stays stored as a string and is converted through ValInt on every read.
            ' The setter stores the decimal text, so 42 is kept as "42".
            IntegerValue = ValInt(mstrValue)
        End Get
        Set(ByVal Value As Integer)
            mstrValue = Value.ToString
        End Set
    End Property

End Class
''' <summary>
''' Adds file, timing and audio fields to a list item, and a display form that depends on the
''' Enhanced flag.
''' </summary>
Public Class clsListItemEnhanced
    Inherits clsListItem

    Private mintID As Integer
    Private mstrIDType As String = ""
    Private mstrFile As String = ""
    Private mstrPath As String = ""
    Private mstrTime As String = ""
    Private mstrNotes As String = ""

    ' all this is for EnhancedAudio
    Private mintStart As Integer
    Private mintEnd As Integer
    Private mintVolume As Integer
    Private mblnEnhanced As Boolean = False

    ''' <summary>
    ''' The base empty constructor runs implicitly, so DisplayText stays Nothing while Value becomes
    ''' an empty string.
    ''' </summary>
    Public Sub New()

        ' call MyBase.New only when inheriting
        Me.Value = ""

    End Sub

    ''' <summary>
    ''' Time and Notes are not parameters here and keep their empty-string defaults. Start, end and
    ''' volume are stored as given, with no range check.
    ''' </summary>
    Public Sub New(ByVal pblnEnhanced As Boolean, _
        ByVal pstrDisplay As String, _
            ByVal pstrValue As String, _
            ByVal pintID As Integer, _
            ByVal pstrIDType As String, _
            ByVal pstrFile As String, _
            ByVal pstrPath As String, _
            ByVal pintStart As Integer, _
            ByVal pintEnd As Integer, _
            ByVal pintVolume As Integer)

        ' initialise variables. Note constructor for parent ListItem is called first: 

        MyBase.New(pstrDisplay, pstrValue)
        mblnEnhanced = pblnEnhanced 'must come first or anomalies!
        mintID = pintID
        mstrIDType = pstrIDType
        mstrFile = pstrFile
        mstrPath = pstrPath
        mintStart = pintStart
        mintEnd = pintEnd
        mintVolume = pintVolume

    End Sub

#Region "Properties"
    Public Property ID() As Integer
        Get
            ID = mintID
        End Get
        Set(ByVal Value As Integer)
            mintID = Value
        End Set
    End Property

    Public Property IDType() As String
        Get
            IDType = mstrIDType
        End Get
        Set(ByVal Value As String)
            mstrIDType = Value
        End Set
    End Property

    Public Property File() As String
        Get
            File = mstrFile
        End Get
        Set(ByVal Value As String)
            mstrFile = Value
        End Set
    End Property

    Public Property Path() As String
        Get
            Path = mstrPath
        End Get
        Set(ByVal Value As String)
            mstrPath = Value
        End Set
    End Property

    Public Property Time() As String
        Get
            Time = mstrTime
        End Get
        Set(ByVal Value As String)
            mstrTime = Value
        End Set
    End Property

    Public Property Notes() As String
        Get
            Notes = mstrNotes
        End Get
        Set(ByVal Value As String)
            mstrNotes = Value
        End Set
    End Property

    ' EnhancedAudio
    Public Property StartPoint() As Integer
        Get
            StartPoint = mintStart
        End Get
        Set(ByVal Value As Integer)
            mintStart = Value
        End Set
    End Property

    Public Property EndPoint() As Integer
        Get
            EndPoint = mintEnd
        End Get
        Set(ByVal Value As Integer)
            mintEnd = Value
        End Set
    End Property

    Public Property Volume() As Integer
        Get
            Volume = mintVolume
        End Get
        Set(ByVal Value As Integer)
            mintVolume = Value
        End Set
    End Property

    Public Property Enhanced() As Boolean
        Get
            Enhanced = mblnEnhanced
        End Get
        Set(ByVal Value As Boolean)
            mblnEnhanced = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Example: with Enhanced True, Time "0:30", DisplayText "Intro" and Notes "fade", the result
    ''' is "0:30", a tab, "Intro|fade". With Enhanced False, the same item gives just "Intro".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim strText As String = ""

        If mblnEnhanced = True Then
            strText = strText & Me.Time & vbTab
        End If

        ' VB compares a Nothing string as equal to "", so an unset display text is skipped here
        ' rather than raising an error.
        If Me.DisplayText <> "" Then
            strText &= Me.DisplayText
        End If

        ' Notes appear only in enhanced mode. They still get a leading pipe when the display text
        ' is empty, giving "0:30", a tab, "|fade".
        If Me.Notes <> "" And mblnEnhanced = True Then
            strText &= "|" & Me.Notes
        End If

        Return strText
    End Function
  
End Class
