Imports System.Drawing

Namespace Units
''' <summary>Ex: Schriften mit anderen Units bemessen! Je nach Format 
''' 1,5cm breit xy MM hoch -> dann diese umrechnen und als Font.SizeInPoints verwenden => 
''' </summary>
Public Class FontUnitConverter

    ''' <summary> Berechnet wie groß, ein Font normalerweise ist! Je nach Anzahl DPi
    ''' Gib als Convert Funktion: Result.SizeMM oder Result.SizePoint an
    ''' um die Größe zu erhalten!</summary>
    Public Shared Function MeasureString(GR As Graphics, Text As String, Font As Font,
                                         BreitePix As Integer) _
            As cFontSizeResult
        ' GenericTypographic measures without the extra padding of the default format. Results are
        ' in the page unit of GR, so they are pixels only when GR.PageUnit is Pixel.
        Dim sf As StringFormat = StringFormat.GenericTypographic

        Dim myfontSizeResult As New cFontSizeResult
        myfontSizeResult.Font = Font

        myfontSizeResult.SizePixel = GR.MeasureString(Text, Font, BreitePix, sf)

        Return myfontSizeResult
    End Function

    ''' <summary>Berechnet wie groß, ein Font normalerweise ist! Je nach Anzahl Dpi
    ''' Gib als Convert Funktion: Result.SizeMM oder Result.SizePoint an</summary>
    Public Shared Function MeasureString(GR As Graphics, Text As String, Font As Font) _
                                       As cFontSizeResult

        '''Funktion nochmals aufrufen ohne Breite zu beschränken!
        Return MeasureString(GR, Text, Font, Integer.MaxValue)

    End Function


    ''' <summary>Berechnet eine passende Font, ins eine bestimmte Größe. BreiteTest ist die Größe von der aus der der Font zurückgerechnet wird</summary>
    Public Shared Function Hole_Passende_Font_Fuer_Breite1(GR As Graphics, BreitePix As Integer, Text As String,
                                         Font_Std As Font, Text_Start_Hoehe_Points As Double,
                                         MindestGroesse_in_Points As Double, SchrittVerkleinern_Points As Double) As cFontSizeResult

        ' The height is unlimited, so only the width can reject a size, and rotation is not tried.
        Dim BreiteHoehe_Test As New Size(BreitePix, Integer.MaxValue)
        Dim myFontResult_Gedreht As cFontSizeResultRotate =
                             FontUnitConverter.Hole_Passende_Font_Fuer_Size(GR, BreiteHoehe_Test,
                                                              Text, Font_Std,
                                                              Text_Start_Hoehe_Points,
                                                              MindestGroesse_in_Points,
                                                              SchrittVerkleinern_Points, False)

        Dim myFontResult As New cFontSizeResult
        ' IsOK here is the field the search sets only on a fit. Font is set even when nothing
        ' fits, so the result stays empty then.
        If myFontResult_Gedreht.IsOK Then
            myFontResult.Font = myFontResult_Gedreht.Font
            myFontResult.SizePixel = myFontResult_Gedreht.SizePixel
        End If
        Return myFontResult
    End Function

    ''' <summary>Berechnet eine passende Font, ins eine bestimmte Größe. BreiteTest ist die Größe von der aus der der Font zurückgerechnet wird</summary>
    Public Shared Function Hole_Passende_Font_Fuer_Size(GR As Graphics, Size_Pixel As Size,
                                         Text As String, Font_Std As Font, Text_Start_Hoehe_Points As Double,
                                         MindestGroesse_in_Points As Double, SchrittVerkleinern_Points As Double,
                                         AuchDrehen As Boolean) As cFontSizeResultRotate

        Dim myFontSizeResult As New cFontSizeResultRotate
        myFontSizeResult.Font = Font_Std

        ' Values below 1 mean starting at the size of Font_Std in points.
        If Text_Start_Hoehe_Points < 1 Then
            Text_Start_Hoehe_Points = Font_Std.SizeInPoints
        End If

        Dim Text_Start_Point As Double
        Text_Start_Point = Text_Start_Hoehe_Points

        Dim BreiteHoeheText_Pixel_Vorgabe = Size_Pixel

        ' With reads myFontSizeResult.Font only once, so Name, Style and Unit always come from
        ' Font_Std, not from the font made in each pass.
        With myFontSizeResult.Font
' CInt rounds the size, so 10.5 becomes 10 and steps below 1 can test one size twice. The number
' is read in the unit of Font_Std, so it means points only when that unit is Point.
CheckNext:
            'Setzte Font auf Start-Font von oben
            If myFontSizeResult.Font IsNot Font_Std Then myFontSizeResult.Font.Dispose()
            myFontSizeResult.Font = New Font(.Name, CInt(Text_Start_Point), .Style, .Unit)
            Dim myRes As cFontSizeResult
            myRes = MeasureString(GR, Text, myFontSizeResult.Font)
            myFontSizeResult.SizePixel = myRes.SizePixel

            If Size1_KlGl_Size2(myFontSizeResult.SizePixel, BreiteHoeheText_Pixel_Vorgabe) Then
                myFontSizeResult.IsOK = True
                GoTo Ende
            End If

            ' Rotated means width and height are swapped, as for text turned 90 degrees.
            If AuchDrehen Then
                myFontSizeResult.SizePixelGedreht = New SizeF(myFontSizeResult.SizePixel.Height, myFontSizeResult.SizePixel.Width)

                If Size1_KlGl_Size2(myFontSizeResult.SizePixelGedreht, BreiteHoeheText_Pixel_Vorgabe) Then
                    'TEST, ob ROTIEREN geht:
                    myFontSizeResult.IstGedreht = True
                    myFontSizeResult.IsOK = True
                    GoTo Ende
                End If
            End If

            '''Schrift verkleinern und probieren, ob es geht...            
            Text_Start_Point -= SchrittVerkleinern_Points
            ' Example: start 12, step 2 and minimum 6 try 12, 10, 8 and 6. The step must be above
            ' zero, or a size that never fits loops forever. If nothing fits, IsOK stays False and
            ' Font holds the last font tried.
            If Text_Start_Point >= MindestGroesse_in_Points Then
                GoTo CheckNext
            End If

        End With

Ende:

        Return myFontSizeResult
    End Function

    ''' <summary>
    ''' True when S1 fits inside S2 on both axes. An equal size counts as fitting.
    ''' </summary>
    Private Shared Function Size1_KlGl_Size2(S1 As Size, S2 As Size) As Boolean
        If S1.Width > S2.Width Then Return False
        If S1.Height > S2.Height Then Return False
        Return True
    End Function

    Private Shared Function Size1_KlGl_Size2(S1 As SizeF, S2 As SizeF) As Boolean
        If S1.Width > S2.Width Then Return False
        If S1.Height > S2.Height Then Return False
        Return True
    End Function

    Public Shared Function GetFontSize(SizeF_Pixel As SizeF, toUnit As GraphicsUnit) As SizeF
        Return GraphicsUnitConverter.Convert_GraphicsUnit(SizeF_Pixel, GraphicsUnit.Pixel, toUnit)
    End Function

    Public Shared Function GetFontSizeMM(SizeF As SizeF) As SizeF

        Return GetFontSize(SizeF, GraphicsUnit.Millimeter)
    End Function

End Class
End Namespace
