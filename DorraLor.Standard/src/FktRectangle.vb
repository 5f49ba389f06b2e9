Imports System.Drawing
Public Class FktRectangle

  Public Shared Function GetRectangleFromPointCenter(ByVal Pcenter As Point,
                                               ByVal dWidth As Integer,
                                               ByVal dHeight As Integer) As Rectangle
    ' CInt uses banker's rounding, so 5/2 = 2.5 becomes 2 and 7/2 = 3.5 becomes 4. For example, a
    ' width of 7 around X=10 starts at 6, while a width of 5 starts at 8.
    Dim dxhalf As Integer = CInt(dWidth / 2)
    Dim dyhalf As Integer = CInt(dHeight / 2)

    Return New Rectangle(Pcenter.X - dxhalf, Pcenter.Y - dyhalf, dWidth, dHeight)
  End Function
End Class
