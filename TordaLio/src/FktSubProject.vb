Imports IOptiObjects
Imports IOptiObjects.ExtensionsISourceItem

Friend Class FktSubProject

    ''' <summary>
    ''' Fills each result package's summaries from its cuts, its blanc and its rest and waste lists.
    ''' It then builds the package total and gain, adds that total to the sub-project result, and
    ''' after the loop computes the sub-project gain from the accumulated summaries.
    ''' </summary>
    Friend Shared Sub CreateSummariesAndGainsForPackagesAndSubProject(Factory As IFactory, SubProject As ISubProject)

        Dim Source = SubProject.Source
        Dim Result = SubProject.Result

        For Each Pg In Result.Packages

            'Blancmaase zuweisen
            '-------------------
            Dim Blanc = Source.Blancs.ItemById(Pg.SourceBlancId)

            Dim Summ = Pg.Summaries
            For Each Cut In Pg.Cuts

                ' Every position of a cut is counted at the size of the cut's first position. For
                ' example, a cut with 3 positions whose first has area 200 adds 600 to the packed
                ' area.
                Dim Pos1 = Cut.Positions.ElementAtOrDefault(0)
                ' Dim2 packages accumulate packed area and all others accumulate packed height.
                ' The same split decides further down which blanc figures are filled.
                If Pg.Dimension = IOptiObjects.DimensionEnum.Dim2 Then
                    Summ.SumDim2AreaPacked = Summ.SumDim2AreaPacked + Cut.Positions.Count * Pos1.Area()
                Else
                    Summ.SumDim1HeightPacked = Summ.SumDim1HeightPacked + Cut.Positions.Count * Pos1.Height
                End If

            Next

            Dim Param = SubProject.Source.Parameter

            If Pg.Dimension = DimensionEnum.Dim2 Then
                '2 Dimensional
                Summ.SumDim2AreaBlancs = Blanc.Area()
                Summ.SumDim2CalcAreaBlancs = Blanc.CalcArea()
                Summ.SumDim2AreaRestAll = Pg.RestsAll.Get_Total_Dim2
                Summ.SumDim2AreaRestAccordingParameters = Pg.RestsAccordingToParameters.Get_Total_Dim2
                Summ.SumDim2AreaWaste = Pg.Wastes.Get_Total_Dim2

                ' Cutting area is what remains of the blanc's calculation area after rests and
                ' packed parts. For example, calc area 1000, rests 150 and packed 800 leave 50.
                Summ.SumDim2AreaCutting = Summ.SumDim2CalcAreaBlancs - Summ.SumDim2AreaRestAll - Summ.SumDim2AreaPacked

                ' Cutting length is the sum of the lengths of all guillotine snips of the package.
                For Each Snip In Pg.GuillotineSnips
                    Summ.SumDim2CuttingLength = Summ.SumDim2CuttingLength + Snip.Length
                Next
                Summ.SumDim2AreaCutting = Summ.SumDim2CalcAreaBlancs - Summ.SumDim2AreaPacked - Summ.SumDim2AreaRestAll
            Else
                '1 Dimensional
                Summ.SumDim1HeightBlancs = Blanc.Height
                Summ.SumDim1CalcHeightBlancs = Blanc.CalculationHeight
                Summ.SumDim1HeightRestAll = Pg.RestsAll.Get_Total_Dim1
                Summ.SumDim1HeightRestAccordingParameters = Pg.RestsAccordingToParameters.Get_Total_Dim1
                Summ.SumDim1HeightWaste = Pg.Wastes.Get_Total_Dim1
                ' The same remainder rule is applied in one dimension. For example, calc height
                ' 6000, packed 5200 and rests 700 leave 100 as cutting width.
                Summ.SumDim1CuttingWidth = Summ.SumDim1CalcHeightBlancs - Summ.SumDim1HeightPacked - Summ.SumDim1HeightRestAll
            End If

            ' The total is built with the package count, which Packages_Zusammenfassen raises when
            ' equal packages are merged. The gain is then derived from that total.
            Pg.SummariesTotal = Summ.GetTotal(Pg.Count)
            Pg.GainInfo = Pg.SummariesTotal.GetGainInfo(Factory, Pg.Dimension)
            ' Each package total accumulates into the result summaries, so the sub-project gain
            ' after the loop covers every package.
            Result.Summaries.AddSummaries(Pg.SummariesTotal)
        Next

        ' Gains und Summary für SubProject berechen
        ' -----------------------------------
        Result.GainInfo = Result.Summaries.GetGainInfo(Factory, SubProject.Source.Dimension)

    End Sub

    ''' <summary>
    ''' Gives the sub-project a new id, copies it to its source, and then links the result to that
    ''' source through SourceId.
    ''' </summary>
    Friend Shared Sub SetIdsToSource(ByVal IdHelper As Intern.Helpers.IdHelper, ByVal SubProject As ISubProject)


        IdHelper.SetId(SubProject)
        SubProject.Source.Id = SubProject.Id
        SubProject.Result.SourceId = SubProject.Source.Id
    End Sub

    ''' <summary>
    ''' Assigns ids over the whole result tree: packages, their cuts and positions, cutting
    ''' approaches, snips and rests. Afterwards it renumbers the per-package numbers.
    ''' </summary>
    Friend Shared Sub SetIdsToResult(ByVal IdHelper As Intern.Helpers.IdHelper, ByVal SubProject As ISubProject)
        SubProject.Result.SourceId = SubProject.Id
        For Each Pg In SubProject.Result.Packages
            IdHelper.SetId(Pg)
            For Each Cut In Pg.Cuts
                IdHelper.SetId(Cut)
                For Each Pos In Cut.Positions
                    IdHelper.SetId(Pos)
                Next
                ' The package's four cutting-approach lists get their ids inside the cut loop, so
                ' this runs once for each cut.
                RenumberCuttingApproaches(IdHelper, Pg.CuttingApproaches.Left)
                RenumberCuttingApproaches(IdHelper, Pg.CuttingApproaches.Right)
                RenumberCuttingApproaches(IdHelper, Pg.CuttingApproaches.Top)
                RenumberCuttingApproaches(IdHelper, Pg.CuttingApproaches.Bottom)
            Next
            If Pg.GuillotineSnips Is Nothing = False Then
                For Each Pos In Pg.GuillotineSnips
                    IdHelper.SetId(Pos)
                Next
            End If
            If Pg.RestsAll Is Nothing = False Then
                For Each Pos In Pg.RestsAll
                    IdHelper.SetId(Pos)
                    ' All rests start at -1. Those reached below by the renumbering of
                    ' RestsAccordingToParameters get 1-based numbers, and any others keep -1.
                    Pos.NumberOnPackage = -1
                Next
            End If
            ' Each list is numbered on its own, starting again at 1.
            RenumberNumberOnPackage(Pg.GuillotineSnips)
            RenumberNumberOnPackage(Pg.RestsAccordingToParameters)
            RenumberNumberOnPackage(Pg.Cuts)
        Next
    End Sub

    ''' <summary>
    ''' Does nothing for a Nothing list; otherwise each approach gets an id from IdHelper.
    ''' </summary>
    Private Shared Sub RenumberCuttingApproaches(ByVal IdHelper As Intern.Helpers.IdHelper, CuttingApproaches As IEnumerable(Of ICuttingApproach))
        If CuttingApproaches Is Nothing = False Then
            For Each CuttingApproach In CuttingApproaches
                IdHelper.SetId(CuttingApproach)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Numbers items 1, 2, 3 and so on in enumeration order. A Nothing list is left as it is.
    ''' </summary>
    Private Shared Sub RenumberNumberOnPackage(ByVal Lst As IEnumerable(Of INumberOnPackage))
        If Lst Is Nothing = False Then
            Dim i = 1
            For Each Pos In Lst
                Pos.NumberOnPackage = i
                i = i + 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Normalizes a source: a Nothing MaterialKey becomes an empty string and a negative
    ''' PriorityFIX becomes 100. Zero and positive priorities are kept.
    ''' </summary>
    Public Shared Sub CheckCompareProps(ByVal SubSource As ISubSource)

        If SubSource.MaterialKey Is Nothing Then SubSource.MaterialKey = ""
        If SubSource.PriorityFIX < 0 Then SubSource.PriorityFIX = 100
    End Sub
End Class
