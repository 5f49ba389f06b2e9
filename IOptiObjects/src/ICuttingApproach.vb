Public Interface ICuttingApproach
    Inherits IIdTag
    Property Value As Double
    Property Side As SideEnum
    Property KantenTyp As CutSideEnum
End Interface

''' <summary>
''' The approach lists of the four sides.
''' </summary>
Public Interface ICuttingApproaches
    Property Left As IEnumerable(Of ICuttingApproach)
    Property Top As IEnumerable(Of ICuttingApproach)
    Property Right As IEnumerable(Of ICuttingApproach)
    Property Bottom As IEnumerable(Of ICuttingApproach)
End Interface
