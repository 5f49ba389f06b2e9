Public Interface IProject
    Inherits IIdTag
    Property Source As ISource
    Property Result As IResult
End Interface

Public Interface ISubProject
    Inherits IIdTag
    Property Source As ISubSource
    Property Result As ISubResult
End Interface
