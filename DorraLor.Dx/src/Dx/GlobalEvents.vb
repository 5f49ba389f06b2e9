' Declares the GlobalEvents class in the Dx namespace; it has no members.
Namespace Dx
    Public Class GlobalEvents

    End Class
End Namespace
