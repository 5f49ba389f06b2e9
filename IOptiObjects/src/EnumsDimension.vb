''' <summary>
''' Several names stand for one value. The values equal those of TypDimensionEnum, because code
''' assigns one enum to the other (SourceItem.CalculationDimension = Material.Dimension).
''' Stored as a number in the database (MaterialDb.Dimension).
''' </summary>
Public Enum DimensionEnum
    NotInit = 0
    Dim1 = 1
    One = 1
    _1D = 1
    Dim2 = 2
    Two = 2
    _2D = 2
    zweiDimensional = 2
    SheetMaterial = 2
End Enum

''' <summary>
''' The dimensions used in one result: none, bars only, sheets only, or both.
''' </summary>
Public Enum DimensionMultiEnum
    nix = 0
    None = 0
    Dim1 = 1
    One = 1
    Multi_1 = 1
    Dim2 = 2
    Two = 2
    Multi_2 = 2
    Dim12 = 3
    OneAnd2 = 3
    OneTwoMixed = 3
End Enum

''' <summary>
''' Calculation dimension of a source item (St = bars, Pl = sheets). Same values as DimensionEnum.
''' </summary>
Public Enum TypDimensionEnum
    nix = 0
    Keine = 0
    One = 1
    Dim1 = 1
    St = 1
    OneDimensional = 1
    Two = 2
    D2 = 2
    Pl = 2
    Für2Dimension = 2
    D4 = 3
End Enum
