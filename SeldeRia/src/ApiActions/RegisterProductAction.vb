' Binds the License endpoint RegisterProduct to RegisterProductSource and RegisterProductResult,
' and forwards the caller's arguments and the fixed path, passed through RemoveAsciiAbout127, to
' ActionBase.
Imports DorraLor.Extensions
Imports SeldeRia.Base
Imports SeldeRia.Models


Namespace ApiActions

    Public Class RegisterProductAction
        Inherits ActionBase(Of RegisterProductSource, RegisterProductResult)

        Public Sub New(SubCustomize As Action(Of ActionBase), PostObject As RegisterProductSource)
            MyBase.New(SubCustomize, "/api/License/RegisterProduct".RemoveAsciiAbout127, PostObject)
        End Sub
    End Class
End Namespace
