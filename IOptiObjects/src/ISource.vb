Public Interface ISourceBase
    Inherits IIdTag
    Property Blancs As IEnumerable(Of ISourceBlanc)
    Property Cuts As IEnumerable(Of ISourceCut)
    Property Parameter As IParameter
End Interface

Public Interface ISource
    Inherits ISourceBase
    Property Materials As IEnumerable(Of IMaterial)
End Interface

''' <summary>
''' The source of one sub-project: one material key and one fixed priority.
''' </summary>
Public Interface ISubSource
    Inherits ISourceBase
    Property MaterialKey As String
    Property PriorityFIX As Integer
    Property Dimension As DimensionEnum
    Property CutWidth As Double
    ReadOnly Property GroupKey As String
End Interface
