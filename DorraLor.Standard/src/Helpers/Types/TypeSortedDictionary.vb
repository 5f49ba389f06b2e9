' Holds a set of types keyed and sorted by full name, so adding a type twice is refused and
' reported by False, and lookups and removals go by name rather than by Type identity.
Namespace Helpers.Types
  Public Class TypeSortedDictionary
    Inherits SortedDictionary(Of String, Type)
    Sub New()
      MyBase.New()
    End Sub

    Public Overloads Function Add(Type As Type) As Boolean
      Dim Key As String = GetKey(Type)
      Dim Result As Boolean = Not ContainsKey(Key)
      ' Returns True only when the type was newly added; existing entries are never replaced.
      If Result Then MyBase.Add(Key, Type)
      Return Result
    End Function

    Public Overloads Function ContainsType(Type As Type) As Boolean
      Dim Key As String = GetKey(Type)
      Return ContainsKey(Key)
    End Function

    Public Overloads Sub AddRange(Types As IEnumerable(Of Type))
      For Each Type As Type In Types
        Add(Type)
      Next
    End Sub

    Public Overloads Sub RemoveRange(Types As IEnumerable(Of Type))
      For Each Type As Type In Types
        RemoveType(Type)
      Next
    End Sub

    Public Overloads Sub RemoveType(Type As Type)
      Dim Key As String = GetKey(Type)
      Remove(Key)
    End Sub

    Public Overloads Function GetKey(Type As Type) As String
      ' Two distinct Type objects with the same FullName share one key, so the second is rejected
      ' by Add.
      Return Type.FullName
    End Function

  End Class

End Namespace
