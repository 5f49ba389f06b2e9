' Pairs the Tickets endpoint AktivateTicketNumber with its request and result types through the
' generic parameters of ActionBase.
Imports DorraLor.Extensions
Imports SeldeRia.Base
Imports SeldeRia.Models


Namespace ApiActions


    Public Class AktivateTicketNumberAction
        Inherits ActionBase(Of AktivateTicketNumberSource, AktivateTicketNumberResult)

        Public Sub New(SubCustomize As Action(Of ActionBase), PostObject As AktivateTicketNumberSource)
            ' The path passes through RemoveAsciiAbout127, and the callback and request object go
            ' to the base as given.
            MyBase.New(SubCustomize, "/api/Tickets/AktivateTicketNumber".RemoveAsciiAbout127, PostObject)
        End Sub

    End Class
End Namespace
