' Associates one lazily created ImageCollection with each SvgImageCollection through a
' ConditionalWeakTable, so each call returns the same collection and the collection lives only as
' long as its key.
Imports System.Runtime.CompilerServices
Imports DevExpress.Utils.Svg

Namespace DxFw.Extensions
    Public Module ExtensionsSvgImage
        <Extension()>
        Public Function GetDxCollection(SvgImage As SvgImageCollection) As DevExpress.Utils.ImageCollection
            Static s_Collection As New System.Runtime.CompilerServices.ConditionalWeakTable(Of SvgImageCollection, DevExpress.Utils.ImageCollection)()
            Return s_Collection.GetValue(SvgImage, Function(d) New DevExpress.Utils.ImageCollection())
        End Function
    End Module
End Namespace
