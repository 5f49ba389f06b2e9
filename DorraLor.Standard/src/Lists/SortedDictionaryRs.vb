' Sorted dictionary whose Item function gives Nothing, the default of tValue, for a missing key
' instead of throwing.
Namespace Lists
Public Class SortedDictionaryRs(Of tKey, tValue)
  Inherits SortedDictionary(Of tKey, tValue)

#Region "New"

  Public Sub New()
    MyBase.New()
  End Sub

#End Region

#Region "Item"

  Public Function Item(Key As tKey) As tValue
    If ContainsKey(Key) Then
      Return MyBase.Item(Key)
    Else
      Return Nothing
    End If
  End Function

#End Region

End Class
End Namespace
