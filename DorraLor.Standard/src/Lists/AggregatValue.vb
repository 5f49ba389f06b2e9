' Collects aggregate requests, each with a field name, an En.Aggregat function and a fallback
' value for database nulls. Result is never written by these classes, so it stays 0 until other
' code assigns it.
Namespace Lists
Public Class AggregatValueLst : Inherits List(Of AggregatValue)

  ''' <summary>
  ''' Returns the new entry so the caller can keep a reference and read its Result later.
  ''' </summary>
  Public Function AddValue(ByVal FieldName As String, ByVal AggregatFunction As En.Aggregat, Optional ByVal Standard_Fuer_dbNull As Double = 0) As AggregatValue
    Dim AggV = New AggregatValue(FieldName, AggregatFunction, Standard_Fuer_dbNull)
    Add(AggV)

    Return AggV
  End Function
End Class

Public Class AggregatValue
  Public Property FieldName As String
  Public Property AggregatFunction As En.Aggregat
  Public Property Standard_Fuer_dbNull As Double
  Public Result As Double

  Public Sub New(FieldName As String, AggregatFunction As En.Aggregat, Optional Standard_Fuer_dbNull As Double = 0)
    Me.FieldName = FieldName
    Me.AggregatFunction = AggregatFunction
    Me.Standard_Fuer_dbNull = Standard_Fuer_dbNull
  End Sub
End Class
End Namespace
