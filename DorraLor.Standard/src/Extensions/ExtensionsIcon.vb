' Icon extensions that delegate size selection to FktIcons.GetIconWithSize and optionally convert
' the chosen icon to a Bitmap.
#Region " Imports "

Imports System.Runtime.CompilerServices
Imports System.Drawing

#End Region 'Imports

Namespace Extensions

    Public Module ExtensionsIcon

#Region " GetIconWithSize , GetBitmapWithSize "

        <Extension()>
        Public Function GetIconWithSize(MultiImageIcon As Icon, Size As Integer) As Icon
            Return FktIcons.GetIconWithSize(MultiImageIcon, Size)
        End Function

        <Extension()>
        Public Function GetBitmapWithSize(MultiImageIcon As Icon, Size As Integer) As Bitmap
            ' The ?. operator passes a Nothing icon result through as a Nothing Bitmap instead of
            ' throwing.
            Return FktIcons.GetIconWithSize(MultiImageIcon, Size)?.ToBitmap
        End Function


#End Region 'GetIconWithSize , GetBitmapWithSize

    End Module

End Namespace
