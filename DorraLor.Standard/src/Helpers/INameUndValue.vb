' Holds name/value pairs in three shapes: a plain pair, a pair with a description whose properties
' carry ColumnInfo and Display attributes, and a pair that also records a Type. NameValueTypeLst
' collects typed pairs and can read an object's instance fields into itself by reflection. It can
' later write the stored values back to fields of the same names, so the two calls form a
' capture-and-restore round trip. A typed pair can also fill a DbParameter, taking its name only
' when the parameter has none.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Extensions
Imports DorraLor.Attr.Daten

Namespace Helpers

<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class NameValue

  Public Property Name As String
  Public Property Value As Object

  Public Sub New()
  End Sub

  Public Sub New(Name As String, Value As Object)
    Init(Name, Value)
  End Sub


  Public Sub Init(Name As String, Value As Object)
    Me.Name = Name
    Me.Value = Value
  End Sub


  Public Overrides Function ToString() As String
    Return Name & " - " & ExtensionsObject.ToStringOb(Value, "Nothing")
  End Function

End Class

<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class NameValueDescription


  <ColumnInfo>
  Public Property Name As String

  <ColumnInfo>
  <Display(Name:="Beschreibung")>
  Public Property Description As String

  <ColumnInfo>
  <Display(Name:="Wert")>
  Public Property Value As Object

  Public Sub New()
  End Sub

  Public Sub New(Name As String, Description As String, Value As Object)
    Me.Name = Name
    Me.Description = Description
    Me.Value = Value
  End Sub

  Public Overrides Function ToString() As String
    Return Name & " - " & ExtensionsObject.ToStringOb(Value, "Nothing")
  End Function

End Class

<Serializable()>
Public Class NameValueTypeLst : Inherits List(Of NameValueType)

  Public Function Add_OB(Name As String, Value As Object, Type As Type) As NameValueType
    Dim v As New NameValueType(Name, Value, Type)
    Me.Add(v)
    Return v
  End Function

  Public Function Get_Names() As List(Of String)
    Dim l As New List(Of String)
    For Each v As NameValueType In Me
      l.Add(v.Name)
    Next
    Return l
  End Function

  Public Function Get_Values() As List(Of Object)
    Dim l As New List(Of Object)
    For Each v As NameValueType In Me
      l.Add(v.Value)
    Next
    Return l
  End Function

  Public Function Get_NamesWithValues(Optional TrennNameValue As String = "=", Optional TextNothing As String = "Nothing", Optional MitTyp As Boolean = False) As List(Of String)
    Dim l As New List(Of String)
    For Each v As NameValueType In Me
      l.Add(v.Get_NameWithValue(TrennNameValue, TextNothing, MitTyp))
    Next
    Return l
  End Function

  ''' <summary>
  ''' Captures only instance fields that are not public, which includes the private backing fields
  ''' of auto-properties such as _Name. Each field becomes one entry named after the field with its
  ''' declared FieldType, appended after any existing entries. Does nothing when Objekt is Nothing.
  ''' </summary>
  Public Sub Init_fuer_Alle_Member(Objekt As Object)
    If Objekt Is Nothing Then Exit Sub
    Dim t As Type = Objekt.GetType
    Const Flag_NonPublic As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
    Dim Fields() As Reflection.FieldInfo = t.GetFields(Flag_NonPublic)
    For Each fld As System.Reflection.FieldInfo In Fields
      Dim Value As Object = fld.GetValue(Objekt)
      Add_OB(fld.Name, Value, fld.FieldType)
    Next

  End Sub

  ''' <summary>
  ''' Looks each entry up among public and non-public instance fields of the object's runtime type.
  ''' Entries with no matching field are skipped, so a list captured from one type can be applied to
  ''' another that shares only some field names.
  ''' </summary>
  Public Sub Setze_To_Alle_Member(Objekt As Object)
    If Objekt Is Nothing Then Exit Sub
    Dim t As Type = Objekt.GetType
    Const Flag_NonPublic As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
    For Each v As NameValueType In Me
      Dim Fld As System.Reflection.FieldInfo = t.GetField(v.Name, Flag_NonPublic Or Reflection.BindingFlags.Public)
      If Fld IsNot Nothing Then
        Fld.SetValue(Objekt, v.Value)
      End If
    Next
  End Sub

  ''' <summary>
  ''' Linear search that returns the first entry whose name matches, or Nothing when none does;
  ''' later entries with a duplicate name are never returned here.
  ''' </summary>
  Default Public ReadOnly Property ItemByName(Name As String) As NameValueType
    Get
      For Each v As NameValueType In Me
        If v.Name = Name Then Return v
      Next
      Return Nothing
    End Get
  End Property

End Class

<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class NameValueType : Inherits NameValue

  Public Property Type As Type
  Public Sub New()
  End Sub

  Public Sub New(Name As String, Value As Object, Type As Type)
    Init(Name, Value, Type)
  End Sub

  Public Sub Init(Name As String, Value As Object, Type As Type)
    Me.Name = Name
    Me.Value = Value
    Me.Type = Type
  End Sub

  ''' <summary>
  ''' Appends the short type name in parentheses, whereas Get_NameWithValue uses the full
  ''' Type.ToString.
  ''' </summary>
  Public Overrides Function ToString() As String

    ToString = MyBase.ToString

    If Type IsNot Nothing Then ToString &= " (" & Type.Name & ")"
  End Function

  ''' <summary>
  ''' With the defaults, Name "Id", Value Nothing, Type Nothing and MitTyp True give "Id=Nothing
  ''' (kein Typ)". TextNothing is used only when Value itself is Nothing.
  ''' </summary>
  Public Function Get_NameWithValue(Optional TrennNameValue As String = "=", Optional TextNothing As String = "Nothing", Optional MitTyp As Boolean = False) As String
    Dim c As String = Name & TrennNameValue
    If Value Is Nothing Then c &= TextNothing Else c &= ExtensionsObject.ToStringOb(Value, "Nothing")
    If MitTyp Then
      If Type Is Nothing Then
        c &= " (kein Typ)"
      Else
        c &= " (" & Type.ToString & ")"
      End If
    End If
    Return c
  End Function

  ''' <summary>
  ''' An existing ParameterName is kept, and only an empty one is replaced by Name. Value is
  ''' assigned first so the FktAdo adjustments see it, then the DbType is adjusted using the stored
  ''' Type.
  ''' </summary>
  Public Sub TO_DbParameter(P As Data.Common.DbParameter)
    If P.ParameterName = "" Then P.ParameterName = Name
    P.Value = Value
    'möglicherweise muss noch Value angepasst werden
    FktAdo.Anpassen_DBParameter_Value(P)
    FktAdo.Anpassen_DBParameter_DBType(P, Type)
  End Sub

End Class

End Namespace
