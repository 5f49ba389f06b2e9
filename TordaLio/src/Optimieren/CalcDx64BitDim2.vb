' Exposes the 64-bit Cut2DX component through the ICalcDxDim2 interface, so callers code against
' the interface rather than the component itself. Every property and method passes straight
' through to the single CalcDx instance, and the component's OnFinish and OnProgress events are
' raised again as this class's own events. A run goes input, then start, then readout: counts and
' parameters are set, pieces and holes are loaded by index, one Start method runs the
' optimisation, and after OnFinish the per-sheet query methods return the layout through ByRef
' arguments.
Imports IOptiObjects
Imports IOptiObjectsExtensions
Imports optimal2dx_64Lib

Namespace Optimieren
Friend Class CalcDx64BitDim2
    Implements ICalcDxDim2
    ''' <summary>
    ''' Created once together with the wrapper. Because it is declared WithEvents, the Handles
    ''' clauses below attach to this instance, and assigning another object to the field would move
    ''' them to that object.
    ''' </summary>
    Friend WithEvents CalcDx As Cut2DX = New Cut2DXClass
    ''' <summary>
    ''' OnFinish comes from ICalcDx, the interface shared with the other dimension, while OnProgress
    ''' belongs to ICalcDxDim2. Listeners build their result when OnFinish fires, so it is the
    ''' signal that the query methods can be read.
    ''' </summary>
    Public Event OnFinish() Implements ICalcDx.OnFinish
    Public Event OnProgress() Implements ICalcDxDim2.OnProgress

#Region "Wrapper funktionen des dx Aufrufs"
    Public Property RandomSeed As Integer Implements ICalcDx.RandomSeed
        Get
            Return CalcDx.RandomSeed
        End Get
        Set(value As Integer)
            CalcDx.RandomSeed = value
        End Set
    End Property
    Public Property OptimizationLevel As Integer Implements ICalcDx.OptimizationLevel
        Get
            Return CalcDx.OptimizationLevel
        End Get
        Set(value As Integer)
            CalcDx.OptimizationLevel = value
        End Set
    End Property
    Public Property BladeWidth As Integer Implements ICalcDx.BladeWidth
        Get
            Return CalcDx.BladeWidth
        End Get
        Set(value As Integer)
            CalcDx.BladeWidth = value
        End Set
    End Property
    Public Property NumberOfRepositoryPieces As Integer Implements ICalcDx.NumberOfRepositoryPieces
        Get
            Return CalcDx.NumberOfRepositoryPieces
        End Get
        Set(value As Integer)
            CalcDx.NumberOfRepositoryPieces = value
        End Set
    End Property
    Public Property NumberOfDemandPieces As Integer Implements ICalcDx.NumberOfDemandPieces
        Get
            Return CalcDx.NumberOfDemandPieces
        End Get
        Set(value As Integer)
            CalcDx.NumberOfDemandPieces = value
        End Set
    End Property
    Public WriteOnly Property Identification As Integer Implements ICalcDx.Identification
        Set(value As Integer)
            CalcDx.Identification = value
        End Set
    End Property
    Public Property WasteType As Integer Implements ICalcDxDim2.WasteType
        Get
            Return CalcDx.WasteType
        End Get
        Set(value As Integer)
            CalcDx.WasteType = value
        End Set
    End Property
    Public Property MinimalLengthBreakage As Integer Implements ICalcDxDim2.MinimalLengthBreakage
        Get
            Return CalcDx.MinimalLengthBreakage
        End Get
        Set(value As Integer)
            CalcDx.MinimalLengthBreakage = value
        End Set
    End Property
    Public Property MinimalWidthBreakage As Integer Implements ICalcDxDim2.MinimalWidthBreakage
        Get
            Return CalcDx.MinimalWidthBreakage
        End Get
        Set(value As Integer)
            CalcDx.MinimalWidthBreakage = value
        End Set
    End Property
    Public Property CutAllStripsFirst As Integer Implements ICalcDxDim2.CutAllStripsFirst
        Get
            Return CalcDx.CutAllStripsFirst
        End Get
        Set(value As Integer)
            CalcDx.CutAllStripsFirst = value
        End Set
    End Property
    Public Property SinglePieceStrips As Integer Implements ICalcDxDim2.SinglePieceStrips
        Get
            Return CalcDx.SinglePieceStrips
        End Get
        Set(value As Integer)
            CalcDx.SinglePieceStrips = value
        End Set
    End Property
    Public Property NumberOfStages As Integer Implements ICalcDxDim2.NumberOfStages
        Get
            Return CalcDx.NumberOfStages
        End Get
        Set(value As Integer)
            CalcDx.NumberOfStages = value
        End Set
    End Property
    Public Property OnlyPiecesOfTheSameHeightInAStrip As Integer Implements ICalcDxDim2.OnlyPiecesOfTheSameHeightInAStrip
        Get
            Return CalcDx.OnlyPiecesOfTheSameHeightInAStrip
        End Get
        Set(value As Integer)
            CalcDx.OnlyPiecesOfTheSameHeightInAStrip = value
        End Set
    End Property
    Public Property HeightTolerance As Integer Implements ICalcDxDim2.HeightTolerance
        Get
            Return CalcDx.HeightTolerance
        End Get
        Set(value As Integer)
            CalcDx.HeightTolerance = value
        End Set
    End Property
    Public Property FirstDirectionMultiStages As Integer Implements ICalcDxDim2.FirstDirectionMultiStages
        Get
            Return CalcDx.FirstDirectionMultiStages
        End Get
        Set(value As Integer)
            CalcDx.FirstDirectionMultiStages = value
        End Set
    End Property
    ''' <summary>
    ''' Read after OnFinish. PackDim1 uses the Dim1 counterpart of this value as the upper bound of
    ''' its result loop, running from 0 to this value minus one.
    ''' </summary>
    Public ReadOnly Property TotalNumberOfUtilizedRepositoryPieces As Integer Implements ICalcDx.TotalNumberOfUtilizedRepositoryPieces
        Get
            Return CalcDx.TotalNumberOfUtilizedRepositoryPieces
        End Get
    End Property
    ''' <summary>
    ''' The three Integer arguments choose which parts go into the file. PackDim1 passes 1 for all
    ''' three and creates the target directory before calling its counterpart.
    ''' </summary>
    Public Sub SaveToFile(FileName As String, SaveInputData As Integer, SaveParameters As Integer, SaveResults As Integer) Implements ICalcDx.SaveToFile
        CalcDx.SaveToFile(FileName, SaveInputData, SaveParameters, SaveResults)
    End Sub
    ''' <summary>
    ''' PackDim1 calls its counterpart from the progress handler once Cancel has been requested.
    ''' Cancellation therefore takes effect only at a progress callback.
    ''' </summary>
    Public Sub [Stop]() Implements ICalcDx.[Stop]
        CalcDx.Stop()
    End Sub
