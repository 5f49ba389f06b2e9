Imports DorraLor.DxFw.Interfaces

Namespace Std.Extensions
    ''' <summary>
    ''' CanSort is a plain module function, not an extension, so it is called as CanSort(x) rather
    ''' than x.CanSort().
    ''' </summary>
    Public Module ExtensionsPipeline
        ''' <summary>True when the collection has sort properties.</summary>
        Public Function CanSort(Collection As IrsDxCollection) As Boolean
            ' AndAlso stops at the first False, so a Nothing collection or a Nothing Sorting gives
            ' False instead of throwing, and an empty Sorting gives False too.
            Return Collection IsNot Nothing AndAlso Collection.Sorting IsNot Nothing AndAlso Collection.Sorting.Count > 0
        End Function
    End Module
End Namespace
