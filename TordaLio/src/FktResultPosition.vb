' Sorts result positions by passing each pair to FktPosition.IsMostBottomLeft through a nested
' comparer, so any change to that ordering rule changes this sort too.
Imports IOptiObjects

Friend Class FktResultPosition

    Public Shared Sub Sort_BL_to_TR(Positions As IEnumerable(Of IResultPosition))
        Positions.SortItems(New SortPositionComparer)
    End Sub

    Friend Class SortPositionComparer
        Implements IComparer(Of IResultPosition)
        Public Function Compare(x As IResultPosition, y As IResultPosition) As Integer Implements IComparer(Of IResultPosition).Compare
            Return FktPosition.IsMostBottomLeft(x, y)
        End Function
    End Class

End Class
