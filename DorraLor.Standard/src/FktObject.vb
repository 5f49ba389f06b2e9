Option Strict On
Imports System.Reflection
Imports DorraLor.Extensions
Imports DorraLor.Lists

Public Class FktObject
	''' <summary>
	''' Setzt den Wert <paramref name="ValueTarget"></paramref>, wenn NewValue ungleich
	''' Nothing ist. 
	''' </summary>
	''' <param name="ValueTarget">Ziel</param>
	''' <param name="NewValue">Wertezugang</param>
	Public Shared Sub SetValueIfNotNothing(ByRef ValueTarget As Object, NewValue As Object)
		If NewValue IsNot Nothing Then ValueTarget = NewValue
	End Sub
	''' <summary>
	''' Fuehrt eine Null-Pruefung durch
	''' </summary>
	''' <param name="value">Wert</param>
	''' <returns>Ergebnis</returns>
	''' <remarks>Laut internet so will der Compiler optimieren, wenn möglich</remarks>
	Public Shared Function IsNull(value As Object) As Boolean
		If value Is Nothing OrElse Convert.IsDBNull(value) Then
			Return True
		Else
			Return False
		End If
	End Function


	''' <summary>
	''' Datenbanknull
	''' </summary>
	Public Shared Function IsDBNull(Value As Object) As Boolean
		Return Convert.IsDBNull(Value)
	End Function

	Public Shared Function IsNothing(Value As Object) As Boolean
		Return If(Value Is Nothing, True, False)
	End Function

	Public Shared Function IsDBNullOrNothing(Value As Object) As Boolean
		Dim checked As Boolean
		checked = IsNothing(Value)
		If Not checked Then checked = IsDBNull(Value)
		Return checked
	End Function

	Public Shared Function IsNotDBNullOrNothing(Value As Object) As Boolean
		Return Not IsDBNullOrNothing(Value)
	End Function
	''' <summary>
	''' Gibt NULL oder den Wert als Nullable-Wert zurück, sicher gegen Cast-Fehler.
	''' Kann durch auch gegen Cast prüfen Sonderfälle umgehen.
	''' </summary>
	Public Shared Function GetNullableValueOfObject(Of T As Structure)(Value As Object) As T?
		If IsDBNullOrNothing(Value) Then Return Nothing
		Return CType(Value, T)
	End Function

	Public Shared Function CloneSerializableObjectOfT(Of T)(ob As T) As T
		Return DirectCast(CloneSerializableObject(ob), T)
	End Function

	''' <summary>
	''' Über ein Stream: Klasse die [Serializable] sein muss. diese Klasse darf nicht statisch sein.
	''' Weitere Lösungen: Object.MemberwiseClone-Methode &&  http://stackoverflow.com/questions/129389/
	''' </summary>
	Public Shared Function CloneSerializableObject(ob As Object) As Object
		Return FktBlob.CloneObj(ob)
	End Function

	Public Shared Function GetPropertyNameValueList(ob As Object) As Strings2List
		Dim PropList = ob.GetType.GetProperties
		Dim NVL As New Strings2List
		For Each Prop In PropList
			NVL.Add_Texte(Prop.Name, DirectSubs.ToString_OBtoLEER(Prop.GetValue(ob)))
		Next Prop
		Return NVL
	End Function
	Public Shared Function GetTextInfosForProperties(obj As Object, Optional BindingFlags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public, Optional Limiter As String = ", ", Optional MitTypeName As Boolean = True) As String
		If obj Is Nothing Then Return $"Nothing"
		Dim xList = obj.GetType().GetProperties(BindingFlags)
		Dim Result = ""
		For Each Prop In xList
			Dim value = Prop.GetValue(obj)
			Dim mitTypeNamePart = If(MitTypeName, $" ({Prop.PropertyType.Name})", "")
			Result.ThRef($"{Prop.Name}{mitTypeNamePart} = {ExtensionsObject.ToStringOb(value, "Nothing")}", Limiter)
		Next
		Return Result
	End Function

	Public Shared Function GetObjectFromPropertyName(obj As Object, PropertyName As String) As Object
		If obj Is Nothing Then Return Nothing
		Dim xprop = obj.GetType().GetProperty(PropertyName)
		If xprop IsNot Nothing Then
			Return xprop.GetValue(obj)
		End If
		Return Nothing
	End Function
	Public Shared Function GetObjectFromPropertyName(Of TProperty As Class)(obj As Object, PropertyName As String) As TProperty
		Dim ob = GetObjectFromPropertyName(obj, PropertyName)
		Return TryCast(ob, TProperty)
	End Function

End Class
