Namespace OptiObjects

    ''' <summary>
    ''' Helpers the OptiObjects call unqualified.
    ''' </summary>
    Friend Module FktObjects

        ''' <summary>
        ''' Sets Owner on every item of Lst. T comes from Owner alone, since some items are owned by
        ''' two types (e.g. a Package by Result and SubResult).
        ''' </summary>
        Public Sub DoSetOwnerToList(Of T)(ByVal Owner As T, ByVal Lst As IEnumerable)
            For Each Item As Interfaces.IOwner(Of T) In Lst
                Item.SetOwner(Owner)
            Next
        End Sub

    End Module

End Namespace
