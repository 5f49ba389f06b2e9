' Binds the Tickets endpoint GetTicketInfo to GetTicketInfoSource and GetTicketInfoResult. The
' constructor adds only the fixed path to the caller's arguments.
Imports DorraLor.Extensions
Imports SeldeRia.Base
Imports SeldeRia.Models


Namespace ApiActions


    Public Class GetTicketInfoAction
        Inherits ActionBase(Of GetTicketInfoSource, GetTicketInfoResult)

        Public Sub New(SubCustomize As Action(Of ActionBase), PostObject As GetTicketInfoSource)
            MyBase.New(SubCustomize, "/api/Tickets/GetTicketInfo".RemoveAsciiAbout127, PostObject)
        End Sub
    End Class
End Namespace
