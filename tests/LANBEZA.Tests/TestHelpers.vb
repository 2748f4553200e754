Imports System.Reflection

''' <summary>
''' Reaches the private handlers and fields that a form's own events use, so that a test can do
''' what a key press or click does.
''' </summary>
Friend Module TestHelpers

    Friend Function CallPrivate(ByVal pobjTarget As Object, ByVal pstrMethod As String, ParamArray paArgs() As Object) As Object
        Return pobjTarget.GetType().GetMethod(pstrMethod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(pobjTarget, paArgs)
    End Function

    Friend Sub SetPrivate(ByVal pobjTarget As Object, ByVal pstrField As String, ByVal pobjValue As Object)
        pobjTarget.GetType().GetField(pstrField, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(pobjTarget, pobjValue)
    End Sub

    Friend Function GetPrivate(ByVal pobjTarget As Object, ByVal pstrField As String) As Object
        Return pobjTarget.GetType().GetField(pstrField, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(pobjTarget)
    End Function
End Module
