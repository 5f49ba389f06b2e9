' Describes ticket activation. AktivateTicketNumberSource sends a ticket number, an unlock key and
' a product number along with the inherited account data. AktivateTicketNumberResult returns a
' TicketInfo. TicketInfo carries the activation flag and count plus a UTC validity window, and its
' Display and Format attributes hold labels and a two-digit-year date pattern.
Imports System.ComponentModel.DataAnnotations
Imports System.Text.Json.Serialization
Imports DorraLor
Imports SeldeRia.Base
Imports SeldeRia.ApiActions

Namespace Models

    ''' <summary>
    ''' entpricht API: /api/License/ActivateTicketNumber
    ''' </summary>
    <Serializable()>
    Public Class AktivateTicketNumberSource
        Inherits SourceWithAccount

        ''' <summary>
        ''' die eindeutige Nummer des Tickets beim Verkauf
        ''' </summary>
        <Display(Name:="Nummer", ShortName:="Nummer", Description:="die eindeutige Nummer des Tickets beim Verkauf")>
        Public Property TicketNumber As String

        ''' <summary>
        ''' der Key, mit dem das Ticket freigeschalten werden kann
        ''' </summary>
        <Display(Name:="Freischaltcode", ShortName:="UnlockKey", Description:="der Key, mit dem das Ticket freigeschalten werden kann")>
        Public Property UnlockKey As String


        ''' <summary>
        ''' This is an Integer, so a product number that is never set arrives as 0.
        ''' </summary>
        Public Property ProductNumber As Integer

    End Class

    ''' <summary>
    ''' entpricht API: /sysTicket/Home/AktivateProduct
    ''' </summary>
    <Serializable()>
    Public Class AktivateTicketNumberResult
        Inherits Web.Helpers.WebResultBase

        Public Sub New()
            ' TicketInfo is created here so that a new result never holds Nothing in it before
            ' data is filled in.
            TicketInfo = New TicketInfo
        End Sub

        Public Property TicketInfo As TicketInfo

    End Class

    Public Class TicketInfo

        ''' <summary>
        ''' die eindeutige Nummer des Tickets beim Verkauf
        ''' </summary>
        <Display(Name:="Nummer", ShortName:="Nummer", Description:="die eindeutige Nummer des Tickets beim Verkauf")>
        Public Property TicketNumber As String


        <Display(Name:="ist aktiviert")>
        Public Property IsActivated As Boolean

        ''' <summary>
        ''' In Visual Basic the \n in ShortName is a literal backslash followed by n, not a line
        ''' break.
        ''' </summary>
        <Display(Name:="Anzahl aktiviert", ShortName:="Anz\nakt", Description:="so oft wurde Ticket aktiviert")>
        Public Property CountAktivated As Integer


        <Display(Name:="Datum von", ShortName:="Datum\nvon", Description:="das UTC-Gültigkeits-Start-Datum(an dem der Nutzer das Ticket aktiviert hat)")>
        <Attr.Daten.Format(DisplayFormat:="dd.MM.yy HH:mm:ss", FormatType:=DorraLor.En.Dx.FormatType.DateTimeUtc)>
        Public Property DateUtcValidBegin As Date

        ''' <summary>
        ''' Together with DateUtcValidBegin this bounds the inclusive window that
        ''' TicketExtendedInfo.IsOkDate checks, and when unset both dates read as Date.MinValue.
        ''' </summary>
        <Display(Name:="Datum bis", ShortName:="Datum\nbis", Description:="das UTC-Gültigkeits-End-Datum")>
        <Attr.Daten.Format(DisplayFormat:="dd.MM.yy HH:mm:ss", FormatType:=DorraLor.En.Dx.FormatType.DateTimeUtc)>
        Public Property DateUtcValidEnd As Date


    End Class

End Namespace
