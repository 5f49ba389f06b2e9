' A user control that lists the report records of the group focused in the report-group tree. It
' edits them in a grid with a detail layout bound to the focused row, and passes them to the
' designer or a preview. The Reports collection is built once with a criterion on the focused
' group; each later focus change in the tree swaps that criterion on the same collection and
' reloads it. Sibling controls are reached through the parent UcDesigner, so the cross-control
' handlers are wired only at first load, once the control sits inside that parent. Navigator
' buttons and double-click go through TrySub wrappers into worker methods that act on the focused
' row.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.Utils
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraVerticalGrid
Imports DevExpress.XtraVerticalGrid.Rows
Imports DevExpress.Xpo
Imports DorraLor.AutoLayoutProvider.En
Imports DorraLor.Dx.Components
Imports DorraLor.Dx.Controls
Imports DorraLor.Dx.Controls.Grid
Imports DorraLor.Dx.Controls.Grid.Helpers
Imports DorraLor.Dx.Controls.Base
Imports DorraLor.Dx.FktColumnInfoGridView
Imports DorraLor.Dx.FktColumnInfoLayoutControl
Imports DorraLor.Dx.Helpers
Imports DorraLor.En
Imports DorraLor.Extensions
Imports DorraLor.Extensions.Flags
Imports DorraLor.Extensions.Grid
Imports DorraLor.Reports.Components
Imports DorraLor.Reports.Forms
Imports DorraLor.Interfaces
Imports DorraLor.mColumnInfo
Imports DorraLor.mFktDirekt
Imports DorraLor.WinFormsFw
Imports DorraLor.Xpo
Imports DorraLor.Xpo.Daten
Imports DorraLor.Xpo.Helpers

Namespace DesignerDatabase
Public Class ucReports
    Inherits ucBaseDx

    Public Sub New()
        ' This call initializes the components during run time.
        InitializeComponent()
    End Sub

#Region "Access"
    ''' <summary>
    ''' Resolved on every access by walking up the parent chain, so every member using it assumes
    ''' the control is hosted inside a UcDesigner.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)>
    Friend ReadOnly Property UcDesigner As UcDesigner
        Get
            Return Me.FindParentOfType(Of UcDesigner)()
        End Get
    End Property

    Friend ReadOnly Property MyForm As fReportDesignerDatabase
        Get
            Return Me.FindFormOfT(Of fReportDesignerDatabase)()
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Reports() As XPCollection(Of tbReports)
        Get
            ' The session is fetched on each access but only used when the collection is first
            ' created.
            Dim Ses As Session = FktSession.GetSessionReports
            ' Created once, with the group focused at that moment; later group changes mutate
            ' Criteria on this same instance, so the grid stays bound to one collection.
            If _Reports Is Nothing Then
                _Reports = Ses.CreateXpCollection(Of tbReports)(True, GetCurrentGroupCriteria)
            End If
            Return _Reports
        End Get
    End Property

    ''' <summary>
    ''' WithEvents so _Reports_CollectionChanged receives its events; it is only assigned through
    ''' the Reports getter.
    ''' </summary>
    Private WithEvents _Reports As XPCollection(Of tbReports) = Nothing

#End Region

#Region "FocusedRows"
    ''' <summary>
    ''' The workers treat Nothing here as nothing to act on and return early.
    ''' </summary>
    Private ReadOnly Property FocusedRow() As tbReports
        Get
            Return GvReports.GetFocusedRow(Of tbReports)()
        End Get
    End Property

#End Region

