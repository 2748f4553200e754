Imports System.Collections
Imports System.Collections.Generic
Imports System.Reflection

''' <summary>
''' Deep clone helper.
''' Very usefull when the object as a lot of fields and copying must be done of one instance to the other.
''' </summary>
Friend Class DeepCloneHelper
''' <summary>
''' Deeps the clone.
''' </summary>
''' <typeparam name="T">The type of the object.</typeparam>
''' <param name="obj">The obj.</param>
''' <returns>The inputed object deep cloned.</returns>
Public Shared Function DeepClone(Of T)(ByVal obj As T) As T
' Boxing lets T of any kind be tested. Only a reference or an empty nullable value throws.
If CObj(obj) Is Nothing Then
Throw New ArgumentNullException("Object is null")
End If
Return DirectCast(CloneProcedure(obj), T)
End Function

''' <summary>
''' Clone procedure.
''' It is recursive and it will call itself when its meets a field of a reference object.
''' </summary>
''' <param name="obj">The object to clone.</param>
''' <returns>The deep copy of the object.</returns>
Private Shared Function CloneProcedure(ByVal obj As Object) As Object
' Nothing inside the object stays Nothing in the copy.
If obj Is Nothing Then
Return Nothing
End If
Dim copyType As Type = obj.[GetType]()
'first case, value type 
If copyType.IsValueType OrElse copyType Is GetType(String) Then
' Strings are immutable, so sharing one has the same effect as copying it.
Return obj
End If
'second case, array 
If copyType.IsArray Then
' The element type name carries no assembly, so it resolves only for types in the calling assembly
' or mscorlib.
Dim objElementsType As Type = Type.[GetType](copyType.FullName.Replace("[]", [String].Empty))
Dim copyArray As Array = TryCast(obj, Array)
Dim objectArray As Array = Array.CreateInstance(objElementsType, copyArray.Length)
' GetValue and SetValue take a single index here, so arrays must be one-dimensional.
For c As Integer = 0 To copyArray.Length - 1
objectArray.SetValue(CloneProcedure(copyArray.GetValue(c)), c)
Next
Return objectArray
End If
'third case, object supposedly class 
If copyType.IsClass Then
' The type needs a public parameterless constructor, or Activator throws MissingMethodException.
Dim iCloneable As Object = Activator.CreateInstance(obj.[GetType]())
' Private fields declared in a base class are not returned, so they keep the values the
' constructor gave them.
Dim fieldInfos As FieldInfo() = copyType.GetFields(BindingFlags.Instance Or BindingFlags.[Public] Or BindingFlags.NonPublic)
' Types without fields of their own land here. Only the named dictionary classes are filled; any
' other such type comes back as a fresh instance.
If fieldInfos.Length = 0 Then
If obj.GetType.ToString = "LANBEZA.clsDictBackground" Then
' Each value is rebuilt from only the properties listed. Any other property keeps its constructor
' default.
For Each oEntry As DictionaryEntry In CType(obj, clsDictBackground)
Dim objBackground As New clsSettings.clsBackground
With CType(oEntry.Value, clsSettings.clsBackground)
objBackground.BackColor = .BackColor
objBackground.UseDefault = .UseDefault
objBackground.GradientColor = .GradientColor
objBackground.GradientDirection = .GradientDirection
objBackground.ImageFile = .ImageFile
End With
CType(iCloneable, clsDictBackground).Add(oEntry.Key.ToString, objBackground)
Next
End If
If obj.GetType.ToString = "LANBEZA.clsDictInt" Then
For Each oEntry As DictionaryEntry In CType(obj, clsDictInt)
CType(iCloneable, clsDictInt).Add(oEntry.Key.ToString, CInt(oEntry.Value))
Next
End If
If obj.GetType.ToString = "LANBEZA.clsDictBool" Then
For Each oEntry As DictionaryEntry In CType(obj, clsDictBool)
CType(iCloneable, clsDictBool).Add(oEntry.Key.ToString, CBool(oEntry.Value))
Next
End If
If obj.GetType.ToString = "LANBEZA.clsDictFontInfo" Then
For Each oEntry As DictionaryEntry In CType(obj, clsDictFontInfo)
Dim objFontInfo As New clsSettings.clsFontInfo
With CType(oEntry.Value, clsSettings.clsFontInfo)
objFontInfo.AllDefaults = .AllDefaults
objFontInfo.Italic = .Italic
objFontInfo.Outline = .Outline
objFontInfo.Shadow = .Shadow
objFontInfo.FontName = .FontName
End With
CType(iCloneable, clsDictFontInfo).Add(oEntry.Key.ToString, objFontInfo)
Next
End If
If obj.GetType.ToString = "LANBEZA.clsDictAlignment" Then
For Each oEntry As DictionaryEntry In CType(obj, clsDictAlignment)
Dim objAlignment As New clsSettings.clsAlignment
With CType(oEntry.Value, clsSettings.clsAlignment)
objAlignment.Horizontal = .Horizontal
objAlignment.Vertical = .Vertical
End With
CType(iCloneable, clsDictAlignment).Add(oEntry.Key.ToString, objAlignment)
Next
End If
If obj.GetType.ToString = "LANBEZA.clsDictOHDProfiles" Then
For Each oEntry As DictionaryEntry In CType(obj, clsDictOHDProfiles)
' Profile values are cloned recursively rather than copied property by property.
Dim objOHD As clsSettings.clsOHD = CType(CloneProcedure(oEntry.Value), clsSettings.clsOHD)
CType(iCloneable, clsDictOHDProfiles).Add(oEntry.Key.ToString, objOHD)
Next
End If
Else
For Each fieldInfo As FieldInfo In fieldInfos
Dim objValue As Object = fieldInfo.GetValue(obj)
If objValue IsNot Nothing Then
' A Nothing field is skipped and keeps whatever the new instance's constructor set.
fieldInfo.SetValue(iCloneable, CloneProcedure(objValue))
End If
Next
End If
Return iCloneable
End If
Throw New ArgumentException("The object is unknown type")
End Function

