' Pairs any object with a Double score in a list that can be sorted by that score. The non-generic
' DoubleObjectList fixes the object type to Object.
Namespace Lists
Public Class DoubleObjectList : Inherits DoubleObjectList(Of Object)
End Class
Public Class DoubleObjectList(Of Tobj) : Inherits List(Of DoubleObjectList(Of Tobj).DoubleObject)

  Public Class DoubleObject
    Public Property [Object] As Tobj
    Public Property Value As Double

    Public Sub New()
    End Sub

    Public Sub New([Object] As Tobj, ByVal Value As Double)
      Me.Object = [Object]
      Me.Value = Value
    End Sub

    Public Overrides Function ToString() As String
      Return $"{Value}, {[Object]?.ToString}"
    End Function
  End Class

  ''' <summary>
  ''' List.Sort is unstable, so entries with equal values may swap places. Desc reverses the
  ''' comparison by swapping x and y. Any other SortOrder leaves the list untouched.
  ''' </summary>
  Public Sub SortForDouble(ByVal SortOrder As En.SortOrder)
    Select Case SortOrder
      Case En.SortOrder.Asc
        Sort(Function(x, y) x.Value.CompareTo(y.Value))

      Case En.SortOrder.Desc
        Sort(Function(x, y) y.Value.CompareTo(x.Value))
    End Select
  End Sub

  ''' <summary>
  ''' This overload sits beside the inherited Add(DoubleObject) and wraps the pair for the caller.
  ''' </summary>
  Public Overloads Sub Add([Object] As Tobj, ByVal Value As Double)
    MyBase.Add(New DoubleObject([Object], Value))
  End Sub

End Class
End Namespace
