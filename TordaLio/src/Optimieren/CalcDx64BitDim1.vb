' Adapts the Cut1DX object from optimal1dx_64Lib to the ICalcDxDim1 interface, forwarding each
' property, method and the finish event to the one instance held in the CalcDx field. Inputs go in
' through the properties and through SetRepositoryPiece and SetDemandPiece, a run begins with
' Start, and results are read per bar through the Get methods. Nothing is cached: getters read
' from the component and setters write to it directly.
Imports optimal1dx_64Lib

Namespace Optimieren
    ''' <summary>
    ''' This class shares ICalcDx with the two-dimensional wrapper, so Stop and OnFinish are
    ''' reachable through the common interface. Unlike CalcDx32BitDim2, it exposes no progress
    ''' event.
    ''' </summary>
    Friend Class CalcDx64BitDim1
        Implements ICalcDxDim1

        ''' <summary>
        ''' WithEvents together with New binds the Handles clause below to this instance as soon as
        ''' the object is constructed.
        ''' </summary>
        Private WithEvents CalcDx As New optimal1dx_64Lib.Cut1DX
        Public Event OnFinish() Implements ICalcDx.OnFinish

        Public Property RandomSeed() As Integer Implements ICalcDxDim1.RandomSeed
            Get
                RandomSeed = CalcDx.RandomSeed
            End Get
            Set(ByVal Value As Integer)
                CalcDx.RandomSeed = Value
            End Set
        End Property
        Public Property OptimizationLevel() As Integer Implements ICalcDxDim1.OptimizationLevel
            Get
                OptimizationLevel = CalcDx.OptimizationLevel
            End Get
            Set(ByVal Value As Integer)
                CalcDx.OptimizationLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' There are three separate rotation switches, one per axis name. Each is an Integer passed
        ''' through unchecked, and each pairs with an Integer result of the same name from
        ''' GetUtilizedDemandPiece.
        ''' </summary>
        Public Property OxRotationAllowed() As Integer Implements ICalcDxDim1.OxRotationAllowed
            Get
                OxRotationAllowed = CalcDx.OxRotationAllowed
            End Get
            Set(ByVal Value As Integer)
                CalcDx.OxRotationAllowed = Value
            End Set
        End Property
        Public Property OyRotationAllowed() As Integer Implements ICalcDxDim1.OyRotationAllowed
            Get
                OyRotationAllowed = CalcDx.OyRotationAllowed
            End Get
            Set(ByVal Value As Integer)
                CalcDx.OyRotationAllowed = Value
            End Set
        End Property
        Public Property OzRotationAllowed() As Integer Implements ICalcDxDim1.OzRotationAllowed
            Get
                OzRotationAllowed = CalcDx.OzRotationAllowed
            End Get
            Set(ByVal Value As Integer)
                CalcDx.OzRotationAllowed = Value
            End Set
        End Property

        Public Property BladeWidth() As Integer Implements ICalcDxDim1.BladeWidth
            Get
                BladeWidth = CalcDx.BladeWidth
            End Get
            Set(ByVal Value As Integer)
                CalcDx.BladeWidth = Value
            End Set
        End Property
        ''' <summary>
        ''' This is the only Double setting in the class, while BladeWidth is Integer. Callers must
        ''' not assume the two share a type, and the value reaches the component without conversion.
        ''' </summary>
        Public Property SpaceBetweenCuts() As Double Implements ICalcDxDim1.SpaceBetweenCuts
            Get
                SpaceBetweenCuts = CalcDx.SpaceBetweenCuts
            End Get
            Set(ByVal Value As Double)
                CalcDx.SpaceBetweenCuts = Value
            End Set
        End Property

        Public Property NumberOfRepositoryPieces() As Integer Implements ICalcDxDim1.NumberOfRepositoryPieces
            Get
                NumberOfRepositoryPieces = CalcDx.NumberOfRepositoryPieces
            End Get
            Set(ByVal Value As Integer)
                CalcDx.NumberOfRepositoryPieces = Value
            End Set
        End Property

        Public Property NumberOfDemandPieces() As Integer Implements ICalcDxDim1.NumberOfDemandPieces
            Get
                NumberOfDemandPieces = CalcDx.NumberOfDemandPieces
            End Get
            Set(ByVal Value As Integer)
                CalcDx.NumberOfDemandPieces = Value
            End Set
        End Property

        ''' <summary>
        ''' The property is write-only, so a value set here cannot be read back through this wrapper
        ''' or through ICalcDxDim1.
        ''' </summary>
        Public WriteOnly Property Identification() As Integer Implements ICalcDxDim1.Identification
            Set(ByVal Value As Integer)
                CalcDx.Identification = Value
            End Set
        End Property


        Public ReadOnly Property TotalNumberOfUtilizedRepositoryPieces() As Integer Implements ICalcDxDim1.TotalNumberOfUtilizedRepositoryPieces
            Get
                TotalNumberOfUtilizedRepositoryPieces = CalcDx.TotalNumberOfUtilizedRepositoryPieces
            End Get
        End Property

        ''' <summary>
        ''' A repository piece here carries only a length and an external ID. It has none of the
        ''' trims, holes or priority used by the two-dimensional SetRepositoryPiece.
        ''' </summary>
        Public Sub SetRepositoryPiece(ByVal Index As Integer, ByVal Length As Integer, ByVal ExternalID As Integer) Implements ICalcDxDim1.SetRepositoryPiece
            CalcDx.SetRepositoryPiece(Index, Length, ExternalID)
        End Sub
        ''' <summary>
        ''' Angle1 and Angle2 are Doubles forwarded unchanged, and nothing here checks their range.
        ''' </summary>
        Public Sub SetDemandPiece(ByVal Index As Integer, ByVal Length As Integer, ByVal Angle1 As Double, ByVal Angle2 As Double, ByVal ExternalID As Integer) Implements ICalcDxDim1.SetDemandPiece
            CalcDx.SetDemandPiece(Index, Length, Angle1, Angle2, ExternalID)
        End Sub
        ''' <summary>
        ''' The ByRef outputs are handed straight to the component. The wrapper assigns none of
        ''' them, so the caller's variables change only if the component writes them.
        ''' </summary>
        Public Sub GetUtilizedRepositoryPiece(ByVal BarIndex As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer) Implements ICalcDxDim1.GetUtilizedRepositoryPiece
            CalcDx.GetUtilizedRepositoryPiece(BarIndex, RepositoryIndex, RepositoryExternalID)
        End Sub
        Public Sub GetNumberOfUtilizedDemandPieces(ByVal BarIndex As Integer, ByRef NoUtilized As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer) Implements ICalcDxDim1.GetNumberOfUtilizedDemandPieces
            CalcDx.GetNumberOfUtilizedDemandPieces(BarIndex, NoUtilized, RepositoryIndex, RepositoryExternalID)
        End Sub
        ''' <summary>
        ''' The three rotation results come back as separate Integers in the same Ox, Oy, Oz order
        ''' as the rotation settings above.
        ''' </summary>
        Public Sub GetUtilizedDemandPiece(ByVal BarIndex As Integer, ByVal PieceIndex As Integer, ByRef RepositoryIndex As Integer, ByRef DemandIndex As Integer, ByRef OxRotated As Integer, ByRef OyRotated As Integer, ByRef OzRotated As Integer, ByRef RepositoryExternalID As Integer, ByRef DemandExternalID As Integer) Implements ICalcDxDim1.GetUtilizedDemandPiece
            CalcDx.GetUtilizedDemandPiece(BarIndex, PieceIndex, RepositoryIndex, DemandIndex, OxRotated, OyRotated, OzRotated, RepositoryExternalID, DemandExternalID)
        End Sub
        Public Sub SaveToFile(ByVal FileName As String, ByVal SaveInputData As Integer, ByVal SaveParameters As Integer, ByVal SaveResults As Integer) Implements ICalcDxDim1.SaveToFile
            CalcDx.SaveToFile(FileName, SaveInputData, SaveParameters, SaveResults)
        End Sub

        ''' <summary>
        ''' There is a single Start here, unlike the three start methods on the two-dimensional
        ''' wrapper. It forwards directly, and the wrapper records no run state.
        ''' </summary>
        Public Sub Start() Implements ICalcDxDim1.Start
            CalcDx.Start()
        End Sub

        ''' <summary>
        ''' The brackets allow the keyword Stop as a name. The method maps to the shared
        ''' ICalcDx.Stop, so a run can be stopped without knowing the dimension.
        ''' </summary>
        Public Sub [Stop]() Implements ICalcDx.Stop
            CalcDx.Stop()
        End Sub
        ''' <summary>
        ''' The component's finish event is re-raised so listeners need no optimal1dx_64Lib
        ''' reference. When no one has subscribed, RaiseEvent does nothing.
        ''' </summary>
        Private Sub CalcDx_OnFinish() Handles CalcDx.OnFinish
            RaiseEvent OnFinish()
        End Sub
    End Class
End Namespace
