' Binds the License endpoint GetUserLicensesForProduct to its own source model but to the shared
' GetLicensesResult, which the ticket-based variant also returns.
Imports DorraLor.Extensions
Imports SeldeRia.Base
Imports SeldeRia.Models


Namespace ApiActions


    Public Class GetUserLicensesForProductAction
        Inherits ActionBase(Of GetUserLicensesForProductSource, GetLicensesResult)

        Public Sub New(SubCustomize As Action(Of ActionBase), PostObject As GetUserLicensesForProductSource)
            MyBase.New(SubCustomize, "/api/License/GetUserLicensesForProduct".RemoveAsciiAbout127, PostObject)
        End Sub


    End Class
End Namespace