#Region "View and Layout"
    ''' <summary>
    ''' Runs before LoadFirstRuntime, so columns, editors and BtnGoto exist before the data source
    ''' is bound and EnablenBtnGoto runs.
    ''' </summary>
    Private Sub ucReports_HandleCreatingFirstRuntime(ByVal Sender As Object, ByVal e As EventArgs) Handles Me.HandleCreatingFirstRuntime
        InitViewAndEditors()
        Dim DragHelper = New GridViewDragHelper(Of tbReports)(GvReports, DragDropEffects.Move, AddressOf DoAfterDrop)

        lcgDetails.GroupBordersVisible = False

    End Sub

    Private Sub ucReports_LoadFirstRuntime(ByVal Sender As Object, ByVal e As EventArgs) Handles Me.LoadFirstRuntime

        ' This is the first read of Reports, so the initial filter uses whichever group is focused
        ' in the tree at load time.
        GrdReports.DataSource = Reports
        With UcDesigner
            AddHandler .UcReportGroups1.tlGroups.FocusedNodeChanged, AddressOf GroupsFocusedNodeChangedHandler
            AddHandler .UcReportDesignerDatabase1.CurrentXRDesignPanelChanged, AddressOf CurrentXRDesignPanelChangedHandler
        End With
        EnablenBtnGoto()
    End Sub

    Private Sub InitViewAndEditors()
        With GvReports
            .BeginUpdate()
            .Init_Allow(True, True, NewItemRowPosition.Bottom, True, False)
            .OptionsView.ShowDetailButtons = False
            .OptionsDetail.EnableMasterViewMode = False
            .Init_Selection(True, GridMultiSelectMode.RowSelect, EditorShowMode.MouseUp, 30)

            ' laedt die spalten aus den Spaltenicnfos
            Dim Columnlst = PopulateGridColumnsFromColumnInfos(Of tbReports)(GvReports, Nothing, Nothing)

            ' Detail editors are generated for tbReports inside lcgDetails and bound to the grid,
            ' so they show and edit the focused row.
            Dim BaseEditLst = CreateControlsForTypeInLayoutControlGroup(Of tbReports)(lcgDetails, Nothing, Nothing, Nothing)
            Dim ControlsToBind() = BaseEditLst.GetBaseEdits.ToArray

            Dim BindHelper = New BindBaseEditsToGridViewHelper(GvReports, ControlsToBind, True, GetType(tbReports))

            With NavReports
                .Control = GvReports
                ._Add_NavButtonAddNew("BtnAddNew", "neue Zeile erzeugen", -1, Nothing, False, BarItemPaintStyle.Standard, "", EnablenWie.EnabledNotRunning, Nothing)
                ._Add_ActionButtonCopy("CopyCurrent", 1, False, BarItemPaintStyle.Standard, Nothing, Nothing)

                ._Add_NavButtonDelete("BtnDeleteCurrentItem", "markierte Zeilen löschen", -1, Nothing, False, BarItemPaintStyle.Standard, "", EnablenWie.SelectedRows Or EnablenWie.EnabledNotRunning Or EnablenWie.DeletableRow, Nothing)
                ._Add_NavButtonDeleteAll("BtnDeleteAllItems", "alle Zeilen löschen", -1, Nothing, False, BarItemPaintStyle.Standard, "", EnablenWie.EnabledNotRunning, Nothing)

                ' The first custom button lands at the returned position (minus one, plus one);
                ' each following button is placed one position further.
                Dim Pos = ._Hole_POS_Text() - 1
                Pos += 1
                ._Add_BarButton("DelXml", "Reportlayout löschen", Pos, My.Resources.Delete16, False, BarItemPaintStyle.CaptionInMenu, "löscht nur das Layout vom Bericht (falls Report nicht geladen werden)", EnablenWie.SelectedRows Or EnablenWie.EnabledNotRunning, AddressOf DoDeleteReportLayout, Nothing)
                Pos = ._Hole_POS_Text()
                Pos += 1
                ' Kept in a field so EnablenBtnGoto can switch it; with AllwayEnabled the
                ' navigator leaves its state to that method.
                BtnGoto = ._Add_BarButton("GetCurrent", "gehe zu", Pos, My.Resources.ArrowLeft16, False, BarItemPaintStyle.CaptionInMenu, "geht zum Bericht, der aktuell im Designer gezeigt wird", EnablenWie.AllwayEnabled, AddressOf DoGotoFromDesigner, Nothing)
                Pos += 1
                ._Add_BarButton("Edit", "Bearbeiten", Pos, My.Resources.Design_16x16_0, False, BarItemPaintStyle.CaptionInMenu, "Bericht im Designer bearbeiten", EnablenWie.SelectedRows Or EnablenWie.EnabledNotRunning, AddressOf DoEdit, Nothing)
                Pos += 1
                ._Add_BarButton("Show", "zeigen", Pos, My.Resources.Report_View_16x16_32, False, BarItemPaintStyle.CaptionInMenu, "Bericht anzeigen", EnablenWie.SelectedRows Or EnablenWie.EnabledNotRunning, AddressOf DoShow, Nothing)
            End With
            .EndUpdate()
        End With
    End Sub

    Private Sub GvReports_DoubleClickValidRow(sender As Object, e As TView.DoubleClickValidRowEventArgs) Handles GvReports.DoubleClickValidRow
        DoEdit()
    End Sub

    Private Sub _Reports_CollectionChanged(ByVal sender As Object, ByVal e As XPCollectionChangedEventArgs) Handles _Reports.CollectionChanged
        Select Case e.CollectionChangedType
            ' Closes any designer tab showing this report before the row leaves the collection.
            Case XPCollectionChangedType.BeforeRemove
                Dim Rep = DirectCast(e.ChangedObject, tbReports)
                If Rep IsNot Nothing Then
                    UcDesigner.UcReportDesignerDatabase1.CloseReportMitId(Rep.Id)
                End If

            Case XPCollectionChangedType.BeforeAdd
                Dim NewRow = DirectCast(e.ChangedObject, tbReports)
                ' A new row gets the group focused in the tree, so it matches the current filter
                ' and stays visible after a reload.
                NewRow.ReportGroup = UcDesigner.UcReportGroups1.tlGroups.GetFocusedRow(Of tbReportGroups)
        End Select
    End Sub
#End Region

