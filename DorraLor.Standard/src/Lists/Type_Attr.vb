' Pairs a type with an attribute of type tAtt and keeps the pairs in a list. The list is searched
' by exact type and sorted either by a caller-supplied comparison or by the pairs' own CompareTo,
' which defers to the attribute when it is IComparable.
Imports DorraLor.TypeConverter
Imports System.ComponentModel
Imports System.Runtime.CompilerServices


Namespace Lists

<TypeConverter(GetType(UniversalCollectionTypeConverter))>
Public Class Type_Attr_Lst(Of tAtt As Attribute)
  Inherits List(Of Type_Attr(Of tAtt))

#Region "Add"

  Public Overloads Function Add([Type] As Type, Attribute As tAtt) As Type_Attr(Of tAtt)
    Dim Obj As New Type_Attr(Of tAtt)([Type], Attribute)
    Me.Add(Obj)
    Return Obj
  End Function

#End Region

#Region "ItemsByPropNAme"

  Default Public ReadOnly Property ItemByType([Type] As Type) As Type_Attr(Of tAtt)
    Get
      For Each Obj As Type_Attr(Of tAtt) In Me
        ' Is compares the Type objects by reference, so only the exact type matches, never a base
        ' or derived type.
        If Obj.Type Is [Type] Then Return Obj
      Next
      Return Nothing
    End Get
  End Property

#End Region

#Region "DoSort"

  ''' <summary>
  ''' The delegate replaces CompareTo for this sort. List.Sort is not stable, so items it rates as
  ''' equal may change order.
  ''' </summary>
  Public Sub DoSort(SUB_Compare As Comparer_Sort.DEL_Compare)
    Me.Sort(New Comparer_Sort(SUB_Compare))
  End Sub

  Public Class Comparer_Sort
    Implements IComparer(Of Type_Attr(Of tAtt))

    Private SUB_Compare As DEL_Compare

    Public Sub New(SUB_Compare As DEL_Compare)
      Me.SUB_Compare = SUB_Compare
    End Sub

    Public Function Compare(x As Type_Attr(Of tAtt), y As Type_Attr(Of tAtt)) As Integer Implements IComparer(Of Type_Attr(Of tAtt)).Compare
      Return SUB_Compare.Invoke(x, y)
    End Function

    Public Delegate Function DEL_Compare(x As Type_Attr(Of tAtt), y As Type_Attr(Of tAtt)) As Integer

  End Class

#End Region

End Class

Public Class Type_Attr(Of tAtt As Attribute)
  Implements IComparable(Of Type_Attr(Of tAtt))

#Region "Props"

  Public Property Type As Type
  Public Property Attribute As tAtt

#End Region


#Region "New"

  Public Sub New()
  End Sub

  Public Sub New([Type] As Type, Attribute As tAtt)
    Me.Type = [Type]
    Me.Attribute = Attribute
  End Sub

#End Region


#Region "CompareTo"

  ''' <summary>
  ''' Returns 0, meaning equal, when Attribute is Nothing or the IComparable lookup finds nothing.
  ''' The attribute's CompareTo receives the other item's attribute.
  ''' </summary>
  Public Function CompareTo(other As Type_Attr(Of tAtt)) As Integer Implements IComparable(Of Type_Attr(Of tAtt)).CompareTo
    If Attribute IsNot Nothing Then
      ' The lookup by name matches only the non-generic IComparable. An attribute that implements
      ' only IComparable(Of T) gives Nothing here and compares as equal.
      Dim FoundInterface As Type = Attribute.GetType().GetInterface("IComparable")
      If FoundInterface IsNot Nothing Then
        Dim Comparable As IComparable = Attribute
        Return Comparable.CompareTo(other.Attribute)
      End If
    End If
    Return 0
  End Function

#End Region

End Class
End Namespace
