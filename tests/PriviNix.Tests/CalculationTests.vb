Imports CutOptiOnlineObjects
Imports IOptiObjects
Imports RensaBex.OptiObjects
Imports Xunit

<Collection("Calculation")>
Public Class CalculationTests

    ''' <summary>
    ''' Tolerance for comparing computed coordinates, so that pieces which only touch, or which are
    ''' off by rounding, still pass the strict comparisons below.
    ''' </summary>
    Private Const Eps As Double = 0.000001

    ''' <summary>
    ''' Builds an active requested piece. The type characters make Id an Integer, Mat a String and
    ''' H, W Doubles. Turning is allowed unless Rot is False.
    ''' </summary>
    Friend Shared Function Cut(Id%, Mat$, H#, W#, Count%, Optional Rot As Boolean = True) As OptiOnlineSourceCut
        Return New OptiOnlineSourceCut With {.Id = Id, .MaterialKey = Mat, .Height = H, .Width = W, .Count = Count, .Use = True, .CanRotate = Rot}
    End Function
    ''' <summary>
    ''' Builds active stock. Bars use Width 0 and only their Height as length.
    ''' </summary>
    Friend Shared Function Blanc(Id%, Mat$, H#, W#, Count%) As OptiOnlineSourceBlanc
        Return New OptiOnlineSourceBlanc With {.Id = Id, .MaterialKey = Mat, .Height = H, .Width = W, .Count = Count, .Use = True}
    End Function
    ''' <summary>
    ''' CutWidth is the blade width that the bar test leaves between pieces and after each piece.
    ''' </summary>
    Friend Shared Function Material(Key$, Dimension As DimensionEnum, CutWidth#) As OptiOnlineMaterial
        Return New OptiOnlineMaterial With {.Key = Key, .Dimension = Dimension, .CutWidth = CutWidth}
    End Function

    ''' <summary>Two bar materials; the 1400 pieces give one pattern used twice.</summary>
    Friend Shared Function Bars() As OptiOnlineProject
        ' Worked case for the AL bar: 3000 − 2×1400 − 2×2.5 = 195 left over. That is under the 500
        ' threshold set below, so it must appear as waste and not as a rest.
        Dim Oop As New OptiOnlineProject
        With Oop.Source
            .Materials.Add(Material("ST", DimensionEnum.Dim1, 3)) : .Materials.Add(Material("AL", DimensionEnum.Dim1, 2.5))
            .Blancs.Add(Blanc(1, "ST", 6000, 0, 5)) : .Blancs.Add(Blanc(2, "AL", 3000, 0, 4))
            .Cuts.Add(Cut(11, "ST", 1200, 0, 4)) : .Cuts.Add(Cut(12, "ST", 850, 0, 3)) : .Cuts.Add(Cut(13, "ST", 2500, 0, 2))
            .Cuts.Add(Cut(21, "AL", 700.5, 0, 5)) : .Cuts.Add(Cut(22, "AL", 1400, 0, 4))
            ' Bar leftovers of at least 500 count as usable rests, and shorter ones count as
            ' waste. The first test checks both sides of this limit.
            .Parameter.Dim1.CutsMinimalHeightToBeRest = 500
        End With
        Return Oop
    End Function

    ''' <summary>Sheet 2800x2070 with trims and a hole; cut 15 fits only turned, cut 16 may not turn.</summary>
    Friend Shared Function Sheets(Optional Mode As CutModeEnum = CutModeEnum.FreeGuillotine, Optional FirstCut As DirectionFirstCutEnum = DirectionFirstCutEnum.Hor) As OptiOnlineProject
        ' Cut 15 is 2500 wide but the sheet is only 2070 wide, so it can only be placed turned,
        ' with its 2500 along the 2800 height. Cut 16 has the same size but cannot turn, so it
        ' must end up unused.
        Dim Oop As New OptiOnlineProject
        Dim B = Blanc(1, "SP", 2800, 2070, 3)
        B.AnschnittLeft = 10 : B.AnschnittRight = 10 : B.AnschnittTop = 15 : B.AnschnittBottom = 5
        B.Holes.Add(New Hole With {.Id = 1, .Left = 800, .Width = 300, .Top = 1500, .Height = 200})
        With Oop.Source
            .Materials.Add(Material("SP", DimensionEnum.Dim2, 4)) : .Blancs.Add(B)
            .Cuts.Add(Cut(11, "SP", 600, 400, 6)) : .Cuts.Add(Cut(12, "SP", 1200, 500, 3, False)) : .Cuts.Add(Cut(13, "SP", 300, 900, 4))
            .Cuts.Add(Cut(14, "SP", 750.5, 350.25, 2, False)) : .Cuts.Add(Cut(15, "SP", 300, 2500, 1)) : .Cuts.Add(Cut(16, "SP", 300, 2500, 1, False))
            .Parameter.Dim2.CutMode = Mode : .Parameter.Dim2.DirectionFirstCut = FirstCut
            .Parameter.Dim2.CutsMinimalLengthToBeRestFirstSide = 300 : .Parameter.Dim2.CutsMinimalAreaToBeRest = 100000
        End With
        Return Oop
    End Function

    ''' <summary>The main window's calculate command on the project.</summary>
    Friend Shared Function Calculate(Oop As OptiOnlineProject) As Result
        ' Runs through the form's own calculate command instead of calling the engine directly.
        ' The form is disposed before the result is read from the project, so the result has to
        ' outlive the window.
        Using Main As New PriviNix.MainForm With {.Project = Oop}
            Main.DoCalculate()
        End Using
        Return Oop.CalcProject.Result
    End Function

    ''' <summary>
    ''' Totals placed pieces per source cut id, counting each package cut's Count once per use of
    ''' the package. A pattern with two 1400 pieces used twice gives 2 × 2 = 4 for id 22.
    ''' </summary>
    Friend Shared Function Placed(Packages As IEnumerable(Of Package)) As Dictionary(Of Integer, Integer)
        Return Packages.SelectMany(Function(p) p.Cuts.Select(Function(c) (c.SourceCutId, N:=c.Count * p.Count))).
            GroupBy(Function(x) x.SourceCutId).ToDictionary(Function(g) g.Key, Function(g) g.Sum(Function(x) x.N))
    End Function

    ''' <summary>
    ''' True only for a real interior overlap. Edges that touch do not count: with A.Right = 100 and
    ''' B.Left = 100, the test 100 &lt; 100 − Eps is False.
    ''' </summary>
    Private Shared Function Overlap(A As Position, B As Position) As Boolean
        Return A.Left < B.Right - Eps AndAlso B.Left < A.Right - Eps AndAlso A.Bottom < B.Top - Eps AndAlso B.Bottom < A.Top - Eps
    End Function

    <Fact>
    Public Sub BarsGetPackagesWithBladeWidthBetweenPiecesRestsAndGains()
        Dim Oop = Bars(), R = Calculate(Oop)
        For Each Pg In R.Packages
            Dim Bar = Oop.Source.Blancs.First(Function(b) b.Id = Pg.SourceBlancId), Kerf = Oop.Source.Materials.First(Function(m) m.Key = Bar.MaterialKey).CutWidth
            ' Pieces are sorted along the bar by their start so that neighbours can be compared
            ' pairwise.
            Dim Ps = Pg.Cuts.SelectMany(Function(c) c.Positions.Select(Function(p) (c.SourceCutId, p))).OrderBy(Function(x) x.p.Bottom).ToList
            Assert.All(Ps, Sub(x) Assert.Equal(Oop.Source.Cuts.First(Function(c) c.Id = x.SourceCutId).Height, x.p.Height))
            Assert.True(Ps(0).p.Bottom >= -Eps AndAlso Ps.Last.p.Top <= Bar.Height + Eps)
            ' Each gap between neighbouring pieces must be at least one blade width.
            Assert.All(Enumerable.Range(1, Ps.Count - 1), Sub(i) Assert.True(Ps(i).p.Bottom >= Ps(i - 1).p.Top + Kerf - Eps, $"blade width on package {Pg.Id}"))
            Dim Length = Ps.Sum(Function(x) x.p.Height)
            ' The rests must add up to the bar length minus the pieces, with one blade width
            ' charged per piece, including the last one (AL: 3000 − 2800 − 5 = 195).
            Assert.Equal(Bar.Height - Length - Ps.Count * Kerf, Pg.RestsAll.Sum(Function(x) x.Height), 6)
            Assert.All(Pg.RestsAccordingToParameters, Sub(x) Assert.True(x.Height >= 500))
            Assert.All(Pg.Wastes, Sub(x) Assert.True(x.Height < 500))
            ' Gain is the used length over the bar length; for the AL pattern that is 2800 / 3000
            ' ≈ 0.9333.
            Assert.Equal(Length / Bar.Height, Pg.GainInfo.Gain, 6)
        Next
        ' Every requested piece is placed exactly as many times as requested, with none missing
        ' and none extra.
        Assert.Equal(Oop.Source.Cuts.ToDictionary(Function(c) c.Id, Function(c) c.Count), Placed(R.Packages))
        Assert.True(R.Packages.Any(Function(p) p.RestsAccordingToParameters.Count > 0) AndAlso R.Packages.Any(Function(p) p.Wastes.Count > 0), "rests and waste")
        Assert.True(Oop.GainPercent > 0)
    End Sub

    <Theory>
    <InlineData(CutModeEnum.FreeGuillotine, DirectionFirstCutEnum.Hor)>
    <InlineData(CutModeEnum.FreeGuillotine, DirectionFirstCutEnum.Max_Length)>
    <InlineData(CutModeEnum.MultiStage_LengthDirection_First, DirectionFirstCutEnum.Hor)>
    Public Sub SheetsGetPartsInsideTheTrimmedSheetAroundTheHoleWithGuillotineCuts(Mode As CutModeEnum, FirstCut As DirectionFirstCutEnum)
        Dim Oop = Sheets(Mode, FirstCut), R = Calculate(Oop), B = Oop.Source.Blancs(0)
        For Each Pg In R.Packages
            Dim Ps = Pg.Cuts.SelectMany(Function(c) c.Positions.Select(Function(p) (Src:=Oop.Source.Cuts.First(Function(x) x.Id = c.SourceCutId), p))).ToList
            ' Placed parts and rests are checked together, so a rest may not cover a part, the
            ' hole or the trims either.
            Dim Items = Ps.Select(Function(x) CType(x.p, Position)).Concat(Pg.RestsAll).ToList
            Assert.All(Items, Sub(A) Assert.True(A.Left >= -Eps AndAlso A.Bottom >= -Eps AndAlso A.Right <= B.CalculationWidth + Eps AndAlso A.Top <= B.CalculationHeight + Eps))
            ' The reference test x IsNot A keeps an item from being counted as overlapping itself.
            Assert.DoesNotContain(Items, Function(A) Overlap(A, B.Holes(0)) OrElse Items.Any(Function(x) x IsNot A AndAlso Overlap(A, x)))
            ' A turned part must come from a turnable cut, and its width and height must match the
            ' source with the two sides swapped when it is turned.
            Assert.All(Ps, Sub(x) Assert.True((x.Src.CanRotate OrElse Not x.p.IsRotated) AndAlso Math.Abs(x.p.Width - If(x.p.IsRotated, x.Src.CalculationHeight, x.Src.CalculationWidth)) +
                Math.Abs(x.p.Height - If(x.p.IsRotated, x.Src.CalculationWidth, x.Src.CalculationHeight)) < 0.001, $"size or rotation of cut {x.Src.Id}"))
            Assert.NotEmpty(Pg.GuillotineSnips)
            For Each Sn In Pg.GuillotineSnips
                ' A horizontal snip at height Top must not pass through the inside of a part it
                ' spans across. A vertical snip at Left is checked the same way, so every cut
                ' stays guillotine.
                Assert.DoesNotContain(Ps, Function(x) If(Sn.IsHorizontal,
                    Sn.Top > x.p.Bottom + Eps AndAlso Sn.Top < x.p.Top - Eps AndAlso Sn.Left < x.p.Right - Eps AndAlso Sn.Right > x.p.Left + Eps,
                    Sn.Left > x.p.Left + Eps AndAlso Sn.Left < x.p.Right - Eps AndAlso Sn.Bottom < x.p.Top - Eps AndAlso Sn.Top > x.p.Bottom + Eps))
            Next
        Next
        Assert.Contains(R.Packages, Function(p) p.Wastes.Count > 0)
        Assert.All(R.Packages.SelectMany(Function(p) p.Cuts).Where(Function(c) c.SourceCutId = 15).SelectMany(Function(c) c.Positions), Sub(p) Assert.True(p.IsRotated))
        ' Cut 16 cannot turn and does not fit unturned, so it is the single unused cut.
        Assert.Equal(16, R.NotUsedCuts.Single.SourceItemId)
        Assert.Equal(Oop.Source.Cuts.Where(Function(c) c.Id <> 16).ToDictionary(Function(c) c.Id, Function(c) c.Count), Placed(R.Packages))
    End Sub

    <Fact>
    Public Sub PriorityFixStockIsUsedFirstAndWhatItLeavesGoesToTheNextStock()
        ' Kerf 3 with 1000 pieces: the 3000 bar holds 2 pieces (2006 used; 3 would need 3009). The
        ' 2000 bar then holds 1 (2 would need 2006), and 1 piece is left over. The test expects
        ' PriorityFix 1 to be filled first.
        Dim Oop As New OptiOnlineProject
        Oop.Source.Materials.Add(Material("ST", DimensionEnum.Dim1, 3))
        Oop.Source.Blancs.Add(Blanc(1, "ST", 2000, 0, 1)) : Oop.Source.Blancs(0).PriorityFix = 2
        Oop.Source.Blancs.Add(Blanc(2, "ST", 3000, 0, 1)) : Oop.Source.Blancs(1).PriorityFix = 1
        Oop.Source.Cuts.Add(Cut(11, "ST", 1000, 0, 4))
        Dim R = Calculate(Oop)
        ' Indexing with 11 throws if the bar received none of the pieces.
        Dim OnBar = Function(Id%) Placed(R.Packages.Where(Function(p) p.SourceBlancId = Id))(11)
        Assert.Equal((2, 1, 1), (OnBar(2), OnBar(1), R.NotUsedCuts.Single.Count))
        ' The calculation must not reduce the requested count in the source.
        Assert.Equal(4, Oop.Source.Cuts(0).Count)
    End Sub

    <Fact>
    Public Sub RefusedInputRaisesCalcExceptionAndLeavesNoResult()
        ' Each action adds one flaw to an otherwise valid source: a piece of an unknown material,
        ' a second cut with id 11, a second material ST, or a sheet piece with no width.
        Dim Spoilers As New List(Of Action(Of OptiOnlineSource)) From {
            Sub(s) s.Cuts.Add(Cut(99, "XX", 1200, 0, 1)),
            Sub(s) s.Cuts.Add(Cut(11, "ST", 1300, 0, 1)),
            Sub(s) s.Materials.Add(Material("ST", DimensionEnum.Dim1, 2)),
            Sub(s) s.Cuts.Add(Cut(12, "SP", 500, 0, 1))}
        For Each Spoil In Spoilers
            ' A fresh project is built for each flaw so that the refusals cannot mask one another.
            Dim Oop As New OptiOnlineProject
            Oop.Source.Materials.Add(Material("ST", DimensionEnum.Dim1, 3)) : Oop.Source.Materials.Add(Material("SP", DimensionEnum.Dim2, 4))
            Oop.Source.Blancs.Add(Blanc(1, "ST", 6000, 0, 1)) : Oop.Source.Blancs.Add(Blanc(2, "SP", 2800, 2070, 1))
            Oop.Source.Cuts.Add(Cut(11, "ST", 1200, 0, 1))
            Spoil(Oop.Source)
            Assert.Throws(Of TordaLio.CalcException)(Sub() Calculate(Oop))
            Assert.False(Oop.HasResult)
        Next
    End Sub

    <Fact>
    Public Sub SheetAreasOfPartsRestsAndCuttingAddUpToTheTrimmedSheet()
        Dim R = Calculate(Sheets())
        ' For each package, the trimmed sheet area must equal placed area plus all rests plus the
        ' area lost to cutting, to six decimals.
        Assert.All(R.Packages, Sub(Pg) Assert.Equal(Pg.Summaries.SumDim2CalcAreaBlancs, Pg.Summaries.SumDim2AreaPacked + Pg.Summaries.SumDim2AreaRestAll + Pg.Summaries.SumDim2AreaCutting, 6))
    End Sub
End Class
