' Helpers for report debugging: building a control's dotted path up to its root and opening a
' property viewer for an object or for the first result item of a report's object data source.
Imports DevExpress.DataAccess.ObjectBinding
Imports DevExpress.XtraReports.UI
Imports DorraLor.Extensions

Public Class FktReports

    ''' <summary>
    ''' Builds the path from the outermost parent down to C, e.g. control "lbl" in "band" in
    ''' "report" gives "lbl", then "band.lbl", then "report.band.lbl"; Nothing yields "".
    ''' </summary>
    Public Shared Function GetControlNamesBisRoot(C As XRControl) As String
        Dim T = ""
        Dim P As Object

        Do While C IsNot Nothing
            P = IIf(T = "", "", ".")
            T = $"{C.Name}{P}{T}"
            C = C.Parent
        Loop

        Return T
    End Function

    Public Shared Sub ShowObjectProperties(obj As Object)
        DorraLor.WinForms.Forms.fShowProps.Show_Props(obj, Nothing, "", False)
    End Sub

    ''' <summary>
    ''' DirectCast throws if obj is not an XtraReport or its DataSource is not an ObjectDataSource.
    ''' </summary>
    Public Shared Sub DoTest(obj As Object)
        Dim XrReport = DirectCast(obj, XtraReport)
        Dim ODS = DirectCast(XrReport.DataSource, ObjectDataSource)
        Dim OBJ1 = ODS.GetResultItem0
        ShowObjectProperties(OBJ1)
    End Sub

End Class
