' Simple equality tests on dimension enums. IsDim1All and IsDim2All compare a DimensionMultiEnum
' against its own Dim1 or Dim2 member only, so any other member of that enum yields False from
' both.
Imports System.Runtime.CompilerServices

Public Module ExtensionsEnum

    <Extension> Public Function IsDim1(Dimension As DimensionEnum) As Boolean
        Return Dimension = DimensionEnum.Dim1
    End Function
    <Extension> Public Function IsDim2(Dimension As DimensionEnum) As Boolean
        Return Dimension = DimensionEnum.Dim2
    End Function

    <Extension> Public Function IsDim1All(DimensionMulti As DimensionMultiEnum) As Boolean
        Return DimensionMulti = DimensionMultiEnum.Dim1
    End Function
    <Extension> Public Function IsDim2All(DimensionMulti As DimensionMultiEnum) As Boolean
        Return DimensionMulti = DimensionMultiEnum.Dim2
    End Function

End Module
