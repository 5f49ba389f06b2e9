' Measurement result that also holds a rotated size and its own fit flag.
Imports DorraLor.Units
Imports System.Drawing

Namespace Units
Public Class cFontSizeResultRotate
    Inherits cFontSizeResult

    Public IstGedreht As Boolean = False
    ''' <summary>
    ''' This field hides the base IsOK property, so through this type it is the fit flag, while
    ''' through a cFontSizeResult reference IsOK reads Font IsNot Nothing.
    ''' </summary>
    Public IsOK As Boolean = False
    Public SizePixelGedreht As SizeF

    ''' <summary>
    ''' Gives the rotated millimetre size when IstGedreht is set.
    ''' </summary>
    Public ReadOnly Property SizeReal_MM As SizeF
        Get
            If IstGedreht Then
                Return SizeMMGedreht
            End If

            Return SizeMM
        End Get
    End Property

    Public ReadOnly Property SizeMMGedreht As SizeF
        Get
            Return FontUnitConverter.GetFontSize(SizePixelGedreht, GraphicsUnit.Millimeter)
        End Get
    End Property
End Class
End Namespace
