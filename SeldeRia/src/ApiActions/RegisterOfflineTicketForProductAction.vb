Imports DorraLor.Extensions
Imports SeldeRia.Base
Imports SeldeRia.Models


Namespace ApiActions

    ''' <summary>Ein Ticket für eine Produkt anlegen, wenn kein Servereintrag besteht Einzig für Nutzer die mitten in der Arbeit keine Internetverbindung haben.</summary>
    Public Class RegisterOfflineTicketForProductAction
        Inherits ActionBase(Of RegisterOfflineTicketForProductSource, RegisterOfflineTicketForProductResult)


        ''' <summary>
        ''' Sits under the Tickets route rather than License, so it belongs to ticket licensing,
        ''' path (2) in LizenseTypEnum.
        ''' </summary>
        Public Sub New(SubCustomize As Action(Of ActionBase), PostObject As RegisterOfflineTicketForProductSource)
            MyBase.New(SubCustomize, "/api/Tickets/RegisterOfflineTicketForProduct".RemoveAsciiAbout127, PostObject)
        End Sub
    End Class


End Namespace
