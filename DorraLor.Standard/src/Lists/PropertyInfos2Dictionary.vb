' Matches properties of two types by name and stores each matching pair under Type1's property
' name. Names in NichtUebernehmen are skipped.
Imports System.Runtime.CompilerServices
Imports DorraLor.Extensions

Namespace Lists
Public Class PropertyInfos2Dictionary : Inherits Dictionary(Of String, PropertyInfos2)

  Public Sub New()
  End Sub

  Public Sub Init(ByVal Type1 As Type, ByVal Type2 As Type, ByVal NichtUebernehmen As IEnumerable(Of String))
    ' A null exclusion list is treated as empty, so every property is considered.
    If NichtUebernehmen Is Nothing Then NichtUebernehmen = New String() {}

    For Each PI1 In Type1.GetProperties
      If Not NichtUebernehmen.Contains(PI1.Name, StringComparison.OrdinalIgnoreCase) Then
        ' GetProperty is case-sensitive and throws AmbiguousMatchException if Type2 has several
        ' properties with this name. Add throws if Type1 repeats a name.
        Dim PI2 = Type2.GetProperty(PI1.Name)
        If Not PI2 Is Nothing Then Add(PI1.Name, New PropertyInfos2(PI1, PI2))
      End If
    Next
  End Sub

End Class
Public Class PropertyInfos2Dictionary(Of t1, T2) : Inherits PropertyInfos2Dictionary

  ''' <summary>
  ''' The generic form fills itself while it is being constructed.
  ''' </summary>
  Public Sub New()
    Me.New(New String() {})
  End Sub

  Public Sub New(ByVal NichtUebernehmen As IEnumerable(Of String))
    Init(GetType(t1), GetType(T2), NichtUebernehmen)
  End Sub
End Class

End Namespace
