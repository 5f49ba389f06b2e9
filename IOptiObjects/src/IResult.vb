Public Interface IResultBase
    Inherits IIdTag
    Property SourceId As Integer
    Property Statistics As IStatistics
    Property CalcTimeInfo As ICalcTimeInfo
    Property Summaries As ISummaries
    Property Packages As IEnumerable(Of IPackage)
    Property UsedBlancs As IEnumerable(Of IUsedBlanc)
    Property NotUsedBlancs As IEnumerable(Of IUsedBlanc)
    Property UsedCuts As IEnumerable(Of IUsedCut)
    Property NotUsedCuts As IEnumerable(Of IUsedCut)
End Interface

Public Interface IResult
    Inherits IResultBase
    Property DimensionMulti As DimensionMultiEnum
    Property GainInfos As IGainInfos
    Property SubProjects As IEnumerable(Of ISubProject)
End Interface

Public Interface ISubResult
    Inherits IResultBase
    Property GainInfo As IGainInfo
End Interface

''' <summary>
''' Count pieces of the source item whose Id is SourceItemId.
''' </summary>
Public Interface IUsedItem
    Property SourceItemId As Integer
    Property Count As Integer
End Interface

Public Interface IUsedBlanc
    Inherits IUsedItem
    Function GetSourceBlancById(SourceBlancs As IEnumerable(Of ISourceBlanc)) As ISourceBlanc
End Interface

Public Interface IUsedCut
    Inherits IUsedItem
    Function GetSourceCutById(SourceCuts As IEnumerable(Of ISourceCut)) As ISourceCut
End Interface
