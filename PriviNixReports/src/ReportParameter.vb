' Sizes in millimetres for package images in overview and detail view, both defaulting to 174 by
' 250.
Imports System.ComponentModel
Imports DorraLor.Helpers

<Serializable>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class ReportParameter
    Inherits PropertyChangedBase

    Public Sub New()
        PackageImageSizeOverview = New Drawing.Size(174, 250)
        ' Drawing.Size is a structure, so the detail view gets its own copy of the default.
        PackageImageSizeDetailView = PackageImageSizeOverview
    End Sub

    <Description("Größe des Packmusterbildes (in mm) in der Übersicht")>
    Public Property PackageImageSizeOverview As Drawing.Size

    <Description("Größe des Packmusterbildes (in mm) in der Detailansicht")>
    Public Property PackageImageSizeDetailView As Drawing.Size
End Class
