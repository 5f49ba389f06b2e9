Option Strict On
Option Explicit On
Imports System.Drawing
Imports System.Runtime.CompilerServices

Namespace Extensions


    Public Module ExtensionsRectangleF

        <Extension()> Public Function ToR(Rf As RectangleF) As Rectangle
            ' Each value is rounded half to even on its own, so the Right of the result can differ
            ' from the original: X 0.5 and Width 0.5 give X 0 and Width 0, and Right drops from 1
            ' to 0.
            Return New Rectangle(CInt(Rf.X), CInt(Rf.Y), CInt(Rf.Width), CInt(Rf.Height))
        End Function

        ' Anstelle von: Public Function CenterH(R As Rectangle) As Integer
        <Extension()> Public Function CenterH(R As RectangleF) As Single
            ' No rounding is done here, unlike the Rectangle version.
            Return CSng(1 / 2 * (R.Right + R.Left))
        End Function

        ' Anstelle von: Public Function CenterV(R As Rectangle) As Integer
        <Extension()> Public Function CenterV(R As RectangleF) As Single
            Return CSng(1 / 2 * (R.Top + R.Bottom))
        End Function

        ' Anstelle von: Public Function GetPosition(R As Rectangle, Position As En.ContentAlignment) As Point
        <Extension()> Public Function GetPosition(R As RectangleF, Position As En.ContentAlignment) As PointF
            ' A position not listed below returns 0,0.
            Dim X As Single = 0
            Dim Y As Single = 0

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

            Return New PointF(X, Y)

        End Function

        ' Anstelle von: Public Sub Move(ByRef R As Rectangle, dX As Integer, dY As Integer)
        <Extension()> Public Sub Move(ByRef R As RectangleF, dX As Single, dY As Single)
            ' ByRef so the caller's rectangle is moved in place, and the size is kept.
            R.Location = New PointF(R.Left + dX, R.Top + dY)
        End Sub

        ' Anstelle von: Public Sub MoveTo(ByRef R As Rectangle, X As Integer, Y As Integer)
        <Extension()> Public Sub MoveTo(ByRef R As RectangleF, X As Single, Y As Single)
            R.Location = New PointF(X, Y)
        End Sub

        ' Anstelle von: Public Function MoveToNew(R As Rectangle, X As Integer, Y As Integer) As Rectangle
        <Extension()> Public Function MoveToNew(R As RectangleF, X As Single, Y As Single) As RectangleF
            ' Returns a copy, and R is left unchanged.
            Return New RectangleF(New PointF(X, Y), R.Size)
        End Function

        ' Anstelle von: Public Function MoveToNew(R As Rectangle, Ptopleft As Point) As Rectangle
        <Extension()> Public Function MoveToNew(R As RectangleF, Ptopleft As PointF) As RectangleF
            Return New RectangleF(Ptopleft, R.Size)
        End Function

        ' Anstelle von: Public Function AlignToOwner(RtoAlign As Rectangle, Rowner As Rectangle, Alignment As ContentAlignment) As Rectangle
        <Extension()> Public Function AlignToOwner(RtoAlign As RectangleF, Rowner As RectangleF, Alignment As ContentAlignment) As RectangleF
            ' NewLoc starts as 0,0, which is what an unlisted alignment returns.
            Dim NewLoc As PointF
            Select Case Alignment
                Case ContentAlignment.TopLeft
                    NewLoc = Rowner.Location

                Case ContentAlignment.TopCenter
                    NewLoc = New PointF(Rowner.CenterH - RtoAlign.Width / 2, Rowner.Y)

                Case ContentAlignment.TopRight
                    ' The right edge of RtoAlign meets Rowner.Right: an owner from 10 to 110 with
                    ' a width of 25 gives X 85.
                    NewLoc = New PointF(Rowner.Right - RtoAlign.Width, Rowner.Y)

                Case ContentAlignment.MiddleLeft
                    NewLoc = New PointF(Rowner.Left, Rowner.CenterV - RtoAlign.Height / 2)

                Case ContentAlignment.MiddleCenter
                    NewLoc = New PointF(Rowner.CenterH - RtoAlign.Width / 2, Rowner.CenterV - RtoAlign.Height / 2)

                Case ContentAlignment.MiddleRight
                    NewLoc = New PointF(Rowner.Right - RtoAlign.Width, Rowner.CenterV - RtoAlign.Height / 2)

                Case ContentAlignment.BottomLeft
                    ' The bottom edge meets Rowner.Bottom, and the height is kept.
                    NewLoc = New PointF(Rowner.Left, Rowner.Bottom - RtoAlign.Height)

                Case ContentAlignment.BottomCenter
                    NewLoc = New PointF(Rowner.CenterH - RtoAlign.Width / 2, Rowner.Bottom - RtoAlign.Height)

                Case ContentAlignment.BottomRight
                    NewLoc = New PointF(Rowner.Right - RtoAlign.Width, Rowner.Bottom - RtoAlign.Height)

            End Select
            ' Only the location is set, and RtoAlign keeps its size.
            Return New RectangleF(NewLoc, RtoAlign.Size)
        End Function

        ' Anstelle von: Public Function ExpandAllSides(Value As Rectangle, dLeft As Integer, dTop As Integer, dRight As Integer, dBottom As Integer) As Rectangle
        <Extension()> Public Function ExpandAllSides(Value As RectangleF, dLeft As Single, dTop As Single, dRight As Single, dBottom As Single) As RectangleF
            ' Negative deltas shrink that side, and Width and Height are not clamped at zero.
            Return New RectangleF(Value.Left - dLeft, Value.Top - dTop, Value.Width + dLeft + dRight, Value.Height + dTop + dBottom)
        End Function

        ' Anstelle von: Public Function ExpandAllSides(Value As Rectangle, dWidth As Integer, dHeight As Integer) As Rectangle
        <Extension()> Public Function ExpandAllSides(Value As RectangleF, dWidth As Single, dHeight As Single) As RectangleF
            ' The halves are rounded half to even to whole numbers before use, so dWidth 2.4 grows
            ' each side by 1, and dWidth 5 grows each side by 2 rather than 2.5.
            Dim X As Integer = CInt(1 / 2 * dWidth)
            Dim Y As Integer = CInt(1 / 2 * dHeight)
            Return ExpandAllSides(Value, X, Y, X, Y)
        End Function

    End Module


End Namespace
