' Abstract request payload whose IgnoreErrors defaults to False, whose UserInfo is left out of
' JSON, and whose required-rights list is empty unless overridden.
Imports System.Text.Json.Serialization
Imports DorraLor.Web.Helpers


Namespace Base
<Serializable>
Public MustInherit Class SourceWithAccount
    Inherits WebSourceWithAccount
    Protected Sub New()
        IgnoreErrors = False
    End Sub

#Region "Properties"
    Public Property IgnoreErrors As Boolean
    <JsonIgnore>
    Public Property UserInfo As UserInfo
#End Region

    Public Overridable Function GetNeededApiClientRights() As IEnumerable(Of En.ApiClientRightEnum)
        Return {}
    End Function
End Class
End Namespace
