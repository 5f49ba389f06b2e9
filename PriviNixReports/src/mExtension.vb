' Holds unit-conversion factors and small helpers that the report controls use to convert and
' scale drawing values. Each conversion is a plain multiplication by one of the constants.
Imports System.Drawing

Module mExtension


    Public Const Convert_MM_to_Pix As Double = 3.77952383
    Public Const Convert_PIX_to_MM As Double = 0.264583594
    Public Const Convert_Pix_MM10 As Double = 2.64583594

    Public Const Convert_MM_To_100Inch As Double = 3.93700787402 '100Inch=1'''=2,54cm
    Public Const Convert_Point_To_Pixel As Double = 1.3333333333333333
    Public Const Convert_Pixel_To_Point As Double = 0.75
    Public Const Convert_Zoll_To_Inch As Double = 1.03700787402
    Public Const Convert_Inch_To_Zoll As Double = 0.964312832
    Public Const Convert_Doc_To_Zoll As Double = 1 / 300      ' (300 px/zoll)
    Public Const Convert_Zoll_To_Doc As Double = 300  ' (300 px/zoll)
    Public Const Convert_Inch_To_MM As Double = 25.4
    Public Const Convert_Doc_To_Pix As Double = 0.331842192



    ''' <summary>
    ''' Replaces each occurrence of the marker, $$ by default and matched case-insensitively, with a
    ''' CRLF line break; for example, A$$B becomes two lines.
    ''' </summary>
    Public Function NL_RPL(Value As String, Optional WertFuer_NewLine As String = "$$") As String
        Return DorraLor.Extensions.ExtensionsString.Rpl(Value, WertFuer_NewLine, vbCrLf, StringComparison.OrdinalIgnoreCase)
    End Function


    ''' <summary>
    ''' Returns Value times Convert_MM_to_Pix; for example, 10 mm gives about 37.8 pixels.
    ''' </summary>
    Public Function MM_To_Pix(Value As Double) As Double
        Dim Ret = Value / Convert_Zoll_To_Doc
        Ret = Value * Convert_MM_to_Pix
        Return Ret

    End Function
    ''' <summary>
    ''' For example, 100 pixels give about 26.46 mm.
    ''' </summary>
    Public Function Pix_To_MM(Value As Double) As Double
        Return Value * Convert_PIX_to_MM
    End Function
    Public Function Point_To_Pix(Value As Double) As Double
        Return Value * Convert_Point_To_Pixel
    End Function
    Public Function DOC_To_Pix(Value As Double) As Double
        Return Value * Convert_Doc_To_Pix
    End Function

    ''' <summary>
    ''' Location and size are both multiplied by Fak; for example, (10, 20, 30, 40) scaled by 0.5
    ''' becomes (5, 10, 15, 20).
    ''' </summary>
    Public Function Scale(Value As RectangleF, Fak As Double) As RectangleF
        Return New RectangleF(Scale(Value.Location, Fak), Scale(Value.Size, Fak))

    End Function

    Public Function Scale(Value As PointF, Fak As Double) As PointF
        Return New PointF(Value.X * Fak, Value.Y * Fak)
    End Function

    Public Function Scale(Value As SizeF, Fak As Double) As SizeF
        Return New SizeF(Value.Width * Fak, Value.Height * Fak)
    End Function

End Module
