Namespace DxFw.Interfaces
    ''' <summary>A queryable pipeline whose actions sit on a ribbon.</summary>
    Public Interface IrsQueryablePipelineNew
        Function DoGetActionRibbon(Sender As Object) As DevExpress.XtraBars.Ribbon.RibbonControl
        Sub DoSetActionRibbon(Sender As Object, Value As DevExpress.XtraBars.Ribbon.RibbonControl)
    End Interface
End Namespace
