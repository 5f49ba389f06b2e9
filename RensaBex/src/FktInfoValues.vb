' Sets the CalculationDimension of source items from the dimension of their material. The Source
' overload runs over the blancs and the cuts, the list overload visits each item, and the item
' method looks up the material whose Key equals the item's MaterialKey.
Imports System.Collections.Generic
Imports IOptiObjects
Imports RensaBex.OptiObjects

Public Class FktInfoValues

    ''' <summary>
    ''' Items whose material cannot be found get Keine as their calculation dimension.
    ''' </summary>
    Public Shared Sub SetInfoValues_RoZu(ByVal Source As RensaBex.OptiObjects.Source)

        SetInfoValues_RoZu(Source.Blancs,
                           Source.Materials,
                           TypDimensionMaterialNotFound:=TypDimensionEnum.Keine)
        SetInfoValues_RoZu(Source.Cuts,
                           Source.Materials,
                           TypDimensionMaterialNotFound:=TypDimensionEnum.Keine)
    End Sub

    Public Shared Sub SetInfoValues_RoZu(ByVal Lst As IEnumerable(Of ISourceItem), ByVal Materials As IEnumerable(Of RensaBex.OptiObjects.Material), ByVal TypDimensionMaterialNotFound As TypDimensionEnum)
        ' Every item must be a RensaBex.Base.SourceItem; any other ISourceItem implementation
        ' throws InvalidCastException in this loop.
        For Each SourceI As RensaBex.Base.SourceItem In Lst
            SetInfoValues_SourceItem(SourceI, Materials, TypDimensionMaterialNotFound)
        Next
    End Sub

    Public Shared Sub SetInfoValues_SourceItem(ByVal SourceItem As RensaBex.Base.SourceItem, ByVal Materials As IEnumerable(Of RensaBex.OptiObjects.Material), ByVal TypDimensionMaterialNotFound As TypDimensionEnum)

        ' The first material with a matching key is used; when none matches, the fallback
        ' dimension supplied by the caller is applied instead.
        Dim Mat As RensaBex.OptiObjects.Material = Materials.FindFirst(Function(x1) x1.Key = SourceItem.MaterialKey)
        If Mat Is Nothing Then
            SourceItem.CalculationDimension = TypDimensionMaterialNotFound
        Else
            SourceItem.CalculationDimension = Mat.Dimension
        End If

    End Sub

End Class
