Imports DevExpress.XtraReports.UI
Imports DorraLor.Xpo.Daten

Namespace Forms
''' <summary>
''' Preview of a report stored in tbReports: the stored layout is loaded, the LoadedReport handlers run
''' with this form as sender (its XtraReport is the loaded report), ShowingReport is raised, then the
''' form shows the report's printed rows.
''' </summary>
Public Class fPreview
    Inherits DevExpress.XtraPrinting.Preview.PrintPreviewFormEx

    Public Property XtraReport As XtraReport

    Public Event LoadedReport As EventHandler
    Private Sub OnLoadedReport()
        RaiseEvent LoadedReport(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Opens the preview of DrReport non-modal, owned by OwnerForm. A record without a readable
    ''' layout throws.
    ''' </summary>
    Public Shared Sub ShowDbReport(Owner As Control, OwnerForm As Form, DrReport As tbReports, LoadedHandler As EventHandler)
        Dim XrReport As XtraReport = Tools.Reports.GetXtraReportFromRow(DrReport)
        If XrReport Is Nothing Then
            Throw New Ex.RsException($"Der Bericht '{DrReport.Caption}' hat kein lesbares Layout.")
        End If
        Dim Form As New fPreview With {.XtraReport = XrReport}
        If LoadedHandler IsNot Nothing Then AddHandler Form.LoadedReport, LoadedHandler
        Form.OnLoadedReport()
        GlobalEvents.OnShowingReport(Owner, OwnerForm, DrReport, XrReport, True)
        Form.Text = $"Vorschau - Bericht: {DrReport.Caption}"
        Form.DocumentSource = XrReport
        Form.Show(OwnerForm)
    End Sub

End Class
End Namespace
