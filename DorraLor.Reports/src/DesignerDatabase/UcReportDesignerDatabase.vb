' Hosts a report designer that edits layouts loaded either from database report records or from
' layout files, depending on LoadSaveTarget. Each report opens once in its own design panel.
' Database panels carry their record in the panel Tag, so lookup, closing and saving can find them
' by id; loading the same id or file again only focuses the existing panel. The designer's active
' document drives Current_XRDesignPanel, whose setter rebinds the event-handling fields to the new
' panel, report and record, refreshes button states and raises CurrentXRDesignPanelChanged. Ribbon
' clicks go through one dispatcher to actions on the active report or on the current selection.
Imports DorraLor.Reports.Components
Imports DorraLor.Xpo.Daten
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraReports.UserDesigner
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking2010.Views
Imports DorraLor.En
Imports DorraLor.Reports.En
Imports DevExpress.XtraReports.Design
Imports DorraLor.Dx
Imports DorraLor.Extensions

Namespace DesignerDatabase
Partial Public Class UcReportDesignerDatabase
    Inherits DorraLor.Dx.Controls.Base.ucBaseDx

    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents TabPropGrid As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents TabDxGrid As DevExpress.XtraTab.XtraTabPage
    ''' <summary>
    ''' Receives the same selection as PgEigenschaften in the selection handler, so both grids
    ''' always show the same components.
    ''' </summary>
    Friend WithEvents PgEigenschaftenDx As DevExpress.XtraVerticalGrid.PropertyGridControl

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' True only when a current panel exists and still has a parent control; a closed panel has
    ''' lost its parent, which the Deactivated handler uses to clear the current panel.
    ''' </summary>
    Private ReadOnly Property IsActiveDesignpanelOk As Boolean
        Get
            Return Current_XRDesignPanel?.Parent IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Read during the first runtime load and passed to every panel's command handler, so it must
    ''' be set before the control first loads; Database mode removes the file buttons, File mode
    ''' activates the last-files list.
    ''' </summary>
    Public Property LoadSaveTarget As En.LoadSaveTarget = En.LoadSaveTarget.Database

    ''' <summary>
    ''' Declared WithEvents so that the SaveComponents handler follows whichever report the setter
    ''' of Current_XRDesignPanel assigns.
    ''' </summary>
    Private WithEvents _Current_XrReport As XtraReport

    Friend Event CurrentXRDesignPanelChanged As EventHandler

    Public Sub DoLoadReportFromFile(Filename As String)
        ' A panel is matched by its stored FileName, compared with the given string as is, so the
        ' same file reached through a differently written path opens a second panel.
        Dim Panel As XRDesignPanel = GetXRDesignPanelForFilename(Filename)
        If Panel Is Nothing Then
            Dim XrReport As XtraReport = Tools.Reports.GetDefaultReport()
            Try
                XrReport.LoadLayout(Filename)
            Catch ex As Exception
                InsertExMessage(ex, "Report kann nicht geselen werden - leerer Bericht wird verwendet.", vbCrLf)
                ' The exception is passed on to the caller, so no panel is opened for a file that
                ' fails to load.
                Throw
            End Try
            ReportDesigner1.OpenReport(XrReport)
            Current_XRDesignPanel = ReportDesigner1.ActiveDesignPanel
            ' The FileName is stored so that GetXRDesignPanelForFilename can find this panel on a
            ' later load, and the Saved state keeps the save button disabled until the first edit.
            Current_XRDesignPanel.FileName = Filename
            Current_XRDesignPanel.ReportState = ReportState.Saved
        Else
            ' An already open report is only brought to the front instead of being opened twice.
            If Not (Panel Is ReportDesigner1.ActiveDesignPanel) Then Panel.Focus()
        End If
        EnablenButtonSave()
        DoSetCurrentLastFile()
    End Sub

    Public Sub DoLoadReport(Report As tbReports)
        Dim Panel As XRDesignPanel = GetXRDesignPanelForReportId(Report.Id)
        If Panel Is Nothing Then
            Dim XrReport As XtraReport = Tools.Reports.GetDefaultReport()
            ' A record with no stored layout starts from the default report, named after its id,
            ' e.g. Id 42 gives "Report_42".
            If Report.ReportLayoutXml = "" Then
                XrReport.Name = $"Report_{Report.Id}"
            Else
                Try
                    Using Stream As IO.MemoryStream = FktBlob.Text_To_Stream(Report.ReportLayoutXml)
                        XrReport.LoadLayoutFromXml(Stream, False)
                    End Using
                Catch ex As Exception
                    InsertExMessage(ex, "Report kann nicht geselen werden - leerer Bericht wird verwendet.", vbCrLf)
                    ' After a parse failure the user is warned and the default report opens
                    ' instead, keeping the record attached so saving overwrites the unreadable
                    ' layout.
                    mFktDirekt.MsgDX(Me, ex.Message, MessageBoxIcon.Warning, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
                End Try
            End If
            ReportDesigner1.OpenReport(XrReport)
            ' The record must be in the Tag before Current_XRDesignPanel is assigned, because the
            ' setter reads it from there; id lookup and database saving depend on this Tag as
            ' well.
            ReportDesigner1.ActiveDesignPanel.Tag = New DesignPanelTag(Report)
            Current_XRDesignPanel = ReportDesigner1.ActiveDesignPanel
        Else
            If Not (Panel Is ReportDesigner1.ActiveDesignPanel) Then Panel.Focus()
        End If
        EnablenButtonSave()
    End Sub

    Friend Function GetXRDesignPanelForReportId(IdReport As Integer) As XRDesignPanel
        Dim Col = Fkt.Allg.mFktAllg.GetAllReportDesignersDesignPanel(ReportDesigner1)
        For Each Panel As XRDesignPanel In Col
            ' Panels opened from files carry no DesignPanelTag and are skipped; the first panel
            ' whose record has the id wins.
            Dim PanelTag As DesignPanelTag = TryCast(Panel.Tag, DesignPanelTag)
            If PanelTag IsNot Nothing Then
                If PanelTag.Report.Id = IdReport Then Return Panel
            End If
        Next
        Return Nothing
    End Function

    Friend Function GetXRDesignPanelForFilename(Filename As String) As XRDesignPanel
        Dim Col = Fkt.Allg.mFktAllg.GetAllReportDesignersDesignPanel(ReportDesigner1)
        For Each Panel As XRDesignPanel In Col
            If Panel.FileName = Filename Then Return Panel
        Next
        Return Nothing
    End Function

    Friend Sub CloseReportMitId(IdReport As Integer)
        Dim Panel As XRDesignPanel = GetXRDesignPanelForReportId(IdReport)
        If Panel IsNot Nothing Then
            ' Closes the report document and then the panel's document window; nothing happens
            ' when no panel holds this id.
            Panel.CloseReport()
            Panel.ExecCommand(ReportCommand.Close)
        End If
    End Sub

    Friend Shared Sub DoSaveReportToDb(Panel As XRDesignPanel)
        ' The panel must have been opened through DoLoadReport so that its Tag holds the record to
        ' write to.
        Dim PanelTag As DesignPanelTag = DirectCast(Panel?.Tag, DesignPanelTag)
        DoSaveReportToDb(Panel.Report, PanelTag.Report)
        ' Setting Saved raises ReportStateChanged on the current panel, which disables the save
        ' button again.
        Panel.ReportState = ReportState.Saved
    End Sub

    ''' <summary>
    ''' Serializes the layout into a memory stream, stores it as text in ReportLayoutXml and only
    ''' then persists the record, so the stored XML and the saved record stay in step.
    ''' </summary>
    Friend Shared Sub DoSaveReportToDb(XrReport As XtraReport, Report As tbReports)
        Using Stream As New IO.MemoryStream()
            XrReport.SaveLayoutToXml(Stream)
            Report.ReportLayoutXml = FktBlob.Stream_To_Text(Stream)
        End Using
        Report.Save()
    End Sub

    Friend Sub DoSaveReportToFile(Panel As XRDesignPanel)
        Panel.SaveReport()
        DoSetCurrentLastFile()
    End Sub

    ''' <summary>
    ''' Derived in the setter of Current_XRDesignPanel from the panel Tag; Nothing for file panels.
    ''' WithEvents lets its Saved event refresh the shown record info.
    ''' </summary>
    Friend WithEvents _Current_DrReport As tbReports = Nothing ' Das aktuell geladenen Report Datan
    ''' <summary>
    ''' Declared WithEvents so Deactivated, ReportStateChanged and SelectionChanged are handled only
    ''' for the panel currently assigned here.
    ''' </summary>
    Private WithEvents _Current_XRDesignPanel As XRDesignPanel = Nothing
    Friend Property Current_XRDesignPanel As XRDesignPanel
        Get
            Return _Current_XRDesignPanel
        End Get
        Private Set
            ' Assigning the WithEvents field detaches the handlers from the old panel and attaches
            ' them to the new one; Nothing clears report and record too.
            _Current_XRDesignPanel = Value
            _Current_XrReport = _Current_XRDesignPanel?.Report
            _Current_DrReport = DirectCast(_Current_XRDesignPanel?.Tag, DesignPanelTag)?.Report

            EnablenButtons()
            SetCurrentDbReportInfo()
            DoSetTextSelectionZusatz()

            DoSetCurrentLastFile()

            RaiseEvent CurrentXRDesignPanelChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Returns a subreport only when exactly one component is selected and it is a
    ''' DatabaseSubreport or derives from it; otherwise Nothing.
    ''' </summary>
    Private ReadOnly Property GetSelectedDbSubReport As DatabaseSubreport
        Get
            If Current_XRDesignPanel IsNot Nothing Then
                Dim Col = Current_XRDesignPanel.GetSelectedComponents()
                If Col.Count = 1 Then
                    Dim obj As Object = Col(0)
                    Select Case GetType(DatabaseSubreport).IsAssignableFrom(obj.GetType)
                        Case True
                            Return DirectCast(obj, DatabaseSubreport)
                    End Select
                End If
            End If
            Return Nothing
        End Get
    End Property

    Private ReadOnly Property GetSelectedTable As XRTable
        Get
            If Current_XRDesignPanel IsNot Nothing Then
                Dim Col = Current_XRDesignPanel.GetSelectedComponents()
                If Col.Count = 1 Then
                    Dim obj As Object = Col(0)
                    Select Case GetType(XRTable).IsAssignableFrom(obj.GetType)
                        Case True
                            Return DirectCast(obj, XRTable)
                    End Select
                End If
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Resolves one table row from a single selection: a row itself, a cell's parent row, or a
    ''' table only if it has exactly one row; a three-row table or a multi-selection gives Nothing.
    ''' </summary>
    Private ReadOnly Property SelectedTableRow As XRTableRow
        Get
            If Current_XRDesignPanel IsNot Nothing Then
                Dim Col = Current_XRDesignPanel.GetSelectedComponents()
                If Col.Count = 1 Then
                    Dim obj As Object = Col(0)
                    Select Case True
                        Case GetType(XRTableRow).IsAssignableFrom(obj.GetType)
                            Return DirectCast(obj, XRTableRow)

                        Case GetType(XRTable).IsAssignableFrom(obj.GetType)
                            Dim Table As XRTable = DirectCast(obj, XRTable)
                            If Table.Rows.Count = 1 Then
                                Return Table.Rows.Item(0)
                            End If


                        Case GetType(XRTableCell).IsAssignableFrom(obj.GetType)
                            Dim Cell As XRTableCell = DirectCast(obj, XRTableCell)
                            Return Cell.Row


                    End Select
                End If
            End If
            Return Nothing
        End Get
    End Property

    Public Function GetActivePanel() As XRDesignPanel
        ' Nothing when no designer exists or no document is active, so callers must check the
        ' result.
        Return ReportDesigner1?.ActiveDesignPanel
    End Function

    Public Function GetActiveReport() As XtraReport
        Return GetActivePanel()?.Report
    End Function

#Region "Me:"


    Private Sub Me_LoadFirstRuntime(Sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime


        ' The last-files button is shown only when it holds a filename.
        Visiblen(BtnLastFiles.Filename <> "", BtnLastFiles)


        EnablenButtons()
        DoSetTextSelectionZusatz()


        Try
            ' Expects the field list two control levels down inside its dock panel; the menu
            ' service needs it to build its menus.
            Dim FieldList As XRDesignFieldList = CType(FieldListDockPanel1.Controls(0).Controls(0), XRDesignFieldList)

            ReportDesigner1.AddService(GetType(IMenuCreationService), New Services.TrMenuCreationService(ReportDesigner1, FieldList))
            ' In database mode a designer-wide command handler is added and the New, Open and Save
            ' As buttons are removed, since reports come from records.
            If LoadSaveTarget = En.LoadSaveTarget.Database Then
                ReportDesigner1.AddCommandHandler(New CommandHandlerDesigner(Me, ReportDesigner1))
                Remove_Items(BtnNewReport, BtnOpenFile, btnSaveAs)
            End If
            AddHandler GlobalEvents.CommandWithEventExecuted, AddressOf EhCommandExecuted


            SetCurrentDbReportInfo()
            DoSetTextSelectionZusatz()
            ' Any exception in this block skips the steps after it and shows nothing.
            ReportDesigner1.DataSourceWizardSettings.SqlWizardSettings.EnableCustomSql = GlobalSettings.EnableCustomSql
        Catch ex As Exception

        End Try


    End Sub
    Private Sub Me_LoadingFirstRuntime(Sender As Object, e As EventArgs) Handles Me.LoadingFirstRuntime
        ' Runs before the first load; on a machine that is not a development PC the whole rank
        ' page is emptied.
        DoAnpassenRank()
    End Sub

    Private Sub ReportDesigner1_DesignPanelLoaded(sender As Object, e As DevExpress.XtraReports.UserDesigner.DesignerLoadedEventArgs) Handles ReportDesigner1.DesignPanelLoaded

        Dim Panel As XRDesignPanel = DirectCast(sender, XRDesignPanel)

        ' Every newly loaded panel gets its own command handler, which knows the panel and the
        ' load/save target.
        ReportDesigner1.AddCommandHandler(New CommandHandlerPanel(Me, Panel, LoadSaveTarget))

        Fkt.ToolBox.mFktToolBox.Erzeuge_ToolBoxControls_ApplicationSqlDataSource(e)
        Fkt.ToolBox.mFktToolBox.Erzeuge_ToolBoxControls_DatabaseSubreport(e)
        Fkt.ToolBox.mFktToolBox.Erzeuge_ToolBoxControls_MailMergeLabel(e)
        Fkt.ToolBox.mFktToolBox.Erzeuge_ToolBoxControls_Aus_DLLs(e)
        Fkt.ToolBox.mFktToolBox.Erzeuge_ToolBoxControls_DxDataSources(e)

        Dim TabControl As ReportTabControl = DirectCast(e.DesignerHost.GetService(GetType(ReportTabControl)), ReportTabControl)
        ' Hooked per panel so each preview report is marked and announced globally together with
        ' the current database record.
        AddHandler TabControl.PreviewReportCreated, AddressOf EhPreviewReportCreated
    End Sub

    Private Sub EhPreviewReportCreated(Sender As Object, e As EventArgs)

        Dim TabControl As ReportTabControl = DirectCast(Sender, ReportTabControl)
        DesignerMarker.MarkReport(TabControl.PreviewReport)
        GlobalEvents.OnShowingReport(Me, FindForm, _Current_DrReport, TabControl.PreviewReport, True)

    End Sub

#End Region '      Me:

#Region "ShowOnDockPanel"

#End Region '      ShowOnDockPanel

#Region "RibbonControl1"

    Private Sub UcReportDesignerDatabase_VisibleFirstRuntimeAfter(Sender As Dx.Controls.Base.ucBaseDx, e As EventArgs) Handles Me.VisibleFirstRuntimeAfter

        If LoadSaveTarget = En.LoadSaveTarget.File Then
            BtnLastFiles.IsActiv = True
        End If

    End Sub

    Private Sub BtnLastFiles_ClickedLastFile(sender As Object, e As DorraLor.Components.LastFilesBarSubItem.ClickedLastFileEventArgs) Handles BtnLastFiles.ClickedLastFile

        ' Resolves the stored entry to a full path before testing it, so relative entries are
        ' checked where they actually point.
        Dim Filename As String = GetFullFilename(e.LastFileButton.LastFile.FullFilename)
        Select Case IO.File.Exists(Filename)
            Case True

                mFktDirekt.TrySub1(Of String)(Me, AddressOf DoLoadReportFromFile, Filename, True, Nothing)
            Case Else

                Dim strMessage As String = $"Datei '{Filename}' ist nicht vorhanden.{vbCrLf}Soll Sie aus der Liste entfernt werden?"
                ' A missing file is removed from the list only when the user answers Yes.
                Dim Result = MsgDxFrage(Me, strMessage)
                Select Case Result
                    Case Windows.Forms.DialogResult.Yes
                        BtnLastFiles.DoRemoveLastFile(Filename)
                End Select

        End Select
    End Sub

    Private Sub _Current_XrReport_SaveComponents(sender As Object, e As SaveComponentsEventArgs) Handles _Current_XrReport.SaveComponents

        ' Fires for the current report's save, keeping the last-files list in step with file
        ' saves.
        DoSetCurrentLastFile()
    End Sub
#End Region ' RibbonControl1

    Private Sub RibbonControl1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles RibbonControl1.ItemClick
        ' Every ribbon click is run through the same wrapper, so DoBarItemClick need not handle
        ' errors itself.
        mFktDirekt.TrySub1(Of ItemClickEventArgs)(Me, AddressOf DoBarItemClick, e, True, Nothing)

    End Sub

#Region "Current_XrReport:"
    Private Sub EhCommandExecuted(Sender As Object, e As GlobalEvents.CommandWithEventExecutedEventArgs)
        If e.XrDesigner Is ReportDesigner1 Then
        End If
    End Sub

#End Region ' Current_XrReport

#Region "ReportDesigner1:"

    Private Sub ReportDesigner1_AnyDocumentActivated(sender As Object, e As DocumentEventArgs) Handles ReportDesigner1.AnyDocumentActivated

        ' The current panel always follows the designer's active document.
        Current_XRDesignPanel = ReportDesigner1.ActiveDesignPanel
    End Sub

#End Region ' ReportDesigner1

#Region "Current_XRDesignPanel:"

    Private Sub Current_XRDesignPanel_Deactivated(sender As Object, e As EventArgs) Handles _Current_XRDesignPanel.Deactivated


        ' Losing focus alone keeps the current panel; it is cleared only when the panel has been
        ' removed from its parent, i.e. closed.
        If IsActiveDesignpanelOk = False Then
            Current_XRDesignPanel = Nothing
        End If


    End Sub

    Private Sub _Current_XRDesignPanel_ReportStateChanged(sender As Object, e As ReportStateEventArgs) Handles _Current_XRDesignPanel.ReportStateChanged
        EnablenButtonSave()

    End Sub

#End Region ' Current_XRDesignPanel:

#Region "_Current_DrReport:"

    Private Sub _Current_DrReport_Saved(sender As Object, e As EventArgs) Handles _Current_DrReport.Saved
        SetCurrentDbReportInfo()
    End Sub

#End Region '_Current_DrReport:

#Region "Alle_XRDesignPanel:"

    Private Sub XRDesignPanel_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _Current_XRDesignPanel.SelectionChanged
        EnablenButtonsLautSelection()
        DoSetTextSelectionZusatz()

        ' Both property grids show the selection of the current panel only.
        PgEigenschaften.SelectedObjects = Current_XRDesignPanel.GetSelectedComponents()
        PgEigenschaftenDx.SelectedObjects = Current_XRDesignPanel.GetSelectedComponents()


    End Sub


#End Region '      Alle_XRDesignPanel

#Region "Ribbon:"
    Private Sub BtnInfos_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnInfos.ItemClick
        Dim Form As New Forms.fShowInfos
        Form.ShowDialog(Me)

    End Sub

#End Region '      Ribbon

    Private Sub DoAnpassenRank()
        Dim IsDevPc As Boolean = FktPcInfo.IsDevPc
        If IsDevPc = False Then
            ' On ordinary machines every item of the rank page is removed.
            Remove_Alle_Items_Von_Page(pageRank, True)
        End If
    End Sub

    Private Sub DoBarItemClick(e As ItemClickEventArgs)

        ' Matches the clicked item by reference; items not listed here are ignored.
        Select Case True
            Case e.Item Is BtnTrConnection : DoAddTrSqlDataConnection()
            Case e.Item Is BtnGetDbSubReportSourceId : DoGetDbSubReportSourceId()

            Case e.Item Is btnTableCells : DoEditTableCells()
            Case e.Item Is btnRahmenTBGes : DO_RahmenTBGesamt()
            Case e.Item Is btnRahmenTBCells : DO_RahmenTBCells()


            Case e.Item Is btnTrImport : DoImport()
            Case e.Item Is btnTrExport : DoExport()
            Case e.Item Is btnTrXml : DoShowXML()
        End Select


    End Sub
    Private Sub DO_RahmenTBGesamt()
        Tools.Reports.DO_RahmenTBGesamt(GetActivePanel)
    End Sub
    Private Sub DO_RahmenTBCells()
        Tools.Reports.DO_RahmenTBCells(GetActivePanel)
    End Sub
    Private Sub DoEditTableCells()

        Dim Row = SelectedTableRow
        ' Without a resolvable row, as described for SelectedTableRow, nothing opens.
        If Row Is Nothing Then Exit Sub

        Dim Form As New Forms.fSpaltenbreiten With {.XRTableRow = Row}
        Form.ShowDialog(Me)
        Form.Dispose()

    End Sub

    Private Sub DoShowXML()

        Dim Form As New Forms.fXML With {.XrReport = GetActiveReport()}

        ' Nothing changes until the form raises Uebernommen with the edited text.
        AddHandler Form.Uebernommen, AddressOf EH_Uebernommen
        Form.ShowDialog(Me)
    End Sub
    Private Sub EH_Uebernommen(Sender As Forms.fXML, e As Forms.fXML.eUebernommen)

        Dim NewReport As XtraReport = Fkt.Reports.mFktReports.GetDefaultReport
        ' The edited text is parsed into a fresh default report, showing errors in a message
        ' instead of throwing.
        Fkt.Reports.mFktReports.LoadLayoutFromString(NewReport, e.Text, e.ModeLoadSave, ModeErrorShow.ShowMsg)
        Dim DesignPanel As XRDesignPanel = GetActivePanel()
        DesignPanel.CloseReport()
        ' The active panel's report is replaced in place, so the panel keeps its Tag and its
        ' database record.
        DesignPanel.OpenReport(NewReport)
        ' Marked Changed so the save button becomes enabled for the replaced layout.
        DesignPanel.ReportState = ReportState.Changed
        ' Reassigning the same panel rebinds _Current_XrReport to the new report and refreshes all
        ' button states.
        Current_XRDesignPanel = DesignPanel
        mFktDirekt.MsgDX(Me, $"Übernommen ({e.ModeLoadSave.ToString})", MessageBoxIcon.Asterisk, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)

    End Sub

    Private Sub DoImport()

        Dim NewReport As XtraReport = Fkt.Reports.mFktReports.GetDefaultReport()
        Dim FileChosen = Fkt.Reports.mFktReports.ImportFile(Me, NewReport)
        ' The panel is replaced only when the user actually chose a file.
        If FileChosen = True Then
            Dim DesignPanel As XRDesignPanel = GetActivePanel()
            DesignPanel.CloseReport()
            DesignPanel.OpenReport(NewReport)
            DesignPanel.ReportState = ReportState.Changed
            Current_XRDesignPanel = DesignPanel

            mFktDirekt.MsgDX(Me, "Importiert.", MessageBoxIcon.Asterisk, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
        End If


    End Sub
    Private Sub DoExport()

        Dim Report As XtraReport = GetActiveReport()
        Fkt.Reports.mFktReports.ExportToFile(Me, Report)


    End Sub

    Private Sub DoAddTrSqlDataConnection()

        Dim XrReport = GetActiveReport()
        If XrReport Is Nothing Then Exit Sub

        Dim Container As ComponentModel.IContainer = XrReport.Container
        ' The data source is created in the report's container so it appears as a component in the
        ' designer.
        Dim DataSource As New ApplicationSqlDataSource(Container)
        ' An existing data source is never replaced; the new source is assigned only when the
        ' report has none.
        If XrReport.DataSource Is Nothing Then
            XrReport.BeginUpdate()
            XrReport.DataSource = DataSource
            XrReport.EndUpdate()

            ' The grids are refreshed so the new data source appears without a new selection.
            PropertyGridDockPanel1.Refresh()
            FieldListDockPanel1.Refresh()

        End If

    End Sub

    Private Sub DoGetDbSubReportSourceId()

        Dim SelectedSubReport = GetSelectedDbSubReport

        If SelectedSubReport Is Nothing Then Exit Sub

        ' The dialog starts with the subreport's current id; the value is written back only when
        ' the user confirms.
        Dim Form As New Forms.fGetSubReportIdValue With {.DatabaseReportId = SelectedSubReport.DatabaseReportId}
        Form.ShowDialog(Me)
        If Form.Uebernommen Then
            SelectedSubReport.DatabaseReportId = Form.DatabaseReportId
            PropertyGridDockPanel1.Refresh()
        End If
        Form.Dispose()

    End Sub


    ''' <summary>
    ''' Enabled/ReadOnly der Menü.. 
    ''' </summary>
    Private Sub EnablenButtons()

        ' EnablenButtonSave runs last, so the save state reflects the final panel state.
        EnablenButtonsDataSource()

        EnablenButtonsLautSelection()
        EnablenButtonsPanel()

        EnablenButtonSave()

    End Sub

    Private Sub EnablenButtonSave()

        Dim Value As Boolean = False

        ' Save is enabled only for a live panel whose state is neither Opened nor Saved, e.g.
        ' Changed after an edit.
        Select Case IsActiveDesignpanelOk
            Case True

                Select Case Current_XRDesignPanel.ReportState
                    Case ReportState.Opened, ReportState.Saved

                    Case Else
                        Value = True
                End Select
        End Select
        BtnSave.Enabled = Value

        SetCurrentDbReportInfo()


    End Sub
    Private Sub EnablenButtonsDataSource()


        Dim ValueValid As Boolean = IsActiveDesignpanelOk
        ' Adding a connection needs a live current panel.
        BtnTrConnection.Enabled = ValueValid


    End Sub


End Class
End Namespace
