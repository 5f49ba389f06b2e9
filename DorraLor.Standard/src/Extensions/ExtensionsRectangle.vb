' Integer Rectangle helpers that compute centre and corner points, shift or reposition a rectangle
' while keeping its size, grow it on each side, and form the bounding box of two rectangles.
' CenterH and CenterV feed both GetPosition and AlignToOwner, so their rounding carries into every
' centred result. Right and Bottom are the framework's exclusive edges (X + Width, Y + Height), so
' the right and bottom positions lie one pixel past the last covered pixel.
Option Strict On
Option Explicit On
Imports System.Drawing
Imports System.Runtime.CompilerServices

Namespace Extensions


    Public Module ExtensionsRectangle

        <Extension()> Public Function ToRf(R As Rectangle) As RectangleF
            Return New RectangleF(R.X, R.Y, R.Width, R.Height)
        End Function

        ''' <summary>
        ''' CInt rounds halves to even, so Left 0 and Right 5 give 2.5 and then 2, while Left 0 and
        ''' Right 7 give 3.5 and then 4.
        ''' </summary>
        <Extension()> Public Function CenterH(R As Rectangle) As Integer
            Return CInt(1 / 2 * (R.Right + R.Left))
        End Function

        <Extension()> Public Function CenterV(R As Rectangle) As Integer
            Return CInt(1 / 2 * (R.Top + R.Bottom))
        End Function

        ''' <summary>
        ''' Takes the library's own En.ContentAlignment; a value matching no case leaves X and Y at
        ''' 0 and returns the point (0, 0), not a corner of R.
        ''' </summary>
        <Extension()> Public Function GetPosition(R As Rectangle, Position As En.ContentAlignment) As Point
            Dim X As Integer = 0
            Dim Y As Integer = 0

            Select Case Position

                Case En.ContentAlignment.TopLeft
                    X = R.Left
                    Y = R.Top

                Case En.ContentAlignment.TopCenter
                    X = R.CenterH
                    Y = R.Top

                Case En.ContentAlignment.TopRight
                    X = R.Right
                    Y = R.Top

                Case En.ContentAlignment.MiddleLeft
                    X = R.Left
                    Y = R.CenterV

                Case En.ContentAlignment.MiddleCenter
                    X = R.CenterH
                    Y = R.CenterV

                Case En.ContentAlignment.MiddleRight
                    X = R.Right
                    Y = R.CenterV

                Case En.ContentAlignment.BottomLeft
                    X = R.Left
                    Y = R.Bottom

                Case En.ContentAlignment.BottomCenter
                    X = R.CenterH
                    Y = R.Bottom

                Case En.ContentAlignment.BottomRight
                    X = R.Right
                    Y = R.Bottom

            End Select

            Return New Point(X, Y)

        End Function

        ''' <summary>
        ''' The rectangle is passed ByRef, so the caller's variable itself moves; MoveToNew below
        ''' leaves its argument unchanged and returns a copy instead.
        ''' </summary>
        <Extension()> Public Sub Move(ByRef R As Rectangle, dX As Integer, dY As Integer)
            R.Location = New Point(R.Left + dX, R.Top + dY)
        End Sub

        <Extension()> Public Sub MoveTo(ByRef R As Rectangle, X As Integer, Y As Integer)
            R.Location = New Point(X, Y)
        End Sub

        <Extension()> Public Function MoveToNew(R As Rectangle, X As Integer, Y As Integer) As Rectangle
            Return New Rectangle(New Point(X, Y), R.Size)
        End Function

        <Extension()> Public Function MoveToNew(R As Rectangle, Ptopleft As Point) As Rectangle
            Return New Rectangle(Ptopleft, R.Size)
        End Function

        ''' <summary>
        ''' Erstellt aus einem RectangeleF welches an eine Alignment- Ecke mit einem Rectangle ausgerichtet wird ein neues Rectangle, die Grösse bleibt dabei erhalten
        ''' </summary>
        ''' <param name="RtoAlign">Das zu verschiebende Rectangle</param>
        ''' <param name="Rowner">Zu verschiebende Richtung</param>
        ''' <param name="Alignment">Die Alignment- Ecke mit welchem das zu verschiebende Rectange ausgerichtet werden soll</param>
        <Extension()> Public Function AlignToOwner(RtoAlign As Rectangle, Rowner As Rectangle, Alignment As ContentAlignment) As Rectangle
            ' Unlike GetPosition, this switch uses System.Drawing.ContentAlignment, and an
            ' unmatched value keeps NewLoc at (0, 0). Widths and heights are halved with integer
            ' division: owner X 0 and Width 10 with a 3-wide rectangle, TopCenter gives CenterH 5
            ' minus 3 \ 2 = 1, so X is 4.
            Dim NewLoc As New Point
            Select Case Alignment
                Case ContentAlignment.TopLeft
                    NewLoc = Rowner.Location

                Case ContentAlignment.TopCenter
                    NewLoc = New Point(Rowner.CenterH - RtoAlign.Width \ 2, Rowner.Y)

                Case ContentAlignment.TopRight
                    NewLoc = New Point(Rowner.Right - RtoAlign.Width, Rowner.Y)

                Case ContentAlignment.MiddleLeft
                    NewLoc = New Point(Rowner.Left, Rowner.CenterV - RtoAlign.Height \ 2)

                Case ContentAlignment.MiddleCenter
                    NewLoc = New Point(Rowner.CenterH - RtoAlign.Width \ 2, Rowner.CenterV - RtoAlign.Height \ 2)

                Case ContentAlignment.MiddleRight
                    NewLoc = New Point(Rowner.Right - RtoAlign.Width, Rowner.CenterV - RtoAlign.Height \ 2)

                Case ContentAlignment.BottomLeft
                    NewLoc = New Point(Rowner.Left, Rowner.Bottom - RtoAlign.Height)

                Case ContentAlignment.BottomCenter
                    NewLoc = New Point(Rowner.CenterH - RtoAlign.Width \ 2, Rowner.Bottom - RtoAlign.Height)

                Case ContentAlignment.BottomRight
                    NewLoc = New Point(Rowner.Right - RtoAlign.Width, Rowner.Bottom - RtoAlign.Height)

            End Select
            Return New Rectangle(NewLoc, RtoAlign.Size)
        End Function

        ''' <summary>
        ''' Each delta moves one edge outward while the opposite edge stays put; negative deltas
        ''' shrink the rectangle and can make Width or Height negative.
        ''' </summary>
        <Extension()> Public Function ExpandAllSides(Value As Rectangle, dLeft As Integer, dTop As Integer, dRight As Integer, dBottom As Integer) As Rectangle
            Return New Rectangle(Value.Left - dLeft, Value.Top - dTop, Value.Width + dLeft + dRight, Value.Height + dTop + dBottom)
        End Function

        <Extension()> Public Function ExpandAllSides(Value As Rectangle, dWidth As Integer, dHeight As Integer) As Rectangle

            ' Each side gets half the total, rounded half to even, so the real growth can differ
            ' from the request: dWidth 5 gives 2 per side (4 total), while dWidth 3 gives 2 per
            ' side (4 total).
            Dim X As Integer = CInt(1 / 2 * dWidth)
            Dim Y As Integer = CInt(1 / 2 * dHeight)
            Return ExpandAllSides(Value, X, Y, X, Y)

        End Function

        ''' <summary>
        ''' Builds the smallest rectangle covering both inputs; R1 (0,0,10,10) and R2 (5,5,10,10)
        ''' give (0,0,15,15). Empty inputs still take part, so a zero rectangle at the origin pulls
        ''' the result to (0,0).
        ''' </summary>
        <Extension()> Public Function GetMaxWith(R1 As Rectangle, R2 As Rectangle) As Rectangle

            Dim R As New Rectangle With {
                .X = Math.Min(R1.X, R2.X),
                .Y = Math.Min(R1.Y, R2.Y)
            }
            Dim MaxRight As Integer = Math.Max(R1.Right, R2.Right)
            R.Width = MaxRight - R.X
            Dim MaxBottom As Integer = Math.Max(R1.Bottom, R2.Bottom)
            R.Height = MaxBottom - R.Y

            Return R

        End Function

    End Module


End Namespace
