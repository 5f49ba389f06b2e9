' Rewrites folder paths inside DevExpress reports, both the file names of file-based SQL
' connections and the source URLs of subreports, using the old and new folder pairs in
' FoldersToReplace. The constructor hooks DataSourceDemanded and DesignerLoaded on the report, and
' both run the data-source check and the subreport check. Every subreport control found gets a
' BeforePrint handler that hooks its loaded ReportSource in the same way, so nested reports are
' handled as they appear. Three lists record which reports each step has already processed.
Imports DevExpress.DataAccess.ConnectionParameters
Imports DevExpress.DataAccess.Sql
Imports DevExpress.XtraReports.UI

Namespace Helpers
Public Class ChangeReportFolderBase

  ''' <summary>
  ''' Shared, so switching it affects every instance at once.
  ''' </summary>
  Public Shared Property ShowTestMessages As Boolean = False
  Public Property FoldersToReplace As FolderLst = New FolderLst

  ''' <summary>
  ''' Each list makes its step run at most once per report instance for the lifetime of this object,
  ''' even though several events trigger the same checks.
  ''' </summary>
  Private CheckedReportsEvents As List(Of XtraReport)
  Private CheckedReportsPathSubReport As List(Of XtraReport)
  Private CheckedReportsPathData As List(Of XtraReport)

  Public Sub New(Report As XtraReport)
    CheckedReportsEvents = New List(Of XtraReport)
    CheckedReportsPathSubReport = New List(Of XtraReport)
    CheckedReportsPathData = New List(Of XtraReport)
    AddHandlersToReport(Report)
  End Sub

  Public Sub New(Report As XtraReport, FolderBaseOld As String, FolderBaseNew As String)
    Me.New(Report)
    ' Both applies the pair to data file names and to subreport URLs.
    FoldersToReplace.Add(FolderBaseOld, FolderBaseNew, Replace.Both)
  End Sub

#Region "Event Methoden Report"

  Private Sub Report_DataSourceDemanded(sender As Object, e As EventArgs)
    Dim Report As XtraReport = CType(sender, XtraReport)
    DoCheckDataSource(Report)
    DoCkeckSubreports(Report)
  End Sub

  Private Sub Report_DesignerLoaded(sender As Object, e As DevExpress.XtraReports.UserDesigner.DesignerLoadedEventArgs)
    DoMsg("Report_DesignerLoaded")
    Dim Report As XtraReport = CType(sender, XtraReport)
    DoCheckDataSource(Report)
    ' If DataSourceDemanded fires as well, the guards make the second run do nothing.
    DoCkeckSubreports(Report)
  End Sub

#End Region

#Region "Event Methoden SubReports"

  Private Sub SubReport_BeforePrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs)
    Dim SubReport As DevExpress.XtraReports.UI.XRSubreport = CType(sender, DevExpress.XtraReports.UI.XRSubreport)
    ' Only a loaded ReportSource can be hooked. Its DataSourceDemanded then repeats both checks
    ' for the nested report.
    If SubReport.ReportSource IsNot Nothing Then
      AddHandlersToReport(SubReport.ReportSource)
    End If
  End Sub

#End Region

#Region "Überprüfungen der Pfade"

  Private Sub DoCheckDataSource(Report As XtraReport)
    If CheckedReportsPathData.Contains(Report) Then
      Exit Sub
    Else
      CheckedReportsPathData.Add(Report)
    End If

    ' Only SQL data sources with file-based connection parameters are changed; any other source
    ' exits without changes.
    Dim SqlDataSource As SqlDataSource = TryCast(Report?.DataSource, SqlDataSource)
    If SqlDataSource Is Nothing Then
      Exit Sub
    End If

    Dim ConnParam As FileConnectionParametersBase = TryCast(SqlDataSource.ConnectionParameters, FileConnectionParametersBase)
    If ConnParam Is Nothing Then
      Exit Sub
    End If

    ConnParam.FileName = DoCkeckPath(ConnParam.FileName, False)

  End Sub

  Private Sub DoCkeckSubreports(Report As XtraReport)
    If CheckedReportsPathSubReport.Contains(Report) Then
      Exit Sub
    Else
      CheckedReportsPathSubReport.Add(Report)
    End If
    Dim SubReports = Tools.Reports.GetAllControls(Of DevExpress.XtraReports.UI.XRSubreport)(Report, True)
    For Each SR In SubReports
      ' An empty URL is left as it is.
      If SR.ReportSourceUrl <> "" Then
        SR.ReportSourceUrl = DoCkeckPath(SR.ReportSourceUrl, True)
      End If
      ' The report-level guard means each subreport control receives this handler only once
      ' through this path.
      AddHandler SR.BeforePrint, AddressOf SubReport_BeforePrint
    Next

  End Sub

  Private Sub AddHandlersToReport(Report As XtraReport)
    If CheckedReportsEvents.Contains(Report) Then
      Exit Sub
    Else
      CheckedReportsEvents.Add(Report)
    End If

    AddHandler Report.DataSourceDemanded, AddressOf Report_DataSourceDemanded
    AddHandler Report.DesignerLoaded, AddressOf Report_DesignerLoaded

  End Sub

  ''' <summary>
  ''' Walks every entry in order, so a later entry sees the path already rewritten by an earlier
  ''' one. For example, "C:\Old\r.repx" with the pair "c:\old" to "D:\New" matches ignoring case and
  ''' becomes "D:\New\r.repx". With an empty path, it is returned unchanged.
  ''' </summary>
  Private Function DoCkeckPath(Path As String, IsReportFolder As Boolean) As String
    DoMsg("DoCkeckPath IsReportFolder=" & IsReportFolder.ToString)
    If Path <> "" Then
      For Each Folder In FoldersToReplace
        DoMsg($"Checking Folder{vbLf}Checkin: '{Path}'{vbLf}StartWith: '{Folder.FolderBaseOld}")
        Dim CheckForLst As Boolean = False
        ' Subreport URLs use only entries marked Report or Both, and data file names use only
        ' entries marked Data or Both.
        If IsReportFolder Then
          CheckForLst = Folder.IsReport
        Else
          CheckForLst = Folder.IsData
        End If
        If CheckForLst Then
          If Path.StartsWith(Folder.FolderBaseOld, StringComparison.OrdinalIgnoreCase) Then
            Dim Old As String = Path
            ' With a count of -1 and text comparison, every case-insensitive occurrence of the old
            ' folder is replaced, not only the leading one.
            Path = Strings.Replace(Path, Folder.FolderBaseOld, Folder.FolderBaseNew, 1, -1, CompareMethod.Text)
            If ShowTestMessages Then
              Dim Text As String = $"Changed Path in ChangeReportFolderBase.DoCkeckPath{vbLf}Old: '{Old}'{vbLf}New: '{Path}'"
              DoMsg(Text)
            End If
          End If
        End If
      Next
    End If
    Return Path
  End Function

  Private Sub DoMsg(Text As String)
    If ShowTestMessages Then
      ' The message box is modal, so with test messages on, each check blocks until it is closed.
      MsgBox(Text)
    End If
  End Sub

#End Region

  Public Class FolderLst
    Inherits List(Of Folder)

    ''' <summary>
    ''' Returns the created entry so the caller can keep changing it.
    ''' </summary>
    Public Function Add(FolderBaseOld As String, FolderBaseNew As String, Replace As Replace) As Folder
      Dim Fold As New Folder(FolderBaseOld, FolderBaseNew, Replace)
      MyBase.Add(Fold)
      Return Fold
    End Function

  End Class

  Public Class Folder
    Public Property FolderBaseOld As String
    Public Property FolderBaseNew As String
    Public Property Replace As Replace

    Public Sub New(FolderBaseOld As String, FolderBaseNew As String, Replace As Replace)
      Me.FolderBaseOld = FolderBaseOld
      Me.FolderBaseNew = FolderBaseNew
      Me.Replace = Replace
    End Sub

    Public ReadOnly Property IsReport As Boolean
      Get
        ' True for Report and Both.
        Return Not Replace = Replace.Data
      End Get
    End Property

    Public ReadOnly Property IsData As Boolean
      Get
        ' True for Data and Both.
        Return Not Replace = Replace.Report
      End Get
    End Property
  End Class

  Public Enum Replace
    Report
    Data
    Both
  End Enum

End Class
End Namespace
