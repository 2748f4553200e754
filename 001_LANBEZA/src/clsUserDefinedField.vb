''' <summary>
''' Holds one name and value pair of strings behind two read-write properties, each storing and
''' returning its own private field unchanged, with no checks.
''' </summary>
Public Class clsUserDefinedField

    Private mstrFieldName As String
    Private mstrFieldValue As String

    Public Property FieldName As String
        Get
            Return mstrFieldName
        End Get
        Set(value As String)
            mstrFieldName = value
        End Set
    End Property

    Public Property FieldValue As String
        Get
            Return mstrFieldValue
        End Get
        Set(value As String)
            mstrFieldValue = value
        End Set
    End Property

End Class
