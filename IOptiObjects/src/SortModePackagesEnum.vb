''' <summary>
''' Values 1 to 7 are the items of the sort radio group and the keys SortPackagesComparer knows.
''' </summary>
Public Enum SortModePackagesEnum
    Id = 1
    PositionNumberAsc = 1
    Gain = 2
    SourceBlancHeight = 3
    Laenge = 3
    SourceBlancId = 4
    Rohling = 4
    PackageCount = 5
    Stueck = 5
    Material = 6
    SourceBlancDimension = 7
    Diebstahl = 8
    Preis = 9
    Durchgang = 10
End Enum
