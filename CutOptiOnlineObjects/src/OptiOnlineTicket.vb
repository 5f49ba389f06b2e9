' Holds a ticket's customer number, e-mail and password with their display labels. The password is
' an Overridable auto-property marked XmlIgnore, so it is left out of XML output and subclasses
' can replace how it is stored.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Helpers

''' <summary>
''' ein Ticket für Optionline
''' </summary>
<Serializable>
Public Class OptiOnlineTicket
    Inherits PropertyChangedBase

    <Display(Name:="Kundennummer", ShortName:="Kundennummer")>
    <Description("Kundennummer")>
    Public Property TicketId As Integer

    <Display(Name:="Email-Addresse", ShortName:="Email-Addresse")>
    <Description("Email-Addresse")>
    Public Property EmailAddress As String

    <PasswordPropertyText(True)>
    <System.Xml.Serialization.XmlIgnore>
    <Display(Name:="Kennwort", ShortName:="Kennwort")>
    <Description("Kennwort")>
    Public Overridable Property Password As String

    ''' <summary>
    ''' Returns an empty string, so the ticket shows no text wherever it is displayed as a string.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return ""
    End Function


End Class
