' Binds the License endpoint GetUserLicensesForTicket to its own source model. Its result type,
' GetLicensesResult, is the same one that the product-based variant uses.
Imports DorraLor.Extensions
Imports SeldeRia.Base
Imports SeldeRia.Models


Namespace ApiActions

    Public Class GetUserLicensesForTicketAction
        Inherits ActionBase(Of GetUserLicensesForTicketSource, GetLicensesResult)

        Public Sub New(SubCustomize As Action(Of ActionBase), PostObject As GetUserLicensesForTicketSource)
            MyBase.New(SubCustomize, "/api/License/GetUserLicensesForTicket".RemoveAsciiAbout127, PostObject)
        End Sub


    End Class
End Namespace
