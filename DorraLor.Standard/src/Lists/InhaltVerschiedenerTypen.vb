' Builds property-name mappings. Each Mapping pairs a source property name with a path of target
' names. GetMappingInfos reads a type's properties: a MappingAttribute's MapToPropertyName is
' split into that path, and without the attribute the property's own name becomes a one-part path.
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports DorraLor.Extensions

Namespace Lists
Public Class Mapping
  Public Property SourcePropName As String
  Public Property TargetParts As MappingParts

  Sub New()
    TargetParts = New MappingParts()
  End Sub

  Public Sub New(SourcePropName As String)
    TargetParts = New MappingParts()

    Me.SourcePropName = SourcePropName
  End Sub

  Public Overrides Function ToString() As String
    Return $"{SourcePropName} - {TargetParts.ToString}"
  End Function
End Class

Public Class MappingParts : Inherits List(Of String)

  Sub New()
  End Sub

  Public Overrides Function ToString() As String
    Return Me.GetTextToStrings(".")
  End Function
End Class

Public Class MappingList : Inherits List(Of Mapping)

  Sub New()
  End Sub

  Public Shared Function GetMappingInfos(Of T)() As MappingList
    Return GetMappingInfos(GetType(T))
  End Function

  Public Shared Function GetMappingInfos([Type] As Type) As MappingList
    Dim Lst As MappingList = New MappingList()

    ' GetProperties() with no flags returns every public property, static ones included.
    For Each PI As Reflection.PropertyInfo In [Type].GetProperties()
      Dim MP As Mapping = New Mapping(PI.Name)
      Dim Att As Global.DorraLor.Attributes.MappingAttribute = PI.GetCustomAttribute(Of Global.DorraLor.Attributes.MappingAttribute)

      If Att Is Nothing Then
        MP.TargetParts.Add(PI.Name)
      Else
        ' "Address.City" and "Address / City" both become ["Address", "City"] after Trim. Empty
        ' segments are kept, so "A..B" adds an empty part.
        Dim Parts() = Att.MapToPropertyName.Split("."c, "/"c)

        For Each Part In Parts
          MP.TargetParts.Add(Part.Trim())
        Next
      End If

      Lst.Add(MP)
    Next

    Return Lst
  End Function

  ''' <summary>
  ''' Adds a one-part path. Me.Add(Mapping) has a single argument, so it goes to the inherited
  ''' List.Add.
  ''' </summary>
  Public Overloads Function Add(SourcePropName As String, TargetPropName As String) As Mapping
    Dim Mapping As Mapping = New Mapping(SourcePropName)

    Mapping.TargetParts.Add(TargetPropName)

    Me.Add(Mapping)

    Return Mapping
  End Function

End Class

End Namespace
