' Derives an ordered list of guillotine cuts for each package from its placed parts and rests. The
' edges of every part and rest become segments. A recursive pass over the blanc then finds lines
' crossing a box from edge to edge, picks one direction, records those cuts, splits the box into
' strips and repeats inside each strip with the remaining segments. Project and PG are properties
' set per package and read by the helpers. After all packages are cut, each cut gets the cut width
' as thickness, clipped to the blanc.
Option Strict On
Option Explicit On
Imports TordaLio.Comparer
Imports TordaLio.Helpers
Imports IOptiObjects
Imports System.Linq

Namespace Tools
    Friend Class CreateSnipsTool

#Region " Properties "

        Private Property Factory As IFactory
        Private Property Project As ISubProject
        Private Property PG As IPackage

#End Region

        Sub New(Factory As IFactory)
            Me.Factory = Factory
        End Sub

        ''' <summary>
        ''' Every package is cut before any thickness is set, so SetThicknessSnips sees the snips of
        ''' all packages.
        ''' </summary>
        Public Sub Create_Snips_For_Project(Project As ISubProject)
            ' Create Snips for every Package (PG)
            For Each PG As IPackage In Project.Result.Packages
                Create_Snips_For_Package(Project, PG)
            Next

            SetThicknessSnips(Project)
        End Sub

        Public Sub Create_Snips_For_Package(Project As ISubProject, PG As IPackage)
            Dim DoRecursive As Boolean

            DoRecursive = True
            If DoRecursive Then
                Dim Parameter As IParameter
                Dim BlancPosition As IPosition
                Dim Segments As CSegments
                Dim SBlanc As ISourceBlanc

                Parameter = Project.Source.Parameter
                ' Hole_Alle_Segmente, HoleZuNutzendeGsFuerParameter, CreateNeueBoxen,
                ' ErzeugeSchnitte_In_R and Add_Snip all read these properties, so they must be set
                ' before the calls below.
                Me.Project = Project
                Me.PG = PG

                ' Cuts löschen
                PG.GuillotineSnips.ClearItems()

                ' BlancGröße erzeugen
                SBlanc = Project.Source.Blancs.ItemById(PG.SourceBlancId)
                BlancPosition = Factory.CreateOptiObject(Of IPosition)
                ' The starting box has left 0 and bottom 0 and takes the blanc's calculation width
                ' and height.
                BlancPosition.Init_LBWH(0.0, 0.0, SBLanc.CalculationWidth, SBLanc.CalculationHeight)

                ' Alle Kanten ermitteln
                Segments = Hole_Alle_Segmente(BlancPosition, SBLanc)

                ' Schnitte in der Box erzeugen
                ErzeugeSchnitte_In_R(BlancPosition, 1, Segments)
            End If

            ' Numbers start at 1 and follow the order in which Add_Snip appended the snips during
            ' the recursion.
            RenumberSnips(PG)
        End Sub

        Friend Shared Sub RenumberSnips(PG As IPackage)
            Dim cnt As Integer = 1
            For Each Snip As IGuillotineSnip In PG.GuillotineSnips
                Snip.Number = cnt
                cnt = cnt + 1
            Next
        End Sub

        Private Sub SetThicknessSnips(Project As ISubProject)
            Dim Source As ISubSource
            Dim SBlanc As ISourceBlanc

            Source = Project.Source
            For Each PG As IPackage In Project.Result.Packages
                SBlanc = Project.Source.Blancs.ItemById(PG.SourceBlancId)

                For Each Snip As IGuillotineSnip In PG.GuillotineSnips
                    ' Each snip first gets the full cut width. A horizontal snip whose kerf would
                    ' run past the blanc is shortened to the room left: cut width 4, height 1000
                    ' and Top 998 give thickness 2.
                    Snip.Thickness = Source.CutWidth

                    Select Case Snip.Direction
                        Case DirectionEnum.Hor
                            If Snip.Thickness + Snip.Top > SBlanc.CalculationHeight Then
                                Snip.Thickness = SBlanc.CalculationHeight - Snip.Top
                            End If
                        Case DirectionEnum.Ver
                            ' Vertical snips are checked the same way, against the width using
                            ' Right.
                            If Snip.Thickness + Snip.Right > SBlanc.CalculationWidth Then
                                Snip.Thickness = SBlanc.CalculationWidth - Snip.Right
                            End If
                    End Select

                Next
            Next
        End Sub

        ''' <summary>
        ''' Picks which candidate direction is cut. Only level 1 of a 2D source consults the
        ''' parameters; deeper levels fall straight to the rule at the end.
        ''' </summary>
        Private Function HoleZuNutzendeGsFuerParameter(GsHor As GuillotineSnipLst, GsVer As GuillotineSnipLst, Level As Integer) As GuillotineSnipLst
            HoleZuNutzendeGsFuerParameter = Nothing

            If Level = 1 Then
                Dim Source As ISubSource

                Source = Project.Source
                If Source.Dimension = DimensionEnum._2D Then
                    Select Case Source.Parameter.Dim2.CutMode
                        Case CutModeEnum.Guillotine
                            Select Case Project.Source.Parameter.Dim2.DirectionFirstCut
                                Case DirectionFirstCutEnum.Hor
                                    HoleZuNutzendeGsFuerParameter = GsHor
                                Case DirectionFirstCutEnum.Ver
                                    HoleZuNutzendeGsFuerParameter = GsVer
                                Case DirectionFirstCutEnum.Max_Length
                                    Dim GsHorMaxLength As Double, GsVerMaxLength As Double

                                    ' DefaultIfEmpty makes an empty direction count as length 0,
                                    ' and on equal lengths the vertical list wins.
                                    GsHorMaxLength = (From l In GsHor Select l.Length()).DefaultIfEmpty.Max
                                    GsVerMaxLength = (From l In GsVer Select l.Length()).DefaultIfEmpty.Max
                                    HoleZuNutzendeGsFuerParameter = If(GsHorMaxLength > GsVerMaxLength, GsHor, GsVer)
                                Case DirectionFirstCutEnum.Max_Count
                                    ' Ties go to the vertical list.
                                    HoleZuNutzendeGsFuerParameter = If(GsHor.Count > GsVer.Count, GsHor, GsVer)
                                Case Else
                                    Throw New Exception("Ungültiger Parameter für 'DirectionFirstCut'")
                            End Select
                        Case CutModeEnum.Beam_45
                            HoleZuNutzendeGsFuerParameter = GsHor
                        Case CutModeEnum.Beam_90
                            HoleZuNutzendeGsFuerParameter = GsVer
                    End Select
                End If
            End If

            ' Special Rule
            If HoleZuNutzendeGsFuerParameter Is Nothing OrElse HoleZuNutzendeGsFuerParameter.Count = 0 Then
                ' A choice that is Nothing or empty is replaced, and cut modes not listed above
                ' always land here with Nothing. If one direction is empty the other is taken.
                ' When both are empty the empty horizontal list is returned, which makes the
                ' caller stop.
                If GsHor.Count = 0 Then HoleZuNutzendeGsFuerParameter = GsVer
                If GsVer.Count = 0 Then HoleZuNutzendeGsFuerParameter = GsHor
                ' Both directions have continuous cuts and no parameter decided: as Max_Count.
                If HoleZuNutzendeGsFuerParameter Is Nothing Then HoleZuNutzendeGsFuerParameter = If(GsHor.Count > GsVer.Count, GsHor, GsVer)
            End If
        End Function

        ''' <summary>
        ''' Splits BoxAlt into strips between the cut lines, each strip starting one cut width after
        ''' the previous cut: bottom 0, top 100, cuts at 30 and 60 and width 4 give 0 to 30, 34 to
        ''' 60 and 64 to 100. A last strip is added only if room remains after the final cut, so
        ''' there are as many strips as cuts or one more. Strips come in ascending order whatever
        ''' order Snips has.
        ''' </summary>
        Private Function CreateNeueBoxen(BoxAlt As IPosition, Snips As GuillotineSnipLst) As PositionLst
            Dim NeueBoxen As PositionLst

            NeueBoxen = New PositionLst

            If Snips.Count > 0 Then
                Dim Thickness As Double
                Dim SnipPositions As Generic.List(Of Double)

                Thickness = Project.Source.CutWidth

                SnipPositions = Snips.GetAtPositions()
                SnipPositions.Sort()

                ' All snips in the list share one direction, so the first decides whether strips
                ' stack vertically or side by side.
                If Snips(0).IsHorizontal Then
                    Dim OldTop As Double

                    OldTop = BoxAlt.Bottom
                    For Each position As Double In SnipPositions
                        ' AddPosition takes left, top, right, bottom, so each strip runs from
                        ' OldTop up to the cut position.
                        NeueBoxen.AddPosition(Factory, BoxAlt.Left, position, BoxAlt.Right, OldTop)
                        OldTop = position + Thickness
                    Next
                    If OldTop < BoxAlt.Top Then NeueBoxen.AddPosition(Factory, BoxAlt.Left, BoxAlt.Top, BoxAlt.Right, OldTop)
                Else
                    Dim OldLeft As Double

                    OldLeft = BoxAlt.Left
                    For Each position As Double In SnipPositions
                        NeueBoxen.AddPosition(Factory, OldLeft, BoxAlt.Top, position, BoxAlt.Bottom)
                        OldLeft = position + Thickness
                    Next
                    If OldLeft < BoxAlt.Right Then NeueBoxen.AddPosition(Factory, OldLeft, BoxAlt.Top, BoxAlt.Right, BoxAlt.Bottom)
                End If
            End If
            Return NeueBoxen
        End Function

        ''' <summary>
        ''' Finds the through-cuts in Box, records them, and recurses into the resulting strips at
        ''' Level + 1. Alle_Segmente is one list shared by the whole recursion and shrinks as cuts
        ''' use up segments, so the order of recursion affects what later boxes find.
        ''' </summary>
        Private Sub ErzeugeSchnitte_In_R(Box As IPosition, Level As Integer, Alle_Segmente As CSegments)
            Dim Alle_Durchgehende_GS_Hor As GuillotineSnipLst
            Dim GsToDo As GuillotineSnipLst
            Dim SNIP_DIS As Double
            Dim NextLevel As Integer
            Dim NeueBoxen As PositionLst
            Dim Alle_Durchgehende_GS_Ver As GuillotineSnipLst

            If Alle_Segmente.Count = 0 Then
                Exit Sub
            End If

            Alle_Durchgehende_GS_Hor = Hole_Alle_Durchgehenden_GS_in_BOX(Box, DirectionEnum.Hor, Alle_Segmente, Level)

            ' A 1D source only cuts horizontally.
            If Project.Source.Dimension = DimensionEnum._2D Then
                Alle_Durchgehende_GS_Ver = Hole_Alle_Durchgehenden_GS_in_BOX(Box, DirectionEnum.Ver, Alle_Segmente, Level)
                GsToDo = HoleZuNutzendeGsFuerParameter(Alle_Durchgehende_GS_Hor, Alle_Durchgehende_GS_Ver, Level)
            Else
                GsToDo = Alle_Durchgehende_GS_Hor
            End If
            ' No line crosses the box from edge to edge, so the box gets no further cuts.
            If GsToDo.Count = 0 Then Exit Sub

            ' Löschen aller Segmente die auf ermittelten GS stehen
            For Each Snip As IGuillotineSnip In GsToDo
                ' Removing the segments on the chosen lines keeps deeper levels from finding them
                ' again.
                Loesche_Alle_Segmente_Die_Auf_Snip_Liegen(Snip, Box, Alle_Segmente)
            Next

            ' Sortieren der GS
            DoSortSnips(GsToDo)

            SNIP_DIS = Project.Source.CutWidth

            NextLevel = Level + 1

            ' Erzeugen von Neuen Boxen
            NeueBoxen = CreateNeueBoxen(Box, GsToDo)

            ' The mode fixes the order in which snips are appended, which RenumberSnips turns into
            ' their numbers. Any other mode adds no snips and does not recurse.
            Select Case Project.Source.Parameter.Dim2.SnipComingOffMode
                Case SnipComingOffModeEnum.Next_Level_By_Next_Level
                    ' Erzeugen der Schnitte
                    For i As Integer = 0 To GsToDo.Count - 1
                        Dim Snip As IGuillotineSnip

                        Snip = GsToDo(i)
                        Add_Snip(Snip, SNIP_DIS)
                    Next
                    For Each b As IPosition In NeueBoxen
                        ErzeugeSchnitte_In_R(b, NextLevel, Alle_Segmente)
                    Next
                Case SnipComingOffModeEnum.All_Next_Snips_Level_By_Level
                    ' Each snip is followed at once by the snips of the strip with the same index.
                    ' Strips are in ascending position order, while GsToDo follows DoSortSnips.
                    For iSnip As Integer = 0 To GsToDo.Count - 1
                        Dim Snip As IGuillotineSnip

                        Snip = GsToDo(iSnip)
                        Add_Snip(Snip, SNIP_DIS)
                        If NeueBoxen.Count > iSnip Then
                            ErzeugeSchnitte_In_R(NeueBoxen(iSnip), NextLevel, Alle_Segmente)
                        End If
                    Next
                    ' All other
                    For iBox As Integer = GsToDo.Count To NeueBoxen.Count - 1
                        ' Only strips beyond the cut count reach here, that is, the last strip
                        ' when room remains after the final cut.
                        ErzeugeSchnitte_In_R(NeueBoxen(iBox), NextLevel, Alle_Segmente)
                    Next
            End Select
        End Sub

        ''' <summary>
        ''' Sorts the chosen snips in place. SortAsc is true only for horizontal snips in 2D and is
        ''' never true in 1D. IsVer comes from the vertical direction setting for horizontal snips
        ''' and from the horizontal setting for vertical ones.
        ''' </summary>
        Private Sub DoSortSnips(Snips As GuillotineSnipLst)
            Dim SortAsc As Boolean
            Dim IsVer As Boolean
            Dim Comparer As SortSnipsPositionComparer

            If Snips.Count = 0 Then Exit Sub

            SortAsc = Snips(0).IsHorizontal
            If Project.Source.Dimension = DimensionEnum._1D Then
                SortAsc = False
                IsVer = Project.Source.Parameter.Dim1.SnipDirectionVer = DirectionVerEnum.Top_Down
            ElseIf SortAsc Then
                IsVer = Project.Source.Parameter.Dim2.SnipDirectionVer = DirectionVerEnum.Top_Down
            Else
                IsVer = Project.Source.Parameter.Dim2.SnipDirectionHor = DirectionHorEnum.Left_Right
            End If

            Comparer = New SortSnipsPositionComparer(SortAsc, IsVer)
            Snips.Sort(Comparer)
        End Sub

        ''' <summary>
        ''' Removes, walking backwards, each segment in Box with the snip's orientation whose
        ''' Position equals the snip line: Bottom for horizontal snips, Left for vertical ones.
        ''' Exact Double equality holds because the snip coordinates were copied from segment
        ''' positions.
        ''' </summary>
        Private Sub Loesche_Alle_Segmente_Die_Auf_Snip_Liegen(Snip As IGuillotineSnip, Box As IPosition, Alle_Segmente As CSegments)
            For i As Integer = Alle_Segmente.Count - 1 To 0 Step -1
                Dim S As CSegment

                S = Alle_Segmente(i)
                ' Parsed as (Snip.Direction = DirectionEnum.Hor) = S.IsHorizontal, so it tests for
                ' the same orientation.
                If Snip.Direction = DirectionEnum.Hor = S.IsHorizontal Then
                    If S.IstInBox(Box) Then
                        Dim Pos As Double
                        If S.IsHorizontal Then
                            Pos = Snip.Bottom
                        Else
                            Pos = Snip.Left
                        End If
                        If S.Position = Pos Then
                            Alle_Segmente.RemoveAt(i)
                        End If
                    End If
                End If
            Next
        End Sub

        Private Sub Add_Snip(Snip As IGuillotineSnip, SchnBr As Double)
            PG.GuillotineSnips.AddItem(Snip)
        End Sub

        ''' <summary>
        ''' Builds one snip spanning the full box per distinct position. Candidates are the segments
        ''' of the given direction that lie in Box and can stretch to its edges without meeting a
        ''' perpendicular segment.
        ''' </summary>
        Private Function Hole_Alle_Durchgehenden_GS_in_BOX(Box As IPosition, Richtung As DirectionEnum, Alle_Segmente As CSegments, Level As Integer) As GuillotineSnipLst
            Dim IsH As Boolean
            Dim SegsTemp As CSegments
            Dim SortAsc As Boolean
            Dim GS_Its As GuillotineSnipLst

            IsH = Richtung = DirectionEnum.Hor

            ' Copy Segments
            SegsTemp = New CSegments
            For Each Seg As CSegment In Alle_Segmente
                If Seg.IsHorizontal = IsH Then
                    If Seg.IstInBox(Box) Then
                        If Alle_Segmente.Kann_Segment_Dehnen_Bis_BoxRand(Seg, Box) Then
                            SegsTemp.Add(Seg)
                        End If
                    End If
                End If
            Next
            ' Equal positions would give the same cut twice.
            SegsTemp.Remove_Alle_Mit_Doppelter_Pos()

            ' Sortieren der Segs
            SortAsc = Sort_Ist_Aufsteigend(Project, Richtung)
            SegsTemp.Sort_For_Position(SortAsc)

            ' Create neue GS
            GS_Its = New GuillotineSnipLst
            For Each Seg As CSegment In SegsTemp
                Dim GS As IGuillotineSnip

                GS = Factory.CreateOptiObject(Of IGuillotineSnip)

                If Seg.IsHorizontal Then
                    ' A horizontal snip spans Box.Left to Box.Right, with top and bottom both at
                    ' the segment position.
                    GS.Init_LTRB(Box, Box.Left, Seg.Position, Box.Right, Seg.Position, Level, -1)
                Else
                    GS.Init_LTRB(Box, Seg.Position, Box.Top, Seg.Position, Box.Bottom, Level, -1)
                End If
                GS_Its.Add(GS)
            Next

            Hole_Alle_Durchgehenden_GS_in_BOX = GS_Its
        End Function

        ''' <summary>
        ''' In 1D only the Dim1 vertical setting counts. In 2D, horizontal cuts use the horizontal
        ''' setting and vertical cuts use the vertical one.
        ''' </summary>
        Function Sort_Ist_Aufsteigend(Project As ISubProject, SchnittRichtung As DirectionEnum) As Boolean
            If Project.Source.Dimension = DimensionEnum._1D Then
                Return Project.Source.Parameter.Dim1.SnipDirectionVer = DirectionVerEnum.Top_Down
            Else
                If SchnittRichtung = DirectionEnum.Hor Then
                    Return Project.Source.Parameter.Dim2.SnipDirectionHor = DirectionHorEnum.Right_Left
                Else
                    Return Project.Source.Parameter.Dim2.SnipDirectionVer = DirectionVerEnum.Top_Down
                End If
            End If
        End Function

        ''' <summary>
        ''' Turns each placed part and rest into four segments along its edges. Position is where a
        ''' cut of width CutWidth starts, so lower and left edges are moved back by that width: a
        ''' part with Left 100 and cut width 4 gives a vertical segment at 96, whose kerf ends at
        ''' 100.
        ''' </summary>
        Private Function Hole_Alle_Segmente(Box As IPosition, SB As ISourceBlanc) As CSegments
            Dim Alle_Segs As CSegments
            Dim Thickness As Double

            Alle_Segs = New CSegments
            Thickness = Project.Source.CutWidth

            ' Add all Segments from all cuts
            For Each Cut As IResultCut In PG.Cuts
                For Each P As IResultPosition In Cut.Positions
                    Alle_Segs.Add_SG(Factory, P.Left, P.Right, True, P.Top)
                    Alle_Segs.Add_SG(Factory, P.Left, P.Right, True, P.Bottom - Thickness)

                    Alle_Segs.Add_SG(Factory, P.Bottom, P.Top, False, P.Left - Thickness)
                    Alle_Segs.Add_SG(Factory, P.Bottom, P.Top, False, P.Right)
                Next
            Next

            For Each Rest As IRest In PG.RestsAccordingToParameters
                Dim R As IPosition

                R = Rest
                Alle_Segs.Add_SG(Factory, R.Left, R.Right, True, R.Top)
                Alle_Segs.Add_SG(Factory, R.Left, R.Right, True, R.Bottom - Thickness)

                Alle_Segs.Add_SG(Factory, R.Bottom, R.Top, False, R.Left - Thickness)
                Alle_Segs.Add_SG(Factory, R.Bottom, R.Top, False, R.Right)
            Next

            ' Lines on the blanc border need no cut and are dropped; Add_SG has already refused
            ' positions below zero.
            Alle_Segs.Remove_RandItems(Box.Top, True)
            Alle_Segs.Remove_RandItems(Box.Right, False)
            Alle_Segs.Remove_RandItems(Box.Left, False)
            Alle_Segs.Remove_RandItems(Box.Bottom, True)

            Entferne_Alle_Segs_Die_Komplett_in_einem_Anderen_Sind(Alle_Segs)

            Hole_Alle_Segmente = Alle_Segs
        End Function

        ''' <summary>
        ''' Removes every segment that Ist_Komplett_in_Seg reports as lying inside another,
        ''' comparing each pair once.
        ''' </summary>
        Private Sub Entferne_Alle_Segs_Die_Komplett_in_einem_Anderen_Sind(Segs As CSegments)
            For i As Integer = Segs.Count - 1 To 1 Step -1
                Dim Seg1 As CSegment

                Seg1 = Segs(i)
                For j As Integer = i - 1 To 0 Step -1
                    Dim Seg2 As CSegment

                    Seg2 = Segs(j)
                    If Seg1.Ist_Komplett_in_Seg(Seg2) Then
                        Segs.RemoveAt(i)
                        Exit For
                    Else
                        If Seg2.Ist_Komplett_in_Seg(Seg1) Then
                            Segs.RemoveAt(j)
                            ' Removing an earlier index shifts Seg1 down by one, so i must follow
                            ' it; the inner loop goes on with j - 1, which is still valid.
                            i = i - 1
                        End If
                    End If
                Next
            Next
        End Sub

#Region " Helper Classes "

        Friend Class GuillotineSnipLst
            Inherits Generic.List(Of IGuillotineSnip)

            ''' <summary>
            ''' Returns a new list, so CreateNeueBoxen can sort the positions without reordering the
            ''' snips.
            ''' </summary>
            Friend Function GetAtPositions() As Generic.List(Of Double)
                Dim lst As Generic.List(Of Double)

                lst = New Generic.List(Of Double)
                For Each s As IGuillotineSnip In Me
                    lst.Add(s.AtPosition)
                Next
                Return lst
            End Function

        End Class

        Friend Class PositionLst
            Inherits Generic.List(Of IPosition)

            ''' <summary>
            ''' Creates a factory position with the given edges, appends it and returns it.
            ''' </summary>
            Friend Function AddPosition(Factory As IFactory, Left As Double, Top As Double, Right As Double, Bottom As Double) As IPosition
                Dim p As IPosition

                p = Factory.CreateOptiObject(Of IPosition)
                p.Init_LTRB(Left, Top, Right, Bottom)
                Me.Add(p)
                Return p
            End Function

        End Class

#End Region

    End Class

End Namespace
