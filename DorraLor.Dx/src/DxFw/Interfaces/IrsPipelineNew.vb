Namespace DxFw.Interfaces
    ''' <summary>A pipeline over a source of type tSource.</summary>
    Public Interface IrsPipelineNew(Of tSource)
        Function DoGetSource(Sender As Object) As tSource
    End Interface
End Namespace
