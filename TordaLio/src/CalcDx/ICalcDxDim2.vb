Namespace CalcDx
    ''' <summary>
    ''' Sheet (2D) engine wrapper: three start modes and a progress event.
    ''' </summary>
    Friend Interface ICalcDxDim2
        Inherits ICalcDx
        ''' <summary>
        ''' Only the sheet wrapper declares a progress event. The bar wrapper has just OnFinish,
        ''' from ICalcDx.
        ''' </summary>
        Event OnProgress()
        Property WasteType As Integer
        Property MinimalLengthBreakage As Integer
        Property MinimalWidthBreakage As Integer
        Property CutAllStripsFirst As Integer
        Property SinglePieceStrips As Integer
        Property NumberOfStages As Integer
        Property OnlyPiecesOfTheSameHeightInAStrip As Integer
        Property HeightTolerance As Integer
        Property FirstDirectionMultiStages As Integer
        ''' <summary>
        ''' Unlike the single Start of ICalcDxDim1, the sheet wrapper has three start methods, named
        ''' for multi-stage, nested and guillotine layouts.
        ''' </summary>
        Sub StartMultiStages()
        Sub StartNested()
        Sub StartGuillotine()
        ''' <summary>
        ''' NumberOfHoles is given with the piece. The holes themselves are passed separately
        ''' through SetRepositoryHole, keyed by this piece's Index as RepositoryIndex.
        ''' </summary>
        Sub SetRepositoryPiece(Index As Integer, Length As Integer, Width As Integer, TrimTop As Integer, TrimLeft As Integer, TrimBottom As Integer, TrimRight As Integer, ExternalID As Integer, Priority As Integer, NumberOfHoles As Integer)
        Sub SetRepositoryHole(RepositoryIndex As Integer, HoleIndex As Integer, TopX As Integer, TopY As Integer, BottomX As Integer, BottomY As Integer, ExternalIDofHole As Integer)
        ''' <summary>
        ''' Unlike the bar demand piece, which takes two angles, a sheet demand piece takes a width,
        ''' a CanRotate flag and a Priority.
        ''' </summary>
        Sub SetDemandPiece(Index As Integer, Length As Integer, Width As Integer, CanRotate As Integer, ExternalID As Integer, Priority As Integer)
        ''' <summary>
        ''' Every per-sheet getter also returns RepositoryIndex and RepositoryExternalID, so each
        ''' sheet can be matched to the repository piece it was cut from.
        ''' </summary>
        Sub SurfaceCovered(SheetIndex As Integer, ByRef SurfaceCovered As Double, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer)
        Sub NumberOfUtilizedDemandPieces(SheetIndex As Integer, ByRef NumberOfUtilizedPieces As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer)
        Sub GetUtilizedDemandPiece(SheetIndex As Integer, PieceIndex As Integer, ByRef TopX As Integer, ByRef TopY As Integer, ByRef BottomX As Integer, ByRef BottomY As Integer, ByRef Rotated As Integer, ByRef RepositoryIndex As Integer, ByRef DemandIndex As Integer, ByRef RepositoryExternalID As Integer, ByRef DemandExternalID As Integer)
        ''' <summary>
        ''' Waste pieces and cuts use the same count-then-item pattern as demand pieces: one Number
        ''' call per sheet, then one Get call per index.
        ''' </summary>
        Sub NumberOfWastePieces(SheetIndex As Integer, ByRef NumberOfWastePieces As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer)
        Sub GetWastePiece(SheetIndex As Integer, WasteIndex As Integer, ByRef TopX As Integer, ByRef TopY As Integer, ByRef BottomX As Integer, ByRef BottomY As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer)
        Sub NumberOfCuttings(SheetIndex As Integer, ByRef NumberOfCuts As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer)
        Sub GetCut(SheetIndex As Integer, CutIndex As Integer, ByRef TopX As Integer, ByRef TopY As Integer, ByRef BottomX As Integer, ByRef BottomY As Integer, ByRef CutThickness As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer)
    End Interface
End Namespace
