' Classifies System.Type values for code that converts or inspects data generically. The numeric
' and string checks go through Type.GetTypeCode and the TypeCode predicates, so an enum counts as
' its underlying integer while a Nullable wrapper counts as neither. Most other checks compare
' type identity exactly. The Nullable helpers unwrap Nullable(Of T), and the reflection and
' text-conversion members hand their work to FktClasses, FktTypes and FktString.
Imports System.Collections
Imports System.ComponentModel
Imports System.Drawing
Imports System.Reflection

Namespace Extensions
Public Module ExtensionsType

  ''' <summary>
  ''' Walks the base-type chain and matches the simple Name only, so a class called XPBaseObject in
  ''' any namespace matches. Nothing gives False.
  ''' </summary>
  <Runtime.CompilerServices.Extension>
  Public Function IsXPBaseObject(T As Type) As Boolean
    Do Until T Is Nothing
      If T.Name = "XPBaseObject" Then Return True
      T = T.BaseType
    Loop
    Return False
  End Function


  ''' <summary>
  ''' Exact identity, so a derived type or Nullable(Of T) returns False.
  ''' </summary>
  <Runtime.CompilerServices.Extension>
  Public Function IsTypeOf(Of T)(Type As Type) As Boolean

    Return Type Is GetType(T)

  End Function


  <Runtime.CompilerServices.Extension>
  Public Function IsBlob(T As Type) As Boolean
    Return T Is GetType(Byte())
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function IsNumeric(T As Type) As Boolean
    If IsNumeric_Int(T) Then Return True
    If IsNumeric_Float(T) Then Return True
    Return False
  End Function

  ''' <summary>
  ''' Type.GetTypeCode maps an enum to its underlying code and a Nullable type to Object. An enum
  ''' backed by Integer is therefore True and Integer? is False; unwrap with GetTypeReal first if
  ''' nullables should count.
  ''' </summary>
  <Runtime.CompilerServices.Extension>
  Public Function IsNumeric_Int(T As Type) As Boolean
    Return Type.GetTypeCode(T).IsNumeric_Int()
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function IsNumeric_Float(T As Type) As Boolean
    Return Type.GetTypeCode(T).IsNumeric_Float()
  End Function

  ''' <summary>
  ''' Char counts as a string here, as the TypeCode predicate decides.
  ''' </summary>
  <Runtime.CompilerServices.Extension>
  Public Function IsString(T As Type) As Boolean
    Return Type.GetTypeCode(T).IsString()
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function IsGuid(T As Type) As Boolean
    Return T Is GetType(System.Guid)
  End Function

  ''' <summary>
  ''' These are exact matches, so Nullable forms such as Date? return False.
  ''' </summary>
  <Runtime.CompilerServices.Extension>
  Public Function IsDate(T As Type) As Boolean
    Return T Is GetType(System.DateTime)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function IsTimeSpan(T As Type) As Boolean
    Return T Is GetType(TimeSpan)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function IsBoolean(T As Type) As Boolean
    Return T Is GetType(Boolean)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function IsColor(T As Type) As Boolean
    Return T Is GetType(Color)
  End Function

  ''' <summary>
  ''' Ist Type nullable von irgendwas?
  ''' </summary>
  ''' <param name="Type">zu prüfender Typ</param>
  ''' <returns>True, wenn Type nullable ist.</returns>
  <Runtime.CompilerServices.Extension>
  Public Function IsNullableOf(Type As Type) As Boolean

    Dim res = False

    ' The generic and value-type guards skip the lookup for ordinary types, and
    ' Nullable.GetUnderlyingType decides the rest.
    If Type.IsGenericType Then
      If Type.IsValueType Then
        res = Nullable.GetUnderlyingType(Type) IsNot Nothing
      End If
    End If

    Return res

  End Function

  <Runtime.CompilerServices.Extension>
  Public Function IsNullable(Type As Type) As Boolean
    Dim T = Nullable.GetUnderlyingType(Type)
    Return T IsNot Nothing
  End Function

  ''' <summary>
  ''' For Dictionary(Of K, V), Index 1 gives V. An Index past the argument count throws, and a
  ''' non-generic type gives Nothing.
  ''' </summary>
  <Runtime.CompilerServices.Extension>
  Public Function GetGenericType(Type As Type, Optional Index As Integer = 0) As Type
    If Type.IsGenericType Then
      Return Type.GetGenericArguments()(Index)
    Else
      Return Nothing
    End If
  End Function

  ''' <summary>
  ''' True only for Nullable(Of SomeEnum); a plain enum returns False.
  ''' </summary>
  <Runtime.CompilerServices.Extension>
  Public Function IsNullableEnum(Type As Type) As Boolean
    If IsNullableOf(Type) Then
      Dim tt = GetUnderlyingTypeFromNullableOf(Type)
      Return tt.IsEnum
    Else
      Return False
    End If
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function GetUnderlyingTypeFromNullableOf(Type As Type) As Type
    Return Nullable.GetUnderlyingType(Type)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function HasInterface(Of tInterface)(Type As Type) As Boolean
    Return HasInterface(Type, GetType(tInterface))
  End Function

  ''' <summary>
  ''' GetInterfaces includes inherited interfaces but not the type itself, so an interface type
  ''' passed here does not match itself. Generic interfaces must be given in closed form, e.g.
  ''' IList(Of String).
  ''' </summary>
  <Runtime.CompilerServices.Extension>
  Public Function HasInterface(Type As Type, TypeInterface As Type) As Boolean
    Dim TypeLst = Type.GetInterfaces
    Dim y = TypeLst.FirstOrDefault(Function(x) x Is TypeInterface)
    Return y IsNot Nothing
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function GetPropertiesForAttribut(Of tAttribute As Attribute)(Type As Type, Optional BindingFlags As BindingFlags = BindingFlags.Public Or BindingFlags.Instance) As Reflection.PropertyInfo()
    Return FktClasses.GetProperties_Fuer_Attribute(Of tAttribute)(Type, BindingFlags)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function GetPropertiesForAttribut(TypeObject As Type, TypeAttribut As Type, Optional BindingFlags As BindingFlags = BindingFlags.Public Or BindingFlags.Instance) As Reflection.PropertyInfo()
    Return FktClasses.GetProperties_Fuer_Attribute(TypeObject, TypeAttribut, BindingFlags)
  End Function

  ''' <summary>
  ''' Unwraps Nullable(Of T) to T, e.g. Integer? gives Integer, and returns any other type
  ''' unchanged.
  ''' </summary>
  <Runtime.CompilerServices.Extension>
  Public Function GetTypeReal(Type As Type) As Type

    Dim Res = Nullable.GetUnderlyingType(Type)
    Return If(Res Is Nothing, Type, Res)

  End Function

  <Runtime.CompilerServices.Extension>
  Public Function GetTypeCaption(Type As Type) As String
    Return FktTypes.GetTypeCaption(Type)
  End Function

  ''' <summary>
  ''' Liefert den Wert zurück, welcher dem Type entspricht und in Text enthalten ist.
  ''' </summary>
  ''' <param name="Destination_Type">Text.getType</param>
  ''' <param name="Text"></param>
  ''' <param name="StdLeer">Was soll zurückkommen, wenn Text leer?</param>
  ''' <returns></returns>
  <Runtime.CompilerServices.Extension>
  Public Function GetValueFromText(Destination_Type As Type, Text As String, Optional StdLeer As Object = Nothing, Optional TrimWennString As Boolean = True) As Object
    ' The arguments are reordered here: FktString takes the text first, then the target type.
    Return FktString.ValueFromText(Text, Destination_Type, StdLeer, TrimWennString)
  End Function

  ''' <summary>
  ''' True only for List(Of T) itself. A non-generic subclass of it, or any other IList(Of T)
  ''' implementation, gives False.
  ''' </summary>
  <Runtime.CompilerServices.Extension>
  Public Function IsGenericList(Type As Type) As Boolean
    Return Type.IsGenericType AndAlso
      Type.GetGenericTypeDefinition() Is GetType(List(Of ))
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function IsIList(Type As Type) As Boolean
    Return Type.HasInterface(Of System.Collections.IList)()
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function IsIDictionary(Type As Type) As Boolean
    Return Type.HasInterface(Of System.Collections.IDictionary)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function IsIEnumerable(Type As Type) As Boolean
    ' Strings and arrays implement IEnumerable, so they count as enumerable here.
    Return Type.HasInterface(Of System.Collections.IEnumerable)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function GetPropertyNames(Type As Type, BindingFlags As BindingFlags) As HashSet(Of String)
    ' The HashSet holds each property name once, even if the property list repeats it.
    Dim PropList = FktClasses.GetProperties_ALL(Type, BindingFlags, False)
    Dim Res As New HashSet(Of String)
    For Each it In PropList
      Res.Add(it.Name)
    Next
    Return Res
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function GetDescription(Value As Type) As String

    Dim DA As DescriptionAttribute = FktClasses.GetFirstAttribute(Of DescriptionAttribute)(Value)

    ' Without a DescriptionAttribute, the type's Name is used, without its namespace.
    If DA Is Nothing Then Return Value.Name

    Return DA.Description

  End Function

End Module
End Namespace
