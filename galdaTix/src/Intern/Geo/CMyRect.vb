' Holds an axis-aligned rectangle as two corners, (X1,Y1) and (X2,Y2), in Single fields that
' callers may set freely. Width and height are always computed as X2−X1 and Y2−Y1, so they go
' negative unless the corners are ordered. Most methods change the corners in place. Clone, the
' conversion methods and the point and line getters return new values instead. The mirror and
' rotate methods use Order and Tauschen from mTools to put each axis back into ascending order
' afterwards.
Imports galdaTix.Base
Imports IOptiObjects
Imports RensaBex
Imports RensaBex.Extensions
Imports galdaTix.Intern.Tools

Namespace Intern.Geo
	Public Class CMyRect

#Region "Eigenschaften"

        Public X1 As Single

        Public Y1 As Single

        Public X2 As Single

        Public Y2 As Single

#End Region

#Region "Get-Eigenschaften"

        Public ReadOnly Property Pcenter As PointF
            Get
                Return New PointF(Center_X, Center_Y)
            End Get
        End Property

        Public ReadOnly Property PX1Y1 As PointF
            Get
                Return New PointF(X1, Y1)
            End Get
        End Property

        Public ReadOnly Property Center_X As Single
            Get
                ' Midpoint of the two X edges, e.g. X1=2, X2=10 gives 6.
                Return (X1 + X2) / 2
            End Get
        End Property

        Public ReadOnly Property Center_Y As Single
            Get
                Return (Y1 + Y2) / 2
            End Get
        End Property


        Public ReadOnly Property _Links_X1 As Single
            Get
                Return X1
            End Get
        End Property

        Public ReadOnly Property _Unten_Y1 As Single
            Get
                Return Y1
            End Get
        End Property

        Public ReadOnly Property _Rechts_X2 As Single
            Get
                Return X2
            End Get
        End Property

        Public ReadOnly Property _Oben_Y2 As Single
            Get
                Return Y2
            End Get
        End Property


        ''' <summary>
        ''' Signed width; it is negative when X2 lies left of X1, and nothing here prevents that.
        ''' </summary>
        Public ReadOnly Property dX As Single
            Get
                Return X2 - X1
            End Get
        End Property

        Public ReadOnly Property dY As Single
            Get
                Return Y2 - Y1
            End Get
        End Property

#End Region


        ''' <summary>
        ''' Reads and writes Y1 directly, so setting it moves only that edge and changes dY.
        ''' </summary>
        Public Property VPE_Oben As Single
            Get
                Return Y1
            End Get
            Set(value As Single)
                Y1 = value
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Sub New(ByVal R As Rectangle)
            ' Right equals Left+Width, so dX equals the source width.
            X1 = R.Left
            Y1 = R.Top
            X2 = R.Right
            Y2 = R.Bottom
        End Sub

        Public Sub New(ByVal Rf As RectangleF)
            X1 = Rf.Left
            Y1 = Rf.Top
            X2 = Rf.Right
            Y2 = Rf.Bottom
        End Sub

        Public Sub New(X1 As Single, Y1 As Single, X2 As Single, Y2 As Single)
            Me.X1 = X1
            Me.X2 = X2
            Me.Y1 = Y1
            Me.Y2 = Y2
        End Sub

        Public Sub Init(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single)
            Me.X1 = X1
            Me.X2 = X2
            Me.Y1 = Y1
            Me.Y2 = Y2
        End Sub

        ''' <summary>
        ''' A positive Value moves every edge inward: X1=0, X2=10, Value=2 gives 2..8, a width of 6.
        ''' A negative Value grows the rectangle.
        ''' </summary>
        Public Sub Offset(ByVal Value As Single)
            With Me
                .X1 += Value
                .Y1 += Value
                .X2 -= Value
                .Y2 -= Value
            End With
        End Sub

        Public Sub Offset_dX(ByVal Value As Single)
            With Me
                .X1 += Value
                .X2 -= Value
            End With
        End Sub

        Public Sub Offset_dY(ByVal Value As Single)
            With Me
                .Y1 += Value
                .Y2 -= Value
            End With
        End Sub

        Public Sub Move_Rel(ByVal dX As Single, ByVal dY As Single)
            With Me
                .X1 += dX
                .X2 += dX
                .Y1 += dY
                .Y2 += dY
            End With
        End Sub

        ''' <summary>
        ''' Moves each edge by its own delta, so the size can change as well as the position.
        ''' </summary>
        Public Sub Move_Rel(ByVal dX1 As Single, ByVal dY1 As Single, ByVal dX2 As Single, ByVal dY2 As Single)
            With Me
                .X1 += dX1
                .X2 += dX2
                .Y1 += dY1
                .Y2 += dY2
            End With
        End Sub

        Public Sub Move_Rel_P1(ByVal dX As Single, ByVal dY As Single)
            With Me
                .X1 += dX
                .Y1 += dY
            End With
        End Sub

        Public Sub Move_Rel_P2(ByVal dX As Single, ByVal dY As Single)
            With Me
                .X2 += dX
                .Y2 += dY
            End With
        End Sub

        Public Sub Move_Abs(ByVal X1 As Single, ByVal Y1 As Single)
            Move_Abs_X1(X1)
            Move_Abs_Y1(Y1)
        End Sub

        Public Sub Move_Abs_X2Y2(ByVal X2 As Single, ByVal Y2 As Single)
            Move_Abs_X2(X2)
            Move_Abs_Y2(Y2)
        End Sub

        Public Sub Move_Abs_X2(X2 As Single)
            ' Keeps the width and places the right edge: X1=0, X2=10, Move_Abs_X2(25) gives X1=15,
            ' X2=25.
            Dim dX As Single = (Me.X2 - Me.X1)
            Me.X2 = X2
            Me.X1 = Me.X2 - dX
        End Sub

        Public Sub Move_Abs_Y2(Y2 As Single)
            Dim dY As Single = (Me.Y2 - Me.Y1)
            Me.Y2 = Y2
            Me.Y1 = Me.Y2 - dY
        End Sub

        Public Sub Move_Abs_X1(X1 As Single)
            ' The width is taken before X1 is overwritten; reading it afterwards would use the new
            ' X1.
            Dim dX As Single = (Me.X2 - Me.X1)
            Me.X1 = X1
            Me.X2 = Me.X1 + dX
        End Sub

        Public Sub Move_Abs_Y1(Y1 As Single)
            Dim dY As Single = (Me.Y2 - Me.Y1)
            Me.Y1 = Y1
            Me.Y2 = Me.Y1 + dY
        End Sub

        ''' <summary>
        ''' Scales about the origin, not the centre, so the rectangle moves too: X 2..4 with factor
        ''' 3 becomes 6..12. A negative factor reverses the corner order.
        ''' </summary>
        Public Sub Scale_Bas0(ByVal ScaleFaktor As Single)
            With Me
                .X1 *= ScaleFaktor
                .X2 *= ScaleFaktor
                .Y1 *= ScaleFaktor
                .Y2 *= ScaleFaktor
            End With
        End Sub

        Public Function Clone() As CMyRect
            Return New CMyRect(X1, Y1, X2, Y2)
        End Function

        Public Function To_Rf() As RectangleF
            Return New RectangleF(X1, Y1, dX, dY)
        End Function

        Public Function To_R() As Rectangle
            ' Each of X1, Y1, dX and dY is rounded on its own by CInt (ties go to the even
            ' number). With X1=1.5 and X2=2.4 this gives left 2 and width 1, so the right edge is
            ' 3 while CInt(X2) is 2.
            Return New Rectangle(CInt(X1), CInt(Y1), CInt(dX), CInt(dY))
        End Function
        ''' <summary>
        ''' Pairs X1 with Y1, treating Y1 as the lower edge; the TL and TR getters use Y2 as the
        ''' upper edge.
        ''' </summary>
        Public Function Get_Point_BL() As PointF
            Return New PointF(X1, _Unten_Y1)
        End Function

        Public Function Get_Point_TL() As PointF
            Return New PointF(X1, _Oben_Y2)
        End Function
        Public Function Get_Point_BR() As PointF
            Return New PointF(X2, _Unten_Y1)
        End Function

        Public Function Get_Point_TR() As PointF
            Return New PointF(X2, _Oben_Y2)
        End Function

        Public Function Get_Points_TL_BR() As PointF()
            ' PointF(1) gives two elements: index 0 is (X1,Y2) and index 1 is (X2,Y1).
            Dim res() As PointF = New PointF(1) {}
            res(0) = Get_Point_TL()
            res(1) = Get_Point_BR()
            Return res
        End Function

        ''' <summary>
        ''' The reverse of Get_Points_TL_BR, so a round trip restores all four fields. The array
        ''' needs at least two elements.
        ''' </summary>
        Public Sub From_Points_TL_BR(ByVal TL_BR() As PointF)
            Dim PT_L As PointF = TL_BR(0)
            Dim PB_R As PointF = TL_BR(1)
            Me.X1 = PT_L.X
            Me.Y1 = PB_R.Y
            Me.X2 = PB_R.X
            Me.Y2 = PT_L.Y
        End Sub

        Public Function Get_SizeF() As SizeF
            Return New SizeF(dX, dY)
        End Function

        Public Function Get_Size() As Size
            ' Int is an extension method from the imported libraries.
            Return New Size(dX.Int(), dY.Int())
        End Function

#Region "Spiegeln"

        ''' <summary>
        ''' Maps each y to Y−y, a reflection about Y/2. With Y=10 and 2..5, the result is 8 and 5,
        ''' which Order turns into 5..8.
        ''' </summary>
        Public Sub Spiegle_Y(ByVal Y As Single)
            With Me
                .Y1 = Y - .Y1
                .Y2 = Y - .Y2
                Order(.Y1, .Y2)
            End With
        End Sub

        Public Sub Spiegle_X(ByVal X As Single)
            With Me
                .X1 = X - .X1
                .X2 = X - .X2
                Order(.X1, .X2)
            End With
        End Sub

        ''' <summary>
        ''' Swaps the axes within each corner, transposing the rectangle across the line x=y.
        ''' </summary>
        Public Sub Tauschen_XY()
            With Me
                Tauschen(.X1, .Y1)
                Tauschen(.X2, .Y2)
            End With
        End Sub

