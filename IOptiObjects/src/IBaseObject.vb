''' <summary>
''' Base interfaces shared by all optimisation objects.
''' </summary>
Public Interface ICloneDeep
    Function CloneDeep() As Object
End Interface

Public Interface IBaseObject
    Inherits ICloneDeep
End Interface

Public Interface IId
    Property Id As Integer
End Interface

Public Interface ITag
    Property Tag As String
    Property Tags As IEnumerable(Of INameText)
End Interface

Public Interface IIdTag
    Inherits IId, ITag
    Property ObjectKey As Guid
End Interface

Public Interface IKey
    Property Key As String
End Interface

Public Interface IKeyTag
    Inherits IKey, ITag
End Interface

Public Interface INameText
    Property Name As String
    Property Value As String
End Interface

Public Interface INumberOnPackage
    Property NumberOnPackage As Integer
End Interface
