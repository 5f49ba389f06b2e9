Imports DorraLor.Extensions
Imports SeldeRia.Base
Imports SeldeRia.Models


Namespace ApiActions


    ''' <summary>
    ''' Posts GetTicketNumbersForUserSource to the Tickets route and returns
    ''' GetTicketNumbersForUserResult.
    ''' </summary>
    Public Class GetTicketNumbersForUserAction
        Inherits ActionBase(Of GetTicketNumbersForUserSource, GetTicketNumbersForUserResult)

        ''' <summary>
        ''' Builds the action by passing the caller's customization callback, the ticket-numbers
        ''' route and the object to post straight to the base class constructor.
        ''' </summary>
        Public Sub New(SubCustomize As Action(Of ActionBase), PostObject As GetTicketNumbersForUserSource)
            ' The route literal goes through the RemoveAsciiAbout127 extension before reaching the
            ' base, and this MyBase.New call must stay the constructor's first statement.
            MyBase.New(SubCustomize, "/api/Tickets/GetTicketNumbersForUser".RemoveAsciiAbout127, PostObject)
        End Sub
    End Class
End Namespace
