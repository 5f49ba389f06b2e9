''' <summary>
''' Creates the concrete object for an interface type, e.g. CreateOptiObject(Of IPackage).
''' T has no constraint: callers also ask for list types such as IEnumerable(Of ICuttingApproach).
''' </summary>
Public Interface IFactory
    Function CreateOptiObject(Of T)() As T
End Interface