#Region "Events"

    Private Sub CurrentXRDesignPanelChangedHandler(ByVal sender As Object, ByVal e As EventArgs)
        EnablenBtnGoto()
    End Sub

    Private Sub GroupsFocusedNodeChangedHandler(ByVal sender As Object, ByVal e As FocusedNodeChangedEventArgs)
        ' Replaces the filter on the existing collection and reloads it rather than building a new
        ' collection, which would break the grid binding and the WithEvents handler.
        _Reports.Criteria = GetCurrentGroupCriteria()
        _Reports.Reload()
    End Sub

    ''' <summary>
    ''' After a drag-move the row handles change, so the row that was focused before dragging is
    ''' found again and refocused.
    ''' </summary>
    Private Shadows Sub DoAfterDrop(ByVal Args As GridViewDragHelper(Of tbReports).AfterDropArgs)
        Dim Pos = GvReports.FindRow(Args.FocusedRowBeforeDrag)
        GvReports.FocusedRowHandle = Pos
    End Sub

    Private Sub DoEdit()
        Me.TrySub(AddressOf DoEdit1, True, Nothing)
    End Sub
    Private Sub DoEdit1()
        Dim Row = FocusedRow
        If Row Is Nothing Then Exit Sub
        UcDesigner.UcReportDesignerDatabase1.DoLoadReport(Row)
    End Sub

    Private Sub DoShow()
        Me.TrySub(AddressOf DoShow1, True, Nothing)
    End Sub
    Private Sub DoShow1()
        Dim Row = FocusedRow
        If Row Is Nothing Then Exit Sub
        ' EhLoadShowDbReport is passed as the load callback for the preview.
        fPreview.ShowDbReport(Me, FindForm, Row, AddressOf EhLoadShowDbReport)
    End Sub

    Private Sub EhLoadShowDbReport(Sender As Object, e As EventArgs)
        ' Sender is typed Object, so XtraReport is resolved by late binding at run time.
        DesignerMarker.MarkReport(Sender.XtraReport)
    End Sub

    Private Sub DoDeleteReportLayout()
        Me.TrySub(AddressOf DoDeleteReportLayout1, True, Nothing)
    End Sub
    Private Sub DoDeleteReportLayout1()
        Dim Row = FocusedRow
        If Row Is Nothing Then Exit Sub
        ' With no stored layout, the user is told so and the report is still closed in the
        ' designer.
        If Row.ReportLayoutXml = "" Then
            MsgDxEx(Me, "Der Bericht hat kein gespeichertes Layout!")
            UcDesigner.UcReportDesignerDatabase1.CloseReportMitId(Row.Id)
            Exit Sub
        End If
        If MsgDxFrage(Me, "Layout wirklich löschen?") <> Windows.Forms.DialogResult.Yes Then Exit Sub
        ' After confirmation the layout is cleared and saved, then the report is closed in the
        ' designer.
        Row.ReportLayoutXml = ""
        Row.Save()
        UcDesigner.UcReportDesignerDatabase1.CloseReportMitId(Row.Id)
    End Sub


    Private Sub DoGotoFromDesigner()
        Me.TrySub(AddressOf DoGotoFromDesigner1, True, Nothing)
    End Sub
    Private Sub DoGotoFromDesigner1()
        ' Returns early when the designer shows no database report or that report has no group.
        Dim DrReport = UcDesigner.UcReportDesignerDatabase1._Current_DrReport
        If DrReport Is Nothing OrElse DrReport.ReportGroup Is Nothing Then Exit Sub

        Dim Node = UcDesigner.UcReportGroups1.tlGroups.FindNodeByKeyID(DrReport.ReportGroup.Id)
        If Node Is Nothing Then Exit Sub
        ' Focusing the node fires GroupsFocusedNodeChangedHandler, which reloads Reports for that
        ' group; the row is looked up by Id only afterwards, so it exists in the reloaded list.
        UcDesigner.UcReportGroups1.tlGroups.FocusedNode = Node
        GvReports.Find_Row("Id", DrReport.Id)
    End Sub

    Private Sub DoCopyReport()
        Dim Row = FocusedRow
        If Row Is Nothing Then Exit Sub

        ' The clone is created in the same session as the source row.
        Dim Helper = New CloneHelper(Row.Session, False)
        Dim Neu = Helper.Clone(Row, True)
        ' Adding fires BeforeAdd, which sets the clone's ReportGroup to the focused group before
        ' it is saved. For example, copying a report while group 5 is focused stores the copy
        ' under group 5.
        Reports.Add(Neu)
        Neu.Save()

    End Sub

    Private Sub lcgDetails_Click(sender As Object, e As EventArgs) Handles lcgDetails.Click

    End Sub

    ''' <summary>
    ''' Builds the filter ReportGroup equals the focused group; it is used both for the first build
    ''' of Reports and for every reload.
    ''' </summary>
    Private Function GetCurrentGroupCriteria() As CriteriaOperator
        Dim DrGroup As tbReportGroups = UcDesigner.UcReportGroups1.tlGroups.GetFocusedRow(Of tbReportGroups)
        Return New BinaryOperator("ReportGroup", DrGroup)

    End Function

    Friend BtnGoto As BarButtonItem = Nothing
    Private Sub EnablenBtnGoto()
        ' Enabled only while the designer holds a current design panel; it is re-evaluated at load
        ' and whenever that panel changes.
        BtnGoto.Enabled = UcDesigner.UcReportDesignerDatabase1.Current_XRDesignPanel IsNot Nothing
    End Sub
#End Region

End Class
End Namespace