#End Region

    ''' <summary>
    ''' Relays completion, so listeners on this wrapper hear the component without depending on its
    ''' concrete type.
    ''' </summary>
    Private Sub CalcDx_OnFinish() Handles CalcDx.OnFinish
        RaiseEvent OnFinish()
    End Sub
    ''' <summary>
    ''' Each progress tick from the component becomes one OnProgress event. PackBase counts these
    ''' ticks in Iteration.
    ''' </summary>
    Private Sub CalcDx_OnProgress() Handles CalcDx.OnProgress
        RaiseEvent OnProgress()
    End Sub

#Region "Wrapper funktionen des dx Aufrufs"
    ''' <summary>
    ''' The three Start methods choose the cutting mode. PackDim1 sets all counts, parameters and
    ''' pieces on its counterpart before starting it.
    ''' </summary>
    Public Sub StartMultiStages() Implements ICalcDxDim2.StartMultiStages
        CalcDx.StartMultiStages()
    End Sub
    Public Sub StartNested() Implements ICalcDxDim2.StartNested
        CalcDx.StartNested()
    End Sub
    Public Sub StartGuillotine() Implements ICalcDxDim2.StartGuillotine
        CalcDx.StartGuillotine()
    End Sub
    ''' <summary>
    ''' Loads one stock sheet at Index, with a trim on each edge. NumberOfHoles goes with the
    ''' SetRepositoryHole calls, which fill that sheet's holes by HoleIndex.
    ''' </summary>
    Public Sub SetRepositoryPiece(Index As Integer, Length As Integer, Width As Integer, TrimTop As Integer, TrimLeft As Integer, TrimBottom As Integer, TrimRight As Integer, ExternalID As Integer, Priority As Integer, NumberOfHoles As Integer) Implements ICalcDxDim2.SetRepositoryPiece
        CalcDx.SetRepositoryPiece(Index, Length, Width, TrimTop, TrimLeft, TrimBottom, TrimRight, ExternalID, Priority, NumberOfHoles)
    End Sub
    Public Sub SetRepositoryHole(RepositoryIndex As Integer, HoleIndex As Integer, TopX As Integer, TopY As Integer, BottomX As Integer, BottomY As Integer, ExternalIDofHole As Integer) Implements ICalcDxDim2.SetRepositoryHole
        CalcDx.SetRepositoryHole(RepositoryIndex, HoleIndex, TopX, TopY, BottomX, BottomY, ExternalIDofHole)
    End Sub
    ''' <summary>
    ''' All sizes and the CanRotate flag are Integers, so callers must scale fractional sizes before
    ''' passing them in, as PackBase prepares with Fak.
    ''' </summary>
    Public Sub SetDemandPiece(Index As Integer, Length As Integer, Width As Integer, CanRotate As Integer, ExternalID As Integer, Priority As Integer) Implements ICalcDxDim2.SetDemandPiece
        CalcDx.SetDemandPiece(Index, Length, Width, CanRotate, ExternalID, Priority)
    End Sub
    ''' <summary>
    ''' Results are read per sheet. Each query takes SheetIndex and also returns which repository
    ''' piece the sheet came from, both by index and by external ID.
    ''' </summary>
    Public Sub SurfaceCovered(SheetIndex As Integer, ByRef SurfaceCovered As Double, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer) Implements ICalcDxDim2.SurfaceCovered
        CalcDx.SurfaceCovered(SheetIndex, SurfaceCovered, RepositoryIndex, RepositoryExternalID)
    End Sub
    ''' <summary>
    ''' Follows a count-then-fetch pattern. This count gives the PieceIndex range, 0 to count minus
    ''' one, for GetUtilizedDemandPiece. NumberOfWastePieces pairs with GetWastePiece, and
    ''' NumberOfCuttings with GetCut, in the same way.
    ''' </summary>
    Public Sub NumberOfUtilizedDemandPieces(SheetIndex As Integer, ByRef NumberOfUtilizedPieces As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer) Implements ICalcDxDim2.NumberOfUtilizedDemandPieces
        CalcDx.NumberOfUtilizedDemandPieces(SheetIndex, NumberOfUtilizedPieces, RepositoryIndex, RepositoryExternalID)
    End Sub
    ''' <summary>
    ''' DemandIndex points back to the index given to SetDemandPiece, which is how PackDim1 maps
    ''' results to its Cuts_Einzeln list.
    ''' </summary>
    Public Sub GetUtilizedDemandPiece(SheetIndex As Integer, PieceIndex As Integer, ByRef TopX As Integer, ByRef TopY As Integer, ByRef BottomX As Integer, ByRef BottomY As Integer, ByRef Rotated As Integer, ByRef RepositoryIndex As Integer, ByRef DemandIndex As Integer, ByRef RepositoryExternalID As Integer, ByRef DemandExternalID As Integer) Implements ICalcDxDim2.GetUtilizedDemandPiece
        CalcDx.GetUtilizedDemandPiece(SheetIndex, PieceIndex, TopX, TopY, BottomX, BottomY, Rotated, RepositoryIndex, DemandIndex, RepositoryExternalID, DemandExternalID)
    End Sub
    Public Sub NumberOfWastePieces(SheetIndex As Integer, ByRef NumberOfWastePieces As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer) Implements ICalcDxDim2.NumberOfWastePieces
        CalcDx.NumberOfWastePieces(SheetIndex, NumberOfWastePieces, RepositoryIndex, RepositoryExternalID)
    End Sub
    Public Sub GetWastePiece(SheetIndex As Integer, WasteIndex As Integer, ByRef TopX As Integer, ByRef TopY As Integer, ByRef BottomX As Integer, ByRef BottomY As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer) Implements ICalcDxDim2.GetWastePiece
        CalcDx.GetWastePiece(SheetIndex, WasteIndex, TopX, TopY, BottomX, BottomY, RepositoryIndex, RepositoryExternalID)
    End Sub
    Public Sub NumberOfCuttings(SheetIndex As Integer, ByRef NumberOfCuts As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer) Implements ICalcDxDim2.NumberOfCuttings
        CalcDx.NumberOfCuttings(SheetIndex, NumberOfCuts, RepositoryIndex, RepositoryExternalID)
    End Sub
    ''' <summary>
    ''' Each cut is a segment from (TopX, TopY) to (BottomX, BottomY) and carries its own
    ''' CutThickness.
    ''' </summary>
    Public Sub GetCut(SheetIndex As Integer, CutIndex As Integer, ByRef TopX As Integer, ByRef TopY As Integer, ByRef BottomX As Integer, ByRef BottomY As Integer, ByRef CutThickness As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer) Implements ICalcDxDim2.GetCut
        CalcDx.GetCut(SheetIndex, CutIndex, TopX, TopY, BottomX, BottomY, CutThickness, RepositoryIndex, RepositoryExternalID)
    End Sub
#End Region

End Class
End Namespace
