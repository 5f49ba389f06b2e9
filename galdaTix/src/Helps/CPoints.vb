' Wraps a point array to measure and shift it: Hole_MinMax scans for the extremes, Hole_Extends
' turns them into a rectangle, and the DO_ methods move every point in place.
Namespace Helps
Public Class CPoints
    Public Property Points() As PointF()
    Sub New(Points() As PointF)
        Me.Points = Points
    End Sub
    ''' <summary>
    ''' Example: points (2,5) and (7,1) give Pmin (2,1), Pmax (7,5), and a 5 by 4 rectangle at
    ''' (2,1); with no points the start values remain and Size is negative.
    ''' </summary>
    Function Hole_MinMax() As CMinMax
        Dim Ret As New CMinMax
        With Ret
            For Each P In Points
                If .Pmin.X > P.X Then .Pmin.X = P.X
                If .Pmin.Y > P.Y Then .Pmin.Y = P.Y
                If .Pmax.X < P.X Then .Pmax.X = P.X
                If .Pmax.Y < P.Y Then .Pmax.Y = P.Y
            Next
        End With
        Return Ret
    End Function
    Function Hole_Extends() As RectangleF
        Dim mMinMax As CMinMax = Hole_MinMax()
        Return New RectangleF(mMinMax.Pmin, mMinMax.Size)
    End Function

    Sub DO_Subtract(P As PointF)
        DO_Move(-P.X, -P.Y)
    End Sub
    Sub DO_Add(P As PointF)
        DO_Move(P.X, P.Y)
    End Sub
    ''' <summary>
    ''' PointF is a structure, so each point is rebuilt and stored back into the array Points refers
    ''' to, changing that array in place.
    ''' </summary>
    Sub DO_Move(dX As Single, dY As Single)
        Dim PX As PointF
        For n = 0 To Points.Length - 1
            With Points(n)
                PX = New PointF(.X + dX, .Y + dY)
            End With
            Points(n) = PX
        Next
    End Sub
    Class CMinMax
        ''' <summary>
        ''' Extreme start values make the first point replace both corners; as fields, Pmin and Pmax
        ''' can have X and Y assigned directly.
        ''' </summary>
        Public Pmin As New PointF(Single.MaxValue, Single.MaxValue)
        Public Pmax As New PointF(Single.MinValue, Single.MinValue)
        ReadOnly Property Size() As SizeF
            Get
                Return New SizeF(Pmax.X - Pmin.X, Pmax.Y - Pmin.Y)
            End Get
        End Property
    End Class
End Class
End Namespace
