' Describes the ticket lookup. GetTicketInfoSource sends a ticket number with the inherited
' account data, and GetTicketInfoResult returns a TicketExtendedInfo that its constructor creates.
' That type extends TicketInfo with existence, product, purchase, duration, email and license
' fields. Its two helpers use only the inherited validity window, one to format it as text and one
' to test a date against it.
Imports System.ComponentModel.DataAnnotations
Imports System.Text.Json.Serialization
Imports DorraLor
Imports SeldeRia.Base
Imports SeldeRia.ApiActions

Namespace Models

    ''' <summary>
    ''' entpricht API: /api/License/GetTicketInfo
    ''' </summary>    
    <Serializable()>
    Public Class GetTicketInfoSource
        Inherits SourceWithAccount

        ''' <summary>
        ''' die eindeutige Nummer des Tickets beim Verkauf
        ''' </summary>
        <Display(Name:="Nummer", ShortName:="Nummer", Description:="die eindeutige Nummer des Tickets beim Verkauf")>
        Public Property TicketNumber As String

        Public Property OnlyInfoExist As Boolean

    End Class

    ''' <summary>
    ''' entpricht API: /api/License/GetTicketInfo
    ''' </summary>    
    <Serializable()>
    Public Class GetTicketInfoResult
        Inherits Web.Helpers.WebResultBase

        Public Sub New()
            ' TicketInfo is created here so it is not Nothing on a new result.
            TicketInfo = New TicketExtendedInfo
        End Sub

        Public Property TicketInfo As TicketExtendedInfo

    End Class

    Public Class TicketExtendedInfo
        Inherits TicketInfo


        Public Property TicketExist As Boolean

        <Display(Name:="Produkt")>
        Public Property Text_Product As String

        <Display(Name:="Datum Utc-Kauf", ShortName:="Datum Utc\nKauf", Description:="das UTC-Datum, an dem der Nutzer den ersten Bestandteil vom Produkt gekauft hat")>
        <Attr.Daten.Format(DisplayFormat:="dd.MM.yy HH:mm:ss", FormatType:=DorraLor.En.Dx.FormatType.DateTimeUtc)>
        Public Property DateUtcShopping As Date

        <Display(Name:="Dauer in Tagen", ShortName:="Dauer\nin d", Description:="die Gültigkeitsdauer in Tagen (ab Startdatum)")>
        Public Property DurationInDays As Integer


        <Display(Name:="Email-Käufer", ShortName:="Email-Käufer", Description:="Email, mit der das Ticket gekauft wurde")>
        Public Property EmailBuyer As String

        <Display(Name:="Email", ShortName:="Email", Description:="Email, mit der das Ticket aktiviert wurde")>
        Public Property EmailActivated As String

        ''' <summary>
        ''' Licenses is not initialized here, so it stays Nothing until something assigns it.
        ''' </summary>
        <Display(Name:="Lizenzen", ShortName:="", Description:="")>
        Public Property Licenses As IEnumerable(Of Web.LicenseInfo)

        Function GetTextNutzungsdatum() As String
            Dim DateUtcFormat = "dd.MM.yy HH:mm:ss"
            ' Both ends use the same pattern as the Format attributes, so the text takes the form
            ' dd.MM.yy HH:mm:ss - dd.MM.yy HH:mm:ss.
            Return $"{DateUtcValidBegin.ToString(DateUtcFormat)} - {DateUtcValidEnd.ToString(DateUtcFormat)}"
        End Function

        Function IsOkDate(DateUtc As Date) As Boolean
            ' Both bounds are inclusive, so a DateUtc equal to DateUtcValidEnd gives True and one
            ' tick later gives False. A ticket that is not activated gives False whatever the
            ' dates. Date comparison ignores Kind, so the argument should already be in UTC.
            If IsActivated AndAlso
                DateUtcValidBegin <= DateUtc AndAlso DateUtc <= DateUtcValidEnd Then

                Return True
            End If

            Return False
        End Function

    End Class

End Namespace
