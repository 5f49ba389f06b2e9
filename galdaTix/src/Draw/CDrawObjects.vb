' Collects drawing objects in a list and replays them onto a Graphics or into a DevExpress report
' panel. The Add_ methods each build one CPfeil, CCircle, CLine or OptiText, fill its fields,
' append it and return it so the caller can adjust it further. Every rectangle and text variant
' ends in the full Add_Text overload, which picks a default alignment. Text sizing measures on the
' Graphics given to the constructor, and its DpiX drives the pixel-to-millimetre conversions, so
' that Graphics must stay usable for as long as text objects are added.
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DorraLor.Units
Imports galdaTix.Base
Imports galdaTix.Intern
Imports galdaTix.Intern.Draw
Imports galdaTix.Intern.Tools.Text

Namespace Draw
Public Class CDrawObjects
    Inherits List(Of CDrawObject)

    ''' <summary>
    ''' Graphics used only for measuring text and reading the resolution; drawing goes to the
    ''' Graphics passed to To_Graphics.
    ''' </summary>
    Friend GR As Graphics
    ''' <summary>
    ''' Only the horizontal resolution is read, and the text helpers use that single value for both
    ''' axes when converting sizes.
    ''' </summary>
    Friend ReadOnly Property DPI() As Double
        Get
            Return GR.DpiX
        End Get
    End Property

    Sub New(Gr As Graphics)
        Me.GR = Gr
    End Sub


    ''' <summary>
    ''' Each call returns a new StringFormat that the caller owns; StringFormat is IDisposable.
    ''' </summary>
    Public Function StringFormat_Center() As StringFormat
        Dim FMT As New StringFormat
        FMT.Alignment = StringAlignment.Center
        FMT.LineAlignment = StringAlignment.Center
        Return FMT
    End Function
    Public Function StringFormat_TopLeft() As StringFormat
        Dim FMT As New StringFormat
        FMT.Alignment = StringAlignment.Near
        FMT.LineAlignment = StringAlignment.Near
        Return FMT
    End Function

    ''' <summary>
    ''' Draws in list order, so an object added later paints over the ones added before it.
    ''' </summary>
    Sub To_Graphics(Graphics As Graphics)

        For Each obj In Me
            obj.To_Graphics(Graphics)
        Next

    End Sub

    ''' <summary>
    ''' The list is walked from the last item to the first, but each control name still comes from
    ''' the item's own index: item 3 becomes XRC_0003 and item 12 becomes XRC_0012.
    ''' </summary>
    Sub To_XRPanel(XRPanel As XRPanel)

        For i = Count - 1 To 0 Step -1
            Dim od = Item(i)
            Dim cn = "XRC_" & Format(i, "0000")

            od.To_XRPanel(XRPanel, cn)
        Next

    End Sub

    ''' <summary>
    ''' Only stores the three millimetre points and the colour; how they are drawn is up to CPfeil.
    ''' </summary>
    Function Add_Pfeil(Flag As Flag, P1_mm As PointF, P2_mm As PointF, P3_mm As PointF, Color As Color) As CPfeil

        Dim res = New CPfeil

        With res
            .Flag = Flag
            .Color = Color
            .P1_mm = P1_mm
            .P2_mm = P2_mm
            .P3_mm = P3_mm
        End With
        Add(res)

        Return res
    End Function


    ' Kreis
    Function Add_Circle(Flag As Flag, Pcenter As PointF, BackColor As Color, BorderColor As Color, Radius As Double, BorderWidth_PIX As Integer, Optional DashStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid) As CCircle

        ' BackColor goes into the inherited Color field, while the border colour and pixel width
        ' go into their own fields; Radius is stored as passed.
        Dim res = New CCircle

        With res
            .Flag = Flag
            .Color = BackColor
            .Pcenter = Pcenter
            .Radius = Radius
            .BorderColor = BorderColor
            .BorderWidth = BorderWidth_PIX
            .DashStyle = DashStyle
        End With
        Add(res)
        Return res

    End Function


    Function Add_Line(Flag As Flag, Color As Color, P1 As PointF, P2 As PointF, Width_Pix As Integer, Optional DashStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid, Optional DashPattern() As Single = Nothing) As CLine
        ' The points are stored without conversion and the width is in pixels; a DashPattern of
        ' Nothing is stored as Nothing.
        Dim res = New CLine

        With res
            .Flag = Flag
            .Color = Color
            .P1 = P1
            .P2 = P2
            .Width_Pix = Width_Pix
            .DashStyle = DashStyle
            .DashPattern = DashPattern
        End With
        Add(res)
        Return res
    End Function


    ' Rectangle
    Function Add_Rect(Flag As Flag, Rect As RectangleF, Optional Color As Color = Nothing, Optional BackColor As Color = Nothing, Optional BorderColor As Color = Nothing, Optional BorderWidth As Integer = 0, Optional BorderSide As BorderSide = BorderSide.All) As OptiText
        ' A rectangle is an OptiText with empty text and no font; AtRectLocation with alignment 0
        ' makes the full overload choose TopLeft.
        Return Add_Text(Flag, "", Rect, Nothing, Color, BackColor, BorderColor, BorderWidth, BorderSide, False, TextMode.AtRectLocation, 0)
    End Function

    Function Add_Rect(Flag As Flag, Rect As RectangleF, Border As OptiBorder, Optional Color As Color = Nothing, Optional BackColor As Color = Nothing) As OptiText
        ' Border colour and pixel width come from the OptiBorder, and all four sides are always
        ' bordered.
        Return Add_Text(Flag, "", Rect, Nothing, Color, BackColor, Border.Color, Border.Width_Px, BorderSide.All, False, TextMode.AtRectLocation, 0)
    End Function


    Function Add_Rect(Flag As Flag, Bounds As Geo.CMyRect, BackColor As Color, BorderColor As Color, BorderWidth_PIX As Integer, DrawBackColor As Boolean, Optional DashStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid, Optional DashPattern() As Single = Nothing) As OptiText

        ' Without DrawBackColor the back colour becomes the default Color value, and the text
        ' colour is left at the default as well.
        If Not DrawBackColor Then BackColor = Nothing
        Dim res = Add_Text(Flag, "", Bounds.To_Rf, Nothing, Nothing, BackColor, BorderColor, BorderWidth_PIX, BorderSide.All, False, TextMode.AtRectLocation, 0)
        ' Dash settings are set after the call because the full Add_Text overload has no
        ' parameters for them; the object is already in the list, so they still take effect when
        ' it is drawn.
        res.DashStyle = DashStyle
        res.DashPattern = DashPattern
        Return res

    End Function

    ''' <summary>
    ''' Measures the text with TextAnhaengenFuerMeasure appended, which makes the box larger without
    ''' being drawn. The size goes through Drehen when Gedreht, then Abstand_Pix is added on every
    ''' side, the result is converted to mm at this Graphics' DPI, and the box is centred on
    ''' Mittelpunkt. Example: a 40 x 10 px measure with Abstand_Pix 2 gives 44 x 14 px before
    ''' conversion.
    ''' </summary>
    Function Add_Text_MidPoint(Flag As Flag, Font As Font, TextValue As String, Color As Color, Mittelpunkt As PointF,
                   Gedreht As Boolean, Abstand_Pix As Integer, BackColor As Color, TextAnhaengenFuerMeasure As String) As OptiText

        ' Ergebnis in Pixel
        Dim ri = FontUnitConverter.MeasureString(GR, TextValue & TextAnhaengenFuerMeasure, Font)
        Dim S = ri.SizePixel

        ' Abstand
        If Gedreht Then S = S.Drehen
        S.Width += Abstand_Pix * 2
        S.Height += Abstand_Pix * 2

        ' Konversion Pixel in mm
        DorraLor.Units.GraphicsDpi.SetGraphicsDpi(DPI)
        ' The dpi must be set before GetFontSizeMM so the pixel size is converted at this
        ' Graphics' resolution and not at a dpi left behind by an earlier call, such as the 96 set
        ' in the AppearanceRoZu overload of Add_Text.
        Dim SMM = FontUnitConverter.GetFontSizeMM(S)

        ' in der Mitte ausgeben
        Mittelpunkt.X -= SMM.Width / 2
        ' Shifting by half the box turns the centre into the top-left corner. A centre of (50, 20)
        ' mm with a 10 x 4 mm box gives the origin (45, 18). Mittelpunkt is passed by value, so
        ' the caller's point is not changed.
        Mittelpunkt.Y -= SMM.Height / 2

        Dim R = New RectangleF(Mittelpunkt, SMM)

        ' Alignment 0 with InLayoutRectangle makes the full overload centre the text inside the
        ' measured box.
        Return Add_Text(Flag, TextValue, R, Font, Color, BackColor, Nothing, 0, BorderSide.None, Gedreht, TextMode.InLayoutRectangle, 0)
    End Function

    ''' <summary>
    ''' Unlike Add_Text_MidPoint, no padding is added. GetSizePoint gives the offset that puts the
    ''' chosen corner or edge of the text box on Point_mm, and dX_mm and dY_mm shift the box
    ''' further.
    ''' </summary>
    Function Add_Text_an_Point_ausrichten(Flag As Flag, Font As Font, TextValue As String, Color As Color,
                  Point_mm As PointF, Gedreht As Boolean, Align As ContentAlignment, dX_mm As Single, dY_mm As Single, Optional BackColor As Color = Nothing) As OptiText

        ' Ergebnis in Pixel
        Dim ri = FontUnitConverter.MeasureString(GR, TextValue, Font)
        Dim S = ri.SizePixel
        If Gedreht Then S = S.Drehen

        DorraLor.Units.GraphicsDpi.SetGraphicsDpi(DPI)
        Dim SMM = FontUnitConverter.GetFontSizeMM(S)
        Dim P = GetSizePoint(SMM, Align)

        ' Verschieben - ist Punkt unten links 
        P = P.Move(Point_mm.X + dX_mm, Point_mm.Y + dY_mm)

        ' Example: BottomRight with a 20 x 5 mm box gives the offset (-20, -5); moved by the point
        ' (100, 50), the rectangle spans from (80, 45) to (100, 50).
        Dim RmmArbeit = New RectangleF(P, SMM)

        Return Add_Text(Flag, TextValue, RmmArbeit, Font, Color, BackColor, Nothing, 0, BorderSide.None, Gedreht, TextMode.InLayoutRectangle, 0)
    End Function

    ''' <summary>
    ''' Returns the offset from an anchor point to the box's top-left corner, in the box's own
    ''' units. A value that matches none of the nine cases leaves the offset at (0, 0), which
    ''' behaves like TopLeft.
    ''' </summary>
    Private Function GetSizePoint(S As SizeF, WO As ContentAlignment) As PointF

        Dim res As PointF

        Dim dX = S.Width / 2
        Dim dY = S.Height / 2

        Select Case WO
            Case ContentAlignment.TopLeft
                res = New PointF(0, 0)
            Case ContentAlignment.TopCenter
                res = New PointF(-dX, 0)
            Case ContentAlignment.TopRight
                res = New PointF(-S.Width, 0)

            Case ContentAlignment.MiddleLeft
                res = New PointF(0, -dY)
            Case ContentAlignment.MiddleCenter
                res = New PointF(-dX, -dY)
            Case ContentAlignment.MiddleRight
                res = New PointF(-S.Width, -dY)

            Case ContentAlignment.BottomLeft
                res = New PointF(0, -S.Height)
            Case ContentAlignment.BottomCenter
                res = New PointF(-dX, -S.Height)
            Case ContentAlignment.BottomRight
                res = New PointF(-S.Width, -S.Height)
        End Select

        Return res

    End Function

    Function Add_Text(Flag As Flag, Text As String, Rect As RectangleF, Font As Font, Color As Color) As OptiText
        ' Border width 0 and BorderSide.None mean no border, and alignment 0 becomes MiddleCenter in
        ' the full overload.
        Return Add_Text(Flag, Text, Rect, Font, Color, Nothing, Nothing, 0, BorderSide.None, False, TextMode.InLayoutRectangle, 0)
    End Function


    ''' <summary>
    ''' Fits a text into Bounds_Y1Oben. Hole_Passende_Font_Fuer_Size first tries TextValue and then
    ''' TextValueAltenativ. If neither fits, an empty text is still added with the box, background
    ''' and border, so the frame is drawn either way.
    ''' </summary>
    Function Add_Text(Flag As Flag, App As AppearanceRoZu, BackColor As Color, Bounds_Y1Oben As Geo.CMyRect,
                   TextValue As String, TextValueAltenativ As String,
                   StepFontVerkleinern As Double, Draw_BackColor As Boolean, Border As OptiBorder,
                   TextMode As TextMode, Optional TextAlignment As DevExpress.XtraPrinting.TextAlignment = 0) As OptiText

        Dim F As Font = App.Text.Font.Get_Font(0)
        Dim TextGL = TextValue
        ' Ermitteln
        DorraLor.Units.GraphicsDpi.SetGraphicsDpi(96)
        ' MMToPixel uses the 96 dpi set just before it, and ToSize truncates. A 10 x 5 mm box
        ' gives 37.8 x 18.9 px and then 37 x 18. The dpi is switched back to GR's before
        ' measuring.
        Dim SizeP = DorraLor.Units.GraphicsUnitConverter.MMToPixel(Bounds_Y1Oben.Get_SizeF)
        Dim SizeI = SizeP.ToSize

        DorraLor.Units.GraphicsDpi.SetGraphicsDpi(DPI)
        Dim F1_Result = FontUnitConverter.Hole_Passende_Font_Fuer_Size(GR, SizeI, TextGL, F,
                                                     App.Text.Font.Text_Start_Hoehe_Points,
                                                     App.Text.Font.Text_Mindest_Hoehe_Points,
                                                     StepFontVerkleinern, App.TextDrehenMoeglich)

        If Not F1_Result.IsOK Then
            TextGL = TextValueAltenativ
            F1_Result = FontUnitConverter.Hole_Passende_Font_Fuer_Size(GR, SizeI, TextGL, F,
                                                         App.Text.Font.Text_Start_Hoehe_Points,
                                                         App.Text.Font.Text_Mindest_Hoehe_Points,
                                                         StepFontVerkleinern, App.TextDrehenMoeglich)
        End If

        ' Only the text is emptied; the font from the failed search is still passed on.
        If Not F1_Result.IsOK Then TextGL = ""
        If Not Draw_BackColor Then BackColor = Nothing
        Return Add_Text(Flag, TextGL, Bounds_Y1Oben.To_Rf, F1_Result.Font,
                        App.Text.Color, BackColor, Border.Color, Border.Width_Px, BorderSide.All, F1_Result.IstGedreht, TextMode, TextAlignment)


    End Function


    ''' <summary>
    ''' Every other Add_Text and Add_Rect variant ends here. An alignment of 0 counts as unset and
    ''' becomes MiddleCenter for InLayoutRectangle or TopLeft for AtRectLocation; any other TextMode
    ''' keeps 0.
    ''' </summary>
    Function Add_Text(Flag As Flag, Text As String, Rect_MM As RectangleF, Font As Font,
                      TextColor As Color, BackColor As Color, BorderColor As Color, BorderWidth As Integer, BorderSide As BorderSide, TextDrehen As Boolean,
                      TextMode As TextMode, TextAlignment As DevExpress.XtraPrinting.TextAlignment) As OptiText

        If TextAlignment = 0 Then
            Select Case TextMode
                Case galdaTix.Draw.TextMode.InLayoutRectangle
                    TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
                Case galdaTix.Draw.TextMode.AtRectLocation  ' z.B. von Rect
                    TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
            End Select
        End If

        Dim res = New OptiText

        With res
            .Flag = Flag
            .Text = Text
            .Rect_MM = Rect_MM
            .Color = TextColor
            .BackColor = BackColor
            .BorderColor = BorderColor
            .BorderWidth = BorderWidth
            .BorderSide = BorderSide
            .TextDrehen = TextDrehen
            .Font = Font

            .TextMode = TextMode
            .TextAlignment = TextAlignment
        End With

        Add(res)

        Return res
    End Function

End Class
End Namespace
