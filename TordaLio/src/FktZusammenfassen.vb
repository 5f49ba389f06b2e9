Imports IOptiObjects

Friend Class FktZusammenfassen

    Public Shared Sub Cuts_Zusammenfassen(ByVal Packages As IEnumerable(Of IPackage))

        For Each Pg In Packages
            Cuts_Zusammenfassen_PG(Pg)
        Next
    End Sub
    ''' <summary>
    ''' Merges cuts of one package that share a SourceCutId by appending the later cut's positions
    ''' to the earlier cut. It then sorts the positions of each cut and the cuts themselves.
    ''' </summary>
    Private Shared Sub Cuts_Zusammenfassen_PG(ByVal PG As IPackage)
        '' Letzten CUT nicht betrachten, da nicht zusammgefasst werderden
        For i = PG.Cuts.Count - 2 To 0 Step -1
            Dim ci = PG.Cuts.GetItem(i)
            For j = PG.Cuts.Count - 1 To i + 1 Step -1
                Dim cj = PG.Cuts.GetItem(j)
                If ci.SourceCutId = cj.SourceCutId Then
                    ci.Positions.AddItemRange(cj.Positions)
                    PG.Cuts.RemoveItemAt(j)
                End If
            Next
        Next
        For Each Cut In PG.Cuts
            FktResultPosition.Sort_BL_to_TR(Cut.Positions)
        Next
        FktResultCut.Sort_To_FistPosition(PG.Cuts)
    End Sub

    ''' <summary>
    ''' Uses the same backward pairwise scan as for cuts: a later package that matches an earlier
    ''' one is removed and its Count is added. For example, counts 2 and 3 become one package with
    ''' 5.
    ''' </summary>
    Public Shared Sub Packages_Zusammenfassen(ByVal PGs As IEnumerable(Of IPackage))

        For i = PGs.Count - 2 To 0 Step -1
            Dim pgi = PGs.GetItem(i)
            For j = PGs.Count - 1 To i + 1 Step -1
                Dim pgj = PGs.GetItem(j)
                If ZusammenfassenMoeglich(pgi, pgj) Then
                    pgi.Count = pgi.Count + pgj.Count
                    PGs.RemoveItemAt(j)
                End If
            Next
        Next
    End Sub


    ''' <summary>
    ''' Packages match only when they have the same blanc and the same number of cuts, and when cuts
    ''' compared by index have equal SourceCutId, equal position count and pairwise equal positions.
    ''' The same cuts in a different order do not match.
    ''' </summary>
    Friend Shared Function ZusammenfassenMoeglich(ByRef PG1 As IPackage, ByRef PG2 As IPackage) As Boolean
        Dim Cut1 As IResultCut, Cut2 As IResultCut
        Dim i As Integer
        Dim Pos1 As IResultPosition, Pos2 As IResultPosition

        If PG1.SourceBlancId <> PG2.SourceBlancId Then Return False
        If PG1.Cuts.Count <> PG2.Cuts.Count Then Return False 'Dann stimmen die Schnitte PsP nicht überein

        For i = 0 To PG1.Cuts.Count - 1 Step 1
            'Stimmen die SourceIds der CUts überein ?
            '-------------------------------------------
            Cut1 = PG1.Cuts(i)
            Cut2 = PG2.Cuts(i)

            If Cut1.SourceCutId <> Cut2.SourceCutId Then Return False
            If Cut1.Positions.Count <> Cut2.Positions.Count Then Return False

            For j = 0 To Cut1.Positions.Count - 1 Step 1
                Pos1 = Cut1.Positions.ElementAtOrDefault(j)
                Pos2 = Cut2.Positions.ElementAtOrDefault(j)
                If Pos1.Is_Equals_To(Pos2) = False Then Return False
            Next
        Next

        Return True
    End Function

End Class
