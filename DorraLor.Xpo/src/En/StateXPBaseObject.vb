Namespace En

    ''' <summary>
    ''' GetState casts the value of XPBaseObject's private _state field to this enum, so member
    ''' order and values must match it.
    ''' </summary>
    Public Enum StateXPBaseObject
        CreatedObject = 0
        ''' <summary>
        ''' new View = Changed = ChangedNonPersistent means XPBaseObject.IsChanged = True
        ''' </summary>
        ''' <remarks></remarks>
        Changed
        ''' <summary>
        ''' new View = Editing  - means XPBaseObject.IsChanged = False
        ''' </summary>
        ''' <remarks></remarks>
        Editing
        Deleted
        Saved
        StateLoaded
        ChangedNonPersistent
        XPDataAvailable
    End Enum

End Namespace
