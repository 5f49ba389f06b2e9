Imports IOptiObjects
Imports IOptiObjectsExtensions
Imports System.Math
Imports System.IO

Namespace Optimieren
''' <summary>
''' One-dimensional packing. It expands counted blancs and cuts into single items, runs the
''' calculator, and builds packages with positions, guillotine snips and rests.
''' </summary>
Friend Class PackDim1
    Inherits PackBase
    Private CalcDxDim1 As ICalcDxDim1

    ''' <summary>
    ''' An in-process COM server must match the process bitness, so the 64- or 32-bit wrapper is
    ''' chosen here.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
        'Daraus sollte nur ein Konstrukor mit New Keyword gestartet werden
        'Die Interne Funktionen sind für ByRef Aufruf und als Sub
        If Environment.Is64BitProcess Then
            Dim calc As New CalcDx64BitDim1
            AddHandler calc.OnFinish, AddressOf Calculator_OnFinish
            Calculator = calc
            CalcDxDim1 = calc
        Else
            Dim calc As New CalcDx32BitDim1
            AddHandler calc.OnFinish, AddressOf Calculator_OnFinish
            Calculator = calc
            CalcDxDim1 = calc
        End If
    End Sub

    Public Overrides Sub StartIntern()
        ' Clears a cancel left over from an earlier run, which would otherwise stop this one at
        ' its first progress callback.
        mIsCanceled = False
        Set_Ausgangsdaten_RO_ZU()
        With CalcDxDim1
            If Source.Parameter.RandomStart Then
                Dim r As New Random(Date.Now.Millisecond)
                .RandomSeed = r.Next(0, Integer.MaxValue)

            Else
                ' A fixed seed gives repeatable layouts for the same input.
                .RandomSeed = 5
            End If
            ' CutWidth is scaled to integer units. For example, 3.5 with Fak 10 becomes 35.
            .BladeWidth = Source.CutWidth * Fak
            .OxRotationAllowed = 1
            .OyRotationAllowed = 1
            .OzRotationAllowed = 1
            .Identification = 123454321
            .OptimizationLevel = Source.Parameter.OptimizationLevel
            .SpaceBetweenCuts = Source.Parameter.Dim1.SpaceBetweenCuts

            ' The file is written before Start, so it captures the input and parameters even if
            ' the run fails. Any error aborts before optimizing.
            If Source.Parameter.DebugCreateFile Then
                Try
                    'das DebugMainDir Kann auch ein Subdir von der Exe sein.
                    'Da muss also auch geprüft werden ob das Subdir existiert oder nicht
                    FktAllg.CheckCreateDir(Path.GetDirectoryName(Source.Parameter.DebugFilename.Ok))
                    .SaveToFile(Source.Parameter.DebugFilename, 1, 1, 1)
                Catch ex As Exception
                    Dim s = $"Kann DebugFile '{Source.Parameter.DebugFilename}' nicht erzeugen!{vbCrLf.Xn(2)}{ex.Message}"
                    Throw New Exception(s)
                End Try
            End If
            .Start()
            Calculator = Nothing
        End With 'dx
    End Sub

    ''' <summary>
    ''' A blanc with Count 3 is added three times, and Count 0 adds nothing. The list index is the
    ''' calculator's repository index.
    ''' </summary>
    Private Sub Set_Ausgangsdaten_RO_ZU()
        'Die Ausgangsblanc Master werden in einer Liste zusammengefasst
        'und jeder Blanc so oft aufgenommen wie die Anzahl der Blancs sind
        Blancs_Einzeln = New List(Of ISourceBlanc)
        For Each Blanc In Source.Blancs
            For I = 0 To Blanc.Count - 1
                Blancs_Einzeln.Add(Blanc)
            Next
        Next

        'dasselbe gilt für die Zuschnitte
        Cuts_Einzeln = New List(Of ISourceCut)
        For Each ZU In Source.Cuts
            For I = 0 To ZU.Count - 1
                Cuts_Einzeln.Add(ZU)
            Next
        Next

        'Die Ausgangs Items werden jetzt auf x einzelne Items verteilt.
        'So gibt es "Count" gleiche Blanc_Master, die jeweils "einzeln" in den Dx gesteckt werden
        'und auch "ZU"s, die dann *im Dx*, auch jedes für sich (natürlich) im DX "Count" Mal verwendet werden können

        With CalcDxDim1
            'Repositories
            .NumberOfRepositoryPieces = Blancs_Einzeln.Count
            For Index = 0 To Blancs_Einzeln.Count - 1
                Dim RepoBlanc = Blancs_Einzeln(Index)
                ' The length is scaled by Fak, and the Id is passed as the external ID.
                .SetRepositoryPiece(Index, RepoBlanc.CalculationHeight * Fak, RepoBlanc.Id)
            Next

            'Demand to write to dx
            .NumberOfDemandPieces = Cuts_Einzeln.Count

            Dim Angle As Double = 90
            Dim Max As Double = 0
            For IndexZU = 0 To Cuts_Einzeln.Count - 1
                Dim ZU = Cuts_Einzeln(IndexZU)
                .SetDemandPiece(IndexZU, ZU.CalculationHeight * Fak, Angle, Angle, ZU.Id)
            Next
        End With 'Dx
    End Sub

    ''' <summary>
    ''' Builds one package per utilized repository piece, each with Count 1.
    ''' </summary>
    Protected Overrides Sub Erzeuge_Result()
        Dim result = Factory.CreateOptiObject(Of ISubResult)
        result.Statistics.Iterations = Iteration
        With CalcDxDim1
            ' Subtracting 1 leaves the loop empty when no piece was used.
            Dim LastBarIndex = .TotalNumberOfUtilizedRepositoryPieces - 1
            For BarIndex = 0 To LastBarIndex
                Dim Pkg = Factory.CreateOptiObject(Of IPackage)
                result.Packages.AddItem(Pkg)
                Pkg.Count = 1
                Dim RepoIndex As Integer
                Dim RepoId As Integer
                .GetUtilizedRepositoryPiece(BarIndex, RepoIndex, RepoId)
                ' RepoIndex indexes Blancs_Einzeln because repository slots were filled in that
                ' list's order.
                Dim rb = Blancs_Einzeln(RepoIndex)
                Pkg.SourceBlancId = rb.Id
                Dim Count = 0
                Dim DemandIndex As Integer
                Dim DemandId As Integer
                Dim OxRotated As Integer
                Dim OyRotated As Integer
                Dim OzRotated As Integer
                .GetNumberOfUtilizedDemandPieces(BarIndex, Count, 0, 0)
                Dim x As Double
                Dim w As Double

                x = 0
                w = 0
                ' Places the pieces end to end in unscaled units, adding one blade width after
                ' each. For pieces 100 and 50 with CutWidth 3, they start at 0 and 103, and w ends
                ' at 156.
                For z = 0 To Count - 1
                    Dim Cut = Factory.CreateOptiObject(Of IResultCut)
                    Pkg.Cuts.AddItem(Cut)
                    .GetUtilizedDemandPiece(BarIndex, z, RepoIndex, DemandIndex, OxRotated, OyRotated, OzRotated, RepoId, DemandId)
                    Dim zu = Cuts_Einzeln(DemandIndex)
                    Cut.SourceCutId = zu.Id
                    Dim pos = Factory.CreateOptiObject(Of IResultPosition)
                    pos.Init_LBWH(0, x, 0, zu.CalculationHeight)
                    Cut.Positions.AddItem(pos)

                    x += zu.CalculationHeight
                    x += Source.CutWidth
                    w = x
                Next

                ' A handler may reorder the cuts. Positions are therefore recomputed below in the
                ' final order.
                Dim ev = GlobalEvents.OnSortingCutsOnPackageDim(Source, Pkg)
                If Not ev.Handled Then FktResultCut.Sort_To_FistPosition(Pkg.Cuts)
                'Guillotine machen
                Dim maxL = rb.CalculationHeight
                x = 0
                For Each Cut In Pkg.Cuts
                    Dim pos As IResultPosition = Cut.Positions(0)
                    Dim ZU = Source.Cuts.ItemById(Cut.SourceCutId)
                    pos.Init_LBWH(0, x, 0, ZU.CalculationHeight)
                    x += ZU.CalculationHeight
                    ' No snip is placed where a piece ends exactly at the blanc end.
                    If x < maxL Then
                        Dim g = Factory.CreateOptiObject(Of IGuillotineSnip)
                        g.Init_LTRB(Nothing, 0, x, 0, x, Nothing, -1)
                        g.Thickness = Source.CutWidth
                        ' The snip is clipped to the blanc end. With a length of 200, x at 198 and
                        ' CutWidth 3, the thickness becomes 2.
                        If (x + g.Thickness) > rb.CalculationHeight Then
                            g.Thickness = rb.CalculationHeight - x
                        End If
                        Pkg.GuillotineSnips.AddItem(g)
                    End If
                    x += Source.CutWidth
                Next
                'Rest prüfen und einfügen
                Dim Rest_L = (rb.CalculationHeight - w).R8

                If Rest_L > 0 Then
                    Dim rest = Factory.CreateOptiObject(Of IRest)
                    rest.Init_LBWH(0, rb.CalculationHeight - Rest_L, 0, Rest_L)
                    Pkg.RestsAll.AddItem(rest)
                End If

            Next 'ausgangsblanc
        End With 'dx
        SubProject.Result = result
    End Sub

    Protected Overrides Sub Calculator_OnProgress()

        ' Cancel takes effect only at the next progress callback.
        MyBase.Calculator_OnProgress()
        'Wenn man selber zeit braucht (evaluieren) kann man es selber machen
        If IsCanceled Then CalcDxDim1.Stop()
    End Sub
End Class

End Namespace
