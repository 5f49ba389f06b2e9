''' <summary>
''' A rectangle: Top is the upper edge and y grows upward, so it spans Top - Height to Top.
''' </summary>
Public Interface IPosition
    Inherits IIdTag
    Property Top As Double
    Property Height As Double
    Property Left As Double
    Property Width As Double
End Interface

Public Interface IHole
    Inherits IPosition
    Property ColorInt As Integer
End Interface

Public Interface IRest
    Inherits IPosition, INumberOnPackage
    Property IsWaste As Boolean
    Property IsAccordingToParameters As Boolean
End Interface

Public Interface IGuillotineSnip
    Inherits IPosition, INumberOnPackage
    Property Direction As DirectionEnum
    Property Number As Integer
    Property Level As Integer
    Property Thickness As Double
    Property Box As IPosition
End Interface

Public Interface IResultPosition
    Inherits IPosition
    Property IsRotated As Boolean
End Interface
