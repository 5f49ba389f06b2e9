''' <summary>
''' Describes one item of a calculation source: size, count, priority, four trims, derived
''' calculation sizes, colour and a use flag. ISourceBlanc extends it with a fixed priority and
''' holes, and ISourceCut extends it with whether the item may be rotated.
''' </summary>
Public Interface ISourceItem
    Inherits IIdTag
    Property MaterialKey As String
    Property Width As Double
    Property Height As Double
    Property Count As Integer
    Property Priority As Integer
    Property TrimLeft As Double
    Property TrimTop As Double
    Property TrimRight As Double
    Property TrimBottom As Double
    ReadOnly Property CalculationHeight As Double
    ReadOnly Property CalculationWidth As Double
    Property CalculationDimension As TypDimensionEnum
    Property ColorInt As Integer
    Property Use As Boolean
    Property NameObject As String
    Property ArtikelNummer As String
    ReadOnly Property GetLenthForSide(Side As SideEnum) As Double
End Interface

Public Interface ISourceBlanc
    Inherits ISourceItem
    ''' <summary>
    ''' Kept beside the inherited Priority, so a blank carries both values.
    ''' </summary>
    Property PriorityFix As Integer
    Property Holes As IEnumerable(Of IHole)
End Interface

Public Interface ISourceCut
    Inherits ISourceItem
    Property CanRotate As Boolean
End Interface
