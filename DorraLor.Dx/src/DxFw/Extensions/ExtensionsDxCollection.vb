Imports System.Runtime.CompilerServices

Namespace DxFw.Extensions
    Public Module ExtensionsDxCollection

        ''' <summary>Returns true if Sorting is not empty</summary>
        ''' <remarks>This only works on DxCollections with Item of tHRS3 or implements IrsPipelines</remarks>
        <Extension()>
        Public Function CanSort(Collection As IrsDxCollection) As Boolean
            ' All sorting logic lives in ExtensionsPipeline.CanSort; this is only an
            ' extension-method entry point.
            Return DorraLor.Std.Extensions.ExtensionsPipeline.CanSort(Collection)
        End Function

    End Module
End Namespace
