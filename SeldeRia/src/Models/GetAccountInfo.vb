' Binds the /api/License/GetAccountInfo route to GetAccountInfoSource input and
' GetAccountInfoResult output, and the result adds nothing here beyond WebResultBase.
Imports DorraLor
Imports DorraLor.Extensions
Imports SeldeRia.Base

Namespace Models

    ''' <summary>
    ''' entpricht API: /api/License/GetAccountInfo
    ''' </summary>
    Partial Public Class GetAccountInfoResult
        Inherits Web.Helpers.WebResultBase

    End Class

End Namespace


Namespace ApiActions
    Public Class GetAccountInfoAction
        Inherits ActionBase(Of Models.GetAccountInfoSource, Models.GetAccountInfoResult)

        Public Sub New(SubCustomize As Action(Of ActionBase), PostObject As Models.GetAccountInfoSource)
            ' This follows the same pattern as ActionAction: the route passes through
            ' RemoveAsciiAbout127, then all arguments go to ActionBase.
            MyBase.New(SubCustomize, "/api/License/GetAccountInfo".RemoveAsciiAbout127, PostObject)

        End Sub

    End Class

End Namespace
