' Two shortcuts that bind new XPO objects to an existing data layer: a fresh Session, or a LINQ
' XPQuery over objects of type T read through that layer.
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Namespace Extensions

Public Module ExtensionsDataLayer

    <Runtime.CompilerServices.Extension()>
    Public Function GetNewSession(Value As IDataLayer) As Session

        Return New Session(Value)

    End Function


    <Runtime.CompilerServices.Extension()>
    Public Function GetNewQueryForDataLayer(Of T As XPBaseObject)(Value As IDataLayer) As XPQuery(Of T)

        Return New XPQuery(Of T)(Value)

    End Function

End Module
End Namespace
