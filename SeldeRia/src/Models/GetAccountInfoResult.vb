' Result payload carrying one WebAccountInfo value for account info requests.
Imports DorraLor.Web
Imports DorraLor.Web.Helpers

Namespace Models
<Serializable>
Public Class GetAccountInfoResult
    Inherits WebResultBase

#Region "parameters"

    Public Property AccountInfo As WebAccountInfo

#End Region


End Class
End Namespace
