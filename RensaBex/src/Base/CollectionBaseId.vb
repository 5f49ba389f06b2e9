' Typed collections of Id and IdTag items that add nothing to CollectionBase.
Namespace Base
    <Serializable()>
    Public Class CollectionBaseId(Of T As Id)
        Inherits CollectionBase(Of T)

    End Class

    <Serializable()>
    Public Class CollectionBaseIdTag(Of T As IdTag)
        Inherits CollectionBase(Of T)

    End Class

End Namespace
