' Links report components to application data through shared events: the constructor subscribes
' one handler each for data connections, new reports, wrapper data, number formats and
' before-print of package images. Each handler reads state the caller sets on this instance
' beforehand, mainly ConnectionStringColl, OptiOnlineProject, UnitFormats and the draw settings.
' Because the events are shared, they keep a reference to this instance until Dispose removes the
' handlers. Project and package data sources get the project or a package from its calculation
' result, and package images are styled from the draw settings before printing.
Imports System.Drawing.Printing
Imports CutOptiOnlineObjects
Imports DevExpress.DataAccess.ConnectionParameters
Imports DevExpress.XtraReports.UI
Imports IOptiObjects
Imports DorraLor.Helpers
Imports DorraLor.Reports
Imports DorraLor.Reports.Components
Imports DorraLor.Reports.GlobalEvents
Imports DorraLor.Xpo.FktDxUi
Imports galdaTix
Imports galdaTix.Base
Imports RensaBex.Base
Imports RensaBex.OptiObjects
Imports PriviNixReports.Base
Imports PriviNixReports.Helpers
Imports DorviNix.Settings

Public Class ReportBase
    Implements IDisposable

    Public Property Owner As Form
    Public Property FormText As String
    ''' <summary>
    ''' Maps an ApplicationSqlDataSource key to the string passed to GetConnectionParameter.
    ''' </summary>
    Public Property ConnectionStringColl As New SortedDictionary(Of String, String)
    Public Property OptiOnlineProject As OptiOnlineProject
    Public Property UnitFormats As UnitFormats
    Public Property SettingsDraw As SettingsDraw
    ''' <summary>
    ''' Takes precedence over SettingsDraw when not Nothing.
    ''' </summary>
    Public Property SettingsDrawCurrent As SettingsDraw


    Public Sub New()
        AddHandlers()
    End Sub


    ''' <summary>
    ''' Any sender that is not a Package_Base (or derived) ends in NotImplementedException; package
    ''' images pass whenever they are not Nothing, even without a calculated project.
    ''' </summary>
    Private Sub GlobalBeforePrintHandler(sender As Object, e As PrintEventArgs)
        Dim CheckOK As Boolean
        Select Case GetType(Base.Package_Base).IsAssignableFrom(sender.GetType())
            Case True
                CheckOK = CheckPackageImage(TryCast(sender, Base.Package_Base))
            Case Else
                CheckOK = False
        End Select

        If CheckOK = True Then
            Return
        End If

        Throw New NotImplementedException($"Für Typ '{sender.GetType().FullName }' wurde kein Handler gefunden.")
    End Sub

    ''' <summary>
    ''' Styles the image only while a calculated project exists; otherwise it is left untouched but
    ''' still reported as handled.
    ''' </summary>
    Private Function CheckPackageImage(PackageImage As Base.Package_Base) As Boolean
        If PackageImage Is Nothing Then
            Return False
        End If

        If OptiOnlineProject?.CalcProject IsNot Nothing Then
            Dim Dim1 = GetDimension(PackageImage)
            Dim Setting = If(SettingsDrawCurrent, SettingsDraw)
            PackageImage.Properties_CutOpti.Appearances = Setting.Appearances
            PackageImage.Properties_CutOpti.DrawInfos = Setting.GetDrawInfos(PackageImage.Layout, Dim1)
            PackageImage.Ersetzlisten = galdaTix.GlobalSettings.Ersetzlisten
            PackageImage.CurrentProjektObject = OptiOnlineProject.CalcProject
            ' Horizontal 2D images get a fixed height of 300 and a top view.
            If PackageImage.Layout = galdaTix.EN.Layout.Horizontal AndAlso Dim1 = IOptiObjects.DimensionEnum._2D Then
                PackageImage.HeightF = 300
                If PackageImage.Properties_CutOpti.DrawInfos.Ansicht <> galdaTix.EN.Ansicht.VonOben Then
                    ' Cloned first so the DrawInfos instance obtained from the setting keeps its
                    ' own view.
                    PackageImage.Properties_CutOpti.DrawInfos = PackageImage.Properties_CutOpti.DrawInfos.Clone()
                    PackageImage.Properties_CutOpti.DrawInfos.Ansicht = galdaTix.EN.Ansicht.VonOben
                End If
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Vertical layout uses the dimension of the whole result; other layouts need the package with
    ''' OptiIdPackage in the result, since its blank's calculation dimension is read directly.
    ''' </summary>
    Private Function GetDimension(PackageImage As Base.Package_Base) As IOptiObjects.DimensionEnum
        If PackageImage.Layout = galdaTix.EN.Layout.Vertikal Then
            Return OptiOnlineProject.CalcProject.Result.DimensionMulti.GetDimension
        Else
            Dim PackageToDraw = GetPackageToDraw(PackageImage)
            Return PackageToDraw.SourceBlanc.CalculationDimension
        End If

    End Function

    ''' <summary>
    ''' Nothing for vertical layout or when any link in the chain or the package itself is missing.
    ''' </summary>
    Private Function GetPackageToDraw(PackageImage As Base.Package_Base) As Package
        If PackageImage.Layout = galdaTix.EN.Layout.Vertikal Then
            Return Nothing
        End If

        Return OptiOnlineProject?.CalcProject?.Result?.Packages?.ItemById(PackageImage.OptiIdPackage)
    End Function


    ''' <summary>
    ''' Each AddHandler here has a matching RemoveHandler in RemoveHandlers; calling AddHandlers
    ''' again would subscribe a second time.
    ''' </summary>
    Public Sub AddHandlers()
        AddHandler ApplicationSqlDataSource.ConfigureApplicationDataConnectionGlobal, AddressOf EhConfigureApplicationDataConnectionGlobal
        AddHandler DorraLor.Reports.GlobalEvents.CreatingNewReport, AddressOf EhCreatingNewReport
        AddHandler CutOptiOnlineObjects.GlobalEvents.NeedReportWrapperData, AddressOf NeedReportWrapperDataHandler

        AddHandler PriviNixReports.Helpers.LabelFormatHelper.NeedTypFormat, AddressOf NeedTypFormatHandler

        AddHandler GlobalEvents.GlobalBeforePrint, AddressOf GlobalBeforePrintHandler
    End Sub

    Public Sub RemoveHandlers()
        RemoveHandler ApplicationSqlDataSource.ConfigureApplicationDataConnectionGlobal, AddressOf EhConfigureApplicationDataConnectionGlobal
        RemoveHandler DorraLor.Reports.GlobalEvents.CreatingNewReport, AddressOf EhCreatingNewReport
        RemoveHandler CutOptiOnlineObjects.GlobalEvents.NeedReportWrapperData, AddressOf NeedReportWrapperDataHandler

        RemoveHandler PriviNixReports.Helpers.LabelFormatHelper.NeedTypFormat, AddressOf NeedTypFormatHandler

        RemoveHandler GlobalEvents.GlobalBeforePrint, AddressOf GlobalBeforePrintHandler
    End Sub

    ''' <summary>
    ''' UnitFormats must be set before a label format is requested.
    ''' </summary>
    Private Sub NeedTypFormatHandler(sender As Object, e As LabelFormatHelper.NeedTypFormatEventArgs)
        e.Format = UnitFormats.GetUserZahlenFormatForEnum(e.TypFormat)
    End Sub

    ''' <summary>
    ''' Tries the project data source first, then the package one; each check returns True only when
    ''' the data source has that type.
    ''' </summary>
    Private Sub NeedReportWrapperDataHandler(sender As Object, e As CutOptiOnlineObjects.GlobalEvents.NeedReportWrapperDataEventArgs)
        Dim CheckOK As Boolean
        CheckOK = CheckeportReportProject(e)
        If CheckOK = True Then
            Return
        End If

        CheckOK = CheckeportReportPackage(e)
        If CheckOK = True Then
            Return
        End If
    End Sub

    Private Function CheckeportReportProject(e As CutOptiOnlineObjects.GlobalEvents.NeedReportWrapperDataEventArgs) As Boolean
        Dim DS = TryCast(e.ReportDataSources, CutOptiOnlineObjects.Reports.ReportProject)
        If DS IsNot Nothing Then
            DS.Project = OptiOnlineProject
        End If

        Return DS IsNot Nothing
    End Function

    ''' <summary>
    ''' Package is cleared first so a stale package is not kept when no project, parameter or match
    ''' exists; OptiOnlineProject itself must not be Nothing here.
    ''' </summary>
    Private Function CheckeportReportPackage(e As CutOptiOnlineObjects.GlobalEvents.NeedReportWrapperDataEventArgs) As Boolean
        Dim DS = TryCast(e.ReportDataSources, CutOptiOnlineObjects.Reports.ReportPackage)
        If DS IsNot Nothing Then
            DS.Package = Nothing
            If OptiOnlineProject.CalcProject IsNot Nothing Then
                ' Looks up the report parameter whose name is the Id member of IdNameEnum and uses
                ' its value as the package id.
                Dim NVT = e.Parameter.ItemByName(RensaBex.IdNameEnum.Id.ToString())
                If NVT IsNot Nothing Then
                    DS.Package = OptiOnlineProject.CalcProject.Result.Packages.ItemById(NVT.Value)
                End If
            End If
        End If

        Return DS IsNot Nothing
    End Function


    Private Sub EhCreatingNewReport(sender As Object, e As CreatingNewReportEventArgs)
        ' New reports get the library defaults, then Tahoma 9.75 and a dark grey text colour.
        e.Report = New XtraReport()
        DorraLor.Reports.Tools.Reports.SetDefaultToReport(e.Report)
        e.Report.Font = New Drawing.Font("Tahoma", 9.75, FontStyle.Regular)
        e.Report.ForeColor = Drawing.Color.FromArgb(64, 64, 64)
    End Sub

    Private Sub EhConfigureApplicationDataConnectionGlobal(Sender As Object, e As ApplicationSqlDataSource.ConfigureApplicationDataConnectionEventArgs)
        ' Leaves the event to an earlier subscriber that already handled it.
        If e.Handled = True Then
            Return
        End If
        e.Handled = True
        ' Sender must be an ApplicationSqlDataSource; an unknown key sets the parameters to
        ' Nothing.
        e.ConfigureDataConnectionEventArgs.ConnectionParameters = GetConnectionParameterForKey(DirectCast(Sender, ApplicationSqlDataSource).Key)
    End Sub
    Private Function GetConnectionParameterForKey(Key As String) As DataConnectionParametersBase
        Dim CParam As DataConnectionParametersBase = Nothing
        If ConnectionStringColl.ContainsKey(Key) Then
            CParam = GetConnectionParameter(ConnectionStringColl(Key))
        End If

        Return CParam
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean ' So ermitteln Sie überflüssige Aufrufe

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Me.disposedValue Then
            Return
        End If

        ' Handlers are removed only on explicit disposal; disposedValue keeps a second call from
        ' repeating it.
        If disposing Then
            RemoveHandlers()
        End If

        Me.disposedValue = True
    End Sub

    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster korrekt zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie Bereinigungscode in Dispose(disposing As Boolean) weiter oben ein.
        Dispose(True)
    End Sub
#End Region

End Class
