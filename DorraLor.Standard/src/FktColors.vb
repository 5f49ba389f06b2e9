Imports System.Drawing
Public Class FktColors

  Public Shared Function Invers(ByVal Color As System.Drawing.Color) As System.Drawing.Color
    ' ToArgb keeps alpha in the top byte, and the Xor with 16777215 flips only the low 24 RGB
    ' bits. For example, opaque red FFFF0000 becomes FF00FFFF, which is cyan.
    Return System.Drawing.Color.FromArgb(Color.ToArgb Xor 16777215)

  End Function
  ''' <summary>
  ''' Inverts each channel separately while keeping alpha, giving the same result as Invers. For
  ''' example, an R value of 200 becomes 55.
  ''' </summary>
  Public Shared Function Color_Invers(ByVal Color As Color) As Color
    Dim A = Color.A
    Dim R = 255 Xor Color.R
    Dim G = 255 Xor Color.G
    Dim B = 255 Xor Color.B
    Return System.Drawing.Color.FromArgb(A,
                                         R, G, B)
  End Function
  ''' <summary>
  ''' Packs red into the low byte, green into the next byte and blue into the third, and drops
  ''' alpha. For example, R=255, G=128, B=0 gives 255 + 32768 = 33023. With Invers set, each channel
  ''' is replaced by 255 minus its value before packing.
  ''' </summary>
  Public Shared Function Color_API(ByVal Color As Color, ByVal Invers As Boolean) As Integer
    Dim Farbe As Integer
    If Invers Then
      Farbe = (255 Xor Color.R) + (255 Xor Color.G) * 256 + (255 Xor Color.B) * 65536

    Else
      Farbe = CInt(Color.R) + CInt(Color.G) * 256 + CInt(Color.B) * 65536

    End If
    Return Farbe
  End Function
  Public Shared Function Hole_ZufallsFarbe_RGB(Optional ByVal RotFrom As Byte = 0, Optional ByVal RotTo As Byte = 255,
                                               Optional ByVal GruenFrom As Byte = 0, Optional ByVal GruenTo As Byte = 255,
                                               Optional ByVal BlauFrom As Byte = 0,
                                               Optional ByVal BlauTo As Byte = 255) As System.Drawing.Color
    Dim r = FktZahlen.Zufallszahl(RotFrom, RotTo)
    Dim g = FktZahlen.Zufallszahl(GruenFrom, GruenTo)
    Dim b = FktZahlen.Zufallszahl(BlauFrom, BlauTo)
    ' The three-argument FromArgb always produces an opaque color, with alpha 255.
    Return System.Drawing.Color.FromArgb(r, g, b)
  End Function

  Public Shared Function Hole_Color_an_ScreenPoint(ByVal Pscreen As Point) As System.Drawing.Color

    Dim h As Size
    h = New Size(1, 1)

    Dim b As Bitmap = New Bitmap(h.Width, h.Height, _
                                 Imaging.PixelFormat.Format32bppArgb)
    Dim g As Graphics = Graphics.FromImage(b)
    ' Copies the single screen pixel at Pscreen into the 1x1 bitmap, which is then read back with
    ' GetPixel.
    g.CopyFromScreen(Pscreen, New Point(0, 0), h, CopyPixelOperation.SourceCopy)
    Hole_Color_an_ScreenPoint = b.GetPixel(0, 0)
    g.Dispose()
    b.Dispose()

  End Function
  Public Shared Function RemoveAlhpa(ByVal Color As System.Drawing.Color) As System.Drawing.Color
    ' Forces alpha to 255 and keeps the RGB values.
    Return System.Drawing.Color.FromArgb(255, CInt(Color.R), CInt(Color.G), CInt(Color.B))
  End Function
End Class
