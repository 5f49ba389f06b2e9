' Property attribute that names a next-number mode. In the enum, WertAusSpalte and WertAusDBFkt
' are aliases that share their values with Collection and Database.
Namespace Attr.Daten
<AttributeUsage(AttributeTargets.Property, Inherited:=True, AllowMultiple:=False)> _
Public Class IsNextNumberColumn
    Inherits Attribute

    Public Sub New(ByVal NextNumberMode As NextNumberModeEnum)
        Me.NextNumberMode = NextNumberMode
    End Sub

    Public Enum NextNumberModeEnum
        Collection
        Database
        WertAusSpalte = Collection
        WertAusDBFkt = Database
    End Enum
    Public Property NextNumberMode As NextNumberModeEnum

End Class
End Namespace
