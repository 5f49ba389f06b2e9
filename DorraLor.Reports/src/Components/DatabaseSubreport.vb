' Makes a report subreport whose layout is stored as XML in a database row of tbReports, picked by
' an integer id, rather than being set directly. DatabaseReportId is the editable form of the id,
' and DatabaseReportIdSer is the serialized form. Changing the id clears the loaded source and its
' save time. When ForceReportSource runs, it reads the row and loads the layout again only if the
' row is newer than the remembered save time. Inside a report shown in the designer,
' CreatePresenter swaps the normal rendering for a placeholder presenter.
Imports DevExpress.Xpo
Imports DevExpress.XtraReports.UI
Imports System.ComponentModel
Imports System.Drawing
Imports DevExpress.Utils
Imports DevExpress.Utils.Serializing
Imports DorraLor.Extensions
Imports DevExpress.Data.Filtering
Imports DorraLor.Reports.Presenter
Imports DevExpress.XtraReports.Native.Presenters
Imports System.Drawing.Printing

Namespace Components
<Serializable> _
<Attr.RsInfo(Name:="Database Subreport", Description:="DorraLor - SubReport, dessen Layout aus Datenbank gelesen wird")> _
<ToolboxBitmap("D:\Projekte\Net\Base\_Dx18.1\Tools\trReports\Resources\Report_View_32x32_32.png")> _
<System.ComponentModel.Design.Serialization.DesignerSerializer("DevExpress.XtraReports.Design.XRControlCodeDomSerializer", "System.ComponentModel.Design.Serialization.CodeDomSerializer")> _
Public Class DatabaseSubreport
    Inherits XRSubreport

    ''' <summary>
    ''' Property grid category shared by the DorraLor properties below.
    ''' </summary>
    Private Const coCat As String = "DorraLor"
    ''' <summary>
    ''' Nothing means no database report is assigned, and ForceReportSource then returns without
    ''' touching ReportSource.
    ''' </summary>
    Private _DatabaseReportIdSer As Nullable(Of Integer)

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' die Id des Reportes in der Datenbank, aus der das Layout gelesen wird
    ''' </summary>
    <Editor("DorraLor.Reports.TypeEditors.ReportDatabaseIdValueEditor, DorraLor.Reports", "System.Drawing.Design.UITypeEditor, System.Drawing")> _
    <Browsable(True), NotifyParentProperty(True), Category(coCat), Description("die Id des Reportes in der Datenbank")> _
    Public Overridable Property DatabaseReportId() As Nullable(Of Integer)
        Get
            ' The value lives in DatabaseReportIdSer. This property only adds the type editor and
            ' the grid entry.
            Return Me.DatabaseReportIdSer
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Assigning through DatabaseReportIdSer keeps its reset of ReportSource and
            ' LastSaveTimeSeconds for edits made in the grid.
            Me.DatabaseReportIdSer = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the grid but written by both the CodeDom and the Xtra serializers, so the id is
    ''' kept when the layout is saved and loaded.
    ''' </summary>
    <Browsable(False), NotifyParentProperty(True)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    <XtraSerializableProperty(XtraSerializationVisibility.Visible)> _
    <Description("die Id des Reportes in der Datenbank")> _
    Public Property DatabaseReportIdSer() As Nullable(Of Integer)
        Get
            Return _DatabaseReportIdSer
        End Get
        Set(ByVal value As Nullable(Of Integer))
            _DatabaseReportIdSer = value
            ' A changed id discards the current layout and its save time, so ForceReportSource
            ' loads it again.
            Me.ReportSource = Nothing
            Me.LastSaveTimeSeconds = 0
        End Set
    End Property

    ''' <summary>
    ''' ein Flag, das in Programmen beliebig ausgewertet werden kann
    ''' </summary>
    ''' <remarks>Die TypeConverter werden verwendet, damit Flags wie 'Benutzer:Hinweis' gesetzt werden können.
    ''' </remarks>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    <Category(coCat), Description("ein Flag, das in Programmen beliebig ausgewertet werden kann")> _
    <XtraSerializableProperty(XtraSerializationVisibility.Visible)> _
    <TypeConverter(GetType(TypeConverters.SubreportFlagConverter))> _
    Public Property Flag1 As String

    ''' <summary>
    ''' Flag2 and Flag3 are free-form strings just like Flag1.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    <Category(coCat), Description("ein Flag, das in Programmen beliebig ausgewertet werden kann")> _
    <XtraSerializableProperty(XtraSerializationVisibility.Visible)> _
    <TypeConverter(GetType(TypeConverters.SubreportFlagConverter))> _
    Public Property Flag2 As String

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    <Category(coCat), Description("ein Flag, das in Programmen beliebig ausgewertet werden kann")> _
    <XtraSerializableProperty(XtraSerializationVisibility.Visible)> _
    <TypeConverter(GetType(TypeConverters.SubreportFlagConverter))> _
    Public Property Flag3 As String

    ''' <summary>
    ''' Save time of the layout now loaded, compared with the row's value in ForceReportSource. Zero
    ''' means nothing has been loaded since the id was last set.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    <Category(coCat), Description("Zeit an der die Quelle zuletzt aus Db geladen wurde (Sekunden ab Unix-DaseDate)")> _
    <XtraSerializableProperty(XtraSerializationVisibility.Visible)> _
    Public Property LastSaveTimeSeconds As Integer

    ''' <summary>
    ''' zum Merken der Url des Layouts
    ''' muss vom Aufrufer gesetzt werden
    ''' </summary>
    <Browsable(False)> _
    Public Property ReportSourceUrl As String

    ''' <summary>
    ''' Shadows the base property only to hide it from the grid. Get and Set pass straight through
    ''' to the base.
    ''' </summary>
    <Browsable(False)> _
    Public Shadows Property ReportSource As XtraReport
        Get
            Return MyBase.ReportSource
        End Get
        Set
            MyBase.ReportSource = Value
        End Set
    End Property

    ''' <summary>
    ''' A subreport that is not yet inside a report, and any subreport outside the designer, keeps
    ''' the base presenter. Only in design mode is the database placeholder drawn.
    ''' </summary>
    Protected Overrides Function CreatePresenter() As ControlPresenter
        If Me.RootReport Is Nothing Then
            Return MyBase.CreatePresenter()
        End If
        If Me.IsDesign Then
            Return New DatabaseSubreportPresenterDesign(Me)
        Else
            Return MyBase.CreatePresenter
        End If
    End Function

    ''' <summary>
    ''' DesignMode is true only while the component is sited in a designer.
    ''' </summary>
    Private Function IsDesign() As Boolean
        Return MyBase.DesignMode
    End Function
    Private Sub DatabaseSubreport_BeforePrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles Me.BeforePrint
    End Sub

    ''' <summary>
    ''' Public entry point so callers can trigger the protected ForceReportSource.
    ''' </summary>
    Public Sub DoForceReportSource()
        Me.ForceReportSource()
    End Sub

    ''' <summary>
    ''' Returns silently without an id. Throws when no row has that Id. Otherwise it replaces
    ''' ReportSource only when loading is due.
    ''' </summary>
    Protected Overrides Sub ForceReportSource()
        If Not Me.DatabaseReportId.HasValue Then
            Return
        End If
        Dim uow As Session = FktSession.GetSessionReports()
        ' The query is turned into a list so that GetFirstItemOnly can inspect the result. A
        ' Nothing result ends in the exception below.
        Dim lst = (From c In (New XPQuery(Of Xpo.Daten.tbReports)(uow)) _
               Where c.Id = Me.DatabaseReportId.Value _
               Select c) _
              .ToList()
        Dim first = lst.GetFirstItemOnly(Global.DorraLor.En.ModeError.SetErrorMessageReturnNothing)
        If first Is Nothing Then
            Dim msg = "SubReport-Source nicht gefunden"
            msg.ThRef(String.Format("SubReport='{0}', Infos='{1}'", Me.Name, Me.DatabaseReportIdSer.ToString), ", ")
            Throw New Exception(msg)
        End If
        ' Example: row time 1000 with remembered time 900 loads and stores 1000; remembered 1000
        ' keeps the current source; a row time of 0 loads on every call.
        If first.LastSaveTimeSeconds = 0 _
                Or Me.LastSaveTimeSeconds < first.LastSaveTimeSeconds Then
            Dim layout = first.ReportLayoutXml
            ' An empty layout leaves both the source and the save time unchanged, so the next call
            ' checks the row again.
            If layout <> "" Then
                ' The layout goes into a fresh report, and ReportSource is replaced only after
                ' loading succeeds. On failure the subreport name and id are added to the
                ' exception, which is rethrown, so the previous source stays in place.
                Dim rep As XtraReport = New XtraReport()
                Try
                    Using mem = FktBlob.Text_To_Stream(layout)
                        rep.LoadLayoutFromXml(mem, False)
                    End Using
                Catch ex As Exception
                    ex.InsertExMessage(String.Format("Report kann nicht geladenn werden - SubReport='{0}', Infos='{1}'.", Me.Name, Me.DatabaseReportIdSer.ToString), vbCrLf)
                    Throw
                End Try
                Me.ReportSource = rep
                ' Storing the row's time stops later calls from reloading until the row is saved
                ' with a newer time.
                Me.LastSaveTimeSeconds = first.LastSaveTimeSeconds
            End If
        End If
    End Sub

    Protected Overrides Sub OnBeforePrint(ByVal e As PrintEventArgs)
        ' Hands this subreport, the action name and the print arguments to
        ' GlobalEvents.OnCustomAction before the base BeforePrint processing runs.
        Dim cae = Global.DorraLor.GlobalEvents.OnCustomAction(Me, "OnBeforePrint", e)
        MyBase.OnBeforePrint(e)
    End Sub
End Class
End Namespace
