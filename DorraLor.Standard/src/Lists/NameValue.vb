' Name/value pairs in a plain list, so names may repeat and entries stay in insertion order. Add
' returns the created pair.
Namespace Lists
Public Class NameValueList(Of T) : Inherits List(Of NameValue(Of T))
  Public Overloads Function Add(ByVal Name As String, ByVal Value As T) As NameValue(Of T)
    Dim I = New NameValue(Of T)(Name, Value)

    MyBase.Add(I)

    Return I
  End Function
End Class

Public Class NameValue(Of T)
  Public Property Name As String
  Public Property Value As T

  Public Sub New()
  End Sub

  Public Sub New(ByVal Name As String, ByVal Value As T)
    Me.Name = Name
    Me.Value = Value
  End Sub
End Class
End Namespace
