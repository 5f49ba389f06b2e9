Imports DorraLor.DAL
Imports DorraLor.DxFw.Interfaces
Imports DorraLor.Std.Extensions
Imports System.Runtime.CompilerServices

Namespace DxFw.Extensions
    Public Module ExtensionsQueryablePipeline

        ''' -------------------------------------------------------------------------------------------------
        ''' <summary>   compares Pipeline.Source to Source</summary>
        ''' <param name="pipeline"> The pipeline. </param>
        ''' <param name="Source">   Source to compare (may be nothing). </param>
        ''' <returns>   True if Pipeline.source und Source equals, else false. </returns>
        ''' -------------------------------------------------------------------------------------------------
        <Extension()>
        Public Function HasSource(Of tSource As Class)(pipeline As IrsPipelineNew(Of tSource), Source As tSource) As Boolean
            ' Compares references with Is, not Equals. Two distinct but equal objects give False,
            ' and Nothing against Nothing gives True.
            Return pipeline.DoGetSource(Nothing) Is Source
        End Function


        <Extension()>
        Public Function GetActionRibbon(pipeline As IrsQueryablePipelineNew) As DevExpress.XtraBars.Ribbon.RibbonControl
            ' Getter and setter both delegate to the Do methods with Nothing as the first
            ' argument. Keep the pair symmetric when changing either one.
            Return pipeline.DoGetActionRibbon(nothing)
        End Function
        
        <Extension()>
        Public Sub SetActionRibbon(pipeline As IrsQueryablePipelineNew, Value As DevExpress.XtraBars.Ribbon.RibbonControl)
            pipeline.DoSetActionRibbon(nothing, Value)
        End Sub
   
    End Module
End Namespace
