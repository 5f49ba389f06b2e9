' Result payload returning a sequence of LicenseInfo values for a license query.
Imports DorraLor.Web
Imports DorraLor.Web.Helpers

Namespace Models
<Serializable>
Public Class GetLicensesResult
    Inherits WebResultBase

#Region "parameters"

    Public Property Licenses As IEnumerable(Of LicenseInfo)


#End Region


End Class
End Namespace
