' Extension helpers for size and point arithmetic, unit conversion, rounding, number formatting
' and conversion to CMyRect. Conversion constants assume 96 pixels per inch and 72 points per
' inch. Most helpers return a new value and leave the input unchanged; the Sub overload of Add
' changes its argument in place.
Imports System.Drawing.Drawing2D
Imports DorraLor.Extensions
Imports RensaBex.OptiObjects
Imports galdaTix.Intern.Geo

Public Module mExtensions

    <System.Runtime.CompilerServices.Extension()> _
        Public Function Drehen(Value As Size) As Size
        Return New Size(Value.Height, Value.Width)
    End Function

    <System.Runtime.CompilerServices.Extension()> _
        Public Function Drehen(Value As SizeF) As SizeF
        Return New SizeF(Value.Height, Value.Width)
    End Function

    <System.Runtime.CompilerServices.Extension()> _
      Public Function Move(Value As PointF, dX As Single, dY As Single) As PointF
        Return New PointF(Value.X + dX, Value.Y + dY)
    End Function

    <System.Runtime.CompilerServices.Extension()> _
        Public Sub Add(ByRef Value As SizeF, dX As Single, dY As Single)
        Value.Width += dX
        Value.Height += dY
    End Sub


    <System.Runtime.CompilerServices.Extension()> _
    Public Function Color(Value As Integer) As Color
        Return System.Drawing.Color.FromArgb(Value)
    End Function


    ''' <summary>
    ''' MM to pixel is 96/25.4, and PIX_to_MM is its reciprocal; Pix_MM10 is ten times that
    ''' reciprocal.
    ''' </summary>
    Public Const Convert_MM_to_Pix = 3.77952383
    Public Const Convert_PIX_to_MM = 0.264583594
    Public Const Convert_Pix_MM10 = 2.64583594

    ''' <summary>
    ''' 100/25.4, hundredths of an inch per millimetre.
    ''' </summary>
    Public Const Convert_MM_To_100Ichn = 3.93700787402

    Public Const Convert_Point_To_Pixel = 1.3333333333333333  ' point = pixel / 0.75
    Public Const Convert_Pixel_To_Point = 0.75  ' pixel = point / 0.75
    ''' <summary>Wegen Eingabe in InDesign als Twip</summary>
    Public Const Convert_MM_to_TWIP As Double = 56.692913386  ' 1440/25.4

    <System.Runtime.CompilerServices.Extension()> _
        Public Function Point_To_Pix(Value As Double) As Double
        ' 12 points becomes 16 pixels.
        Point_To_Pix = Value * Convert_Point_To_Pixel
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function F0(Value As Double) As String
        ' Strings.Format with "0" prints a whole number with no decimals, and the "0.0" and
        ' "0.000" variants below use the current culture's decimal separator.
        Return Format(Value, "0")
    End Function

    <System.Runtime.CompilerServices.Extension> _
    Public Function F0(Value As Single) As String
        Return Format(Value, "0")
    End Function


    <System.Runtime.CompilerServices.Extension()> _
        Public Function F1(Value As Double) As String
        Return Format(Value, "0.0")
    End Function

    <System.Runtime.CompilerServices.Extension()> _
        Public Function F3(Value As Single) As String
        Return Format(Value, "0.000")
    End Function


    <System.Runtime.CompilerServices.Extension()> _
    Public Function R1(Value As Double) As Double
        ' Math.Round with no mode rounds exact midpoints to even, so Math.Round(2.5, 0) gives 2
        ' and Math.Round(3.5, 0) gives 4, which also shapes the Int overloads.
        Return Math.Round(Value, 1)
    End Function

    <System.Runtime.CompilerServices.Extension()> _
       Public Function R2(Value As Double) As Double
        Return Math.Round(Value, 2)
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function Int(Value As Double) As Integer
        Return Math.Round(Value, 0).ToInt
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function Int(Value As Single) As Integer
        ' The Single is widened to Double before rounding.
        Return Math.Round(Value, 0).ToInt
    End Function

    <System.Runtime.CompilerServices.Extension()> _
        Public Function ToBogenmass(Value As Double) As Double
        ' Degrees to radians, so 180 becomes Math.PI; Grad_to_Bog is identical.
        Return Value * Math.PI / 180
    End Function

    <System.Runtime.CompilerServices.Extension()> _
   Public Function ToR(Value As RectangleF) As Rectangle
        ' Each field is rounded separately, so RectangleF(0.5, 0, 0.5, 1) gives X 0 and Width 0
        ' even though its right edge lies at 1.
        Return New Rectangle(Int(Value.X), Int(Value.Y), Int(Value.Width), Int(Value.Height))
    End Function


    <System.Runtime.CompilerServices.Extension()> _
  Public Function ToMyRect(Value As RensaBex.OptiObjects.Position) As CMyRect
        Dim res As New CMyRect
        ' All three overloads pass coordinates to Init in the order left, bottom, right, top.
        res.Init(Value.Left.ToSingle, Value.Bottom.ToSingle, Value.Right.ToSingle, Value.Top.ToSingle)
        Return res
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToMyRect_Scaled(Value As RensaBex.OptiObjects.Position) As CMyRect
        Dim res As New CMyRect
        ' Reads the scaled coordinates of the position instead of the raw ones.
        res.Init(Value.Left_Scaled.ToSingle, Value.Bottom_Scaled.ToSingle, Value.Right_Scaled.ToSingle, Value.Top_Scaled.ToSingle)
        Return res
    End Function

    <System.Runtime.CompilerServices.Extension()> _
  Public Function ToMyRect(Value As RectangleF) As CMyRect
        Dim res As New CMyRect
        ' For a RectangleF, Top is Y and Bottom is Y + Height, so Bottom is not below Top for any
        ' non-negative height.
        res.Init(Value.Left, Value.Bottom, Value.Right, Value.Top)
        Return res
    End Function


    <System.Runtime.CompilerServices.Extension()> _
    Public Function Trans(Value As SizeF) As SizeF
        Return New SizeF(Value.Height, Value.Width)
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function Grad_to_Bog(Value As Double) As Double
        Return Value * Math.PI / 180
    End Function

    '''<summary>kein Int Type Value wegen -0</summary>
    <System.Runtime.CompilerServices.Extension()> _
       Public Function Abs(Value As Double) As Double
        ' -0.0 is not less than zero, so it is returned as -0.0, and NaN passes through unchanged.
        Return If(Value < 0, -Value, Value)
    End Function
    '''<summary>kein Int Type Value wegen -0</summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Abs(Value As Single) As Single
        Return If(Value < 0, -Value, Value)
    End Function


    <System.Runtime.CompilerServices.Extension()> _
                  Public Function Invers(Value As ToolStripStatusLabelBorderSides) As ToolStripStatusLabelBorderSides
        ' Only a single side maps to its opposite; None and any combination such as Left Or Top
        ' fall to Else and give None.
        Select Case Value
            Case ToolStripStatusLabelBorderSides.Left
                Invers = ToolStripStatusLabelBorderSides.Right
            Case ToolStripStatusLabelBorderSides.Top
                Invers = ToolStripStatusLabelBorderSides.Bottom
            Case ToolStripStatusLabelBorderSides.Right
                Invers = ToolStripStatusLabelBorderSides.Left
            Case ToolStripStatusLabelBorderSides.Bottom
                Invers = ToolStripStatusLabelBorderSides.Top
            Case Else
                Invers = ToolStripStatusLabelBorderSides.None
        End Select
    End Function

    <System.Runtime.CompilerServices.Extension()> _
  Public Function ConvertTwipsToXPixels(source As Graphics, twips As Double) As Double
        ' 1440 twips make one inch, so 1440 twips at DpiX 96 give 96 pixels.
        ConvertTwipsToXPixels = twips / 1440 * source.DpiX
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function ConvertTwipsToYPixels(source As Graphics, twips As Double) As Double
        ConvertTwipsToYPixels = twips / 1440 * source.DpiY
    End Function


    <System.Runtime.CompilerServices.Extension()> _
      Public Function MM_to_M(Value As Double) As Double
        ' 2500 mm gives 2.5 m, and MM2_to_M2 turns 2,000,000 mm² into 2 m².
        Return Value * 0.001
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function MM2_to_M2(Value As Double) As Double
        Return Value * 0.000001
    End Function

    <System.Runtime.CompilerServices.Extension()> _
     Public Function Add(Value As SizeF, SizeToAdd As SizeF) As SizeF
        ' This overload returns a new size, while the two-number Add above alters its argument.
        Add = New SizeF(Value.Width + SizeToAdd.Width, Value.Height + SizeToAdd.Height)
    End Function


End Module
