' Request payload carrying a ticket number string and declaring ActivateTicket as its one required
' API client right.
Namespace Models
<Serializable>
Public Class GetUserLicensesForTicketSource
    Inherits SeldeRia.Base.SourceWithAccount

    Public Property TicketNumber As String

    Public Overrides Function GetNeededApiClientRights() As IEnumerable(Of En.ApiClientRightEnum)
        Return {En.ApiClientRightEnum.ActivateTicket}
    End Function

End Class
End Namespace