''' <summary>
''' Determines whether [is object information equals] [the specified object information a].
''' http://stackoverflow.com/questions/678007/generic-object-compare-function-c-sharp-c
''' </summary>
''' <param name="objectA">The object a.</param>
''' <param name="objectB">The object b.</param>
''' <param name="ignoreList">The ignore list.</param>
''' <returns></returns>
Public Shared Function AreObjectsEqual(ByVal objectA As Object, ByVal objectB As Object, ParamArray ignoreList As String()) As String
'gets rid of all similar references like being both nothing or point to the same object in memory 
AreObjectsEqual = ""
If objectA IsNot Nothing AndAlso objectB IsNot Nothing Then
' Returns an empty string when no mismatch is found, otherwise one message per mismatching field,
' separated by new lines. Only public fields are read.
Dim t As Type = objectA.[GetType]()
'Get the list of fields in the classes 
Dim fields As FieldInfo() = t.GetFields()
For Each fi As FieldInfo In fields
' If is not one of those thats ignored gooooo. 
If Array.IndexOf(ignoreList, fi.Name) = -1 Then
' Get the value of the fields from the current instance. 
Dim valueA As [Object] = fi.GetValue(objectA)
' objectB is read with objectA's field list, so it must be of that type or a derived one.
Dim valueB As [Object] = fi.GetValue(objectB)
'Depending on the type of the value of the file do differen comparrisons 
'Type is one of the primitives or IComparriable so do a CompareTo 
If CanDirectlyCompare(fi.FieldType) Then
If Not AreValuesEqual(valueA, valueB) Then
AreObjectsEqual = AreObjectsEqual & IIf(AreObjectsEqual = "", "", Environment.NewLine).ToString() & [String].Format("Mismatch with property '{0}.{1}' found.", t.FullName, fi.Name)
End If
'If it has subitems make sure that both have items Dont go past the first level of that 
ElseIf GetType(IEnumerable).IsAssignableFrom(fi.FieldType) Then
' Enumerable fields mismatch only when one side is Nothing. Contents are not compared, so two
' lists with different items count as equal.
If (valueA Is Nothing AndAlso valueB IsNot Nothing) OrElse (valueA IsNot Nothing AndAlso valueB Is Nothing) Then
AreObjectsEqual = AreObjectsEqual & IIf(AreObjectsEqual = "", "", Environment.NewLine).ToString() & [String].Format("Mismatch with property '{0}.{1}' found.", t.FullName, fi.Name)
End If
ElseIf fi.FieldType.IsClass Then
' A nested mismatch is reported once, under the parent field's name, without the nested details.
If AreObjectsEqual(fi.GetValue(objectA), fi.GetValue(objectB), ignoreList) <> "" Then
AreObjectsEqual = AreObjectsEqual & IIf(AreObjectsEqual = "", "", Environment.NewLine).ToString() & [String].Format("Mismatch with property '{0}.{1}' found.", t.FullName, fi.Name)
End If
Else
' Fields of interface type that is neither IComparable nor IEnumerable end up here.
AreObjectsEqual = AreObjectsEqual & IIf(AreObjectsEqual = "", "", Environment.NewLine).ToString() & [String].Format("Cannot compare property '{0}.{1}'.", t.FullName, fi.Name)
End If
End If
Next
Else
If Not Object.Equals(objectA, objectB) Then
AreObjectsEqual = "Mismatch with object found."
End If
End If
End Function

Private Shared Function CanDirectlyCompare(ByVal type As Type) As Boolean
Return GetType(IComparable).IsAssignableFrom(type) OrElse type.IsPrimitive OrElse type.IsValueType
End Function

Private Shared Function AreValuesEqual(ByVal valueA As Object, ByVal valueB As Object) As Boolean
Dim selfValueComparer As IComparable = TryCast(valueA, IComparable)
If (valueA Is Nothing AndAlso valueB IsNot Nothing) OrElse (valueA IsNot Nothing AndAlso valueB Is Nothing) Then
Return False
End If
'use IComparable to do the comparison as long as a is not null
If selfValueComparer IsNot Nothing AndAlso selfValueComparer.CompareTo(valueB) <> 0 Then
'if self comparer says not equal then return false 
Return False
End If
'if did not use SelfComparable then do Object Equals 
If Not Object.Equals(valueA, valueB) Then
'if Equals is false then return failure 
Return False
End If
Return True
End Function
End Class
