' Holds axis-parallel edge segments. Each has an orientation, a fixed coordinate in Position, a
' span from Von to Bis, and a flat Box along that line. Add_SG builds segments and refuses
' negative positions and value-equal duplicates. The removal methods filter by orientation and
' Position, or by repeated Position. Kann_Segment_Dehnen_Bis_BoxRand checks a segment against the
' perpendicular ones. Duplicate checks use CSegment.Equals, not reference identity.
Option Strict On
Option Explicit On
Imports IOptiObjects
Namespace Helpers

    Class CSegments
        Inherits Generic.List(Of CSegment)

        ''' <summary>
        ''' Returns Nothing and stores nothing when Position is negative, such as a part edge at 0
        ''' moved back by a cut width.
        ''' </summary>
        Public Function Add_SG(Factory As IFactory, Von As Double, Bis As Double, IsHorizontal As Boolean, Position As Double) As CSegment
            Dim SG As CSegment

            SG = New CSegment(Factory.CreateOptiObject(Of IPosition))
            If Position >= 0.0 Then
                With SG
                    .Von = Von
                    .Bis = Bis
                    .Position = Position
                    .IsHorizontal = IsHorizontal

                    If IsHorizontal Then
                        ' Init_LBWH takes left, bottom, width, height: a horizontal segment from
                        ' 10 to 50 at 30 gets a box at (10, 30) with width 40 and height 0.
                        SG.Box.Init_LBWH(Von, Position, Bis - Von, 0.0)
                    Else
                        SG.Box.Init_LBWH(Position, Von, 0.0, Bis - Von)
                    End If
                End With
                ' Because Contains compares by value, an equal segment is not stored twice, but SG
                ' is still returned even though it is then not the list's instance.
                If Not Me.Contains(SG) Then Me.Add(SG)
                Return SG
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Walks backwards so that RemoveAt does not shift items still to be visited; matching
        ''' needs exact Double equality of Position.
        ''' </summary>
        Public Sub Remove_RandItems(Position As Double, IsHor As Boolean)
            With Me
                For i As Integer = .Count - 1 To 0 Step -1
                    Dim S As CSegment

                    S = Me(i)
                    If S.IsHorizontal = IsHor Then
                        If S.Position = Position Then
                            RemoveAt(i)
                        End If
                    End If
                Next
            End With
        End Sub

        ''' <summary>
        ''' Linear search with Equals over a snapshot array; returns the first stored equal segment
        ''' or Nothing.
        ''' </summary>
        Public Function ItemWithValuesOfSegement(Segment As CSegment) As CSegment
            With Me
                For Each Seg As CSegment In .ToArray
                    If Seg.Equals(Segment) Then Return Seg
                Next
            End With
            Return Nothing
        End Function

        ''' <summary>
        ''' Shadows replaces List.Contains only for calls made through a CSegments reference.
        ''' </summary>
        Public Shadows Function Contains(Segment As CSegment) As Boolean
            Dim Seg As CSegment

            Seg = ItemWithValuesOfSegement(Segment)
            Return Not Seg Is Nothing
        End Function

        ''' <summary>
        ''' True when no segment of the other orientation reports, through
        ''' Schneidet_eine_Box_an_Position, a crossing of BOX at S's position; an empty list gives
        ''' True.
        ''' </summary>
        Public Function Kann_Segment_Dehnen_Bis_BoxRand(S As CSegment, BOX As IPosition) As Boolean
            Dim IsH As Boolean

            With Me
                IsH = Not S.IsHorizontal
                For i As Integer = 0 To .Count - 1
                    Dim SG As CSegment

                    SG = Me(i)
                    If SG.IsHorizontal = IsH Then
                        If SG.Schneidet_eine_Box_an_Position(BOX, S.Position) Then
                            Return False
                        End If
                    End If
                Next
            End With
            Return True
        End Function

        ''' <summary>
        ''' Keeps the first segment for each Position and removes later ones, ignoring orientation:
        ''' positions 5, 3, 5 become 5, 3.
        ''' </summary>
        Public Sub Remove_Alle_Mit_Doppelter_Pos()
            Dim BisI As Integer

            With Me
                For i As Integer = .Count - 1 To 1 Step -1
                    Dim S1 As CSegment

                    S1 = Me(i)
                    BisI = i - 1
                    For j As Integer = 0 To BisI
                        Dim S2 As CSegment

                        S2 = Me(j)
                        If S2.Position = S1.Position Then
                            RemoveAt(i)
                            Exit For
                        End If
                    Next
                Next
            End With
        End Sub

        ''' <summary>
        ''' Same filter as Remove_RandItems.
        ''' </summary>
        Public Sub Remove_Pos_Richtung(Pos As Double, IsHorizontal As Boolean)
            With Me
                For i As Integer = .Count - 1 To 0 Step -1
                    Dim S As CSegment

                    S = Me(i)
                    If S.IsHorizontal = IsHorizontal Then
                        If S.Position = Pos Then
                            RemoveAt(i)
                        End If
                    End If
                Next
            End With
        End Sub

        Public Sub Sort_For_Position(ASC As Boolean)
            Dim Comparer As New Comparer.SortSegmentPositionComparer(ASC)

            Me.Sort(Comparer)
        End Sub

    End Class
End Namespace
