' Pairs reflected properties with an attribute found on them and keeps the pairs in lists that can
' be searched by property name or attribute and sorted with a caller-supplied comparison. The
' generic list can fill itself from a type with From_Type, then hand out the names or a name-keyed
' dictionary of what it holds. Two string lists start filled from Co.mCo values rather than empty.
Imports DorraLor.TypeConverter
Imports System.ComponentModel
Imports System.Reflection


Namespace Lists
<TypeConverter(GetType(UniversalCollectionTypeConverter))>
Public Class PropertyInfo_Attr_Lst
  Inherits List(Of PropertyInfo_Attr)

  Public Sub New()

  End Sub

#Region "Add"

  ''' <summary>
  ''' Returns the added instance so the caller can set Tag or TagColumnNumber on it.
  ''' </summary>
  Public Function Add_PA(PropertyInfo As PropertyInfo, Attribut As System.Attribute) As PropertyInfo_Attr
    Dim PA As New PropertyInfo_Attr(PropertyInfo, Attribut)
    Me.Add(PA)
    Return PA
  End Function

#End Region

#Region "DoSort"

  ''' <summary>
  ''' Sorts in place through List.Sort, which is not stable, so items the delegate rates as equal
  ''' may change order.
  ''' </summary>
  Public Sub DO_SORT(SUB_Compare As Comparer_Sort.DEL_Compare)
    Me.Sort(New Comparer_Sort(SUB_Compare))
  End Sub

  Public Class Comparer_Sort
    Implements IComparer(Of PropertyInfo_Attr)

    Private SUB_Compare As DEL_Compare

    Public Sub New(SUB_Compare As DEL_Compare)
      Me.SUB_Compare = SUB_Compare
    End Sub

    Public Function Compare(x As PropertyInfo_Attr, y As PropertyInfo_Attr) As Integer Implements IComparer(Of PropertyInfo_Attr).Compare
      Return SUB_Compare.Invoke(x, y)
    End Function

    Public Delegate Function DEL_Compare(x As PropertyInfo_Attr, y As PropertyInfo_Attr) As Integer

  End Class

#End Region

#Region "Hole_Item"

  ''' <summary>
  ''' Default indexer that returns the first item whose attribute Equals Ob, or Nothing.
  ''' System.Attribute.Equals compares type and field values, so an equal but separate attribute
  ''' instance also matches.
  ''' </summary>
  Default Public ReadOnly Property ItemByAttributEquals(Ob As Object) As PropertyInfo_Attr
    Get
      For Each x As PropertyInfo_Attr In Me
        If x.Attribut.Equals(Ob) Then
          Return x
        End If
      Next
      Return Nothing
    End Get
  End Property

  ''' <summary>
  ''' Case-sensitive ordinal match on the property name; the first hit wins, and the result is
  ''' Nothing if none matches.
  ''' </summary>
  Public ReadOnly Property ItemByPropName(PropName As String) As PropertyInfo_Attr
    Get
      For Each x As PropertyInfo_Attr In Me
        If x.PropertyInfo.Name.Equals(PropName) Then
          Return x
        End If
      Next
      Return Nothing
    End Get
  End Property

  ''' <summary>
  ''' Returns a new array copied from the list, so changing the array does not change the list.
  ''' </summary>
  Public ReadOnly Property ItemsArray() As PropertyInfo_Attr()
    Get
      Return Me.ToArray
    End Get
  End Property

#End Region

End Class

Public Class PropertyInfo_Attr
  Inherits PropertyInfo_Attr(Of System.Attribute)

  Public Sub New(PropertyInfo As PropertyInfo, Attribut As Attribute)
    MyBase.New(PropertyInfo, Attribut)
  End Sub

End Class

Public Class PropertyInfo_Attr_Lst(Of Tatt As Attribute)
  Inherits List(Of PropertyInfo_Attr(Of Tatt))

  Public Sub New()

  End Sub

#Region "Add"

  Public Overloads Function Add_PiAtt(PropertyInfo As PropertyInfo, Attribut As Tatt) As PropertyInfo_Attr(Of Tatt)
    Dim PA As New PropertyInfo_Attr(Of Tatt)(PropertyInfo, Attribut)
    Me.Add(PA)
    Return PA
  End Function

#End Region

#Region "From_Type"

  ''' <summary>
  ''' Adds one entry for each property of T that carries at least one Tatt, in the order
  ''' GetProperties returns them; properties without it are skipped. Existing entries stay, so
  ''' calling twice adds the properties twice.
  ''' </summary>
  Public Sub From_Type(T As Type, Optional BFs As BindingFlags = BindingFlags.Instance Or BindingFlags.Public)
    Dim TP As Type = GetType(Tatt)
    For Each PI As PropertyInfo In T.GetProperties(BFs)
      Dim Arr() As Object = PI.GetCustomAttributes(TP, True)
      If Arr.Length > 0 Then
        ' Only the first matching attribute is kept when a property carries several.
        Me.Add_PiAtt(PI, CType(Arr(0), Tatt))
      End If
    Next
  End Sub

