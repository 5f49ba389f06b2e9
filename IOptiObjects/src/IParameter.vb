Public Interface IParameter
    Property RandomStart As Boolean
    Property OptimizationLevel As Integer
    Property DebugFilename As String
    Property DebugCreateFile As Boolean
    Property Dim1 As IParameterDim1
    Property Dim2 As IParameterDim2
End Interface

''' <summary>
''' Settings for bars.
''' </summary>
Public Interface IParameterDim1
    Property SnipDirectionVer As DirectionVerEnum
    Property CutsMinimalHeightToBeRest As Double
    Property SpaceBetweenCuts As Double
End Interface

''' <summary>
''' Settings for sheets.
''' </summary>
Public Interface IParameterDim2
    Property WastePosition As WastePositionEnum
    Property MinimalItemLengthOnBorderHeight As Double
    Property MinimalItemLengthOnBorderWidth As Double
    Property SnipComingOffMode As SnipComingOffModeEnum
    Property SinglePieceStrips As Boolean
    Property NumberOfStages As Integer
    Property OnlyPiecesOfTheSameHeightInAStrip As Boolean
    Property OnlyPiecesOfTheSameHeightInAStrip_Tolerance As Double
    Property CutMode As CutModeEnum
    Property SnipDirectionVer As DirectionVerEnum
    Property SnipDirectionHor As DirectionHorEnum
    Property DirectionFirstCut As DirectionFirstCutEnum
    Property CutsMinimalAreaToBeRest As Double
    Property CutsMinimalLengthToBeRestFirstSide As Double
    Property CutsMinimalLengthToBeRestSecondSide As Double
End Interface
