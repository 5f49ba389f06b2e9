''' <summary>
''' A packing pattern for one source blank, repeated Count times.
''' </summary>
Public Interface IPackage
    Inherits IIdTag
    Property SourceBlancId As Integer
    Property Count As Integer
    Property Dimension As DimensionEnum
    Property CutsCountTotal1Pg As Integer
    Property CutsCountTotalAllOfThis As Integer
    Property GainInfo As IGainInfo
    Property Summaries As ISummaries
    Property SummariesTotal As ISummaries
    Property Cuts As IEnumerable(Of IResultCut)
    Property RestsAll As IEnumerable(Of IRest)
    Property RestsAccordingToParameters As IEnumerable(Of IRest)
    Property Wastes As IEnumerable(Of IRest)
    Property GuillotineSnips As IEnumerable(Of IGuillotineSnip)
    Property CuttingApproaches As ICuttingApproaches
End Interface

''' <summary>
''' One cut part on a package, with its placed positions.
''' </summary>
Public Interface IResultCut
    Inherits IIdTag, INumberOnPackage
    Property SourceCutId As Integer
    Property Positions As IEnumerable(Of IResultPosition)
End Interface
