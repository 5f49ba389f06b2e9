Namespace DxFw.Interfaces
    ''' <summary>A collection that can be sorted; Sorting holds its sort properties.</summary>
    Public Interface IrsDxCollection
        ReadOnly Property Sorting As ICollection
    End Interface
End Namespace