#End Region

        ''' <summary>
        ''' True only for a rectangle with positive area; it is false when the corners are reversed
        ''' or the rectangle is collapsed.
        ''' </summary>
        Public Function DX_AND_DY_GT0() As Boolean
            If Me.dX <= 0 Then Return False
            If Me.dY <= 0 Then Return False
            Return True
        End Function

#Region "Drehen"

        ''' <summary>
        ''' Maps each corner (x,y) to (y,−x), then shifts y up by SB_Width. With X 1..3, Y 2..5 and
        ''' SB_Width=10: X becomes 2..5, Y becomes 9 and 7, and Order makes it 7..9. X stays ordered
        ''' only if Y was ordered beforehand.
        ''' </summary>
        Public Sub Drehen90Re(SB_Width As Single)
            Dim Wert As Single = X1
            X1 = Y1
            Y1 = -Wert
            Wert = X2
            X2 = Y2
            Y2 = -Wert

            Y1 += SB_Width
            Y2 += SB_Width
            Order(Y1, Y2)
        End Sub

#End Region

        Public Sub ChangeRel(ByVal dX1 As Single, ByVal dY1 As Single, ByVal dX2 As Single, ByVal dY2 As Single)
            With Me
                .X1 += dX1
                .Y1 += dY1
                .X2 += dX2
                .Y2 += dY2
            End With
        End Sub

        ''' <summary>
        ''' Same edge arithmetic as Offset: a positive dXY shrinks the rectangle on all four sides.
        ''' </summary>
        Public Sub Inflate(ByVal dXY As Single)
            With Me
                .X1 += dXY
                .Y1 += dXY
                .X2 -= dXY
                .Y2 -= dXY
            End With
        End Sub

