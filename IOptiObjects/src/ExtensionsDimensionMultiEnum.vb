' Maps DimensionMultiEnum.Dim1 to DimensionEnum.Dim1 and every other value to DimensionEnum.Dim2.
Imports System.Runtime.CompilerServices

Public Module ExtensionsDimensionMultiEnum

    <Extension> Public Function GetDimension(ByVal Value As DimensionMultiEnum) As DimensionEnum
        If Value = DimensionMultiEnum.Dim1 Then
            Return DimensionEnum.Dim1
        Else
            Return DimensionEnum.Dim2
        End If
    End Function

End Module
