Namespace DxFw.Interfaces
    ''' <summary>A grid view of the framework (ExtensionGvInterface.GetView casts it back).</summary>
    Public Interface IRsGridView
    End Interface
End Namespace
