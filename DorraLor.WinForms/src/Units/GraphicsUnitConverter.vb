Imports System.Drawing

Namespace Units
''' <summary>
''' Converts between graphics units; pixels are taken at GraphicsDpi.Dpi.
''' </summary>
Public Class GraphicsUnitConverter

    ''' <summary>
    ''' Each unit is given as units per inch. Pixel and every other unit not listed take
    ''' GraphicsDpi.Dpi, which is read at the moment of the call rather than stored.
    ''' </summary>
    Private Shared Function UnitsPerInch(Unit As GraphicsUnit) As Single
        Select Case Unit
            Case GraphicsUnit.Inch : Return 1
            Case GraphicsUnit.Point : Return 72
            Case GraphicsUnit.Document : Return 300
            Case GraphicsUnit.Millimeter : Return 25.4F
            Case Else : Return GraphicsDpi.Dpi
        End Select
    End Function

    ''' <summary>
    ''' Hundredths of an inch count 100 per inch, and tenths of a millimetre count 254. Any other
    ''' value falls back to the pixel DPI.
    ''' </summary>
    Private Shared Function UnitsPerInch(Unit As En.ReportUnit) As Single
        Select Case Unit
            Case En.ReportUnit.HundredthsOfAnInch : Return 100
            Case En.ReportUnit.TenthsOfAMillimeter : Return 254
            Case Else : Return GraphicsDpi.Dpi
        End Select
    End Function

    ''' <summary>
    ''' Scales through inches: Value * to-units-per-inch / from-units-per-inch. For example, 10 mm
    ''' to Pixel at 96 dpi gives 10 * 96 / 25.4 ≈ 37.8.
    ''' </summary>
    Public Shared Function Convert_GraphicsUnit(Value As Single, FromUnit As GraphicsUnit, ToUnit As GraphicsUnit) As Single
        Return Value * UnitsPerInch(ToUnit) / UnitsPerInch(FromUnit)
    End Function

    Public Shared Function Convert_GraphicsUnit(Value As SizeF, FromUnit As GraphicsUnit, ToUnit As GraphicsUnit) As SizeF
        ' The factor is computed once, so width and height are scaled alike.
        Dim F As Single = UnitsPerInch(ToUnit) / UnitsPerInch(FromUnit)
        Return New SizeF(Value.Width * F, Value.Height * F)
    End Function

    Public Shared Function Convert_GraphicsUnit(Value As PointF, FromUnit As GraphicsUnit, ToUnit As GraphicsUnit) As PointF
        Dim F As Single = UnitsPerInch(ToUnit) / UnitsPerInch(FromUnit)
        Return New PointF(Value.X * F, Value.Y * F)
    End Function

    Public Shared Function Convert_GraphicsUnit(Value As RectangleF, FromUnit As GraphicsUnit, ToUnit As GraphicsUnit) As RectangleF
        ' Location and size are converted separately with the same factor, so the rectangle keeps
        ' its proportions.
        Return New RectangleF(Convert_GraphicsUnit(Value.Location, FromUnit, ToUnit), Convert_GraphicsUnit(Value.Size, FromUnit, ToUnit))
    End Function

    Public Shared Function Convert_GraphicsUnit(Value As PointF(), FromUnit As GraphicsUnit, ToUnit As GraphicsUnit) As PointF()
        ' Each point is converted on its own, and an empty array gives an empty array.
        Return Value.Select(Function(P) Convert_GraphicsUnit(P, FromUnit, ToUnit)).ToArray
    End Function

    ''' <summary>
    ''' Converts a report unit into a graphics unit. For example, 850 hundredths of an inch to
    ''' Millimeter gives 850 * 25.4 / 100 = 215.9.
    ''' </summary>
    Public Shared Function Convert_ReportUnit(Value As SizeF, FromUnit As En.ReportUnit, ToUnit As GraphicsUnit) As SizeF
        Dim F As Single = UnitsPerInch(ToUnit) / UnitsPerInch(FromUnit)
        Return New SizeF(Value.Width * F, Value.Height * F)
    End Function

    Public Shared Function MMToPixel(Value As Single) As Single
        Return Convert_GraphicsUnit(Value, GraphicsUnit.Millimeter, GraphicsUnit.Pixel)
    End Function

    Public Shared Function MMToPixel(Value As SizeF) As SizeF
        Return Convert_GraphicsUnit(Value, GraphicsUnit.Millimeter, GraphicsUnit.Pixel)
    End Function

    ''' <summary>
    ''' The result depends on the current DPI. At 96 dpi, 96 pixels give 25.4 mm.
    ''' </summary>
    Public Shared Function PixelToMM(Value As RectangleF) As RectangleF
        Return Convert_GraphicsUnit(Value, GraphicsUnit.Pixel, GraphicsUnit.Millimeter)
    End Function

End Class
End Namespace
