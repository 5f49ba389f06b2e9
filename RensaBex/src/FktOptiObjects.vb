' Gives a source's used blancs, every blanc's holes and its used cuts ids that are neither
' negative nor repeated within each list, numbering new ids upward from that list's current
' maximum.
Imports RensaBex.OptiObjects
Imports RensaBex.Base
Public Class FktOptiObjects

    ''' <summary>
    ''' Set default ids
    ''' </summary>
    ''' <param name="Source"></param>
    Public Shared Sub SetOptiIds(Source As Source)
        CheckAndSetSourceItemIds(Source.Blancs)
        For Each Blanc In Source.Blancs
            CheckAndSetIds(Blanc.Holes)
        Next
        CheckAndSetSourceItemIds(Source.Cuts)
    End Sub
    Public Shared Sub CheckAndSetSourceItemIds(IDs As IEnumerable(Of Base.SourceItem))
        ' Items without Use set are skipped and keep whatever id they have.
        CheckAndSetIds(IDs.Where(Function(x) x.Use))
    End Sub
    ''' <summary>
    ''' Set default ids
    ''' </summary>
    ''' <param name="IDs"></param>
    Public Shared Sub CheckAndSetIds(IDs As IEnumerable(Of Base.Id))
        If IDs Is Nothing OrElse IDs.Count = 0 Then Return
        'Max Id
        Dim maxId As Integer = IDs.Max(Function(x) x.Id)
        'Double Ids
        Dim dbl = IDs.GroupBy(Function(x) x.Id).Where(Function(g) g.Count > 1).ToList
        'Keine set!
        For Each It In IDs
            If It.Id < 0 Then
                maxId += 1
                It.Id = maxId
            End If
        Next
        For Each grp In dbl
            Dim first = True
            For Each It In grp
                If first Then
                    first = False
                Else
                    maxId += 1
                    It.Id = maxId
                End If
            Next
        Next
    End Sub
End Class
