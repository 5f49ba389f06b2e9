Namespace Optimieren
''' <summary>
''' Wraps an optimal1dx Optimization1DX object behind ICalcDxDim1. Every property and method
''' forwards unchanged to it, and its OnFinish event is raised again here, so callers never touch
''' the optimal1dx type directly.
''' </summary>
Friend Class CalcDx32BitDim1
    Implements ICalcDxDim1

    ''' <summary>
    ''' Created together with the instance. WithEvents lets CalcDx_OnFinish handle its finish event.
    ''' </summary>
    Private WithEvents CalcDx As optimal1dx.Optimization1DX = New optimal1dx.Optimization1DXClass

    ''' <summary>
    ''' Raised only from CalcDx_OnFinish, when the wrapped object signals its own OnFinish.
    ''' </summary>
    Public Event OnFinish() Implements ICalcDx.OnFinish

    ''' <summary>
    ''' No validation or caching takes place: reads and writes go straight to the wrapped object.
    ''' </summary>
    Property RandomSeed As Integer Implements ICalcDx.RandomSeed
        Get
            Return CalcDx.RandomSeed
        End Get
        Set(ByVal Value As Integer)
            CalcDx.RandomSeed = Value
        End Set
    End Property

    Property OptimizationLevel As Integer Implements ICalcDx.OptimizationLevel
        Get
            Return CalcDx.OptimizationLevel
        End Get
        Set(ByVal Value As Integer)
            CalcDx.OptimizationLevel = Value
        End Set
    End Property

    ''' <summary>
    ''' The three rotation settings are plain Integers passed through as given; their meaning is
    ''' defined by the wrapped object.
    ''' </summary>
    Property OxRotationAllowed As Integer Implements ICalcDxDim1.OxRotationAllowed
        Get
            Return CalcDx.OxRotationAllowed
        End Get
        Set(ByVal Value As Integer)
            CalcDx.OxRotationAllowed = Value
        End Set
    End Property

    Property OyRotationAllowed As Integer Implements ICalcDxDim1.OyRotationAllowed
        Get
            Return CalcDx.OyRotationAllowed
        End Get
        Set(ByVal Value As Integer)
            CalcDx.OyRotationAllowed = Value
        End Set
    End Property

    Property OzRotationAllowed As Integer Implements ICalcDxDim1.OzRotationAllowed
        Get
            Return CalcDx.OzRotationAllowed
        End Get
        Set(ByVal Value As Integer)
            CalcDx.OzRotationAllowed = Value
        End Set
    End Property

    Property BladeWidth As Integer Implements ICalcDx.BladeWidth
        Get
            Return CalcDx.BladeWidth
        End Get
        Set(ByVal Value As Integer)
            CalcDx.BladeWidth = Value
        End Set
    End Property


    ''' <summary>
    ''' The only Double setting in this class, forwarded without conversion.
    ''' </summary>
    Property SpaceBetweenCuts As Double Implements ICalcDxDim1.SpaceBetweenCuts
        Get
            Return CalcDx.SpaceBetweenCuts
        End Get
        Set(ByVal Value As Double)
            CalcDx.SpaceBetweenCuts = Value
        End Set
    End Property

    Property NumberOfRepositoryPieces As Integer Implements ICalcDx.NumberOfRepositoryPieces
        Get
            Return CalcDx.NumberOfRepositoryPieces
        End Get
        Set(ByVal Value As Integer)
            CalcDx.NumberOfRepositoryPieces = Value
        End Set
    End Property

    ''' <summary>
    ''' Piece counts are passed on as given. The wrapper does not check them against the indexes
    ''' used later in SetRepositoryPiece or SetDemandPiece.
    ''' </summary>
    Property NumberOfDemandPieces As Integer Implements ICalcDx.NumberOfDemandPieces
        Get
            Return CalcDx.NumberOfDemandPieces
        End Get
        Set(ByVal Value As Integer)
            CalcDx.NumberOfDemandPieces = Value
        End Set
    End Property

    ''' <summary>
    ''' Write-only: the value can be set on the wrapped object but cannot be read back through this
    ''' class.
    ''' </summary>
    WriteOnly Property Identification As Integer Implements ICalcDx.Identification
        Set(ByVal Value As Integer)
            CalcDx.Identification = Value
        End Set
    End Property

    ReadOnly Property TotalNumberOfUtilizedRepositoryPieces() As Integer Implements ICalcDx.TotalNumberOfUtilizedRepositoryPieces
        Get
            Return CalcDx.TotalNumberOfUtilizedRepositoryPieces
        End Get
    End Property

    ''' <summary>
    ''' Index and ExternalID go through unchanged; any range checking is left to the wrapped object.
    ''' </summary>
    Sub SetRepositoryPiece(Index As Integer, Length As Integer, ExternalID As Integer) Implements ICalcDxDim1.SetRepositoryPiece
        CalcDx.SetRepositoryPiece(Index, Length, ExternalID)
    End Sub

    ''' <summary>
    ''' Angle1 and Angle2 are Doubles while the other piece data are Integers. All values are
    ''' forwarded in the order given.
    ''' </summary>
    Sub SetDemandPiece(Index As Integer, Length As Integer, Angle1 As Double, Angle2 As Double, ExternalID As Integer) Implements ICalcDxDim1.SetDemandPiece
        CalcDx.SetDemandPiece(Index, Length, Angle1, Angle2, ExternalID)
    End Sub


    ''' <summary>
    ''' The ByRef arguments are passed on ByRef, so the wrapped object's outputs land directly in
    ''' the caller's variables.
    ''' </summary>
    Sub GetUtilizedRepositoryPiece(BarIndex As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer) Implements ICalcDxDim1.GetUtilizedRepositoryPiece
        CalcDx.GetUtilizedRepositoryPiece(BarIndex, RepositoryIndex, RepositoryExternalID)
    End Sub

    ''' <summary>
    ''' Like the other getters, this returns everything through ByRef parameters; BarIndex is passed
    ''' as given.
    ''' </summary>
    Sub GetNumberOfUtilizedDemandPieces(BarIndex As Integer, ByRef NoUtilized As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer) Implements ICalcDxDim1.GetNumberOfUtilizedDemandPieces
        CalcDx.GetNumberOfUtilizedDemandPieces(BarIndex, NoUtilized, RepositoryIndex, RepositoryExternalID)
    End Sub

    ''' <summary>
    ''' Nine arguments are forwarded in the same order. Changing that order here would swap outputs
    ''' such as the rotation values or the external ids.
    ''' </summary>
    Sub GetUtilizedDemandPiece(BarIndex As Integer, PieceIndex As Integer, ByRef RepositoryIndex As Integer, ByRef DemandIndex As Integer, ByRef OxRotated As Integer, ByRef OyRotated As Integer, ByRef OzRotated As Integer, ByRef RepositoryExternalID As Integer, ByRef DemandExternalID As Integer) Implements ICalcDxDim1.GetUtilizedDemandPiece
        CalcDx.GetUtilizedDemandPiece(BarIndex, PieceIndex, RepositoryIndex, DemandIndex, OxRotated, OyRotated, OzRotated, RepositoryExternalID, DemandExternalID)
    End Sub

    ''' <summary>
    ''' The three save flags are Integers passed on as given, not Booleans.
    ''' </summary>
    Sub SaveToFile(FileName As String, SaveInputData As Integer, SaveParameters As Integer, SaveResults As Integer) Implements ICalcDx.SaveToFile
        CalcDx.SaveToFile(FileName, SaveInputData, SaveParameters, SaveResults)
    End Sub

    ''' <summary>
    ''' Only forwards the call. Results are read afterwards through the getters, and completion is
    ''' reported through OnFinish.
    ''' </summary>
    Sub Start() Implements ICalcDxDim1.Start
        CalcDx.Start()
    End Sub

    ''' <summary>
    ''' The brackets are needed because Stop is a Visual Basic keyword.
    ''' </summary>
    Sub [Stop]() Implements ICalcDx.Stop
        CalcDx.Stop()
    End Sub

    ''' <summary>
    ''' Handles works only because CalcDx is declared WithEvents. Without that declaration, this
    ''' handler could not be attached and OnFinish would never be raised.
    ''' </summary>
    Private Sub CalcDx_OnFinish() Handles CalcDx.OnFinish
        RaiseEvent OnFinish()
    End Sub
End Class
End Namespace
