' A non-empty Description replaces the license key as the caption.
Namespace Web
<Serializable> Public Class LicenseInfo : Inherits WebLicenseInfo

        Public Property Description As String
        Public Property ShortTitel As String

        Public Overrides Function GetCaption() As String
            ' VB string comparison treats Nothing as equal to "", so a Nothing Description also
            ' falls back to the base caption.
            Return If(Description = "", MyBase.GetCaption(), Description)
        End Function

    End Class
End Namespace
