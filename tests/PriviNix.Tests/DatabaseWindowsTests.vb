Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Dx.Controls
Imports DorraLor.Dx.Forms
Imports DorraLor.Xpo.Daten
Imports DorraLor.Xpo.WinForms.Forms
Imports PriviNix
Imports PriviNix.Tests.ProjectJobsTests
Imports PriviNixDatabase.CutOptiData
Imports Xunit

''' <summary>The database windows (connections, basis data, query designer, unused fields) through the main window's commands, on the start's own wiring.</summary>
Public Class DatabaseWindowsTests
    Implements IDisposable

    ''' <summary>Errors the program showed, and dialogs that did not come or had to be closed.</summary>
    Private ReadOnly Failures As New List(Of String)
    ''' <summary>
    ''' The handler is kept in a field because RemoveHandler needs the same delegate instance; a
    ''' second lambda would not match.
    ''' </summary>
    Private ReadOnly OnError As Global.DorraLor.GlobalEvents.ExceptionEventHandler = Sub(s, e) Failures.Add(e.Exception.ToString)
    ''' <summary>
    ''' Every timer that is started goes in here so that Dispose can stop it after the test,
    ''' including one that never fired.
    ''' </summary>
    Private ReadOnly Timers As New List(Of Timer)
    ''' <summary>
    ''' The moment each modal form was first seen, which the guard uses to time its 15 seconds.
    ''' </summary>
    Private ReadOnly Seen As New Dictionary(Of Form, Date)

    Public Sub New()
        ' xUnit makes a new instance for each test, so each test collects only its own errors.
        AddHandler Global.DorraLor.GlobalEvents.Exception, OnError
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Unhooking keeps later tests from writing into this instance's list.
        RemoveHandler Global.DorraLor.GlobalEvents.Exception, OnError
        Timers.ForEach(Sub(t) t.Dispose())
    End Sub
    ''' <summary>As the start does it, on that file. A dialog nobody answers is closed after 15 s (hidden if it refuses), so nothing blocks.</summary>
    Private Function Start(File As String) As MainForm
        Dim Guard As New Timer With {.Interval = 500}
        AddHandler Guard.Tick, Sub()
                                   ' Visible modal forms are taken newest first, so a nested
                                   ' dialog is closed before its owner. The list is copied because
                                   ' closing a form changes OpenForms.
                                   For Each F In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.Visible).Reverse.ToList
                                       If Not Seen.ContainsKey(F) Then Seen(F) = Date.Now
                                       If Date.Now < Seen(F).AddSeconds(15) Then Continue For
                                       Failures.Add("left open: " & FrameworkDxTests.Click(F))
                                       ' A form that stays visible after the click is hidden so
                                       ' that its ShowDialog returns and the test can go on.
                                       If F.Visible Then Failures.Add("refused to close: " & F.Text) : F.Hide()
                                   Next
                               End Sub
        Timers.Add(Guard) : Guard.Start()
        Dim Database As New ProgramDatabase(File)
        ' Same wiring order as the start: the database is initialised before the window is created
        ' on it.
        Startup.Init(Database)
        Return New MainForm With {.Database = Database}
    End Function
    ''' <summary>Once Find returns a form, Act runs on it from a timer: that answers a modal dialog from its own loop.</summary>
    Private Sub WhenReady(What As String, Find As Func(Of Form), Act As Action(Of Form))
        ' Polls every 100 ms for at most 20 seconds.
        Dim T As New Timer With {.Interval = 100}, Deadline = Date.Now.AddSeconds(20)
        AddHandler T.Tick, Sub()
                               Dim F = Find()
                               ' The timer keeps running while the form is missing and there is
                               ' time left.
                               If F Is Nothing AndAlso Date.Now < Deadline Then Return
                               ' Disposed before Act runs, so a tick cannot fire again while Act
                               ' is still working, for example while it opens nested dialogs with
                               ' their own message loops.
                               T.Dispose()
                               If F Is Nothing Then Failures.Add(What & ": not shown") : Return
                               ' Errors are recorded instead of thrown, because an exception in a
                               ' tick would reach the message loop and not the test.
                               Try : Act(F) : Catch ex As Exception : Failures.Add(What & ": " & ex.ToString) : End Try
                           End Sub
        Timers.Add(T) : T.Start()
    End Sub
    Private Sub AssertNoFailures()
        Assert.True(Failures.Count = 0, String.Join(vbLf, Failures))
    End Sub
    Private Shared Function Modal(Of T As Form)() As T
        ' Nothing until a form of that type is open and visible, which fits the Find contract of
        ' WhenReady.
        Return Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
    End Function
    ''' <summary>Whether the user sees all of R (in C's coordinates): inside the client area of every parent and covered by no control in front of it.</summary>
    Friend Shared Function Visible(C As Control, R As Rectangle) As Boolean
        Do While C.Parent IsNot Nothing
            ' R is moved into the parent's coordinates by the child's location: (0,0,10,10) in a
            ' child at (5,20) becomes (5,20,10,10).
            Dim Child = C, At = New Rectangle(R.Location + CType(C.Location, Size), R.Size)
            C = C.Parent : R = At
            If Not Child.Visible OrElse Not C.ClientRectangle.Contains(At) Then Return False
            ' Controls that come earlier in the parent's collection lie in front in the z-order.
            ' Any of those that is visible and touches the rectangle hides it.
            If C.Controls.Cast(Of Control).TakeWhile(Function(x) x IsNot Child).Any(Function(x) x.Visible AndAlso x.Bounds.IntersectsWith(At)) Then Return False
        Loop
        Return C.Visible
    End Function
    ''' <summary>The toolbar buttons in Root that the user can't see or click: each must show its caption or a glyph with something on it, at its own
    ''' height where the user sees it, and be the button that a click on its middle hits.</summary>
    Friend Shared Function UnseenButtons(Root As Control) As String()
        ' A glyph counts as drawn when any pixel is not fully transparent. A missing image, or one
        ' that is not a Bitmap, counts as empty.
        Dim Ink = Function(Img As Bitmap) Img IsNot Nothing AndAlso Enumerable.Range(0, Img.Width * Img.Height).Any(Function(k) Img.GetPixel(k Mod Img.Width, k \ Img.Width).A > 0)
        ' Text counts unless the item shows only its image, and the image counts unless it shows
        ' only its text.
        Dim Shows = Function(i As ToolStripItem) (i.DisplayStyle <> ToolStripItemDisplayStyle.Image AndAlso i.Text <> "") OrElse (i.DisplayStyle <> ToolStripItemDisplayStyle.Text AndAlso Ink(TryCast(i.Image, Bitmap)))
        ' A button is reported when it is available and not a separator but fails any check:
        ' something shown, height not clipped below its preferred height, fully visible, and hit
        ' by a click on its middle.
        Return AllControls(Root).OfType(Of ToolStrip).Where(Function(s) s.Visible).SelectMany(
            Function(s) s.Items.Cast(Of ToolStripItem).Where(Function(i) i.Available AndAlso TypeOf i IsNot ToolStripSeparator AndAlso
                Not (Shows(i) AndAlso i.Height >= i.GetPreferredSize(Size.Empty).Height AndAlso Visible(s, i.Bounds) AndAlso s.GetItemAt(Middle(i.Bounds)) Is i))).
            Select(Function(i) i.Name).ToArray
    End Function
    Friend Shared Function Middle(R As Rectangle) As Point
        ' Integer halves: a rectangle at (10,20) sized 31×16 gives (25,28).
        Return New Point(R.X + R.Width \ 2, R.Y + R.Height \ 2)
    End Function
    ''' <summary>Clicks the middle of the toolbar button with that name, as the user does.</summary>
    Friend Shared Sub ClickOn(Root As Control, Name As String)
        Dim Strip = AllControls(Root).OfType(Of ToolStrip).First(Function(s) s.Items.ContainsKey(Name))
        ' Clicks whatever item the hit test finds at the middle, so a covered or moved button
        ' makes the test click something else or fail.
        Strip.GetItemAt(Middle(Strip.Items(Name).Bounds)).PerformClick()
    End Sub
    ''' <summary>Types the text into the editor's box and leaves the editor, as the user does; False when the editor keeps the focus.</summary>
    Private Shared Function Type(Edit As BaseEdit, Value As String) As Boolean
        ' Sets the inner text box as typing would. Focus followed by DoValidate then stands for
        ' leaving the editor.
        AllControls(Edit).OfType(Of TextBox).First.Text = Value
        Edit.Focus()
        Return Edit.DoValidate()
    End Function
    Private Shared Function Cells(Root As Control, Field As String) As String()
        ' Root may be the grid itself or contain exactly one grid; Single throws on none or
        ' several.
        Dim View = DirectCast(If(TryCast(Root, GridControl), AllControls(Root).OfType(Of GridControl).Single).MainView, GridView)
        Return Enumerable.Range(0, View.DataRowCount).Select(Function(i) CStr(View.GetRowCellValue(i, Field))).ToArray
    End Function

    <Fact>
    Public Sub ConnectionAddedAndTestedInTheConnectionsWindowIsThereAfterARestart()
        ' The second database lives in the test's own temporary folder.
        Dim Db = DatabaseTests.TempDatabase(), LagerFile = Path.Combine(Path.GetDirectoryName(Db), "Lager.sqlite")
        Dim Lager = $"XpoProvider=SQLite;Data Source={LagerFile}", Tested = ""
        Using Main = Start(Db)
            ' An empty file is written before the connection to it is tested.
            File.WriteAllBytes(LagerFile, {})
            ' The answer is registered before ShowConnections, because that call blocks while the
            ' window is modal.
            WhenReady("Verbindungen", AddressOf Modal(Of fEditConnectionsXpo),
                      Sub(F)
                          Dim Uc = DirectCast(F, fEditConnectionsXpo).UcEditConnectionsXpo1, View = Uc.GvConnections
                          Press(Uc, "BtnAddNew")
                          View.SetRowCellValue(View.FocusedRowHandle, "ConnectionKey", "Lager")
                          View.SetRowCellValue(View.FocusedRowHandle, "ConnectionString", Lager)
                          ' Registered before TEST is pressed, since the result box shows modally
                          ' inside that press. Its text is kept for the assertion.
                          WhenReady("Testergebnis", AddressOf Modal(Of fMessageBoxForm), Sub(Box) Tested = FrameworkDxTests.Click(Box))
                          Press(Uc, "TEST")
                          F.Close()
                      End Sub)
            Main.ShowConnections()
        End Using
        AssertNoFailures()
        Assert.Contains("Verbindung zu 'Lager", Tested)
        ' A fresh instance reads the connection back, as after a restart.
        Dim Row = New ProgramDatabase(Db).Session.FindObject(Of tbConnections)(CriteriaOperator.Parse("ConnectionKey = 'Lager'"))
        Assert.Equal(Lager, Row?.ConnectionString)
    End Sub

    ''' <summary>Datenbank → Basisdaten on the table of T: once its list and editors are there, Act runs on the list, on the editor (and its edit
    ''' by field name) and on the tree; then the window is closed. With Rows it waits for the list's rows too.</summary>
    Private Sub InBasisData(Of T)(Main As MainForm, Rows As Boolean, Act As Action(Of ucListBase, ucEditorBase, Func(Of String, BaseEdit), ucBasisDataTree))
        WhenReady("Basisdaten", AddressOf Modal(Of fShow1Control),
                  Sub(F)
                      ' The list-and-editor control is looked up anew each time, because it
                      ' appears only after the tree has switched tables.
                      Dim Tree = AllControls(F).OfType(Of ucBasisDataTree).Single, Lists = Function() AllControls(F).OfType(Of ucListAndEditorBase).FirstOrDefault
                      Tree.GotoItemType(Of T)()
                      ' Waits until the editor's bound controls and the list's data source exist,
                      ' and with Rows also at least one row, then hands over the window itself.
                      WhenReady(GetType(T).Name, Function() If(Lists()?.ucEditorBase1.ControlsToBind IsNot Nothing AndAlso Lists().ucListBase1.View.DataSource IsNot Nothing AndAlso (Not Rows OrElse Lists().ucListBase1.View.DataRowCount > 0), F, Nothing),
                                Sub()
                                    Dim Editor = Lists().ucEditorBase1
                                    ' Edit finds a bound editor by its control name and throws if
                                    ' there is none.
                                    Act(Lists().ucListBase1, Editor, Function(Field) Editor.ControlsToBind.First(Function(b) b.Name = Field), Tree)
                                    F.Close()
                                End Sub)
                  End Sub)
        Main.ShowBasisData()
    End Sub

    <Fact>
    Public Sub BasisDataWindowListsTheMaterialsAndKeepsWhatIsEditedAddedAndDeleted()
        Dim Db = DatabaseTests.TempDatabase(), Listed As String() = Nothing
        Using Main = Start(Db)
            Array.ForEach({"Eiche", "Kiefer"}, Sub(Key) Call New MaterialDb(Main.Database.Session) With {.MaterialKey = Key, .CutWidth = 4}.Save())
            InBasisData(Of MaterialDb)(Main, True,
                Sub(List, Editor, Edit, Tree)
                    ' The list is captured before any edit, so it shows only the two stored rows.
                    Listed = Cells(List.Grd, "MaterialKey")
                    ' Row handles follow the grid's data-row order, so the index in the captured
                    ' list is the row to focus.
                    List.View.FocusedRowHandle = Array.IndexOf(Listed, "Eiche")
                    Press(Editor, "BtnAllowEdit")
                    Edit("CutWidth").EditValue = 3.5 : Edit("CutWidth").DoValidate()
                    Press(Editor, "BtnSave")
                    Press(List, "BtnAddNew")
                    Edit("MaterialKey").EditValue = "Buche" : Edit("MaterialKey").DoValidate()
                    Press(Editor, "BtnSave")
                    List.View.FocusedRowHandle = Array.IndexOf(Cells(List.Grd, "MaterialKey"), "Kiefer")
                    ' The delete confirmation is answered Yes from inside its own dialog loop.
                    WhenReady("Wirklich löschen?", AddressOf Modal(Of fMessageBoxForm), Sub(Box) FrameworkDxTests.Click(Box, "Yes"))
                    Press(List, "BtnDeleteCurrentItem")
                End Sub)
        End Using
        AssertNoFailures()
        Assert.Equal({"Eiche", "Kiefer"}, Listed.OrderBy(Function(x) x))
        Dim Stored = New DevExpress.Xpo.XPCollection(Of MaterialDb)(New ProgramDatabase(Db).Session).ToDictionary(Function(m) m.MaterialKey, Function(m) m.CutWidth)
        Assert.Equal({"Buche", "Eiche"}, Stored.Keys.OrderBy(Function(x) x))
        Assert.Equal(3.5, Stored("Eiche"))
    End Sub

    <Fact>
    Public Sub ColumnHiddenInTheColumnSettingsFromTheMaterialListsColumnMenuIsGoneFromTheList()
        Dim Hidden As DevExpress.XtraGrid.Columns.GridColumn = Nothing, Shown As String() = Nothing, Expected As String() = Nothing
        ' Exceptions raised while a grid paints go to Application.ThreadException and not to the
        ' global event.
        Dim Unhandled As Threading.ThreadExceptionEventHandler = Sub(s, e) Failures.Add(e.Exception.ToString) ' e.g. thrown while a grid paints
        AddHandler Application.ThreadException, Unhandled
        Using Main = Start(DatabaseTests.TempDatabase())
            Call New MaterialDb(Main.Database.Session) With {.MaterialKey = "Eiche", .CutWidth = 4}.Save()
            InBasisData(Of MaterialDb)(Main, True,
                Sub(List, Editor, Edit, Tree)
                    Dim View = List.View, Grid = AllControls(List.Grd).OfType(Of DataGridView).Single
                    ' The second visible column is the one to hide.
                    Hidden = View.VisibleColumns(1)
                    WhenReady("Spalten bearbeiten", AddressOf Modal(Of fSettingsColumnView),
                              Sub(S)
                                  ' Lets the settings window finish loading and painting before
                                  ' its grid is edited.
                                  Application.DoEvents() ' painted
                                  Dim Columns = DirectCast(AllControls(S).OfType(Of GridControl).Single.MainView, GridView)
                                  ' The row is found by field name, not by position.
                                  Columns.SetRowCellValue(Array.IndexOf(Cells(S, "FieldName"), Hidden.FieldName), "Visible", False)
                                  AllControls(S).OfType(Of SimpleButton).Single(Function(b) b.Name = "btnOk").PerformClick()
                                  S.Close()
                              End Sub)
                    ' the right click on the first column's header shows the column menu: Spalten → Spalten bearbeiten
                    Dim Menu As DevExpress.Utils.Menu.DXPopupMenu = Nothing, Header = Grid.GetCellDisplayRectangle(0, -1, False)
                    AddHandler View.PopupMenuShowing, Sub(s, e) Menu = e.Menu
                    ' The protected OnMouseUp is invoked with a right button release 5 px inside
                    ' the header, which is what opens the column menu.
                    GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grid, {New MouseEventArgs(MouseButtons.Right, 1, Header.X + 5, Header.Y + 5, 0)})
                    ' The menu's items are reached through its private strip field.
                    Dim Strip = DirectCast(GetType(DevExpress.Utils.Menu.DXPopupMenu).GetField("strip", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Menu), ContextMenuStrip)
                    ' This click opens the settings window modally, which the handler registered
                    ' above answers.
                    Strip.Items.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = "Spalten").DropDownItems.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = "Spalten bearbeiten").PerformClick()
                    Strip.Close()
                    Shown = Grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).Select(Function(c) c.HeaderText).ToArray
                    ' The visible headers of the list must equal the view's visible captions in
                    ' the same order.
                    Expected = View.VisibleColumns.Cast(Of DevExpress.XtraGrid.Columns.GridColumn).Select(Function(c) c.GetCaption).ToArray
                End Sub)
        End Using
        ' Unhooked so that later tests do not report into this list.
        RemoveHandler Application.ThreadException, Unhandled
        AssertNoFailures()
        Assert.False(Hidden.Visible)
        Assert.DoesNotContain(Hidden.GetCaption, Shown)
        Assert.Equal(Expected, Shown)
    End Sub

    <Fact>
    Public Sub MaterialsAddedOneAfterTheOtherInTheBasisDataWindowKeepTheirOwnValues()
        Dim Db = DatabaseTests.TempDatabase(), Listed As String() = Nothing
        Using Main = Start(Db)
            InBasisData(Of MaterialDb)(Main, False,
                Sub(List, Editor, Edit, Tree)
                    ' Two rows added back to back must not take over each other's values.
                    For Each M In {("Eiche", "4"), ("Kiefer", "3")}
                        Press(List, "BtnAddNew")
                        Type(Edit("MaterialKey"), M.Item1) : Type(Edit("CutWidth"), M.Item2)
                        Press(Editor, "BtnSave")
                    Next
                    Listed = Cells(List.Grd, "MaterialKey")
                    List.View.FocusedRowHandle = Array.IndexOf(Listed, "Eiche")
                    Press(Editor, "BtnAllowEdit")
                    Type(Edit("CutWidth"), "3.5")
                    Press(Editor, "BtnSave")
                End Sub)
        End Using
        AssertNoFailures()
        Assert.Equal({"Eiche", "Kiefer"}, Listed.OrderBy(Function(x) x))
        Assert.Equal({"Eiche 3.5", "Kiefer 3"}, New DevExpress.Xpo.XPCollection(Of MaterialDb)(New ProgramDatabase(Db).Session).Select(Function(m) $"{m.MaterialKey} {m.CutWidth}").OrderBy(Function(x) x))
    End Sub

    <Fact>
    Public Sub BasisDataWindowHasTheLabelAndReportTablesAndALabelReportTakesItsFormatFromTheListAndItsLayoutXml()
        Dim Db = DatabaseTests.TempDatabase(), Listed As String() = Nothing, Typ = "", Row As String() = Nothing
        ' Layout text typed as is into the editor; it must be stored unchanged.
        Dim Xml = "<XtraReportsLayoutSerializer><Report ControlType=""DevExpress.XtraReports.UI.XtraReport, DevExpress.Stub""><Bands><Item ControlType=""DevExpress.XtraReports.UI.DetailBand, DevExpress.Stub"" Name=""Detail"">" &
                  "<Controls><Item ControlType=""DevExpress.XtraReports.UI.XRLabel, DevExpress.Stub"" Name=""ItemName""><DataBindings><Item PropertyName=""Text"" DataMember=""ItemName""/></DataBindings></Item></Controls></Item></Bands></Report></XtraReportsLayoutSerializer>"
        Using Main = Start(Db)
            ' The report starts on format A4 and is switched to A5 below.
            Dim Formats = {"A4", "A5"}.Select(Function(n) New LabelFormat(Main.Database.Session) With {.LabelFormatName = n}).ToArray
            Array.ForEach(Formats, Sub(x) x.Save())
            Call New LabelReport(Main.Database.Session) With {.LabelName = "Zuschnitte", .LabelFormat = Formats(0), .Info = ""}.Save()
            InBasisData(Of LabelReport)(Main, True,
                Sub(List, Editor, Edit, Tree)
                    ' Nothing stands for a table that has no button in the tree.
                    Listed = {GetType(LabelFormat), GetType(LabelReport), GetType(MenueReport), GetType(Adresse)}.Select(Function(t) Tree.FindButtonForType(t)?.Text).ToArray
                    Typ = Edit("TypLabel").Text
                    Press(Editor, "BtnAllowEdit")
                    Dim Choice = DirectCast(Edit("LabelFormat"), LookUpEdit)
                    Choice.EditValue = DirectCast(Choice.Properties.DataSource, IEnumerable).Cast(Of LabelFormat).Single(Function(x) x.LabelFormatName = "A5")
                    Choice.DoValidate()
                    ' Expanding the groups makes the editor for the layout text visible, so it can
                    ' be typed into.
                    For Each Group In AllControls(Editor).OfType(Of DevExpress.XtraLayout.LayoutControl).SelectMany(Function(l) l.Items.OfType(Of DevExpress.XtraLayout.LayoutGroup))
                        Group.Expanded = True ' opens "Intern", as a click on its caption does
                    Next
                    Dim Box = AllControls(Edit("ReportLayoutXml")).OfType(Of TextBoxBase).Single, Key = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    ' Each character is sent through the box's own window procedure as a character
                    ' message, the way a keystroke arrives.
                    For Each Ch In Xml : Key.Invoke(Box, {Message.Create(Box.Handle, &H102, New IntPtr(AscW(Ch)), IntPtr.Zero)}) : Next ' typed
                    Edit("ReportLayoutXml").DoValidate()
                    Press(Editor, "BtnSave")
                    ' the list shows the row's format and type by their texts, as the editor's lookups do
                    Dim Grid = AllControls(List.Grd).OfType(Of DataGridView).Single
                    ' Reads the display texts, not the stored values, of the first row's Format
                    ' and Typ columns.
                    Row = {"Format", "Typ"}.Select(Function(h) CStr(Grid.Rows(0).Cells(Grid.Columns.Cast(Of DataGridViewColumn).Single(Function(c) c.HeaderText = h).Index).FormattedValue)).ToArray
                End Sub)
        End Using
        AssertNoFailures()
        Assert.Equal({"Etiketten-Formate", "Etiketten-Report", "Berichte im Menü", "Adresse"}, Listed)
        Assert.Equal("Zuschnitt", Typ) ' the enum's member as its list names it
        Assert.Equal({"A5", "Zuschnitt"}, Row)
        Dim Stored = New DevExpress.Xpo.XPCollection(Of LabelReport)(New ProgramDatabase(Db).Session).Single
        ' The stored report must point at A5 and hold the typed layout exactly.
        Assert.Equal(("A5", Xml), (Stored.LabelFormat?.LabelFormatName, Stored.ReportLayoutXml))
    End Sub

    <Fact>
    Public Sub ToolbarButtonsOfBasisDataAndConnectionsAreSeenAndClicked()
        ' After one add, the empty material table has 1 row. The connections grid has 2: the
        ' connection a fresh database starts with plus the new one.
        Dim Unseen As String() = Nothing, Added = (Materials:=0, Connections:=0)
        ' once the window has settled, no toolbar button is left unseen (else the last ones found are reported)
        Dim Settled = Function(F As Form) As Form
                          Unseen = UnseenButtons(F)
                          Return If(Unseen.Length = 0, F, Nothing)
                      End Function
        Using Main = Start(DatabaseTests.TempDatabase())
            WhenReady("Basisdaten", AddressOf Modal(Of fShow1Control),
                      Sub(F)
                          AllControls(F).OfType(Of ucBasisDataTree).Single.GotoItemType(Of MaterialDb)()
                          WhenReady("Werkzeugleisten der Materialliste", Function() If(AllControls(F).OfType(Of ucListAndEditorBase).Any(Function(l) l.Visible), Settled(F), Nothing),
                                    Sub()
                                        Dim List = AllControls(F).OfType(Of ucListAndEditorBase).Single.ucListBase1
                                        ClickOn(List, "BtnAddNew")
                                        Added.Materials = List.View.DataRowCount
                                        ' Cancel drops the new, unsaved row before the window
                                        ' closes.
                                        ClickOn(F, "BtnCancel")
                                        F.Close()
                                    End Sub)
                      End Sub)
            Main.ShowBasisData()
            ' Returns Nothing until the connections window is open, and then waits for its
            ' toolbars to settle.
            WhenReady("Werkzeugleiste der Verbindungen", Function() If(Modal(Of fEditConnectionsXpo)() Is Nothing, Nothing, Settled(Modal(Of fEditConnectionsXpo)())),
                      Sub(F)
                          ClickOn(F, "BtnAddNew")
                          Added.Connections = DirectCast(F, fEditConnectionsXpo).UcEditConnectionsXpo1.GvConnections.DataRowCount
                          F.Close()
                      End Sub)
            Main.ShowConnections()
        End Using
        ' Holds the result of the last check, which is empty only if every window settled.
        Assert.Empty(Unseen)
        AssertNoFailures()
        Assert.Equal((1, 2), Added)
    End Sub

    <Fact>
    Public Sub MenuReportAddedInTheBasisDataWindowIsListedUntickedUntilTickedAndThenSavedWithItsPositionAndUnderBerichte()
        Dim Db = DatabaseTests.TempDatabase(), Shown As New List(Of Object)
        Using Main = Start(Db)
            InBasisData(Of MenueReport)(Main, False,
                Sub(List, Editor, Edit, Tree)
                    ' The column is found through its Tag's field name, and row 0 is the new
                    ' report.
                    Dim Grid = AllControls(List.Grd).OfType(Of DataGridView).Single, InMenu = Function() Grid(Grid.Columns.Cast(Of DataGridViewColumn).Single(Function(c) TryCast(c.Tag, DevExpress.XtraGrid.Columns.GridColumn)?.FieldName = "ShowInMenu").Index, 0).FormattedValue
                    Press(List, "BtnAddNew")
                    ' A newly added report must show as not ticked.
                    Shown.Add(InMenu())
                    Press(Editor, "BtnAllowEdit")
                    ' True means the position passed validation.
                    Assert.True(Type(Edit("MenuPosition"), "3"))
                    Type(Edit("MenuText"), "Liste")
                    ' The protected OnClick ticks the box as a user click would.
                    GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(AllControls(Edit("ShowInMenu")).OfType(Of CheckBox).Single, {EventArgs.Empty}) ' ticked
                    Press(Editor, "BtnSave")
                    Shown.Add(InMenu())
                End Sub)
            ' The main window is shown only after the basis data window has closed.
            Main.Show()
            Dim Menu = Main.MainMenuStrip.Items.OfType(Of ToolStripMenuItem).Single(Function(m) m.Text = "Berichte")
            ' Opening the menu once fills it. The report saved above must come after the two
            ' designer entries.
            Menu.ShowDropDown() : Menu.HideDropDown()
            Shown.AddRange(Menu.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
        End Using
        AssertNoFailures()
        Assert.Equal(New Object() {False, True, "Designer (Datei)", "Designer (Datenbank)", "Liste"}, Shown.ToArray)
        Assert.Equal(3, New DevExpress.Xpo.XPCollection(Of MenueReport)(New ProgramDatabase(Db).Session).Single.MenuPosition)
    End Sub

    <Fact>
    Public Sub QueryBuiltFromXmlInTheQueryDesignerRunsAndReturnsItsRows()
        ' The parameter w is 1, so only Eiche (cut width 4) passes and Pappe (0) does not.
        Dim Xml = "<Query Type=""CustomSqlQuery"" Name=""Dicke""><Parameter Name=""w"" Type=""System.Double"">1</Parameter>" &
                  "<Sql>SELECT MaterialKey, CutWidth FROM tbMaterial WHERE CutWidth &gt; @w</Sql></Query>"
        Dim Rows As String() = Nothing
        Using Main = Start(DatabaseTests.TempDatabase())
            Call New MaterialDb(Main.Database.Session) With {.MaterialKey = "Eiche", .CutWidth = 4}.Save()
            Call New MaterialDb(Main.Database.Session) With {.MaterialKey = "Pappe", .CutWidth = 0}.Save()
            WhenReady("Abfrage erstellen", AddressOf Modal(Of fQueryDesigner),
                      Sub(F)
                          Dim Query = AllControls(F).OfType(Of DorraLor.Controls.UcBuildQuery).Single
                          ' Registered before BtnBuild, because that press opens the XML dialog
                          ' modally.
                          WhenReady("Abfrage-Xml", AddressOf Modal(Of fSqlSelectXml),
                                    Sub(X)
                                        AllControls(X).OfType(Of MemoEdit).Single.Text = Xml
                                        Press(X, "btnOk")
                                    End Sub)
                          Press(Query, "BtnBuild")
                          ' Registered before BtnTest, because the test run shows its rows in a
                          ' modal window.
                          WhenReady("Daten", AddressOf Modal(Of fShowDataEndUser),
                                    Sub(D)
                                        Rows = Cells(D, "MaterialKey")
                                        D.Close()
                                    End Sub)
                          Press(Query, "BtnTest")
                          Press(Query, "BtnSave")
                          F.Close()
                      End Sub)
            Main.ShowQueryDesigner()
            ' Asserted inside the Using block, because QueryXml is read from the window before it
            ' is disposed.
            AssertNoFailures()
            Assert.Equal({"Eiche"}, Rows)
            Assert.Equal(Xml, Main.QueryXml)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectionStringEditedAndResetInTheQueryDesignerLeavesSaveAndResetDisabled()
        Dim Enabled As New List(Of Boolean)
        Using Main = Start(DatabaseTests.TempDatabase())
            WhenReady("Abfrage erstellen", AddressOf Modal(Of fQueryDesigner),
                      Sub(F)
                          Dim Conn = AllControls(F).OfType(Of DorraLor.Controls.UcBuildConnection).Single
                          ' Yields the enabled state of the Save and Reset buttons each time it is
                          ' called.
                          Dim Buttons = Function() AllControls(Conn).OfType(Of ToolStrip).SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)).Where(Function(i) i.Name = "BtnSave" OrElse i.Name = "BtnReset").Select(Function(i) i.Enabled)
                          Press(Conn, "BtnEdit")
                          ' An edited connection string should enable both buttons, and Reset
                          ' should disable them again, which gives True, True, False, False.
                          Type(AllControls(Conn).OfType(Of MemoEdit).Single, Main.Database.ConnectionString & ";Pooling=False")
                          Enabled.AddRange(Buttons())
                          Press(Conn, "BtnReset")
                          Enabled.AddRange(Buttons())
                          F.Close()
                      End Sub)
            Main.ShowQueryDesigner()
        End Using
        AssertNoFailures()
        Assert.Equal({True, True, False, False}, Enabled.ToArray)
    End Sub

    <Fact>
    Public Sub NotUsedFieldsWindowListsTheTablesXpoCreatedAndFindsAColumnNoClassHas()
        Dim Tables As String() = Nothing, Columns As String() = Nothing, InModel As String() = Nothing
        Using Main = Start(DatabaseTests.TempDatabase())
            Call New MaterialDb(Main.Database.Session) With {.MaterialKey = "Eiche"}.Save()
            ' Adds a column that no persistent class maps, so it has no model column name.
            Main.Database.Session.ExecuteNonQuery("ALTER TABLE [tbMaterial] ADD COLUMN [Kantenfarbe] TEXT")
            WhenReady("Nicht genutzte Spalten", AddressOf Modal(Of DorraLor.Forms.CheckNotUsedFieldsInDbForm),
                      Sub(F)
                          Tables = Cells(F, "SchemaTableName") : Columns = Cells(F, "SchemaColumnName") : InModel = Cells(F, "DxColumnName")
                          F.Close()
                      End Sub)
            Main.ShowNotUsedFields()
        End Using
        AssertNoFailures()
        ' Joins the three columns row by row as table.column.
        Dim Listed = Tables.Zip(Columns, Function(t, c) t & "." & c).ToArray
        Assert.Contains("tbConnections.ConnectionString", Listed)
        Assert.Contains("tbMaterial.MaterialKey", Listed)
        ' Only the column added by hand has no model column.
        Assert.Equal({"tbMaterial.Kantenfarbe"}, Listed.Where(Function(x, i) InModel(i) Is Nothing))
    End Sub

End Class
