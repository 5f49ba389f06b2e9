' Copies property values from one object to another by pairing the same-named properties of two
' types. The list is built once from the two types, with FktClasses.HoleGleichnamigePropertyNames
' choosing the names and honouring an optional exclusion list. It can then be applied to any
' number of object pairs, each mapping reading from the first object and writing to the second.
' The generic subclass only fixes the two types at compile time.
Imports System.Reflection

Namespace Helpers.Mapping
''' <summary>
''' Mapping von 2 Properties zw Objekten - Typen können nicht überprüft werden
''' </summary>
Public Class PropertyMappingList(Of tObj1, tObj2) : Inherits PropertyMappingList
  Public Sub New(NichtUebernehmen As IEnumerable(Of String))
    InitForEqualPropertyNames(GetType(tObj1), GetType(tObj2), NichtUebernehmen)
  End Sub
  Public Overloads Sub SetValue1To2(Obj1 As tObj1, Obj2 As tObj2)
    MyBase.SetValue1To2(Obj1, Obj2)
  End Sub
End Class

Public Class PropertyMappingList : Inherits List(Of PropertyMapping)
  Public Sub New()
  End Sub

  Public Sub New(ObjType1 As Type, ObjType2 As Type)
    InitForEqualPropertyNames(ObjType1, ObjType2, Nothing)
  End Sub

  Public Sub New(ObjType1 As Type, ObjType2 As Type, NichtUebernehmen As IEnumerable(Of String))
    InitForEqualPropertyNames(ObjType1, ObjType2, NichtUebernehmen)
  End Sub

  Public Sub InitForEqualPropertyNames(ObjType1 As Type, ObjType2 As Type, NichtUebernehmen As IEnumerable(Of String))
    ' Clearing first makes a repeated call replace the mappings rather than append duplicates.
    Clear()
    Dim mglProps As List(Of String) = FktClasses.HoleGleichnamigePropertyNames(ObjType1, ObjType2, NichtUebernehmen)
    For Each propname As String In mglProps
      Add(New PropertyMapping(ObjType1.GetProperty(propname), ObjType2.GetProperty(propname)))
    Next
  End Sub

  Public Sub SetValue1To2(Ob1 As Object, Ob2 As Object)
    For Each PM As PropertyMapping In Me
      PM.SetValue1To2(Ob1, Ob2)
    Next
  End Sub


End Class

Public Class PropertyMapping

  Public Property Property1 As PropertyInfo
  Public Property Property2 As PropertyInfo

  Public Sub New()

  End Sub
  Public Sub New(property1 As PropertyInfo, property2 As PropertyInfo)
    Me.Property1 = property1
    Me.Property2 = property2
  End Sub

  ''' <summary>
  ''' Property types are not compared when the mapping is built, so a mismatch only shows up here as
  ''' an exception from PropertyInfo.SetValue.
  ''' </summary>
  Public Sub SetValue1To2(Ob1 As Object, Ob2 As Object)
    Dim V As Object = Property1.GetValue(Ob1)
    Property2.SetValue(Ob2, V)
  End Sub

  Public Overrides Function ToString() As String
    Return $"{Property1?.Name}, {Property2?.Name}"
  End Function

End Class

End Namespace
