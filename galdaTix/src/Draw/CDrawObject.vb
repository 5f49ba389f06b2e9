' Base type for drawable shapes whose subclasses render themselves either onto a GDI+ Graphics or
' as named controls inside a DevExpress XRPanel. It holds the Flag, colour and dash settings they
' all share. Its protected properties turn millimetre geometry into pixels for a given dpi, always
' setting that dpi on Units.GraphicsDpi immediately before the conversion that reads it.
Imports DorraLor

Namespace Draw
Public MustInherit Class CDrawObject
    Public Flag As Flag
    Public Color As Color
    Public DashStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
    Public DashPattern() As Single = Nothing
    Public MustOverride Sub To_Graphics(Graphics As Graphics)
    Public MustOverride Sub To_XRPanel(XRPanel As DevExpress.XtraReports.UI.XRPanel, ControlName As String)
    ''' <summary>
    ''' Default property, so a subclass can write Me(dpi, point) instead of naming Ppix.
    ''' </summary>
    Default Protected ReadOnly Property Ppix(dpi As Single, Pmm As PointF) As PointF
        Get
            Units.GraphicsDpi.SetGraphicsDpi(dpi)
            Return Units.GraphicsUnitConverter.Convert_GraphicsUnit(Pmm, GraphicsUnit.Millimeter, GraphicsUnit.Pixel)
        End Get

    End Property

    ''' <summary>
    ''' The same conversion as Ppix, under the name the drawing objects call.
    ''' </summary>
    Protected ReadOnly Property Pix(dpi As Single, Pmm As PointF) As PointF
        Get
            Return Ppix(dpi, Pmm)
        End Get
    End Property

    Protected ReadOnly Property Rpix(dpi As Single, Rmm As RectangleF) As RectangleF
        Get
            Units.GraphicsDpi.SetGraphicsDpi(dpi)
            Return Units.GraphicsUnitConverter.Convert_GraphicsUnit(Rmm, GraphicsUnit.Millimeter, GraphicsUnit.Pixel)
        End Get
    End Property

    Protected ReadOnly Property PsPix(dpi As Single, PsMM() As PointF) As PointF()
        Get
            Units.GraphicsDpi.SetGraphicsDpi(dpi)
            Return Units.GraphicsUnitConverter.Convert_GraphicsUnit(PsMM, GraphicsUnit.Millimeter, GraphicsUnit.Pixel)
        End Get
    End Property
End Class
End Namespace
