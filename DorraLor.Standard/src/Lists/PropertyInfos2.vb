' Pairs same-named or mapped properties of two types and copies values across them, and wraps
' property and value pairs in lists. InitForMapping must run before SetValues1To2, which walks the
' stored pairs, reading from the first object and writing to the second. The generic value pair
' keeps its typed value in the untyped base property, so both views share one value.
Imports DorraLor.Attributes
Imports DorraLor.En
Imports DorraLor.Extensions
Imports System.Reflection
Imports System.Runtime.CompilerServices


Namespace Lists
  Public Class PropertyInfos2

#Region "Props"

    Public Property PropertyInfo1 As PropertyInfo
    Public Property PropertyInfo2 As PropertyInfo

#End Region

#Region "Subs"

    Public Sub New()
    End Sub

    Public Sub New(PropertyInfo1 As PropertyInfo, PropertyInfo2 As PropertyInfo)
      Me.PropertyInfo1 = PropertyInfo1
      Me.PropertyInfo2 = PropertyInfo2
    End Sub

#End Region

    Public Class PropertyInfos2List
      Inherits List(Of PropertyInfos2)

#Region "New"

      Public Sub New()
      End Sub

#End Region

#Region "InitForMapping"

      Public Sub InitForMapping(Of T1, T2)()
        InitForMapping(GetType(T1), GetType(T2))
      End Sub

      ''' <summary>
      ''' For each public property of T1, looks for a same-named property on T2 first. Only when
      ''' that fails does MappingAttribute.MapToPropertyName name the target. Properties with no
      ''' target are skipped, and repeated calls append again.
      ''' </summary>
      Public Sub InitForMapping(T1 As Type, T2 As Type)
        For Each PI As PropertyInfo In T1.GetProperties
          Dim PI2 As PropertyInfo = T2.GetProperty(PI.Name)
          If PI2 Is Nothing Then
            Dim Att As MappingAttribute = PI.GetCustomAttribute(Of MappingAttribute)()
            If Att IsNot Nothing Then
              PI2 = T2.GetProperty(Att.MapToPropertyName)
            End If
          End If
          If PI2 IsNot Nothing Then Add(New PropertyInfos2(PI, PI2))
        Next
      End Sub

#End Region


#Region "SetValues1To2"

      Public Sub SetValues1To2(obj1 As Object, obj2 As Object)
        SetValues1To2(obj1, obj2, {})
      End Sub

      ''' <summary>
      ''' Names in PropNamesNicht are compared ignoring case, so excluding "id" also skips a
      ''' property named Id. Values are copied as they are, with no conversion, so SetValue throws
      ''' when the target type cannot take the value.
      ''' </summary>
      Public Sub SetValues1To2(obj1 As Object, obj2 As Object, PropNamesNicht As IEnumerable(Of String))
        If PropNamesNicht Is Nothing Then PropNamesNicht = {}
        Dim AktuellePropertyInfo As PropertyInfos2 = Nothing
        Try
          For Each PI As PropertyInfos2 In Me
            If PropNamesNicht.Contains(PI.PropertyInfo1.Name, StringComparison.OrdinalIgnoreCase) = False Then
              ' Remembered before the read and write so the catch block can name the pair that
              ' failed.
              AktuellePropertyInfo = PI
              Dim V As Object = PI.PropertyInfo1.GetValue(obj1)
              PI.PropertyInfo2.SetValue(obj2, V)
            End If
          Next
        Catch ex As Exception
          ' Adds the property name and both property types to the exception's Data, then rethrows
          ' it with its original stack trace.
          ex.Data.Add("Propertyname", AktuellePropertyInfo.PropertyInfo1.Name)
          ex.Data.Add("Type1", AktuellePropertyInfo.PropertyInfo1.PropertyType.FullName)
          ex.Data.Add("Type2", AktuellePropertyInfo.PropertyInfo2.PropertyType.FullName)
          Throw
        End Try
      End Sub

#End Region


    End Class

  End Class


  Public Class PropertyInfoValueList
    Inherits List(Of PropertyInfoValuePair)

    Public Function GetPropertyList() As List(Of PropertyInfo)
      Return GetNewListOfT(Of PropertyInfo)(Function(x) x.PropertyInfo)
    End Function

  End Class

  Public Class PropertyInfoValueList(Of T)
    Inherits List(Of PropertyInfoValuePair(Of T))

    Public Function GetValueList() As List(Of T)
      Return GetNewListOfT(Of T)(Function(x) x.Value)
    End Function

    Public Overloads Function Add(PropertyInfo As PropertyInfo, Value As T) As PropertyInfoValuePair(Of T)
      Dim PIV As New PropertyInfoValuePair(Of T)(PropertyInfo, Value)
      Me.Add(PIV)
      Return PIV
    End Function

    Public Overloads Function Add(Value As T, [ObjType] As Type, PropertyName As String) As PropertyInfoValuePair(Of T)
      ' Resolves the public property by name on ObjType; an unknown name gives a pair whose
      ' PropertyInfo is Nothing.
      Return Add([ObjType].GetProperty(PropertyName), Value)
    End Function

  End Class

  Public Class PropertyInfoValuePair

    Public Property PropertyInfo As PropertyInfo
    Public Property Value As Object

    Public Overrides Function ToString() As String
      Return $"{PropertyInfo?.Name}: {DirectSubs.ToString_OBtoLEER(Value)}"
    End Function

  End Class

  Public Class PropertyInfoValuePair(Of tValue)
    Inherits PropertyInfoValuePair

    ''' <summary>
    ''' Reads and writes the base Object Value, so reading through PropertyInfoValuePair shows the
    ''' same value. The getter converts the stored Object back to tValue.
    ''' </summary>
    Public Shadows Property Value As tValue
      Get
        Return MyBase.Value
      End Get
      Set(value As tValue)
        MyBase.Value = value
      End Set
    End Property

    Public Sub New()
    End Sub

    Public Sub New(PropertyInfo As PropertyInfo, Value As tValue)
      Me.PropertyInfo = PropertyInfo
      Me.Value = Value
    End Sub

  End Class
End Namespace
