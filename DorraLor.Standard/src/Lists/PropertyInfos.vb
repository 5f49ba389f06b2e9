' Collections of reflected properties. One is a dictionary sorted by property name. The other is a
' list filled from a type, optionally also from every base type.
Imports System.Reflection

Namespace Lists
Public Class PropertyInfosDic : Inherits SortedDictionary(Of String, PropertyInfo)

  Public Sub New()
  End Sub

  Public Sub New(ByVal PIs As IEnumerable(Of PropertyInfo))
    For Each PI In PIs
      ' Add throws ArgumentException on a repeated name. For example, two overloaded indexers both
      ' named "Item" would collide here.
      Add(PI.Name, PI)
    Next
  End Sub

End Class

<Serializable>
Public Class PropertyInfoList : Inherits List(Of PropertyInfo)

  Public Sub New()
  End Sub

  ''' <summary>
  ''' Clears the list first. GetProperties already returns inherited public properties, so with
  ''' MitBaseClasses a property P declared in Base shows up once from Derived and again from Base.
  ''' The loop ends after Object, whose BaseType is Nothing.
  ''' </summary>
  Public Sub FromType(ByVal Typ_Objekt As Type, Optional BindingFlags As BindingFlags = BindingFlags.Public Or BindingFlags.Instance, Optional ByVal MitBaseClasses As Boolean = False)
    Clear()

    Dim T = Typ_Objekt

    While Not T Is Nothing
      For Each PI In T.GetProperties(BindingFlags)
        Add(PI)
      Next

      ' Without MitBaseClasses, only the first type is read.
      If Not MitBaseClasses Then Exit Sub

      T = T.BaseType
    End While
  End Sub

  Public Shared Function GetFromType(ByVal Typ_Objekt As Type, Optional BindingFlags As BindingFlags = BindingFlags.Public Or BindingFlags.Instance, Optional ByVal MitBaseClasses As Boolean = False) As PropertyInfoList
    Dim Lst = New PropertyInfoList()

    Lst.FromType(Typ_Objekt, BindingFlags, MitBaseClasses)

    Return Lst
  End Function

  Public Function GetNames() As StringList
    Dim Lst = New StringList()

    For Each PI In Me
      Lst.Add(PI.Name)
    Next

    Return Lst
  End Function
End Class
End Namespace
