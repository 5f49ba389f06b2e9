' Adapts the optimal2dx component's Optimization2DX object to the ICalcDxDim2 interface by
' forwarding every property, method call and event to the one instance held in the CalcDx field.
' Callers set inputs and parameters through the properties and through SetRepositoryPiece,
' SetRepositoryHole and SetDemandPiece. They then call one of the three Start methods and read
' results per sheet through the count and Get methods. No value is cached here: each getter reads
' from the component and each setter writes straight to it, so the component holds all the state.
' Completion and progress notices pass from the component's events through private handlers to
' this class's own events.
Imports optimal2dx

Namespace Optimieren
    ''' <summary>
    ''' Implementing ICalcDxDim2 alone is enough to also satisfy the ICalcDx members Stop and
    ''' OnFinish below, so ICalcDxDim2 inherits ICalcDx. Callers holding either interface reach the
    ''' same object.
    ''' </summary>
    Friend Class CalcDx32BitDim2
        Implements ICalcDxDim2

        ''' <summary>
        ''' The field is declared WithEvents and created with New at construction, so the Handles
        ''' clauses further down are bound to this instance from the start. Assigning another object
        ''' to the field would move those handlers to the new object.
        ''' </summary>
        Private WithEvents CalcDx As New optimal2dx.Optimization2DX
        ''' <summary>
        ''' This event belongs to the shared ICalcDx interface, so code that knows only ICalcDx can
        ''' still learn when a run ends.
        ''' </summary>
        Public Event OnFinish() Implements ICalcDx.OnFinish
        ''' <summary>
        ''' This event exists only on ICalcDxDim2. CalcDx64BitDim1 declares no progress event, so a
        ''' progress listener must hold this specific interface.
        ''' </summary>
        Public Event OnProgress() Implements ICalcDxDim2.OnProgress

        Public Property RandomSeed() As Integer Implements ICalcDxDim2.RandomSeed
            Get
                ' The getter assigns to the property name, the older VB form of returning a value.
                ' The effect is the same as Return CalcDx.RandomSeed, and every getter in this
                ' class uses this pattern.
                RandomSeed = CalcDx.RandomSeed
            End Get
            Set(ByVal Value As Integer)
                CalcDx.RandomSeed = Value
            End Set
        End Property
        Public Property OptimizationLevel() As Integer Implements ICalcDxDim2.OptimizationLevel
            Get
                OptimizationLevel = CalcDx.OptimizationLevel
            End Get
            Set(ByVal Value As Integer)
                CalcDx.OptimizationLevel = Value
            End Set
        End Property
        Public Property BladeWidth() As Integer Implements ICalcDxDim2.BladeWidth
            Get
                BladeWidth = CalcDx.BladeWidth
            End Get
            Set(ByVal Value As Integer)
                CalcDx.BladeWidth = Value
            End Set
        End Property
        Public Property NumberOfRepositoryPieces() As Integer Implements ICalcDxDim2.NumberOfRepositoryPieces
            Get
                NumberOfRepositoryPieces = CalcDx.NumberOfRepositoryPieces
            End Get
            Set(ByVal Value As Integer)
                CalcDx.NumberOfRepositoryPieces = Value
            End Set
        End Property
        Public Property NumberOfDemandPieces() As Integer Implements ICalcDxDim2.NumberOfDemandPieces
            Get
                NumberOfDemandPieces = CalcDx.NumberOfDemandPieces
            End Get
            Set(ByVal Value As Integer)
                CalcDx.NumberOfDemandPieces = Value
            End Set
        End Property
        ''' <summary>
        ''' The property is write-only, with no getter, so a value set here cannot be read back
        ''' through this wrapper or through ICalcDxDim2.
        ''' </summary>
        Public WriteOnly Property Identification() As Integer Implements ICalcDxDim2.Identification
            Set(ByVal Value As Integer)
                CalcDx.Identification = Value
            End Set
        End Property
        Public Property WasteType() As Integer Implements ICalcDxDim2.WasteType
            Get
                WasteType = CalcDx.WasteType
            End Get
            Set(ByVal Value As Integer)
                CalcDx.WasteType = Value
            End Set
        End Property
        Public Property MinimalLengthBreakage() As Integer Implements ICalcDxDim2.MinimalLengthBreakage
            Get
                MinimalLengthBreakage = CalcDx.MinimalLengthBreakage
            End Get
            Set(ByVal Value As Integer)
                CalcDx.MinimalLengthBreakage = Value
            End Set
        End Property
        Public Property MinimalWidthBreakage() As Integer Implements ICalcDxDim2.MinimalWidthBreakage
            Get
                MinimalWidthBreakage = CalcDx.MinimalWidthBreakage
            End Get
            Set(ByVal Value As Integer)
                CalcDx.MinimalWidthBreakage = Value
            End Set
        End Property
        ''' <summary>
        ''' Like the other switch-style settings here, this value is typed Integer and passed
        ''' through unchanged. The wrapper applies no range check or conversion, so any validation
        ''' of these values is left to the component.
        ''' </summary>
        Public Property CutAllStripsFirst() As Integer Implements ICalcDxDim2.CutAllStripsFirst
            Get
                CutAllStripsFirst = CalcDx.CutAllStripsFirst
            End Get
            Set(ByVal Value As Integer)
                CalcDx.CutAllStripsFirst = Value
            End Set
        End Property
        Public Property SinglePieceStrips() As Integer Implements ICalcDxDim2.SinglePieceStrips
            Get
                SinglePieceStrips = CalcDx.SinglePieceStrips
            End Get
            Set(ByVal Value As Integer)
                CalcDx.SinglePieceStrips = Value
            End Set
        End Property
        Public Property NumberOfStages() As Integer Implements ICalcDxDim2.NumberOfStages
            Get
                NumberOfStages = CalcDx.NumberOfStages
            End Get
            Set(ByVal Value As Integer)
                CalcDx.NumberOfStages = Value
            End Set
        End Property
        Public Property OnlyPiecesOfTheSameHeightInAStrip() As Integer Implements ICalcDxDim2.OnlyPiecesOfTheSameHeightInAStrip
            Get
                OnlyPiecesOfTheSameHeightInAStrip = CalcDx.OnlyPiecesOfTheSameHeightInAStrip
            End Get
            Set(ByVal Value As Integer)
                CalcDx.OnlyPiecesOfTheSameHeightInAStrip = Value
            End Set
        End Property
        Public Property HeightTolerance() As Integer Implements ICalcDxDim2.HeightTolerance
            Get
                HeightTolerance = CalcDx.HeightTolerance
            End Get
            Set(ByVal Value As Integer)
                CalcDx.HeightTolerance = Value
            End Set
        End Property
        Public Property FirstDirectionMultiStages() As Integer Implements ICalcDxDim2.FirstDirectionMultiStages
            Get
                FirstDirectionMultiStages = CalcDx.FirstDirectionMultiStages
            End Get
            Set(ByVal Value As Integer)
                CalcDx.FirstDirectionMultiStages = Value
            End Set
        End Property
        ''' <summary>
        ''' There is no setter, because the value is produced by the component rather than supplied
        ''' by callers. Each read goes back to the component, so the value is never stale relative
        ''' to it.
        ''' </summary>
        Public ReadOnly Property TotalNumberOfUtilizedRepositoryPieces() As Integer Implements ICalcDxDim2.TotalNumberOfUtilizedRepositoryPieces
            Get
                TotalNumberOfUtilizedRepositoryPieces = CalcDx.TotalNumberOfUtilizedRepositoryPieces
            End Get
        End Property
        ''' <summary>
        ''' The file name and the three Integer switches are forwarded unchanged. Nothing in this
        ''' class catches exceptions, so any error raised by the component's SaveToFile propagates
        ''' to the caller.
        ''' </summary>
        Public Sub SaveToFile(ByVal FileName As String, ByVal SaveInputData As Integer, ByVal SaveParameters As Integer, ByVal SaveResults As Integer) Implements ICalcDxDim2.SaveToFile
            CalcDx.SaveToFile(FileName, SaveInputData, SaveParameters, SaveResults)
        End Sub
        ''' <summary>
        ''' The brackets let the VB keyword Stop serve as the method name. It maps to ICalcDx.Stop,
        ''' so a run can be stopped through the shared interface without knowing which dimension is
        ''' in use.
        ''' </summary>
        Public Sub [Stop]() Implements ICalcDx.Stop
            CalcDx.Stop()
        End Sub
        ''' <summary>
        ''' Handles binds this handler to the component's OnFinish. Re-raising the event lets
        ''' listeners subscribe to the wrapper without referencing optimal2dx types, and RaiseEvent
        ''' does nothing when no one has subscribed.
        ''' </summary>
        Private Sub CalcDx_OnFinish() Handles CalcDx.OnFinish
            RaiseEvent OnFinish()
        End Sub
        ''' <summary>
        ''' Progress notices are relayed the same way as OnFinish, and no data is attached in either
        ''' direction.
        ''' </summary>
        Private Sub CalcDx_OnProgress() Handles CalcDx.OnProgress
            RaiseEvent OnProgress()
        End Sub
        ''' <summary>
        ''' Three separate start calls are exposed, each forwarding to the component method of the
        ''' same name. The wrapper keeps no run state, so it neither tracks which one was used nor
        ''' blocks a second call.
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
        ''' Index is not checked here against the count set through NumberOfRepositoryPieces. All
        ''' ten arguments go to the component as given, so bounds handling rests with the component.
        ''' </summary>
        Public Sub SetRepositoryPiece(ByVal Index As Integer, ByVal Length As Integer, ByVal Width As Integer, ByVal TrimTop As Integer, ByVal TrimLeft As Integer, ByVal TrimBottom As Integer, ByVal TrimRight As Integer, ByVal ExternalID As Integer, ByVal Priority As Integer, ByVal NumberOfHoles As Integer) Implements ICalcDxDim2.SetRepositoryPiece
            CalcDx.SetRepositoryPiece(Index, Length, Width, TrimTop, TrimLeft, TrimBottom, TrimRight, ExternalID, Priority, NumberOfHoles)
        End Sub
        ''' <summary>
        ''' The hole is addressed by both RepositoryIndex and HoleIndex, and both are forwarded
        ''' unchecked along with the corner coordinates.
        ''' </summary>
        Public Sub SetRepositoryHole(ByVal RepositoryIndex As Integer, ByVal HoleIndex As Integer, ByVal TopX As Integer, ByVal TopY As Integer, ByVal BottomX As Integer, ByVal BottomY As Integer, ByVal ExternalIDofHole As Integer) Implements ICalcDxDim2.SetRepositoryHole
            CalcDx.SetRepositoryHole(RepositoryIndex, HoleIndex, TopX, TopY, BottomX, BottomY, ExternalIDofHole)
        End Sub
        ''' <summary>
        ''' CanRotate is an Integer switch passed through as is; the wrapper does not convert it to
        ''' Boolean.
        ''' </summary>
        Public Sub SetDemandPiece(ByVal Index As Integer, ByVal Length As Integer, ByVal Width As Integer, ByVal CanRotate As Integer, ByVal ExternalID As Integer, ByVal Priority As Integer) Implements ICalcDxDim2.SetDemandPiece
            CalcDx.SetDemandPiece(Index, Length, Width, CanRotate, ExternalID, Priority)
        End Sub
        ''' <summary>
        ''' Result queries take a SheetIndex and return values through ByRef parameters handed
        ''' straight to the component. The wrapper writes none of them itself, so a variable keeps
        ''' its passed-in value unless the component's call changes it.
        ''' </summary>
        Public Sub SurfaceCovered(ByVal SheetIndex As Integer, ByRef SurfaceCovered As Double, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer) Implements ICalcDxDim2.SurfaceCovered
            CalcDx.SurfaceCovered(SheetIndex, SurfaceCovered, RepositoryIndex, RepositoryExternalID)
        End Sub
        Public Sub NumberOfUtilizedDemandPieces(ByVal SheetIndex As Integer, ByRef NumberOfUtilizedPieces As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer) Implements ICalcDxDim2.NumberOfUtilizedDemandPieces
            CalcDx.NumberOfUtilizedDemandPieces(SheetIndex, NumberOfUtilizedPieces, RepositoryIndex, RepositoryExternalID)
        End Sub
        ''' <summary>
        ''' Coordinates, the rotation flag and both index and external-ID pairs come back in one
        ''' call, so a single PieceIndex lookup yields a full placement record.
        ''' </summary>
        Public Sub GetUtilizedDemandPiece(ByVal SheetIndex As Integer, ByVal PieceIndex As Integer, ByRef TopX As Integer, ByRef TopY As Integer, ByRef BottomX As Integer, ByRef BottomY As Integer, ByRef Rotated As Integer, ByRef RepositoryIndex As Integer, ByRef DemandIndex As Integer, ByRef RepositoryExternalID As Integer, ByRef DemandExternalID As Integer) Implements ICalcDxDim2.GetUtilizedDemandPiece
            CalcDx.GetUtilizedDemandPiece(SheetIndex, PieceIndex, TopX, TopY, BottomX, BottomY, Rotated, RepositoryIndex, DemandIndex, RepositoryExternalID, DemandExternalID)
        End Sub
        Public Sub NumberOfWastePieces(ByVal SheetIndex As Integer, ByRef NumberOfWastePieces As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer) Implements ICalcDxDim2.NumberOfWastePieces
            CalcDx.NumberOfWastePieces(SheetIndex, NumberOfWastePieces, RepositoryIndex, RepositoryExternalID)
        End Sub
        Public Sub GetWastePiece(ByVal SheetIndex As Integer, ByVal WasteIndex As Integer, ByRef TopX As Integer, ByRef TopY As Integer, ByRef BottomX As Integer, ByRef BottomY As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer) Implements ICalcDxDim2.GetWastePiece
            CalcDx.GetWastePiece(SheetIndex, WasteIndex, TopX, TopY, BottomX, BottomY, RepositoryIndex, RepositoryExternalID)
        End Sub
        Public Sub NumberOfCuttings(ByVal SheetIndex As Integer, ByRef NumberOfCuts As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer) Implements ICalcDxDim2.NumberOfCuttings
            CalcDx.NumberOfCuttings(SheetIndex, NumberOfCuts, RepositoryIndex, RepositoryExternalID)
        End Sub
        ''' <summary>
        ''' Like the other per-sheet queries, this call also reports RepositoryIndex and
        ''' RepositoryExternalID, so each cut record carries its repository identifiers without a
        ''' separate lookup.
        ''' </summary>
        Public Sub GetCut(ByVal SheetIndex As Integer, ByVal CutIndex As Integer, ByRef TopX As Integer, ByRef TopY As Integer, ByRef BottomX As Integer, ByRef BottomY As Integer, ByRef CutThickness As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer) Implements ICalcDxDim2.GetCut
            CalcDx.GetCut(SheetIndex, CutIndex, TopX, TopY, BottomX, BottomY, CutThickness, RepositoryIndex, RepositoryExternalID)
        End Sub
    End Class
End Namespace
