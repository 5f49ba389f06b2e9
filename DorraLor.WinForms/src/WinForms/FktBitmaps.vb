Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Namespace WinForms
Public Class FktBitmaps

  ''' <summary>
  ''' A cursor showing the bitmap with its hotspot at Hotspot. Built as a .cur image in memory (one
  ''' 32-bit image) and read by the Cursor(Stream) constructor, so no user32 call is needed.
  ''' </summary>
  Public Shared Function CreateCursorFromBMP(Bmp As Bitmap, Hotspot As Point) As Cursor
    Dim w = Bmp.Width, h = Bmp.Height
    Dim AndStride = ((w + 31) \ 32) * 4
    Dim ImageSize = 40 + w * h * 4 + AndStride * h
    Dim ms As New MemoryStream
    Dim bw As New BinaryWriter(ms)
    ' ICONDIR (type 2 = cursor) and one entry with the hotspot
    bw.Write(0US) : bw.Write(2US) : bw.Write(1US)
    bw.Write(CByte(w And 255)) : bw.Write(CByte(h And 255)) : bw.Write(CByte(0)) : bw.Write(CByte(0))
    bw.Write(CUShort(Hotspot.X)) : bw.Write(CUShort(Hotspot.Y))
    bw.Write(ImageSize) : bw.Write(22)
    ' BITMAPINFOHEADER (height counts the colour and the mask rows)
    bw.Write(40) : bw.Write(w) : bw.Write(h * 2) : bw.Write(1US) : bw.Write(32US)
    bw.Write(0) : bw.Write(ImageSize - 40) : bw.Write(0) : bw.Write(0) : bw.Write(0) : bw.Write(0)
    ' colour rows bottom-up (BGRA), then an empty AND mask (transparency comes from alpha)
    For y = h - 1 To 0 Step -1
      For x = 0 To w - 1
        Dim c = Bmp.GetPixel(x, y)
        bw.Write(c.B) : bw.Write(c.G) : bw.Write(c.R) : bw.Write(c.A)
      Next
    Next
    bw.Write(New Byte(AndStride * h - 1) {})
    bw.Flush()
    ms.Position = 0
    Return New Cursor(ms)
  End Function

End Class
End Namespace
