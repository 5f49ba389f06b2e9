''' <summary>
''' Package subclass adding no members; Factory returns it whenever IPackage is requested.
''' </summary>
<Serializable>
Public Class OptiOnlinePackage
    Inherits RensaBex.OptiObjects.Package

    Public Sub New()

    End Sub

End Class
