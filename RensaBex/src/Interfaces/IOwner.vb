Namespace Interfaces

    ''' <summary>
    ''' An object that knows the object holding it. Owner is not serialized, so it is set again
    ''' through SetOwner after loading or cloning.
    ''' </summary>
    Public Interface IOwner(Of T)
        ReadOnly Property Owner As T
        Sub SetOwner(Owner As T)
    End Interface

End Namespace
