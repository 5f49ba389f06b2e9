' Uses reflection to list the public instance property names of SourceCut and SourceBlanc whose
' OptiInfoAttribute restricts them to two dimensions. Each list is built on the first read of its
' property and kept in a shared field, so later reads return that same list object.
Imports DorraLor.Lists
Imports DorraLor.FktClasses
Imports DorraLor

Public Class GlobalInfos
    ''' <summary>
    ''' Properties of SourceCut that can only be represented in two dimensions
    ''' </summary>
    Public Shared ReadOnly Property FieldsOnlyDim2Cut As Collections.Generic.List(Of String)
        Get
            ' Nothing marks the cache as not yet built; an empty result is still cached, because
            ' the list is created before it is filled.
            If _FieldsOnlyDim2Cut Is Nothing Then
                _FieldsOnlyDim2Cut = New Collections.Generic.List(Of String)
                Dim lst = GetProperties_Fuer_AttributeMitAtt(Of OptiObjects.SourceCut, Attributes.OptiInfoAttribute)(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
                For Each It In lst
                    ' Only the value Two counts, so properties with any other TypDimensionOnly
                    ' value are left out.
                    If It.Attribut.TypDimensionOnly = IOptiObjects.TypDimensionEnum.Two Then
                        _FieldsOnlyDim2Cut.Add(It.PropertyInfo.Name)
                    End If
                Next
            End If
            Return _FieldsOnlyDim2Cut
        End Get
    End Property
    Private Shared _FieldsOnlyDim2Cut As Collections.Generic.List(Of String) = Nothing
    ''' <summary>
    ''' Properties of SourceBlanc that can only be represented in two dimensions
    ''' </summary>
    Public Shared ReadOnly Property FieldsOnlyDim2Blanc As Collections.Generic.List(Of String)
        Get
            ' This is the same lazy build as for SourceCut, kept in its own cache field.
            If _FieldsOnlyDim2Blanc Is Nothing Then
                _FieldsOnlyDim2Blanc = New Collections.Generic.List(Of String)
                Dim lst = GetProperties_Fuer_AttributeMitAtt(Of OptiObjects.SourceBlanc, Attributes.OptiInfoAttribute)(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
                For Each It In lst
                    If It.Attribut.TypDimensionOnly = IOptiObjects.TypDimensionEnum.Two Then
                        _FieldsOnlyDim2Blanc.Add(It.PropertyInfo.Name)
                    End If
                Next
            End If
            Return _FieldsOnlyDim2Blanc
        End Get
    End Property
    Private Shared _FieldsOnlyDim2Blanc As Collections.Generic.List(Of String) = Nothing
End Class