#Region "GetLine"

        Public ReadOnly Property _Text As String
            Get
                Return "X1Y1 X2Y2: " & X1.F0 & "," & Y1.F0 & "-" & X2.F0 & "," & Y2.F0 & " / " & dX.F0 & "/" & dY.F0
            End Get
        End Property

        ''' <summary>
        ''' Returns the two stored corners as the ends of the diagonal, in their stored order.
        ''' </summary>
        Public Sub Get_Points_FuerLine(ByRef resP1 As PointF, ByRef resP2 As PointF)
            resP1 = New PointF(X1, Y1)
            resP2 = New PointF(X2, Y2)
        End Sub

        ''' <summary>
        ''' Returns a collapsed rectangle along one edge; left, for example, is X1..X1 across
        ''' Y1..Y2. Here top is taken at Y1 and bottom at Y2. For All_Sides no Init runs, so all
        ''' four fields stay 0.
        ''' </summary>
        Public Function Get_Line(ByVal Side As SideEnum) As CMyRect
            Dim res As New CMyRect()
            Select Case Side
                Case SideEnum.left : res.Init(X1, Y1, X1, Y2)
                Case SideEnum.top : res.Init(X1, Y1, X2, Y1)
                Case SideEnum.right : res.Init(X2, Y1, X2, Y2)
                Case SideEnum.bottom : res.Init(X1, Y2, X2, Y2)
                Case SideEnum.All_Sides
            End Select
            Return res
        End Function

        ''' <summary>
        ''' Same edge choice as Get_Line, but as a CLine. For All_Sides the CLine is returned just
        ''' as New built it.
        ''' </summary>
        Public Function Get_LineAsLine(ByVal Side As SideEnum) As CLine
            Dim res As New CLine()
            Select Case Side
                Case SideEnum.left : res.Init(X1, Y1, X1, Y2)
                Case SideEnum.top : res.Init(X1, Y1, X2, Y1)
                Case SideEnum.right : res.Init(X2, Y1, X2, Y2)
                Case SideEnum.bottom : res.Init(X1, Y2, X2, Y2)
                Case SideEnum.All_Sides
            End Select
            Return res
        End Function

#End Region

        Public Overrides Function ToString() As String
            Return X1.F3 & ", " & Y1.F3 & " ; " & X2.F3 & ", " & Y2.F3 & _
                     "  (" & dX.F3 & "x" & dY.F3 & ")"
        End Function

    End Class
End Namespace
