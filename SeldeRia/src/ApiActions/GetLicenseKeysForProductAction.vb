' Binds the License endpoint GetLicenseKeysForProduct to GetLicenseKeysForProductSource as request
' and GetLicenseKeysForProductResult as result, both fixed by the type arguments of ActionBase.
Imports DorraLor.Extensions
Imports SeldeRia.Base
Imports SeldeRia.Models


Namespace ApiActions


    Public Class GetLicenseKeysForProductAction
        Inherits ActionBase(Of GetLicenseKeysForProductSource, GetLicenseKeysForProductResult)

        Public Sub New(SubCustomize As Action(Of ActionBase), PostObject As GetLicenseKeysForProductSource)
            MyBase.New(SubCustomize, "/api/License/GetLicenseKeysForProduct".RemoveAsciiAbout127, PostObject)
        End Sub


    End Class
End Namespace
