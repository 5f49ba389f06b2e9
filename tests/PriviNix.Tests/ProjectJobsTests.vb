Imports System.IO
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout
Imports DorviNix.DatenXpo
Imports DorviNix.En
Imports IOptiObjects
Imports PriviNix
Imports PriviNixDatabase.CutOptiData
Imports Xunit
Imports T = PriviNix.Tests.CalculationTests
Imports Field = System.ValueTuple(Of String, DorviNix.En.TypFieldValueEnum, String)

''' <summary>The project's jobs (templates and imports, material library, calculation, result views, DXF export, labels and menu reports) through the main window's menu commands, as the start wires them, on the user's input.</summary>
<Collection("Calculation")>
Public Class ProjectJobsTests
    Implements IDisposable

    ''' <summary>Errors the program reported (kept from showing), texts of the message boxes (answered Yes or OK) and dialogs left open.</summary>
    Private ReadOnly Errors As New List(Of String), Messages As New List(Of String), Opened As New Dictionary(Of Form, Date)
    ''' <summary>The answer the message boxes get.</summary>
    Private Answer As String = "Yes"
    ''' <summary>
    ''' Polled every 100 ms. It only ticks while a message loop runs, such as a modal window's loop
    ''' or Application.DoEvents. Each tick answers the open message boxes with Answer and keeps
    ''' their text in Messages. Any other modal dialog still open 20 seconds after the guard first
    ''' saw it is clicked away and reported in Errors, so a forgotten dialog fails the test instead
    ''' of blocking it.
    ''' </summary>
    Private ReadOnly Guard As New Timer With {.Interval = 100}
    ''' <summary>
    ''' The folder of DatabaseTests.TempDatabase(). Every Start opens its program database here, and
    ''' the tests write their CSV, DXF and report files here too.
    ''' </summary>
    Private ReadOnly Dir As String = Path.GetDirectoryName(DatabaseTests.TempDatabase())

    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test gets empty Errors, Messages and
    ''' Opened lists and its own guard timer; Dispose undoes the hooks after the test.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Dir)
        ' The program's global exceptions go to OnError, so they end up in Errors and are checked
        ' with Assert.Empty(Errors) rather than shown to a user.
        AddHandler Global.DorraLor.GlobalEvents.Exception, AddressOf OnError
        AddHandler Guard.Tick, Sub()
                                   ' Only modal, visible forms are handled. Reverse takes the
                                   ' forms opened last first. ToList copies the list, because
                                   ' clicking a form closes it and changes Application.OpenForms
                                   ' while the loop runs.
                                   For Each F In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.Visible).Reverse.ToList
                                       ' A message box is clicked on the button whose text is
                                       ' Answer, and the returned text is kept; Continue For keeps
                                       ' message boxes out of the left-open check.
                                       If TypeOf F Is Global.DorraLor.Dx.Forms.fMessageBoxForm Then Messages.Add(FrameworkDxTests.Click(F, Answer)) : Continue For
                                       ' The first tick that sees a dialog stamps it, so the 20
                                       ' seconds count from then, not from when the dialog opened.
                                       If Not Opened.ContainsKey(F) Then Opened(F) = Date.Now
                                       ' The dialog is clicked with FrameworkDxTests.Click, and
                                       ' the text it returns is recorded with "left open: " as an
                                       ' error.
                                       If Date.Now > Opened(F).AddSeconds(20) Then Errors.Add("left open: " & FrameworkDxTests.Click(F))
                                   Next
                               End Sub
        ' The guard starts with the instance, before any window of the test is shown.
        Guard.Start()
    End Sub

    ''' <summary>
    ''' The exception event is a shared hook, so it is removed here; otherwise a later test's errors
    ''' would also land in this finished instance's list. Disposing the timer stops its ticks.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveHandler Global.DorraLor.GlobalEvents.Exception, AddressOf OnError
        Guard.Dispose()
    End Sub
    ''' <summary>
    ''' Handled = True stops the program from going on to show the exception; its full text, stack
    ''' included, is kept for the assertion message.
    ''' </summary>
    Private Sub OnError(Sender As Object, e As Global.DorraLor.GlobalEvents.ExceptionEventArgs)
        Errors.Add(e.Exception.ToString)
        e.Handled = True
    End Sub

    ''' <summary>The start's own wiring on the program database in this test's folder; the main window is shown.</summary>
    Private Function Start() As MainForm
        ' Always the same file name in Dir. SavedFields and the other readers open this path
        ' again, and a second Start in one test sees what the first one saved.
        Dim Database As New ProgramDatabase(Path.Combine(Dir, "PriviNix.sqlite"))
        ' The start's own initialisation runs on this database before the main window is created.
        Startup.Init(Database)
        ' Assigning to the function's name sets the return value; the window gets the same
        ' database object that Startup.Init received.
        Start = New MainForm With {.Database = Database}
        Start.Show()
    End Function

    ''' <summary>Clicks the main window's menu command; Act runs (from a timer) on the window it opens, which is then closed.</summary>
    Private Sub Run(Main As MainForm, Menu As String, Command As String, Optional Act As Action(Of Form) = Nothing)
        ' The forms open before the click, so the Act below only takes a window that this command
        ' opens.
        Dim Before = Application.OpenForms.Cast(Of Form).ToList
        ' Message boxes are excluded, so they stay with the guard and its Answer; only a new modal
        ' window gets Act.
        If Act IsNot Nothing Then FrameworkDxTests.WhenShown(Function(f) f.Modal AndAlso Not Before.Contains(f) AndAlso TypeOf f IsNot Global.DorraLor.Dx.Forms.fMessageBoxForm,
                                                            Sub(f)
                                                                ' An exception from Act, including a failed Assert,
                                                                ' is caught into Errors instead of escaping into the
                                                                ' modal loop. Then the window is closed, unless Act
                                                                ' closed it, so the modal call behind the menu click
                                                                ' can return.
                                                                Try : Act(f) : Catch ex As Exception : Errors.Add(ex.ToString) : End Try
                                                                If f.Visible Then f.Close()
                                                            End Sub)
        ' Single throws unless exactly one top-level item has this text, so a renamed or
        ' duplicated menu shows up at once.
        Dim Top = Main.MainMenuStrip.Items.OfType(Of ToolStripMenuItem).Single(Function(m) m.Text = Menu)
        ' Opening the drop-down raises its opening events, as the user's click on the menu does,
        ' before the command is looked up among its items.
        Top.ShowDropDown()
        Top.HideDropDown()
        ' When the command shows a modal window, PerformClick returns only after that window
        ' closes; meanwhile Act and the guard run on that window's message loop.
        Top.DropDownItems.OfType(Of ToolStripMenuItem).Single(Function(m) m.Text = Command).PerformClick()
    End Sub

    ''' <summary>
    ''' Depth-first: each child comes right before its own descendants. The sequence is lazy, so
    ''' each use walks the controls as they are at that moment.
    ''' </summary>
    Friend Shared Function AllControls(C As Control) As IEnumerable(Of Control)
        Return C.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function
    ''' <summary>
    ''' First match in depth-first order; it throws when no control of that type has the name.
    ''' </summary>
    Private Shared Function Find(Of TC As Control)(C As Control, Name As String) As TC
        Return AllControls(C).OfType(Of TC).First(Function(x) x.Name = Name)
    End Function
    ''' <summary>
    ''' Only a System.Windows.Forms.Button counts here, found by its Name, not its text.
    ''' </summary>
    Private Shared Sub Click(C As Control, Name As String)
        Find(Of Button)(C, Name).PerformClick()
    End Sub
    ''' <summary>Clicks the toolbar button of the bar item with that name (or that item of a button's drop-down).</summary>
    Friend Shared Sub Press(C As Control, Name As String)
        ' The items of every tool strip inside C, for example a list control's own toolbar.
        Dim Items = AllControls(C).OfType(Of ToolStrip).SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)).ToList
        ' One level of drop-down items is added, so a command inside a button's drop-down (such as
        ' COPYDET under Kopieren) is found by its Name; deeper menus are not searched.
        Items.Concat(Items.OfType(Of ToolStripDropDownItem).SelectMany(Function(d) d.DropDownItems.Cast(Of ToolStripItem))).First(Function(i) i.Name = Name).PerformClick()
    End Sub
    ''' <summary>Types the value into the named editor and leaves it; first opens the layout tab page it is on, as the user does.</summary>
    Private Shared Sub Edit(C As Control, Name As String, Value As Object)
        ' The editor is found first, so the tab pages can be switched until it becomes visible.
        Dim E = Find(Of BaseEdit)(C, Name)
        ' Each tabbed group is stepped through page by page. Once the editor is visible, the
        ' remaining pages are skipped, so the page it is on stays selected.
        For Each Tabs In AllControls(C).OfType(Of LayoutControl).SelectMany(Function(l) l.Items.OfType(Of TabbedGroup))
            For i = 0 To Tabs.TabPages.Count - 1
                ' DoEvents lets the layout apply the new page before the next Visible check.
                If Not E.Visible Then Tabs.SelectedTabPageIndex = i : Application.DoEvents()
            Next
        Next
        ' EditValue alone does not commit the value; DoValidate runs the validation that leaving
        ' the editor runs, which writes the value on.
        E.EditValue = Value
        E.DoValidate()
    End Sub
    ''' <summary>Keyboard and mouse wheel as the control gets them: Input is "ProcessDialogKey" (Enter), "OnKeyDown" or "OnMouseWheel".</summary>
    Private Shared Sub Raise(C As Control, Input$, Args As Object)
        ' Calls the non-public instance method of Control with this name on C, as the control's
        ' own input handling would. Args must have the type that method takes, such as
        ' KeyEventArgs, MouseEventArgs or a Keys value.
        GetType(Control).GetMethod(Input, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(C, {Args})
    End Sub
    ''' <summary>
    ''' Without a name, the first grid in depth-first order is taken. Its MainView must be a
    ''' GridView, or the cast throws.
    ''' </summary>
    Private Shared Function View(C As Control, Optional Name As String = Nothing) As GridView
        Return DirectCast(AllControls(C).OfType(Of GridControl).First(Function(g) Name Is Nothing OrElse g.Name = Name).MainView, GridView)
    End Function
    ''' <summary>The grid's rows, each as its cells' texts joined by blanks.</summary>
    Private Shared Function Rows(V As GridView, ParamArray Fields As String()) As String()
        ' Rows go from 0 to DataRowCount - 1, and the cells of the given columns are joined by one
        ' blank each. An empty or Nothing cell leaves just its blank. For example, MaterialKey at
        ' column 2 with no fixed value and no formula reads "MaterialKey Datenquelle 2  ".
        Return Enumerable.Range(0, V.DataRowCount).Select(Function(i) String.Join(" ", Fields.Select(Function(f) V.GetRowCellValue(i, f)))).ToArray
    End Function

    ''' <summary>A template saved through the template code, reading a text file (or, for SELECT, the program's database); a field's value is a
    ''' column number or name, a fixed text or a formula.</summary>
    Private Shared Sub Template(Db As ProgramDatabase, Name$, Target As TypImportTargetEnum, Source$, ParamArray Fields As Field())
        Dim V As New ImportVorlage(Db.Session) With {.NameVorlage = Name, .TypImportTarget = Target, .FirstRowNumber1Base = 2, .Info = "", .InfoKurz = "",
            .TextImportFilePathInpuMode = ModeImportFileDialogEnum.niemals, .TextImportFilePath = Source, .DbConnectionString = Db.ConnectionString,
            .TypImportSource = If(Source.StartsWith("SELECT"), TypImportSourceEnum.Datenbank, TypImportSourceEnum.Text), .DbQueryXml = $"<Query Type=""CustomSqlQuery"" Name=""Import""><Sql>{Source}</Sql></Query>"}
        ' The template is saved first; then each field row is added to its Felder list and saved
        ' in turn.
        V.Save()
        For Each F In Fields
            ' Only a Datenquelle field reads a column; for it, Item3 is either a column number or
            ' a column name.
            Dim Column = F.Item2 = TypFieldValueEnum.Datenquelle
            ' A numeric Item3 becomes the text column and leaves the column name empty. A
            ' non-numeric Item3 becomes DbSourceFieldName with column 1. Fixed texts and formulas
            ' go to their own field, also with column 1. For example, Source("Height", "h") is
            ' saved and read back as "Height Datenquelle 1h ".
            V.Felder.Add(New ImportVorlageField(Db.Session) With {.TargetFieldName = F.Item1, .TypFieldValue = F.Item2, .TextPositionInSource1Base = If(Column AndAlso IsNumeric(F.Item3), CInt(F.Item3), 1),
                .DbSourceFieldName = If(Column AndAlso Not IsNumeric(F.Item3), F.Item3, ""), .FixValueText = If(F.Item2 = TypFieldValueEnum.FesterWert, F.Item3, ""),
                .ExpressionString = If(F.Item2 = TypFieldValueEnum.Expression, F.Item3, "")})
            ' The row just added is Felder.Last, saved at once with its template.
            V.Felder.Last.Save()
        Next
    End Sub
    ''' <summary>
    ''' A Datenquelle field from a column number or name, for the template's ParamArray.
    ''' </summary>
    Private Shared Function Source(Target$, Column$) As Field
        Return (Target, TypFieldValueEnum.Datenquelle, Column)
    End Function
    Private Shared Sub Library(Db As ProgramDatabase, ParamArray Materials As (Key$, Dimension As DimensionEnum, CutWidth#)())
        ' These materials go into the program database's material library, not into the open
        ' project.
        For Each M In Materials : Call New MaterialDb(Db.Session) With {.MaterialKey = M.Key, .Dimension = M.Dimension, .CutWidth = M.CutWidth}.Save() : Next
    End Sub

    ''' <summary>In the import window: focuses the template, reads its source and, when Take, takes the rows over.</summary>
    Private Shared Sub Import(F As Form, Name$, Take As Boolean)
        ' The grid of saved templates in the import window.
        Dim Templates = View(F, "GrdImportVorlagen")
        ' The template's position among the list's names is used as the row handle; a missing name
        ' gives -1.
        Templates.FocusedRowHandle = Array.IndexOf(Rows(Templates, "NameVorlage"), Name)
        ' Reading the source fills the window's preview of the rows; BtnImport then takes them
        ' into the project or library.
        Click(F, "BtnQuelleLesen")
        If Take Then Click(F, "BtnImport")
    End Sub

    <Fact>
    Public Sub TemplateWindowShowsTheFieldMappingsOfASavedTemplateAndKeepsItsEdits()
        ' Filled inside the window's Act and asserted after the window is closed.
        Dim Shown As String() = Nothing
        Using Main = Start()
            Template(Main.Database, "Zuschnitte", TypImportTargetEnum.Zuschnitt, "", Source("MaterialKey", "2"),
                     ("Text1", TypFieldValueEnum.FesterWert, "Lager"), ("NameObject", TypFieldValueEnum.Expression, "[Field5] + ' ' + [Field2]"))
            Run(Main, "Projekt", "Importvorlagen",
                Sub(F)
                    Dim Fields = View(F, "GrdImportVorlageField")
                    ' Read before the edits below. Fields that are not columns show column 1, as
                    ' Template saves them, for example "Text1 FesterWert 1 Lager ".
                    Shown = Rows(Fields, "TargetFieldName", "TypFieldValue", "TextPositionInSource1Base", "FixValueText", "ExpressionString")
                    ' The name belongs to the template; the column below belongs to the focused
                    ' field row, the first one, MaterialKey, which goes from 2 to 1.
                    Edit(F, "NameVorlage", "Zuschnitte CSV")
                    Edit(F, "TextPositionInSource1Base", 1)
                    ' Commits the grid's current row, so the edited column is saved with it.
                    Fields.UpdateCurrentRow()
                    ' Kopieren → Kopieren mit Detaildaten: the copy with its field rows, none of them clicked
                    Press(Find(Of Control)(F, "UcImportVorlageLst1"), "COPYDET")
                End Sub)
        End Using
        ' Covers both the program's own errors and any Assert that failed inside the Act.
        Assert.Empty(Errors)
        Assert.Equal({"MaterialKey Datenquelle 2  ", "Text1 FesterWert 1 Lager ", "NameObject Expression 1  [Field5] + ' ' + [Field2]"}, Shown)
        ' Each expected row appears twice: once for the original and once for its copy with detail
        ' data. The copy carries the edited name, column 1 and all three field rows. The list is
        ' sorted, as SavedFields returns it.
        Assert.Equal({"Zuschnitte CSV MaterialKey Datenquelle 1 ", "Zuschnitte CSV NameObject Expression 1 [Field5] + ' ' + [Field2]", "Zuschnitte CSV Text1 FesterWert 1 Lager"}.SelectMany(Function(x) {x, x}), SavedFields())
    End Sub

    ''' <summary>In the template window: "+" in the template list, then the template's general values.</summary>
    Private Shared Sub NewTemplate(F As Form, Name$, Source As TypImportSourceEnum, Target As TypImportTargetEnum)
        ' The list's add button creates the template; the editors below then fill its general
        ' values.
        Press(Find(Of Control)(F, "UcImportVorlageLst1"), "BtnAddNew")
        Edit(F, "NameVorlage", Name)
        Edit(F, "TypImportSource", Source)
        Edit(F, "TypImportTarget", Target)
    End Sub
    ''' <summary>On the template's page of field rows: per row "neue Zeile erzeugen", its target and the value of one editor.</summary>
    Private Shared Sub AddFieldRows(Fields As Control, ParamArray Rows As (Target$, Editor$, Value As Object)())
        For Each Row In Rows
            ' A new field row in the grid, whose editors below then belong to that row.
            Press(Fields, "BtnAddNew")
            Edit(Fields, "TargetFieldName", Row.Target)
            ' Row.Editor names the editor that takes the value, so one row can set a column
            ' number, a value type or a column name.
            Edit(Fields, Row.Editor, Row.Value)
        Next
    End Sub
    ''' <summary>The saved field rows of each template: name, target, value type, column, fixed value and formula.</summary>
    Private Function SavedFields() As String()
        ' Read through a new ProgramDatabase on the same file, so only what reached the file
        ' counts, not what the window's session still holds. A field without a template gets an
        ' empty name. Column number and column name are written without a blank between them. The
        ' result is sorted.
        Return New DevExpress.Xpo.XPCollection(Of ImportVorlageField)(New ProgramDatabase(Path.Combine(Dir, "PriviNix.sqlite")).Session).
            Select(Function(x) $"{x.ImportVorlageId?.NameVorlage} {x.TargetFieldName} {x.TypFieldValue} {x.TextPositionInSource1Base}{x.DbSourceFieldName} {x.FixValueText}{x.ExpressionString}").OrderBy(Function(x) x).ToArray
    End Function

    <Fact>
    Public Sub TextTemplateGetsItsFieldRowsOneByOneInTheTemplateWindowEachWithItsOwnTargetAndValue()
        ' An empty file; only its path is chosen and saved with the template.
        Dim Csv = Path.Combine(Dir, "Zuschnitte.csv")
        File.WriteAllText(Csv, "")
        Using Main = Start()
            Run(Main, "Projekt", "Importvorlagen",
                Sub(F)
                    NewTemplate(F, "Zuschnitte CSV", TypImportSourceEnum.Text, TypImportTargetEnum.Zuschnitt)
                    ' its file chosen in the open dialog of the "Datei" field's button
                    FrameworkDxTests.WhenShown(Function(d) d.GetType.DeclaringType Is GetType(CommonDialog), Sub(d) FileDialog(d, Csv, "Open"))
                    ' The Datei editor and, below, its single embedded button, which opens the
                    ' file dialog handled by FileDialog.
                    Dim Datei = Find(Of BaseEdit)(F, "TextImportFilePath")
                    AllControls(Datei).OfType(Of Button).Single.PerformClick()
                    ' Commits the path the dialog put into the editor.
                    Datei.DoValidate()
                    Dim Fields = Find(Of Control)(F, "UcImportVorlageText1")
                    ' The third row is switched to a fixed value; the FixValueText edit below then
                    ' applies to that row, which is still focused.
                    AddFieldRows(Fields, ("MaterialKey", "TextPositionInSource1Base", 1), ("Height", "TextPositionInSource1Base", 2), ("Text1", "TypFieldValue", TypFieldValueEnum.FesterWert))
                    Edit(Fields, "FixValueText", "Küche")
                    ' Width: "Spalte in Text" spun up twice by its button and once by the mouse wheel, down once by the arrow key
                    AddFieldRows(Fields, ("Width", "TypFieldValue", TypFieldValueEnum.Datenquelle))
                    ' The spin editor of the Width row and its inner text box, which gets the
                    ' wheel and the key.
                    Dim Spin = Find(Of SpinEdit)(Fields, "TextPositionInSource1Base"), Box = AllControls(Spin).OfType(Of TextBox).Single
                    ' From column 1, two clicks on ▲ give 3, the wheel notch gives 4 and Down
                    ' gives 3, which is the saved "Width Datenquelle 3".
                    For i = 1 To 2 : AllControls(Spin).OfType(Of Button).Single(Function(b) b.Text = "▲").PerformClick() : Next
                    ' A wheel delta of 120 is one notch upward.
                    Raise(Box, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120))
                    Raise(Box, "OnKeyDown", New KeyEventArgs(Keys.Down))
                    Spin.DoValidate()
                    ' Count: its column typed into the grid and taken with Enter, which stays in the row
                    AddFieldRows(Fields, ("Count", "TypFieldValue", TypFieldValueEnum.Datenquelle))
                    Dim Grid = AllControls(Fields).OfType(Of GridControl).Single.InnerGrid
                    ' Rows go MaterialKey, Height, Text1, Width, Count, so row index 4 is Count;
                    ' the cell is the one in its column-number column.
                    Grid.CurrentCell = Grid(Grid.Columns.Cast(Of DataGridViewColumn).Single(Function(c) c.DataPropertyName = "TextPositionInSource1Base").Index, 4)
                    Grid.BeginEdit(True)
                    Grid.EditingControl.Text = "4"
                    ' Enter goes through ProcessDialogKey, as it does when the editing cell has
                    ' focus.
                    Raise(Grid.EditingControl, "ProcessDialogKey", Keys.Enter)
                    Assert.Equal(4, View(Fields).FocusedRowHandle)
                    ' Commits the Count row with column 4 before a second template is started.
                    View(Fields).UpdateCurrentRow()
                    ' The field grid now belongs to the new template "Rohlinge CSV", which gets
                    ' one field row of its own.
                    NewTemplate(F, "Rohlinge CSV", TypImportSourceEnum.Text, TypImportTargetEnum.Rohling)
                    ' the arrow key down from a row just added enters the new-item row; the added row stays
                    AddFieldRows(Fields, ("MaterialKey", "TextPositionInSource1Base", 1))
                    ' Down on the grid after adding a row; the saved rows below show that the
                    ' MaterialKey row of "Rohlinge CSV" stays.
                    Raise(Grid, "OnKeyDown", New KeyEventArgs(Keys.Down))
                End Sub)
        End Using
        Assert.Empty(Errors)
        Assert.Equal({"Rohlinge CSV MaterialKey Datenquelle 1 ", "Zuschnitte CSV Count Datenquelle 4 ", "Zuschnitte CSV Height Datenquelle 2 ",
                      "Zuschnitte CSV MaterialKey Datenquelle 1 ", "Zuschnitte CSV Text1 FesterWert 1 Küche", "Zuschnitte CSV Width Datenquelle 3 "}, SavedFields())
        ' The path chosen in the dialog is the one saved with the template, read back through a
        ' new session on the file.
        Assert.Equal(Csv, New DevExpress.Xpo.XPCollection(Of ImportVorlage)(New ProgramDatabase(Path.Combine(Dir, "PriviNix.sqlite")).Session).Single(Function(v) v.NameVorlage = "Zuschnitte CSV").TextImportFilePath)
    End Sub

    <Fact>
    Public Sub DatabaseTemplateGetsItsFieldRowsInTheTemplateWindow()
        Dim Offered As Object() = Nothing
        Using Main = Start()
            ' An empty table; only its columns matter for the query the template names.
            Main.Database.Session.ExecuteNonQuery("CREATE TABLE Teile (mat TEXT, h REAL, w REAL)")
            Run(Main, "Projekt", "Importvorlagen",
                Sub(F)
                    NewTemplate(F, "Teile", TypImportSourceEnum.Datenbank, TypImportTargetEnum.Zuschnitt)
                    Edit(F, "DbConnectionString", Main.Database.ConnectionString)
                    Edit(F, "DbQueryXml", "<Query Type=""CustomSqlQuery"" Name=""Teile""><Sql>SELECT mat, h, w FROM Teile</Sql></Query>")
                    Dim Fields = Find(Of Control)(F, "UcImportVorlageDataBase1")
                    ' The Width row gets only its value type here; its column name is chosen in
                    ' the grid's drop-down below.
                    AddFieldRows(Fields, ("MaterialKey", "DbSourceFieldName", "mat"), ("Height", "DbSourceFieldName", "h"), ("Width", "TypFieldValue", TypFieldValueEnum.Datenquelle))
                    ' the field in the query has a reload button as small as its drop-down button; "Popup" reads the query's columns
                    ' into the grid's drop-down
                    Assert.Single(AllControls(Find(Of BaseEdit)(Fields, "DbSourceFieldName")).OfType(Of Button).Select(Function(b) b.Width).Distinct)
                    ' The query's columns are read, so the grid's column-name cell offers them.
                    Press(Fields, "FillPopUp")
                    Dim Grid = AllControls(Fields).OfType(Of GridControl).Single.InnerGrid
                    ' Row index 2 is the Width row, in its column-name column.
                    Grid.CurrentCell = Grid(Grid.Columns.Cast(Of DataGridViewColumn).Single(Function(c) c.DataPropertyName = "DbSourceFieldName").Index, 2)
                    Grid.BeginEdit(True)
                    ' The cell's editor is a ComboBox holding the offered columns.
                    Dim Combo = DirectCast(Grid.EditingControl, ComboBox)
                    Offered = Combo.Items.Cast(Of Object).ToArray
                    Combo.SelectedItem = "w"
                    ' Ends the cell edit; UpdateCurrentRow below then saves the row with "w".
                    Grid.EndEdit()
                    View(Fields).UpdateCurrentRow()
                End Sub)
        End Using
        Assert.Empty(Errors)
        ' The query lists mat, h, w; they are offered sorted as h, mat, w.
        Assert.Equal({"h", "mat", "w"}, Offered)
        ' A row bound to a column name keeps column 1 beside it, so "1h" is column 1 followed by
        ' the name h.
        Assert.Equal({"Teile Height Datenquelle 1h ", "Teile MaterialKey Datenquelle 1mat ", "Teile Width Datenquelle 1w "}, SavedFields())
    End Sub

    <Fact>
    Public Sub FieldRowDeletedInTheTemplateWindowIsGoneAndTheRowFocusedNextIsEdited()
        Using Main = Start()
            ' Three field rows, at columns 1 to 3.
            Template(Main.Database, "Zuschnitte", TypImportTargetEnum.Zuschnitt, "", Source("MaterialKey", "1"), Source("Height", "2"), Source("Width", "3"))
            Run(Main, "Projekt", "Importvorlagen",
                Sub(F)
                    Dim Fields = Find(Of Control)(F, "UcImportVorlageText1")
                    ' Row 2 is the Width row, which is deleted.
                    View(Fields).FocusedRowHandle = 2
                    Press(Fields, "BtnDeleteCurrentItem")
                    ' The next edit goes to row 0, MaterialKey, changing its column from 1 to 4.
                    View(Fields).FocusedRowHandle = 0
                    Edit(Fields, "TextPositionInSource1Base", 4)
                    View(Fields).UpdateCurrentRow()
                End Sub)
        End Using
        Assert.Empty(Errors)
        ' Width is gone, Height keeps column 2, and MaterialKey has 4.
        Assert.Equal({"Zuschnitte Height Datenquelle 2 ", "Zuschnitte MaterialKey Datenquelle 4 "}, SavedFields())
    End Sub

    <Fact>
    Public Sub TemplateWindowAtItsDesignerSizeShowsTheTemplateListsButtonsAndAllOfAFieldsDetails()
        Dim Unseen As New List(Of String), Chosen As New List(Of Object), Templates = 0
        Using Main = Start()
            Template(Main.Database, "Zuschnitte", TypImportTargetEnum.Zuschnitt, "", Source("MaterialKey", "2"))
            Run(Main, "Projekt", "Importvorlagen",
                Sub(F)
                    ' The list of templates, and the one field-details control that is visible,
                    ' out of possibly several of that type.
                    Dim List = Find(Of Control)(F, "UcImportVorlageLst1"), Fields = AllControls(F).OfType(Of DorviNix.Controls.UcImportVorlageField).Single(Function(x) x.Visible)
                    ' The value-type choices are the radio buttons inside the radio group's first
                    ' child control.
                    Dim Choice = Find(Of RadioGroup)(Fields, "TypFieldValue"), Options = Choice.Controls(0).Controls.OfType(Of RadioButton).ToArray
                    ' what the user doesn't see once the window has settled, after scrolling down to the field details where the window doesn't hold them all
                    Dim Missing = Function(Details As String()) As String()
                                      ' Tries again for up to 10 seconds until nothing is missing,
                                      ' because the layout settles over several message-loop
                                      ' passes.
                                      Dim Left As String(), Deadline = Date.Now.AddSeconds(10)
                                      Do
                                          Application.DoEvents()
                                          ' Every layout control is scrolled down to its bottom,
                                          ' where the field details are, when the window can't
                                          ' show everything at once.
                                          For Each Lay In AllControls(F).OfType(Of LayoutControl) : Lay.AutoScrollPosition = New System.Drawing.Point(0, Lay.AutoScrollMinSize.Height) : Next
                                          ' Gathers the buttons of the list and of the details
                                          ' that can't be seen, plus each radio option and named
                                          ' detail control that isn't visible within its client
                                          ' area. Each is given by name and text.
                                          Left = DatabaseWindowsTests.UnseenButtons(List).Concat(DatabaseWindowsTests.UnseenButtons(Fields)).Concat(
                                              Options.Cast(Of Control).Concat(Details.Select(Function(n) Find(Of Control)(Fields, n))).Where(Function(c) Not DatabaseWindowsTests.Visible(c, c.ClientRectangle)).Select(Function(c) c.Name & c.Text)).ToArray
                                      Loop Until Left.Length = 0 OrElse Date.Now > Deadline
                                      Return Left
                                  End Function
                    ' each value type shows its own details
                    For Each O In {(0, {"TargetFieldName", "TargetFieldNameCaption", "TextPositionInSource1Base"}), (1, {"FixValueText"}), (2, {"ExpressionString", "btnEditFormel"})}
                        Options(O.Item1).PerformClick()
                        ' The radio group's value after the click; option index i gives value i +
                        ' 1, as asserted.
                        Chosen.Add(Choice.EditValue)
                        Unseen.AddRange(Missing(O.Item2))
                    Next
                    ' One saved template plus the new one makes 2 rows; the new one is deleted
                    ' again afterwards.
                    DatabaseWindowsTests.ClickOn(List, "BtnAddNew")
                    Templates = View(List, "GrdVorlage").DataRowCount
                    DatabaseWindowsTests.ClickOn(List, "BtnDeleteCurrentItem")
                End Sub)
        End Using
        Assert.Empty(Unseen)
        Assert.Empty(Errors)
        Assert.Equal({1, 2, 3}, Chosen.Select(Function(x) CInt(x)))
        Assert.Equal(2, Templates)
    End Sub

    <Fact>
    Public Sub TargetChosenWithTheKeysInItsDropDownListAndTheColumnSpunWithTheArrowKeyAfterwards()
        Dim Chosen = "", Column As Decimal
        Using Main = Start()
            ' Registered before the menu click, since the Run below has no Act; this handler does
            ' all the work in the template window.
            FrameworkDxTests.WhenShown(Function(f) TypeOf f Is DorviNix.Forms.ImportVorlageForm,
                Sub(F)
                    NewTemplate(F, "Zuschnitte", TypImportSourceEnum.Text, TypImportTargetEnum.Zuschnitt)
                    Dim Fields = Find(Of Control)(F, "UcImportVorlageText1")
                    ' A new field row, whose target and column the keys below then set.
                    Press(Fields, "BtnAddNew")
                    ' keys as the keyboard sends them to a control, handled by the window's own message loop
                    Dim Ui = GetType(Form).Assembly, Post = Ui.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static,
                        Nothing, {GetType(IntPtr), Ui.GetType("System.Windows.Forms.Msg"), GetType(IntPtr), GetType(IntPtr)}, Nothing)
                    Dim Send = Sub(C As Control, Pressed As IEnumerable(Of Keys))
                                    ' Each key is posted with message &H100 and the key code as
                                    ' wParam. Posting only queues it, so the control handles the
                                    ' keys in order when the window's message loop runs.
                                    For Each K In Pressed : Post.Invoke(Nothing, {C.Handle, [Enum].ToObject(Post.GetParameters(1).ParameterType, &H100), New IntPtr(K), IntPtr.Zero}) : Next
                                End Sub
                    ' "Zielfeld": its drop-down button, then in the list Home, the arrow key down to "Height" and Enter
                    Dim Target = Find(Of PopupBaseEdit)(Fields, "TargetFieldName")
                    AllControls(Target).OfType(Of Button).Single.PerformClick()
                    ' The editor's private dropDown field, the ToolStripDropDown its drop-down
                    ' button opens.
                    Dim DropDown = DirectCast(GetType(PopupBaseEdit).GetField("dropDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Target), ToolStripDropDown)
                    ' The drop-down's first item hosts the ListBox of targets.
                    Dim List = DirectCast(DirectCast(DropDown.Items(0), ToolStripControlHost).Control, ListBox)
                    ' Home goes to index 0, then one Down per index up to "Height"; if Height
                    ' stood at index 3, the keys would be Home, Down, Down, Down, Enter. "Height"
                    ' must be in the list, or FindStringExact returns -1 and Repeat throws.
                    Send(List, {Keys.Home}.Concat(Enumerable.Repeat(Keys.Down, List.FindStringExact("Height"))).Concat({Keys.Enter}))
                    ' then "Spalte in Text" gets the arrow key up
                    Dim Spin = Find(Of SpinEdit)(Fields, "TextPositionInSource1Base")
                    ' Up on the spin's text box, taking the column from 1 to 2.
                    Send(AllControls(Spin).OfType(Of TextBox).Single, {Keys.Up})
                    ' A second handler on this same window reads the chosen target and column and
                    ' closes it, which ends the modal call in Run.
                    FrameworkDxTests.WhenShown(Function(x) x Is F,
                        Sub(x)
                            Chosen = Target.Text
                            Column = Spin.Value
                            x.Close()
                        End Sub)
                End Sub)
            ' Only the handler registered above acts on the window that opens.
            Run(Main, "Projekt", "Importvorlagen")
        End Using
        Assert.Empty(Errors)
        Assert.Equal("Height", Chosen)
        Assert.Equal(2D, Column)
    End Sub

    <Fact>
    Public Sub TextFilesReadWithSavedTemplatesFillTheProjectWithAFormulaComputedAndABadRowReported()
        ' Two blank rows; in the file of parts, a line starting with # sits between the data rows,
        ' and the last row has a count of 1e12.
        Dim Blancs = Path.Combine(Dir, "rohlinge.csv"), Cuts = Path.Combine(Dir, "zuschnitte.csv")
        File.WriteAllText(Blancs, String.Join(vbCrLf, "Material;Hoehe;Breite;Anzahl", "SP;2070;2800;5", "ST;6000;0;10"))
        File.WriteAllText(Cuts, String.Join(vbCrLf, "Material;Hoehe;Breite;Anzahl;Name", "SP;600;400;4;Seite", "# Kommentar", "ST;1250;0;6;Profil", "SP;300;200;1e12;Fach"))
        Using Main = Start()
            ' Library cut widths: ST is Dim1 at 3, SP is Dim2 at 4.
            Library(Main.Database, ("ST", DimensionEnum.Dim1, 3), ("SP", DimensionEnum.Dim2, 4))
            Template(Main.Database, "Rohlinge", TypImportTargetEnum.Rohling, Blancs, Source("MaterialKey", "1"), Source("Height", "2"), Source("Width", "3"), Source("Count", "4"))
            Template(Main.Database, "Zuschnitte", TypImportTargetEnum.Zuschnitt, Cuts, Source("MaterialKey", "1"), Source("Height", "2"), Source("Width", "3"), Source("Count", "4"),
                     ("NameObject", TypFieldValueEnum.Expression, "[Field5] + ' ' + [Field2] + 'x' + [Field3]"), ("Text1", TypFieldValueEnum.FesterWert, "Küche"))
            ' The first window imports the blanks right away.
            Run(Main, "Projekt", "Importieren", Sub(F) Import(F, "Rohlinge", True))
            Run(Main, "Projekt", "Importieren",
                Sub(F)
                    ' In the second window the parts file is first only read, while it still holds
                    ' 1e12, which is reported as one error.
                    Import(F, "Zuschnitte", False)
                    ' The bad count becomes 2 before the same window reads the file again and
                    ' takes it over.
                    File.WriteAllText(Cuts, File.ReadAllText(Cuts).Replace("1e12", "2"))
                    Import(F, "Zuschnitte", True)
                End Sub)
            ' Exactly one error, naming source row 4 and the value 1e12; Errors.Single throws if
            ' there were more.
            Assert.Contains("Zeile in Quelle: 4", Errors.Single) : Assert.Contains("Wert in Quelle: 1e12", Errors.Single)
            Dim Src = Main.Project.Source
            ' The project's materials carry the library's dimensions and cut widths.
            Assert.Equal({"SP Dim2 4", "ST Dim1 3"}, Src.Materials.Select(Function(m) $"{m.Key} {m.Dimension} {m.CutWidth}").OrderBy(Function(x) x))
            Assert.Equal({"SP 2070x2800 5", "ST 6000x0 10"}, Src.Blancs.Select(Function(b) $"{b.MaterialKey} {b.Height}x{b.Width} {b.Count}"))
            ' Three parts in file order, without the # line. The first is "Seite" + " " + "600" +
            ' "x" + "400"; every part has Text1 "Küche"; the last has the corrected count 2.
            Assert.Equal({"SP 600x400 4 Seite 600x400 Küche", "ST 1250x0 6 Profil 1250x0 Küche", "SP 300x200 2 Fach 300x200 Küche"},
                         Src.Cuts.Select(Function(c) $"{c.MaterialKey} {c.Height}x{c.Width} {c.Count} {c.NameObject} {c.Text1}"))
            ' Within the blanks and within the parts, Ids are not negative and not repeated.
            Assert.All({Src.Blancs.Select(Function(b) b.Id), Src.Cuts.Select(Function(c) c.Id)}, Sub(Ids) Assert.True(Ids.Min >= 0 AndAlso Ids.Distinct.Count = Ids.Count))
            ' The main window's parts list shows all three imported rows.
            Assert.Equal(3, View(Main, "Zuschnitte").DataRowCount)
        End Using
    End Sub

    <Fact>
    Public Sub TextFileWithLineFeedLineEndsIsImportedOneRowPerLine()
        Dim Cuts = Path.Combine(Dir, "zuschnitte_lf.csv")
        ' Lines end with a bare LF only; the import must still give one row per line.
        File.WriteAllText(Cuts, String.Join(vbLf, "Material;Hoehe;Breite;Anzahl", "SP;600;400;4", "ST;1250;0;6"))
        Using Main = Start()
            Library(Main.Database, ("ST", DimensionEnum.Dim1, 3), ("SP", DimensionEnum.Dim2, 4))
            Template(Main.Database, "Zuschnitte", TypImportTargetEnum.Zuschnitt, Cuts, Source("MaterialKey", "1"), Source("Height", "2"), Source("Width", "3"), Source("Count", "4"))
            Run(Main, "Projekt", "Importieren", Sub(F) Import(F, "Zuschnitte", True))
            Assert.Empty(Errors)
            Assert.Equal({"SP 600x400 4", "ST 1250x0 6"}, Main.Project.Source.Cuts.Select(Function(c) $"{c.MaterialKey} {c.Height}x{c.Width} {c.Count}"))
        End Using
    End Sub

    <Fact>
    Public Sub DatabaseTemplatesImportQueryRowsIntoTheProjectAndIntoTheMaterialLibrary()
        Using Main = Start()
            Dim Db = Main.Database
            ' SP appears both in Lager and, below, in the library; EI is new.
            Db.Session.ExecuteNonQuery("CREATE TABLE Teile (mat TEXT, h REAL, w REAL, n INTEGER, name TEXT); INSERT INTO Teile VALUES ('SP', 800, 450, 1, 'Ruecken'), ('SP', 500, 300, 2, 'Tuer');" &
                                       "CREATE TABLE Lager (k TEXT, d INTEGER, cw REAL); INSERT INTO Lager VALUES ('SP', 2, 4), ('EI', 2, 3.5)")
            Library(Db, ("SP", DimensionEnum.Dim2, 4))
            ' ORDER BY h puts the 500 row before the 800 row.
            Template(Db, "Teile", TypImportTargetEnum.Zuschnitt, "SELECT mat, h, w, n, name FROM Teile ORDER BY h", Source("MaterialKey", "mat"), Source("Height", "h"),
                     Source("Width", "w"), Source("Count", "n"), ("NameObject", TypFieldValueEnum.Expression, "Upper([name]) + ' (' + [mat] + ')'"))
            ' This template's target is the material library, and its source columns map to key,
            ' dimension and cut width.
            Template(Db, "Lager", TypImportTargetEnum.MaterialDb, "SELECT k, d, cw FROM Lager", Source("MaterialKey", "k"), Source("Dimension", "d"), Source("CutWidth", "cw"))
            Run(Main, "Projekt", "Importieren", Sub(F) Import(F, "Teile", True))
            Run(Main, "Projekt", "Importieren", Sub(F) Import(F, "Lager", True))
            Assert.Empty(Errors)
            Assert.Equal({"SP 500x300 2 TUER (SP)", "SP 800x450 1 RUECKEN (SP)"}, Main.Project.Source.Cuts.Select(Function(c) $"{c.MaterialKey} {c.Height}x{c.Width} {c.Count} {c.NameObject}"))
            ' The message reports the one library record, SP, that was already there.
            Assert.Contains("1 Datensätze waren bereits vorhanden", Messages.Last)
        End Using
        ' Read through a new session after the window is closed. EI is added, and SP keeps cut
        ' width 4 even though Lager also has 4 for it.
        Assert.Equal({"EI Dim2 3.5", "SP Dim2 4"}, New DevExpress.Xpo.XPCollection(Of MaterialDb)(New ProgramDatabase(Path.Combine(Dir, "PriviNix.sqlite")).Session).
                     Select(Function(m) $"{m.MaterialKey} {m.Dimension} {m.CutWidth}").OrderBy(Function(x) x))
    End Sub

    <Fact>
    Public Sub LibraryMaterialsChosenInTheLibraryDialogComeIntoTheProjectAndItsList()
        Using Main = Start()
            Library(Main.Database, ("SP", DimensionEnum.Dim2, 4), ("ST", DimensionEnum.Dim1, 3))
            ' The project already has SP, with cut width 5, unlike the library's 4.
            Main.Project.Source.Materials.Add(T.Material("SP", DimensionEnum.Dim2, 5))
            Run(Main, "Projekt", "Materialien aus Bibliothek",
                Sub(F)
                    ' Both library rows are selected.
                    View(F).SelectAll()
                    ' The header text is a toolbar item too; pressing it must leave the project's
                    ' single material alone.
                    Press(F, "TxtHeader") ' a click on the dialog's header text takes nothing over
                    Assert.Single(Main.Project.Source.Materials)
                    ' The take-over button; its message about 'SP' is answered Yes by the guard.
                    Press(F, "Uebernehmen")
                End Sub)
            Assert.Empty(Errors)
            ' SP keeps the project's 5, and ST comes from the library.
            Assert.Equal({"SP Dim2 5", "ST Dim1 3"}, Main.Project.Source.Materials.Select(Function(m) $"{m.Key} {m.Dimension} {m.CutWidth}"))
            Assert.Contains("'SP'", Messages.Single)
            ' The main window's materials list shows both keys.
            Assert.Equal({"SP", "ST"}, Rows(View(Main, "Materialien"), "Key"))
        End Using
    End Sub

    <Fact>
    Public Sub LibraryMaterialDoubleClickedInTheLibraryDialogComesIntoTheProjectAndTheWindowsStay()
        Using Main = Start()
            Library(Main.Database, ("SP", DimensionEnum.Dim2, 4), ("ST", DimensionEnum.Dim1, 3))
            Run(Main, "Projekt", "Materialien aus Bibliothek",
                Sub(F)
                    ' The cell of column 0 in row 1, the second material, ST.
                    Dim Grid = AllControls(F).OfType(Of DataGridView).Single, Cell = Grid.GetCellDisplayRectangle(0, 1, False)
                    Dim Mouse = Function(Clicks%) New MouseEventArgs(MouseButtons.Left, Clicks, Cell.X + 2, Cell.Y + 2, 0)
                    ' Mouse down and up, then a double click, 2 pixels inside the cell, as the
                    ' grid receives them.
                    Raise(Grid, "OnMouseDown", Mouse(1)) : Raise(Grid, "OnMouseUp", Mouse(1)) : Raise(Grid, "OnDoubleClick", Mouse(2))
                End Sub)
            Assert.Empty(Errors)
            ' Only the double-clicked ST is taken over, with the library's values.
            Assert.Equal({"ST Dim1 3"}, Main.Project.Source.Materials.Select(Function(m) $"{m.Key} {m.Dimension} {m.CutWidth}"))
            ' The double click closes the dialog but not the main window.
            Assert.True(Main.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub SavedCalculationParametersReachTheCalculationAndTheNextStart()
        Using Main = Start()
            ' The bar project of CalculationTests.
            Main.Project = T.Bars()
            Run(Main, "Projekt", "Berechnungsparameter",
                Sub(F)
                    ' Written to the shown parameters and saved with btnSave.
                    Edit(F, "CutsMinimalHeightToBeRest", 3000)
                    Click(F, "btnSave")
                End Sub)
            ' Berechnen runs on the saved parameters.
            Run(Main, "Projekt", "Berechnen")
            Assert.Empty(Errors)
            Dim Pgs = Main.Project.CalcProject.Result.Packages
            ' Every rest kept by the parameters is at least 3000 high.
            Assert.All(Pgs.SelectMany(Function(p) p.RestsAccordingToParameters), Sub(r) Assert.True(r.Height >= 3000))
            ' At least one waste piece is 500 or more high.
            Assert.Contains(Pgs.SelectMany(Function(p) p.Wastes), Function(r) r.Height >= 500)
        End Using
        ' A new start on the same database file reads the saved 3000 again.
        Using Again = Start()
            Assert.Equal(3000.0, Again.Project.Source.Parameter.Dim1.CutsMinimalHeightToBeRest)
        End Using
    End Sub

    ''' <summary>The sheets keep the calculation settings the start gave the project; the settings window shows what each calculation runs with.</summary>
    <Fact>
    Public Sub SheetsCalculateOnTheStartsSettingsAndOnTheStandardAsTheSettingsWindowShowsThem()
        Dim Shown As New List(Of Object), Placed As New List(Of Dictionary(Of Integer, Integer))
        Using Main = Start()
            Dim Sheets = T.Sheets()
            ' The sheets project shares the start's parameter object, so it calculates on the
            ' start's settings.
            Sheets.Source.Parameter = Main.Project.Source.Parameter
            Main.Project = Sheets
            ' For each of the two radio groups, a pair is added: the selected item's description
            ' ("" when none is selected) and its value.
            Dim Read = Sub(F As Form) Shown.AddRange({"CutMode", "DirectionFirstCut"}.Select(Function(n) Find(Of RadioGroup)(F, n)).
                                          Select(Function(g) CObj((If(g.SelectedIndex < 0, "", g.Properties.Items(g.SelectedIndex).Description), g.EditValue))))
            ' Calculates, keeps the placed counts per part Id, and adds the project's Dim2 values
            ' the calculation ran with.
            Dim Calculate = Sub()
                                Run(Main, "Projekt", "Berechnen")
                                Placed.Add(T.Placed(Main.Project.CalcProject.Result.Packages))
                                Shown.AddRange({Main.Project.Source.Parameter.Dim2.CutMode, Main.Project.Source.Parameter.Dim2.DirectionFirstCut})
                            End Sub
            ' The first window only reads the settings; it is closed without saving.
            Run(Main, "Projekt", "Berechnungsparameter", Read)
            Calculate()
            Run(Main, "Projekt", "Berechnungsparameter",
                Sub(F)
                    ' BtnDefault puts the standard values in; they are read back and then saved.
                    Click(F, "BtnDefault")
                    Read(F)
                    Click(F, "btnSave")
                End Sub)
            Calculate()
            Assert.Empty(Errors)
            ' Every part except Id 16 is placed with its full count, in both calculations.
            Dim Expected = Sheets.Source.Cuts.Where(Function(c) c.Id <> 16).ToDictionary(Function(c) c.Id, Function(c) c.Count)
            Assert.All(Placed, Sub(x) Assert.Equal(Expected, x))
        End Using
        Dim Mode = ("Guillotineschnitte", CObj(CutModeEnum.Guillotine)), First = ("horizontal", CObj(DirectionFirstCutEnum.Hor))
        ' Eight entries, all the same: window pair and project values before the standard, and
        ' again after it. The start's settings thus equal the standard, Guillotine with the first
        ' cut horizontal.
        Assert.Equal({Mode, First, Mode.Item2, First.Item2, Mode, First, Mode.Item2, First.Item2}, Shown)
    End Sub

    <Fact>
    Public Sub ACalculationThatPlacesNothingShowsEmptyResultPages()
        Using Main = Start()
            Main.Project = T.Sheets()
            Main.Project.Source.Cuts.Clear()
            ' Part 16, the one part the sheets calculation never places, is the only part.
            Main.Project.Source.Cuts.Add(T.Cut(16, "SP", 300, 2500, 1, False))
            Run(Main, "Projekt", "Berechnen")
            Assert.Empty(Main.Project.CalcProject.Result.Packages)
            ' Each result page is opened and drawn without an error.
            For Each Name In {"Übersicht", "Packmuster", "Baum", "Reste", "Schnitte", "Positionen"}
                Page(Main, Name)
            Next
            ' No blank is used, and the one part is listed as not used.
            Assert.Equal((0, 1), (View(Page(Main, "Verwendete Rohlinge")).DataRowCount, View(Page(Main, "Nicht verwendete Zuschnitte")).DataRowCount))
            ' With no package, the package choice in the menu bar stays empty.
            Assert.Empty(DirectCast(Main.MainMenuStrip.Items("PackageChoice"), ToolStripComboBox).Items)
            Assert.Empty(Errors)
        End Using
    End Sub

    ''' <summary>Opens the main window's page of that name, as the user does, and lets it draw.</summary>
    Private Shared Function Page(Main As MainForm, Name As String) As Control
        ' The main window's TabControl named Pages, whose tabs are looked up by their key.
        Dim Pages = Find(Of TabControl)(Main, "Pages")
        Pages.SelectedTab = Pages.TabPages(Name)
        ' About 200 ms of message loop, 20 passes with 10 ms between them, so the page gets laid
        ' out and drawn.
        For i = 1 To 20 : Application.DoEvents() : Threading.Thread.Sleep(10) : Next
        Return Pages.SelectedTab
    End Function

    ''' <summary>The sheets of CalculationTests plus bars, each part named, calculated through the main window's command.</summary>
    Private Sub Calculated(Main As MainForm)
        Main.Project = T.Sheets()
        With Main.Project.Source
            ' One ST bar blank, Id 2, 6000 long with count 3, beside the sheet material.
            .Materials.Add(T.Material("ST", DimensionEnum.Dim1, 3)) : .Blancs.Add(T.Blanc(2, "ST", 6000, 0, 3))
            .Cuts.Add(T.Cut(21, "ST", 1200, 0, 4)) : .Cuts.Add(T.Cut(22, "ST", 850, 0, 3))
            ' Every part is named "Teil" plus its Id, so DXF texts and labels can be matched to
            ' parts.
            For Each C In .Cuts : C.NameObject = "Teil" & C.Id : Next
        End With
        Run(Main, "Projekt", "Berechnen")
    End Sub

    <Fact>
    Public Sub ResultViewsDrawThePatternsAndListTheRowsOfTheResultAndOfTheChosenPackage()
        Using Main = Start()
            Calculated(Main)
            Dim R = Main.Project.CalcProject.Result, Show = Function(Name As String) Page(Main, Name)
            ' Every fourth pixel in both directions is sampled, and the distinct colours are
            ' counted; a 400x300 image gives 100 x 75 samples. More than 2 colours means something
            ' was drawn beyond the background.
            Dim Colours = Function(Img As System.Drawing.Bitmap) Enumerable.Range(0, Img.Width \ 4).SelectMany(Function(x) Enumerable.Range(0, Img.Height \ 4).Select(Function(y) Img.GetPixel(x * 4, y * 4).ToArgb)).Distinct.Count
            ' Each page holds a single PictureBox, whose image is the drawn result.
            Dim Drawing = Function(Page As String) DirectCast(AllControls(Show(Page)).OfType(Of PictureBox).Single.Image, System.Drawing.Bitmap)
            Assert.True(Colours(Drawing("Übersicht")) > 2)
            ' The tree has more nodes in all than there are packages.
            Assert.True(AllControls(Show("Baum")).OfType(Of TreeView).Single.GetNodeCount(True) > R.Packages.Count)
            Assert.Equal(R.UsedBlancs.Count, View(Show("Verwendete Rohlinge")).DataRowCount)
            Assert.Equal(R.NotUsedCuts.Count, View(Show("Nicht verwendete Zuschnitte")).DataRowCount)
            ' Each row of the rests list, as "PackageId Id", is a rest of that package that isn't
            ' waste.
            Assert.Subset(Rows(View(Show("Reste")), "PackageId", "Id").ToHashSet, R.Packages.SelectMany(Function(p) p.RestsAll.Where(Function(x) Not x.IsWaste).Select(Function(x) $"{p.Id} {x.Id}")).ToHashSet)
            Dim Choice = DirectCast(Main.MainMenuStrip.Items("PackageChoice"), ToolStripComboBox)
            ' One choice per package, named "PM" and its Id, in package order.
            Assert.Equal(R.Packages.Select(Function(p) $"PM {p.Id}"), Choice.Items.Cast(Of String))
            ' The first and the last package; choosing one redraws the pattern and refills the
            ' lists for it.
            For Each i In {0, R.Packages.Count - 1}
                Choice.SelectedIndex = i
                Assert.True(Colours(Drawing("Packmuster")) > 2)
                ' The cuts list shows the chosen package's guillotine cuts, and the positions list
                ' its positions of all parts.
                Assert.Equal(R.Packages(i).GuillotineSnips.Count, View(Show("Schnitte")).DataRowCount)
                Assert.Equal(R.Packages(i).Cuts.Sum(Function(c) c.Positions.Count), View(Show("Positionen")).DataRowCount)
            Next
            Assert.Empty(Errors)
        End Using
    End Sub

    <Fact>
    Public Sub DxfExportWritesOneFilePerPatternWithItsParts()
        Dim Folder = Path.Combine(Dir, "dxf")
        Using Main = Start()
            Calculated(Main)
            Run(Main, "Ausgabe", "DXF-Export",
                Sub(F)
                    ' The check box inside the editor is ticked, as the user's click would.
                    AllControls(Find(Of CheckEdit)(F, "FileJePackage")).OfType(Of CheckBox).Single.Checked = True ' the user's tick
                    ' With one file per pattern, only the folder is asked for, not a full file
                    ' name.
                    Assert.True(Find(Of BaseEdit)(F, "Folder").Visible And Not Find(Of BaseEdit)(F, "FullFilename").Visible)
                    Edit(F, "Folder", Folder)
                    Click(F, "BtnDoExport")
                End Sub)
            Assert.Empty(Errors)
            Dim Pgs = Main.Project.CalcProject.Result.Packages
            ' One file per package, named with its Id in three digits; package 7 gives
            ' Packmuster_007.dxf.
            Assert.Equal(Pgs.Select(Function(p) $"Packmuster_{p.Id:000}.dxf").OrderBy(Function(x) x), Directory.GetFiles(Folder).Select(Function(x) Path.GetFileName(x)).OrderBy(Function(x) x))
            For Each Pg In Pgs
                ' A DXF file is pairs of lines, a group code and its value. The list starts with a
                ' dummy entity holding code 0, so pairs before the first entity have somewhere to
                ' go.
                Dim L = File.ReadAllLines(Path.Combine(Folder, $"Packmuster_{Pg.Id:000}.dxf")), Ents As New List(Of Dictionary(Of Integer, String)) From {New Dictionary(Of Integer, String) From {{0, ""}}}
                For i = 0 To L.Length - 2 Step 2
                    ' Group code 0 starts a new entity; later pairs are stored by code in the last
                    ' one.
                    If CInt(L(i)) = 0 Then Ents.Add(New Dictionary(Of Integer, String))
                    Ents.Last()(CInt(L(i))) = L(i + 1)
                Next
                ' The corners are the VERTEX entities on the pattern's parts layer (code 8), with
                ' X from code 10 and Y from code 20.
                Dim Corners = Ents.Where(Function(e) e(0) = "VERTEX" AndAlso e(8) = $"PG_{Pg.Id:000}_CUTs").Select(Function(e) (X:=Val(e(10)), Y:=Val(e(20)))).ToList
                ' A Dim1 package's position is drawn with the settings' WidthDim1 as its width, so
                ' its right edge is Left + WidthDim1 instead of the position's Right.
                Dim Ps = Pg.Cuts.SelectMany(Function(c) c.Positions.Select(Function(p) (c.SourceCutId, p, Right:=If(Pg.Dimension = DimensionEnum.Dim1, p.Left + Main.Settings.ExportDxf.WidthDim1, p.Right)))).ToList
                ' Every four vertices form one part; their smallest and largest X and Y give its
                ' box. For example, (0,0), (400,0), (400,600), (0,600) give "0 0 400 600",
                ' compared with each position in order.
                Assert.Equal(Ps.Select(Function(x) $"{x.p.Left:0.##} {x.p.Bottom:0.##} {x.Right:0.##} {x.p.Top:0.##}"), Enumerable.Range(0, Corners.Count \ 4).Select(Function(i) Corners.Skip(4 * i).Take(4)).
                    Select(Function(c) $"{c.Min(Function(p) p.X):0.##} {c.Min(Function(p) p.Y):0.##} {c.Max(Function(p) p.X):0.##} {c.Max(Function(p) p.Y):0.##}"))
                ' The TEXT entities (value in code 1) are first the pattern's "PM" name, then
                ' "Teil" plus the part Id for each position, in position order.
                Assert.Equal({$"PM {Pg.Id}"}.Concat(Ps.Select(Function(x) "Teil" & x.SourceCutId)), Ents.Where(Function(e) e(0) = "TEXT").Select(Function(e) e(1)))
            Next
            ' The guard answered exactly one message, which names the number of files.
            Assert.Contains($"Es wurden {Pgs.Count} Dateien erzeugt.", Messages.Single)
        End Using
    End Sub

    <Fact>
    Public Sub DxfExportDrawsTheRestsChosenInTheRestsList()
        Dim Files As New List(Of String)
        Using Main = Start()
            Calculated(Main)
            Run(Main, "Ausgabe", "DXF-Export",
                Sub(F)
                    Dim Rests = Find(Of LookUpEdit)(F, "RestsMode")
                    ' One export for each entry of the rests list's data source.
                    For i = 0 To DirectCast(Rests.Properties.DataSource, ICollection).Count - 1
                        ' The key the list hands on for row i, as if the user chose that row.
                        Edit(F, "RestsMode", Rests.Properties.GetKeyValue(i)) ' what choosing the list's row i hands on
                        ' The file is named after the list's shown text for the choice.
                        Files.Add(Path.Combine(Dir, Rests.Text & ".dxf"))
                        Edit(F, "FullFilename", Files.Last)
                        Click(F, "BtnDoExport")
                    Next
                End Sub)
            Assert.Empty(Errors)
            Dim Pgs = Main.Project.CalcProject.Result.Packages
            Dim Expected = Function(Rsts As Func(Of RensaBex.OptiObjects.Package, IEnumerable(Of RensaBex.OptiObjects.Rest))) Pgs.SelectMany(Function(p) Rsts(p).Select(Function(r) "R: Id=" & r.Id)).ToList
            ' For this project the two rest choices differ, so the files below can tell them
            ' apart.
            Assert.NotEqual(Expected(Function(p) p.RestsAll), Expected(Function(p) p.RestsAccordingToParameters))
            ' The list's texts in order are None, All and Parameter.
            Assert.Equal({Path.Combine(Dir, "None.dxf"), Path.Combine(Dir, "All.dxf"), Path.Combine(Dir, "Parameter.dxf")}, Files)
            ' Lines starting with "R: Id=" are the drawn rests.
            Dim Drawn = Function(File$) IO.File.ReadAllLines(File).Where(Function(l) l.StartsWith("R: Id=")).ToList
            Assert.Empty(Drawn(Files(0)))
            Assert.Equal(Expected(Function(p) p.RestsAll), Drawn(Files(1)))
            Assert.Equal(Expected(Function(p) p.RestsAccordingToParameters), Drawn(Files(2)))
        End Using
    End Sub

    <Fact>
    Public Sub PlaceholderWindowListsThePlaceholdersOfEachResultObjectType()
        Dim Listed As String() = Nothing
        Using Main = Start()
            ' Each placeholder as its key and the type of result object it belongs to.
            Run(Main, "Ausgabe", "Platzhalter", Sub(F) Listed = Rows(View(F), "Key", "ObjectType"))
        End Using
        Assert.Empty(Errors)
        Assert.Subset(Listed.ToHashSet, New HashSet(Of String) From {"[$] Allgemein", "[SC_NA] SourceCut", "[RC_CO] ResultCut", "[PM_CO] Package", "[PM_ID] Package",
                      "[RPO_R] ResultPosition", "[RE_NrPg] Rest", "[RE_BR] Rest", "[HO_HO] Hole", "[GS_NrPg] GuillotineSnip"})
        ' Every row is a bracketed key, a blank and one word.
        Assert.All(Listed, Sub(x) Assert.Matches("^\[[^\]]+\] \w+$", x))
        ' A new list, filled the way a report's pattern panel fills an empty one.
        Dim L As New galdaTix.Base.Replace.ErsetzValueForTypeList ' as a report's pattern panel fills an empty list
        L.Create() : L.Init_PropertyInfos()
        ' Its text lists the type name Hole on a line of its own, followed by keys starting with
        ' [HO_.
        Assert.Contains(vbCrLf & "Hole" & vbCrLf & "[HO_", L.Get_Text())
    End Sub

    <Fact>
    Public Sub LabelRowsAreOnePerPlacedPieceAndPerRestAndCarryTheNamesAndNumbers()
        Dim Cuts As String() = Nothing, Rests As String() = Nothing
        Using Main = Start()
            Calculated(Main)
            Run(Main, "Einstellungen", "Etiketten",
                Sub(F)
                    ' The settings window edits a SettingsEtiketten in its property grid; the
                    ' filter is set to all labels and saved with OK.
                    DirectCast(AllControls(F).OfType(Of PropertyGrid).Single.SelectedObject, DorviNix.SettingsEtiketten).OptionenErmitteln.Filter = CutOptiOnlineObjects.En.TypLabelDetectFilter.AlleEtiketten
                    Click(F, "btn_OK")
                End Sub)
            ' Each row is the label's number and its part name, joined by a blank.
            Run(Main, "Etiketten", "Zuschnitte", Sub(F) Cuts = Rows(View(F), "TextNumberCount", "ItemName"))
            Run(Main, "Etiketten", "Reste", Sub(F) Rests = Rows(View(F), "ItemName"))
            Assert.Empty(Errors)
            Dim Pgs = Main.Project.CalcProject.Result.Packages
            ' Each package's positions, as "Teil" plus the part Id, repeated as many times as the
            ' package's Count; a package with Count 2 and 3 positions gives 6 labels.
            Dim PerPiece = Pgs.SelectMany(Function(p) Enumerable.Repeat(p.Cuts.SelectMany(Function(c) c.Positions.Select(Function(x) "Teil" & c.SourceCutId)), p.Count).SelectMany(Function(x) x)).ToList
            Assert.Equal(PerPiece.OrderBy(Function(x) x), Cuts.Select(Function(x) x.Split(" "c)(1)).OrderBy(Function(x) x))
            ' Numbered from 1 to the total in row order, for example "1/6" up to "6/6".
            Assert.Equal(Enumerable.Range(1, PerPiece.Count).Select(Function(i) $"{i}/{PerPiece.Count}"), Cuts.Select(Function(x) x.Split(" "c)(0)))
            ' One rest label, "Rest" and its Id, for each rest kept by the parameters, repeated by
            ' the package's Count.
            Dim PerRest = Pgs.SelectMany(Function(p) Enumerable.Repeat(p.RestsAccordingToParameters.Select(Function(x) $"Rest {x.Id}"), p.Count).SelectMany(Function(x) x))
            Assert.Equal(PerRest.OrderBy(Function(x) x), Rests.OrderBy(Function(x) x))
        End Using
    End Sub

    ''' <summary>In the file dialog: types the file name and clicks the button (Save or Open).</summary>
    Private Shared Sub FileDialog(F As Form, Filename$, Button$)
        ' The file-name field is the one ComboBox in the dialog with the DropDown style; the
        ' button is found by its text.
        AllControls(F).OfType(Of ComboBox).Single(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = Filename
        FrameworkDxTests.Click(F, Button)
    End Sub

    ''' <summary>A report layout whose detail band prints one row per item of the data member, with a label bound to the column.</summary>
    Private Shared Function Layout(DataSource As Object, DataMember$, Column$) As DevExpress.XtraReports.UI.XtraReport
        ' The label takes the column's name and binds its Text to that column.
        Dim Label As New DevExpress.XtraReports.UI.XRLabel With {.Name = Column}
        Label.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, Column))
        Dim Detail As New DevExpress.XtraReports.UI.DetailBand
        Detail.Controls.Add(Label)
        ' With no DataMember, the detail band prints one row per item of the data source itself.
        Layout = New DevExpress.XtraReports.UI.XtraReport With {.DataSource = DataSource, .DataMember = DataMember}
        Layout.Bands.Add(Detail)
    End Function

    <Fact>
    Public Sub MenuReportsArePreviewedAndExportedToCsvWithTheCurrentProject()
        Dim Repx = Path.Combine(Dir, "Positionen.repx"), Csv = Path.Combine(Dir, "Positionen.csv")
        ' The layout is bound to the report project's total list of positions and shows each
        ' position's TextSourceCut.
        Layout(New DevExpress.DataAccess.ObjectBinding.ObjectDataSource With {.DataSource = GetType(CutOptiOnlineObjects.Reports.ReportProject)}, "TotalLists.TotalPositions", "TextSourceCut").SaveLayout(Repx)
        Using Main = Start()
            Calculated(Main)
            ' Two menu reports on the same layout; their menu text is the type's name, which is
            ' the command Run clicks.
            For Each R In {(PriviNixDatabase.En.TypMenuReportEnum.Print, 1), (PriviNixDatabase.En.TypMenuReportEnum.ExportCsv, 2)}
                Call New MenueReport(Main.Database.Session) With {.Filename = Repx, .MenuText = R.Item1.ToString, .MenuPosition = R.Item2, .ShowInMenu = True, .TypMenuReport = R.Item1}.Save()
            Next
            ' No Act: once the command returns, the preview window is found among the open forms.
            Run(Main, "Berichte", "Print")
            Dim Preview = Application.OpenForms.OfType(Of DevExpress.XtraPrinting.Preview.PrintPreviewFormEx).Single
            ' The preview's grid holds one row per printed detail row.
            Dim Printed = Preview.Viewer.Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("TextSourceCut").Value)).ToList
            Preview.Close()
            ' The export's later messages are answered No.
            Answer = "No"
            ' The export's save dialog gets the CSV path.
            Run(Main, "Berichte", "ExportCsv", Sub(F) FileDialog(F, Csv, "Save"))
            Dim Names = Main.Project.CalcProject.Result.Packages.SelectMany(Function(p) p.Cuts.SelectMany(Function(c) c.Positions.Select(Function(x) x.TextSourceCut))).ToList
            Assert.Equal(Names, Printed)
            Assert.Empty(Errors)
            ' The guard answered exactly one message, which names the created file.
            Assert.Contains($"Datei '{Csv}' wurde erzeugt.", Messages.Single)
            Dim Lines = File.ReadAllLines(Csv)
            ' One header line plus one line per position.
            Assert.Equal(Names.Count + 1, Lines.Length)
            Assert.Contains("TextSourceCut", Lines(0).Split(";"c))
            ' The TextSourceCut column is found by its header, so the column order doesn't matter.
            Assert.Equal(Names, Lines.Skip(1).Select(Function(l) l.Split(";"c)(Array.IndexOf(Lines(0).Split(";"c), "TextSourceCut"))))
        End Using
    End Sub

    <Fact>
    Public Sub LabelReportsPrintTheCutOrRestLabelsOnThePageOfTheirLabelFormat()
        Dim Printed As New Dictionary(Of String, String()), Pages As New List(Of String)
        Using Main = Start()
            Calculated(Main)
            Main.Settings.Etiketten.OptionenErmitteln.Filter = CutOptiOnlineObjects.En.TypLabelDetectFilter.AlleEtiketten
            ' An A4 format with different margins on each side, in millimetres.
            Dim Format As New LabelFormat(Main.Database.Session) With {.LabelFormatName = "A4", .Page_Width_mm = 210, .Page_Height_mm = 297, .Border_Left_mm = 5, .Border_Right_mm = 6, .Border_Top_mm = 7, .Border_Bottom_mm = 8}
            For Each Typ In {PriviNixDatabase.En.TypLabelEnum.Cut, PriviNixDatabase.En.TypLabelEnum.Rest}
                Using Xml As New MemoryStream
                    ' The label layout has no data source of its own; it prints ItemName.
                    Layout(Nothing, "", "ItemName").SaveLayoutToXml(Xml)
                    ' The layout is saved as XML text, one report per label type, using the format
                    ' above.
                    Call New LabelReport(Main.Database.Session) With {.LabelName = Typ.ToString, .TypLabel = Typ, .LabelFormat = Format, .ReportLayoutXml = Global.DorraLor.FktBlob.Stream_To_Text(Xml)}.Save()
                End Using
                ' The menu command is named after the label type, Cut or Rest.
                Run(Main, "Etiketten", Typ.ToString,
                    Sub(F)
                        ' The window is the print preview; its document is the report built from
                        ' the saved layout.
                        Dim Preview = DirectCast(F, DevExpress.XtraPrinting.Preview.PrintPreviewFormEx), R = DirectCast(Preview.DocumentSource, DevExpress.XtraReports.UI.XtraReport)
                        Printed(Typ.ToString) = Preview.Viewer.Grid.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells("ItemName").Value)).ToArray
                        ' The report's unit, page size and margins are recorded for each label
                        ' type.
                        Pages.Add($"{R.ReportUnit} {R.PageWidth}x{R.PageHeight} {R.Margins.Left} {R.Margins.Right} {R.Margins.Top} {R.Margins.Bottom}")
                    End Sub)
            Next
            Assert.Empty(Errors)
            ' The printed cut labels are the program's result-cut label list, in the same order.
            Assert.Equal(Main.Labels.GetResultCutLabelList.Select(Function(x) x.ItemName), Printed("Cut"))
            Assert.Equal(Main.Labels.GetRestLabelList.Select(Function(x) x.ItemName), Printed("Rest"))
            Assert.NotEmpty(Printed("Rest"))
            ' Both reports use the same page: millimetres times 10 in tenths of a millimetre, so
            ' 210 x 297 mm gives 2100x2970 and a 5 mm left margin gives 50.
            Assert.Equal({"TenthsOfAMillimeter 2100x2970 50 60 70 80"}, Pages.Distinct)
        End Using
    End Sub

End Class
