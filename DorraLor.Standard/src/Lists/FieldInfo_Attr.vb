' Pairs reflected fields with one attribute each and keeps the pairs in lists. Entries can be
' looked up by attribute or by field name, or sorted with a caller-supplied function. Every lookup
' is a linear scan that returns the first match, or Nothing. The generic list can fill itself from
' a type's fields. The non-generic classes fix the attribute type to Attribute.
Imports System.ComponentModel
Imports System.Reflection
Namespace Lists
<TypeConverter(GetType(TypeConverter.UniversalCollectionTypeConverter))>
Public Class FieldInfo_Attr_Lst : Inherits List(Of FieldInfo_Attr)

  Sub New()
  End Sub

  ''' <summary>
  ''' Add(PiAtt) takes one argument, so it resolves to the inherited List.Add and does not call this
  ''' overload again.
  ''' </summary>
  Public Overloads Function Add(ByVal FieldInfo As FieldInfo, ByVal Attribut As System.Attribute) As FieldInfo_Attr
    Dim PiAtt = New FieldInfo_Attr(FieldInfo, Attribut)

    Add(PiAtt)

    Return PiAtt
  End Function

  ''' <summary>
  ''' Wraps a plain delegate in an IComparer so that DO_SORT can hand it to List.Sort.
  ''' </summary>
  Public Class Comparer_Sort : Implements IComparer(Of FieldInfo_Attr)
    Public Delegate Function DEL_Compare(ByVal x As FieldInfo_Attr, ByVal y As FieldInfo_Attr) As Int32
    Dim SUB_Compare As DEL_Compare

    Public Sub New(ByVal SUB_Compare As DEL_Compare)
      Me.SUB_Compare = SUB_Compare
    End Sub

    Public Function Compare(x As FieldInfo_Attr, y As FieldInfo_Attr) As Integer Implements IComparer(Of FieldInfo_Attr).Compare
      Return SUB_Compare(x, y)
    End Function
  End Class

  ''' <summary>
  ''' For example, passing a comparison of FieldInfo.Name values sorts by field name. Like all
  ''' List.Sort calls, this sort is unstable.
  ''' </summary>
  Public Sub DO_SORT(ByVal SUB_Compare As Comparer_Sort.DEL_Compare)
    Dim Comparer As Comparer_Sort = New Comparer_Sort(SUB_Compare)

    Sort(Comparer)
  End Sub

  ''' <summary>
  ''' Attribute.Equals compares the attribute's type and field values, so two separate instances
  ''' with the same settings still match. An entry whose Attribut is Nothing throws here.
  ''' </summary>
  Default Public ReadOnly Property ItemByAttributEquals(ByVal Ob As Object) As FieldInfo_Attr
    Get
      For Each PI_Att In Me
        If PI_Att.Attribut.Equals(Ob) Then Return PI_Att
      Next

      Return Nothing
    End Get
  End Property

  Public ReadOnly Property ItemByPropName(ByVal PropName As String) As FieldInfo_Attr
    Get
      For Each PI_Att In Me
        ' String.Equals here is ordinal and case-sensitive, so "name" does not find "Name".
        If PI_Att.FieldInfo.Name.Equals(PropName) Then Return PI_Att
      Next

      Return Nothing
    End Get
  End Property

  Public ReadOnly Property ItemsArray As FieldInfo_Attr()
    Get
      ' ToArray returns a snapshot copy; later list changes do not reach it.
      Return ToArray()
    End Get
  End Property
End Class

<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class FieldInfo_Attr : Inherits FieldInfo_Attr(Of Attribute)
  Public Sub New(ByVal FieldInfo As FieldInfo, ByVal Attribut As Attribute)
    MyBase.New(FieldInfo, Attribut)
  End Sub
End Class

<TypeConverter(GetType(TypeConverter.UniversalCollectionTypeConverter))>
Public Class FieldInfo_Attr_Lst(Of Tatt As Attribute) : Inherits List(Of FieldInfo_Attr(Of Tatt))

  Sub New()
  End Sub

  Public Overloads Function Add_PiAtt(ByVal FieldInfo As FieldInfo, ByVal Attribut As Tatt) As FieldInfo_Attr(Of Tatt)
    Dim PiAtt = New FieldInfo_Attr(Of Tatt)(FieldInfo, Attribut)

    Add(PiAtt)

    Return PiAtt
  End Function

  ''' <summary>
  ''' Only fields are scanned, not properties, and by default only public instance fields. Inherited
  ''' attributes count. A field with several matching attributes keeps only the first one, and
  ''' fields without one are skipped. The list is not cleared first, so a second call adds
  ''' duplicates.
  ''' </summary>
  Public Sub From_Type(ByVal T As Type, Optional BFs As BindingFlags = BindingFlags.Instance Or BindingFlags.Public)
    Dim tAtt = GetType(Tatt)
    Dim FIs = T.GetFields(BFs)

    For Each FI In FIs
      Dim Atts = FI.GetCustomAttributes(tAtt, True)

      If Atts.Length > 0 Then
        Add_PiAtt(FI, Atts(0))
      End If
    Next
  End Sub

  Public Function Hole_PropNames() As [String]()
    ' n is the array's upper bound, not its length. With 3 entries, n = 2 gives 3 slots. With
    ' none, n = -1 gives an empty array.
    Dim n = Me.Count - 1
    Dim Lst = New [String](n) {}

    For x = 0 To Lst.Length - 1
      Lst(x) = Item(x).FieldInfo.Name
    Next

    Return Lst
  End Function

  Public Function Hole_ItemMitPropName(ByVal PropName As String) As FieldInfo_Attr(Of Tatt)
    For Each PI_Att In Me
      ' The VB "=" on strings follows Option Compare, which is binary unless the project sets
      ' Text.
      If PI_Att.FieldInfo.Name = PropName Then Return PI_Att
    Next

    Return Nothing
  End Function

  Public Function Hole_ItemMitAttribut(ByVal Att As Tatt) As FieldInfo_Attr(Of Tatt)
    For Each PI_Att In Me
      ' Throws if an entry's Attribut is Nothing, because Equals is called on it.
      If PI_Att.Attribut.Equals(Att) Then Return PI_Att
    Next

    Return Nothing
  End Function

  Default Public ReadOnly Property ItemByAttribut(ByVal Attribut As Tatt) As FieldInfo_Attr(Of Tatt)
    Get
      Return Hole_ItemMitAttribut(Attribut)
    End Get
  End Property

  Public ReadOnly Property ItemByPropName(ByVal PropName As String) As FieldInfo_Attr(Of Tatt)
    Get
      Return Hole_ItemMitPropName(PropName)
    End Get
  End Property
End Class

<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class FieldInfo_Attr(Of Tatt As Attribute)
  Public Property FieldInfo As FieldInfo
  Public Property Attribut As Tatt

  Sub New(ByVal FieldInfo As FieldInfo, ByVal Attribut As Tatt)
    Me.FieldInfo = FieldInfo
    Me.Attribut = Attribut
  End Sub

  Public Overrides Function ToString() As String
    ' Shows the field's type and name. Without a field it shows "- " followed by the type name
    ' from Object.ToString.
    If Not FieldInfo Is Nothing Then Return FieldInfo.ToString
    Return "- " & MyBase.ToString
  End Function
End Class
End Namespace
