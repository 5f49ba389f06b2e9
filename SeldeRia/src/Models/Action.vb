' Binds the /api/License/Action route to ActionSource input and ActionResult output, and
' ActionResult adds nothing here beyond WebResultBase.
Imports DorraLor
Imports DorraLor.Extensions
Imports SeldeRia.Base

Namespace Models

    ''' <summary>
    ''' entpricht API: /api/License/Action
    ''' </summary>
    Partial Public Class ActionResult
        Inherits Web.Helpers.WebResultBase

    End Class

End Namespace


Namespace ApiActions

    Public Class ActionAction
        Inherits ActionBase(Of Models.ActionSource, Models.ActionResult)

        Public Sub New(SubCustomize As Action(Of ActionBase), PostObject As Models.ActionSource)
            ' The constructor only forwards its arguments, and the route text passes through
            ' RemoveAsciiAbout127 first.
            MyBase.New(SubCustomize, "/api/License/Action".RemoveAsciiAbout127, PostObject)

        End Sub

    End Class




End Namespace
