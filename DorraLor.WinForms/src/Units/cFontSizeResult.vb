' Result of a text measurement: the font used and the measured pixel size, with millimetre and
' point sizes converted from it on each read.
Imports DorraLor.Units
Imports System.Drawing

Namespace Units
Public Class cFontSizeResult
    Public Font As Font
    Public SizePixel As SizeF

    Public ReadOnly Property SizeMM As SizeF
        Get
            Return FontUnitConverter.GetFontSize(SizePixel, GraphicsUnit.Millimeter)
        End Get
    End Property

    Public ReadOnly Property SizePoints As SizeF
        Get
            Return FontUnitConverter.GetFontSize(SizePixel, GraphicsUnit.Point)
        End Get
    End Property


    ''' <summary>
    ''' Only tells whether a font was set.
    ''' </summary>
    Public ReadOnly Property IsOK As Boolean
        Get
            Return Font IsNot Nothing
        End Get
    End Property
End Class
End Namespace
