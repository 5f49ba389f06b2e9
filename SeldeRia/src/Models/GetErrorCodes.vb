Imports DorraLor
Imports DorraLor.Extensions
Imports SeldeRia.Base

Namespace Models

    ''' <summary>
    ''' Adds nothing to WebResultBase. Its route, /api/License/GetErrorCodes, is set in
    ''' GetErrorCodesAction.
    ''' </summary>
    Partial Public Class GetErrorCodesResult
        Inherits Web.Helpers.WebResultBase

    End Class

End Namespace


Namespace ApiActions
    ''' <summary>
    ''' Same pattern as GetAccountInfoAction; only the route and the Source/Result type pair differ.
    ''' </summary>
    Public Class GetErrorCodesAction
        Inherits ActionBase(Of Models.GetErrorCodesSource, Models.GetErrorCodesResult)

        ''' <summary>
        ''' SubCustomize and PostObject go unchanged to ActionBase, so this constructor only fixes
        ''' the route.
        ''' </summary>
        Public Sub New(SubCustomize As Action(Of ActionBase), PostObject As Models.GetErrorCodesSource)
            ' The route passes through RemoveAsciiAbout127 before reaching the base constructor.
            MyBase.New(SubCustomize, "/api/License/GetErrorCodes".RemoveAsciiAbout127, PostObject)

        End Sub

    End Class

End Namespace
