' Describes the per-user ticket number query. The source adds a product type value to the
' inherited account data, and the result returns a list of ticket number strings.
Imports System.ComponentModel.DataAnnotations
Imports System.Text.Json.Serialization
Imports DorraLor
Imports SeldeRia.Base
Imports SeldeRia.ApiActions


Namespace Models

    ''' <summary>
    ''' entpricht API: /api/License/GetTicketNumbersForUser
    ''' </summary>
    <Serializable()>
    Public Class GetTicketNumbersForUserSource
        Inherits SourceWithAccount

        Public Property ProductTypEnum As En.ProductTypEnum = En.ProductTypEnum.None

    End Class

    ''' <summary>
    ''' entpricht API: /api/License/GetTicketNumbersForUser
    ''' </summary>
    <Serializable()>
    Public Class GetTicketNumbersForUserResult
        Inherits Web.Helpers.WebResultBase

        Public Sub New()
            ' The list starts empty, so a result with no numbers enumerates as empty instead of
            ' Nothing.
            TicketNumbers = New List(Of String)
        End Sub

        Public Property TicketNumbers As List(Of String)


    End Class

End Namespace
