' Marks a report by placing a marker component in its ComponentStorage. MarkReport first removes
' all existing markers, so right after it the report holds exactly one. ReportHasDesignerMarker
' and DeMarkReport both rely on GetAllDesignerMarkers, which scans the storage by type.
Imports System.ComponentModel
Imports DevExpress.XtraReports.UI
Imports DorraLor.Extensions
Namespace Components
Public Class DesignerMarker
    Inherits Component

    Public Shared Sub MarkReport(ByVal Report As XtraReport)
        DeMarkReport(Report)
        Report.ComponentStorage.Add(New DesignerMarker)
    End Sub
    Public Shared Sub DeMarkReport(ByVal Report As XtraReport)
        ' Only DeMarkReport tolerates Nothing. MarkReport and GetAllDesignerMarkers use the report
        ' directly.
        If Report Is Nothing Then
            Exit Sub
        End If
        Dim lst = GetAllDesignerMarkers(Report)
        Report.ComponentStorage.RemoveItems(lst.ToArray)
    End Sub

    Public Shared Function GetAllDesignerMarkers(ByVal Report As XtraReport) As List(Of DesignerMarker)
        Dim lst As New List(Of DesignerMarker)
        ' Matches are collected first, because removing items while enumerating the storage is not
        ' possible.
        For Each c As IComponent In Report.ComponentStorage
            If TypeOf c Is DesignerMarker Then
                lst.Add(c)
            End If
        Next
        Return lst
    End Function

    Public Shared Function ReportHasDesignerMarker(ByVal Report As XtraReport) As Boolean
        Dim lst = GetAllDesignerMarkers(Report)
        Return lst.Count > 0
    End Function
End Class
End Namespace
