Public Interface IMaterial
    Inherits IKeyTag
    Property CutWidth As Double
    Property Dimension As DimensionEnum
End Interface
