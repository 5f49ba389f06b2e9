Imports galdaTix.Base

Namespace Intern.Tools
	''' <summary>
	''' Every brush and pen is made per call and disposed right after. The Graphics object belongs
	''' to the caller.
	''' </summary>
	Friend Module mTools_Graphics

#Region "Fill"

        ''' <summary>Zeichnet eine gefüllte Fläche als soclid (=Brush)</summary>
        ''' <param name="GR">Graphics-Object</param>
        ''' <param name="Color">Farbe der Fläche</param>
        ''' <param name="R">Zu füllende Fläche</param>
        ''' <param name="DoIt">Wenn false, dann wird nicht gezeichnet</param>
        Public Sub FillRectangle(GR As Graphics, ByVal Color As Color, ByVal R As Rectangle, ByVal DoIt As Boolean)
            ' When DoIt is False nothing is drawn and no brush is created.
            If DoIt = False Then Exit Sub
            Dim D As New SolidBrush(Color)
            GR.FillRectangle(D, R)
            D.Dispose()
        End Sub

#End Region

#Region "Draw"

        ''' <summary>Zeichnet eine Linie mit einem Stift (=Pen)</summary>
        ''' <param name="GR">Graphics-Object</param>
        ''' <param name="Color">Farbe der Linie</param>
        ''' <param name="P1">Punkt 1 / Grafik</param>
        ''' <param name="P2">Punkt 2 / Grafik</param>
        ''' <param name="Width_Pix">Breite der Linie</param>
        Public Sub Draw_Line(GR As Graphics, ByVal P1 As PointF, ByVal P2 As PointF, ByVal Color As Color, ByVal Width_Pix As Integer)
            ' There is no width check here, unlike Draw_Border. GDI+ still draws a width-0 pen as
            ' the thinnest line.
            Dim Stift As New Pen(Color, Width_Pix)
            GR.DrawLine(Stift, P1, P2)
            Stift.Dispose()
        End Sub

#End Region

#Region "Border"

        Public Sub Draw_Border(ByVal GR As Graphics, ByVal R As Rectangle, ByVal Color As Color, ByVal Width_Pix As Integer)
            ' A width below 1 means no border, so 0 hides it.
            If Width_Pix < 1 Then Exit Sub
            Dim Stift As New Pen(Color, Width_Pix)
            ' DrawRectangle's outline covers R.Right and R.Bottom, one pixel beyond the filled
            ' area of R.
            GR.DrawRectangle(Stift, R)
            Stift.Dispose()
        End Sub

        ''' <summary>
        ''' Border must not be Nothing.
        ''' </summary>
        Public Sub Draw_Border(ByVal GR As Graphics, ByVal R As Rectangle, ByVal Border As OptiBorder)
            Draw_Border(GR, R, Border.Color, Border.Width_Px)
        End Sub

#End Region

	End Module
End Namespace
