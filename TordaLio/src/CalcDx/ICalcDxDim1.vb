Namespace CalcDx
    ''' <summary>
    ''' Bar (1D) engine wrapper.
    ''' </summary>
    Friend Interface ICalcDxDim1
        Inherits ICalcDx
        ''' <summary>
        ''' The rotation switches are set per axis. GetUtilizedDemandPiece reports OxRotated,
        ''' OyRotated and OzRotated for each placed piece.
        ''' </summary>
        Property OxRotationAllowed As Integer
        Property OyRotationAllowed As Integer
        Property OzRotationAllowed As Integer
        Property SpaceBetweenCuts As Double
        ''' <summary>
        ''' A bar repository piece carries only a length. Its ExternalID comes back through the
        ''' RepositoryExternalID outputs of the result getters.
        ''' </summary>
        Sub SetRepositoryPiece(Index As Integer, Length As Integer, ExternalID As Integer)
        Sub SetDemandPiece(Index As Integer, Length As Integer, Angle1 As Double, Angle2 As Double, ExternalID As Integer)
        Sub GetUtilizedRepositoryPiece(BarIndex As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer)
        ''' <summary>
        ''' Results come out only through ByRef arguments. A caller first reads a bar's piece count
        ''' here, then reads each piece with GetUtilizedDemandPiece.
        ''' </summary>
        Sub GetNumberOfUtilizedDemandPieces(BarIndex As Integer, ByRef NoUtilized As Integer, ByRef RepositoryIndex As Integer, ByRef RepositoryExternalID As Integer)
        Sub GetUtilizedDemandPiece(BarIndex As Integer, PieceIndex As Integer, ByRef RepositoryIndex As Integer, ByRef DemandIndex As Integer, ByRef OxRotated As Integer, ByRef OyRotated As Integer, ByRef OzRotated As Integer, ByRef RepositoryExternalID As Integer, ByRef DemandExternalID As Integer)
        Sub Start()
    End Interface
End Namespace
