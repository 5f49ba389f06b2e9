Imports System.Drawing

Namespace Units
''' <summary>
''' The DPI that GraphicsUnitConverter uses for pixels; set it before converting.
''' </summary>
Public Class GraphicsDpi

    Public Shared Property Dpi As Single = 96

    Public Shared Sub SetGraphicsDpi(Dpi As Single)
        GraphicsDpi.Dpi = Dpi
    End Sub

    Public Shared Sub SetGraphicsDpi(Graphics As Graphics)
        GraphicsDpi.Dpi = Graphics.DpiX
    End Sub

End Class
End Namespace
