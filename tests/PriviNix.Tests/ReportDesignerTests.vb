Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.IO
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports DevExpress.DataAccess.ObjectBinding
Imports DevExpress.XtraReports.UI
Imports DorraLor.Reports.DesignerDatabase
Imports PriviNix
Imports Xunit

''' <summary>Reports made in the report designer, saved to a file or to the program's database and opened again.</summary>
Partial Public Class ProjectJobsTests

    ''' <summary>Adds a label from the designer's toolbox and types its text, as in the property grid.</summary>
    Private Shared Sub AddLabel(F As Form, Designer As UcReportDesignerDatabase, Text$)
        ' The code relies on the newly added label being the only selected component afterwards;
        ' Single throws if the selection holds none or several, and the test then fails here.
        AddFromToolbox(F, "XRLabel")
        Dim Label = Designer.GetActivePanel.GetSelectedComponents.Single
        ' The text is set through the component's PropertyDescriptor, the same path a property
        ' grid edit takes, not by assigning Label.Text directly.
        TypeDescriptor.GetProperties(Label)("Text").SetValue(Label, Text)
    End Sub
    ''' <summary>Double-clicks the toolbox entry that reads Entry: a control goes into the report, a data source becomes its data source.</summary>
    Private Shared Sub AddFromToolbox(F As Form, Entry$)
        ' The form must hold exactly one ListBox, the toolbox; Single throws otherwise.
        Dim Box = AllControls(F).OfType(Of ListBox).Single
        ' Entries are matched by their ToString; if none reads Entry, FindIndex gives -1, which
        ' clears the selection, so the double-click that follows has no selected entry.
        Box.SelectedIndex = Box.Items.Cast(Of Object).ToList.FindIndex(Function(x) x.ToString = Entry)
        ' OnDoubleClick is protected, so it is invoked through reflection on Control; this raises
        ' DoubleClick on the selected entry without needing mouse input.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Box, {EventArgs.Empty})
    End Sub
    ''' <summary>
    ''' Collects the Text of each XRLabel held directly by a band, in band order; labels nested in
    ''' panels or tables are missed, since only each band's own Controls are searched.
    ''' </summary>
    Private Shared Function Labels(Report As XtraReport) As String()
        Return Report.Bands.SelectMany(Function(b) b.Controls.OfType(Of XRLabel)).Select(Function(l) l.Text).ToArray
    End Function

    <Fact>
    Public Sub ReportMadeInTheFileDesignerIsSavedToAFileAndOpensAgainFromTheLastFiles()
        ' Reopened is filled inside the second callback and checked only after the Using block has
        ' disposed the main window.
        Dim Repx = Path.Combine(Dir, "Liste.repx"), Reopened As String() = Nothing
        Using Main = Start()
            Run(Main, "Berichte", "Designer (Datei)",
                Sub(F)
                    Press(F, "BtnNewReport")
                    AddLabel(F, DirectCast(F, fReportDesignerFile).UcReportDesignerDatabase1, "Zuschnittliste")
                    ' The handler is registered before BtnSave is pressed, since the modal save
                    ' dialog holds control until closed; d IsNot F keeps the designer form itself
                    ' from matching.
                    FrameworkDxTests.WhenShown(Function(d) d.Modal AndAlso d IsNot F, Sub(d) FileDialog(d, Repx, "Save"))
                    Press(F, "BtnSave")
                End Sub)
            Run(Main, "Berichte", "Designer (Datei)",
                Sub(F)
                    ' BtnLastFiles is searched across the items of every ToolStrip on the form;
                    ' the cast to ToolStripDropDownItem gives access to ShowDropDown and
                    ' DropDownItems.
                    Dim Last = DirectCast(AllControls(F).OfType(Of ToolStrip).SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)).First(Function(i) i.Name = "BtnLastFiles"), ToolStripDropDownItem)
                    Last.ShowDropDown()
                    ' The entry is matched by its text ending in the full saved path, so other
                    ' recent files listed with it do not interfere; First throws if the path was
                    ' not recorded.
                    Last.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text.EndsWith(Repx)).PerformClick()
                    Reopened = Labels(DirectCast(F, fReportDesignerFile).UcReportDesignerDatabase1.GetActiveReport)
                End Sub)
        End Using
        Assert.Empty(Errors)
        ' Together: no error was recorded in either session, the file exists on disk, and the
        ' reopened report holds exactly the one label added before saving.
        Assert.True(File.Exists(Repx))
        Assert.Equal({"Zuschnittliste"}, Reopened)
    End Sub

    ''' <summary>The property grid's drop-down: takes the editor's list and clicks the entry with that text.</summary>
    Private Class DropDown
        Implements IWindowsFormsEditorService, IServiceProvider
        ''' <summary>
        ''' Pick is set before each edit; Offered is overwritten on every DropDownControl call, so
        ''' after the second edit it holds the report's data source choices, not the classes.
        ''' </summary>
        Public Pick As String, Offered As String()
        Public Sub DropDownControl(C As Control) Implements IWindowsFormsEditorService.DropDownControl
            ' The cast assumes the editor hands over a ListBox and fails for any other control.
            Dim List = DirectCast(C, ListBox)
            Offered = List.Items.Cast(Of Object).Select(Function(x) x.ToString).ToArray
            ' FindStringExact returns -1 when Pick is not listed, leaving no selection before the
            ' click.
            List.SelectedIndex = List.FindStringExact(Pick)
            ' The click is raised through the protected OnClick by reflection, as with the toolbox
            ' double-click, so the list handles it as a user's selection.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(List, {EventArgs.Empty})
        End Sub
        ''' <summary>
        ''' Left empty: DropDownControl returns right after the click, so there is no drop-down
        ''' window to close.
        ''' </summary>
        Public Sub CloseDropDown() Implements IWindowsFormsEditorService.CloseDropDown
        End Sub
        Public Function ShowDialog(Dialog As Form) As DialogResult Implements IWindowsFormsEditorService.ShowDialog
            ' An editor that opens a modal dialog instead of a list gets Cancel, so this class
            ' serves only list-style editors.
            Return DialogResult.Cancel
        End Function
        Public Function GetService(T As Type) As Object Implements IServiceProvider.GetService
            ' Every request, whatever type is asked for, returns this object, which is how the
            ' editor obtains it as its IWindowsFormsEditorService.
            Return Me
        End Function
    End Class

    ''' <summary>The ObjectDataSource's DataSource is chosen among the report data classes; the report's own DataSource in the property grid among the
    ''' data sources added (the first one added, an ExcelDataSource, is not kept); the field list then shows the chosen source's fields.</summary>
    <Fact>
    Public Sub DataSourceIsChosenFromTheReportDataClassesAndAsTheReportsAmongTheAddedOnesAndTheFieldListShowsTheirFields()
        ' Pick starts as the class name for the ObjectDataSource's own DataSource and is changed
        ' later for the report's DataSource.
        Dim Chooser As New DropDown With {.Pick = "ProjectResultPositionLst"}, Fields As String() = Nothing, Classes As String() = Nothing, Chosen As Object = Nothing, Report As Object = Nothing
        Using Main = Start()
            Run(Main, "Berichte", "Designer (Datei)",
                Sub(F)
                    Press(F, "BtnNewReport")
                    Dim Designer = DirectCast(F, fReportDesignerFile).UcReportDesignerDatabase1
                    AddFromToolbox(F, "ExcelDataSource")
                    AddFromToolbox(F, "ObjectDataSource")
                    Dim Tree = AllControls(Designer.GetActivePanel).OfType(Of TreeView).Single
                    ' The first root node's children are expected to include the added sources;
                    ' the one tagged with an ObjectDataSource is selected so it is then read as
                    ' the single selected component.
                    Tree.SelectedNode = Tree.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) TypeOf n.Tag Is ObjectDataSource)
                    Dim Source = Designer.GetActivePanel.GetSelectedComponents.Single, Choice = TypeDescriptor.GetProperties(Source)("DataSource")
                    ' EditValue gets no context and the DropDown as provider, so the editor shows
                    ' its choices through DropDownControl; the returned value is written back
                    ' through the descriptor.
                    Choice.SetValue(Source, DirectCast(Choice.GetEditor(GetType(UITypeEditor)), UITypeEditor).EditValue(Nothing, Chooser, Choice.GetValue(Source)))
                    ' Offered is copied now because the second edit below overwrites it.
                    Classes = Chooser.Offered : Chosen = Choice.GetValue(Source)
                    ' Selecting the first root node is expected to put the report in the property
                    ' grid, whose DataSource item is then searched.
                    Tree.SelectedNode = Tree.Nodes(0)
                    Dim Root = AllControls(Designer.PropertyGridDockPanel1).OfType(Of PropertyGrid).Single.SelectedGridItem
                    ' Climbing Parent links from the selected item reaches the grid's root, so the
                    ' search below covers every category.
                    While Root.Parent IsNot Nothing : Root = Root.Parent : End While
                    ' Items is declared before its lambda refers to it; it yields each grid item
                    ' followed by all its descendants, depth first.
                    Dim Items As Func(Of GridItem, IEnumerable(Of GridItem)) = Function(g) {g}.Concat(g.GridItems.Cast(Of GridItem).SelectMany(Items))
                    ' Single requires exactly one item labelled DataSource in the whole grid.
                    Dim Item = Items(Root).Single(Function(g) g.Label = "DataSource")
                    Chooser.Pick = "(ObjectDataSource)"
                    ' Unlike the first edit, this one receives the grid item as its
                    ' ITypeDescriptorContext and its current Value; the chosen object is stored on
                    ' the active report through the same descriptor.
                    Item.PropertyDescriptor.SetValue(Designer.GetActiveReport, DirectCast(Item.PropertyDescriptor.GetEditor(GetType(UITypeEditor)), UITypeEditor).EditValue(DirectCast(Item, ITypeDescriptorContext), Chooser, Item.Value))
                    TypeDescriptor.GetProperties(Designer.GetActiveReport)("DataMember").SetValue(Designer.GetActiveReport, "ProjectResultPositions")
                    ' Nodes flattens a TreeNodeCollection recursively, each node before its
                    ' children, so Fields holds texts from every depth of the field list.
                    Dim Nodes As Func(Of TreeNodeCollection, IEnumerable(Of TreeNode)) = Function(c) c.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(Nodes(n.Nodes)))
                    Fields = Nodes(AllControls(F).OfType(Of DevExpress.XtraReports.Design.FieldListTreeView).Single.Nodes).Select(Function(n) n.Text).ToArray
                    Report = Designer.GetActiveReport.DataSource
                End Sub)
        End Using
        Assert.Empty(Errors)
        ' Subset only requires these three class names to be among those offered; further classes
        ' may be listed too.
        Assert.Subset(Classes.ToHashSet, New HashSet(Of String) From {"ReportProject", "ProjectResultPositionLst", "ProjectResultUsedCutLst"})
        Assert.Equal(GetType(CutOptiOnlineObjects.Reports.ProjectResultPositionLst), Chosen)
        Assert.Equal({"(keine)", "(ExcelDataSource)", "(ObjectDataSource)"}, Chooser.Offered)
        Assert.IsType(Of ObjectDataSource)(Report)
        Assert.Contains("TextSourceCut", Fields)
    End Sub

    <Fact>
    Public Sub FileThatIsNoReportLayoutIsReportedAndTheDesignerStaysOpen()
        ' The file holds CSV text, not a report layout, so opening it should end in a message
        ' rather than a loaded report.
        Dim Csv = Path.Combine(Dir, "Liste.csv"), Shown = "", Open = False
        File.WriteAllText(Csv, "Material;Hoehe")
        Using Main = Start()
            Run(Main, "Berichte", "Designer (Datei)",
                Sub(F)
                    ' The outer handler answers the file dialog with Csv; only when it runs is the
                    ' inner handler registered for the modal window titled "Öffnen".
                    FrameworkDxTests.WhenShown(Function(d) d.Modal AndAlso d IsNot F,
                                               Sub(d)
                                                   ' Shown takes what Click returns for that window;
                                                   ' the assertion later checks it starts with the
                                                   ' title and "|".
                                                   FrameworkDxTests.WhenShown(Function(m) m.Modal AndAlso m.Text = "Öffnen", Sub(m) Shown = FrameworkDxTests.Click(m, "OK"))
                                                   FileDialog(d, Csv, "Open")
                                               End Sub)
                    Press(F, "BtnOpenFile")
                    ' Read after the message is dismissed: Visible still true shows the failed
                    ' open did not close the designer.
                    Open = F.Visible
                End Sub)
        End Using
        Assert.Empty(Errors)
        Assert.StartsWith("Öffnen|", Shown)
        Assert.True(Open)
    End Sub

    <Fact>
    Public Sub ReportMadeInTheDatabaseDesignerIsSavedInItsRowAndOpensAgain()
        Dim Reopened As String() = Nothing, Info As String = Nothing
        Using Main = Start()
            Run(Main, "Berichte", "Designer (Datenbank)",
                Sub(F)
                    Dim Designer = DirectCast(F, fReportDesignerDatabase).UcDesigner1, Reports = Designer.UcReports1
                    ' A report group is added first, then a report in it, named through Edit
                    ' before the "Edit" button opens it in the designer.
                    Press(Designer.UcReportGroups1, "BtnAddNew")
                    Press(Reports, "BtnAddNew")
                    Edit(Reports, "ReportName", "Zuschnitte")
                    Press(Reports, "Edit")
                    ' The caption is captured right after opening; its ending with the report name
                    ' shows the designer loaded that row.
                    Info = Designer.UcReportDesignerDatabase1.lblReportInfo.Caption
                    AddLabel(F, Designer.UcReportDesignerDatabase1, "Zuschnittliste")
                    Press(F, "BtnSave")
                End Sub)
            Run(Main, "Berichte", "Designer (Datenbank)",
                Sub(F)
                    Dim Designer = DirectCast(F, fReportDesignerDatabase).UcDesigner1
                    ' No row is chosen here; the test relies on the one saved report being the one
                    ' the list offers.
                    Press(Designer.UcReports1, "Edit")
                    Reopened = Labels(Designer.UcReportDesignerDatabase1.GetActiveReport)
                End Sub)
        End Using
        Assert.Empty(Errors)
        Assert.EndsWith("Zuschnitte", Info)
        Assert.Equal({"Zuschnittliste"}, Reopened)
        ' Besides the UI, the row is read straight from the SQLite file in Dir; Single checks that
        ' saving left exactly one report row.
        Dim Row = New DevExpress.Xpo.XPCollection(Of Global.DorraLor.Xpo.Daten.tbReports)(New ProgramDatabase(Path.Combine(Dir, "PriviNix.sqlite")).Session).Single
        Assert.Equal("Zuschnitte", Row.ReportName)
        ' The stored layout XML is parsed back outside the designer to confirm the label was
        ' written into the row.
        Assert.Equal({"Zuschnittliste"}, Labels(Global.DorraLor.Reports.Tools.Reports.GetXtraReportFromXml(Row.ReportLayoutXml, Global.DorraLor.En.ModeError.ThrowError)))
    End Sub

    <Fact>
    Public Sub ColumnWidthsDialogShowsEachCellsShareOfTheRow()
        ' Widths 50 and 150 give a row width of 200, so the shares are 50/200 = 25 and 150/200 =
        ' 75 percent.
        Dim Table As New XRTable, Row As New XRTableRow, Shares As Object() = Nothing
        Table.Rows.Add(Row)
        Row.Cells.Add(New XRTableCell With {.Name = "Material", .WidthF = 50})
        Row.Cells.Add(New XRTableCell With {.Name = "Hoehe", .WidthF = 150})
        Using F As New Global.DorraLor.Reports.Forms.fSpaltenbreiten With {.XRTableRow = Row}
            ' The form is shown and DoEvents is run so its grid is filled before it is read.
            F.Show()
            Application.DoEvents()
            Dim Cells = DirectCast(AllControls(F).OfType(Of DevExpress.XtraGrid.GridControl).Single.MainView, DevExpress.XtraGrid.Views.Grid.GridView)
            ' Values are read by column field name for each data row in order, boxed, which is why
            ' the expected array holds 25.0 and 75.0 as Object.
            Shares = Enumerable.Range(0, Cells.DataRowCount).Select(Function(i) Cells.GetRowCellValue(i, "WitdhRelativ")).ToArray
        End Using
        Assert.Empty(Errors)
        Assert.Equal(New Object() {25.0, 75.0}, Shares)
    End Sub

    <Fact>
    Public Sub DatabaseSubreportSwitchedToAnotherReportLoadsThatReportsLayout()
        Dim Loaded As String() = Nothing
        Using Main = Start()
            ' Each row's layout holds one label reading the row's name, so a loaded layout can be
            ' told apart by its label.
            Dim Rows = {"Kopf", "Zuschnittliste"}.Select(
                Function(Text)
                    Dim Layout As New XtraReport
                    Layout.Bands.Add(New DetailBand)
                    Layout.Bands(0).Controls.Add(New XRLabel With {.Text = Text})
                    Dim Row As New Global.DorraLor.Xpo.Daten.tbReports(Main.Database.Session) With {.ReportName = Text}
                    Using Stream As New MemoryStream
                        Layout.SaveLayoutToXml(Stream)
                        Row.ReportLayoutXml = Global.DorraLor.FktBlob.Stream_To_Text(Stream)
                    End Using
                    Row.Save()
                    Return Row
                End Function).ToArray
            ' Loading the second row first and then switching to the first checks that another
            ' DoForceReportSource replaces the layout already loaded.
            Dim Subreport As New Global.DorraLor.Reports.Components.DatabaseSubreport With {.DatabaseReportId = Rows(1).Id}
            Subreport.DoForceReportSource()
            Subreport.DatabaseReportId = Rows(0).Id
            Subreport.DoForceReportSource()
            ' A missing ReportSource becomes an empty array, so the assertion reports a difference
            ' instead of a null exception.
            Loaded = If(Subreport.ReportSource Is Nothing, {}, Labels(Subreport.ReportSource))
        End Using
        Assert.Empty(Errors)
        Assert.Equal({"Kopf"}, Loaded)
    End Sub
End Class
