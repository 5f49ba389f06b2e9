' A list of pairs of same-typed items. Add builds the pair, appends it and returns it, so the
' caller can keep changing Item1 and Item2.
Namespace Lists
Public Class Items2List(Of tItem) : Inherits List(Of Items2(Of tItem))
  Public Overloads Function Add(Item1 As tItem, Item2 As tItem) As Items2(Of tItem)
    Dim I2 As Items2(Of tItem) = New Items2(Of tItem)(Item1, Item2)

    MyBase.Add(I2)
    Return I2
  End Function
End Class
Public Class Items2(Of tItem)
  Public Property Item1 As tItem
  Public Property Item2 As tItem

  Public Sub New()
  End Sub

  Public Sub New(Item1 As tItem, Item2 As tItem)
    Me.Item1 = Item1
    Me.Item2 = Item2
  End Sub
End Class
End Namespace
