' Helpers for source items: material key cleanup and filtering, area from real or calculation
' sizes, and validity checks on width, height and count.
Imports System.Runtime.CompilerServices
Imports System.Collections.Generic

Public Module ExtensionsISourceItem

    <Extension> Public Sub MakeMaterialKeyOk(Of T As ISourceItem)(Lst As IEnumerable(Of T))
        For Each Item In Lst
            ' A Visual Basic string compared with Nothing is equal when empty, so both Nothing and
            ' empty keys end up as the empty string.
            If Item.MaterialKey = Nothing Then Item.MaterialKey = ""
        Next
    End Sub

    <Extension> Public Function GetItemsByMaterial(Of T As ISourceItem)( _
                                  Lst As IEnumerable(Of T) _
                                , MaterialKey As String _
                                , NurCountGT0 As Boolean _
                                ) As List(Of T)

        Dim LstOut As New List(Of T)
        For Each Item In Lst
            ' Nothing and empty keys compare equal here too; with NurCountGT0 True, items with a
            ' Count of 0 or below are skipped.
            If Item.MaterialKey <> MaterialKey Then Continue For
            Dim TakeIt As Boolean = True
            If NurCountGT0 Then TakeIt = Item.Count > 0
            If TakeIt Then LstOut.Add(Item)
        Next
        Return LstOut
    End Function

    <Extension> Public Function Area(Value As ISourceItem) As Double
        Return Value.Height * Value.Width
    End Function

    <Extension> Public Function CalcArea(Value As ISourceItem) As Double
        Return Value.CalculationWidth * Value.CalculationHeight
    End Function


    <Extension> Public Function IsOkWidth(Value As ISourceItem) As Boolean
        ' Width is only checked for Für2Dimension items; any other calculation dimension accepts
        ' every width, e.g. 0.
        If Value.CalculationDimension = TypDimensionEnum.Für2Dimension Then
            Return Value.Width > 0
        Else
            Return True
        End If
    End Function
    <Extension> Public Function IsOkHeight(Value As ISourceItem) As Boolean
        Return Value.Height > 0
    End Function
    <Extension> Public Function IsOkCount(Value As ISourceItem) As Boolean
        Return Value.Count > 0
    End Function

End Module
