Imports CutOptiOnlineObjects
Imports IOptiObjects
Imports RensaBex.OptiObjects
Imports Xunit
Imports T = PriviNix.Tests.CalculationTests

''' <summary>
''' xUnit runs tests of one collection one after another, so these tests never run in parallel with
''' other "Calculation" tests while they use the shared GlobalEvents and report lists.
''' </summary>
<Collection("Calculation")>
Public Class ObjectModelTests

    ''' <summary>The sheet project plus bars of a second material; the 1400 pieces give one pattern used twice.</summary>
    Private Shared Function Mixed() As OptiOnlineProject
        ' Starts from T.Sheets and adds the "ST" material, one blanc and two cut items for Dim1,
        ' so one calculation covers both dimensions.
        Dim Oop = T.Sheets()
        Oop.Source.Materials.Add(T.Material("ST", DimensionEnum.Dim1, 3)) : Oop.Source.Blancs.Add(T.Blanc(2, "ST", 6000, 0, 5))
        Oop.Source.Cuts.Add(T.Cut(21, "ST", 1400, 0, 8)) : Oop.Source.Cuts.Add(T.Cut(22, "ST", 850, 0, 3))
        Return Oop
    End Function

    ''' <summary>
    ''' Rounds to six decimals so that values summed in a different order compare equal: 0.1 + 0.2
    ''' gives 0.30000000000000004, which rounds to 0.3.
    ''' </summary>
    Private Shared Function R6(ParamArray Values As Double()) As Double()
        Return Values.Select(Function(x) Math.Round(x, 6)).ToArray
    End Function

    <Fact>
    Public Sub FactoryBuildsEachObjectType()
        Dim Expected As New Dictionary(Of Type, Type) From {
            {GetType(IPackage), GetType(OptiOnlinePackage)}, {GetType(IGainInfo), GetType(GainInfo)}, {GetType(IGuillotineSnip), GetType(GuillotineSnip)},
            {GetType(IRest), GetType(Rest)}, {GetType(IResult), GetType(Result)}, {GetType(ISubResult), GetType(SubResult)}, {GetType(IResultCut), GetType(ResultCut)},
            {GetType(IResultPosition), GetType(ResultPosition)}, {GetType(ISubProject), GetType(SubProject)}, {GetType(IProject), GetType(Project)},
            {GetType(ISummaries), GetType(RensaBex.Base.Summaries)}, {GetType(IPosition), GetType(Position)}, {GetType(IUsedCut), GetType(RensaBex.Base.UsedCut)},
            {GetType(IUsedBlanc), GetType(RensaBex.Base.UsedBlanc)}, {GetType(ISourceBlanc), GetType(SourceBlanc)}, {GetType(ISourceCut), GetType(SourceCut)},
            {GetType(IHole), GetType(Hole)}, {GetType(IMaterial), GetType(Material)}, {GetType(ICuttingApproach), GetType(CuttingApproach)},
            {GetType(IEnumerable(Of ICuttingApproach)), GetType(CuttingApproachLst)}, {GetType(ICuttingApproaches), GetType(CuttingApproaches)}}
        ' CreateOptiObject(Of T) is called through reflection because the type argument is only
        ' known at runtime; Assert.IsType requires the exact class, not a subclass.
        Assert.All(Expected, Sub(x) Assert.IsType(x.Value, GetType(Factory).GetMethod(NameOf(Factory.CreateOptiObject)).MakeGenericMethod(x.Key).Invoke(New Factory, Nothing)))
        ' ISource has no entry in the map, and the factory must throw for it.
        Assert.ThrowsAny(Of Exception)(Function() New Factory().CreateOptiObject(Of ISource)())
    End Sub

    <Fact>
    Public Sub DeepCloneOfACalculatedProjectKeepsItsValuesAndIsIndependent()
        Dim Oop = Mixed()
        T.Calculate(Oop)
        ' The JSON text serves as a snapshot of all values, to compare the original with the copy.
        Dim Prj = Oop.CalcProject, Json = Function(P As Project) Text.Json.JsonSerializer.Serialize(P)
        Dim Before = Json(Prj), Copy = Prj.CloneDeepOfT(Of Project)()
        Copy.SetOwners()
        Assert.Equal(Before, Json(Copy))
        Assert.All(Copy.Result.Packages, Sub(p) Assert.IsType(Of OptiOnlinePackage)(p))
        ' Changing a position and a hole in the copy must leave the original's JSON unchanged, so
        ' nested lists and items are copied, not shared.
        Copy.Result.Packages(0).Cuts(0).Positions(0).Left += 1
        Copy.Source.Blancs(0).Holes(0).Width += 1
        Assert.Equal(Before, Json(Prj))
    End Sub

    <Fact>
    Public Sub PackagesSortByEachSortMode()
        Dim Oop = T.Bars(), R = T.Calculate(Oop)
        ' Expected sort keys: a negative sign gives descending order. Gain is rounded to four
        ' decimals through × 10000, the blanc id is ascending, and count and calculation height
        ' are descending.
        Dim Gain As Func(Of Package, Double) = Function(p) -Math.Round(p.GainInfo.Gain * 10000), Count As Func(Of Package, Double) = Function(p) -p.Count,
            Blanc As Func(Of Package, Double) = Function(p) p.SourceBlancId, Height As Func(Of Package, Double) = Function(p) -p.SourceBlanc.CalculationHeight
        ' Modes with an empty key array are expected to leave the order as it was given.
        Dim Keys As New Dictionary(Of SortModePackagesEnum, Func(Of Package, Double)()) From {
            {SortModePackagesEnum.Gain, {Gain, Count, Blanc}}, {SortModePackagesEnum.Laenge, {Height, Count}}, {SortModePackagesEnum.Rohling, {Blanc}},
            {SortModePackagesEnum.Stueck, {Count, Gain, Blanc}}, {SortModePackagesEnum.Diebstahl, {Count}}, {SortModePackagesEnum.Preis, {Gain, Blanc}},
            {SortModePackagesEnum.Durchgang, {Gain, Blanc}}, {SortModePackagesEnum.Id, {}}, {SortModePackagesEnum.Material, {}}, {SortModePackagesEnum.SourceBlancDimension, {}}}
        ' Each enum value must have an entry, so a new sort mode fails here until its keys are
        ' added; Distinct merges enum members that share a value.
        Assert.Equal(Keys.Keys.OrderBy(Function(k) k), [Enum].GetValues(GetType(SortModePackagesEnum)).Cast(Of SortModePackagesEnum).Distinct.OrderBy(Function(k) k))
        For Each Mode In Keys
            ' OrderBy on a constant keeps the reversed input order, and ThenBy adds each key, so
            ' ties stay in reversed order. For Diebstahl, packages with count 2 come before count
            ' 1, and equal counts keep the reversed order.
            Dim Before = R.Packages.Reverse.ToList, Expected = Mode.Value.Aggregate(Before.OrderBy(Function(p) 0), Function(o, k) o.ThenBy(k))
            ' The packages are refilled in reversed order before each sort, so a mode that changed
            ' nothing matches only where its key chain is empty.
            R.Packages.Clear() : Before.ForEach(Sub(p) R.Packages.Add(p))
            Oop.CalcProject.SortPackages(Mode.Key)
            Assert.Equal(Expected.Select(Function(p) p.Id), R.Packages.Select(Function(p) p.Id))
            ' The first active sort order must name the mode, checked only for modes that sort by
            ' something.
            If Mode.Value.Length > 0 Then Assert.Equal(Mode.Key, R.Packages_ActiveSortOrder(0))
        Next
    End Sub

    <Fact>
    Public Sub TotalsAndIdsAreSetAfterACalculation()
        Dim Oop = T.Bars(), R = T.Calculate(Oop)
        ' Collects the ids of packages, cuts, positions, snips and rests over all packages; none
        ' of them may repeat.
        Dim Ids = R.Packages.SelectMany(Function(p) {p.Id}.Concat(p.Cuts.Select(Function(c) c.Id)).Concat(p.Cuts.SelectMany(Function(c) c.Positions).Select(Function(x) x.Id)).
            Concat(p.GuillotineSnips.Select(Function(x) x.Id)).Concat(p.RestsAll.Select(Function(x) x.Id))).ToList
        Assert.Equal(Ids.Count, Ids.Distinct.Count)
        ' IdInProject counts every use of every package: packages with counts 2 and 3 give 1 to 5.
        Assert.Equal(Enumerable.Range(1, R.Packages.Sum(Function(p) p.Count)), R.PackagesTotal.Select(Function(x) x.IdInProject))
        Assert.Equal(Enumerable.Range(1, Oop.Source.Cuts.Sum(Function(c) c.Count)), R.CutPositionsTotal.Select(Function(x) x.IdInProject))
        ' Within each subproject the numbering starts again at 1.
        Assert.All(R.SubProjects, Sub(Sp) Assert.Equal(Enumerable.Range(1, Sp.Result.PackagesTotal.Count), Sp.Result.PackagesTotal.Select(Function(x) x.IdInSubProject)))
        ' CutsCountTotal1Pg is the number of positions of one package, and CutsCountTotalAllOfThis
        ' multiplies it by the count: 4 positions at count 2 give 8.
        Assert.All(R.Packages, Sub(p) Assert.Equal((p.CutPositionsTotal.Count, p.CutPositionsTotal.Count * p.Count), (p.CutsCountTotal1Pg, p.CutsCountTotalAllOfThis)))
        ' For each source blanc, its used and not used entries must add up to its count.
        Assert.All(Oop.Source.Blancs, Sub(B) Assert.Equal(B.Count, {R.UsedBlancs, R.NotUsedBlancs}.Sum(Function(l) l.Where(Function(u) u.SourceItemId = B.Id).Sum(Function(u) u.Count))))
        Assert.Equal(Oop.Source.Cuts.GetCountTotal, R.UsedCuts.Sum(Function(u) u.Count))
        Dim Packed = R.Packages.Sum(Function(p) p.Count * p.Cuts.SelectMany(Function(c) c.Positions).Sum(Function(x) x.Height))
        ' Gain is the average over all package uses, weighted by each package's count.
        Dim Stock = R.Packages.Sum(Function(p) p.Count * p.SourceBlanc.CalculationHeight), Gain = R.Packages.Sum(Function(p) p.GainInfo.Gain * p.Count) / R.Packages.Sum(Function(p) p.Count)
        Assert.Equal(R6(Packed, Stock, Packed / Stock, Gain), R6(R.Summaries.SumDim1HeightPacked, R.Summaries.SumDim1CalcHeightBlancs, R.GainInfos.GainInfoDim1.Gain, R.GainInfos.GainInfo.Gain))
    End Sub

    <Fact>
    Public Sub CalcSourceIsACopyOfTheUsedItemsAndIncompleteSourcesAreRefused()
        Dim S = T.Sheets().Source
        ' The second blanc and the first cut are switched off; ToCalcSource must leave them out,
        ' leaving blanc 1, cuts 12 to 16 and material "SP".
        S.Blancs.Add(T.Blanc(2, "SP", 1000, 1000, 1)) : S.Blancs(1).Use = False
        S.Cuts(0).Use = False
        S.CheckValidElements()
        Dim C = S.ToCalcSource()
        Assert.Equal(("1", "12 13 14 15 16", "SP"), (String.Join(" ", C.Blancs.Select(Function(b) b.Id)), String.Join(" ", C.Cuts.Select(Function(x) x.Id)), String.Join(" ", C.Materials.Select(Function(m) m.Key))))
        Assert.Equal({2050.0, 2780.0, 800.0}, {C.Blancs(0).CalculationWidth, C.Blancs(0).CalculationHeight, C.Blancs(0).Holes(0).Left})
        Assert.Equal((False, CutModeEnum.FreeGuillotine, 100000.0), (C.Cuts(0).CanRotate, C.Parameter.Dim2.CutMode, C.Parameter.Dim2.CutsMinimalAreaToBeRest))
        ' Changing the calc source must leave the source as it was, so hole and parameter values
        ' are copies.
        C.Blancs(0).Holes(0).Left = 1 : C.Parameter.Dim2.CutsMinimalAreaToBeRest = 1
        Assert.Equal((800.0, 100000.0), (S.Blancs(0).Holes(0).Left, S.Parameter.Dim2.CutsMinimalAreaToBeRest))
        ' With single-material mode and the material list cleared, the calc source gets one
        ' material with an empty key, Dim1 and cut width 2, and every blanc and cut key in it is
        ' empty.
        S.OnlyOneMaterialUse = True : S.OnlyOneMaterialDimension = DimensionEnum.Dim1 : S.OnlyOneMaterialCutWidth = 2 : S.Materials.Clear()
        S.CheckValidElements()
        C = S.ToCalcSource()
        Assert.Equal(("", DimensionEnum.Dim1, 2.0), C.Materials.Select(Function(m) (m.Key, m.Dimension, m.CutWidth)).Single)
        Assert.All(C.Blancs.Select(Function(b) b.MaterialKey).Concat(C.Cuts.Select(Function(x) x.MaterialKey)), Sub(k) Assert.Equal("", k))
        ' Each pass leaves out one of blancs, cuts or materials, and CheckValidElements must throw
        ' ExceptionInfo each time.
        For Each Missing In {0, 1, 2}
            Dim Bad As New OptiOnlineSource
            If Missing <> 0 Then Bad.Blancs.Add(T.Blanc(1, "ST", 1000, 0, 1))
            If Missing <> 1 Then Bad.Cuts.Add(T.Cut(1, "ST", 100, 0, 1))
            If Missing <> 2 Then Bad.Materials.Add(T.Material("ST", DimensionEnum.Dim1, 3))
            Assert.Throws(Of DorraLor.Ex.ExceptionInfo)(Sub() Bad.CheckValidElements())
        Next
    End Sub

    <Fact>
    Public Sub ReportListsGiveCountsGainPercentAndScaledLengthsAndAreas()
        Dim Oop = Mixed(), R = T.Calculate(Oop)
        Assert.Contains(R.Packages, Function(p) p.Count > 1)
        ' The report lists get their data through NeedReportWrapperData: ReportProject receives
        ' Oop, and ReportPackage receives the package whose Id matches the "Id" parameter.
        Dim Give As EventHandler(Of GlobalEvents.NeedReportWrapperDataEventArgs) =
            Sub(s, e)
                If TypeOf e.ReportDataSources Is Reports.ReportProject Then CType(e.ReportDataSources, Reports.ReportProject).Project = Oop
                If TypeOf e.ReportDataSources Is Reports.ReportPackage Then CType(e.ReportDataSources, Reports.ReportPackage).Package =
                    R.Packages.First(Function(p) p.Id = CInt(e.Parameter.First(Function(x) x.Name = RensaBex.IdNameEnum.Id.ToString).Value))
            End Sub
        AddHandler GlobalEvents.NeedReportWrapperData, Give
        Try
            For Each D In {DimensionEnum.Dim1, DimensionEnum.Dim2}
                ' Lengths are divided by 1000 and areas by 1000000; Size is the height in Dim1 and
                ' width × height in Dim2.
                Dim Packs = R.Packages.Where(Function(p) p.Dimension = D).ToList, Scale = If(D = DimensionEnum.Dim1, 1000.0, 1000000.0)
                Dim Size As Func(Of Position, Double) = If(D = DimensionEnum.Dim1, Function(x As Position) x.Height, Function(x As Position) x.Width * x.Height)
                Dim Packed = Function(p As Package) p.Count * p.Cuts.SelectMany(Function(c) c.Positions).Sum(Size)
                Dim Blancs As New Reports.ProjectResultUsedBlancLst(D)
                Assert.Equal(Packs.Select(Function(p) p.SourceBlancId).Distinct.Count, Blancs.ProjectUsedBlancs.Count)
                For Each Row In Blancs.ProjectUsedBlancs
                    ' In Dim1 the width factor is 1, so the area is the blanc's calculation height
                    ' alone.
                    Dim Mine = Packs.Where(Function(p) p.SourceBlancId = Row.SourceBlanc.Id).ToList, Area = If(D = DimensionEnum.Dim1, 1, Row.SourceBlanc.CalculationWidth) * Row.SourceBlanc.CalculationHeight
                    Assert.Equal((Mine.Sum(Function(p) p.Count), Mine.Sum(Function(p) p.Count * p.Cuts.Sum(Function(c) c.Count))), (Row.CountOfBlanc, Row.CountCutsTotal))
                    ' Two uses of a blanc of length 6000 in Dim1 give a total of 2 × 6000 / 1000 =
                    ' 12; the gain percent is 100 × packed / uses / area.
                    Assert.Equal(R6(Mine.Sum(Function(p) p.Count) * Area / Scale, Mine.Sum(Packed) / Scale, 100 * Mine.Sum(Packed) / Mine.Sum(Function(p) p.Count) / Area),
                                 R6(Row.AreaOrLengthTotal, Row.AreaOrLengthPacked, Row.GainPercent))
                Next
                ' The total gain comes from the summed packed and total values, not from an
                ' average of the row percents.
                Assert.Equal(R6(100 * Blancs.SumAreaOrLengthPacked / Blancs.SumAreaOrLengthTotal), R6(Blancs.GainTotalPercent))
                ' T.Placed counts per source cut id and must equal the used-cut list of this
                ' dimension.
                Assert.Equal(T.Placed(Packs), New Reports.ProjectResultUsedCutLst(D).ProjectUsedCuts.ToDictionary(Function(u) u.SourceCut.Id, Function(u) u.CountOfCut))
                Dim Summary = New Reports.ProjectResultZusammenfassungLst(D).Packages
                Assert.Equal(Packs, Summary.Select(Function(x) x.Package))
                For Each Row In Summary
                    Dim P = Row.Package, B = P.SourceBlanc, Snips = If(D = DimensionEnum.Dim1, 0, P.GuillotineSnips.Sum(Function(x) x.Length))
                    ' Cut length is the sum of guillotine snip lengths × count / 1000, and 0 in
                    ' Dim1; each row shows the project-wide GainProz of its dimension.
                    Assert.Equal(R6(P.Count * If(D = DimensionEnum.Dim1, 1, B.Width) * B.Height / Scale, Packed(P) / Scale, P.Count * Snips / 1000, If(D = DimensionEnum.Dim1, R.GainInfos.GainInfoDim1, R.GainInfos.GainInfoDim2).GainProz),
                                 R6(Row.AreaOrLengthTotal, Row.AreaOrLengthPacked, Row.CutLengthTotal, Row.GainPercentTotal))
                Next
            Next
            Dim Positions = R.Packages.Sum(Function(p) p.Cuts.Sum(Function(c) c.Count))
            ' Both position lists, the rest list and the snip list must hold as many entries as
            ' the packages give.
            Assert.Equal((Positions, Positions, R.Packages.Sum(Function(p) p.RestsAccordingToParameters.Count), R.Packages.Sum(Function(p) p.GuillotineSnips.Count)),
                         (New Reports.ProjectResultPositionLst().ProjectResultPositions.Count, New Reports.ReportProject().TotalLists.TotalPositions.Count,
                          New Reports.ProjectResultRestLst().ProjectResultRests.Count, New Reports.ProjectResultSnipLst().ProjectResultSnips.Count))
            ' A ReportPackage built from an id gets its package through the handler, and
            ' Assert.Same requires the same object, not a copy.
            Assert.Same(R.Packages(1), New Reports.ReportPackage(R.Packages(1).Id).Package)
        Finally
            ' The handler is shared through GlobalEvents, so it is removed even when an assertion
            ' fails.
            RemoveHandler GlobalEvents.NeedReportWrapperData, Give
        End Try
    End Sub

    <Fact>
    Public Sub SingleMaterialCalculationKeepsTheProjectsMaterialKeys()
        Dim Oop = T.Sheets()
        ' Single-material mode is used only for the calculation; afterwards every material key in
        ' the source must still be "SP".
        Oop.Source.OnlyOneMaterialUse = True : Oop.Source.OnlyOneMaterialDimension = DimensionEnum.Dim2 : Oop.Source.OnlyOneMaterialCutWidth = 4
        Assert.NotEmpty(T.Calculate(Oop).Packages)
        Assert.All(Oop.Source.Blancs.Select(Function(b) b.MaterialKey).Concat(Oop.Source.Cuts.Select(Function(x) x.MaterialKey)), Sub(k) Assert.Equal("SP", k))
    End Sub

    <Fact>
    Public Sub UsedBlancReportListOfAProjectNotYetCalculatedHasNoGain()
        Dim Oop = T.Sheets()
        Dim Give As EventHandler(Of GlobalEvents.NeedReportWrapperDataEventArgs) =
            Sub(s, e)
                If TypeOf e.ReportDataSources Is Reports.ReportProject Then CType(e.ReportDataSources, Reports.ReportProject).Project = Oop
            End Sub
        AddHandler GlobalEvents.NeedReportWrapperData, Give
        Try
            ' The project has no result yet: the totals are 0.0, and the gain is 0.0 rather than
            ' the NaN that 0/0 would give in Double.
            Dim Blancs As New Reports.ProjectResultUsedBlancLst(DimensionEnum.Dim2)
            Assert.Equal((0.0, 0.0), (Blancs.SumAreaOrLengthTotal, Blancs.GainTotalPercent))
        Finally
            RemoveHandler GlobalEvents.NeedReportWrapperData, Give
        End Try
    End Sub
End Class
