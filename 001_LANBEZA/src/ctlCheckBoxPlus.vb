''' <summary>
''' Extends the standard check box with a DataFieldName string that it only stores and returns.
''' </summary>
Public Class ctlCheckBoxPlus
    Inherits System.Windows.Forms.CheckBox

    Private mstrDataField As String
    Public Property DataFieldName() As String
        Get
            DataFieldName = mstrDataField
        End Get
        Set(ByVal Value As String)
            mstrDataField = Value
        End Set
    End Property


End Class
