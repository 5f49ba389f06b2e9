' Holds the ticket number and unlock key entered to activate a ticket, with display labels for the
' UI. Both setters go through ValueSet from PropertyChangedBase and pass the public property name
' rather than the backing field's.
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Helpers

Namespace Models
    ''' <summary>
    ''' die Daten für Aktivieren des Tickets
    ''' </summary>
    Public Class TicketActivate
        Inherits PropertyChangedBase

        Private _TicketNumber As String
        <Display(Name:="Nummer", ShortName:="Nummer", Description:="die eindeutige Nummer des Tickets beim Verkauf")>
        Public Property ActivateTicketNumber As String
            Get
                Return _TicketNumber
            End Get
            Set(ByVal Value As String)
                ' NameOf passes the public name ActivateTicketNumber, not that of the differently
                ' named field, and follows the property if it is renamed.
                ValueSet(Value, _TicketNumber, NameOf(ActivateTicketNumber))
            End Set
        End Property

        Private _UnlockKey As String
        <Display(Name:="Freischaltcode", ShortName:="UnlockKey", Description:="der Key, mit dem das Ticket freigeschalten werden kann")>
        Public Property ActivateUnlockKey As String
            Get
                Return _UnlockKey
            End Get
            Set(ByVal Value As String)
                ' Same pattern as the number: the public name goes to ValueSet.
                ValueSet(Value, _UnlockKey, NameOf(ActivateUnlockKey))
            End Set
        End Property


    End Class

End Namespace
