' Builds a display label for a PropertyDescriptor by trying its attributes in a fixed order and
' falling back to the property name.
Imports System.Runtime.CompilerServices
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Namespace Extensions
Public Module ExtensionsPropertyDescriptor

    <Extension>
    Public Function GetDisplayname(PropertyDescriptor As PropertyDescriptor) As String
        Dim retValue As String = ""
        Dim Att As DisplayAttribute = PropertyDescriptor.Attributes?.FindFirstOfT(Of DisplayAttribute)
        retValue = Att?.Name
        ' A Nothing string compares equal to "" in VB, so a missing attribute and an empty text
        ' both move on. The order is DisplayAttribute.Name, then Description, then DisplayName.
        If retValue = "" Then
            Dim Att2 As DescriptionAttribute = PropertyDescriptor.Attributes?.FindFirstOfT(Of DescriptionAttribute)
            retValue = Att2?.Description
        End If

        If retValue = "" Then
            Dim dna As DisplayNameAttribute = PropertyDescriptor.Attributes?.FindFirstOfT(Of DisplayNameAttribute)
            retValue = dna?.DisplayName

        End If

        If retValue = "" Then retValue = PropertyDescriptor.Name
        Return retValue
    End Function


End Module
End Namespace
