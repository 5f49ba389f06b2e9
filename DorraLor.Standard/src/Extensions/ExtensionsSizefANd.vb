Option Strict On
Option Explicit On
Imports System.Drawing
Imports System.Runtime.CompilerServices

Namespace Extensions

    Public Module ExtensionsSizefANd

        ''' <summary>
        ''' Addiert die Werte zuer Grösse, ohne das Original zu verändern
        ''' </summary>
        ''' <param name="S">Die Grösse</param>
        ''' <param name="dWidth">Wert der zur Grösse dazuaddiert wird</param>
        ''' <param name="dHeight">Wert der zur Grösse dazuaddiert wird</param>
        ''' <returns>Die neue Grösse zurück</returns>
        <Extension()> Public Function dXY(ByRef S As Size, dWidth As Integer, dHeight As Integer) As Size
            ' S is ByRef but is not changed, and a new size is returned.
            Return New Size(S.Width + dWidth, S.Height + dHeight)
        End Function

        <Extension()> Public Function ToS(Sf As SizeF) As Size
            ' CInt rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4.
            Return New Size(CInt(Sf.Width), CInt(Sf.Height))
        End Function

        ''' <summary>
        ''' Gibt ein Rechteck zurück, welches um dX, dY verschoben wurde
        ''' </summary>
        <Extension()> Public Function MoveNew(R As Rectangle, dX As Integer, dY As Integer) As Rectangle
            Return New Rectangle(R.Location.MoveNew(dX, dY), R.Size)
        End Function

        ''' <summary>
        ''' Gibt die grösste Grösse zurück
        ''' </summary>
        <Extension()> Public Function MaxWith(Value As Size, Dazu As Size) As Size
            ' Each dimension is compared separately, so 10 by 2 with 3 by 8 gives 10 by 8.
            Return New Size(Math.Max(Value.Width, Dazu.Width),
                            Math.Max(Value.Height, Dazu.Height))
        End Function

        ''' <summary>
        ''' Erstellt eine Grösse bei welcher Width und Height vertauscht sind
        ''' </summary>
        <Extension()> Public Function [Invers](Value As Size) As Size
            Return New Size(Value.Height, Value.Width)
        End Function

        ''' <summary>
        ''' Teilt die Fläche in Teile auf und gibt das angegebene Rechteck zurück.
        ''' </summary>
        ''' <param name="Rtotal">Das Rechteck welches aufgeteilt wird - Nicht verwechseln mit einer Grössen-Teilung.</param>
        ''' <param name="CountAll">Anzahl wieviele Teile es geben soll. Sollte grösser 0 sein. Gibt ein Rechteck zurück, welches Reechteck Empty, wenn die Anzahl 0 ist</param>
        ''' <param name="Nr0Base">Das Rechteck, welches zurückgegeben wird. &lt;0 oder &gt;CountAll:Rectangle.Empty</param>
        ''' <param name="Orientation">Ob die Teile horizontal oder vertikal geteilt werden</param>
        ''' <param name="StartSide">Die Augangsseite von welcher aus Nr0Base gezählt wird</param>
        ''' <returns>Bei ungültigen Werden immer Rectangle.Empty zurück</returns>
        <Extension()> Public Function HoleSubRect(Rtotal As Rectangle, CountAll As Integer, Nr0Base As Integer, Orientation As En.Orientation, StartSide As En.Side) As Rectangle

            ' Die 0 Based Anzahl, die dann effektive Anzahl
            Dim Nr0Based As Integer = 0
            ' Die Formel für die 0 Based Anzahl in Abhängigkeit der Start-Seite

            If StartSide = En.Side.End Then
                ' Counting from the end side, index 0 is the last part: CountAll 4 with Nr0Base 0
                ' gives part 3.
                Nr0Based = CountAll - 1 - Nr0Base
            Else
                Nr0Based = Nr0Base
            End If

            ' Ist die Nr 0Based ausserhalb der Id gehts raus
            If Nr0Based < 0 Then Return Rectangle.Empty

            ' Es muss <= die Anzahl-1 sein da es 0 Based ist
            If Nr0Based > CountAll - 1 Then Return Rectangle.Empty

            ' Die neue Grösse / Punkt
            Dim R As Size = Rtotal.Size
            ' A CountAll of 0 or less fails the index checks above, so the division below never
            ' sees zero.
            Dim P As Point = Rtotal.Location

            Select Case Orientation

                Case En.Orientation.Horizontal
                    ' The part size is rounded down, and each part starts at its index
                    ' times that size, so any remainder stays unused: width 10 in 3 parts gives
                    ' width 3 at X 0, 3 and 6, and leaves 1 pixel over.
                    R.Width = R.Width \ CountAll
                    P.X += Nr0Based * R.Width

                ' Any orientation other than Horizontal is split vertically.
                Case Else
                    'En.Orientation.Vertical
                    R.Height = R.Height \ CountAll
                    P.Y += Nr0Based * R.Height

            End Select

            Return New Rectangle(P, R)

        End Function

        ''' <summary>
        ''' Gibt vom Rechteck die Teile als Rechtecke in einer Liste zurück
        ''' </summary>
        ''' <param name="Rtotal">Das Rechteck welches aufgeteilt wird - Nicht verwechseln mit einer Grössen-Teilung.</param>
        ''' <param name="CountAll">Anzahl wieviele Teile es geben soll. Sollte grösser 0 sein. Gibt ein Rechteck zurück, welches Reechteck Empty, wenn die Anzahl 0 ist</param>
        ''' <param name="Orientation">Ob die Teile horizontal oder vertikal geteilt werden</param>
        <Extension()> Public Function HoleSubRects(Rtotal As Rectangle, CountAll As Integer, Orientation As En.Orientation) As List(Of Rectangle)

            Dim rc As New List(Of Rectangle)

            ' A CountAll of 0 or less gives an empty list.
            For i = 0 To CountAll - 1
                ' Parts are always counted from the beginning side.
                rc.Add(Rtotal.HoleSubRect(CountAll, i, Orientation, En.Side.Begin))
            Next

            Return rc

        End Function

        <Extension()> Public Sub ScaleRef(ByRef Value As SizeF, FakWidth As Single, FakHeight As Single)
            ' No rounding is done for SizeF.
            Value.Width = Value.Width * FakWidth
            Value.Height = Value.Height * FakHeight
        End Sub

        <Extension()> Public Sub ScaleRef(ByRef Value As SizeF, Faktor As Single)
            Value.ScaleRef(Faktor, Faktor)
        End Sub

        <Extension()> Public Function Scale(Value As SizeF, FakWidth As Single, FakHeight As Single) As SizeF
            ' Value is ByVal, so the caller's size stays unchanged.
            Value.ScaleRef(FakWidth, FakHeight)
            Return Value
        End Function

        <Extension()> Public Function Scale(Value As SizeF, Faktor As Single) As SizeF
            Return Value.Scale(Faktor, Faktor)
        End Function

    End Module


End Namespace
