' Ties the License endpoint GetProductDemoLimitsInfo to its source and result models. The
' constructor only forwards its arguments and the fixed path to the base.
Imports DorraLor.Extensions
Imports SeldeRia.Base
Imports SeldeRia.Models


Namespace ApiActions

    ''' <summary>Gibt die Demonstrationslimits für einen Produkttyp zurück.</summary>
    Public Class GetProductDemoLimitsInfoAction
        Inherits ActionBase(Of GetProductDemoLimitsInfoSource, GetProductDemoLimitsInfoResult)

        Public Sub New(SubCustomize As Action(Of ActionBase), PostObject As GetProductDemoLimitsInfoSource)
            MyBase.New(SubCustomize, "/api/License/GetProductDemoLimitsInfo".RemoveAsciiAbout127, PostObject)
        End Sub
    End Class
End Namespace
