Imports System.Drawing
Imports System.Runtime.InteropServices


Public Class FktBitmaps

    Public Shared Function Image_To_Icon(Image As Image, Optional Size As Integer = 16) As Icon
        Dim MBMP As New Bitmap(Image, Size, Size)
        Dim ICN As System.Drawing.Icon
        ICN = System.Drawing.Icon.FromHandle(MBMP.GetHicon())
        Return ICN
    End Function

    Public Shared Function Hole_ImageFormat_Fuer_Endung(Endung As String) As Imaging.ImageFormat
        Select Case Endung.ToUpper
            Case "PNG" : Return System.Drawing.Imaging.ImageFormat.Png
            Case "BMP" : Return System.Drawing.Imaging.ImageFormat.Bmp
            Case "GIF" : Return System.Drawing.Imaging.ImageFormat.Gif
            Case "JPG", "JPEG" : Return System.Drawing.Imaging.ImageFormat.Jpeg
        End Select
        Return Nothing
    End Function

#Region "Icon - CreateTransparentBitmap"

    <StructLayout(LayoutKind.Sequential)>
    Public Structure IconInfo
        Public fIcon As Boolean
        Public xHotspot As Integer
        Public yHotspot As Integer
        Public hbmMask As IntPtr
        Public hbmColor As IntPtr
    End Structure
    Private Declare Function GetIconInfo Lib "user32.dll" (hIcon As IntPtr, ByRef pIconInfo As IconInfo) As Boolean
    Private Declare Function CreateIconIndirect Lib "user32.dll" (ByRef icon As IconInfo) As IntPtr

#End Region

End Class
