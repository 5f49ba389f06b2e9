' Binds the Tickets endpoint GetTicketInfoForProdukt to its own source and result models, which
' differ from the types of GetTicketInfoAction even though both use the Tickets path.
Imports DorraLor.Extensions
Imports SeldeRia.Base
Imports SeldeRia.Models


Namespace ApiActions

    ''' <summary>Gibt Infos zu einem Ticket für ein Produkt zurück.</summary>
    Public Class GetTicketInfoForProduktAction
        Inherits ActionBase(Of GetTicketInfoForProduktSource, GetTicketInfoForProduktResult)

        Public Sub New(SubCustomize As Action(Of ActionBase), PostObject As GetTicketInfoForProduktSource)
            MyBase.New(SubCustomize, "/api/Tickets/GetTicketInfoForProdukt".RemoveAsciiAbout127, PostObject)
        End Sub
    End Class
End Namespace
