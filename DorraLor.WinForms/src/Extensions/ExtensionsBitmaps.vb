Imports System.Drawing
Imports System.Runtime.CompilerServices


Namespace Extensions


Public Module ExtensionsBitmaps

    <Extension()>
    Public Function ToIcon(Cbitmap As Bitmap) As Icon
        ' The returned Icon is a copy with its own handle; iconHandle is released here.
        Dim iconHandle As IntPtr = Cbitmap.GetHicon()
        Dim I As Icon
        Try
            I = CType(Icon.FromHandle(iconHandle).Clone(), Icon)
        Finally
            DestroyIcon(iconHandle)
        End Try
        Return I
    End Function

    Private Declare Function DestroyIcon Lib "user32.dll" (hIcon As IntPtr) As Boolean
End Module

End Namespace
