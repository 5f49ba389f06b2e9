' Binds the License endpoint RegisterDemoForProduct to its source and result models. The caller
' supplies the customize callback and the request object, and the class supplies the path.
Imports DorraLor.Extensions
Imports SeldeRia.Base
Imports SeldeRia.Models


Namespace ApiActions

    Public Class RegisterDemoForProductAction
        Inherits ActionBase(Of RegisterDemoForProductSource, RegisterDemoForProductResult)

        Public Sub New(SubCustomize As Action(Of ActionBase), PostObject As RegisterDemoForProductSource)
            MyBase.New(SubCustomize, "/api/License/RegisterDemoForProduct".RemoveAsciiAbout127, PostObject)
        End Sub
    End Class
End Namespace
