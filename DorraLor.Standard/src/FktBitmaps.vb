Imports System.Drawing
Imports System.Runtime.InteropServices


Public Class FktBitmaps

    ''' <summary>
    ''' Scales the image to a Size-by-Size bitmap, gets an unmanaged icon handle from it, and
    ''' returns a clone of the icon made from that handle, so the result does not depend on the
    ''' handle destroyed in Finally.
    ''' </summary>
    Public Shared Function Image_To_Icon(Image As Image, Optional Size As Integer = 16) As Icon
        Dim ICN As System.Drawing.Icon
        Using MBMP As New Bitmap(Image, Size, Size)
            Dim HIcon As IntPtr = MBMP.GetHicon()
            Try
                Using TMP As System.Drawing.Icon = System.Drawing.Icon.FromHandle(HIcon)
                    ICN = CType(TMP.Clone(), System.Drawing.Icon)
                End Using
            Finally
                ' The Icon built with FromHandle does not release this handle, so it is destroyed
                ' here on every path, including when cloning throws.
                DestroyIcon(HIcon)
            End Try
        End Using
        Return ICN
    End Function

    ''' <summary>
    ''' Matching ignores case, so "jpeg" and "JPG" both give Jpeg; ".png" with its dot does not
    ''' match, and any unknown extension gives Nothing.
    ''' </summary>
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

    ''' <summary>
    ''' Sequential layout keeps the fields in declared order, matching the native ICONINFO layout
    ''' for the by-reference calls.
    ''' </summary>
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
    Private Declare Function DestroyIcon Lib "user32.dll" (hIcon As IntPtr) As Boolean

#End Region

End Class
