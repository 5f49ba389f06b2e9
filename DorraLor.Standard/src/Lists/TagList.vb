' SetItemForType keeps one object per type, keyed by the type's FullName. SetItemForType keys by
' the item's runtime type while GetItemForType keys by T, so an item stored as a derived type is
' not found through its base type. A missing key yields Nothing.
Namespace Lists
Public Class TagList
  Inherits SortedDictionary(Of String, Object)

#Region "New"

  Public Sub New()
  End Sub


#End Region

#Region "GetItem"

  Public Function GetItem(Key As String) As Object
    If ContainsKey(Key) = True Then
      Return Item(Key)
    Else
      Return Nothing
    End If
  End Function

#End Region

#Region "GetItemForType"

  Public Function GetItemForType(Of T)() As T
    Return GetItem(GetKeyForType(Of T)())
  End Function

#End Region

#Region "SetItemForType"

  Public Sub SetItemForType(Item As Object)
    Dim Key As String = GetKeyForObject(Item)
    If ContainsKey(Key) Then
      MyBase.Item(Key) = Item
    Else
      Add(Key, Item)
    End If
  End Sub

#End Region


#Region "GetKeyForType"

  Public Function GetKeyForObject(obj As Object) As String
    Return GetKeyForType(obj.GetType)
  End Function

  Public Function GetKeyForType(Of T)() As String
    Return GetKeyForType(GetType(T))
  End Function

  Public Function GetKeyForType(Type As Type) As String
    Return Type.FullName
  End Function

#End Region

End Class
End Namespace
