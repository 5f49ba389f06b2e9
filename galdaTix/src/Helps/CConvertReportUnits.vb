' Converts pixel geometry into the unit of one XtraReport using DevExpress GraphicsUnitConverter,
' reading ReportUnit afresh on each call; the array form reuses the single-point conversion.
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI

Namespace Helps
Friend Class CConvertReportUnits
    Private Report As XtraReport
    Sub New(Report As XtraReport)
        Me.Report = Report
    End Sub
    Function FromPix_Rf(Rf As RectangleF) As RectangleF
        Return GraphicsUnitConverter.Convert(Rf, GraphicsUnit.Pixel, Report.ReportUnit)
    End Function
    Function FromPix_Sf(Sf As SizeF) As SizeF
        Return GraphicsUnitConverter.Convert(Sf, GraphicsUnit.Pixel, Report.ReportUnit)
    End Function
    Function FromPix_Pf(Pf As PointF) As PointF
        Return GraphicsUnitConverter.Convert(Pf, GraphicsUnit.Pixel, Report.ReportUnit)
    End Function
    ''' <summary>
    ''' Returns a new array of the same length and leaves the input untouched; an empty array yields
    ''' an empty result.
    ''' </summary>
    Function FromPix_Pfs(Pfs() As PointF) As PointF()
        Dim Ret(Pfs.Length - 1) As PointF
        For n = 0 To Pfs.Length - 1
            Ret(n) = FromPix_Pf(Pfs(n))
        Next
        Return Ret
    End Function
End Class
End Namespace
