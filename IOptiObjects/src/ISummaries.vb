''' <summary>
''' Totals of a result. Dim2 values are areas, Dim1 values are lengths.
''' </summary>
Public Interface ISummaries
    Inherits ICloneDeep
    Property SumDim2AreaBlancs As Double
    Property SumDim2CalcAreaBlancs As Double
    Property SumDim2AreaPacked As Double
    Property SumDim2AreaWaste As Double
    Property SumDim2AreaRestAll As Double
    Property SumDim2AreaRestAccordingParameters As Double
    Property SumDim2AreaCutting As Double
    ''' <summary>
    ''' Counted among the Dim2 totals although it holds a length, not an area.
    ''' </summary>
    Property SumDim2CuttingLength As Double

    ''' <summary>
    ''' These mirror the Dim2 totals above, with heights in place of areas and the cut width in
    ''' place of the cutting length; no Dim1 total matches SumDim2AreaCutting.
    ''' </summary>
    Property SumDim1HeightBlancs As Double
    Property SumDim1CalcHeightBlancs As Double
    Property SumDim1HeightPacked As Double
    Property SumDim1HeightRestAll As Double
    Property SumDim1HeightRestAccordingParameters As Double
    Property SumDim1HeightWaste As Double
    Property SumDim1CuttingWidth As Double
End Interface

Public Interface IStatistics
    Property Iterations As Integer
End Interface
