Namespace Interfaces
    ''' <summary>
    ''' A shared contract for any object that exposes an Icon through a settable property.
    ''' </summary>
    Public Interface IIcon

        ''' <summary>
        ''' Icon for any object
        ''' </summary>
        Property Icon As Icon

    End Interface
End Namespace
