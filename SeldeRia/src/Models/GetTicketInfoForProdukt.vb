Imports System.ComponentModel.DataAnnotations
Imports System.Text.Json.Serialization
Imports DorraLor
Imports SeldeRia.Base
Imports SeldeRia.ApiActions


Namespace Models

    ''' <summary>
    ''' entpricht API: /api/License/GetTicketInfoForProdukt
    ''' </summary>    
    <Serializable()>
    Public Class GetTicketInfoForProduktSource
        Inherits SourceWithAccount

        ''' <summary>
        ''' die eindeutige Nummer des Tickets beim Verkauf
        ''' </summary>
        <Display(Name:="Nummer", ShortName:="Nummer", Description:="die eindeutige Nummer des Tickets beim Verkauf")>
        Public Property ProductNumber As Integer

        ''' <summary>
        ''' These fields mirror AktivateTicketNumberSource. The result inherits GetTicketInfoResult
        ''' unchanged, so it also starts with an empty TicketExtendedInfo.
        ''' </summary>
        Public Property TicketNumber As String
        Public Property UnlockKey As String

    End Class

    ''' <summary>
    ''' entpricht API: /api/License/GetTicketInfoForProdukt
    ''' </summary>    
    <Serializable()>
    Public Class GetTicketInfoForProduktResult
        Inherits GetTicketInfoResult


    End Class

End Namespace