#End Region

#Region "Hole_Item"

  ''' <summary>
  ''' An empty list gives Dim PropNames(-1), a zero-length array.
  ''' </summary>
  Public Function Hole_PropNames() As String()
    Dim PropNames(Me.Count - 1) As String
    For i As Integer = 0 To PropNames.Length - 1
      PropNames(i) = Me.Item(i).PropertyInfo.Name
    Next
    Return PropNames
  End Function

  Public Function Hole_ItemMitPropName(PropName As String) As PropertyInfo_Attr(Of Tatt)
    For Each x As PropertyInfo_Attr(Of Tatt) In Me
      If x.PropertyInfo.Name = PropName Then
        Return x
      End If
    Next
    Return Nothing
  End Function

  Public Function Hole_ItemMitAttribut(Att As Tatt) As PropertyInfo_Attr(Of Tatt)
    For Each x As PropertyInfo_Attr(Of Tatt) In Me
      If x.Attribut.Equals(Att) Then
        Return x
      End If
    Next
    Return Nothing
  End Function

  Default Public ReadOnly Property ItemByAttribut(Attribut As Tatt) As PropertyInfo_Attr(Of Tatt)
    Get
      Return Hole_ItemMitAttribut(Attribut)
    End Get
  End Property


  Public ReadOnly Property ItemByPropName(PropName As String) As PropertyInfo_Attr(Of Tatt)
    Get
      Return Hole_ItemMitPropName(PropName)
    End Get
  End Property

#End Region

#Region "From_ObAttLst"

  ''' <summary>
  ''' Maps each property name to its PropertyInfo, ordered by key. SortedDictionary.Add throws
  ''' ArgumentException if two entries share a name, as happens after From_Type has run twice.
  ''' </summary>
  Public Function GetAllProperties() As SortedDictionary(Of String, PropertyInfo)
    Dim lst As New SortedDictionary(Of String, PropertyInfo)
    For Each P As PropertyInfo_Attr(Of Tatt) In Me
      lst.Add(P.PropertyInfo.Name, P.PropertyInfo)
    Next
    Return lst
  End Function


#End Region

End Class

''' <summary>
''' One property together with the attribute found on it. Tag and TagColumnNumber are free slots for
''' the caller, and TagColumnNumber starts at 0.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class PropertyInfo_Attr(Of Tatt As Attribute)

  Public Property PropertyInfo As PropertyInfo
  Public Property Attribut As Tatt
  Public Property Tag As Object
  Public Property TagColumnNumber As Integer = 0

  Public Sub New(PropertyInfo As PropertyInfo, Attribut As Tatt)
    Me.PropertyInfo = PropertyInfo
    Me.Attribut = Attribut
  End Sub

#Region "ToString"

  Public Overrides Function ToString() As String
    ' While PropertyInfo is Nothing, falls back to "- " plus Object.ToString, which is the type's
    ' full name.
    Return If(PropertyInfo Is Nothing, "- " & MyBase.ToString, PropertyInfo.ToString)
  End Function

#End Region

End Class


<Serializable>
Public Class ColumnSeparatorLst
  Inherits List(Of String)

  Public Sub New()
    AddRange(Co.mCo.Std_SeparatorCsv)
  End Sub

End Class
<Serializable>
Public Class DecimalPointSeparatorLst
  Inherits List(Of String)

  Public Sub New()
    AddRange(Co.mCo.Std_SeparatorDecimalPoint)
  End Sub


End Class
End Namespace
