' Attaches an ApiHelperServer value as header information to a request payload.
Imports DorraLor.Web.Helpers

Namespace Base
<Serializable>
Public Class UserInfo
    Public Property HeaderInfo As ApiHelperServer
End Class
End Namespace
