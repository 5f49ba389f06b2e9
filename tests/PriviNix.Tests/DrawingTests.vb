Imports System.Drawing
Imports System.Windows.Forms
Imports galdaTix
Imports galdaTix.Draw
Imports IOptiObjects
Imports RensaBex.OptiObjects
Imports Xunit

''' <summary>
''' Puts the class in the xUnit collection named "Calculation", so its tests never run in parallel
''' with other tests in that collection.
''' </summary>
<Collection("Calculation")>
Public Class DrawingTests

    ''' <summary>The sheets of CalculationTests (trims, a hole, one part left over) plus one bar material, calculated by the main window.</summary>
    Private Shared Function Calculated() As Project
        ' Starts from the CalculationTests sheet data and adds one bar material "ST" with one
        ' blank and two cuts, so the result has 2D packages and bar packages.
        Dim Oop = CalculationTests.Sheets()
        With Oop.Source
            .Materials.Add(CalculationTests.Material("ST", DimensionEnum.Dim1, 3)) : .Blancs.Add(CalculationTests.Blanc(2, "ST", 6000, 0, 3))
            .Cuts.Add(CalculationTests.Cut(21, "ST", 1200, 0, 4)) : .Cuts.Add(CalculationTests.Cut(22, "ST", 850, 0, 3))
            ' Every cut gets the name "Teil" plus its Id, so tree nodes and part labels can be
            ' matched against NameObject.
            For Each C In .Cuts : C.NameObject = "Teil" & C.Id : Next
            ' The label test expects "Platte" as the blank name in the header of every 2D package.
            .Blancs(0).NameObject = "Platte" : .Blancs(1).NameObject = "Stange"
        End With
        ' Calculate fills CalcProject, which holds both the source copy and the Result read by
        ' every test.
        CalculationTests.Calculate(Oop)
        Return Oop.CalcProject
    End Function

    ''' <summary>Draws as the results window does: standard appearances and draw infos (cut lines and holes on) on a 900x1200 px bitmap.</summary>
    Private Shared Function Draw(Prj As Project, Layout As EN.Layout, Optional PackageId% = -1, Optional CutText$ = Nothing, Optional Lying As Boolean = False) As List(Of CDrawObject)
        ' The bitmap only supplies a Graphics and its size for the bounds; the drawn objects carry
        ' millimetre rectangles, so the tests never look at pixels.
        Using Bmp As New Bitmap(900, 1200), Gr = Graphics.FromImage(Bmp)
            Dim A As New DrawArguments With {.Ersetzlisten = galdaTix.GlobalSettings.Ersetzlisten, .Appearances = New Appearances, .Layout = Layout}
            A.Ersetzlisten.Init_Standard_Formate(A.Appearances)
            ' The overrides come after InitStandard so they take effect over its standard values;
            ' Lying switches the detail view to the lying layout.
            A.DrawInfos.InitStandard(Layout, False) : A.DrawInfos.Show_Schnittlinien = True : A.DrawInfos.Show_Holes = True : A.DrawInfos.IstLiegend = Lying
            ' The same template goes into both text slots of the detail cut label; the template
            ' test uses it to pass placeholders.
            If CutText IsNot Nothing Then A.Appearances.Dim2_Detail.Cuts.Text.Init(CutText, CutText, A.Appearances.Dim2_Detail.Cuts.Text.Font, ContentAlignment.MiddleCenter, Color.Black)
            ' With the default PackageId of -1, the overview test gets one blank group per package
            ' from a single drawing.
            A.DrawObjekt.Init(Prj, PackageId)
            ' Sets the DPI before the bitmap size is converted, so the millimetre bounds match the
            ' Graphics the drawer uses.
            DorraLor.Units.GraphicsDpi.SetGraphicsDpi(Gr)
            A.Graphics = Gr
            A.Bounds_MM = DorraLor.Units.GraphicsUnitConverter.PixelToMM(New RectangleF(0, 0, Bmp.Width, Bmp.Height))
            ' ToList materialises the objects before the Using block disposes the Graphics and the
            ' bitmap.
            Return New Drawer().DO_Draw(A).Cast(Of CDrawObject).ToList
        End Using
    End Function

    ''' <summary>
    ''' Precondition: every object with flag F must be a CLine or an OptiText; any other type makes
    ''' the cast throw.
    ''' </summary>
    Private Shared Function Rects(Objs As IEnumerable(Of CDrawObject), F As Flag) As List(Of RectangleF)
        Return Objs.Where(Function(o) o.Flag = F).Select(Function(o) If(TypeOf o Is CLine, Span(DirectCast(o, CLine)), DirectCast(o, OptiText).Rect_MM)).ToList
    End Function
    ''' <summary>
    ''' Normalises a line to its bounding box, for example (10,5)-(2,5) gives left 2, top 5, right
    ''' 10, bottom 5, so a horizontal cut line has height 0.
    ''' </summary>
    Private Shared Function Span(L As CLine) As RectangleF
        Return RectangleF.FromLTRB(Math.Min(L.P1.X, L.P2.X), Math.Min(L.P1.Y, L.P2.Y), Math.Max(L.P1.X, L.P2.X), Math.Max(L.P1.Y, L.P2.Y))
    End Function

    ''' <summary>Splits the drawing into one group per drawn blank (its parts, rests, holes and lines follow it).</summary>
    Private Shared Function PerBlank(Objs As List(Of CDrawObject)) As List(Of List(Of CDrawObject))
        ' Relies on draw order: each Blanc object opens a group and the objects after it belong to
        ' it.
        Dim G As New List(Of List(Of CDrawObject))
        For Each o In Objs
            If o.Flag = Flag.Blanc Then G.Add(New List(Of CDrawObject))
            ' Objects drawn before the first blank, such as a header or the main fill rectangle,
            ' fall into no group.
            If G.Count > 0 Then G.Last.Add(o)
        Next
        Return G
    End Function

    ''' <summary>Parts, holes and cut lines lie in the drawn blank at x = blank.X + Left*s, y = blank.Y + (H - Top)*s (package y runs up, drawing y down).</summary>
    Private Shared Sub AssertMapped(Prj As Project, Pg As Package, Objs As List(Of CDrawObject))
        ' S is drawn millimetres per package unit; for example, a blank 3000 wide drawn 150 mm
        ' wide gives S = 0.05.
        Dim SB = Prj.Source.Blancs.ItemById(Pg.SourceBlancId), H = SB.CalculationHeight, Blank = Rects(Objs, Flag.Blanc).Single, S = Blank.Width / SB.CalculationWidth
        ' The blank must be scaled the same way in both directions, to 4 decimals.
        Assert.Equal(S, Blank.Height / H, 4)
        ' Flips y: with H = 2000 and S = 0.05, a position with Top 1500 is drawn at Blank.Y + 25
        ' mm.
        Dim Mm = Function(p As Position) RectangleF.FromLTRB(CSng(Blank.X + p.Left * S), CSng(Blank.Y + (H - p.Top) * S), CSng(Blank.X + p.Right * S), CSng(Blank.Y + (H - p.Bottom) * S))
        ' Zip pairs the expected and drawn rectangles by index, so the drawer must emit them in
        ' the package's order; the counts are checked first so no extra object goes unchecked.
        Dim Check = Sub(Expected As IEnumerable(Of Position), F As Flag)
                        Dim Drawn = Rects(Objs, F)
                        Assert.Equal(Expected.Count, Drawn.Count)
                        For Each x In Expected.Select(Mm).Zip(Drawn, Function(e, g) (e, g))
                            ' The tolerance is the sum of all four edge errors, under 0.02 mm.
                            Assert.True(Math.Abs(x.e.Left - x.g.Left) + Math.Abs(x.e.Top - x.g.Top) + Math.Abs(x.e.Right - x.g.Right) + Math.Abs(x.e.Bottom - x.g.Bottom) < 0.02, $"{F}: expected {x.e}, drawn {x.g}")
                        Next
                    End Sub
        ' Positions of all cuts are flattened in cut order, matching the order in which the parts
        ' are drawn.
        Check(Pg.Cuts.SelectMany(Function(c) c.Positions), Flag.Cut)
        ' Holes come from the source blank, not the package, so each package of that blank shows
        ' the same holes.
        Check(SB.Holes, Flag.Hole)
        ' Snips are drawn as CLines, so they are compared through their bounding boxes.
        Check(Pg.GuillotineSnips, Flag.Schnittlinie)
    End Sub

    <Fact>
    Public Sub DetailDrawsTheBlankEveryPartTheHoleAndEveryCutLineAtItsMillimetrePosition()
        Dim Prj = Calculated()
        ' Only 2D packages have a detail drawing with a mapped blank; bar packages are skipped.
        For Each Pg In Prj.Result.Packages.Where(Function(p) p.Dimension = DimensionEnum.DIM2)
            Dim Objs = Draw(Prj, EN.Layout.Detail, Pg.Id)
            Dim Bounds = Rects(Objs, Flag.MainRectToFill).Single, Blank = Rects(Objs, Flag.Blanc).Single
            Assert.True(Bounds.Contains(Blank), $"blank {Blank} inside {Bounds}")
            ' Single also checks that the detail drawing contains exactly one blank group.
            AssertMapped(Prj, Pg, PerBlank(Objs).Single)
        Next
    End Sub

    <Fact>
    Public Sub LyingDetailLabelsEachPartOnTheTopEdgeAboveThatPart()
        Dim Prj = Calculated(), Pg = Prj.Result.Packages.First(Function(p) p.Dimension = DimensionEnum.DIM2)
        ' Mid gives the horizontal centre of a rectangle, used to match each label to its part.
        Dim Objs = Draw(Prj, EN.Layout.Detail, Pg.Id, Lying:=True), Blank = Rects(Objs, Flag.Blanc).Single, Mid = Function(r As RectangleF) r.X + r.Width / 2
        ' Drawing y runs down, so a text whose bottom is smaller than the blank's top lies wholly
        ' above the blank.
        Dim Above = Objs.OfType(Of OptiText).Where(Function(t) t.Flag = Flag.Bemassung AndAlso t.Rect_MM.Bottom < Blank.Top).Select(Function(t) Mid(t.Rect_MM)).ToList
        ' Only parts whose top edge lies on the blank's top edge, within 0.01 mm, need a label
        ' above.
        Dim Parts = Rects(Objs, Flag.Cut).Where(Function(r) Math.Abs(r.Top - Blank.Top) < 0.01).ToList
        Assert.NotEmpty(Parts)
        ' Each such part must have a dimension label centred within 0.1 mm of its own centre.
        Assert.All(Parts, Sub(r) Assert.Contains(Above, Function(x) Math.Abs(x - Mid(r)) < 0.1))
    End Sub

    <Fact>
    Public Sub OverviewDrawsOneBlockPerPackageWithItsPartsAndTheBlocksDoNotOverlap()
        Dim Prj = Calculated(), Pgs = Prj.Result.Packages
        Dim Groups = PerBlank(Draw(Prj, EN.Layout.Uebersicht)), Blocks = Groups.Select(Function(g) Rects(g, Flag.Blanc).Single).ToList
        Assert.Equal(Pgs.Count, Groups.Count)
        ' b <> a compares rectangles by value, which keeps each block from being tested against
        ' itself.
        Assert.DoesNotContain(Blocks, Function(a) Blocks.Any(Function(b) b <> a AndAlso b.IntersectsWith(a)))
        For i = 0 To Pgs.Count - 1
            ' Groups follow package order; bar packages are checked only by their part count.
            If Pgs(i).Dimension = DimensionEnum.DIM2 Then AssertMapped(Prj, Pgs(i), Groups(i))
            Assert.Equal(Pgs(i).Cuts.Sum(Function(c) c.Positions.Count), Rects(Groups(i), Flag.Cut).Count)
        Next
    End Sub
    ''' <summary>
    ''' Compares counts first, so Zip cannot hide extra or missing nodes; each node text only has to
    ''' start with the expected prefix.
    ''' </summary>
    Private Shared Sub AssertStarts(Expected As IEnumerable(Of String), Nodes As IEnumerable)
        Dim Texts = Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToList
        Assert.Equal(Expected.Count, Texts.Count)
        Assert.All(Expected.Zip(Texts, Function(e, t) (e, t)), Sub(x) Assert.StartsWith(x.e, x.t))
    End Sub

    <Fact>
    Public Sub TreeShowsSourceEveryPackageWithPartsPositionsRestsAndCutsTheUsedListsAndTheSubProjects()
        Dim Prj = Calculated(), R = Prj.Result, Tv As New TreeView
        Call New DrawerTree().DO_Draw(Tv, Prj, New TREE.DrawInfos_Tree)
        Dim Name = Function(Id%) Prj.Source.Cuts.ItemById(Id).NameObject
        ' Child nodes are picked by ImageKey prefix rather than by index.
        Dim Kids = Function(N As TreeNode, Key$) N.Nodes.Cast(Of TreeNode).Where(Function(x) x.ImageKey.StartsWith(Key)).ToList
        ' The two roots are the project and its sub-projects.
        Assert.Equal(2, Tv.Nodes.Count)
        Dim Top = Tv.Nodes(0).Nodes
        ' Under the first top node, index 0 lists the source blanks and index 1 lists the source
        ' cuts.
        AssertStarts(Prj.Source.Cuts.Select(Function(c) $"{c.Count} x {c.NameObject} ("), Top(0).Nodes(1).Nodes)
        AssertStarts(Prj.Source.Blancs.Select(Function(b) $"{b.Count} x {b.NameObject} ("), Top(0).Nodes(0).Nodes)
        Dim Pks = Kids(Top(1), "Package_")
        ' Packages are numbered from 1 both in the bracket and after "PM".
        AssertStarts(R.Packages.Select(Function(p, i) $"({i + 1}) {p.Count}x PM {i + 1} ("), Pks)
        For Each x In R.Packages.Zip(Pks, Function(p, n) (p, n))
            Dim Cuts = Kids(x.n, "Cuts_").Single
            AssertStarts(x.p.Cuts.Select(Function(c, j) $"({j + 1}) {c.Count} x {Name(c.SourceCutId)} ("), Cuts.Nodes)
            For Each c In x.p.Cuts.Zip(Cuts.Nodes.Cast(Of TreeNode), Function(rc, n) (rc, n))
                AssertStarts(c.rc.Positions.Select(Function(p) $"({p.Id}) "), c.n.Nodes)
                ' A position node ends with "*" exactly when that position is rotated.
                Assert.Equal(c.rc.Positions.Select(Function(p) p.IsRotated), c.n.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text.EndsWith("*")))
            Next
            Assert.Equal(x.p.RestsAccordingToParameters.Count, Kids(x.n, "RestLst").Single.Nodes.Count)
            Assert.Equal(x.p.GuillotineSnips.Count, Kids(x.n, "Snips").Single.Nodes.Count)
        Next
        ' The lists of used and unused cuts sit at top indexes 4 and 5; they are numbered from 1
        ' and named through the source cut.
        AssertStarts(R.UsedCuts.Select(Function(c, i) $"({i + 1}) {c.Count} x {Name(c.SourceItemId)}"), Top(4).Nodes)
        AssertStarts(R.NotUsedCuts.Select(Function(c, i) $"({i + 1}) {c.Count} x {Name(c.SourceItemId)}"), Top(5).Nodes)
        AssertStarts(R.SubProjects.Select(Function(sp) $"Mat/Pri/Gain: {sp.Source.MaterialKey} "), Tv.Nodes(1).Nodes)
        ' In each sub-project node, child 1 holds that sub-project's package nodes.
        Assert.Equal(R.SubProjects.Select(Function(sp) sp.Result.Packages.Count), Tv.Nodes(1).Nodes.Cast(Of TreeNode).Select(Function(n) Kids(n.Nodes(1), "Package_").Count))
    End Sub

    <Fact>
    Public Sub TreeOfAProjectNotCalculatedYetShowsItsSourceData()
        Dim Prj = Calculated(), Tv As New TreeView
        ' With no Result, the tree must still show the source at the same place as in a calculated
        ' project.
        Prj.Result = Nothing
        Call New DrawerTree().DO_Draw(Tv, Prj, New TREE.DrawInfos_Tree)
        AssertStarts(Prj.Source.Cuts.Select(Function(c) $"{c.Count} x {c.NameObject} ("), Tv.Nodes(0).Nodes(0).Nodes(1).Nodes)
    End Sub

    <Fact>
    Public Sub DefaultTextsOfPackagesPartsRestsHolesAndCutLinesAreFilled()
        Dim Prj = Calculated()
        For Each Pg In Prj.Result.Packages.Where(Function(p) p.Dimension = DimensionEnum.DIM2)
            ' Each label is split into lines and grouped by flag, so the line index identifies the
            ' field.
            Dim Texts = Draw(Prj, EN.Layout.Detail, Pg.Id).OfType(Of OptiText).ToLookup(Function(o) o.Flag, Function(o) o.Text.Split({vbCrLf}, StringSplitOptions.None))
            ' No "[" may remain in any line, so every placeholder of the default templates has
            ' been replaced.
            Assert.DoesNotContain(Texts.SelectMany(Function(x) x).SelectMany(Function(x) x), Function(t) t.Contains("["))
            Assert.Equal({$"{Pg.Count}xPM {Pg.Id}, {Format(Pg.GainInfo.GainProz, "0.0")}%, Platte"}, Texts(Flag.PackageHeader).Single)
            Assert.Equal(Pg.Cuts.SelectMany(Function(c) c.Positions.Select(Function(p) (Prj.Source.Cuts.ItemById(c.SourceCutId).NameObject, p.IsRotated))), Texts(Flag.Cut).Select(Function(t) (t(0), t(1).EndsWith("*"))))
            Assert.Equal(Pg.RestsAccordingToParameters.Select(Function(r) $"R {r.NumberOnPackage}"), Texts(Flag.Rest).Select(Function(t) t(0)))
            ' The sheet data has a single hole, so there is exactly one hole label.
            Assert.Equal({"H 1", "300x200"}, Texts(Flag.Hole).Single)
            ' Val reads the leading number of the first line of each cut line label.
            Assert.Equal(Pg.GuillotineSnips.Select(Function(s) s.NumberOnPackage), Texts(Flag.SchnittlinieText).Select(Function(t) CInt(Val(t(0)))))
        Next
    End Sub

    <Fact>
    Public Sub CutLabelTemplateIsFilledWithTheResultCutsValues()
        Dim Prj = Calculated(), Pg = Prj.Result.Packages.First(Function(p) p.Dimension = DimensionEnum.DIM2)
        ' The expected text shows what the placeholders in this template become: [SC_NA] the
        ' source cut name, [RC_CO] the result cut count, and [$] a line break.
        Dim Drawn = Draw(Prj, EN.Layout.Detail, Pg.Id, "[SC_NA] [RC_CO]x[$]end").Where(Function(o) o.Flag = Flag.Cut).Select(Function(o) DirectCast(o, OptiText).Text)
        Assert.Equal(Pg.Cuts.SelectMany(Function(c) c.Positions.Select(Function(p) $"{Prj.Source.Cuts.ItemById(c.SourceCutId).NameObject} {c.Count}x{vbCrLf}end")), Drawn)
        ' The test expects the "!x" form to print the source cut name as well, so each label holds
        ' the name twice.
        Dim Twice = Draw(Prj, EN.Layout.Detail, Pg.Id, "[SC_NA][SC_NA!x]").Where(Function(o) o.Flag = Flag.Cut).Select(Function(o) DirectCast(o, OptiText).Text)
        Assert.Equal(Pg.Cuts.SelectMany(Function(c) c.Positions.Select(Function(p) $"{Prj.Source.Cuts.ItemById(c.SourceCutId).NameObject}{Prj.Source.Cuts.ItemById(c.SourceCutId).NameObject}")), Twice)
    End Sub

    <Fact>
    Public Sub PatternPanelOfAReportRowWithoutProjectPrintsNoPatternOfTheRowBefore()
        ' Three rows: a blob of a calculated project, DBNull, and an empty string.
        Dim Rows As New System.Data.DataTable, Panel As New PriviNixReports.Package_Objects With {.Ersetzlisten = galdaTix.GlobalSettings.Ersetzlisten}, Band As New DevExpress.XtraReports.UI.DetailBand
        Rows.Columns.Add("Projekt", GetType(Object))
        For Each Value In {DorraLor.FktBlob.ObjectToBlob(Calculated(), False), DBNull.Value, ""} : Rows.Rows.Add(Value) : Next
        Panel.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("ProjektBlob", Nothing, "Projekt"))
        Band.Controls.Add(Panel)
        Dim Report As New DevExpress.XtraReports.UI.XtraReport With {.DataSource = Rows}
        Report.Bands.Add(Band)
        Report.CreateDocument()
        ' The report prints one band per row; only the row with a project may print values, so the
        ' pattern of the row before must not carry over.
        Assert.Equal({True, False, False}, Report.PrintedBands.Select(Function(b) b.Values.Any))
    End Sub
End Class
