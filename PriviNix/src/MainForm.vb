Imports CutOptiOnlineObjects
Imports DevExpress.Xpo
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Xpo.Interfaces
Imports DorraLor.Xpo.WinForms.Forms
Imports DorviNix.Actions
Imports DorviNix.Controls
Imports DorviNix.Forms
Imports DorviNix.Helpers
Imports PriviNixDatabase.CutOptiData
Imports RensaBex.OptiObjects

''' <summary>
''' The program's main window: a command for each job of the program.
''' </summary>
Public Class MainForm
    Inherits DorraLor.Dx.Forms.fBaseDx

    ''' <summary>
    ''' AddCommand creates a top item the first time its text is used, so the menus appear in the
    ''' order of their first command, and PackageChoice is appended after all of them.
    ''' </summary>
    Private ReadOnly Menu As New MenuStrip
    ''' <summary>
    ''' Initialised in New between BeginInit and EndInit, after all pages exist, and keyed by the
    ''' form's Name, which is set before that.
    ''' </summary>
    Public ReadOnly Layouts As New DorraLor.AutoLayoutProvider.AutoLayoutProvider

    ''' <summary>
    ''' The client area: the project's lists and the result views, each on a page.
    ''' </summary>
    Private ReadOnly Pages As New TabControl With {.Name = "Pages", .Dock = DockStyle.Fill}
    ''' <summary>
    ''' Created by AddList in New; ShowProject binds them to the project's materials, blanks and
    ''' cuts.
    ''' </summary>
    Private ReadOnly MaterialsView, BlancsView, CutsView As GridView
    ''' <summary>
    ''' ShowProject gives every result view the calculated project; ShowPackage also hands the
    ''' chosen package to Detail (by Id), Snips and Positions.
    ''' </summary>
    Private ReadOnly Overview As New UcPackagesUebersicht, Detail As New UcPackagesDetail, Tree As New UcOptiTree
    Private ReadOnly UsedBlancs As New UcOptiListUsedBlancs, NotUsedCuts As New UcOptiListNotUsedCuts
    Private ReadOnly Rests As New UcOptiListRests With {.RestSource = UcOptiListRests.RestSourceEnum.Result}
    Private ReadOnly Snips As New UcOptiListSnips, Positions As New UcOptiListCutPositions

    ''' <summary>
    ''' Chooses the package the detail view, the package lists, the DXF export and the labels work on.
    ''' </summary>
    Private ReadOnly PackageChoice As New ToolStripComboBox With {.Name = "PackageChoice", .DropDownStyle = ComboBoxStyle.DropDownList, .ToolTipText = "Packmuster"}

    ''' <summary>
    ''' The program's database and its session; setting it loads the settings stored there.
    ''' </summary>
    Public Property Database As ProgramDatabase
        Get
            Return _Database
        End Get
        Set(value As ProgramDatabase)
            ' The field is assigned before LoadSettings because LoadSettings reads through
            ' Database.Session.
            _Database = value
            LoadSettings()
            ' The project gets its own deep copy, so editing the project's parameters leaves the
            ' stored settings object unchanged.
            Project.Source.Parameter = Settings.Parameter.Parameter.CloneDeepOfT(Of Parameter)()
        End Set
    End Property
    Private _Database As ProgramDatabase

    ''' <summary>
    ''' The settings of import, calculation, drawing, DXF export and labels.
    ''' </summary>
    Public Property Settings As ProgramSettings

    ''' <summary>
    ''' The current project: what was imported, its calculation and result.
    ''' </summary>
    Public Property Project As New OptiOnlineProject

    ''' <summary>
    ''' The query the query commands work on, as XML.
    ''' </summary>
    Public Property QueryXml As String = ""

    ''' <summary>
    ''' Database is still unset while the window is built, so every command and row list reads it
    ''' only when used, after Program has assigned it.
    ''' </summary>
    Public Sub New()
        Layouts.BeginInit()
        Text = "PriviNix"
        Name = "MainForm"
        StartPosition = FormStartPosition.Manual
        Bounds = New Rectangle(40, 40, 1000, 700)
        MainMenuStrip = Menu
        ' Pages is added before Menu: docking handles the last added control first, so the menu
        ' takes the top edge and Pages fills what is left.
        Controls.Add(Pages)
        Controls.Add(Menu)
        MaterialsView = AddList(Of OptiOnlineMaterial)("Materialien")
        BlancsView = AddList(Of OptiOnlineSourceBlanc)("Rohlinge")
        CutsView = AddList(Of OptiOnlineSourceCut)("Zuschnitte")
        AddPage("Übersicht", Overview) : AddPage("Packmuster", Detail) : AddPage("Baum", Tree)
        AddPage("Verwendete Rohlinge", UsedBlancs) : AddPage("Nicht verwendete Zuschnitte", NotUsedCuts) : AddPage("Reste", Rests)
        AddPage("Schnitte", Snips) : AddPage("Positionen", Positions)
        ' Set only after all pages are added, just before EndInit closes the initialisation
        ' started at the top.
        Layouts.ContainerControl = Me
        Layouts.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout(Name, True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Key, "Hauptfenster", True))
        Layouts.EndInit()
        ' The menus appear in the order of their first use: Projekt, Ausgabe, Etiketten, Berichte,
        ' Einstellungen, Datenbank.
        AddCommand("Projekt", "Importvorlagen", AddressOf ShowImportTemplates)
        AddCommand("Projekt", "Importieren", AddressOf ShowImport)
        AddCommand("Projekt", "Materialien aus Bibliothek", AddressOf ShowLibrary)
        AddCommand("Projekt", "Berechnungsparameter", AddressOf ShowCalcSettings)
        AddCommand("Projekt", "Berechnen", AddressOf DoCalculate)
        AddCommand("Ausgabe", "DXF-Export", AddressOf ShowDxfExport)
        AddCommand("Ausgabe", "Platzhalter", Sub() Call New ErsetzTexteForm().ShowDialog(Me))
        ' Labels() is built anew on each click, so the list follows the package chosen at that
        ' moment.
        AddCommand("Etiketten", "Zuschnitte", Sub() DorraLor.Dx.Forms.fShowDataEndUser.DoShowDataSource(Me, Labels().GetResultCutLabelList))
        AddCommand("Etiketten", "Reste", Sub() DorraLor.Dx.Forms.fShowDataEndUser.DoShowDataSource(Me, Labels().GetRestLabelList))
        ' Must come after the fixed Etiketten commands: AddRows counts the items already there as
        ' fixed and needs the menu to exist.
        AddRows("Etiketten", Function() New XPCollection(Of LabelReport)(Database.Session).Where(Function(r) r.ShowInCombo).
                    Select(Function(r) (r.LabelName, CType(Sub() PrintLabels(r), Action))))
        AddCommand("Berichte", "Designer (Datei)", Sub() NewReport(Of PriviNixReports.ReportDesigner)().DoShowDesigner(True))
        AddCommand("Berichte", "Designer (Datenbank)", AddressOf ShowReportDesignerDatabase)
        ' A null ShowInMenu counts as not shown; the rows are listed in MenuPosition order.
        AddRows("Berichte", Function() New XPCollection(Of MenueReport)(Database.Session).Where(Function(r) r.ShowInMenu.GetValueOrDefault).
                    OrderBy(Function(r) r.MenuPosition).Select(Function(r) (r.MenuText, CType(Sub() ShowReport(r), Action))))
        AddCommand("Einstellungen", "Zeichnen", Sub() EditSettings(Of DorviNix.Settings.SettingsDraw)("Zeichnen"))
        AddCommand("Einstellungen", "Formate", Sub() EditSettings(Of DorviNix.SettingsFormate)("Formate"))
        AddCommand("Einstellungen", "Etiketten", Sub() EditSettings(Of DorviNix.SettingsEtiketten)("Etiketten"))
        AddCommand("Einstellungen", "Bibliothek", Sub() EditSettings(Of DorviNix.Settings.SettingsLibrary)("Bibliothek"))
        AddCommand("Datenbank", "Verbindungen", AddressOf ShowConnections)
        AddCommand("Datenbank", "Basisdaten", AddressOf ShowBasisData)
        AddCommand("Datenbank", "Abfrage entwerfen", AddressOf ShowQueryDesigner)
        AddCommand("Datenbank", "Abfrage als XML", AddressOf ShowQueryXml)
        AddCommand("Datenbank", "Nicht genutzte Spalten", AddressOf ShowNotUsedFields)
        Menu.Items.Add(PackageChoice)
        ' Every change of the choice, including the one ShowProject makes, updates the package
        ' views.
        AddHandler PackageChoice.SelectedIndexChanged, Sub() ShowPackage()
    End Sub

    ''' <summary>
    ''' Looks up the top item by its text and creates it on first use; the same command text added
    ''' twice gives two items.
    ''' </summary>
    Private Sub AddCommand(MenuText As String, CommandText As String, Command As Action)
        Dim Top = Menu.Items.OfType(Of ToolStripMenuItem).FirstOrDefault(Function(x) x.Text = MenuText)
        If Top Is Nothing Then
            Top = New ToolStripMenuItem(MenuText)
            Menu.Items.Add(Top)
        End If
        Top.DropDownItems.Add(CommandText, Nothing, Sub() DorraLor.FktTry.TrySub(Me, Command))
    End Sub

    ''' <summary>
    ''' Commands of the menu that stand for database rows: listed anew each time the menu opens.
    ''' </summary>
    Private Sub AddRows(MenuText As String, Rows As Func(Of IEnumerable(Of (Text As String, Command As Action))))
        ' First throws when no top item has this text yet, so the fixed commands must be added
        ' before.
        Dim Top = Menu.Items.OfType(Of ToolStripMenuItem).First(Function(x) x.Text = MenuText)
        ' Items below this count stay. For example, with the two fixed label commands Fixed is 2,
        ' and each opening removes the items from index 2 on and adds the rows again.
        Dim Fixed = Top.DropDownItems.Count
        AddHandler Top.DropDownOpening, Sub()
                                            While Top.DropDownItems.Count > Fixed
                                                Top.DropDownItems.RemoveAt(Fixed)
                                            End While
                                            ' Rows is queried on every opening, so database rows
                                            ' added or hidden since then show up; AddCommand finds
                                            ' this same top item.
                                            For Each Row In Rows()
                                                AddCommand(MenuText, Row.Text, Row.Command)
                                            Next
                                        End Sub
    End Sub

    Private Sub AddPage(Text As String, View As Control)
        View.Dock = DockStyle.Fill
        Dim Page As New TabPage(Text) With {.Name = Text}
        Page.Controls.Add(View)
        Pages.TabPages.Add(Page)
    End Sub

    Private Function AddList(Of T)(Text As String) As GridView
        Dim Grid As New GridControl With {.Name = Text}
        ' A new GridControl's MainView is a GridView; its columns come from the column infos of T.
        Dim View = DirectCast(Grid.MainView, GridView)
        DorraLor.Dx.FktColumnInfoGridView.PopulateGridColumnsFromColumnInfos(Of T)(View)
        AddPage(Text, Grid)
        Return View
    End Function

    ''' <summary>
    ''' Shows the current project in the lists and its result in the views; the first package
    ''' becomes the current one.
    ''' </summary>
    Public Sub ShowProject()
        ' CObj on the first tuple makes Item2 of type Object, so materials, blanks and cuts, which
        ' have different collection types, fit in one array.
        For Each x In {(MaterialsView, CObj(Project.Source.Materials)), (BlancsView, Project.Source.Blancs), (CutsView, Project.Source.Cuts)}
            x.Item1.GridControl.DataSource = x.Item2
            ' Refreshing after the assignment shows the current contents even when the same
            ' collection was bound before.
            x.Item1.GridControl.RefreshDataSource()
        Next
        For Each View As DorviNix.Controls.Base.UcBaseProject In {Overview, Detail, Tree, UsedBlancs, NotUsedCuts, Rests, Snips, Positions}
            View.Project = Project.CalcProject
        Next
        ' Clearing sets SelectedIndex to -1, so without a result CurrentPackage returns Nothing.
        PackageChoice.Items.Clear()
        If Project.HasResult Then
            ' Item i stands for Packages(i), and CurrentPackage relies on that order; the Id is
            ' only the shown text, e.g. "PM 5".
            PackageChoice.Items.AddRange(Project.CalcProject.Result.Packages.Select(Function(p) CObj($"PM {p.Id}")).ToArray)
            ' Selecting index 0 raises SelectedIndexChanged, which already calls ShowPackage.
            If PackageChoice.Items.Count > 0 Then PackageChoice.SelectedIndex = 0
        End If
        ' Still needed when no item was selected, so that the package views are cleared.
        ShowPackage()
    End Sub

    Public ReadOnly Property CurrentPackage As Package
        Get
            ' Nothing when no item is chosen or the project has no result.
            If PackageChoice.SelectedIndex < 0 OrElse Not Project.HasResult Then Return Nothing
            Return Project.CalcProject.Result.Packages(PackageChoice.SelectedIndex)
        End Get
    End Property

    Private Sub ShowPackage()
        ' With no package chosen, Detail gets -1 and the other two views get Nothing.
        Detail.PackageId = If(CurrentPackage?.Id, -1)
        Snips.Package = CurrentPackage
        Positions.Package = CurrentPackage
    End Sub

    Public Sub ShowImportTemplates()
        Using Form As New ImportVorlageForm(Database.Session)
            Form.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Imports with a template (text or database source) into the project or into the library.
    ''' </summary>
    Public Sub ShowImport()
        ' The form is given the current Project itself and the stored import options.
        Using Form As New ImportForm(Database.Session, Settings.Import, Project)
            AddHandler Form.ActionStep2, AddressOf ImportStep
            AddHandler Form.NeedNewMaterialInfo, AddressOf NewMaterialFromLibrary
            AddHandler Form.NeedToSaveImportesDatabaseRows, AddressOf SaveImportedLibraryRow
            ' A clone is stored, so later changes in the still open form do not alter the saved
            ' options.
            AddHandler Form.ClickedSaveOptionsToDefault, Sub()
                                                             Settings.Import = Form.Options.Clone(Of OptionsImport)()
                                                             Settings.Save(Settings.Import)
                                                         End Sub
            Form.ShowDialog(Me)
        End Using
        ' Runs whatever the dialog outcome, since the form was given Project itself.
        ShowProject()
    End Sub

    ''' <summary>
    ''' Imported blanks and cuts come without Ids (-1): they get the next free ones.
    ''' </summary>
    Private Sub ImportStep(sender As Object, e As ImportStep2.ActionStep2EventArgs)
        ' Ids are set only once the import has finished and produced a project.
        If e.Action = ImportStep2.ActionStep2Enum.ImportFinished AndAlso e.CurrentValues.Project IsNot Nothing Then
            RensaBex.FktOptiObjects.CheckAndSetSourceItemIds(e.CurrentValues.Project.Source.Blancs)
            RensaBex.FktOptiObjects.CheckAndSetSourceItemIds(e.CurrentValues.Project.Source.Cuts)
        End If
    End Sub

    ''' <summary>
    ''' A material the import creates in the project takes its type and cut width from the library.
    ''' </summary>
    Private Sub NewMaterialFromLibrary(sender As Object, e As ImportStep2.NeedNewMaterialInfoEventArgs)
        ' Looked up by key; without a library row the material keeps the values the import gave
        ' it.
        Dim Row = MaterialDb.GetRowForMaterialKey(Database.Session, e.NewMaterial.Key)
        If Row IsNot Nothing Then
            e.NewMaterial.Dimension = Row.Dimension
            e.NewMaterial.CutWidth = Row.CutWidth
        End If
    End Sub

    ''' <summary>
    ''' An imported library row is saved into the program's database unless the library has it.
    ''' </summary>
    Private Sub SaveImportedLibraryRow(sender As Object, e As ImportStep2.NeedToSaveImportesDatabaseRowsEventArgs)
        ' If the row's type lacks ICheckRowExistInDatabase, the whole test is Nothing and the row
        ' is saved; otherwise a non-Nothing answer means it exists and is skipped.
        If TryCast(e.CurrentImportedRow, ICheckRowExistInDatabase)?.CheckRowExistInDatabase(Database.Session, e.CurrentImportedRow) IsNot Nothing Then
            e.SaveResult = ImportStep2.NeedToSaveImportesDatabaseRowsEventArgs.SaveResultEnum.NotSaved
        Else
            ' The row is cloned into the program's session before saving, so the stored object
            ' belongs to Database.Session.
            CType(New DorraLor.Xpo.Helpers.CloneHelper(Database.Session, False).Clone(e.CurrentImportedRow), XPBaseObject).Save()
            e.SaveResult = ImportStep2.NeedToSaveImportesDatabaseRowsEventArgs.SaveResultEnum.Saved
        End If
    End Sub

    Public Sub ShowLibrary()
        ' The helper works on the materials view and the project; ShowProject then rebinds the
        ' lists.
        Call New MaterialFromDatabaseHelper(MaterialsView, Project, Database.Session).DoFromDb()
        ShowProject()
    End Sub

    ''' <summary>
    ''' The calculation parameters: edited on a copy, saved into the project and the settings.
    ''' </summary>
    Public Sub ShowCalcSettings()
        Dim Edit As New ucSettingsCalc
        ' Every action is marked handled, including types not listed here.
        AddHandler Edit.Action, Sub(s, e)
                                    Select Case e.ActionType
                                        ' The editor gets a copy of the project's parameters, so
                                        ' unsaved edits never reach the project.
                                        Case ActionTypeEnum.ClickedNeedCurrentSavedValue : Edit.CalcParameter = Project.Source.Parameter.CloneDeepOfT(Of Parameter)()
                                        Case ActionTypeEnum.ClickedNeedDefault : Edit.CalcParameter = New Parameter
                                        Case ActionTypeEnum.ClickedSave
                                            ' The project and the settings each get their own deep
                                            ' copy, so neither shares an object with the editor or
                                            ' with the other.
                                            Project.Source.Parameter = Edit.CalcParameter.CloneDeepOfT(Of Parameter)()
                                            Settings.Parameter.Parameter = Edit.CalcParameter.CloneDeepOfT(Of Parameter)()
                                            Settings.Save(Settings.Parameter)
                                    End Select
                                    e.Handled = True
                                End Sub
        ' The object DoShow returns is disposed right after the call.
        DorraLor.Dx.Forms.fShow1Control.DoShow(Me, "Berechnungsparameter", Nothing, Edit).Dispose()
    End Sub

    Public Sub ShowDxfExport()
        Using Form As New ExportDxfForm
            ' The form edits a clone; only its Action event copies the result back and stores it.
            Form.ArgsIn.SettingsExportDxf = Settings.ExportDxf.Clone
            Form.ArgsIn.OptiOnlineProject = Project
            Form.ArgsIn.ReplacePaths = New DorraLor.Helpers.ReplaceValueList
            ' Replacement pair for paths: DorraLor.Co.AppDataPath becomes the database folder.
            Form.ArgsIn.ReplacePaths.Add(DorraLor.Co.AppDataPath, Database.Folder)
            Form.ArgsIn.CurrentPackage = CurrentPackage
            AddHandler Form.Action, Sub()
                                        Settings.ExportDxf = Form.ArgsIn.SettingsExportDxf.Clone
                                        Settings.Save(Settings.ExportDxf)
                                    End Sub
            Form.ShowDialog(Me)
        End Using
    End Sub

    Private Sub LoadSettings()
        ' Every settings object is read anew from the database; only Overview and Detail take the
        ' drawing settings here.
        Settings = New ProgramSettings(Database.Session)
        Overview.SettingsDraw = Settings.Draw
        Detail.SettingsDraw = Settings.Draw
    End Sub

    ''' <summary>
    ''' Edits the stored settings of that class; OK saves them and they apply from then on.
    ''' </summary>
    Private Sub EditSettings(Of T As New)(Caption As String)
        ' A fresh object from the stored row, not the one in Settings, so cancelling leaves
        ' Settings as it was.
        Dim Edit = Settings.Load(Of T)()
        If DorraLor.WinForms.Forms.fShowProps.Show_Props(Edit, Me, Caption, True) Then
            Settings.Save(Edit)
            ' Rereads all settings so the views see the saved values; the project's parameters are
            ' not reset here, only in the Database setter.
            LoadSettings()
        End If
    End Sub

    ''' <summary>
    ''' The label rows of the calculated project, as the label settings say.
    ''' </summary>
    Public Function Labels() As EtikettenErmittelnArgumentsCurrent
        ' A new object on each call, taking the package chosen at that moment.
        Return New EtikettenErmittelnArgumentsCurrent With {.OptiOnlineProject = Project, .CurrentPackage = CurrentPackage, .Args = Settings.Etiketten.OptionenErmitteln}
    End Function

    ''' <summary>
    ''' Prints the label rows of the calculated project with the layout of the label report: cut or
    ''' rest labels as its type says, on the page and margins of its label format.
    ''' </summary>
    Public Sub PrintLabels(Row As LabelReport)
        ' A layout that cannot be read throws instead of giving an empty report.
        Dim Report = DorraLor.Reports.Tools.Reports.GetXtraReportFromXml(Row.ReportLayoutXml, DorraLor.En.ModeError.ThrowError)
        ' Fill gets the LabelReport being filled as its sender and adds the cut and rest label
        ' rows; each Labels() call builds its arguments anew.
        Dim Fill As EventHandler = Sub(s, e)
                                       DirectCast(s, CutOptiOnlineObjects.Reports.LabelReport).ResultCutList.AddRange(Labels().GetResultCutLabelList)
                                       DirectCast(s, CutOptiOnlineObjects.Reports.LabelReport).ResultRestList.AddRange(Labels().GetRestLabelList)
                                   End Sub
        ' The handler is on a shared event and is attached only while the data source below is
        ' created; Finally removes it, even when creation throws, so no other LabelReport receives
        ' this project's rows.
        AddHandler CutOptiOnlineObjects.Reports.LabelReport.NeedLabelReportData, Fill
        Try
            Report.DataSource = New CutOptiOnlineObjects.Reports.LabelReport
        Finally
            RemoveHandler CutOptiOnlineObjects.Reports.LabelReport.NeedLabelReportData, Fill
        End Try
        ' Rest labels bind to the rest list; every other label type binds to the cut list.
        Report.DataMember = If(Row.TypLabel = PriviNixDatabase.En.TypLabelEnum.Rest, "ResultRestList", "ResultCutList")
        ' Without a label format, the page settings stored in the layout stay.
        If Row.LabelFormat IsNot Nothing Then
            With Row.LabelFormat
                ' The unit is tenths of a millimetre, so the _mm10 values are used as they are:
                ' 2100 means 210 mm.
                Report.ReportUnit = DevExpress.XtraReports.UI.ReportUnit.TenthsOfAMillimeter
                Report.PaperKind = Printing.PaperKind.Custom
                Report.PageWidth = .Page_Width_mm10
                Report.PageHeight = .Page_Height_mm10
                Report.Margins = New Printing.Margins(.Border_Left_mm10, .Border_Right_mm10, .Border_Top_mm10, .Border_Bottom_mm10)
            End With
        End If
        ' Helper stays alive until the preview closes, because the reports ask it their questions
        ' while it lives.
        Using Helper = NewReport(Of PriviNixReports.ReportBase)(), Tool As New DevExpress.XtraReports.UI.ReportPrintTool(Report, True)
            Tool.PreviewForm.Text = $"Etiketten - {Row.LabelName}"
            Tool.ShowPreviewDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' A report helper that, while it lives, answers the reports' questions with the current project,
    ''' the settings and the program's database.
    ''' </summary>
    Private Function NewReport(Of T As {PriviNixReports.ReportBase, New})() As T
        Dim Report As New T With {.Owner = Me, .FormText = Text, .OptiOnlineProject = Project, .SettingsDraw = Settings.Draw, .UnitFormats = Settings.Formate.UnitFormats}
        ' The report connection named by DataKey points at the program's database.
        Report.ConnectionStringColl(ProgramDatabase.DataKey) = Database.ConnectionString
        Dim Designer = TryCast(Report, PriviNixReports.ReportDesigner)
        ' Only the designer gets a list of last used files, kept in the database folder.
        If Designer IsNot Nothing Then Designer.FilenameLastFilesReports = IO.Path.Combine(Database.Folder, "BerichteZuletzt.xml")
        Return Report
    End Function

    ''' <summary>
    ''' A report of the menu, filled from the current project: previewed, or exported to CSV in the
    ''' CSV format of the settings.
    ''' </summary>
    Public Sub ShowReport(Row As MenueReport)
        Using Viewer = NewReport(Of PriviNixReports.ReportViewer)()
            Viewer.Filename = Row.Filename
            Viewer.CurrentProject = Project
            If Row.TypMenuReport = PriviNixDatabase.En.TypMenuReportEnum.ExportCsv Then
                Dim Csv = Settings.Formate.CsvFormat
                ' Encoding.GetEncoding throws when the settings name an unknown encoding, which
                ' stops the export.
                Viewer.DoExportCsv(New DevExpress.XtraPrinting.CsvExportOptions With {.Separator = Csv.Separator, .Encoding = System.Text.Encoding.GetEncoding(Csv.EncodingName), .QuoteStringsWithSeparators = Csv.QuoteStringsWithSeparators})
            Else
                Viewer.DoShowPreview()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The report designer on the reports stored in the program's database (tbReports).
    ''' </summary>
    Public Sub ShowReportDesignerDatabase()
        ' The helper lives while the designer is open, so reports opened there get the project and
        ' the database.
        Using Helper = NewReport(Of PriviNixReports.ReportBase)(), Form As New DorraLor.Reports.DesignerDatabase.fReportDesignerDatabase With {.Text = "Berichte"}
            Form.ShowDialog(Me)
        End Using
    End Sub

    Public Sub ShowConnections()
        Using Form As New fEditConnectionsXpo
            Form.UcEditConnectionsXpo1.ConnectionInfo.ConnectionString = Database.ConnectionString
            Form.ShowDialog(Me)
        End Using
    End Sub

    Public Sub ShowBasisData()
        ' This local Tree hides the form's Tree field within this method.
        Dim Tree As New DorraLor.Dx.Controls.ucBasisDataTree With {.Dock = DockStyle.Fill}
        AddHandler Tree.LoadingGroups, Sub(s, e)
                                           ' One group for the basis data; the types with
                                           ' attributes are searched for in the assembly of
                                           ' MaterialDb.
                                           e.Groups.Add(New DorraLor.Dx.Controls.ucBasisDataTree.Group(PriviNixDatabase.BasisDataConstants.BasisDataGroupBasisdata, "Basisdaten", "", Nothing))
                                           e.AssemblyWithAttributs.Add(GetType(MaterialDb).Assembly)
                                       End Sub
        AddHandler Tree.ControlCreating, Sub(s, e)
                                             ' A generic list and editor is used only when no
                                             ' other handler supplied a control.
                                             If e.Control Is Nothing Then e.Control = New DorraLor.Dx.Controls.ucListAndEditorBase With {.RowType = e.ItemWithAtt.ItemType}
                                         End Sub
        DorraLor.Dx.Forms.fShow1Control.DoShow(Me, "Basisdaten", Nothing, Tree)
    End Sub

    Public Sub ShowQueryDesigner()
        Using Form As New fQueryDesigner
            Form.UcQueryDesigner1.ConnectionString = Database.ConnectionString
            Form.UcQueryDesigner1.QueryString = QueryXml
            Form.ShowDialog(Me)
            ' The query is read back however the dialog was closed.
            QueryXml = Form.UcQueryDesigner1.QueryString
        End Using
    End Sub

    Public Sub ShowQueryXml()
        Using Form As New fSqlSelectXml With {.DbQueryXml = QueryXml}
            Form.ShowDialog(Me)
            ' Kept only when the form reports the XML as taken over.
            If Form.resUebernommen Then QueryXml = Form.DbQueryXml
        End Using
    End Sub

    Public Sub ShowNotUsedFields()
        Using Form As New DorraLor.Forms.CheckNotUsedFieldsInDbForm With {
                .ConnectionString = Database.ConnectionString,
                .TypesWithAssemblies = {GetType(MaterialDb), GetType(DorraLor.Xpo.Daten.tbConnections)},
                .NamespaceParts = {"PriviNixDatabase", "DorraLor.Xpo"}}
            Form.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Calculates the current project (bars and sheets), keeps the result in it and shows it.
    ''' </summary>
    Public Sub DoCalculate()
        ' Info values are set and the elements checked before the source is converted, so the
        ' conversion works on the checked source.
        Project.Source.SetInfoValues_RoZu()
        Project.Source.CheckValidElements()
        Dim CalcProject As New RensaBex.OptiObjects.Project With {.Source = Project.Source.ToCalcSource()}
        TordaLio.Calculation.DoCalculate(New Factory, CalcProject)
        ' CalcProject is replaced only after the calculation returns, so an exception leaves the
        ' previous result in the project and on screen.
        Project.CalcProject = CalcProject
        ShowProject()
    End Sub

End Class
