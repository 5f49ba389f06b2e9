Namespace DxFw.Interfaces
    ''' <summary>The state behind a grid view: FixedView names the primary-key property of its rows.</summary>
    Public Interface IrsPipelineView
        ReadOnly Property FixedView As IrsFixedView
    End Interface

    Public Interface IrsFixedView
        ReadOnly Property PrimaryKeyPropertyName As String
    End Interface
End Namespace
