' Describes registering a product through a ticket. The source sends an app name, product number,
' ticket number, unlock key and three client info strings with the account data. The result
' returns two counts, a license file and info text.
Imports System.ComponentModel.DataAnnotations
Imports System.Text.Json.Serialization
Imports DorraLor
Imports SeldeRia.Base
Imports SeldeRia.ApiActions


Namespace Models

    ''' <summary>
    ''' entpricht API: /sysTicket/Home/AktivateProdukt
    ''' </summary>
    <Serializable()>
    Public Class RegisterOfflineTicketForProductSource
        Inherits SourceWithAccount

        ''' <summary>
        ''' Unlike the demo and product registration sources, this class does not override
        ''' GetNeededApiClientRights, so whatever SourceWithAccount provides applies here.
        ''' </summary>
        Public Property AppName As String
        Public Property ProductNumber As Integer
        Public Property TicketNumber As String
        Public Property UnlockKey As String

        Public Property ClientInfo1 As String
        Public Property ClientInfo2 As String
        Public Property ClientInfo3 As String

    End Class

    ''' <summary>
    ''' entpricht API: /sysTicket/Home/AktivateProdukt
    ''' </summary>
    <Serializable()>
    Public Class RegisterOfflineTicketForProductResult
        Inherits Web.Helpers.WebResultBase

        Public Property CountActivated As Integer
        Public Property CountClients As Integer

        Public Property LicenseFile As DorraLor.License.LicenseFile

        ''' <summary>
        ''' wird auch bei CodeActivateTicket zurückgeliefert,
        ''' ist sonst leer
        ''' </summary>
        Public Property InfoText As String
    End Class


End Namespace
