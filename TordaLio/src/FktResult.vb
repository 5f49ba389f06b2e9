Imports IOptiObjects

Friend Class FktResult


    ''' <summary>
    ''' Erzeugt / aktuallisiert Used(Blancs/Cuts). Aus den in Pg definierten Fertig-Teilen
    ''' </summary>
    Friend Shared Sub Create_Used_Items(Factory As IFactory, Result As IResultBase)
        ' Aller Blancs/Cuts wurden bereits in NotUsed(Blancs/Cuts) geschoben
        ' In Res sind Blancs/Cuts verzeichnet. Die zu verwendeten Teile werden von Blancs/Cuts in UsedItems geschoben
        Result.UsedBlancs.ClearItems()
        ' Both used lists are rebuilt from scratch, so calling this again does not double the
        ' counts.
        Result.UsedCuts.ClearItems()
        For Each Pg In Result.Packages
            For Each Fertigteil In Pg.Cuts
                ' Each position is one part on one sheet, and the pattern is cut Pg.Count times;
                ' for example, 3 positions × 4 sheets = 12 parts.
                Dim Count = Fertigteil.Positions.Count * Pg.Count
                Result.UsedCuts.AddSourceId(Factory, Fertigteil.SourceCutId, Count)
            Next
            ' alle Platten die in dieser Pg verwendet werden
            Result.UsedBlancs.AddSourceId(Factory, Pg.SourceBlancId, Pg.Count)
        Next
    End Sub

    ''' <summary>
    ''' Erzeugt / aktuallisiert NotUsed(Blancs/Cuts)
    ''' </summary>
    Friend Shared Sub Create_UnUsed_Items(Factory As IFactory, Source As ISourceBase, Result As IResultBase)
        ' in Source stehen alle Blancs und Cuts
        ' in NotUsed(Blancs/Cuts) kommt ein Item für jede Packung
        ' in Res sind die für den jew. Fertigteil verwendete Blancs/Fertigteile verzeichnet
        ' -> Alle Blancs/Cuts aus Source kopieren und anschl. die benötigten abziehen
        ' nicht benötigte Items bleiben dann übrig


        For Each Item In Source.Blancs
            ' All source items must be copied in first, because the lookups below dereference the
            ' result directly and need an entry for every used id.
            Result.NotUsedBlancs.AddSourceId(Factory, Item.Id, Item.Count)
        Next
        For Each Item In Source.Cuts
            Result.NotUsedCuts.AddSourceId(Factory, Item.Id, Item.Count)
        Next
        For Each Pg In Result.Packages
            For Each Fertigteil In Pg.Cuts
                Dim NotUsedCut = Result.NotUsedCuts.ItemBySourceItemId(Fertigteil.SourceCutId)
                ' This relies on every SourceCutId in the packages also being in Source.Cuts.
                NotUsedCut.Count -= (Fertigteil.Positions.Count * Pg.Count)
            Next
            Dim NotUsedBlanc = Result.NotUsedBlancs.ItemBySourceItemId(Pg.SourceBlancId)
            NotUsedBlanc.Count -= Pg.Count
        Next
        ' alles löschen wo der Bedarf 0 ist
        Result.NotUsedBlancs.RemoveItemsWithCount0
        Result.NotUsedCuts.RemoveItemsWithCount0
    End Sub

    Friend Shared Sub Create_CuttingApproaches(Factory As IFactory, SubProject As ISubProject)
        For Each Pg In SubProject.Result.Packages
            Dim sb = SubProject.Source.Blancs.ItemById(Pg.SourceBlancId)
            Pg.CuttingApproaches = Factory.CreateOptiObject(Of ICuttingApproaches)()

            Dim CuApp = Hole_Schnittansaetze(Factory, Pg, SideEnum.Left, sb)
            SetPgCuApps(Factory, Pg.CuttingApproaches.Left, CuApp)

            CuApp = Hole_Schnittansaetze(Factory, Pg, SideEnum.Right, sb)
            SetPgCuApps(Factory, Pg.CuttingApproaches.Right, CuApp)

            ' A 1D bar has only two ends, so top and bottom are collected only for 2D sheets.
            If SubProject.Source.Dimension = DimensionEnum.Dim2 Then
                CuApp = Hole_Schnittansaetze(Factory, Pg, SideEnum.Top, sb)
                SetPgCuApps(Factory, Pg.CuttingApproaches.Top, CuApp)

                CuApp = Hole_Schnittansaetze(Factory, Pg, SideEnum.Bottom, sb)
                SetPgCuApps(Factory, Pg.CuttingApproaches.Bottom, CuApp)
            End If

        Next
    End Sub
    Private Shared Sub SetPgCuApps(Factory As IFactory, ByRef PgListe As IEnumerable(Of ICuttingApproach), Liste As IEnumerable(Of ICuttingApproach))
        If Liste.Count > 0 Then
            PgListe.Check(Factory).AddItemRange(Liste)
        End If
    End Sub

    ''' <summary>
    ''' Erzeugt eine Liste der Schnittansätze einer Seite
    ''' </summary>
    Private Shared Function Hole_Schnittansaetze(Factory As IFactory, Pg As IPackage, Side As SideEnum, SourceBlanc As ISourceBlanc) As IEnumerable(Of ICuttingApproach)
        Dim Liste = New List(Of ICuttingApproach)
        ' alle Positionen die auf dem Plattenrand liegen sind relevant
        Dim SbKantenValue As Double = 0
        ' Left and Bottom stay at 0 because positions are measured from the bottom-left corner;
        ' Right and Top are the calculation width and height.
        Select Case Side
            Case SideEnum.Right : SbKantenValue = SourceBlanc.CalculationWidth
            Case SideEnum.Top : SbKantenValue = SourceBlanc.CalculationHeight
        End Select
        For Each Fertigteil In Pg.Cuts
            For Each Pos In Fertigteil.Positions
                ' On the left and right edges the span runs along Y (Bottom..Top); on the top and
                ' bottom edges it runs along X (Left..Right).
                Dim BeginEnd = Hole_PosValues(Pos, Side)
                Dim PosValue As Double
                Select Case Side
                    Case SideEnum.Left : PosValue = Pos.Left
                    Case SideEnum.Top : PosValue = Pos.Top
                    Case SideEnum.Right : PosValue = Pos.Right
                    Case SideEnum.Bottom : PosValue = Pos.Bottom
                    Case SideEnum.NONE
                End Select
                Add_DBL_Wenn_An_Kante(Factory, Liste, Side, SbKantenValue, PosValue, BeginEnd)
            Next
        Next

        ' Duplicates are removed before sorting, so the first one collected is kept.
        Remove_Double_Values(Liste)

        ' Sortieren von L/B/T Kante zur Kante rechts/oben
        Liste.SortItems(Function(x, y) x.Value.CompareTo(y.Value))

        Return Liste
    End Function

    Private Structure BeginEnd
        Public Property Begin As Double
        Public Property [End] As Double
        Public Overrides Function ToString() As String
            Return $"{Begin}-{[End]}"
        End Function
    End Structure

    Private Shared Function Hole_PosValues(Pos As IPosition, Side As SideEnum) As BeginEnd
        Select Case Side
            Case SideEnum.Left, SideEnum.Right : Return HolePosWerte(Pos, DirectionEnum.Y)
        End Select
        Return HolePosWerte(Pos, DirectionEnum.X)
    End Function

    Private Shared Function HolePosWerte(Pos As IPosition, Direction As DirectionEnum) As BeginEnd
        If Direction = DirectionEnum.X Then
            Return New BeginEnd With {.Begin = Pos.Left, .[End] = Pos.Right}
        End If
        Return New BeginEnd With {.Begin = Pos.Bottom, .[End] = Pos.Top}
    End Function

    Private Shared Sub Add_DBL_Wenn_An_Kante(Factory As IFactory, CutApp As List(Of ICuttingApproach), Side As SideEnum, Kante As Double, TestAnKante As Double, ValueDazu_ As BeginEnd)
        ' This is an exact Double comparison with no tolerance, so a part counts as touching the
        ' edge only when its side equals the edge value exactly.
        If Kante = TestAnKante Then
            ' Each part on the edge gives two approaches: its start as a Left cut side and its end
            ' as a Right cut side.
            CutApp.Add(GetCutApp(Factory, ValueDazu_.Begin, Side, CutSideEnum.Left))
            CutApp.Add(GetCutApp(Factory, ValueDazu_.End, Side, CutSideEnum.Right))
        End If
    End Sub
    Private Shared Function GetCutApp(Factory As IFactory, Value As Double, Side As SideEnum, KantenTyp As CutSideEnum) As ICuttingApproach
        Dim Res = Factory.CreateOptiObject(Of ICuttingApproach)
        Res.Value = Value
        Res.Side = Side
        Res.KantenTyp = KantenTyp
        Return Res
    End Function

    ''' <summary>
    ''' Entfernen aller Double-Werte
    ''' Wenn in der Liste so eine (Value,BeginOrEnd) existiert also
    ''' Value x1 und weiter unten Value x2 den gleichen Wert haben, 
    ''' wird x2 entfernt
    ''' </summary>
    Public Shared Sub Remove_Double_Values(CutApp As List(Of ICuttingApproach))
        ' Items match on Value alone, and Side and KantenTyp are ignored. The loop runs backwards
        ' so that RemoveAt does not shift indices still to be checked. The last item has nothing
        ' after it, so the loop starts at Count-2, and empty or single-item lists are left alone.
        ' For example, 10, 20, 10 becomes 10, 20.
        For i = CutApp.Count - 2 To 0 Step -1
            Dim ci = CutApp(i)
            For j = CutApp.Count - 1 To i + 1 Step -1
                Dim cj = CutApp(j)
                If ci.Value = cj.Value Then
                    CutApp.RemoveAt(j)
                End If
            Next
        Next
    End Sub

End Class
