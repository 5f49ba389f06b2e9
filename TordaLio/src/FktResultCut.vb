' Sorts result cuts by their first position, handing each pair to FktPosition.IsMostBottomLeft
' through a nested comparer.
Imports IOptiObjects

Friend Class FktResultCut


    Public Shared Sub Sort_To_FistPosition(Positions As IEnumerable(Of IResultCut))
        Positions.SortItems(New SortFirstPositionComparer)
    End Sub

    Friend Class SortFirstPositionComparer
        Implements IComparer(Of IResultCut)
        Public Function Compare(x As IResultCut, y As IResultCut) As Integer Implements IComparer(Of IResultCut).Compare
            ' A cut with no positions passes Nothing to the comparison.
            Return FktPosition.IsMostBottomLeft(x.Positions.ElementAtOrDefault(0), y.Positions.ElementAtOrDefault(0))
        End Function
    End Class

End Class
