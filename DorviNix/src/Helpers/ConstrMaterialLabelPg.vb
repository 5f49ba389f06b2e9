Imports CutOptiOnlineObjects.Reports.LabelReport

Namespace Helpers

    ''' <summary>
    ''' The label row whose property names the standard sort orders name (material, pattern,
    ''' position): the sort keys are properties of every label item.
    ''' </summary>
    Friend MustInherit Class ConstrMaterialLabelPg
        Inherits LabelReportDataItem

    End Class

End Namespace
