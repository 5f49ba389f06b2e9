Option Strict On
Option Explicit On
Imports System.Drawing
Imports System.Runtime.CompilerServices

Namespace Extensions


    Public Module ExtensionsPoint

        <Extension()> Public Function ToPf(P As Point) As PointF
            Return New PointF(P.X, P.Y)
        End Function

        <Extension()> Public Function MoveNew(P As Point, dX As Integer, dY As Integer) As Point
            ' Returns a new point and leaves P unchanged.
            Return New Point(P.X + dX, P.Y + dY)
        End Function

        ''' <summary>
        ''' ByRef so the caller's variable is moved in place.
        ''' </summary>
        <Extension()> Public Sub Move(ByRef P As Point, dX As Integer, dY As Integer)
            P.X += dX
            P.Y += dY
        End Sub

        ''' <summary>
        ''' Spiegelt den Point zu (ohne Achsen-Rotation)
        ''' Siehe auch SpiegelnHor
        ''' </summary>
        ''' <param name="Value">Der zu Spiegelnde Point</param>
        ''' <param name="P">Spiegelachse</param>
        <Extension()> Public Function Spiegeln(Value As Point, P As Point) As Point
            '' Verschiebung ermitteln
            Dim dX As Integer = P.X - Value.X
            ' The result is P plus (P minus Value), which reflects Value through P: Value (2,3)
            ' and P (5,5) give (8,7).
            Dim dY As Integer = P.Y - Value.Y

            '' Den Punkt verschieben
            Return P.MoveNew(dX, dY)
        End Function

        ''' <summary>
        ''' Spiegelt den Pointum eine  X-Koordinate (ohne Achsen-Rotation).
        ''' Gibt den gespiegelten Point zurück.
        ''' </summary>
        ''' <param name="Value">Der / die zu spiegelnde Point(s)</param>
        ''' <param name="X">Die X-Koordinate um die gespiegelt werden soll</param>
        <Extension()> Public Function SpiegelnHor(Value As Point, X As Integer) As Point

            '' Die Y-Achsen-Spiegelachse Point erstellen
            Dim Spiegelachse As New Point(X, Value.Y)

            '' Spiegeln
            Return Value.Spiegeln(Spiegelachse)

        End Function

        <Extension()> Public Function Scale(P As Point, FakX As Double, FakY As Double) As Point
            ' P is passed ByVal, so scaling changes only this copy and the caller's point stays as
            ' it was.
            P.ScaleRef(FakX, FakY)
            Return P
        End Function

        <Extension()> Public Sub ScaleRef(ByRef P As Point, FakX As Double, FakY As Double)
            ' CInt rounds half to even: X 3 with factor 0.5 gives 1.5 and becomes 2, and X 5 gives
            ' 2.5 and also becomes 2.
            P.X = CInt(P.X * FakX)
            P.Y = CInt(P.Y * FakY)
        End Sub

    End Module


End Namespace
