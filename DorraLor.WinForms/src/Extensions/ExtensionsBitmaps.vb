Imports System.Drawing
Imports System.Runtime.CompilerServices


Namespace Extensions


Public Module ExtensionsBitmaps

    <Extension()>
    Public Function ToIcon(Cbitmap As Bitmap) As Icon
        ' The Icon does not own iconHandle; disposing the Icon does not release the handle.
        Dim iconHandle As IntPtr = Cbitmap.GetHicon()
        Dim I As Icon = Icon.FromHandle(iconHandle)
        Return I
    End Function
End Module

End Namespace
