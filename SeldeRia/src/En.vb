Imports System.ComponentModel

''' <summary>
''' Container only; the enums are nested, so callers write En.LizenseTypEnum and so on.
''' </summary>
Public Class En


    ''' <summary>Lizensierung geschieht über (1) Produkt- oder (2) Ticket-Lizensierung.                             
    ''' (1) Produkt- oder Demolizensierung durch zentrale "RegisterProduct"-Methode, oder 
    ''' (2) durch dezentrale Ticket- Einrichtung.</summary>
    Public Enum LizenseTypEnum
        ''' <summary>
        ''' Values are implicit: Produkt is 0 and Ticket is 1. Inserting a member above them
        ''' shifts the stored values.
        ''' </summary>
        Produkt
        Ticket
    End Enum


    ''' <summary>Mit der Produktlizenzierung werden die Programmfunktionen an das Produkt gebunden und unabhängig von der User-Zuordnung immer verfügbar.
    ''' Bei Ticketlizensierung sind die Funktionen nach der User-Zuordnung einmalig oder immer verfügbar.</summary>
    Public Enum ProductTypEnum
        ''' <summary>
        ''' None is 0 and therefore the default of an unset field.
        ''' </summary>
        None
        CutOpti
    End Enum

    ''' <summary>
    ''' Die Clientanwendungen werden bezüglich der Schnittstellenrechte zu diesem Webserver unterschieden.
    ''' Der Kern dieser Bewertung ist die Anwendungsgebundene Produktlizenz mit dem Ziel, das Produkt den eigenen Software-Produkten gleichzustellen.
    ''' Die Client-Berechtigung lautet dann "RegisterSoftware". Für Demoversionen ist "RegisterSoftwareDemo" vorgesehen.
    ''' </summary>
    Public Enum ApiClientRightEnum
        ''' <summary>
        ''' Values are explicit and spaced apart; the demo right is 21, next to RegisterSoftware
        ''' at 20.
        ''' </summary>
        None = 0
        CutOptCalculation = 10
        RegisterSoftware = 20
        RegisterSoftwareDemo = 21
        ActivateTicket = 30
    End Enum


    ''' <summary>A list of all available error-codes.</summary>
    Public Enum StatusCode

        ''' <summary>
        ''' Ok reuses HTTP 200; the error codes lie in 460 to 488, and no member has 463.
        ''' </summary>
        Ok = 200

        ''' <summary>
        ''' Each Description holds the German user message, which can be read through reflection
        ''' on the member.
        ''' </summary>
        <Description("Key ist ungültig")> InvalidKey = 460
        <Description("objekt wurde nicht gefunden.")> ObjectNotFound = 461
        <Description("Keine Berechntigung (Api-Client).")> NoApiClientRight = 462
        <Description("Nutzer ist nicht bekannt oder nicht aktiv.")> AccountError = 464
        <Description("Ticket nicht gefunden.")> TicketNotFound = 465
        <Description("Ticket nicht aktiv.")> TicketNotActiv = 466
        <Description("Ticket wurde noch nicht aktiviert.")> TicketNotActivated = 467
        <Description("Nutzerinfos sind ungültig.")> NotValidUserInfo = 468
        <Description("Clientinfos sind ungültig (Anwendung nicht bekannt).")> NotValidClient = 469
        <Description("Ticket-Enddatum überschritten.")> TicketHasExpired = 470
        ''' <summary>
        ''' TicketUnlockKeyNotValid is 480, so the order of declaration is not numeric order;
        ''' compare by value.
        ''' </summary>
        <Description("Ticket-Freischaltcode ist ungültig.")> TicketUnlockKeyNotValid = 480

        <Description("Der übergebene Zeitstempel ist ungültig.")> InvalidTimeStamp = 471
        <Description("Der übergebene Zeitstempel ist überschritten.")> TimeStampExceeded = 472
        <Description("Anzahl der erlaubten Ticket-Nutzer ist überschritten.")> ToManyTicketUser = 473


        <Description("Lizenz nicht vorhanden.")> LicenseNotFound = 481
        <Description("Lizenz ungültig.")> InvalidLicense = 482
        <Description("Verzeichnis.")> InvalidFolder = 483
        <Description("Projekt nicht gefunden.")> ProjectNotFound = 484
        <Description("Projekt konnte nicht geladen werden.")> ProjectLoadError = 485
        <Description("Ausgangsdaten sind ungültig.")> InvalidOptiSource = 486
        <Description("Fehler bei der Optimierung.")> CalculationError = 487
        <Description("Pause zwischen Optimierungen zu kurz.")> CalculationAccessPeriodToFast = 488

    End Enum

    Public Enum ErrorTypeEnum
        ApiError
    End Enum

End Class


Namespace Helpers

    ''' <summary>
    ''' All properties are plain strings and start as Nothing.
    ''' </summary>
    <Serializable()>
    Public Class InfoAction

        Public Property Categorie As String
        Public Property Typ As String
        Public Property Name As String
        Public Property Value As String
        Public Property Info As String

    End Class

End Namespace
