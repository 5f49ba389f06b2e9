Namespace OptiObjects

    ''' <summary>
    ''' Helpers the OptiObjects call unqualified.
    ''' </summary>
    Friend Module FktObjects

        ''' <summary>
        ''' Sets Owner on every item of Lst (through FktObjects.DoSetOwnerToList). T comes from Owner
        ''' alone, since some items are owned by two types (e.g. a Package by Result and SubResult).
        ''' </summary>
        Public Sub DoSetOwnerToList(Of T)(ByVal Owner As T, ByVal Lst As IEnumerable)
            RensaBex.FktObjects.DoSetOwnerToList(Owner, Lst.Cast(Of Interfaces.IOwner(Of T)))
        End Sub

    End Module

End Namespace
