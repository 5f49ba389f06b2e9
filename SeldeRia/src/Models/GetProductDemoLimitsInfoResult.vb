' Result payload returning LicenseInfo values, labelled "Lizenzen" for display, for a product demo
' limits query.
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Web
Imports DorraLor.Web.Helpers

Namespace Models
<Serializable>
Public Class GetProductDemoLimitsInfoResult
    Inherits WebResultBase

    <Display(Name:="Lizenzen", ShortName:="", Description:="")>
    Public Property Licenses As IEnumerable(Of LicenseInfo)
End Class
End Namespace
