Imports System.Reflection
Imports System.ComponentModel

Public Class FktEnum

  Public Shared Function GetAllEnumsInAssembly(Ass As Assembly) As List(Of Type)
    Dim ListeEnums As New List(Of Type)
    ' GetTypes lists public, non-public and nested enums. A type that fails to load throws
    ' ReflectionTypeLoadException.
    For Each typ In Ass.GetTypes
      If typ.IsEnum Then
        ListeEnums.Add(typ)
      End If
    Next
    Return ListeEnums
  End Function


  ''' <summary>
  ''' Holt sich die Enum's zugeordneten Werte.
  ''' </summary>
  ''' <typeparam name="tAtt">Nur zu Beachtendes Attribut</typeparam>
  ''' <param name="enumVal">Gesuchter Wert des Enum - Bsp: En.Distanz_Bereich.gross. </param>
  ''' <returns>Instanz des gefunden Attributes. Falls leider nicht gefunden: Nothing</returns>
  Public Shared Function GetEnumValueAttribute(Of tAtt As Attribute)(ByVal enumVal As Object) As tAtt
    Dim enumType As Type = enumVal.GetType()
    Dim attType = GetType(tAtt)
    ' The value's name locates the member, so enumVal must be a single defined member. An
    ' undefined value or a flag combination finds no member, and memInfo(0) throws.
    Dim memInfo() As MemberInfo = enumType.GetMember(enumVal.ToString())
    ' Passing False reads attributes from this member only.
    Dim attributes() As Object = memInfo(0).GetCustomAttributes(attType, False)
    If attributes.Length = 0 Then
      Return Nothing
    Else
      Return CType(attributes(0), tAtt)
    End If
  End Function

  ''' <summary>
  ''' Gibt für Enum-Wert Description zurück, falls vorhanden. Sonst ToString().
  ''' </summary>
  ''' <param name="enumVal"></param>
  ''' <returns></returns>
  Public Shared Function GetEnumText(ByVal enumVal As Object) As String
    Dim ret = GetEnumDescription(enumVal)
    ' An empty Description also falls back to the name.
    If ret = "" Then Return enumVal.ToString Else Return ret
  End Function

  ''' <summary>
  ''' Gibt die Beschreibung zu einem Enumwert zurück. Bsp: Name='weiblich', Description='w'
  ''' </summary>
  ''' <param name="enumVal"></param>
  ''' <returns></returns>
  Public Shared Function GetEnumDescription(ByVal enumVal As Object) As String
    Dim att = GetEnumValueAttribute(Of DescriptionAttribute)(enumVal)
    If att Is Nothing Then
      Return ""
    Else
      Return att.Description
    End If
  End Function
  ''' <summary>
  ''' Gibt eine Liste der Enum tEnum zurück.
  ''' Die Namen entsprechen den Description wenn vorhanden, sonst enumVal.ToString
  ''' </summary>
  ''' <param name="tEnum"></param>
  ''' <returns></returns>
  Public Shared Function GetListForShowEndUserAttribute(ByVal tEnum As Type) As List(Of Helpers.NameValueDescription)
    Dim liste = New List(Of Helpers.NameValueDescription)

    Dim daten As Array = System.Enum.GetValues(tEnum)
    For Each x In daten
      ' CInt needs the underlying values to fit in Integer, and larger Long values throw
      ' OverflowException. Description is "" where none is set.
      Dim item = New Helpers.NameValueDescription(x.ToString(), GetEnumDescription(x), CInt(x))
      liste.Add(item)
    Next
    Return liste
  End Function

  ''' <summary>
  ''' Liste der Enum's
  ''' </summary>
  Public Shared Function GetEnumValuesOfT(Of Tenum)() As List(Of Tenum)
    Dim ret As New List(Of Tenum)
    ' Tenum must be an enum. The cast relies on GetValues returning a Tenum() array.
    ret.AddRange(DirectCast(System.Enum.GetValues(GetType(Tenum)), IEnumerable(Of Tenum)))
    Return ret
  End Function

End Class
