' Loads a report layout from Filename, builds its document and shows it in a preview window or
' exports it to CSV, with the shared handlers of ReportBase supplying data while the document is
' created. Two events let callers change the report before generation and the preview window
' before it opens.
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DorraLor
Imports DorraLor.WinForms

Public Class ReportViewer
    Inherits ReportBase

    Public Property UseRibbon As Boolean
    Public Property Filename As String
    ''' <summary>
    ''' Used only for the preview title; data comes from OptiOnlineProject of the base class.
    ''' </summary>
    Public Property CurrentProject As CutOptiOnlineObjects.OptiOnlineProject

    Public Event BeforeShowPreview As EventHandler(Of BeforeShowPreviewEventArgs)
    Private Sub OnBeforeShowPreview(PreviewForm As Form, printTool As ReportPrintTool)
        Dim e As New BeforeShowPreviewEventArgs(PreviewForm, printTool)
        RaiseEvent BeforeShowPreview(Me, e)
    End Sub

    Public Event BeforeReportCreateDocument As EventHandler(Of BeforeReportCreateDocumentEventArgs)
    Private Sub OnBeforeReportCreateDocument(XrReport As XtraReport)
        Dim e As New BeforeReportCreateDocumentEventArgs(XrReport)
        RaiseEvent BeforeReportCreateDocument(Me, e)
    End Sub

    Public Sub New()
        UseRibbon = False
    End Sub

    ''' <summary>
    ''' Order matters: the report is fully generated before the preview form is configured, and
    ''' BeforeShowPreview runs before display so subscribers can adjust the form or print tool;
    ''' Owner must not be Nothing.
    ''' </summary>
    Public Sub DoShowPreview()
        Dim RS As XtraReport

        RS = DoCreateReport()

        ' Title shows "-" when no project is set.
        Dim ProjectName = If(CurrentProject Is Nothing, "-", CurrentProject.Source.ProjectName)
        Dim TXT = $"Vorschau - Projekt: {ProjectName}, Bericht: {IO.Path.GetFileName(Filename)}"

        Dim printTool = New ReportPrintTool(RS, False)
        Dim PreviewForm As Form
        If UseRibbon = False Then
            PreviewForm = printTool.PreviewForm
        Else
            PreviewForm = printTool.PreviewRibbonForm
        End If
        PreviewForm.Text = TXT
        PreviewForm.Owner = Owner.FindForm
        OnBeforeShowPreview(PreviewForm, printTool)

        If UseRibbon = False Then
            printTool.ShowPreview()
        Else
            printTool.ShowRibbonPreview()
        End If
    End Sub

    ''' <summary>
    ''' An empty filename from the save dialog cancels before the report is built; after export the
    ''' user may open the file.
    ''' </summary>
    Public Sub DoExportCsv(Opt As CsvExportOptions)
        Dim Title = "csv-Dateien|*.csv"
        Dim TargetFilename = FktDialogs.Hole_Dateiname_Save("", Title, 0, "csv", "", Owner, "Export", "", True)

        If TargetFilename = "" Then
            Return
        End If

        Dim RS = DoCreateReport()
        RS.ExportToCsv(TargetFilename, Opt)

        Dim Txt = $"Datei '{TargetFilename}' wurde erzeugt.{vbCrLf}Möchten Sie die Datei öffnen?"
        If mFktDirekt.MsgDxFrage(Owner, Txt) <> DialogResult.Yes Then
            Return
        End If

        FktApi.OpenFilename(TargetFilename)
    End Sub

    ''' <summary>
    ''' BeforeReportCreateDocument is raised after LoadLayout and before CreateDocument, so
    ''' subscribers see the loaded layout and their changes affect the generated pages; the Catch
    ''' passes any exception on unchanged.
    ''' </summary>
    Public Function DoCreateReport() As XtraReport
        Try
            Dim RS As XtraReport

            RS = New XtraReport()

            RS.LoadLayout(Filename)
            OnBeforeReportCreateDocument(RS)
            RS.CreateDocument()

            Return RS
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Carries the preview form and print tool, already configured with title and owner.
    ''' </summary>
    Public Class BeforeShowPreviewEventArgs
        Inherits EventArgs

        Public ReadOnly Property PreviewForm As Form
        Public ReadOnly Property printTool As ReportPrintTool

        Public Sub New(PreviewForm As Form, printTool As ReportPrintTool)
            Me.PreviewForm = PreviewForm
            Me.printTool = printTool
        End Sub
    End Class


    ''' <summary>
    ''' Carries the report after its layout is loaded but before its document is created.
    ''' </summary>
    Public Class BeforeReportCreateDocumentEventArgs
        Inherits EventArgs

        Public ReadOnly Property XrReport As XtraReport

        Public Sub New(XrReport As XtraReport)
            Me.XrReport = XrReport
        End Sub
    End Class

End Class
