''' <summary>
''' Online material type and its keyed list, adding no members to their bases.
''' </summary>
<Serializable>
Public Class OptiOnlineMaterialLst
    Inherits RensaBex.Base.CollectionBaseKey(Of OptiOnlineMaterial)
End Class

<Serializable>
Public Class OptiOnlineMaterial
    Inherits RensaBex.OptiObjects.Material
End Class
